Option Explicit On

Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    ''' <summary>
    ''' Fills the single bound slot of the row's first literal with the Slno value. The handler is
    ''' attached to that literal's DataBinding event, so it runs once for each RepeaterItem each
    ''' time the Repeater data-binds.
    ''' </summary>
    Public Sub __DataBind__control148(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The cast assumes this handler is attached only to a DataBoundLiteralControl. Attached to
        ' any other control type, it raises InvalidCastException here.
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        ' BindingContainer is the nearest naming container that takes part in binding, which is
        ' the RepeaterItem holding this literal. Its DataItem carries a row only while the
        ' Repeater is binding, so lookups like the one below work only during that pass.
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' DataItem is typed Object, so the ("Slno") lookup is late-bound and a wrong column name
        ' fails only at run time. Convert.ToString returns an empty string for DBNull or Nothing
        ' instead of throwing, so a missing value renders as an empty cell.
        target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode tells the debugger to step over this builder when Just My Code is on.
    ''' The same applies to each builder marked this way below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control149() As System.Web.UI.WebControls.HiddenField
        ' Each call creates a fresh HiddenField, so separate calls never share an instance between
        ' rows.
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        ' Sets this page as the control's template owner, the same owner that supplies the
        ' DataBinding handler wired below.
        __ctrl.TemplateControl = Me
        ' The RepeaterItem is a naming container, so this ID is unique only within one item.
        ' Postback code must call FindControl("hdStillBirthSlNo") on the item, not on the page.
        __ctrl.ID = "hdStillBirthSlNo"
        ' The handler is wired before the control is returned and added to the tree. Any later
        ' DataBind on the item therefore assigns the value.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control149
        Return __ctrl
    End Function

    Public Sub __DataBinding__control149(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The cast assumes this handler is attached only to a HiddenField.
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Unlike the visible literal, a HiddenField's value is posted back with the form. The
        ' row's Slno therefore reaches the server even when the Repeater is not rebound.
        target.Value = System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control150() As System.Web.UI.DataBoundLiteralControl
        ' The (2, 1) sizes reserve two static pieces and one bound piece. They render interleaved
        ' as static 0, bound 0, static 1, so the bound value lands between the opening <td> and
        ' the trailing whitespace.
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        ' Static piece 0 closes the previous cell and opens the next one. This literal therefore
        ' ends the Slno cell and starts the date cell, and moving it in the build order would
        ' break the table nesting.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        ' Without this handler the bound slot is never filled, and the cell renders with only its
        ' static markup.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control150
        Return __ctrl
    End Function

    Public Sub __DataBind__control150(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' With CurrentCulture, a DateTime in BRD_DATE is written in the request thread's format,
        ' so day and month order can differ between cultures.
        target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("BRD_DATE"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control151() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Holds the same BRD_DATE text as the visible cell, per row, for postback code to read
        ' from the item.
        __ctrl.ID = "hdStillBirthDate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control151
        Return __ctrl
    End Function

    Public Sub __DataBinding__control151(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' This field formats the value exactly as the literal above does. Code that parses it back
        ' must use the same culture, or day and month can swap.
        target.Value = System.Convert.ToString(Container.DataItem("BRD_DATE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control152() As System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        ' Static piece 0 closes the date cell and opens the Sex cell.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control152
        Return __ctrl
    End Function

    Public Sub __DataBind__control152(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The cell shows whatever checkGender returns for the Sex value after CStr conversion. The
        ' hidden field built next stores the raw Sex value, so postback code reads the stored
        ' value, not the displayed one.
        target.SetDataBoundString(0, System.Convert.ToString(Me.checkGender(CStr(Container.DataItem("Sex"))), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control153() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Holds the unconverted Sex value beside the displayed result of checkGender.
        __ctrl.ID = "hdStillBirthSex"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control153
        Return __ctrl
    End Function

    Public Sub __DataBinding__control153(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(Container.DataItem("Sex"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control154() As System.Web.UI.DataBoundLiteralControl
        ' The (3, 2) sizes give the order static 0, bound 0, static 1, bound 1, static 2. Bound 0
        ' becomes an attribute value and bound 1 becomes the cell body.
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(3, 2)
        __ctrl.TemplateControl = Me
        ' Static piece 0 ends with title=" and its opening quote, so bound slot 0 becomes the
        ' title value. Static piece 1 must begin with the closing quote to finish the attribute.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td title=""")
        ' nowrap, max-width 50px, hidden overflow and ellipsis clip a long cause inside the cell.
        ' The title attribute still shows the full text on hover.
        __ctrl.SetStaticString(1, """ " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        style=""white-space:nowrap;max-width:50px; text-overflow: ellipsis; overflow: hidden;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        __ctrl.SetStaticString(2, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control154
        Return __ctrl
    End Function

    Public Sub __DataBind__control154(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Slot 0 fills the title attribute.
        target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("CauseOfDeath"), System.Globalization.CultureInfo.CurrentCulture))
        ' Slot 1 fills the cell body from the same column. Changing one column name without the
        ' other would make the tooltip and the visible text disagree.
        target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("CauseOfDeath"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control155() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Keeps the full, unclipped CauseOfDeath text for the row, since the cell itself may show
        ' only an ellipsis.
        __ctrl.ID = "hdStillBirthCause"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control155
        Return __ctrl
    End Function

    Public Sub __DataBinding__control155(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(Container.DataItem("CauseOfDeath"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control156() As System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        ' Static piece 0 closes the cause cell and opens the DeathEntered cell.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control156
        Return __ctrl
    End Function

    Public Sub __DataBind__control156(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' An empty string is shown when DeathEntered is DBNull or absent from the row value.
        target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("DeathEntered"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control157() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Holds the DeathEntered value per row for postback code.
        __ctrl.ID = "hdStillBirthDeathEntered"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control157
        Return __ctrl
    End Function

    Public Sub __DataBinding__control157(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(Container.DataItem("DeathEntered"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control158() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Carries DoctorCode, which has no visible counterpart in the row. It is added before the
        ' next literal opens a new cell, so it renders inside the DeathEntered cell.
        __ctrl.ID = "hdnSBdocode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control158
        Return __ctrl
    End Function

    Public Sub __DataBinding__control158(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The DoctorCode lookup is late-bound like the others, so a wrong column name fails only
        ' when the item binds.
        target.Value = System.Convert.ToString(Container.DataItem("DoctorCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control159() As System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(3, 2)
        __ctrl.TemplateControl = Me
        ' Same title-and-clip layout as the cause cell, but with a 100px limit for Category.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td title=""")
        __ctrl.SetStaticString(1, """ style=""white-space:nowrap;max-width:100px; text-overflow: ellipsis; overflow: hidden;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        __ctrl.SetStaticString(2, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control159
        Return __ctrl
    End Function

    Public Sub __DataBind__control159(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Title slot: the full Category text shows on hover.
        target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Category"), System.Globalization.CultureInfo.CurrentCulture))
        ' Body slot: the possibly clipped Category text.
        target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("Category"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control160() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Stores the Category text as displayed.
        __ctrl.ID = "hdStillBirthCategory"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control160
        Return __ctrl
    End Function

    Public Sub __DataBinding__control160(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(Container.DataItem("Category"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control161() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Stores CategoryCode, which the row never shows. This lets postback code work with the
        ' code value while users see only Category.
        __ctrl.ID = "hdStillBirthCategoryCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control161
        Return __ctrl
    End Function

    Public Sub __DataBinding__control161(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(Container.DataItem("CategoryCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control162() As System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(3, 2)
        __ctrl.TemplateControl = Me
        ' Opens the IcdCodes cell with the same 100px title-and-clip layout.
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td title=""")
        __ctrl.SetStaticString(1, """ style=""white-space:nowrap;max-width:100px; text-overflow: ellipsis; overflow: hidden;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        __ctrl.SetStaticString(2, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control162
        Return __ctrl
    End Function

    Public Sub __DataBind__control162(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' IcdCodes goes into the title attribute, so the full list shows on hover.
        target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("IcdCodes"), System.Globalization.CultureInfo.CurrentCulture))
        ' The same IcdCodes text fills the clipped body.
        target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("IcdCodes"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control163() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Stores the IcdCodes text as displayed.
        __ctrl.ID = "hdStillBirthIcdCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control163
        Return __ctrl
    End Function

    Public Sub __DataBinding__control163(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(Container.DataItem("IcdCodes"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control164() As System.Web.UI.WebControls.HiddenField
        Dim __ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
        __ctrl.TemplateControl = Me
        ' Stores IcdCodesCode, which, like CategoryCode, is kept only in a hidden field.
        __ctrl.ID = "hdStillBirthIcdCodeCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control164
        Return __ctrl
    End Function

    Public Sub __DataBinding__control164(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.HiddenField = CType(sender, System.Web.UI.WebControls.HiddenField)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(Container.DataItem("IcdCodesCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control165() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As System.Web.UI.WebControls.ImageButton = New System.Web.UI.WebControls.ImageButton()
        __ctrl.TemplateControl = Me
        ' Applies the page's stylesheet theme skin first. The property assignments below then
        ' override any skin values for the same properties.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "ImbtnEditRow"
        ' SetAttribute through IAttributeAccessor writes into the Attributes collection, which
        ' renders as a raw HTML attribute.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        ' A Repeater gives Edit no built-in meaning. The click bubbles to the Repeater's
        ' ItemCommand event, where CommandName selects the action.
        __ctrl.CommandName = "Edit"
        ' The path is resolved relative to this page's folder, one level up into Img.
        __ctrl.ImageUrl = "../Img/Edit.png"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px; cursor: pointer; margin-top: 0px;")
        __ctrl.ToolTip = "Edit Item"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control165
        Return __ctrl
    End Function

    Public Sub __DataBinding__control165(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.ImageButton = CType(sender, System.Web.UI.WebControls.ImageButton)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' CommandArgument carries Slno as text. For a row with Slno 7, the ItemCommand handler
        ' receives "7" and must parse it to find the row.
        target.CommandArgument = System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control166() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As System.Web.UI.WebControls.ImageButton = New System.Web.UI.WebControls.ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "ImbtnDeleteRow"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        ' Delete is likewise only a name that the ItemCommand handler must check for.
        __ctrl.CommandName = "Delete"
        __ctrl.ImageUrl = "../Img/Clear.png"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
        __ctrl.ToolTip = "Delete Item"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control166
        Return __ctrl
    End Function

    Public Sub __DataBinding__control166(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.ImageButton = CType(sender, System.Web.UI.WebControls.ImageButton)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Carries the same Slno key as the Edit button, so both commands identify the row the same
        ' way.
        target.CommandArgument = System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control147(ByVal __ctrl As System.Web.UI.Control)

        ' The row starts with the literal whose bound slot __DataBind__control148 fills with Slno.
        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control148()

        ' AddParsedSubObject appends each piece to the container's children in call order, and
        ' that order is the render order.
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(__ctrl1)

        Dim __ctrl2 As System.Web.UI.WebControls.HiddenField

        ' Places hdStillBirthSlNo inside the Slno cell, before the next literal closes it.
        __ctrl2 = Me.__BuildControl__control149

        __parser.AddParsedSubObject(__ctrl2)

        Dim __ctrl3 As System.Web.UI.DataBoundLiteralControl

        ' This literal closes the Slno cell and opens the date cell.
        __ctrl3 = Me.__BuildControl__control150

        __parser.AddParsedSubObject(__ctrl3)

        Dim __ctrl4 As System.Web.UI.WebControls.HiddenField

        __ctrl4 = Me.__BuildControl__control151

        __parser.AddParsedSubObject(__ctrl4)

        Dim __ctrl5 As System.Web.UI.DataBoundLiteralControl

        __ctrl5 = Me.__BuildControl__control152

        __parser.AddParsedSubObject(__ctrl5)

        Dim __ctrl6 As System.Web.UI.WebControls.HiddenField

        __ctrl6 = Me.__BuildControl__control153

        __parser.AddParsedSubObject(__ctrl6)

        Dim __ctrl7 As System.Web.UI.DataBoundLiteralControl

        ' Opens the clipped cause cell, whose title and body both come from CauseOfDeath.
        __ctrl7 = Me.__BuildControl__control154

        __parser.AddParsedSubObject(__ctrl7)

        Dim __ctrl8 As System.Web.UI.WebControls.HiddenField

        __ctrl8 = Me.__BuildControl__control155

        __parser.AddParsedSubObject(__ctrl8)

        Dim __ctrl9 As System.Web.UI.DataBoundLiteralControl

        __ctrl9 = Me.__BuildControl__control156

        __parser.AddParsedSubObject(__ctrl9)

        Dim __ctrl10 As System.Web.UI.WebControls.HiddenField

        __ctrl10 = Me.__BuildControl__control157

        __parser.AddParsedSubObject(__ctrl10)

        ' Plain whitespace with no binding, placed between two hidden fields in the DeathEntered
        ' cell.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim __ctrl11 As System.Web.UI.WebControls.HiddenField

        ' The DoctorCode field joins the DeathEntered cell because no cell boundary comes before
        ' it.
        __ctrl11 = Me.__BuildControl__control158

        __parser.AddParsedSubObject(__ctrl11)

        Dim __ctrl12 As System.Web.UI.DataBoundLiteralControl

        ' Closes the DeathEntered cell and opens the Category cell.
        __ctrl12 = Me.__BuildControl__control159

        __parser.AddParsedSubObject(__ctrl12)

        Dim __ctrl13 As System.Web.UI.WebControls.HiddenField

        __ctrl13 = Me.__BuildControl__control160

        __parser.AddParsedSubObject(__ctrl13)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim __ctrl14 As System.Web.UI.WebControls.HiddenField

        ' Keeps the CategoryCode field in the Category cell.
        __ctrl14 = Me.__BuildControl__control161

        __parser.AddParsedSubObject(__ctrl14)

        Dim __ctrl15 As System.Web.UI.DataBoundLiteralControl

        ' Closes the Category cell and opens the IcdCodes cell.
        __ctrl15 = Me.__BuildControl__control162

        __parser.AddParsedSubObject(__ctrl15)

        Dim __ctrl16 As System.Web.UI.WebControls.HiddenField

        __ctrl16 = Me.__BuildControl__control163

        __parser.AddParsedSubObject(__ctrl16)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim __ctrl17 As System.Web.UI.WebControls.HiddenField

        __ctrl17 = Me.__BuildControl__control164

        ' Both IcdCodes hidden fields end up in the IcdCodes cell.
        __parser.AddParsedSubObject(__ctrl17)

        ' Closes the IcdCodes cell and opens a right-aligned cell for the Edit button.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td style=""text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim __ctrl18 As System.Web.UI.WebControls.ImageButton

        __ctrl18 = Me.__BuildControl__control165

        __parser.AddParsedSubObject(__ctrl18)

        ' Gives the Delete button its own cell after the Edit cell.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        <td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim __ctrl19 As System.Web.UI.WebControls.ImageButton

        __ctrl19 = Me.__BuildControl__control166

        __parser.AddParsedSubObject(__ctrl19)

        ' Closes the last cell and the row. Every tag opened by the earlier literals must be
        ' matched by the time this runs.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))

    End Sub

End Class
End Namespace
