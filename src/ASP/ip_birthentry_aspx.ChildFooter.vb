Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    ''' <summary>
    ''' Builds a footer cell that holds a checkbox and an image button, each framed by whitespace
    ''' literals, in a 5% wide td with centred text. Each call creates new instances, so every time
    ''' the footer template is instantiated it gets its own controls.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control106() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        ' The whitespace literals are children of the cell too. The checkbox is therefore
        ' Controls(1) and the button Controls(3), and any code that reaches them by index instead
        ' of by ID shifts if a literal is added or removed.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As CheckBox = __BuildControl__control107()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t1 As ImageButton = __BuildControl__control108()
        parser.AddParsedSubObject(t1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ' HtmlTableCell.Width takes a plain string and writes it out unchanged as the width
        ' attribute, so "5%" is not parsed or checked on the server.
        ctrl.Width = "5%"
        ' Set through IAttributeAccessor rather than a typed property, so the value goes into the
        ' cell's attribute collection and is rendered as a style attribute next to width.
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Creates the delivery search box. TemplateControl = Me ties it to the page.
    ''' ApplyStyleSheetSkin(Me) applies the page's stylesheet theme skin, if one exists, before the
    ''' explicit settings below, so those settings win over the skin.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control110() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' The ID is only unique within the footer RepeaterItem, which is a naming container.
        ' Lookups must go through that item's FindControl with this exact string, and after a
        ' rename such a lookup returns Nothing.
        ctrl.ID = "txtdelivery"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        ' The width is given as a raw inline style instead of through the Width property, unlike
        ' txtweight below. Server code that reads ctrl.Width therefore sees an empty Unit, not
        ' 90%.
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90%; background-repeat: no-repeat;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Hidden companion of the delivery box. A HiddenField renders as an input of type hidden, so a
    ''' value set on the client or the server is posted back and read again on the next request.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control111() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hidFootDelivery"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Puts txtdelivery and then hidFootDelivery into one 5% cell, each preceded by a whitespace
    ''' literal. Unlike the checkbox cells, no text-align style is set, so the browser default
    ''' alignment applies.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control109() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As TextBox = __BuildControl__control110()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t1 As HiddenField = __BuildControl__control111()
        parser.AddParsedSubObject(t1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "5%"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Delivery type entry, built the same way as txtdelivery: class AppSearchText and a 90% inline
    ''' width, themed before these settings.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control113() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtdeliverytype"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90%; background-repeat: no-repeat;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Hidden companion of txtdeliverytype. Like every footer HiddenField here, it gets only
    ''' TemplateControl and an ID, with no skin call.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control114() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hidFootDeliveryType"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Delivery type cell, laid out like the delivery cell: the text box at Controls(1) and the
    ''' hidden field at Controls(3).
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control112() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As TextBox = __BuildControl__control113()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t1 As HiddenField = __BuildControl__control114()
        parser.AddParsedSubObject(t1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "5%"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Checkbox with the tooltip Primary Delivery. Browsers post a checkbox only when it is ticked,
    ''' so after a postback Checked reads False whenever the box was left clear.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control116() As CheckBox
        Dim result As CheckBox
        Dim ctrl As CheckBox = New CheckBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cbprimary"
        ctrl.ToolTip = "Primary Delivery"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Holds only cbprimary, in a 5% cell with centred text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control115() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As CheckBox = __BuildControl__control116()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "5%"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Weight entry. Its class is Mandatory, where the search boxes here use AppSearchText. Its
    ''' width goes through the typed Width property: New Unit(90.0R, UnitType.Percentage) renders as
    ''' width:90% in the style attribute and can be read back from ctrl.Width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control118() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtweight"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        Dim width As Unit = New Unit(90.0R, UnitType.Percentage)
        ctrl.Width = width
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Centred 5% cell holding only txtweight, so the weight entry is the single control at
    ''' Controls(1).
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control117() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As TextBox = __BuildControl__control118()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "5%"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Apgar score entry. It has no CSS class and the same typed 90% width as txtweight. Nothing
    ''' here restricts what can be typed: no MaxLength, TextMode or validator is attached.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control120() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtapgarscore"
        Dim width As Unit = New Unit(90.0R, UnitType.Percentage)
        ctrl.Width = width
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Centred 5% cell holding only txtapgarscore.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control119() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As TextBox = __BuildControl__control120()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "5%"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Gravida search box with the same class and inline width as the other AppSearchText boxes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control122() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtgravida"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90%; background-repeat: no-repeat;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Hidden companion of txtgravida, posted back with the form like the other footer hidden
    ''' fields.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control123() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hidFootGravida"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Gravida cell: the text box and then its hidden field, 5% wide, default alignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control121() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As TextBox = __BuildControl__control122()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t1 As HiddenField = __BuildControl__control123()
        parser.AddParsedSubObject(t1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "5%"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Para search box, configured the same way as txtgravida.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control125() As TextBox
        Dim result As TextBox
        Dim ctrl As TextBox = New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtpara"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90%; background-repeat: no-repeat;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Hidden companion of txtpara.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control126() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hidFootPara"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Para cell, following the same text-box-then-hidden-field pattern as the delivery, delivery
    ''' type and gravida cells.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control124() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As TextBox = __BuildControl__control125()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t1 As HiddenField = __BuildControl__control126()
        parser.AddParsedSubObject(t1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "5%"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Add Child button. A click posts back, and the button's Command event bubbles through the
    ''' footer RepeaterItem to the repeater's ItemCommand, where e.CommandName is "AddRow" and
    ''' e.Item is the footer item. ImageUrl is resolved relative to the page's folder, one level up
    ''' into Img.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control128() As ImageButton
        Dim result As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ImbtnFootAddRow"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; margin-top: 0px; margin-right: 1px;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.CommandName = "AddRow"
        ctrl.ImageUrl = "../Img/OK.png"
        ctrl.ToolTip = "Add Child"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' First of fifteen hidden fields placed beside the add button. Each carries only an ID and
    ''' renders as a hidden input whose value is posted back, so none of them shows anything on
    ''' screen.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control129() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdFooterAdmDoctor"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Same shape as hdFooterAdmDoctor. Only the ID differs among these hidden fields.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control130() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdFooterAdmissionType"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Another ID-only hidden field in the add button's cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control131() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdFooterAdmReason"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control132() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' The IDs of these fields differ in case, for example hdFooter against hdfooter. Any
        ' lookup must use each ID exactly as written here.
        ctrl.ID = "hdFooterAdmDiagnosis"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control133() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdfooterAdmDoctorName"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control134() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' Hidden field in the add button's cell. As with the others, its value is whatever the
        ' server or client last put in it and posted back.
        ctrl.ID = "hdFooterAdmChildBdCode"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control135() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdFooterAdmChildBdNo"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control136() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' Hidden field, ID only, like its neighbours in this cell.
        ctrl.ID = "hdfooterAdmissionTypeName"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control137() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdfooterAdmissionReasonName"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control138() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' Hidden field, ID only, posted back with the form.
        ctrl.ID = "hdfooterAdmStatus"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control139() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdfooterRegStatus"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control140() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' Hidden field, ID only. It sits in the same cell as the add button, so it is inside the
        ' same footer item.
        ctrl.ID = "hdfooterRoomTypeCode"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control141() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdfooterRcCode"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control142() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' Hidden field, ID only.
        ctrl.ID = "hdfooterRoomTypeName"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control143() As HiddenField
        Dim result As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.TemplateControl = Me
        ' Last of the fifteen hidden fields. It is added after hdfooterRoomTypeName in the cell
        ' below.
        ctrl.ID = "hdFooteradmissiondate"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the add-button cell. The button and fifteen hidden fields alternate with whitespace
    ''' literals, so the button is Controls(1) and the hidden fields sit at the odd indexes 3 to 31.
    ''' The hidden fields render nothing visible, so the 2% right-aligned cell shows only the
    ''' button.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control127() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As ImageButton = __BuildControl__control128()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t1 As HiddenField = __BuildControl__control129()
        parser.AddParsedSubObject(t1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t2 As HiddenField = __BuildControl__control130()
        parser.AddParsedSubObject(t2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t3 As HiddenField = __BuildControl__control131()
        parser.AddParsedSubObject(t3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t4 As HiddenField = __BuildControl__control132()
        parser.AddParsedSubObject(t4)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t5 As HiddenField = __BuildControl__control133()
        parser.AddParsedSubObject(t5)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t6 As HiddenField = __BuildControl__control134()
        parser.AddParsedSubObject(t6)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t7 As HiddenField = __BuildControl__control135()
        parser.AddParsedSubObject(t7)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t8 As HiddenField = __BuildControl__control136()
        parser.AddParsedSubObject(t8)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t9 As HiddenField = __BuildControl__control137()
        parser.AddParsedSubObject(t9)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t10 As HiddenField = __BuildControl__control138()
        parser.AddParsedSubObject(t10)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t11 As HiddenField = __BuildControl__control139()
        parser.AddParsedSubObject(t11)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t12 As HiddenField = __BuildControl__control140()
        parser.AddParsedSubObject(t12)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t13 As HiddenField = __BuildControl__control141()
        parser.AddParsedSubObject(t13)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t14 As HiddenField = __BuildControl__control142()
        parser.AddParsedSubObject(t14)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t15 As HiddenField = __BuildControl__control143()
        parser.AddParsedSubObject(t15)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ' This cell and the Clear cell are 2% wide, narrower than the 5% data cells before them.
        ctrl.Width = "2%"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Clear button. CommandName "Clear" reaches ItemCommand the same way "AddRow" does, and this
    ''' string is the only thing that tells the two footer buttons apart there. Neither button
    ''' changes CausesValidation, so both trigger page validation on click.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control145() As ImageButton
        Dim result As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ImbtnFootClear"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.CommandName = "Clear"
        ctrl.ImageUrl = "../Img/Clear.png"
        ' Unlike the add button, its inline style adds cursor: pointer and sets no right margin.
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer; margin-top: 0px;")
        ctrl.ToolTip = "Clear Values"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Last cell of the footer row, 2% wide, holding only the Clear button.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control144() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim t0 As ImageButton = __BuildControl__control145()
        parser.AddParsedSubObject(t0)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctrl.Width = "2%"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Fills the footer row with sixteen cells. The order of the Add calls is the order of the
    ''' columns on screen, so moving a line here moves a column, and any header columns above have
    ''' to be kept in step by hand.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control87(ByVal cells As HtmlTableCellCollection)
        cells.Add(__BuildControl__control88())
        cells.Add(__BuildControl__control90())
        cells.Add(__BuildControl__control94())
        cells.Add(__BuildControl__control98())
        cells.Add(__BuildControl__control100())
        cells.Add(__BuildControl__control103())
        cells.Add(__BuildControl__control106())
        cells.Add(__BuildControl__control109())
        cells.Add(__BuildControl__control112())
        cells.Add(__BuildControl__control115())
        cells.Add(__BuildControl__control117())
        cells.Add(__BuildControl__control119())
        cells.Add(__BuildControl__control121())
        cells.Add(__BuildControl__control124())
        cells.Add(__BuildControl__control127())
        cells.Add(__BuildControl__control144())
    End Sub

    ''' <summary>
    ''' Footer row with the ID ChildFooterRow. Its cells are added through its Cells collection
    ''' before the row is returned.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control86() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim ctrl As HtmlTableRow = New HtmlTableRow()
        ctrl.TemplateControl = Me
        ctrl.ID = "ChildFooterRow"
        ' Passing ctrl.Cells lets control87 add cells straight into this row's collection instead
        ' of building a separate list.
        __BuildControl__control87(ctrl.Cells)
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Footer template body. The repeater calls it through a CompiledTemplateBuilder with the
    ''' footer RepeaterItem as container, so the row and all its controls become children of that
    ''' item.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control85(ByVal container As Control)
        Dim footerRow As HtmlTableRow
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        footerRow = __BuildControl__control86()
        parser.AddParsedSubObject(footerRow)
        ' The trailing literal writes the closing table tag after the footer row. The footer
        ' therefore closes table markup that must already be open before it when the repeater
        ' renders.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </table>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Creates the child details repeater and stores it in the rptChildDetails field first, so the
    ''' page field refers to this instance. The three templates only wrap build methods. Nothing
    ''' inside them is created until the repeater instantiates them: the header and footer once each
    ''' time it builds its items, and the item template once per data item.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrptChildDetails() As Repeater
        Dim result As Repeater
        Dim ctrl As Repeater = New Repeater()
        rptChildDetails = ctrl
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control30))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control31))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control85))
        ctrl.ID = "rptChildDetails"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Template body that writes a static table: the opening table tag and a header row of nine
    ''' columns, seven titled and two blank. It stops after the header row without closing the
    ''' table, so later markup must add the rows and the closing tag. The declared widths total 65%
    ''' of a 100% table, and the browser shares out the rest.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control146(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <table style=""border: ridge thin; width: 100%; border-collapse: collapse"">" & _
            vbCrLf & "                                                    <tr style=""text-align: left; color: #2f89fc; font-family: Trebuchet MS; font-size: 13px"">" & _
            vbCrLf & "                                                        <th width=""2%"" style=""border: ridge thin; padding: 5px"">Sl.No</th>" & _
            vbCrLf & "                                                        <th width=""12%"" style=""border: ridge thin; padding: 5px"">Date</th>" & _
            vbCrLf & "                                                        <th width=""5%"" style=""border: ridge thin; padding: 5px"">Sex</th>" & _
            vbCrLf & "                                                        <th width=""10%"" style=""border: ridge thin; padding: 5px"">Cause Of Death</th>" & _
            vbCrLf & "                                                        <th width=""10%"" style=""border: ridge thin; padding: 5px"">Death Entered By</th>" & _
            vbCrLf & "                                                        <th width=""10%"" style=""border: ridge thin; padding: 5px"">ICD Category</th>" & _
            vbCrLf & "                                                        <th width=""10%"" style=""border: ridge thin; padding: 5px"">ICD Code</th>" & _
            vbCrLf & "                                                        <th width=""3%"" style=""border: ridge thin; padding: 5px""></th>" & _
            vbCrLf & "                                                        <th width=""3%"" style=""border: ridge thin; padding: 5px""></th>" & _
            vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    "))
    End Sub

    ''' <summary>
    ''' Literal that mixes fixed markup with one data-bound value. DataBoundLiteralControl(2, 1)
    ''' reserves two static strings and one bound string, rendered in the order static 0, bound
    ''' text, static 1. Static 0 opens a row and a cell, and static 1 is only whitespace, so both
    ''' stay open for the markup that follows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control148() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                            ")
        ctrl.SetStaticString(1, vbCrLf & "                                                            ")
        ' The handler attached here runs on DataBinding and supplies the single bound string.
        ' Until binding happens, that slot contributes no text between the two static strings.
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control148
        result = ctrl
        Return result
    End Function
End Class
End Namespace
