' Builds the server controls for a data-bound table row and several footer input cells, and fills
' row values from each item's data while a Repeater binds. Each `__BuildControl__` method creates
' one control, sets its ID, skin, styles and attributes, and returns it. Methods that return an
' `HtmlTableCell` call the single-control builders and add their results to the cell.
' `__BuildControl__control31` adds children to a container in one fixed sequence, with literal
' HTML between them, so the call order is also the rendered column layout. The `__DataBinding__`
' handlers run only when an ancestor calls `DataBind`; they copy one column of the current
' `RepeaterItem.DataItem` into a hidden field's `Value` or the delete button's `CommandArgument`.
Imports System.Web.UI
Imports Microsoft.VisualBasic
Imports System
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Security
Imports System.Web.Services
Imports BaseC
Imports DataModule
Imports System.Reflection
Imports System.Globalization
Imports System.Resources


Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    ''' <summary>
    ''' Fills the hidden field with the row's AdmStatus column. It runs only through the
    ''' `DataBinding` handler added by its builder, so the value is set once per bind and then kept
    ''' in view state until the next bind.
    ''' </summary>
    Public Sub __DataBinding__control79(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HiddenField = CType(sender, HiddenField)
        ' The hidden field must sit directly in a Repeater item. If it is placed in any other
        ' binding container, the cast throws `InvalidCastException` instead of leaving the value
        ' empty.
        container = CType(target.BindingContainer, RepeaterItem)
        ' `DataItem` holds the source row only while the Repeater is binding, which is the only
        ' time this handler is expected to fire. Indexing it by column name is late-bound, so a
        ' wrong name fails at run time, not at compile time.
        Dim dataItem As Object = container.DataItem
        ' `Convert.ToString` turns a `DBNull` or `Nothing` column into an empty string. Non-string
        ' values use the current culture, so a numeric status formats by the server's locale.
        target.Value = Convert.ToString(dataItem("AdmStatus"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Creates the hidden field hdRegStatus for each row and attaches the handler that later fills
    ''' it from RegStatus. The field has no value until the Repeater binds.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control80() As HiddenField
        Dim hidden As New HiddenField()
        ' Setting `TemplateControl` to the page makes the control resolve template-relative paths
        ' and resources against this page, not against the container it is added to.
        hidden.TemplateControl = Me
        hidden.ID = "hdRegStatus"
        ' The handler is attached before the control is returned and added to the row. This way,
        ' any later `DataBind` on the row reaches it.
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control80
        Return hidden
    End Function

    ''' <summary>
    ''' Copies RegStatus into hdRegStatus in the same way the AdmStatus handler does, including the
    ''' empty-string result for null values.
    ''' </summary>
    Public Sub __DataBinding__control80(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HiddenField = CType(sender, HiddenField)
        container = CType(target.BindingContainer, RepeaterItem)
        Dim dataItem As Object = container.DataItem
        target.Value = Convert.ToString(dataItem("RegStatus"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Creates hdRoomTypeCode. Its binding handler reads the column AdmRTCode, not a column with
    ''' the same name as the ID, so any rename must keep the ID and the column pairing in step.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control81() As HiddenField
        Dim hidden As New HiddenField()
        hidden.TemplateControl = Me
        hidden.ID = "hdRoomTypeCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control81
        Return hidden
    End Function

    ''' <summary>
    ''' Copies AdmRTCode into hdRoomTypeCode using the current row's `DataItem`. It fails with a
    ''' cast error outside a `RepeaterItem`.
    ''' </summary>
    Public Sub __DataBinding__control81(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HiddenField = CType(sender, HiddenField)
        container = CType(target.BindingContainer, RepeaterItem)
        Dim dataItem As Object = container.DataItem
        target.Value = Convert.ToString(dataItem("AdmRTCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Creates hdRoomCategoryCode and wires it to the AdmRcCode column through the handler below.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control82() As HiddenField
        Dim hidden As New HiddenField()
        hidden.TemplateControl = Me
        hidden.ID = "hdRoomCategoryCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control82
        Return hidden
    End Function

    ''' <summary>
    ''' Copies AdmRcCode into hdRoomCategoryCode. A null column produces an empty value, not an
    ''' exception.
    ''' </summary>
    Public Sub __DataBinding__control82(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HiddenField = CType(sender, HiddenField)
        container = CType(target.BindingContainer, RepeaterItem)
        Dim dataItem As Object = container.DataItem
        target.Value = Convert.ToString(dataItem("AdmRcCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Creates hdRoomTypeName and wires it to AdmRtName. Like the other per-row hidden fields, it
    ''' carries data back on postback without showing it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control83() As HiddenField
        Dim hidden As New HiddenField()
        hidden.TemplateControl = Me
        hidden.ID = "hdRoomTypeName"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control83
        Return hidden
    End Function

    ''' <summary>
    ''' Copies AdmRtName into hdRoomTypeName during the Repeater's bind.
    ''' </summary>
    Public Sub __DataBinding__control83(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HiddenField = CType(sender, HiddenField)
        container = CType(target.BindingContainer, RepeaterItem)
        Dim dataItem As Object = container.DataItem
        target.Value = Convert.ToString(dataItem("AdmRtName"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Creates the per-row delete button. Its `CommandName` "Delete" and the bound
    ''' `CommandArgument` bubble up to the Repeater's `ItemCommand` when it is clicked. The page
    ''' identifies which row to remove from the Slno value alone.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control84() As ImageButton
        Dim button As New ImageButton()
        button.TemplateControl = Me
        ' The page's stylesheet skin is applied before the explicit property settings, so the
        ' values set below override any skin defaults for the same properties.
        button.ApplyStyleSheetSkin(Me)
        button.ID = "ImbtnDeleteRow"
        ' The class is written as a raw markup attribute through `IAttributeAccessor`, so it
        ' reaches the HTML as given and is not merged with `CssClass`.
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        button.CommandName = "Delete"
        button.ImageUrl = "../Img/Clear.png"
        CType(button, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
        button.ToolTip = "Delete Child"
        AddHandler button.DataBinding, AddressOf __DataBinding__control84
        Return button
    End Function

    ''' <summary>
    ''' Puts the row's Slno into the delete button's `CommandArgument`. For example, a row with Slno
    ''' 3 gets "3", and clicking its button raises `ItemCommand` with name "Delete" and argument
    ''' "3".
    ''' </summary>
    Public Sub __DataBinding__control84(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As ImageButton = CType(sender, ImageButton)
        container = CType(target.BindingContainer, RepeaterItem)
        Dim dataItem As Object = container.DataItem
        target.CommandArgument = Convert.ToString(dataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Fills the given container with one row's controls in a fixed order: control32 first, then
    ''' builder results interleaved with whitespace and cell markup, ending with `&lt;/tr&gt;`.
    ''' Children are matched to view state by position on postback, so inserting, removing or
    ''' reordering calls here can shift restored state onto the wrong controls.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control31(ByVal __ctrl As Control)
        Dim control32 As DataBoundLiteralControl = __BuildControl__control32()
        Dim control41 As HiddenField
        Dim control42 As DataBoundLiteralControl
        Dim control43 As HiddenField
        Dim control44 As DataBoundLiteralControl
        Dim control45, control46 As HiddenField
        Dim control47 As DataBoundLiteralControl
        Dim control48, control49 As HiddenField
        Dim control50 As ImageButton
        Dim control33 As HiddenField
        Dim control51 As DataBoundLiteralControl
        Dim control52, control53 As HiddenField
        Dim control54 As DataBoundLiteralControl
        Dim control55, control56 As HiddenField
        Dim control57 As DataBoundLiteralControl
        Dim control58 As HiddenField
        Dim control59 As DataBoundLiteralControl
        Dim control60 As HiddenField
        Dim control34, control61 As DataBoundLiteralControl
        Dim control62 As HiddenField
        Dim control63 As DataBoundLiteralControl
        Dim control64, control65 As HiddenField
        Dim control66 As DataBoundLiteralControl
        Dim control67, control68 As HiddenField
        Dim control69 As ImageButton
        Dim control70, control35, control71, control72, control73, control74, control75, control76, control77, control78, control79, control80, control36, control81, control82, control83 As HiddenField
        Dim control84 As ImageButton
        Dim control37 As HtmlInputHidden
        Dim control38 As DataBoundLiteralControl
        Dim control39, control40 As HiddenField
        ' `Control` implements `IParserAccessor`, so any container can be passed.
        ' `AddParsedSubObject` appends each object to its `Controls` collection in call order.
        Dim parser As IParserAccessor = __ctrl
        ' control32 is built at its declaration, so it is the first child and renders before
        ' everything else in this container.
        parser.AddParsedSubObject(control32)
        control33 = __BuildControl__control33()
        parser.AddParsedSubObject(control33)
        control34 = __BuildControl__control34()
        parser.AddParsedSubObject(control34)
        control35 = __BuildControl__control35()
        parser.AddParsedSubObject(control35)
        ' Whitespace literals only reproduce the markup's formatting. They still count as child
        ' controls, so removing them shifts the positions of later children.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control36 = __BuildControl__control36()
        parser.AddParsedSubObject(control36)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control37 = __BuildControl__control37()
        parser.AddParsedSubObject(control37)
        control38 = __BuildControl__control38()
        parser.AddParsedSubObject(control38)
        control39 = __BuildControl__control39()
        parser.AddParsedSubObject(control39)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control40 = __BuildControl__control40()
        parser.AddParsedSubObject(control40)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    " & vbCrLf & "                                                    "))
        control41 = __BuildControl__control41()
        parser.AddParsedSubObject(control41)
        control42 = __BuildControl__control42()
        parser.AddParsedSubObject(control42)
        control43 = __BuildControl__control43()
        parser.AddParsedSubObject(control43)
        control44 = __BuildControl__control44()
        parser.AddParsedSubObject(control44)
        control45 = __BuildControl__control45()
        parser.AddParsedSubObject(control45)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control46 = __BuildControl__control46()
        parser.AddParsedSubObject(control46)
        control47 = __BuildControl__control47()
        parser.AddParsedSubObject(control47)
        control48 = __BuildControl__control48()
        parser.AddParsedSubObject(control48)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control49 = __BuildControl__control49()
        parser.AddParsedSubObject(control49)
        ' Closes the current cell and opens a 5% centered cell. Controls added from control50 up
        ' to the next cell literal render inside that cell, so moving a call across this line
        ' moves the control into another column.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"" align=""center"">" & vbCrLf & "                                                    "))
        control50 = __BuildControl__control50()
        parser.AddParsedSubObject(control50)
        control51 = __BuildControl__control51()
        parser.AddParsedSubObject(control51)
        control52 = __BuildControl__control52()
        parser.AddParsedSubObject(control52)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control53 = __BuildControl__control53()
        parser.AddParsedSubObject(control53)
        control54 = __BuildControl__control54()
        parser.AddParsedSubObject(control54)
        control55 = __BuildControl__control55()
        parser.AddParsedSubObject(control55)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control56 = __BuildControl__control56()
        parser.AddParsedSubObject(control56)
        control57 = __BuildControl__control57()
        parser.AddParsedSubObject(control57)
        control58 = __BuildControl__control58()
        parser.AddParsedSubObject(control58)
        control59 = __BuildControl__control59()
        parser.AddParsedSubObject(control59)
        control60 = __BuildControl__control60()
        parser.AddParsedSubObject(control60)
        control61 = __BuildControl__control61()
        parser.AddParsedSubObject(control61)
        control62 = __BuildControl__control62()
        parser.AddParsedSubObject(control62)
        control63 = __BuildControl__control63()
        parser.AddParsedSubObject(control63)
        control64 = __BuildControl__control64()
        parser.AddParsedSubObject(control64)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control65 = __BuildControl__control65()
        parser.AddParsedSubObject(control65)
        control66 = __BuildControl__control66()
        parser.AddParsedSubObject(control66)
        control67 = __BuildControl__control67()
        parser.AddParsedSubObject(control67)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control68 = __BuildControl__control68()
        parser.AddParsedSubObject(control68)
        ' Closes the centered cell and opens a 2% right-aligned cell. It holds control69 through
        ' control83, including the hidden fields filled from AdmStatus, RegStatus, AdmRTCode,
        ' AdmRcCode and AdmRtName.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""2%"" style=""text-align: right;"">" & vbCrLf & "                                                    "))
        control69 = __BuildControl__control69()
        parser.AddParsedSubObject(control69)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control70 = __BuildControl__control70()
        parser.AddParsedSubObject(control70)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control71 = __BuildControl__control71()
        parser.AddParsedSubObject(control71)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control72 = __BuildControl__control72()
        parser.AddParsedSubObject(control72)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control73 = __BuildControl__control73()
        parser.AddParsedSubObject(control73)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control74 = __BuildControl__control74()
        parser.AddParsedSubObject(control74)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control75 = __BuildControl__control75()
        parser.AddParsedSubObject(control75)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control76 = __BuildControl__control76()
        parser.AddParsedSubObject(control76)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control77 = __BuildControl__control77()
        parser.AddParsedSubObject(control77)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control78 = __BuildControl__control78()
        parser.AddParsedSubObject(control78)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control79 = __BuildControl__control79()
        parser.AddParsedSubObject(control79)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control80 = __BuildControl__control80()
        parser.AddParsedSubObject(control80)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control81 = __BuildControl__control81()
        parser.AddParsedSubObject(control81)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control82 = __BuildControl__control82()
        parser.AddParsedSubObject(control82)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        control83 = __BuildControl__control83()
        parser.AddParsedSubObject(control83)
        ' Starts the last 2% cell, which holds only the delete button built by
        ' `__BuildControl__control84`.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""2%"">" & vbCrLf & "                                                    "))
        control84 = __BuildControl__control84()
        parser.AddParsedSubObject(control84)
        ' Closes the last cell and the table row, so each call leaves the container ending in a
        ' complete `</tr>`.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        "))
    End Sub

    ''' <summary>
    ''' Creates txtSlno as a read-only box at 70% width. Because it is read-only, the `TextBox`
    ''' ignores posted changes to its text and keeps the server-set value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control89() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtSlno"
        Dim width As New Unit(70.0R, UnitType.Percentage)
        textBox.Width = width
        textBox.ReadOnly = True
        Return textBox
    End Function

    ''' <summary>
    ''' Wraps txtSlno in a 2% table cell. The whitespace literals around it keep the cell's child
    ''' order as text, box, text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control88() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.Width = "2%"
        Dim textBox As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        textBox = __BuildControl__control89()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Creates txtFooterPatientNo. `MaxLength` 10 becomes the input's maxlength attribute, which
    ''' limits typing in the browser; the control itself does not cut longer posted text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control91() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtFooterPatientNo"
        textBox.MaxLength = 10
        Dim width As New Unit(90.0R, UnitType.Percentage)
        textBox.Width = width
        Return textBox
    End Function

    ''' <summary>
    ''' hdFooterChildIpNo has no binding handler and no initial value. Whatever it holds is set
    ''' elsewhere on the server or posted back from the browser.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control92() As HiddenField
        Dim hidden As New HiddenField()
        hidden.ID = "hdFooterChildIpNo"
        Return hidden
    End Function

    ''' <summary>
    ''' Creates hdnFootchildadmission as an HTML hidden input. The type attribute is set explicitly
    ''' on the `HtmlInputHidden`.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control93() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnFootchildadmission"
        Return hidden
    End Function

    ''' <summary>
    ''' Builds a 5% cell with the patient number box followed by two hidden fields. The hidden
    ''' fields travel with the box's value on postback and are looked up in this cell by their IDs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control90() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.Width = "5%"
        Dim textBox As TextBox
        Dim hidden As HiddenField
        Dim inputHidden As HtmlInputHidden
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        textBox = __BuildControl__control91()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        hidden = __BuildControl__control92()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        inputHidden = __BuildControl__control93()
        parser.AddParsedSubObject(inputHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Creates txtSalutaion with an inline width of 25%, leaving room in the same cell for the name
    ''' box beside it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control95() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtSalutaion"
        CType(textBox, IAttributeAccessor).SetAttribute("Style", "width: 25%; background-repeat: no-repeat;")
        Return textBox
    End Function

    ''' <summary>
    ''' hdSalutationCode starts empty and has no binding handler. It sits next to the salutation box
    ''' to hold a code alongside the visible text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control96() As HiddenField
        Dim hidden As New HiddenField()
        hidden.ID = "hdSalutationCode"
        Return hidden
    End Function

    ''' <summary>
    ''' Creates txtChildMomName with an inline width of 61%. Together with the salutation box's 25%,
    ''' it fits both boxes on one line in the 10% cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control97() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtChildMomName"
        CType(textBox, IAttributeAccessor).SetAttribute("Style", "width: 61%;")
        Return textBox
    End Function

    ''' <summary>
    ''' Builds a 10% cell in the order salutation box, salutation code field, name box. This order
    ''' sets both the rendered left-to-right layout and the child positions used on postback.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control94() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.Width = "10%"
        Dim salutationBox As TextBox
        Dim hidden As HiddenField
        Dim nameBox As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        salutationBox = __BuildControl__control95()
        parser.AddParsedSubObject(salutationBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        hidden = __BuildControl__control96()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        nameBox = __BuildControl__control97()
        parser.AddParsedSubObject(nameBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Creates txtGender at 90% of its cell's width, with no default value and no validation
    ''' attributes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control99() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtGender"
        Dim width As New Unit(90.0R, UnitType.Percentage)
        textBox.Width = width
        Return textBox
    End Function

    ''' <summary>
    ''' Wraps txtGender in a 5% cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control98() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.Width = "5%"
        Dim textBox As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        textBox = __BuildControl__control99()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Creates txtChildBdate with the classes AppSearchText and Mandatory as a raw attribute, plus
    ''' a 90% width from the `Width` property. The two are set independently, so changing one does
    ''' not affect the other.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control101() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtChildBdate"
        CType(textBox, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        Dim width As New Unit(90.0R, UnitType.Percentage)
        textBox.Width = width
        Return textBox
    End Function

    ''' <summary>
    ''' hdFooterOlddate sits next to the date box and starts empty. Its value comes only from other
    ''' code or from what the browser posts.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control102() As HiddenField
        Dim hidden As New HiddenField()
        hidden.ID = "hdFooterOlddate"
        Return hidden
    End Function

    ''' <summary>
    ''' Builds a 10% cell holding the date box followed by hdFooterOlddate.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control100() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.Width = "10%"
        Dim textBox As TextBox
        Dim hidden As HiddenField
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        textBox = __BuildControl__control101()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        hidden = __BuildControl__control102()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Creates txtReason at 90% width and marks it with the same AppSearchText Mandatory classes as
    ''' the date box. It also sets a background-repeat inline style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control104() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtReason"
        Dim width As New Unit(90.0R, UnitType.Percentage)
        textBox.Width = width
        CType(textBox, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        CType(textBox, IAttributeAccessor).SetAttribute("Style", "background-repeat: no-repeat;")
        Return textBox
    End Function

    ''' <summary>
    ''' hdReasonCode pairs with txtReason in the same cell and starts empty.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control105() As HiddenField
        Dim hidden As New HiddenField()
        hidden.ID = "hdReasonCode"
        Return hidden
    End Function

    ''' <summary>
    ''' Builds an 8% cell with the reason box followed by its code field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control103() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.Width = "8%"
        Dim textBox As TextBox
        Dim hidden As HiddenField
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        textBox = __BuildControl__control104()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        hidden = __BuildControl__control105()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Creates the cbAdmisssion check box. `CheckBox` has no command properties, so
    ''' `CommandArgument` set here is only a plain markup attribute with an empty value and raises
    ''' no command event.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control107() As CheckBox
        Dim checkBox As New CheckBox()
        checkBox.ApplyStyleSheetSkin(Me)
        checkBox.ID = "cbAdmisssion"
        CType(checkBox, IAttributeAccessor).SetAttribute("Style", "margin-bottom: 5%; margin-top: 9%;")
        checkBox.ToolTip = "Show Admission Details"
        CType(checkBox, IAttributeAccessor).SetAttribute("CommandArgument", "")
        Return checkBox
    End Function

    ''' <summary>
    ''' Creates the ImbtnAdmission image button with an empty `CommandName`. Unlike the delete
    ''' button, it gets no `TemplateControl` and no binding handler, so its `CommandArgument` stays
    ''' empty. The inline display: none keeps it in the page but not shown until its style changes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control108() As ImageButton
        Dim button As New ImageButton()
        button.ApplyStyleSheetSkin(Me)
        button.ID = "ImbtnAdmission"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        button.CommandName = ""
        button.ImageUrl = "../Img/eye.png"
        CType(button, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px; border: none; display: none;")
        button.ToolTip = "Show Admission Details"
        Return button
    End Function

End Class
End Namespace
