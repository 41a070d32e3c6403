' Builds and data-binds the per-row controls of a Repeater item template that lists child records
' in table cells. Each builder function creates one control, points its TemplateControl at this
' page and attaches a DataBinding handler. The controls hold nothing until the Repeater is
' data-bound. Each handler then casts the sender, takes its BindingContainer as the current
' RepeaterItem, reads one named column from that item's DataItem and converts it with the current
' culture. Visible columns are paired with hidden fields that keep the same value, or a related
' code column, inside each item so it can be read back later. An edit image button tags each row
' with its Slno.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP

    Partial Public Class ip_birthentry_aspx
        Inherits Global.IP_BirthEntry

        ''' <summary>
        ''' Fills a hidden field with the row's DT_CODE column. The value is copied only when the
        ''' Repeater runs DataBind, because DataItem is available only during binding.
        ''' </summary>
        Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            ' The cast requires the control to sit directly in a RepeaterItem; in any other
            ' binding container it throws InvalidCastException.
            container = CType(target.BindingContainer, RepeaterItem)
            ' The column is looked up late-bound by name, so a data source without DT_CODE fails
            ' here at run time. A DBNull value becomes an empty string through Convert.ToString.
            target.Value = Convert.ToString(container.DataItem("DT_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control57() As DataBoundLiteralControl
            ' Two static strings and one data-bound slot render in the order static 0, bound 0,
            ' static 1. The bound value therefore lands between the markup that opens the cell and
            ' the trailing whitespace.
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            ' Closes the previous table cell and opens a centred 5% cell, so the Primary text
            ' appears inside its own column.
            control.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"" style=""text-align: center;"">" & vbCrLf & "                                                    ")
            control.SetStaticString(1, vbCrLf & "                                                    ")
            ' Without this handler the bound slot stays empty and the cell renders with no text.
            AddHandler control.DataBinding, AddressOf Me.__DataBind__control57
            Return control
        End Function

        ''' <summary>
        ''' Writes the display text for the Primary column into slot 0 of the literal built above.
        ''' </summary>
        Public Sub __DataBind__control57(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' A Primary value of "Y" renders "Yes". Any other value, such as "N", renders "No".
            ' IIf evaluates both branches, which is harmless here because both are constants.
            target.SetDataBoundString(0, Convert.ToString(IIf(container.DataItem("Primary") = "Y", "Yes", "No"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control58() As HiddenField
            ' This hidden field keeps the raw Primary flag in the item, while the literal shows
            ' only the Yes/No form.
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' IDs repeat in every RepeaterItem. Each item is its own naming container, so the IDs
            ' stay unique per row and can be found within a given item.
            control.ID = "hidPrimary"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control58
            Return control
        End Function

        Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Stores the unconverted Primary value, for example "Y" rather than "Yes".
            target.Value = Convert.ToString(container.DataItem("Primary"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control59() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            ' Opens the centred cell for Weight, using the same layout as the Primary cell.
            control.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"" style=""text-align: center"">" & vbCrLf & "                                                    ")
            control.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler control.DataBinding, AddressOf Me.__DataBind__control59
            Return control
        End Function

        ''' <summary>
        ''' Places the Weight column into the literal's single bound slot.
        ''' </summary>
        Public Sub __DataBind__control59(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Numeric values are formatted with the current culture. A Weight of 3.25 renders as
            ' "3.25" under an en-US culture but "3,25" under a comma-decimal culture.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("Weight"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control60() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Keeps Weight in the row alongside the visible cell.
            control.ID = "hidWeight"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control60
            Return control
        End Function

        Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' This value uses the same current-culture formatting as the display. Code that parses
            ' it back must use the same culture, or a comma-decimal value will be misread.
            target.Value = Convert.ToString(container.DataItem("Weight"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control61() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            ' Opens the centred cell that shows Apgarscore.
            control.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"" style=""text-align: center;"">" & vbCrLf & "                                                    ")
            control.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler control.DataBinding, AddressOf Me.__DataBind__control61
            Return control
        End Function

        Public Sub __DataBind__control61(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Apgarscore is shown as its culture-formatted string. A DBNull score shows an empty
            ' cell.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("Apgarscore"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control62() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Keeps Apgarscore inside the item next to its displayed copy.
            control.ID = "hidApgarscore"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control62
            Return control
        End Function

        Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies the same Apgarscore string that the literal displays.
            target.Value = Convert.ToString(container.DataItem("Apgarscore"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control63() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            ' Unlike the cells before it, this cell has no centring style, so Gravida text follows
            ' the table's default alignment.
            control.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"">" & vbCrLf & "                                                    ")
            control.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler control.DataBinding, AddressOf Me.__DataBind__control63
            Return control
        End Function

        Public Sub __DataBind__control63(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Displays the Gravida column as text.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("Gravida"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control64() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Holds the Gravida display value. hidGravidaCode, built next, holds the separate
            ' GV_CODE column for the same row.
            control.ID = "hidGravida"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control64
            Return control
        End Function

        Public Sub __DataBinding__control64(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies Gravida exactly as displayed.
            target.Value = Convert.ToString(container.DataItem("Gravida"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control65() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Paired with hidGravida so that each row carries both the shown Gravida value and its
            ' GV_CODE.
            control.ID = "hidGravidaCode"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control65
            Return control
        End Function

        Public Sub __DataBinding__control65(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Reads GV_CODE, not Gravida. The two hidden fields of the pair can therefore differ.
            target.Value = Convert.ToString(container.DataItem("GV_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control66() As DataBoundLiteralControl
            Dim control As New DataBoundLiteralControl(2, 1)
            control.TemplateControl = Me
            ' Opens an unstyled 5% cell for Para, matching the Gravida cell.
            control.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"">" & vbCrLf & "                                                    ")
            control.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler control.DataBinding, AddressOf Me.__DataBind__control66
            Return control
        End Function

        Public Sub __DataBind__control66(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Displays the Para column. A DBNull value gives an empty cell.
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("Para"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control67() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Holds the Para display value. Its code counterpart is hidParaCode.
            control.ID = "hidPara"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control67
            Return control
        End Function

        Public Sub __DataBinding__control67(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies Para exactly as displayed.
            target.Value = Convert.ToString(container.DataItem("Para"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control68() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Paired with hidPara to carry the PR_CODE column of the same row.
            control.ID = "hidParaCode"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control68
            Return control
        End Function

        Public Sub __DataBinding__control68(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Reads PR_CODE rather than Para.
            target.Value = Convert.ToString(container.DataItem("PR_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control69() As ImageButton
            ' Builds the per-row edit button. Clicking it posts back and raises the Repeater's
            ' ItemCommand for this item.
            Dim control As New ImageButton()
            control.TemplateControl = Me
            ' The skin is applied before any property is set, so the explicit values below
            ' override whatever the stylesheet theme supplies.
            control.ApplyStyleSheetSkin(Me)
            control.ID = "ImbtnEditRow"
            ' Written as a raw attribute through IAttributeAccessor, so "NewButton" is rendered as
            ' given rather than through CssClass.
            CType(control, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' ItemCommand handlers tell this button apart from other commands by the name "Edit".
            control.CommandName = "Edit"
            ' The path is relative to the page's folder, so moving the page changes which image
            ' resolves.
            control.ImageUrl = "../Img/Edit.png"
            CType(control, IAttributeAccessor).SetAttribute("Style", "padding: 1px; cursor: pointer; margin-top: 0px;")
            control.ToolTip = "Edit Child"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control69
            Return control
        End Function

        ''' <summary>
        ''' Sets the button's CommandArgument during binding so that each row's button identifies
        ''' its own record.
        ''' </summary>
        Public Sub __DataBinding__control69(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            container = CType(target.BindingContainer, RepeaterItem)
            ' For a row whose Slno is 3, the button posts CommandName "Edit" with CommandArgument
            ' "3". The ItemCommand receiver gets only this string and must convert it back.
            target.CommandArgument = Convert.ToString(container.DataItem("Slno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control70() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' The hidden fields from here on have no visible cell. They only carry admission
            ' columns of the row within the item.
            control.ID = "hdAdmDoctor"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control70
            Return control
        End Function

        Public Sub __DataBinding__control70(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies AdmDoctor. Its name column is stored separately in hdAdmDoctorName.
            target.Value = Convert.ToString(container.DataItem("AdmDoctor"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control71() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            control.ID = "hdAdmissionType"
            ' Holds AdmissionType. The matching AdmissionTypeName is kept in hdAdmissionTypeName.
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control71
            Return control
        End Function

        Public Sub __DataBinding__control71(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies AdmissionType as a culture-converted string.
            target.Value = Convert.ToString(container.DataItem("AdmissionType"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control72() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Holds AdmReason. Its name column is carried by hdAdmissionReasonName.
            control.ID = "hdAdmReason"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control72
            Return control
        End Function

        Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies AdmReason for this row.
            target.Value = Convert.ToString(container.DataItem("AdmReason"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control73() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Holds the AdmDiagnosis column of the row.
            control.ID = "hdAdmDiagnosis"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control73
            Return control
        End Function

        Public Sub __DataBinding__control73(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies AdmDiagnosis. A DBNull value becomes an empty string.
            target.Value = Convert.ToString(container.DataItem("AdmDiagnosis"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control74() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Keeps the AdmDoctorName column next to the AdmDoctor value held by hdAdmDoctor.
            control.ID = "hdAdmDoctorName"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control74
            Return control
        End Function

        Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies AdmDoctorName for this row.
            target.Value = Convert.ToString(container.DataItem("AdmDoctorName"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control75() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Holds the AdmChildBDCode column. The ID differs in case from the column name, but
            ' only the column name given to DataItem matters for binding.
            control.ID = "hdAdmChildBdCode"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control75
            Return control
        End Function

        Public Sub __DataBinding__control75(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Reads AdmChildBDCode for this row.
            target.Value = Convert.ToString(container.DataItem("AdmChildBDCode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control76() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Holds the AdmChildBDNo column, paired with the code field above.
            control.ID = "hdAdmChildBdNo"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control76
            Return control
        End Function

        Public Sub __DataBinding__control76(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies AdmChildBDNo as a string.
            target.Value = Convert.ToString(container.DataItem("AdmChildBDNo"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control77() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Keeps AdmissionTypeName alongside the AdmissionType value in hdAdmissionType.
            control.ID = "hdAdmissionTypeName"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control77
            Return control
        End Function

        Public Sub __DataBinding__control77(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Copies AdmissionTypeName for this row.
            target.Value = Convert.ToString(container.DataItem("AdmissionTypeName"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control78() As HiddenField
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' The ID says AdmissionReasonName, but the handler reads the AdmReasonName column.
            control.ID = "hdAdmissionReasonName"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control78
            Return control
        End Function

        Public Sub __DataBinding__control78(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HiddenField = CType(sender, HiddenField)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Reads AdmReasonName. Any rename must change this column string, not the control ID.
            target.Value = Convert.ToString(container.DataItem("AdmReasonName"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control79() As HiddenField
            ' Builds the status hidden field for each row and wires it to its DataBinding handler
            ' in the same way as the other admission fields.
            Dim control As New HiddenField()
            control.TemplateControl = Me
            ' Gives the field a fixed ID that is unique within each RepeaterItem, so it can be
            ' located per row.
            control.ID = "hdAdmStatus"
            AddHandler control.DataBinding, AddressOf Me.__DataBinding__control79
            Return control
        End Function

    End Class

End Namespace
