' Declares the server controls and helper objects for an ASP.NET Web Forms page class, which is
' partial and so can be combined with other partial declarations of the same class. Control fields
' use WithEvents so handlers elsewhere in the class can attach to them with Handles clauses.
' Implementing IRequiresSessionState gives the page read-write access to session state for each
' request.
Imports System.Web.UI.Page
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Web
Imports System.Web.SessionState
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.Domain

Imports CIMS

Partial Public Class IP_BirthEntry
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    ''' <summary>
    ''' ASP.NET fills these protected fields by matching each field name to a control ID in the page
    ''' markup. If a field is renamed without also changing its markup ID, the field stays Nothing.
    ''' </summary>
    Protected WithEvents DivRightCloseButton11 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents titile As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' UpdatePanel1 needs this ScriptManager on the page to perform partial postbacks, and a page
    ''' may hold only one ScriptManager.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress2 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents hdnRgCode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdnPtc_type As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdnRegNewStatus As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdstillBirth As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdnAdmitDate As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents txtdoctor As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtBed As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtId As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents btnStillBirth As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnSearchPatient As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnLoadNewPatientdetails As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnDisableRptrControls As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnCheckPtno As Global.System.Web.UI.WebControls.Button
    Protected WithEvents txtRptdDate As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' These hidden inputs carry values between client script and server code, and their values are
    ''' posted back with the form.
    ''' </summary>
    Protected WithEvents hidMANPara As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidMANGravida As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidManApgar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidManDelivery As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnrptChildMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdRptStillBirthEdit As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents cbAll As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents btnAdmSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnAdmissionSave As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnAdmClose As Global.System.Web.UI.WebControls.Button
    Protected WithEvents dvMain As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdnpage As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents BtnDelete As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancel As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BtnClear As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnSearch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnClose As Global.System.Web.UI.HtmlControls.HtmlInputSubmit
    Protected WithEvents btnAdvance As Global.System.Web.UI.WebControls.Button
    Protected WithEvents hdnoucode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btLoadNewPatientDetails As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' A new page object is created for every request, so these objects are rebuilt each time. _dt
    ''' starts empty on every postback, and none of these fields keeps data between requests.
    ''' </summary>
    Dim _BillingBLL As New Cylaza.Mediware.CAS.Domain.BillingBLL
    Dim _dt As New DataTable

    Private _genFunc As New GenFunction
    ''' <summary>
    ''' Mode is reset to "S" on every request because it is a field initializer, so any other value
    ''' set during one request is lost by the next.
    ''' </summary>
    Dim Mode As String = "S"

    ''' <summary>
    ''' VB runs the field initializers above inside this constructor, after the base Page
    ''' constructor, so they run even though the body is empty.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
