Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    Private Shared __initialized As Boolean

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        CType(Me, Page).AppRelativeVirtualPath = "~/IP/BirthEntry.aspx"
        ' The first instance to be constructed builds the dependency list and sets the shared
        ' flag, so later instances skip this block and reuse the shared list.
        If (ip_birthentry_aspx.__initialized = False) Then
            Dim dependencies() As String
            ' ReDim with an upper bound of 1 gives two slots, indices 0 and 1. These hold the
            ' markup file and its code-behind file.
            ReDim dependencies(1)
            dependencies(0) = "~/IP/BirthEntry.aspx"
            dependencies(1) = "~/IP/BirthEntry.aspx.vb"
            ' GetWrappedFileDependencies turns the two virtual paths into the form the page
            ' framework expects. The result goes into a Shared field, so every instance of the
            ' page reports the same two files as its dependencies.
            ip_birthentry_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' The flag is set only after the shared dependency field is assigned, so an instance
            ' that sees True also finds the list in place.
            ip_birthentry_aspx.__initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returning False turns off automatic wiring of handlers by method name, such as Page_Load.
    ''' Any page event handling in the base class has to be attached explicitly, or it never runs.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Builds the viewport meta tag. Its content fixes the initial scale at 1.0 and turns off user
    ''' zooming on mobile browsers. The caller attaches the returned control to the head.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlMeta
        Dim ctrl As HtmlMeta = New HtmlMeta()
        ' Linking the control to the page lets it resolve relative URLs against the page's folder,
        ' ~/IP/, and read the page's settings.
        ctrl.TemplateControl = Me
        ctrl.Content = "width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=0"
        ctrl.Name = "viewport"
        Return ctrl
    End Function

    ''' <summary>
    ''' The title text is added as a literal child through IParserAccessor, just as parsed markup
    ''' would add it. Changing the literal changes the browser tab text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlTitle
        Dim ctrl As HtmlTitle = New HtmlTitle()
        ctrl.TemplateControl = Me
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Birth Entry"))
        Return ctrl
    End Function

    ''' <summary>
    ''' HtmlLink has an Href property but no properties for rel or type, so those two are written as
    ''' raw attributes. The relative Href resolves from the page's folder.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As HtmlLink
        Dim ctrl As HtmlLink = New HtmlLink()
        ctrl.TemplateControl = Me
        ctrl.Href = "../CSS/jquery.datetimepicker.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    ''' <summary>
    ''' The order of the three AddParsedSubObject calls matters. __Render__control2 renders the
    ''' children by position: index 0 is the meta tag, 1 is the title and 2 is the stylesheet link.
    ''' Reordering the calls would put the wrong tag in each slot.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlHead
        Dim ctrl As HtmlHead = New HtmlHead("head")
        ctrl.TemplateControl = Me
        Dim metaCtrl As HtmlMeta
        Dim titleCtrl As HtmlTitle
        Dim pickerCssCtrl As HtmlLink
        Dim parser As IParserAccessor = ctrl
        metaCtrl = __BuildControl__control3()
        parser.AddParsedSubObject(metaCtrl)
        titleCtrl = __BuildControl__control4()
        parser.AddParsedSubObject(titleCtrl)
        pickerCssCtrl = __BuildControl__control9()
        parser.AddParsedSubObject(pickerCssCtrl)
        ' After this call the head no longer renders its children by default. Only what
        ' __Render__control2 writes reaches the output, including the three children it renders by
        ' index.
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
        Return ctrl
    End Function

    ''' <summary>
    ''' Writes the head in a fixed order: meta, title, inline CSS, four script includes, the
    ''' stylesheet link, and an inline script. The inline script embeds request values and control
    ''' client IDs. Each child is placed by its index in parameterContainer.Controls.
    ''' </summary>
    Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & vbCrLf & "    ")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "    ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "    ")
        ' Inline styles for the modalBackground and modalPopup classes. The opacity is given
        ' twice, once through the filter syntax and once through the standard opacity property,
        ' each set to its own value.
        __w.Write(vbCrLf & "    <style type=""text/css"">" & vbCrLf & "        .modalBackground {" & vbCrLf & "            background-color: black;" & vbCrLf & "            filter: alpha(opacity=90);" & vbCrLf & "            opacity: 0.8;" & vbCrLf & "        }" & vbCrLf & "        " & vbCrLf & "        .modalPopup {" & vbCrLf & "            background-color: transparent;" & vbCrLf & "            border-width: 0px;" & vbCrLf & "            -moz-border-radius: 5px;" & vbCrLf & "            -webkit-border-radius: 5px;" & vbCrLf & "            border-radius: 10px;" & vbCrLf & "        }" & vbCrLf & "    </style>" & vbCrLf & vbCrLf & "    ")
        ' jquery.js is emitted before the other scripts and before the inline ready handler, which
        ' calls $. Moving it later would make that handler fail.
        __w.Write(vbCrLf & "    <script type=""text/javascript"" src=""../js/jquery.js""></script>" & vbCrLf & "    <script type=""text/javascript"" src=""../jqueryui/js/jquery.datetimepicker.js"" charset=""utf-8""></script>" & vbCrLf & "    <script type=""text/javascript"" src=""../js/BirthEntry.js""></script>" & vbCrLf & "    <script type=""text/javascript"" src=""../js/SearchBox.js""></script>" & vbCrLf & "    ")
        ' The picker stylesheet link, which is child index 2, is written after the script tags
        ' rather than next to the meta tag and title.
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "       " & vbCrLf & "        $(document).ready(function () {" & vbCrLf & vbCrLf & "            if ('")
        ' The Module value from the request is written straight into a JavaScript string literal
        ' and compared with 'NS' in the browser. For example, with Module=NS and ReqType=NS the
        ' admission save button is hidden. With Module=NS and any other ReqType, btnAdmissionSave
        ' is hidden only when hidSlno has a value.
        __w.Write(Request("Module"))
        __w.Write("' == 'NS') {" & vbCrLf & "                    if ('")
        __w.Write(Request("ReqType"))
        __w.Write("' == 'NS') {" & vbCrLf & vbCrLf & "                    var btnAdmSave = document.getElementById('")
        ' ClientID is used because the id rendered in the browser can differ from the server ID
        ' when the control sits inside naming containers. The script would find nothing with the
        ' plain ID.
        __w.Write(btnAdmSave.ClientID)
        __w.Write("');" & vbCrLf & "                    btnAdmSave.style.visibility = 'hidden';" & vbCrLf & vbCrLf & "                }" & vbCrLf & "                else {" & vbCrLf & "                    if ($('#")
        ' The hidden field is read on the client at ready time. Its value therefore reflects
        ' whatever the server put into hidSlno when it rendered this response.
        __w.Write(hidSlno.ClientID)
        __w.Write("').val() != '') {" & vbCrLf & vbCrLf & "                        var btnAdmissionSave = document.getElementById('")
        __w.Write(btnAdmissionSave.ClientID)
        __w.Write("');" & vbCrLf & "                        btnAdmissionSave.style.visibility = 'hidden';" & vbCrLf & vbCrLf & "                    }" & vbCrLf & "                }" & vbCrLf & vbCrLf & "            }" & vbCrLf & "            else {" & vbCrLf & "                if ('")
        ' Besides the ready handler, this string defines ShowHideTR. It shows or hides the row
        ' trAuthInfo according to the given checkbox and adds or clears the "AppSearchText
        ' Mandatory" classes on MainContent_txtauthorityinformed. That hard-coded id must match
        ' the client id of txtauthorityinformed, or the class toggle fails.
        __w.Write(Request("From"))
        __w.Write("' == 'Nur') {" & vbCrLf & "                    $('#btnBack').hide();" & vbCrLf & "                } else {" & vbCrLf & "                    $('#btnBack').hide();" & vbCrLf & "                }" & vbCrLf & "            }" & vbCrLf & vbCrLf & "        });" & vbCrLf & vbCrLf & vbCrLf & "        var xmlHttp" & vbCrLf & "        var xmlHttp" & vbCrLf & vbCrLf & vbCrLf & "        function ShowHideTR(cID) {" & vbCrLf & "            var chkId = document.getElementById(cID);" & vbCrLf & "            var YesTR = document.getElementById(""trAuthInfo"");" & vbCrLf & vbCrLf & "            if (chkId) {" & vbCrLf & "                var YesTR = document.getElementById(""trAuthInfo"");" & vbCrLf & "                if (YesTR) {" & vbCrLf & "                    if (chkId.checked == true) {" & vbCrLf & "                        YesTR.style.visibility = 'visible';" & vbCrLf & "                        YesTR.style.display = 'table-row';" & vbCrLf & "                        document.getElementById('MainContent_txtauthorityinformed').className = ""AppSearchText Mandatory"";" & vbCrLf & "                    }" & vbCrLf & "                    else {" & vbCrLf & "                        YesTR.style.visibility = 'hidden';" & vbCrLf & "                        YesTR.style.display = 'none';" & vbCrLf & "                        document.getElementById('MainContent_txtauthorityinformed').className = """";" & vbCrLf & vbCrLf & "                    }" & vbCrLf & "                }" & vbCrLf & "            }" & vbCrLf & "            return false;" & vbCrLf & "        }" & vbCrLf & vbCrLf & "    </script>" & vbCrLf & "  " & vbCrLf & "     " & vbCrLf)
    End Sub

    ''' <summary>
    ''' Pins the close box to the top-right corner of the viewport. The img inside is plain HTML
    ''' with id btnDialogClose, not a server control, so only client script can react to clicks on
    ''' it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDivRightCloseButton11() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        ' Storing the control in the page field lets the code-behind reach this div directly.
        DivRightCloseButton11 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivRightCloseButton11"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; top: 0px; right: 4px; width: 15px; height: 20px; border-bottom-color: white; border-bottom-width: 1px; background-color: rgb(211, 71, 27); z-index: 1")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                   <img src=""../Img/whiteclose.png"" id=""btnDialogClose"" style=""margin-left: -3px;"" title=""Close"">" & vbCrLf & "               "))
        Return ctrl
    End Function

    ''' <summary>
    ''' The title bar gets three children in order: the "Birth Entry" text, the close-button div and
    ''' trailing whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltitile() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        titile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "titile"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
        Dim closeButtonCtrl As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Birth Entry" & vbCrLf & vbCrLf & "               "))
        closeButtonCtrl = __BuildControlDivRightCloseButton11()
        parser.AddParsedSubObject(closeButtonCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' A ScriptManager must be on the page for UpdateProgress and other ASP.NET AJAX controls to
    ''' work. It is built with only an ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As ScriptManager = New ScriptManager()
        ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Progress template content. It is a single static "Processing...Please Wait..." block, added
    ''' to the container each time the template is instantiated.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                        Processing...Please Wait..." & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlupdateProgress2() As UpdateProgress
        Dim ctrl As UpdateProgress = New UpdateProgress()
        updateProgress2 = ctrl
        ' The progress template is not built now. CompiledTemplateBuilder calls
        ' __BuildControl__control11 whenever the UpdateProgress instantiates its template.
        ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
        ctrl.ID = "updateProgress2"
        Return ctrl
    End Function

    ''' <summary>
    ''' Despite its name, lblDate is a disabled, read-only TextBox. Browsers do not submit disabled
    ''' inputs, and a read-only TextBox ignores posted values, so its text can change only from
    ''' server code.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblDate() As TextBox
        Dim ctrl As TextBox = New TextBox()
        lblDate = ctrl
        ctrl.TemplateControl = Me
        ' The theme skin is applied before ID and other properties are set, so the explicit values
        ' below override anything the skin sets for the same properties.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblDate"
        ctrl.Enabled = False
        ctrl.ReadOnly = True
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 135px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' The button is hidden with display:none and has no text. A user cannot click it, so any
    ''' postback from it must be raised by client script.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSearchPatient() As Button
        Dim ctrl As Button = New Button()
        btnSearchPatient = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnSearchPatient"
        ctrl.Text = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfmhcode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hfmhcode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hfmhcode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfMode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hfMode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hfMode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRegNo() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtRegNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtRegNo"
        ' MaxLength renders as the HTML maxlength attribute. It limits typing in the browser, but
        ' the server does not check length on postback.
        ctrl.MaxLength = 25
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:75%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtPatientNo() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtPatientNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtPatientNo"
        ctrl.MaxLength = 10
        ' The class is written as a raw attribute rather than through CssClass. It is the same
        ' "AppSearchText Mandatory" pair that ShowHideTR toggles on another field.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 133px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnMotherIpNo() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnMotherIpNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnMotherIpNo"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtName() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtName = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtName"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:75%;")
        ' With ReadOnly set, the TextBox ignores posted values. Text filled in by client script
        ' would not reach the server; only values set on the server persist.
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPt_Code() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnPt_Code = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPt_Code"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnRl_code() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnRl_code = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRl_code"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnRgCode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnRgCode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRgCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPtc_type() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnPtc_type = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPtc_type"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPtcMobile() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnPtcMobile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPtcMobile"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidSlno() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hidSlno = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidSlno"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnRegNewStatus() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnRegNewStatus = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRegNewStatus"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdstillBirth() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdstillBirth = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdstillBirth"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnAdmitDate() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnAdmitDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAdmitDate"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAddress1() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtAddress1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAddress1"
        ' A Unit of 90 with Percentage renders as width:90%. txtAddress2, txtAddress3 and
        ' txtAddress4 below use the same setting.
        Dim width As Unit = New Unit(90.0R, UnitType.Percentage)
        ctrl.Width = width
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAddress2() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtAddress2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAddress2"
        Dim width As Unit = New Unit(90.0R, UnitType.Percentage)
        ctrl.Width = width
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAddress3() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtAddress3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAddress3"
        Dim width As Unit = New Unit(90.0R, UnitType.Percentage)
        ctrl.Width = width
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAddress4() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtAddress4 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAddress4"
        Dim width As Unit = New Unit(90.0R, UnitType.Percentage)
        ctrl.Width = width
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtdoctor() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtdoctor = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtdoctor"
        Dim width As Unit = New Unit(75.0R, UnitType.Percentage)
        ctrl.Width = width
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAge() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtAge = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAge"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90%;")
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtBed() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtBed = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtBed"
        ctrl.ReadOnly = True
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 60%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnBdCode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnBdCode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnBdCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtId() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtId = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtId"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnIdCode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIdCode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIdCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtIdNumber() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtIdNumber = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtIdNumber"
        ctrl.MaxLength = 50
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 60%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtHusband() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtHusband = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtHusband"
        ctrl.MaxLength = 40
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        Dim width As Unit = New Unit(89.0R, UnitType.Percentage)
        ctrl.Width = width
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtpregduration() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtpregduration = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtpregduration"
        ' The keypress handler defers to the NumbersOnly script function to decide which keys are
        ' accepted. Together with MaxLength 2, typed input is limited to two characters, such as
        ' 40.
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 60%;")
        ctrl.MaxLength = 2
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtInformed() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtInformed = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtInformed"
        Dim width As Unit = New Unit(90.0R, UnitType.Percentage)
        ctrl.Width = width
        Return ctrl
    End Function

    ''' <summary>
    ''' This is an HtmlInputText rather than a TextBox, so ReadOnly is only an HTML attribute
    ''' written as-is. The server still loads its posted value, unlike the read-only TextBoxes
    ''' above. ShowHideTR expects this control's client id.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtauthorityinformed() As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtauthorityinformed = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtauthorityinformed"
        CType(ctrl, IAttributeAccessor).SetAttribute("ReadOnly", "true")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 60%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtConfinement() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtConfinement = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtConfinement"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        ' The confinement, live-birth and pregnancy-duration boxes each allow two typed characters
        ' and pass key presses through NumbersOnly.
        ctrl.MaxLength = 2
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 89%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtLiveBirth() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtLiveBirth = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtLiveBirth"
        ctrl.MaxLength = 2
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 59%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnStillBirth() As Button
        Dim ctrl As Button = New Button()
        btnStillBirth = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnStillBirth"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ' Text and ToolTip are server properties. The inline width of 79% is set through the raw
        ' Style attribute.
        ctrl.Text = "Still Birth Details"
        ctrl.ToolTip = "Click to view still birth details"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 10px; margin-top: 1px;width:79%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' HtmlInputHidden needs its type written explicitly as an attribute here. Its Value is posted
    ''' back like any input.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdRptStillBirthEdit() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdRptStillBirthEdit = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdRptStillBirthEdit"
        Return ctrl
    End Function
End Class
End Namespace
