Option Strict On
Option Explicit On

Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    '''<summary>
    '''__BuildControl__control171 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control171() As System.Web.UI.WebControls.TextBox
        ' Builds the read-only serial-number box for the first footer column. No page field is
        ' assigned to it, so code-behind has to reach it by FindControl on the repeater's footer
        ' item, using the ID set below.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        ' The theme skin is applied before any property is set, so the explicit ID, style and
        ' ReadOnly values below override skin values for the same properties.
        ctrl.ApplyStyleSheetSkin(Me)

        ' The ID only has to be unique within the footer item's naming container, because each
        ' repeater item scopes the IDs of its children.
        ctrl.ID = "txtFooterSlno"

        ctrl.Attributes("Style") = "width: 70%"
        ' ASP.NET does not load a posted value into Text for a read-only TextBox. Any change made
        ' in the browser is therefore not read back through Text on postback.
        ctrl.ReadOnly = True

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control170 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control170() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Builds the first td of the footer row around the serial box. Children are added through
        ' IParserAccessor in markup order: a leading whitespace literal, then the box, then a
        ' trailing literal.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        ' The cell is cast to IParserAccessor so children go in through AddParsedSubObject, the
        ' same path the page parser uses, which appends each one to the cell's Controls in call
        ' order.
        __parser = ctrl

        ' This literal is only a newline and indentation. It keeps the rendered HTML shaped like
        ' the source and adds whitespace text before the box.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.TextBox

        t0 = Me.__BuildControl__control171()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ' HtmlTableCell renders Width as a width attribute on the td. The nine footer cells set
        ' 2+12+5+10+10+10+10+3+3 = 65 percent, and the browser sizes the remaining space.
        ctrl.Width = "2%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control173 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control173() As System.Web.UI.HtmlControls.HtmlInputText
        ' The footer date field is a plain HtmlInputText rather than a skinned TextBox. No theme
        ' skin applies to it, and the server reads its posted text through Value.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputText

        ctrl = New System.Web.UI.HtmlControls.HtmlInputText

        ctrl.Attributes("type") = "text"
        ctrl.ID = "txtSBDate"
        ' The 90 percent width is measured against the enclosing 12 percent cell, not against the
        ' whole row.
        ctrl.Attributes("style") = "width: 90%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control172 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control172() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Second footer cell, wrapping the date input between two whitespace literals.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.HtmlControls.HtmlInputText

        t0 = Me.__BuildControl__control173()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ' 12 percent is the widest column the footer sets explicitly, given to the date input.
        ctrl.Width = "12%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control175 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control175() As System.Web.UI.WebControls.TextBox
        ' Gender entry box for the footer row. It carries the shared mandatory class list, and its
        ' companion hidden input is built separately and placed after it in the same cell.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtSBGender"

        ' Seven entry boxes in this file carry this class list: gender, cause of death,
        ' txtSBDeathEntrd, ICD category, ICD code, admission doctor and bed. Any script or
        ' stylesheet keyed on these class names treats them all alike.
        ctrl.Attributes("class") = "AppSearchText Mandatory"
        ' The 82 percent width is relative to the 5 percent cell that holds this box.
        ctrl.Attributes("Style") = "width: 82%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control176 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control176() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input posted together with the gender box. Nothing here gives it an initial
        ' value, so it stays empty until script or code-behind sets Value.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hdfooterGenderCode"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control174 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control174() As System.Web.UI.HtmlControls.HtmlTableCell
        ' The gender cell holds its children in a fixed order: literal, text box, literal, hidden
        ' input, literal. Anything that finds the hidden input from the text box by sibling
        ' position depends on this order.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.TextBox

        t0 = Me.__BuildControl__control175()

        __parser.AddParsedSubObject(t0)

        ' This literal separates the visible box from the hidden input. Removing it changes only
        ' whitespace in the output.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t1 As System.Web.UI.HtmlControls.HtmlInputHidden

        t1 = Me.__BuildControl__control176()

        __parser.AddParsedSubObject(t1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ' This is the narrowest entry column after the 2 percent serial cell.
        ctrl.Width = "5%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control178 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control178() As System.Web.UI.WebControls.TextBox
        ' Cause-of-death box. It is the only footer entry box with an explicit length limit.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtSBCauseOfDeath"

        ctrl.Attributes("class") = "AppSearchText Mandatory"

        ' MaxLength renders as the maxlength attribute of this single-line input, so the browser
        ' stops typing at 100 characters. Nothing in this method re-checks the length on the
        ' server.
        ctrl.MaxLength = 100
        ctrl.Attributes("Style") = "width: 90%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control177 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control177() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Fourth footer cell, holding only the cause-of-death box, with no hidden companion.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.TextBox

        t0 = Me.__BuildControl__control178()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ' The four columns from cause of death through ICD code each take 10 percent, 40 percent
        ' together.
        ctrl.Width = "10%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control180 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control180() As System.Web.UI.WebControls.TextBox
        ' Entry box for the txtSBDeathEntrd column. Like the other lookup-style boxes it is
        ' followed by a hidden input in the same cell.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtSBDeathEntrd"

        ctrl.Attributes("class") = "AppSearchText Mandatory"
        ' The style string is written raw into the style attribute. Its background-repeat part
        ' only matters if a background image is applied from elsewhere, for example by the class
        ' list.
        ctrl.Attributes("Style") = "width: 90%; background-repeat: no-repeat;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control181 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control181() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input paired with the txtSBDeathEntrd box. Its ID, hdfooterDoctorCode, is what
        ' code-behind or script must use to find it.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hdfooterDoctorCode"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control179 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control179() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Fifth footer cell. It follows the same text-box-then-hidden-input pattern as the gender
        ' cell, with two separating literals.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.TextBox

        t0 = Me.__BuildControl__control180()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t1 As System.Web.UI.HtmlControls.HtmlInputHidden

        t1 = Me.__BuildControl__control181()

        __parser.AddParsedSubObject(t1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ctrl.Width = "10%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control183 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control183() As System.Web.UI.WebControls.TextBox
        ' ICD category entry box, paired with the hdSBIcdCategory hidden input in the next method.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtSBicdCategory"

        ctrl.Attributes("class") = "AppSearchText Mandatory"
        ctrl.Attributes("Style") = "width: 90%; background-repeat: no-repeat;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control184 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control184() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input for the ICD category column. Its ID differs in case from hdSBicdCode only
        ' in the category part, so lookups must match each ID exactly as written.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hdSBIcdCategory"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control182 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control182() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Sixth footer cell: ICD category box first, then its hidden input.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.TextBox

        t0 = Me.__BuildControl__control183()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t1 As System.Web.UI.HtmlControls.HtmlInputHidden

        t1 = Me.__BuildControl__control184()

        __parser.AddParsedSubObject(t1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ctrl.Width = "10%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control186 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control186() As System.Web.UI.WebControls.TextBox
        ' ICD code entry box, styled the same as the ICD category box.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtSBicdCode"

        ctrl.Attributes("class") = "AppSearchText Mandatory"
        ctrl.Attributes("Style") = "width: 90%; background-repeat: no-repeat;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control187 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control187() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input for the ICD code column, posted with the footer row.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hdSBicdCode"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control185 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control185() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Seventh footer cell: ICD code box first, then its hidden input.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.TextBox

        t0 = Me.__BuildControl__control186()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t1 As System.Web.UI.HtmlControls.HtmlInputHidden

        t1 = Me.__BuildControl__control187()

        __parser.AddParsedSubObject(t1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ctrl.Width = "10%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control189 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control189() As System.Web.UI.WebControls.ImageButton
        ' Image button that asks to add the footer's entered values as a row.
        Dim ctrl As System.Web.UI.WebControls.ImageButton

        ctrl = New System.Web.UI.WebControls.ImageButton

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "ImbtnFootAddRow"

        ctrl.Attributes("Style") = "padding: 2px; margin-top: 0px;"
        ctrl.Attributes("class") = "NewButton"
        ' An ImageButton inside a repeater template bubbles its Command event. Clicking posts back
        ' and raises the repeater's ItemCommand with CommandName "AddRow", and a handler can tell
        ' it apart from the Clear button only by this exact string.
        ctrl.CommandName = "AddRow"
        ' The relative image URL is resolved against the page's own folder. Moving the page to
        ' another directory changes which file it points to.
        ctrl.ImageUrl = "../Img/OK.png"
        ctrl.ToolTip = "Add Row"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control188 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control188() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Eighth footer cell, holding the add-row button.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.ImageButton

        t0 = Me.__BuildControl__control189()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ctrl.Width = "3%"
        ' The style attribute on this cell is set separately from Width, because HtmlTableCell
        ' keeps Width in its own width attribute. Both end up on the td.
        ctrl.Attributes("style") = "text-align: right;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control191 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control191() As System.Web.UI.WebControls.ImageButton
        ' Image button that asks to clear the footer's values, placed in the last column.
        Dim ctrl As System.Web.UI.WebControls.ImageButton

        ctrl = New System.Web.UI.WebControls.ImageButton

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "ImbtnFootClear"

        ctrl.Attributes("class") = "NewButton"
        ' Bubbles to the repeater's ItemCommand with CommandName "Clear", the second command
        ' string a handler has to recognise.
        ctrl.CommandName = "Clear"
        ctrl.ImageUrl = "../Img/Clear.png"
        ' Unlike the add-row button, this style also sets a pointer cursor.
        ctrl.Attributes("Style") = "padding: 2px; cursor: pointer; margin-top: 0px;"
        ctrl.ToolTip = "Clear Values"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control190 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control190() As System.Web.UI.HtmlControls.HtmlTableCell
        ' Ninth and last footer cell, holding the clear button.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim t0 As System.Web.UI.WebControls.ImageButton

        t0 = Me.__BuildControl__control191()

        __parser.AddParsedSubObject(t0)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))
        ctrl.Width = "3%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control169 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control169(ByVal __ctrl As System.Web.UI.HtmlControls.HtmlTableCellCollection)
        ' Fills the footer row's Cells collection. The Add calls fix the column order: serial,
        ' date, gender, cause of death, txtSBDeathEntrd, ICD category, ICD code, add-row and
        ' clear. Reordering these calls reorders the rendered columns.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ' Each cell is built fresh here, so every time the footer template is instantiated it gets
        ' its own set of child controls.
        ctrl = Me.__BuildControl__control170()

        __ctrl.Add(ctrl)

        Dim t0 As System.Web.UI.HtmlControls.HtmlTableCell

        t0 = Me.__BuildControl__control172()

        __ctrl.Add(t0)

        Dim t1 As System.Web.UI.HtmlControls.HtmlTableCell

        t1 = Me.__BuildControl__control174()

        __ctrl.Add(t1)

        Dim t2 As System.Web.UI.HtmlControls.HtmlTableCell

        t2 = Me.__BuildControl__control177()

        __ctrl.Add(t2)

        Dim t3 As System.Web.UI.HtmlControls.HtmlTableCell

        t3 = Me.__BuildControl__control179()

        __ctrl.Add(t3)

        Dim t4 As System.Web.UI.HtmlControls.HtmlTableCell

        t4 = Me.__BuildControl__control182()

        __ctrl.Add(t4)

        Dim t5 As System.Web.UI.HtmlControls.HtmlTableCell

        t5 = Me.__BuildControl__control185()

        __ctrl.Add(t5)

        Dim t6 As System.Web.UI.HtmlControls.HtmlTableCell

        t6 = Me.__BuildControl__control188()

        __ctrl.Add(t6)

        Dim t7 As System.Web.UI.HtmlControls.HtmlTableCell

        t7 = Me.__BuildControl__control190()

        ' Added last, so the clear button renders as the rightmost column.
        __ctrl.Add(t7)
    End Sub

    '''<summary>
    '''__BuildControl__control168 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control168() As System.Web.UI.HtmlControls.HtmlTableRow
        ' Builds the single tr of the repeater footer and its nine cells.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableRow

        ctrl = New System.Web.UI.HtmlControls.HtmlTableRow

        ' TemplateControl is set to the page so the row and its descendants resolve
        ' template-relative paths, such as the image URLs, against this page.
        ctrl.TemplateControl = Me

        ' Code-behind can reach this row with FindControl("StillBirthFooterRow") on the footer
        ' item.
        ctrl.ID = "StillBirthFooterRow"

        ' The cells go into ctrl.Cells rather than through AddParsedSubObject, because
        ' HtmlTableRow accepts only cells as children.
        Me.__BuildControl__control169(ctrl.Cells)

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control167 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control167(ByVal __ctrl As System.Web.UI.Control)
        ' Body of the footer template. CompiledTemplateBuilder calls it with the container the
        ' repeater creates for the footer, and everything is added to that container in order: a
        ' literal, the footer row, then the literal that closes the table.
        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    "))

        Dim t0 As System.Web.UI.HtmlControls.HtmlTableRow

        t0 = Me.__BuildControl__control168()

        __parser.AddParsedSubObject(t0)

        ' This literal emits the closing </table> tag. The repeater renders header, items and
        ' footer in sequence, so the opening table tag has to come from the header template, and
        ' the table markup spans all three templates.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    </table>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))
    End Sub

    '''<summary>
    '''__BuildControlrptStillBirth control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlrptStillBirth() As System.Web.UI.WebControls.Repeater
        ' Creates the still-birth repeater and wires its three templates.
        Dim ctrl As System.Web.UI.WebControls.Repeater

        ctrl = New System.Web.UI.WebControls.Repeater

        ' The page field is assigned before the templates and ID are set, so code-behind referring
        ' to rptStillBirth sees this same instance.
        Me.rptStillBirth = ctrl

        ' Templates are wrapped as delegates rather than built here. Each one runs only when the
        ' repeater instantiates it: the header first, the item template once per data row, and the
        ' footer once after all items. This happens on DataBind, or when the repeater is rebuilt
        ' from view state on postback.
        ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control146)

        ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control147)

        ' The footer's entry row therefore exists once per binding. It is recreated from scratch
        ' each time the repeater rebuilds its items.
        ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control167)

        ctrl.ID = "rptStillBirth"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControltxtAdmissionDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtAdmissionDate() As System.Web.UI.WebControls.Label
        ' The admission date is shown in a Label, which renders a span. It is display-only and
        ' does not post its text back.
        Dim ctrl As System.Web.UI.WebControls.Label

        ctrl = New System.Web.UI.WebControls.Label

        ' Unlike the footer controls, each admission control is stored in a page field, so
        ' code-behind reaches it directly without FindControl.
        Me.txtAdmissionDate = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtAdmissionDate"

        ' Text starts empty, so any date shown has to be written by code-behind at run time.
        ctrl.Text = ""

        ctrl.Attributes("Style") = "font-size: medium; font-weight: 300;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControltxtAdmDoctor control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtAdmDoctor() As System.Web.UI.WebControls.TextBox
        ' Admission doctor box, marked with the mandatory class list. The next method builds its
        ' hidden companion, hdnAdmdocode.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        Me.txtAdmDoctor = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtAdmDoctor"

        ctrl.Attributes("class") = "AppSearchText Mandatory"

        ctrl.Attributes("Style") = "background-repeat: no-repeat;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnAdmdocode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnAdmdocode() As System.Web.UI.WebControls.HiddenField
        ' HiddenField holding a value posted with the form next to the doctor box. Nothing sets it
        ' here, so Value stays empty until code-behind or script sets it.
        Dim ctrl As System.Web.UI.WebControls.HiddenField

        ctrl = New System.Web.UI.WebControls.HiddenField

        Me.hdnAdmdocode = ctrl

        ctrl.ID = "hdnAdmdocode"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControltxtAdmRoomType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtAdmRoomType() As System.Web.UI.WebControls.TextBox
        ' Room-type box. Unlike the doctor and bed boxes it has no class list, so class-keyed
        ' behaviour does not apply to it.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        Me.txtAdmRoomType = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtAdmRoomType"

        ctrl.Attributes("Style") = "background-repeat: no-repeat; width: 90%"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnAdmRoomType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnAdmRoomType() As System.Web.UI.WebControls.HiddenField
        ' One of two hidden fields built next to the room-type box. This one holds hdnAdmRoomType.
        Dim ctrl As System.Web.UI.WebControls.HiddenField

        ctrl = New System.Web.UI.WebControls.HiddenField

        Me.hdnAdmRoomType = ctrl

        ctrl.ID = "hdnAdmRoomType"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnAdmRcCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnAdmRcCode() As System.Web.UI.WebControls.HiddenField
        ' Second hidden field built after the room-type one, with its own ID, hdnAdmRcCode. Each
        ' of the two posts a separate value.
        Dim ctrl As System.Web.UI.WebControls.HiddenField

        ctrl = New System.Web.UI.WebControls.HiddenField

        Me.hdnAdmRcCode = ctrl

        ctrl.ID = "hdnAdmRcCode"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControltxtAdmBed control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtAdmBed() As System.Web.UI.WebControls.TextBox
        ' Bed box, marked with the mandatory class list and paired with hdnBedCode.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        Me.txtAdmBed = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtAdmBed"

        ctrl.Attributes("class") = "AppSearchText Mandatory"

        ctrl.Attributes("Style") = "background-repeat: no-repeat;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnBedCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnBedCode() As System.Web.UI.WebControls.HiddenField
        ' Hidden field posted with the bed box. Its value is read through Value on postback.
        Dim ctrl As System.Web.UI.WebControls.HiddenField

        ctrl = New System.Web.UI.WebControls.HiddenField

        Me.hdnBedCode = ctrl

        ctrl.ID = "hdnBedCode"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlcbAll control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlcbAll() As System.Web.UI.WebControls.CheckBox
        ' Checkbox whose checked state is posted and read through Checked on postback. ToolTip
        ' renders as the title attribute.
        Dim ctrl As System.Web.UI.WebControls.CheckBox

        ctrl = New System.Web.UI.WebControls.CheckBox

        Me.cbAll = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "cbAll"

        ctrl.ToolTip = "Check to view all beds"

        ctrl.Attributes("Style") = ""

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControltxtAdmType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtAdmType() As System.Web.UI.WebControls.TextBox
        ' Admission-type box with no class list, paired with hdnAdmtypeCode.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        Me.txtAdmType = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtAdmType"

        ctrl.Attributes("Style") = "background-repeat: no-repeat; width: 90%;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnAdmtypeCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnAdmtypeCode() As System.Web.UI.WebControls.HiddenField
        ' Hidden field for the admission-type box.
        Dim ctrl As System.Web.UI.WebControls.HiddenField

        ctrl = New System.Web.UI.WebControls.HiddenField

        Me.hdnAdmtypeCode = ctrl

        ctrl.ID = "hdnAdmtypeCode"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControltxtAdmReason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtAdmReason() As System.Web.UI.WebControls.TextBox
        ' Admission-reason box, paired with hdnAdmreason.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        Me.txtAdmReason = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtAdmReason"

        ctrl.Attributes("Style") = "background-repeat: no-repeat;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnAdmreason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnAdmreason() As System.Web.UI.WebControls.HiddenField
        ' Hidden field for the admission-reason box.
        Dim ctrl As System.Web.UI.WebControls.HiddenField

        ctrl = New System.Web.UI.WebControls.HiddenField

        Me.hdnAdmreason = ctrl

        ctrl.ID = "hdnAdmreason"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControltxtDiagnosis control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltxtDiagnosis() As System.Web.UI.WebControls.TextBox
        ' Diagnosis entry, the only multi-line box in this file.
        Dim ctrl As System.Web.UI.WebControls.TextBox

        ctrl = New System.Web.UI.WebControls.TextBox

        Me.txtDiagnosis = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "txtDiagnosis"

        ctrl.MaxLength = 100

        ' The resize: none part stops the browser's drag handle from changing the box size. Width
        ' stays at 90 percent of its container.
        ctrl.Attributes("Style") = "width: 90%; resize: none;"

        ' MultiLine makes the TextBox render as a textarea instead of an input element.
        ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlbtnAdmSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnAdmSave() As System.Web.UI.WebControls.Button
        ' Server-side Save button. It renders as a submit button, so a click posts back and raises
        ' its Click event.
        Dim ctrl As System.Web.UI.WebControls.Button

        ctrl = New System.Web.UI.WebControls.Button

        Me.btnAdmSave = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "btnAdmSave"

        ctrl.Attributes("class") = "NewButton"

        ctrl.Text = "Save"
        ' display: none hides the button from view. It is still rendered in the page, so it can
        ' still be clicked from script.
        ctrl.Attributes("Style") = "display: none;"

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlbtnAdmissionSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnAdmissionSave() As System.Web.UI.HtmlControls.HtmlInputButton
        ' Visible Save button for the child admission details, built as an HtmlInputButton.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputButton

        ctrl = New System.Web.UI.HtmlControls.HtmlInputButton

        Me.btnAdmissionSave = ctrl

        ' An input of type button does not submit the form by itself in the browser, so any save
        ' it triggers depends on script or a server-click hookup attached to it.
        ctrl.Attributes("type") = "button"
        ctrl.Value = "Save"
        ctrl.Attributes("title") = "Click to save the child admission details"
        ctrl.Attributes("class") = "NewButton"
        ctrl.ID = "btnAdmissionSave"
        ctrl.Attributes("style") = "text-align: center; margin-left: 1%; width: 61px; height: 26px;"

        ' This tooltip attribute is rendered verbatim as a non-standard attribute. The browser's
        ' hover text comes from the title attribute set above.
        ctrl.Attributes("tooltip") = "Save "

        Return ctrl
    End Function

    '''<summary>
    '''__BuildControlbtnAdmClose control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnAdmClose() As System.Web.UI.WebControls.Button
        ' Close button. As a standard WebControls.Button it renders as a submit input, so a click
        ' posts the form back.
        Dim ctrl As System.Web.UI.WebControls.Button

        ctrl = New System.Web.UI.WebControls.Button

        Me.btnAdmClose = ctrl

        ctrl.ApplyStyleSheetSkin(Me)

        ctrl.ID = "btnAdmClose"

        ctrl.Attributes("class") = "NewButton"
        ctrl.ToolTip = "Click to close"
        ctrl.Attributes("Style") = "width: 60px;"
        ctrl.Text = "Close"

        Return ctrl
    End Function


End Class
End Namespace
