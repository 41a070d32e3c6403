Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    ''' <summary>
    ''' Another invisible, textless button that can post back only when triggered by script.
    ''' btnDisableRptrControls and btnCheckPtno below follow the same pattern.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnLoadNewPatientdetails() As Button
        Dim result As Button
        Dim ctrl As Button = New Button()
        btnLoadNewPatientdetails = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnLoadNewPatientdetails"
        ctrl.Text = ""
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnDisableRptrControls() As Button
        Dim result As Button
        Dim ctrl As Button = New Button()
        btnDisableRptrControls = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnDisableRptrControls"
        ctrl.Text = ""
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnCheckPtno() As Button
        Dim result As Button
        Dim ctrl As Button = New Button()
        btnCheckPtno = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnCheckPtno"
        ctrl.Text = ""
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' txtRptdDate is hidden with display:none but is neither disabled nor read-only, so the
    ''' browser still submits it. Text set on the client reaches the server.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRptdDate() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtRptdDate = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtRptdDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 60%;display:none;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' The hidMAN hidden inputs give client script and the server a shared set of posted values.
    ''' Each is stored in a page field, so the code-behind reads its Value directly.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMANRegisterNo() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidMANRegisterNo = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMANRegisterNo"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMANAuthorityInformDate() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidMANAuthorityInformDate = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMANAuthorityInformDate"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMANPregnancyDur() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidMANPregnancyDur = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMANPregnancyDur"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMANPara() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidMANPara = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMANPara"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMANGravida() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidMANGravida = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMANGravida"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidManApgar() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidManApgar = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidManApgar"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidManDelivery() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidManDelivery = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidManDelivery"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' A hidden input that is posted with the form and is reachable from the code-behind through
    ''' the hdRptDoctorEdit field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdRptDoctorEdit() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdRptDoctorEdit = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdRptDoctorEdit"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' The header text is not a literal here. It is taken from the page's resource block, located
    ''' by the two numeric arguments. Changing the header markup means changing that resource, and
    ''' the two numbers must stay consistent with it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(49243, 943, True))
    End Sub

    ''' <summary>
    ''' DataBoundLiteralControl(2, 1) holds two static strings and one bound string, rendered as
    ''' static 0, bound 0, static 1. For example, with Slno 3 the output is the opening row and cell
    ''' markup, then "3", then the trailing whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                ")
        ctrl.SetStaticString(1, vbCrLf & "                                                ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control15
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' The handler runs when its item is data-bound. BindingContainer is the RepeaterItem, and its
    ''' DataItem must expose a Slno column by name, or the indexer fails during DataBind.
    ''' </summary>
    Public Sub __DataBind__control15(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' The same ID is used in every row. Each RepeaterItem is a naming container, so IDs stay
    ''' unique within an item and the rendered client ids differ per row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdDoctorSlNo"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control16
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Copies the row's Slno into a hidden field, so each row's serial number comes back with the
    ''' form on postback.
    ''' </summary>
    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                ")
        ctrl.SetStaticString(1, vbCrLf & "                                                ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control17
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Fills the second cell's visible text with DOC_NAME, formatted with the current culture.
    ''' </summary>
    Public Sub __DataBind__control17(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("DOC_NAME"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDocName"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control18
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Also stores DOC_NAME in a hidden input, so the name is posted back along with the row, not
    ''' just displayed.
    ''' </summary>
    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("DOC_NAME"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDocCode"
        ' Every row's doctor-code input carries the same CheckDuplic class, so one class selector
        ' reaches the code of every listed doctor.
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "CheckDuplic")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control19
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("DO_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdDocOldCode"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control20
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' DO_CODE_Old is kept beside DO_CODE in each row, so both the current and the old code post
    ''' back together.
    ''' </summary>
    Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("DO_CODE_Old"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The click bubbles up as an ItemCommand of rptDOctor, with CommandName "Edit" and the row's
    ''' Slno as CommandArgument. For example, clicking in the row with Slno 2 gives "Edit" and "2".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As ImageButton
        Dim result As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ImbtnEditRow"
        ctrl.CommandName = "Edit"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.ImageUrl = "../Img/Edit.png"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 1px; cursor: pointer; margin-top: 0px;")
        ctrl.ToolTip = "Change Doctor"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control21
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As ImageButton = DirectCast(sender, ImageButton)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.CommandArgument = Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Works like the edit button but with CommandName "Delete". The handler tells the two apart
    ''' only by CommandName, so the two names must stay distinct.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As ImageButton
        Dim result As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ImbtnDeleteRow"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.CommandName = "Delete"
        ctrl.ImageUrl = "../Img/Clear.png"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
        ctrl.ToolTip = "Delete Doctor"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control22
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As ImageButton = DirectCast(sender, ImageButton)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.CommandArgument = Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Assembles one table row with four cells: the serial number with its hidden copy; the doctor
    ''' name with its hidden name, code and old code; the edit button; and the delete button. The
    ''' literals between controls supply the cell tags, so reordering calls breaks the row markup.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control14(ByVal container As Control)
        Dim slNoLiteral As DataBoundLiteralControl = __BuildControl__control15()
        Dim slNoField As HiddenField
        Dim nameLiteral As DataBoundLiteralControl
        Dim docNameHidden, docCodeHidden As HtmlInputHidden
        Dim oldCodeField As HiddenField
        Dim editButton, deleteButton As ImageButton
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(slNoLiteral)
        slNoField = __BuildControl__control16()
        parser.AddParsedSubObject(slNoField)
        nameLiteral = __BuildControl__control17()
        parser.AddParsedSubObject(nameLiteral)
        docNameHidden = __BuildControl__control18()
        parser.AddParsedSubObject(docNameHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        docCodeHidden = __BuildControl__control19()
        parser.AddParsedSubObject(docCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        oldCodeField = __BuildControl__control20()
        parser.AddParsedSubObject(oldCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
        editButton = __BuildControl__control21()
        parser.AddParsedSubObject(editButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
        deleteButton = __BuildControl__control22()
        parser.AddParsedSubObject(deleteButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Footer controls have no page fields. Code reaches them by looking up their IDs inside the
    ''' footer item.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtDoctorSlno"
        Dim width As Unit = New Unit(80.0R, UnitType.Percentage)
        ctrl.Width = width
        ctrl.ReadOnly = True
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtFooterDoctor"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 95%; background-repeat: no-repeat;")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' Holds the doctor code for the new-row entry in the footer, separate from the per-row
        ' hidDocCode inputs.
        ctrl.ID = "hdndocode"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnFooterOldDocCode"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As ImageButton
        Dim result As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' The add button raises ItemCommand with CommandName "AddRow" and no CommandArgument. The
        ' footer row is not bound to data, so nothing is bound here.
        ctrl.ID = "ImbtnFootAddRow"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; margin-top: 0px; margin-right: 1px;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.CommandName = "AddRow"
        ctrl.ImageUrl = "../Img/OK.png"
        ctrl.ToolTip = "Add Doctor"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As ImageButton
        Dim result As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' Raises ItemCommand with CommandName "Clear", which is distinct from the rows' "Delete"
        ' even though both use the Clear.png image.
        ctrl.ID = "ImbtnFootClear"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.CommandName = "Clear"
        ctrl.ImageUrl = "../Img/Clear.png"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
        ctrl.ToolTip = "Clear Values"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the entry row with id FooterRow, using the same four-cell layout as the item rows.
    ''' Its last literal also writes the closing table tag, so the repeater's output ends the table
    ''' here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control23(ByVal container As Control)
        Dim slNoText, doctorText As TextBox
        Dim doCodeField, oldDocCodeField As HiddenField
        Dim addButton, clearButton As ImageButton
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <tr id=""FooterRow"">" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
        slNoText = __BuildControl__control24()
        parser.AddParsedSubObject(slNoText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
        doctorText = __BuildControl__control25()
        parser.AddParsedSubObject(doctorText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        doCodeField = __BuildControl__control26()
        parser.AddParsedSubObject(doCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        oldDocCodeField = __BuildControl__control27()
        parser.AddParsedSubObject(oldDocCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
        addButton = __BuildControl__control28()
        parser.AddParsedSubObject(addButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td >" & vbCrLf & "                                                "))
        clearButton = __BuildControl__control29()
        parser.AddParsedSubObject(clearButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' The header and footer templates are instantiated once per DataBind, and the item template
    ''' once per data row. Each builder runs inside a new item container.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrptDOctor() As Repeater
        Dim result As Repeater
        Dim ctrl As Repeater = New Repeater()
        rptDOctor = ctrl
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control13))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control14))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control23))
        ctrl.ID = "rptDOctor"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnrptChildMode() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnrptChildMode = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnrptChildMode"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' The child repeater's header also comes from the page resource by offset and length. Edits
    ''' belong in that resource, and the numbers must match it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control30(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(50186, 2583, True))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ' Each data row of this template opens a row with id dvChildFooter and a 2% wide first
        ' cell that holds the bound Slno.
        ctrl.SetStaticString(0, vbCrLf & "                                            <tr id=""dvChildFooter"">" & vbCrLf & "                                                <td width=""2%"">" & vbCrLf & "                                                    ")
        ctrl.SetStaticString(1, vbCrLf & "                                                    ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control32
        result = ctrl
        Return result
    End Function

    Public Sub __DataBind__control32(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' A hidden copy of each child row's Slno. It posts back so the server can tell which row a
        ' value came from.
        ctrl.ID = "hdSlNo"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control33
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        item = DirectCast(target.BindingContainer, RepeaterItem)
        ' Requires the child data source to expose a Slno column, just as the doctor repeater
        ' does.
        target.Value = Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub
End Class
End Namespace
