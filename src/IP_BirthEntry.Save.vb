Imports Cylaza.Mediware.CAS.Core
Imports System.Web.Script.Serialization
Imports System.IO
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Globalization
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Domain
Imports System.Net.Mail
Imports System.Reflection
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class IP_BirthEntry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' These fields map to page controls by ID. Their values come back on each postback, which is
    ''' how btnSave_Click reads what LoadDetails and client script filled in.
    ''' </summary>
    Protected WithEvents lblDate As TextBox
    Protected WithEvents hfmhcode As HiddenField
    Protected WithEvents txtRegNo As TextBox
    Protected WithEvents txtPatientNo As TextBox
    Protected WithEvents hdnMotherIpNo As HiddenField
    Protected WithEvents txtName As TextBox
    Protected WithEvents hdnPt_Code As HiddenField
    Protected WithEvents hdnRl_code As HiddenField
    Protected WithEvents hdnPtcMobile As HiddenField
    Protected WithEvents hidSlno As HiddenField
    Protected WithEvents txtAddress1 As TextBox
    Protected WithEvents txtAddress2 As TextBox
    Protected WithEvents txtAddress3 As TextBox
    Protected WithEvents txtAddress4 As TextBox
    Protected WithEvents txtAge As TextBox
    Protected WithEvents hdnBdCode As HiddenField
    Protected WithEvents hdnIdCode As HiddenField
    Protected WithEvents txtIdNumber As TextBox
    Protected WithEvents txtHusband As TextBox
    Protected WithEvents txtpregduration As TextBox
    Protected WithEvents txtInformed As TextBox
    Protected WithEvents txtauthorityinformed As HtmlInputText
    Protected WithEvents txtConfinement As TextBox
    Protected WithEvents txtLiveBirth As TextBox
    ''' <summary>
    ''' These hidden inputs are refilled on every load with each field's mandatory setting. The save
    ''' checks below treat only "Y" as required.
    ''' </summary>
    Protected WithEvents hidMANRegisterNo As HtmlInputHidden
    Protected WithEvents hidMANAuthorityInformDate As HtmlInputHidden
    Protected WithEvents hidMANPregnancyDur As HtmlInputHidden
    Protected WithEvents rptChildDetails As Repeater
    Protected WithEvents rptStillBirth As Repeater
    Protected WithEvents txtAdmissionDate As Label
    Protected WithEvents txtAdmDoctor As TextBox
    Protected WithEvents hdnAdmdocode As HiddenField
    Protected WithEvents txtAdmRoomType As TextBox
    Protected WithEvents hdnAdmRoomType As HiddenField
    Protected WithEvents hdnAdmRcCode As HiddenField
    Protected WithEvents txtAdmBed As TextBox
    Protected WithEvents hdnBedCode As HiddenField
    Protected WithEvents txtAdmType As TextBox
    Protected WithEvents hdnAdmtypeCode As HiddenField
    Protected WithEvents txtAdmReason As TextBox
    Protected WithEvents hdnAdmreason As HiddenField
    Protected WithEvents txtDiagnosis As TextBox
    Protected WithEvents btnSave As Button

    ''' <summary>
    ''' Runs a chain of checks, and each failure shows a warning and exits before anything is saved.
    ''' It then builds one header BirthRegDto plus lists of still births, babies and doctor codes
    ''' from the repeaters. All of these go to SaveBirthEntry in one call, with the mode kept in
    ''' hfMode. Any exception, including the date-format throws below, ends in the generic 'Data
    ''' Cannot Be Saved' message.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try

            Dim ipBll As IPAdmissionBLL = New IPAdmissionBLL()
            Dim brObject As BirthRegDto = New BirthRegDto()
            If txtPatientNo.Text = "" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Please enter patient ID');", False)
                txtPatientNo.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If
            If txtHusband.Text = "" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Please enter husband name');", False)
                txtHusband.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If
            If txtConfinement.Text = "" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Total confinement not entered');", False)
                txtConfinement.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If
            ' These three fields are required only when their mandatory flag is "Y". Otherwise a
            ' blank value passes.
            If txtRegNo.Text = "" And hidMANRegisterNo.Value = "Y" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Please enter Register Number');", False)
                txtRegNo.Focus()
                Exit Sub
            End If
            If txtpregduration.Text = "" And hidMANPregnancyDur.Value = "Y" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Please enter Pregnancy Duration');", False)
                txtpregduration.Focus()
                Exit Sub
            End If
            If txtauthorityinformed.Value = "" And hidMANAuthorityInformDate.Value = "Y" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Please enter Informed Date');", False)
                txtauthorityinformed.Focus()
                Exit Sub
            End If
            Dim pregDuration As Object = IIf(txtpregduration.Text = "", 0, txtpregduration.Text)

            If (Convert.ToDouble(pregDuration) > 40) Then
                _genFunc.RunScript(Me, "ShowError('Warning','Pregnancy Duration cannot be greater than 40 Weeks');", False)
                txtpregduration.Text = ""
                txtpregduration.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If
            If txtLiveBirth.Text = "" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Live birth details not entered.Cannot save');", False)
                txtLiveBirth.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If
            If txtLiveBirth.Text <> "" Then
                ' At least one child row or still-birth row must exist before the counts below are
                ' compared.
                If rptChildDetails.Items.Count() < 1 And rptStillBirth.Items.Count() < 1 Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Child details not entered.Cannot save');", False)
                    btnSave.Enabled = True
                    Exit Sub
                End If
            Else
                If rptStillBirth.Items.Count() < 1 Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Still birth details not entered.Cannot save');", False)
                    btnSave.Enabled = True
                    Exit Sub
                End If
            End If

            ' At least one doctor row is required, and every row's code is sent with the save.
            If rptDOctor.Items.Count() < 1 Then
                _genFunc.RunScript(Me, "ShowError('Warning','Doctor details not entered.Cannot save');", False)
                btnSave.Enabled = True
                Exit Sub
            End If

            ' The still-birth count is derived, not entered. For example, confinement 3 and live 2
            ' give stillCount 1, so the save needs exactly 2 child rows and 1 still-birth row.
            ' Live 4 with confinement 3 is rejected. Non-numeric counts throw in Convert.ToInt32.
            Dim liveCount As Integer = 0
            Dim totalCount As Integer = 0
            If txtConfinement.Text <> "" Then
                totalCount = Convert.ToInt32(txtConfinement.Text)
            End If
            If txtLiveBirth.Text <> "" Then
                liveCount = Convert.ToInt32(txtLiveBirth.Text)
            End If
            Dim stillCount As Integer = totalCount - liveCount
            If (liveCount > totalCount) Then
                _genFunc.RunScript(Me, "ShowError('Warning','Live birth count does not match with total confinement.');", False)
                txtLiveBirth.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If

            If (liveCount > totalCount) Then
                _genFunc.RunScript(Me, "ShowError('Warning','Live birth should not exceed total confinement.');", False)
                txtLiveBirth.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If

            ' The row counts must match exactly. With live birth 2, one child row or three child
            ' rows both stop the save.
            If (rptChildDetails.Items.Count <> liveCount) Then
                _genFunc.RunScript(Me, "ShowError('Warning','Live birth count does not match.');$('#Loading').hide();", False)
                btnSave.Enabled = True
                Exit Sub
            End If

            If (rptStillBirth.Items.Count <> stillCount) Then
                _genFunc.RunScript(Me, "ShowError('Warning','Still birth count does not match.');$('#Loading').hide();", False)
                txtLiveBirth.Focus()
                btnSave.Enabled = True
                Exit Sub
            End If

            Dim MultipleRegno As String
            ' The check runs only when a register number is entered. A result above zero means
            ' another patient already holds that number.
            If (txtRegNo.Text <> "") Then
                MultipleRegno = ipBll.CheckMultipleRegNo(txtRegNo.Text, txtPatientNo.Text)
                If (MultipleRegno > 0) Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Register no already used for another patient');", False)
                    txtRegNo.Focus()
                    btnSave.Enabled = True
                    Exit Sub
                End If
            End If

            Dim informedDate As Date
            Dim currentDate As Date

            ' Both dates are parsed day-only as dd/MM/yyyy, so today's date passes and tomorrow is
            ' rejected.
            If txtauthorityinformed.Value <> "" Then
                _genFunc.ConvertToDate(txtauthorityinformed.Value, informedDate, "dd/MM/yyyy")
                _genFunc.ConvertToDate(Date.Now.ToString("dd/MM/yyyy"), currentDate, "dd/MM/yyyy")
                If informedDate > currentDate Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Inform date cannot be greater than current date');", False)
                    txtauthorityinformed.Focus()
                    btnSave.Enabled = True
                    Exit Sub
                End If
            End If

            ' Free-text values have single quotes doubled before they go into the DTO, so a'b
            ' becomes a''b. Codes taken from hidden fields are passed unchanged.
            brObject.PtNo = txtPatientNo.Text.Replace("'", "''")
            brObject.PtAddress1 = txtAddress1.Text.Replace("'", "''")
            brObject.PtAddress2 = txtAddress2.Text.Replace("'", "''")
            brObject.PtAddress3 = txtAddress3.Text.Replace("'", "''")
            brObject.PtAddress4 = txtAddress4.Text.Replace("'", "''")
            brObject.PatName = txtName.Text.Replace("'", "''")
            brObject.PatIpno = hdnMotherIpNo.Value
            brObject.brcRegNo = txtRegNo.Text.Replace("'", "''")
            ' These values are fixed on every save and do not come from any input: today's date,
            ' age 0 years 0 months 1 day, and flag "N".
            brObject.PatDOB = DateTime.Now.Date
            brObject.Ptc_Ent = "N"
            brObject.Ptc_MotherName = txtName.Text.Replace("'", "''")
            brObject.MHCode = CStr(Session("HoCode"))
            brObject.Ptc_Guardian = txtHusband.Text.Replace("'", "''")
            brObject.PatNationality = ""
            brObject.UserCode = CStr(Session("UserCode"))
            brObject.YearAge = 0
            brObject.MonthAge = 0
            brObject.DayAge = 1
            brObject.ptc_mobile = hdnPtcMobile.Value

            Dim strBirthDate = lblDate.Text
            Dim dtBirthDate As Date
            ' The record date comes from lblDate. A value that does not parse as dd/MM/yyyy
            ' throws, and the Catch reports the save as failed.
            If _genFunc.ConvertToDate(strBirthDate, dtBirthDate, "dd/MM/yyyy") = False Then
                Throw New Exception("Invalid PtDate Date format")
            End If
            brObject.PtDate = dtBirthDate

            brObject.RlCode = hdnRl_code.Value
            brObject.PtCode = hdnPt_Code.Value
            brObject.BdCode = hdnBdCode.Value
            brObject.UsCode = CStr(Session("UserCode"))
            brObject.MHCode = CStr(Session("HoCode"))
            brObject.Ptc_MotherName = txtName.Text.Replace("'", "''")
            brObject.Ptc_Guardian = txtHusband.Text.Replace("'", "''")
            brObject.BrnLive = txtLiveBirth.Text
            brObject.BrnTotal = txtConfinement.Text
            brObject.brcInformedBy = txtInformed.Text.Replace("'", "''")
            brObject.BrcHusband = txtHusband.Text.Replace("'", "''")
            ' This uses the same blank-to-0 rule as the pregnancy duration check above.
            brObject.BRN_PREGDURATION = Convert.ToDouble(IIf(txtpregduration.Text = "", 0, txtpregduration.Text))

            ' BRD_REPORTDT is left unassigned on the header when the informed date is blank.
            If txtauthorityinformed.Value <> "" Then
                Dim strRepInformDate = txtauthorityinformed.Value
                Dim dtRepInformDate As Date
                If _genFunc.ConvertToDate(strRepInformDate, dtRepInformDate, "dd/MM/yyyy") = False Then
                    Throw New Exception("Invalid Authority Inform Date format")
                End If
                brObject.BRD_REPORTDT = dtRepInformDate
            End If

            brObject.ipc_AdmitTypeCode = hdnAdmtypeCode.Value
            brObject.ipc_Diagnosis = txtDiagnosis.Text.Replace("'", "''")
            brObject.ptc_Type = "C"
            brObject.id_code = hdnIdCode.Value
            brObject.ipc_idnumber = txtIdNumber.Text.Replace("'", "''")
            Dim sbirthList As Generic.List(Of BirthRegDto) = New Generic.List(Of BirthRegDto)
            For Each siItem As RepeaterItem In rptStillBirth.Items
                Dim sbObjdata As BirthRegDto = New BirthRegDto()
                ' A blank still-birth date falls back to the current time. It is formatted with
                ' InvariantCulture so the AM/PM text matches the parse pattern. This conversion's
                ' result is not checked, unlike the child dates below, which throw on failure.
                Dim strdate As String = IIf(CType(siItem.FindControl("hdStillBirthDate"), HiddenField).Value = "",
                                            DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture),
                                            CType(siItem.FindControl("hdStillBirthDate"), HiddenField).Value)
                Dim dtrepdate As Date
                _genFunc.ConvertToDate(strdate, dtrepdate, "dd/MM/yyyy hh:mm:ss tt")
                sbObjdata.brdDate = dtrepdate

                Dim strgender As String = CType(siItem.FindControl("hdStillBirthSex"), HiddenField).Value

                ' Only the full words are mapped here. Anything else, including blank or a single
                ' letter, becomes "O".
                If strgender = "Male" Then
                    sbObjdata.brcSex = "M"
                ElseIf strgender = "Female" Then
                    sbObjdata.brcSex = "F"
                ElseIf strgender = "Transgender" Then
                    sbObjdata.brcSex = "T"
                ElseIf strgender = "Other" Then
                    sbObjdata.brcSex = "O"
                Else
                    sbObjdata.brcSex = "O"
                End If
                ' Each still-birth row repeats the header's total, live count and informed-by.
                ' rsCode takes the admission-reason text box text, not a hidden code.
                sbObjdata.BrnTotal = txtConfinement.Text
                sbObjdata.BrnLive = txtLiveBirth.Text
                sbObjdata.brcInformedBy = txtInformed.Text.Replace("'", "''")
                sbObjdata.brCause = CType(siItem.FindControl("hdStillBirthCause"), HiddenField).Value.Replace("'", "''")
                sbObjdata.IcCode = CType(siItem.FindControl("hdStillBirthIcdCodeCode"), HiddenField).Value
                sbObjdata.rsCode = txtAdmReason.Text.Replace("'", "''")
                sbObjdata.DoCode = CType(siItem.FindControl("hdnSBdocode"), HiddenField).Value
                sbirthList.Add(sbObjdata)
            Next


            Dim babyObjList As Generic.List(Of BirthRegDto) = New Generic.List(Of BirthRegDto)
            ' Each child's birth date must parse with a time and AM/PM, or the save throws.
            ' hdOlddate is optional: when blank, BrdOldDate gets dtOldDate at its default Date
            ' value.
            For Each childItem As RepeaterItem In rptChildDetails.Items
                Dim babyObjdata As BirthRegDto = New BirthRegDto()
                Dim strBirthChildDate As String = CType(childItem.FindControl("hdDate"), HiddenField).Value
                Dim dtBirthChildDate As Date
                If _genFunc.ConvertToDate(strBirthChildDate, dtBirthChildDate, "dd/MM/yyyy hh:mm:ss tt") = False Then
                    Throw New Exception("Invalid date format in brdDate")
                End If
                babyObjdata.brdDate = dtBirthChildDate
                Dim dtOldDate As Date
                If CType(childItem.FindControl("hdOlddate"), HiddenField).Value <> "" Then
                    Dim strOldDate As String = CType(childItem.FindControl("hdOlddate"), HiddenField).Value

                    If _genFunc.ConvertToDate(strOldDate, dtOldDate, "dd/MM/yyyy hh:mm:ss tt") = False Then
                        Throw New Exception("Invalid date format in brdDate")
                    End If
                End If
                babyObjdata.BrdOldDate = dtOldDate
                Dim strChildGender As String = CType(childItem.FindControl("hdSex"), HiddenField).Value
                babyObjdata.childPtNo = CType(childItem.FindControl("hdPatientNo"), HiddenField).Value

                Dim strVal As String = ""
                ' Outside the OP module, every child is checked for a duplicate IP number and an
                ' existing admission. In OP, only rows whose hdAdmStatus is "T" are checked. Any
                ' child failing a check ends the whole save, so rows already built are discarded
                ' and nothing is stored.
                If Request("Module") <> "OP" Then
                    strVal = ipBll.VaildateIpNumberDuplication(babyObjdata.childPtNo, hfmhcode.Value)
                    If strVal = "N" Then
                        _genFunc.RunScript(Me, "ShowError('Warning','New Born patient already admitted');", False)

                        Exit Sub
                    End If
                    Dim IsPatientAdmitted As String = ipBll.CheckAdmission(babyObjdata.childPtNo)

                    ' CheckAdmission returns a message rather than a flag. Any non-blank text
                    ' blocks the save and is shown as is.
                    If IsPatientAdmitted.Trim <> "" Then
                        _genFunc.RunScript(Me, "ShowError('Warning','" & IsPatientAdmitted & "');", False)

                        Exit Sub
                    End If
                Else
                    If CType(childItem.FindControl("hdAdmStatus"), HiddenField).Value = "T" Then
                        strVal = ipBll.VaildateIpNumberDuplication(babyObjdata.childPtNo, hfmhcode.Value)
                        If strVal = "N" Then
                            _genFunc.RunScript(Me, "ShowError('Warning','New Born patient already admitted');", False)
                            Exit Sub
                        End If
                        Dim IsPatientAdmittedinTemp As String = ipBll.CheckAdmission(babyObjdata.childPtNo)

                        If IsPatientAdmittedinTemp.Trim <> "" Then
                            _genFunc.RunScript(Me, "ShowError('Warning','" & IsPatientAdmittedinTemp & "');", False)

                            Exit Sub
                        End If
                    End If
                End If

                ' Unlike the still-birth mapping, single letters M, F and T are accepted as well
                ' as full words. Every other value becomes "O".
                If strChildGender = "Male" Then
                    babyObjdata.brcSex = "M"
                ElseIf strChildGender = "M" Then
                    babyObjdata.brcSex = "M"
                ElseIf strChildGender = "F" Or strChildGender = "Female" Then
                    babyObjdata.brcSex = "F"
                ElseIf strChildGender = "T" Or strChildGender = "Transgender" Then
                    babyObjdata.brcSex = "T"
                Else
                    babyObjdata.brcSex = "O"
                End If
                babyObjdata.BdCode = CType(childItem.FindControl("hdAdmChildBdCode"), HiddenField).Value
                babyObjdata.DoCode = CType(childItem.FindControl("hdAdmDoctor"), HiddenField).Value
                babyObjdata.rsCode = CType(childItem.FindControl("hdAdmReason"), HiddenField).Value
                babyObjdata.ipc_Diagnosis = CType(childItem.FindControl("hdAdmDiagnosis"), HiddenField).Value
                babyObjdata.ipc_AdmitTypeCode = CType(childItem.FindControl("hdAdmissionType"), HiddenField).Value
                babyObjdata.childName = CType(childItem.FindControl("hdName"), HiddenField).Value.Replace("'", "''")
                babyObjdata.childSaCode = CType(childItem.FindControl("hdSalutCode"), HiddenField).Value
                babyObjdata.registrationStatus = CType(childItem.FindControl("hdRegStatus"), HiddenField).Value
                babyObjdata.AdmissionStatus = CType(childItem.FindControl("hdAdmStatus"), HiddenField).Value
                babyObjdata.AdmRTCode = CType(childItem.FindControl("hdRoomTypeCode"), HiddenField).Value
                babyObjdata.RcCode = CType(childItem.FindControl("hdRoomCategoryCode"), HiddenField).Value

                ' Every child gets the same report date, parsed from the header's informed-date
                ' field.
                Dim daterepdate As Date
                _genFunc.ConvertToDate(txtauthorityinformed.Value, daterepdate, "dd/MM/yyyy")
                babyObjdata.BRD_REPORTDT = daterepdate

                babyObjdata.DL_CODE = CType(childItem.FindControl("hidDeliveryCode"), HiddenField).Value
                babyObjdata.DT_CODE = CType(childItem.FindControl("hidDeliveryTypeCode"), HiddenField).Value
                babyObjdata.BRN_WEIGHT = CType(childItem.FindControl("hidWeight"), HiddenField).Value
                babyObjdata.BRN_APGARSCORE = CType(childItem.FindControl("hidApgarscore"), HiddenField).Value
                babyObjdata.GV_CODE = CType(childItem.FindControl("hidGravidaCode"), HiddenField).Value
                babyObjdata.PR_CODE = CType(childItem.FindControl("hidParaCode"), HiddenField).Value
                babyObjdata.brc_primdelivery = CType(childItem.FindControl("hidPrimary"), HiddenField).Value
                babyObjList.Add(babyObjdata)
            Next

            ' Doctor codes are collected in repeater order from each row's hidden input.
            Dim doctList As Generic.List(Of String) = New Generic.List(Of String)
            For i As Integer = 0 To rptDOctor.Items.Count - 1
                doctList.Add(CType(rptDOctor.Items(i).FindControl("hidDocCode"), HtmlInputHidden).Value)
            Next
            ' The room occupancy values are constants: type "I", occupied by "P", and the
            ' remaining room fields blank strings.
            brObject.rmSlNo = hidSlno.Value
            brObject.rmdOccupDate = ""
            brObject.rmcOccupType = "I"
            brObject.rmdReleaseDate = ""
            brObject.rmcReleaseType = ""
            brObject.rmcOccupBy = "P"
            brObject.rmc_rlNo = ""
            brObject.rmnNo = ""
            brObject.bdcHour = ""
            brObject.bdcMinHour = ""
            brObject.BrnAge = txtAge.Text
            brObject.rt_code = hdnAdmRoomType.Value

            ' hfMode holds "S" for a new entry and "E" when Page_Load opened a record by SlNo. It
            ' is the only place the mode survives a postback.
            Mode = hfMode.Value

            If ipBll.SaveBirthEntry(brObject, sbirthList, babyObjList, doctList, Mode) Then
                _genFunc.RunScript(Me, "$('#Loading').css('display', 'none');", True)
                ' In edit mode, or when the patient number is blank, the user sees a plain
                ' confirmation. A new IP-module entry instead offers the advance dialog.
                If hfMode.Value = "E" Or brObject.PtNo = "" Then
                    _genFunc.RunScript(Me, "ShowError('Info','Data Saved Successfully');", True)
                Else
                    If Request("Module") = "IP" Then
                        _genFunc.RunScript(Me, " $('#divconfirmation1').text('Data saved Successfully.  Do you want to Enter  Advance?'); ShowAdvanceDialog();", False)
                    Else
                        _genFunc.RunScript(Me, "ShowError('Info','Data Successfully Saved');", True)
                    End If

                End If
                ' clearValues wipes the form, and the patient number is then put back so it stays
                ' on screen after saving.
                clearValues()
                txtPatientNo.Text = brObject.PtNo
            Else
                _genFunc.RunScript(Me, "$('#Loading').css('display', 'none');", True)
                _genFunc.RunScript(Me, "ShowError('Error','Data Cannot Be Saved');", True)
            End If
        Catch ex As Exception
            _genFunc.RunScript(Me, "ShowError('Error','Data Cannot Be Saved');", True)
            _genFunc.RunScript(Me, "$('#Loading').css('display', 'none');", False)
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, String.Empty, String.Empty)
        End Try


    End Sub

    ''' <summary>
    ''' Requires both a doctor and a bed, each as display text and as a code. It then copies the
    ''' admission choices into the hidden fields of the child repeater's footer and marks them with
    ''' status "T".
    ''' </summary>
    Protected Sub btnAdmSave_Click(sender As Object, e As EventArgs) Handles btnAdmSave.Click
        Try

            If txtAdmDoctor.Text = "" Or hdnAdmdocode.Value = "" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Please select any doctor');", False)
                txtAdmDoctor.Focus()
                Exit Sub
            End If

            If txtAdmBed.Text = "" Or hdnBedCode.Value = "" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Please select any bed');", False)
                txtAdmBed.Focus()
                Exit Sub
            End If

            ' The footer is taken as the repeater's last control, and its first child is searched.
            ' If any ID below is missing there, CType returns Nothing, setting Value throws, and
            ' the Catch only logs it.
            Dim ctrl = rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
            Dim hdfooterAdmDoctor As HiddenField = CType(ctrl.FindControl("hdFooterAdmDoctor"), HiddenField)
            hdfooterAdmDoctor.Value = hdnAdmdocode.Value

            Dim hdfooterAdmType As HiddenField = CType(ctrl.FindControl("hdFooterAdmissionType"), HiddenField)
            hdfooterAdmType.Value = hdnAdmtypeCode.Value

            Dim hdfooterAdmreason As HiddenField = CType(ctrl.FindControl("hdFooterAdmReason"), HiddenField)
            hdfooterAdmreason.Value = hdnAdmreason.Value

            Dim hdfooterAdmdiagnosis As HiddenField = CType(ctrl.FindControl("hdFooterAdmDiagnosis"), HiddenField)
            hdfooterAdmdiagnosis.Value = txtDiagnosis.Text

            Dim hdfooterAdmBed As HiddenField = CType(ctrl.FindControl("hdFooterAdmChildBdCode"), HiddenField)
            hdfooterAdmBed.Value = hdnBedCode.Value

            Dim hdfooterAdmBedNo As HiddenField = CType(ctrl.FindControl("hdFooterAdmChildBdNo"), HiddenField)
            hdfooterAdmBedNo.Value = txtAdmBed.Text

            Dim hdfooterRoomTypeName As HiddenField = CType(ctrl.FindControl("hdfooterRoomTypeName"), HiddenField)
            hdfooterRoomTypeName.Value = txtAdmRoomType.Text

            Dim hdfooterRoomTypeCode As HiddenField = CType(ctrl.FindControl("hdfooterRoomTypeCode"), HiddenField)
            hdfooterRoomTypeCode.Value = hdnAdmRoomType.Value

            Dim hdfooterRcCode As HiddenField = CType(ctrl.FindControl("hdfooterRcCode"), HiddenField)
            hdfooterRcCode.Value = hdnAdmRcCode.Value

            Dim hdfooterAdmDoctorName As HiddenField = CType(ctrl.FindControl("hdfooterAdmDoctorName"), HiddenField)
            hdfooterAdmDoctorName.Value = txtAdmDoctor.Text


            Dim hdfooterAdmTypeName As HiddenField = CType(ctrl.FindControl("hdfooterAdmissionTypeName"), HiddenField)
            hdfooterAdmTypeName.Value = txtAdmType.Text

            Dim hdfooterAdmReasonName As HiddenField = CType(ctrl.FindControl("hdfooterAdmissionReasonName"), HiddenField)
            hdfooterAdmReasonName.Value = txtAdmReason.Text

            Dim hdfooterAdmStatus As HiddenField = CType(ctrl.FindControl("hdfooterAdmStatus"), HiddenField)
            ' This is the same "T" that btnSave_Click tests on each row's hdAdmStatus before
            ' running the OP-module admission checks.
            hdfooterAdmStatus.Value = "T"

            Dim hdfooteradmissiondate As HiddenField = CType(ctrl.FindControl("hdFooteradmissiondate"), HiddenField)
            hdfooteradmissiondate.Value = txtAdmissionDate.Text
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, String.Empty, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' CallFrom "NS" is checked first and wins over Module. CA and OP both reach the search page
    ''' with From=CA. Any other module opens the search page with no parameters.
    ''' </summary>
    Protected Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If Request("CallFrom") = "NS" Then
            Response.Redirect("BirthEntrySearch.aspx?From=NS&Module=NS")
        ElseIf Request("Module") = "IP" Then
            Response.Redirect("BirthEntrySearch.aspx?From=IP")
        ElseIf Request("Module") = "CA" Or Request("Module") = "OP" Then
            Response.Redirect("BirthEntrySearch.aspx?From=CA")
        Else
            Response.Redirect("BirthEntrySearch.aspx")
        End If
    End Sub

End Class
