Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    ''' <summary>
    ''' Shared pointer to the page's string resource; it must be registered through
    ''' SetStringResourcePointer before the control tree is built, because the resource-based
    ''' literals in the form read their markup from it.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Shared dependency list handed to AddWrappedFileDependencies each time the page initializes.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Builds the form and adds its children in the order they render: literal text, title,
    ''' ScriptManager, UpdateProgress, a static block, UpdatePanel and another static block. The
    ''' ScriptManager has to come before the UpdateProgress and UpdatePanel that depend on it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim result As HtmlForm
        Dim htmlForm As New HtmlForm()
        ' Stores the form in the page's form1 field so code in the base class can reach it.
        form1 = htmlForm
        htmlForm.ID = "form1"
        Dim titleControl As HtmlGenericControl
        Dim scriptManagerControl As ScriptManager
        Dim updateProgressControl As UpdateProgress
        Dim updatePanelControl As UpdatePanel
        Dim parser As IParserAccessor = htmlForm
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div>" & vbCrLf & "            "))
        titleControl = __BuildControltitile()
        parser.AddParsedSubObject(titleControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            "))
        scriptManagerControl = __BuildControlScriptManager1()
        parser.AddParsedSubObject(scriptManagerControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        updateProgressControl = __BuildControlupdateProgress2()
        parser.AddParsedSubObject(updateProgressControl)
        ' Adds a block of static markup taken from the shared string resource instead of an inline
        ' string.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(66913, 323, True))
        updatePanelControl = __BuildControlUpdatePanel1()
        parser.AddParsedSubObject(updatePanelControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(67236, 318, True))
        result = htmlForm
        Return result
    End Function

    ''' <summary>
    ''' Assembles the whole page. Each AddParsedSubObject call appends to the output, so the call
    ''' order sets the order of doctype, head, body, form and closing tags.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As ip_birthentry_aspx)
        ' Sets the culture before any control is created.
        InitializeCulture()
        Dim head As HtmlHead
        Dim htmlForm As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        head = __BuildControl__control2()
        parser.AddParsedSubObject(head)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        htmlForm = __BuildControlform1()
        parser.AddParsedSubObject(htmlForm)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    ''' <summary>
    ''' Registers the resource pointer, then builds the tree that reads it, then adds the file
    ''' dependencies. ValidateInput turns on request validation for later reads of request data.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Dim hashCode As Integer = -1292961327
        Return hashCode
    End Function

    ''' <summary>
    ''' Passes the request straight to the base page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
