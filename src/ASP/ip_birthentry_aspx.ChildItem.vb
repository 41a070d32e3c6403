' Builds the controls of one row of a repeater item template and fills them from that row's data.
' Each builder function creates one control, sets its fixed properties and attaches a DataBinding
' handler. That handler later casts the control's binding container to a RepeaterItem, reads
' columns of the item's DataItem and writes them as display text, a hidden value or a command
' argument. The literal controls carry the markup that closes one table cell and opens the next,
' so each cell's visible text is the bound value between their static fragments. Builders run
' while an item is built, but handlers fire only when DataBind reaches the item and DataItem is
' set.
#Region "References"

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

#End Region

Namespace ASP

    Partial Public Class ip_birthentry_aspx
        Inherits Global.IP_BirthEntry

        ''' <summary>
        ''' The debugger treats each builder marked this way as non-user code and steps over it.
        ''' Each call returns a new control, so every repeater row gets its own instance and no
        ''' state is shared between rows.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As DataBoundLiteralControl
            ' Two static strings and one bound slot render in the order static 0, bound 0, static
            ' 1. For example, a Patient# of 42 is emitted inside the newly opened 8% cell,
            ' followed by indentation whitespace.
            Dim literal As New DataBoundLiteralControl(2, 1)
            ' Setting TemplateControl ties the control to this page, which is what relative paths
            ' and template lookups resolve against.
            literal.TemplateControl = Me
            ' Fragment 0 ends the previous table cell and opens the next. It is emitted verbatim,
            ' so any edit must keep the td tags of the surrounding template balanced.
            literal.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""8%"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                    ")
            ' The handler is only attached here. It runs when DataBind reaches this control, and
            ' until then the bound slot holds no value.
            AddHandler literal.DataBinding, AddressOf __DataBind__control34
            Return literal
        End Function

        Public Sub __DataBind__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is the naming container that supplies the data item. The cast
            ' assumes the literal sits in a RepeaterItem template, and CType throws
            ' InvalidCastException for any other container.
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            ' DataItem is indexed by column name through late binding, which is resolved at run
            ' time. Convert.ToString turns DBNull into an empty string and formats numbers with
            ' the current culture, so 1234.5 prints as 1234,5 under a culture that uses a comma
            ' decimal separator.
            literal.SetDataBoundString(0, Convert.ToString(container.DataItem("Patient#"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            ' The ID repeats in every row, but each RepeaterItem is its own naming container. The
            ' rendered name therefore carries the item's prefix, each row posts its own value, and
            ' FindControl on a given item returns that row's field.
            hidden.ID = "hdPatientNo"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control35
            Return hidden
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' Holds the same Patient# value as the visible literal, but unlike the literal, a
            ' hidden field's value is submitted with the form.
            hidden.Value = Convert.ToString(container.DataItem("Patient#"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            ' The ID is spelled with this exact mixed case, and lookups by ID must match that
            ' spelling.
            hidden.ID = "hdCHildIpNo"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control36
            Return hidden
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' Reads the CHILD_IPNO column, which has no visible counterpart in this row's
            ' literals.
            hidden.Value = Convert.ToString(container.DataItem("CHILD_IPNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            ' The type attribute is written through IAttributeAccessor, which stores it in the
            ' control's attribute collection used when the input element renders.
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnchildadmission"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control37
            Return hidden
        End Function

        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' HtmlInputHidden.Value is what the rendered input posts back. Here it carries the
            ' childadmission column.
            hidden.Value = Convert.ToString(container.DataItem("childadmission"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As DataBoundLiteralControl
            ' Three static strings and two bound slots render as static 0, Salut, static 1, Name,
            ' static 2. For example, Salut "Ms" and Name "A" put "Ms", a line break with
            ' indentation, then "A" into the new 10% cell.
            Dim literal As New DataBoundLiteralControl(3, 2)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""10%"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                    ")
            ' Fragments 1 and 2 are whitespace only. They separate the two bound values and pad
            ' the end of the cell content.
            literal.SetStaticString(2, vbCrLf & "                                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control38
            Return literal
        End Function

        Public Sub __DataBind__control38(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            ' Slot indices must stay below the bound count of 2 given to the constructor; a third
            ' SetDataBoundString at index 2 would be out of range.
            literal.SetDataBoundString(0, Convert.ToString(container.DataItem("Salut"), CultureInfo.CurrentCulture))
            literal.SetDataBoundString(1, Convert.ToString(container.DataItem("Name"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            ' Duplicates the Salut display text as a posted value. hdSalutCode carries the
            ' separate SalutCode column.
            hidden.ID = "hdSalutation"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control39
            Return hidden
        End Function

        Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(container.DataItem("Salut"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hdSalutCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control40
            Return hidden
        End Function

        Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' SalutCode comes from its own column and is not derived from the Salut text.
            hidden.Value = Convert.ToString(container.DataItem("SalutCode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hdName"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control41
            Return hidden
        End Function

        Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' Same Name value as bound slot 1 of the salutation literal, kept here so it is posted
            ' with the form.
            hidden.Value = Convert.ToString(container.DataItem("Name"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control42
            Return literal
        End Function

        Public Sub __DataBind__control42(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            ' The Sex value passes through CStr, so checkGender receives a String. The visible 5%
            ' cell shows checkGender's result rather than the raw column, while hdSex keeps the
            ' raw value.
            literal.SetDataBoundString(0, Convert.ToString(Me.checkGender(CStr(container.DataItem("Sex"))), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hdSex"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control43
            Return hidden
        End Function

        Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' Stores the unconverted Sex column, which differs from the visible text whenever
            ' checkGender changes it.
            hidden.Value = Convert.ToString(container.DataItem("Sex"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""10%"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control44
            Return literal
        End Function

        Public Sub __DataBind__control44(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            ' DataBinder.Eval resolves BrdDate on the data item and applies the format, returning
            ' an empty string for a null or DBNull value. The pattern uses a 12-hour clock with
            ' the culture's AM/PM designator, so 14:05:09 shows as 02:05:09 PM. The / and : become
            ' the current culture's date and time separators.
            literal.SetDataBoundString(0, Convert.ToString(DataBinder.Eval(container.DataItem, "BrdDate", "{0:dd/MM/yyyy hh:mm:ss tt}"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hdDate"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control45
            Return hidden
        End Function

        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' Uses the same BrdDate pattern as the visible cell, so the posted text matches what
            ' the row displays.
            hidden.Value = Convert.ToString(DataBinder.Eval(container.DataItem, "BrdDate", "{0:dd/MM/yyyy hh:mm:ss tt}"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hdOlddate"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control46
            Return hidden
        End Function

        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' BrdOldDate uses the identical pattern as hdDate, so the two hidden values share the
            ' same layout and culture separators.
            hidden.Value = Convert.ToString(DataBinder.Eval(container.DataItem, "BrdOldDate", "{0:dd/MM/yyyy hh:mm:ss tt}"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""8%"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control47
            Return literal
        End Function

        Public Sub __DataBind__control47(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            ' Shows AdmType in an 8% cell; hdType posts the same value.
            literal.SetDataBoundString(0, Convert.ToString(container.DataItem("AdmType"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hdType"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control48
            Return hidden
        End Function

        Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(container.DataItem("AdmType"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            ' The ID says code, but the value bound to it is the AdmReason column.
            hidden.ID = "hdAdmreasonCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control49
            Return hidden
        End Function

        Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(container.DataItem("AdmReason"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As ImageButton
            Dim button As New ImageButton()
            button.TemplateControl = Me
            ' The page's stylesheet-theme skin for ImageButton is applied before the explicit
            ' settings below. Any property set afterwards therefore overrides the skin's value for
            ' that property.
            button.ApplyStyleSheetSkin(Me)
            button.ID = "ImbtnContAdmission"
            ' The CSS class goes in through the attribute collection rather than CssClass, and it
            ' is rendered as a raw class attribute.
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' Clicking raises the Command event, which bubbles to the repeater's ItemCommand with
            ' this CommandName and the row's CommandArgument.
            button.CommandName = "NewAdmission"
            ' A relative URL is resolved against TemplateControl's directory, so this path points
            ' to the Img folder one level above the page's folder.
            button.ImageUrl = "../Img/eye.png"
            CType(button, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px; border: none;")
            button.ToolTip = "Show Admission Details"
            AddHandler button.DataBinding, AddressOf __DataBinding__control50
            Return button
        End Function

        Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As EventArgs)
            Dim button As ImageButton = CType(sender, ImageButton)
            Dim container As RepeaterItem = CType(button.BindingContainer, RepeaterItem)
            ' CommandArgument is filled from Slno at bind time and kept in the button's view
            ' state. That makes it available on the postback the click causes, even if the
            ' repeater is not bound again.
            button.CommandArgument = Convert.ToString(container.DataItem("Slno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control51
            Return literal
        End Function

        Public Sub __DataBind__control51(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            ' Shows Delivery in a 5% cell; hidDelivery posts the same value and hidDeliveryCode
            ' posts DL_CODE.
            literal.SetDataBoundString(0, Convert.ToString(container.DataItem("Delivery"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hidDelivery"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control52
            Return hidden
        End Function

        Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(container.DataItem("Delivery"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hidDeliveryCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control53
            Return hidden
        End Function

        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            ' DL_CODE is read from its own column, independent of the Delivery text.
            hidden.Value = Convert.ToString(container.DataItem("DL_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td width=""5%"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control54
            Return literal
        End Function

        Public Sub __DataBind__control54(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            ' Shows Deltype in a 5% cell; hidDeliveryType posts the same value.
            literal.SetDataBoundString(0, Convert.ToString(container.DataItem("Deltype"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            hidden.ID = "hidDeliveryType"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control55
            Return hidden
        End Function

        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HiddenField = CType(sender, HiddenField)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(container.DataItem("Deltype"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As HiddenField
            Dim hidden As New HiddenField()
            hidden.TemplateControl = Me
            ' Built like the other hidden fields, with a fixed ID that is unique per row through
            ' the RepeaterItem naming container. Its value is assigned by the handler attached on
            ' the next line when DataBind runs.
            hidden.ID = "hidDeliveryTypeCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control56
            Return hidden
        End Function

    End Class

End Namespace
