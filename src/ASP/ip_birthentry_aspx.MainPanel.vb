Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_birthentry_aspx
    Inherits Global.IP_BirthEntry

    <DebuggerNonUserCode()>
    Private Function __BuildControldvMain() As HtmlGenericControl
        ' The div is created first so it can be stored in the page field and given its ID before
        ' any children are attached. The code-behind then reaches the same instance that ends up
        ' in the control tree.
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        ' Storing the new control in the page field is what lets event handlers refer to dvMain
        ' directly. Building a second instance elsewhere would leave that field pointing at a
        ' control that is never rendered.
        dvMain = ctrl
        ' Binding TemplateControl to the page makes the control resolve relative paths and
        ' template lookups against this page rather than against the update panel template that
        ' hosts it.
        ctrl.TemplateControl = Me
        ctrl.ID = "dvMain"
        ' HtmlGenericControl implements IAttributeAccessor, so the cast succeeds here. The Nothing
        ' check keeps the style assignment from throwing if the control type were ever swapped for
        ' one without attribute support.
        Dim accessor As IAttributeAccessor = TryCast(CObj(ctrl), IAttributeAccessor)
        ' The inline style lets the div fill its container, with border-box sizing so padding and
        ' borders stay inside 100%. The surrounding SummaryDiv is the one that fixes the height.
        If accessor IsNot Nothing Then accessor.SetAttribute("style", "width: 100%; height: 100%; box-sizing: border-box;")
        Dim lblDateCtrl As TextBox
        ' Each local holds one child control between its builder call and its AddParsedSubObject
        ' call. The builders also store the same instance in the matching page field, so these
        ' locals are only needed within this method.
        Dim hdnRgCodeCtrl, hdnPtc_typeCtrl, hdnPtcMobileCtrl, hidSlnoCtrl, hdnRegNewStatusCtrl, hdstillBirthCtrl, hdnAdmitDateCtrl As HiddenField
        Dim txtAddress1Ctrl, txtAddress2Ctrl, txtAddress3Ctrl As TextBox
        Dim hfmhcodeCtrl As HiddenField
        Dim txtAddress4Ctrl, txtdoctorCtrl, txtAgeCtrl, txtBedCtrl As TextBox
        Dim hdnBdCodeCtrl As HiddenField
        Dim txtIdCtrl As TextBox
        Dim hdnIdCodeCtrl As HiddenField
        Dim txtIdNumberCtrl, txtHusbandCtrl, txtpregdurationCtrl As TextBox
        Dim hfModeCtrl As HiddenField
        Dim txtInformedCtrl As TextBox
        Dim txtauthorityinformedCtrl As HtmlInputText
        Dim txtConfinementCtrl, txtLiveBirthCtrl As TextBox
        Dim btnStillBirthCtrl, btnSearchPatientCtrl, btnLoadNewPatientdetailsCtrl, btnDisableRptrControlsCtrl, btnCheckPtnoCtrl As Button
        Dim txtRptdDateCtrl, txtRegNoCtrl As TextBox
        ' These HtmlInputHidden controls, unlike the HiddenField ones above, are plain HTML inputs
        ' that run on the server. Their values still post back with the form and are read through
        ' the Value property.
        Dim hidMANRegisterNoCtrl, hidMANAuthorityInformDateCtrl, hidMANPregnancyDurCtrl, hidMANParaCtrl, hidMANGravidaCtrl, hidManApgarCtrl, hidManDeliveryCtrl, hdRptDoctorEditCtrl As HtmlInputHidden
        Dim rptDOctorCtrl As Repeater
        Dim hdnrptChildModeCtrl As HtmlInputHidden
        Dim txtPatientNoCtrl As TextBox
        Dim rptChildDetailsCtrl As Repeater
        Dim hdRptStillBirthEditCtrl As HtmlInputHidden
        Dim rptStillBirthCtrl As Repeater
        ' txtAdmissionDate is declared as a Label, so it renders as a span with text rather than
        ' as an input. Whatever it shows is not posted back with the form and has to be reset from
        ' server code on each request.
        Dim txtAdmissionDateCtrl As Label
        Dim txtAdmDoctorCtrl As TextBox
        Dim hdnAdmdocodeCtrl As HiddenField
        Dim txtAdmRoomTypeCtrl As TextBox
        Dim hdnAdmRoomTypeCtrl, hdnAdmRcCodeCtrl As HiddenField
        Dim txtAdmBedCtrl As TextBox
        Dim hdnMotherIpNoCtrl, hdnBedCodeCtrl As HiddenField
        Dim cbAllCtrl As CheckBox
        Dim txtAdmTypeCtrl As TextBox
        Dim hdnAdmtypeCodeCtrl As HiddenField
        Dim txtAdmReasonCtrl As TextBox
        Dim hdnAdmreasonCtrl As HiddenField
        Dim txtDiagnosisCtrl As TextBox
        Dim btnAdmSaveCtrl As Button
        Dim btnAdmissionSaveCtrl As HtmlInputButton
        Dim btnAdmCloseCtrl As Button
        Dim txtNameCtrl As TextBox
        Dim hdnPt_CodeCtrl, hdnRl_codeCtrl As HiddenField
        ' AddParsedSubObject appends each object to the div's Controls collection in call order,
        ' and that order is exactly the render order. Every literal here holds the HTML that sits
        ' between two server controls, so moving a builder call without moving its neighbouring
        ' literals breaks the table markup around it.
        Dim parser As IParserAccessor = ctrl
        ' The longer stretches of static HTML are not written inline. They are read from the
        ' page's stored text resource by position and length, with the flag saying the text is
        ' ASCII only. Changing the markup they cover means changing that resource, not this line.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(54435, 817, True))
        lblDateCtrl = __BuildControllblDate()
        parser.AddParsedSubObject(lblDateCtrl)
        ' Whitespace-only literals keep the rendered markup laid out as in the page source.
        ' Dropping one changes only spacing in the HTML, not the structure of the table.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hfmhcodeCtrl = __BuildControlhfmhcode()
        parser.AddParsedSubObject(hfmhcodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hfModeCtrl = __BuildControlhfMode()
        parser.AddParsedSubObject(hfModeCtrl)
        ' This literal closes the date cell and emits the "Register No" label cell. That is why
        ' txtRegNo has to be added right after it: it fills the cell this literal opens.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>Register No" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtRegNoCtrl = __BuildControltxtRegNo()
        parser.AddParsedSubObject(txtRegNoCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(55252, 327, True))
        txtPatientNoCtrl = __BuildControltxtPatientNo()
        parser.AddParsedSubObject(txtPatientNoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' hdnMotherIpNo sits in the same table cell as txtPatientNo. Hidden fields placed next to
        ' a visible box carry the code or key that goes with the text the user sees.
        hdnMotherIpNoCtrl = __BuildControlhdnMotherIpNo()
        parser.AddParsedSubObject(hdnMotherIpNoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>Name" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtNameCtrl = __BuildControltxtName()
        parser.AddParsedSubObject(txtNameCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdnPt_CodeCtrl = __BuildControlhdnPt_Code()
        parser.AddParsedSubObject(hdnPt_CodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdnRl_codeCtrl = __BuildControlhdnRl_code()
        parser.AddParsedSubObject(hdnRl_codeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' The run of hidden fields from hdnPt_Code down to hdnAdmitDate shares the Name cell. They
        ' render no visible output, so their order affects only the HTML sequence and not the
        ' layout.
        hdnRgCodeCtrl = __BuildControlhdnRgCode()
        parser.AddParsedSubObject(hdnRgCodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdnPtc_typeCtrl = __BuildControlhdnPtc_type()
        parser.AddParsedSubObject(hdnPtc_typeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdnPtcMobileCtrl = __BuildControlhdnPtcMobile()
        parser.AddParsedSubObject(hdnPtcMobileCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidSlnoCtrl = __BuildControlhidSlno()
        parser.AddParsedSubObject(hidSlnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdnRegNewStatusCtrl = __BuildControlhdnRegNewStatus()
        parser.AddParsedSubObject(hdnRegNewStatusCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdstillBirthCtrl = __BuildControlhdstillBirth()
        parser.AddParsedSubObject(hdstillBirthCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdnAdmitDateCtrl = __BuildControlhdnAdmitDate()
        parser.AddParsedSubObject(hdnAdmitDateCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(55579, 336, True))
        txtAddress1Ctrl = __BuildControltxtAddress1()
        parser.AddParsedSubObject(txtAddress1Ctrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(55915, 287, True))
        txtAddress2Ctrl = __BuildControltxtAddress2()
        parser.AddParsedSubObject(txtAddress2Ctrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56202, 287, True))
        txtAddress3Ctrl = __BuildControltxtAddress3()
        parser.AddParsedSubObject(txtAddress3Ctrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56489, 275, True))
        txtAddress4Ctrl = __BuildControltxtAddress4()
        parser.AddParsedSubObject(txtAddress4Ctrl)
        ' Each inline literal of this shape ends the previous value cell, writes a caption cell
        ' such as Doctor, and opens the next value cell. The control added right after it is the
        ' input for that caption.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>Doctor" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtdoctorCtrl = __BuildControltxtdoctor()
        parser.AddParsedSubObject(txtdoctorCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56764, 456, True))
        txtAgeCtrl = __BuildControltxtAge()
        parser.AddParsedSubObject(txtAgeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>Bed" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtBedCtrl = __BuildControltxtBed()
        parser.AddParsedSubObject(txtBedCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' hdnBdCode is added immediately after txtBed, which keeps the bed text and its hidden
        ' code in the same cell.
        hdnBdCodeCtrl = __BuildControlhdnBdCode()
        parser.AddParsedSubObject(hdnBdCodeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57220, 325, True))
        txtIdCtrl = __BuildControltxtId()
        parser.AddParsedSubObject(txtIdCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hdnIdCodeCtrl = __BuildControlhdnIdCode()
        parser.AddParsedSubObject(hdnIdCodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>Id Number" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtIdNumberCtrl = __BuildControltxtIdNumber()
        parser.AddParsedSubObject(txtIdNumberCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57545, 324, True))
        txtHusbandCtrl = __BuildControltxtHusband()
        parser.AddParsedSubObject(txtHusbandCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>Pregnancy Duration" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtpregdurationCtrl = __BuildControltxtpregduration()
        parser.AddParsedSubObject(txtpregdurationCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57869, 379, True))
        txtInformedCtrl = __BuildControltxtInformed()
        parser.AddParsedSubObject(txtInformedCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58248, 299, True))
        ' txtauthorityinformed is an HtmlInputText rather than a TextBox. It carries no theme skin
        ' or WebControl styling, and its posted text is read through Value rather than Text.
        txtauthorityinformedCtrl = __BuildControltxtauthorityinformed()
        parser.AddParsedSubObject(txtauthorityinformedCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58547, 328, True))
        txtConfinementCtrl = __BuildControltxtConfinement()
        parser.AddParsedSubObject(txtConfinementCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>Live Birth" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtLiveBirthCtrl = __BuildControltxtLiveBirth()
        parser.AddParsedSubObject(txtLiveBirthCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58875, 471, True))
        ' The five buttons from btnStillBirth to btnCheckPtno share one table cell. btnStillBirth
        ' is also named as an asynchronous trigger of UpdatePanel1, so its ID has to stay
        ' "btnStillBirth".
        btnStillBirthCtrl = __BuildControlbtnStillBirth()
        parser.AddParsedSubObject(btnStillBirthCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        btnSearchPatientCtrl = __BuildControlbtnSearchPatient()
        parser.AddParsedSubObject(btnSearchPatientCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        btnLoadNewPatientdetailsCtrl = __BuildControlbtnLoadNewPatientdetails()
        parser.AddParsedSubObject(btnLoadNewPatientdetailsCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        btnDisableRptrControlsCtrl = __BuildControlbtnDisableRptrControls()
        parser.AddParsedSubObject(btnDisableRptrControlsCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        btnCheckPtnoCtrl = __BuildControlbtnCheckPtno()
        parser.AddParsedSubObject(btnCheckPtnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        txtRptdDateCtrl = __BuildControltxtRptdDate()
        parser.AddParsedSubObject(txtRptdDateCtrl)
        ' This literal closes the header table and its div. From here on, the hidMAN hidden inputs
        ' sit outside that table.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            </div>" & vbCrLf & "                            "))
        hidMANRegisterNoCtrl = __BuildControlhidMANRegisterNo()
        parser.AddParsedSubObject(hidMANRegisterNoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        hidMANAuthorityInformDateCtrl = __BuildControlhidMANAuthorityInformDate()
        parser.AddParsedSubObject(hidMANAuthorityInformDateCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        hidMANPregnancyDurCtrl = __BuildControlhidMANPregnancyDur()
        parser.AddParsedSubObject(hidMANPregnancyDurCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        hidMANParaCtrl = __BuildControlhidMANPara()
        parser.AddParsedSubObject(hidMANParaCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        hidMANGravidaCtrl = __BuildControlhidMANGravida()
        parser.AddParsedSubObject(hidMANGravidaCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        hidManApgarCtrl = __BuildControlhidManApgar()
        parser.AddParsedSubObject(hidManApgarCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        hidManDeliveryCtrl = __BuildControlhidManDelivery()
        parser.AddParsedSubObject(hidManDeliveryCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59346, 589, True))
        ' Each repeater is preceded by its own hidden input: hdRptDoctorEdit for rptDOctor,
        ' hdnrptChildMode for rptChildDetails, and hdRptStillBirthEdit for rptStillBirth. Keeping
        ' each pair adjacent preserves the markup between them.
        hdRptDoctorEditCtrl = __BuildControlhdRptDoctorEdit()
        parser.AddParsedSubObject(hdRptDoctorEditCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        rptDOctorCtrl = __BuildControlrptDOctor()
        parser.AddParsedSubObject(rptDOctorCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59935, 768, True))
        hdnrptChildModeCtrl = __BuildControlhdnrptChildMode()
        parser.AddParsedSubObject(hdnrptChildModeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        rptChildDetailsCtrl = __BuildControlrptChildDetails()
        parser.AddParsedSubObject(rptChildDetailsCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60703, 1326, True))
        hdRptStillBirthEditCtrl = __BuildControlhdRptStillBirthEdit()
        parser.AddParsedSubObject(hdRptStillBirthEditCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        rptStillBirthCtrl = __BuildControlrptStillBirth()
        parser.AddParsedSubObject(rptStillBirthCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(62029, 1509, True))
        txtAdmissionDateCtrl = __BuildControltxtAdmissionDate()
        parser.AddParsedSubObject(txtAdmissionDateCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63538, 258, True))
        txtAdmDoctorCtrl = __BuildControltxtAdmDoctor()
        parser.AddParsedSubObject(txtAdmDoctorCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hdnAdmdocodeCtrl = __BuildControlhdnAdmdocode()
        parser.AddParsedSubObject(hdnAdmdocodeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63796, 396, True))
        txtAdmRoomTypeCtrl = __BuildControltxtAdmRoomType()
        parser.AddParsedSubObject(txtAdmRoomTypeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hdnAdmRoomTypeCtrl = __BuildControlhdnAdmRoomType()
        parser.AddParsedSubObject(hdnAdmRoomTypeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hdnAdmRcCodeCtrl = __BuildControlhdnAdmRcCode()
        parser.AddParsedSubObject(hdnAdmRcCodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>Bed" & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
        ' This Bed cell belongs to the admission section, which is separate from the header's
        ' txtBed and hdnBdCode. Its own hidden code goes in hdnBedCode.
        txtAdmBedCtrl = __BuildControltxtAdmBed()
        parser.AddParsedSubObject(txtAdmBedCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hdnBedCodeCtrl = __BuildControlhdnBedCode()
        parser.AddParsedSubObject(hdnBedCodeCtrl)
        ' The literal writes the caption "All" before the cbAll checkbox, so the caption text
        ' renders ahead of the box inside the bed cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                All" & vbCrLf & "                                        "))
        cbAllCtrl = __BuildControlcbAll()
        parser.AddParsedSubObject(cbAllCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64192, 401, True))
        txtAdmTypeCtrl = __BuildControltxtAdmType()
        parser.AddParsedSubObject(txtAdmTypeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hdnAdmtypeCodeCtrl = __BuildControlhdnAdmtypeCode()
        parser.AddParsedSubObject(hdnAdmtypeCodeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64593, 258, True))
        txtAdmReasonCtrl = __BuildControltxtAdmReason()
        parser.AddParsedSubObject(txtAdmReasonCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hdnAdmreasonCtrl = __BuildControlhdnAdmreason()
        parser.AddParsedSubObject(hdnAdmreasonCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64851, 426, True))
        txtDiagnosisCtrl = __BuildControltxtDiagnosis()
        parser.AddParsedSubObject(txtDiagnosisCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(65277, 463, True))
        ' The admission section has two save controls, and they post back differently. btnAdmSave
        ' is a server Button that UpdatePanel1 lists as an asynchronous trigger, while
        ' btnAdmissionSave is a plain HTML input button.
        btnAdmSaveCtrl = __BuildControlbtnAdmSave()
        parser.AddParsedSubObject(btnAdmSaveCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        btnAdmissionSaveCtrl = __BuildControlbtnAdmissionSave()
        parser.AddParsedSubObject(btnAdmissionSaveCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        btnAdmCloseCtrl = __BuildControlbtnAdmClose()
        parser.AddParsedSubObject(btnAdmCloseCtrl)
        ' This final literal closes the admission table and the two divs around it. The returned
        ' div therefore holds balanced markup for everything opened in its first resource literal.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnpage() As HtmlInputHidden
        ' Creating the hidden input and setting its attributes follows the same pattern as the
        ' other builders: store it in the page field, bind it to the page, then give it an ID.
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnpage = ctrl
        ctrl.TemplateControl = Me
        ' HtmlInputHidden already renders as type hidden. The explicit attribute only mirrors the
        ' tag's markup and does not change the output.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnpage"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSave() As Button
        Dim ctrl As Button = New Button()
        btnSave = ctrl
        ctrl.TemplateControl = Me
        ' ApplyStyleSheetSkin runs before any property is set, so the CssClass, Text and other
        ' values assigned below override whatever the page's stylesheet theme supplies for
        ' buttons.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnSave"
        ctrl.CssClass = "NewButton"
        ' The access key S matches the "[Alt+S]" hint in the button text. Changing one without the
        ' other leaves the label describing a shortcut that no longer works.
        ctrl.AccessKey = "S"
        ctrl.Text = "Save [Alt+S]"
        ' With UseSubmitBehavior set to False, the button renders as a plain input button whose
        ' click posts back through client script. The form is not submitted natively when the
        ' button is pressed.
        ctrl.UseSubmitBehavior = False
        ctrl.ToolTip = "Save Birth Entry"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 125px; height: 33px; margin-top: 0px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnDelete() As Button
        Dim ctrl As Button = New Button()
        BtnDelete = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnDelete"
        ctrl.AccessKey = "L"
        ctrl.CssClass = "NewButton"
        ' The display: none style hides BtnDelete in the browser, but it is still rendered and
        ' still exists on the server. Client script or server code can show it again by changing
        ' the style.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 125px;display: none")
        ctrl.Text = "Delete [Alt+L]"
        ctrl.ToolTip = "Delete Birth Entry"
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnCancel() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        BtnCancel = ctrl
        ctrl.TemplateControl = Me
        ctrl.Name = "cancel"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Delete Birth Entry")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.ID = "BtnCancel"
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "L")
        ctrl.Value = "Delete [Alt+L]"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 125px; height: 33px; margin-top: 0px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnClear() As Button
        Dim ctrl As Button = New Button()
        BtnClear = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnClear"
        ctrl.AccessKey = "C"
        ctrl.CssClass = "NewButton"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 125px; height: 33px; margin-top: 0px;")
        ctrl.Text = "Clear [Alt+C]"
        ctrl.ToolTip = "Clear Values"
        ' UseSubmitBehavior True renders Clear as a real submit input, so pressing it submits the
        ' form natively without a client-side postback script.
        ctrl.UseSubmitBehavior = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSearch() As Button
        Dim ctrl As Button = New Button()
        btnSearch = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnSearch"
        ctrl.AccessKey = "R"
        ctrl.CssClass = "NewButton"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 125px; height: 33px; margin-top: 0px; ")
        ctrl.Text = "Search [Alt+R]"
        ctrl.ToolTip = "Search Birth Entry"
        ctrl.UseSubmitBehavior = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnClose() As HtmlInputSubmit
        ' btnClose is an HtmlInputSubmit, so it always submits the form. Its extra "nd" class is
        ' added alongside NewButton in the same class attribute.
        Dim ctrl As HtmlInputSubmit = New HtmlInputSubmit()
        btnClose = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btnClose"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to close")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton nd")
        ctrl.Value = "Close [Alt+O]"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 125px; height: 33px; margin-top: 0px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnAdvance() As Button
        Dim ctrl As Button = New Button()
        btnAdvance = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnAdvance"
        ctrl.CssClass = "NewButton"
        ' btnAdvance is disabled and also not visible. Because Visible is False, no markup is
        ' rendered at all, and server code has to set Visible back to True before the Enabled flag
        ' matters in the browser.
        ctrl.Enabled = False
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 125px; margin: 27px; margin-left: 20px;")
        ctrl.Text = "Advance"
        ctrl.ToolTip = "Search Birth Entry"
        ctrl.UseSubmitBehavior = True
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnoucode() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnoucode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnoucode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtLoadNewPatientDetails() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btLoadNewPatientDetails = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.ID = "btLoadNewPatientDetails"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal __ctrl As Control)
        Dim dvMainCtrl As HtmlGenericControl
        Dim hdnoucodeCtrl As HtmlInputHidden
        Dim btLoadNewPatientDetailsCtrl As HtmlInputButton
        Dim hdnpageCtrl As HtmlInputHidden
        Dim btnSaveCtrl, BtnDeleteCtrl As Button
        Dim BtnCancelCtrl As HtmlInputButton
        Dim BtnClearCtrl, btnSearchCtrl As Button
        Dim btnCloseCtrl As HtmlInputSubmit
        Dim btnAdvanceCtrl As Button
        Dim parser As IParserAccessor = __ctrl
        ' The SummaryDiv literal opens the fixed-height bordered box that wraps dvMain. Its
        ' closing tag comes in the last literal of this method.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""SummaryDiv"" style=""margin-top: 36px; width: 100%; height: 535px; box-sizing: border-box; border: 1px solid lightgray; padding: 3px;"">" & vbCrLf & "                        "))
        ' dvMain is built and attached before the button row, so the form fields render above the
        ' Save, Delete, Clear, Search, Close and Advance buttons.
        dvMainCtrl = __BuildControldvMain()
        parser.AddParsedSubObject(dvMainCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(65740, 1173, True))
        hdnpageCtrl = __BuildControlhdnpage()
        parser.AddParsedSubObject(hdnpageCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        btnSaveCtrl = __BuildControlbtnSave()
        parser.AddParsedSubObject(btnSaveCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        " & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        BtnDeleteCtrl = __BuildControlBtnDelete()
        parser.AddParsedSubObject(BtnDeleteCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                        "))
        BtnCancelCtrl = __BuildControlBtnCancel()
        parser.AddParsedSubObject(BtnCancelCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        BtnClearCtrl = __BuildControlBtnClear()
        parser.AddParsedSubObject(BtnClearCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & " " & vbCrLf & "                                        "))
        btnSearchCtrl = __BuildControlbtnSearch()
        parser.AddParsedSubObject(btnSearchCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        btnCloseCtrl = __BuildControlbtnClose()
        parser.AddParsedSubObject(btnCloseCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        btnAdvanceCtrl = __BuildControlbtnAdvance()
        parser.AddParsedSubObject(btnAdvanceCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                          "))
        hdnoucodeCtrl = __BuildControlhdnoucode()
        parser.AddParsedSubObject(hdnoucodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                        "))
        btLoadNewPatientDetailsCtrl = __BuildControlbtLoadNewPatientDetails()
        parser.AddParsedSubObject(btLoadNewPatientDetailsCtrl)
        ' The closing literal ends the button table and both enclosing divs, matching the
        ' SummaryDiv opened at the start of the template.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control193() As AsyncPostBackTrigger
        Dim ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        ctrl.ControlID = "btnStillBirth"
        ctrl.EventName = "Click"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control194() As AsyncPostBackTrigger
        Dim ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        ctrl.ControlID = "btnAdmSave"
        ctrl.EventName = "Click"
        Return ctrl
    End Function

    ''' <summary>
    ''' Two asynchronous triggers are added to the panel's trigger collection, both on the Click
    ''' event: one for btnStillBirth and one for btnAdmSave.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control192(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim stillBirthTrigger As AsyncPostBackTrigger = __BuildControl__control193()
        __ctrl.Add(stillBirthTrigger)
        Dim admSaveTrigger As AsyncPostBackTrigger = __BuildControl__control194()
        __ctrl.Add(admSaveTrigger)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim ctrl As UpdatePanel = New UpdatePanel()
        UpdatePanel1 = ctrl
        ' The content template is stored as a delegate to the builder method, so the panel's child
        ' controls are created when the panel instantiates its template, not at this point.
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control12))
        ctrl.ID = "UpdatePanel1"
        Dim accessor As IAttributeAccessor = TryCast(CObj(ctrl), IAttributeAccessor)
        If accessor IsNot Nothing Then accessor.SetAttribute("style", "width: 100%; height: 100%; box-sizing: border-box;")
        ' With Conditional update mode, the panel re-renders during an asynchronous postback only
        ' when one of its triggers or child controls causes it, or when server code calls Update.
        ' Other partial postbacks leave its content unchanged.
        ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        ' The panel's own Triggers collection is passed in and filled in place, so the
        ' btnStillBirth and btnAdmSave triggers are registered before the panel is returned and
        ' added to the page.
        __BuildControl__control192(ctrl.Triggers)
        Return ctrl
    End Function
End Class
End Namespace
