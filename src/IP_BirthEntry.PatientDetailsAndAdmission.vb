Imports System.Web.Services
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Domain
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.HttpContext
Imports System.Reflection


Partial Public Class IP_BirthEntry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' This handler changes no data. It only raises a client-side confirmation dialog titled
    ''' 'Cancel Confirmation'. Page_Load enables the Cancel button only when a saved record was
    ''' opened by SlNo.
    ''' </summary>
    Protected Sub BtnCancel_ServerClick(sender As Object, e As EventArgs) Handles BtnCancel.ServerClick
        _genFunc.RunScript(Me, "UserMsgBox('Do you want to delete ?','Cancel Confirmation')", False)
    End Sub

    ''' <summary>
    ''' Validates the typed patient number against four rules in order: the patient exists, is not
    ''' "M", is at least 18, and has a blank-status admission on the page date. It then fills the
    ''' mother's address, identity, bed and room fields and the hidden codes that btnSave_Click
    ''' later reads. Each failed rule shows a warning, clears the patient number, refocuses it and
    ''' returns. Fields filled by an earlier load are left as they were. Exceptions are only logged,
    ''' so the user sees no message.
    ''' </summary>
    Private Sub LoadDetails()

        Try

            Dim regdate As String
            Dim patientNo As String
            Dim dtPatdetails, dtDetails As New DataTable
            Dim objipadm As New IPAdmissionBLL
            ' lblDate holds today's date as dd/MM/yyyy from Page_Load. It is the date the valid IP
            ' number is looked up for.
            regdate = lblDate.Text
            patientNo = txtPatientNo.Text

            Dim pbl As New PatientBLL
            ' The normalised number is written back, so the box and every later lookup use the
            ' converted form rather than what was typed.
            patientNo = pbl.PatientNumberConvert(patientNo.Trim())
            txtPatientNo.Text = patientNo
            dtDetails = objipadm.GetPatient(patientNo)
            If dtDetails.Rows.Count > 0 Then
                ' Only a value of exactly "M" is rejected. Any other sex value, including blank,
                ' passes this check.
                Dim patient_sex As String = dtDetails.Rows(0).Item("ptc_sex").ToString()
                If patient_sex = "M" Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Please select a female patient');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    Return
                End If
                ' CDbl throws on a blank or non-numeric age, which sends control to the Catch with
                ' nothing filled and no warning. An age of 17.9 is rejected and 18 passes.
                Dim patient_age As Double = CDbl(dtDetails.Rows(0).Item("PTN_YEARAGE").ToString())
                If patient_age < 18 Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Patients age is below 18');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    Return
                End If


                ' The patient's admission is resolved for the page date first, and the detail row
                ' is then fetched by that IP number rather than by patient number.
                Dim validip As String = objipadm.GetValidIpNo(patientNo, regdate)
                dtPatdetails = objipadm.GetPatientDetail(validip)

                If dtPatdetails.Rows.Count = 0 Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Patient is not admitted');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    Return
                End If
                ' Only a blank IPC_STATUS counts as a current admission. Any non-blank status gets
                ' the same 'not admitted' warning as a missing row.
                Dim ipcStatus As String = dtPatdetails.Rows(0).Item("IPC_STATUS").ToString().Trim()

                If ipcStatus <> "" Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Patient is not admitted');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    Return
                End If

                txtAddress1.Text = dtPatdetails.Rows(0).Item("PTC_LOADD1").ToString()
                txtAddress2.Text = dtPatdetails.Rows(0).Item("PTC_LOADD2").ToString()
                txtAddress3.Text = dtPatdetails.Rows(0).Item("PTC_LOADD3").ToString()
                txtAddress4.Text = dtPatdetails.Rows(0).Item("PTC_LOADD4").ToString()
                ' BDC_NO and BD_CODE are also copied into the admission bed fields below. Save
                ' sends hdnBdCode for the mother, while btnAdmSave_Click sends hdnBedCode for a
                ' child, so a child's bed starts as the mother's until it is changed.
                txtBed.Text = dtPatdetails.Rows(0).Item("BDC_NO").ToString()
                txtName.Text = dtPatdetails.Rows(0).Item("PTC_PTNAME").ToString()
                txtAge.Text = dtPatdetails.Rows(0).Item("ptn_yearage").ToString()
                txtId.Text = dtPatdetails.Rows(0).Item("IDC_DESC").ToString()
                hdnIdCode.Value = dtPatdetails.Rows(0).Item("ID_CODE").ToString()
                hdnPtcMobile.Value = dtPatdetails.Rows(0).Item("PTC_MOBILE").ToString()
                txtIdNumber.Text = dtPatdetails.Rows(0).Item("IPC_IDNUMBER").ToString()
                ' The mother's IP number is kept here and becomes PatIpno on the saved record.
                hdnMotherIpNo.Value = dtPatdetails.Rows(0).Item("IP_NO").ToString()
                hdnRl_code.Value = dtPatdetails.Rows(0).Item("RL_CODE").ToString()
                hdnPt_Code.Value = dtPatdetails.Rows(0).Item("PT_CODE").ToString()
                hdnRgCode.Value = dtPatdetails.Rows(0).Item("RG_CODE").ToString()
                hdnPtc_type.Value = dtPatdetails.Rows(0).Item("PTC_TYPE").ToString()
                hdnBdCode.Value = dtPatdetails.Rows(0).Item("BD_CODE").ToString()

                txtAdmRoomType.Text = dtPatdetails.Rows(0).Item("RTC_DESC").ToString()
                hdnAdmRoomType.Value = dtPatdetails.Rows(0).Item("RT_CODE").ToString()
                hdnAdmRcCode.Value = dtPatdetails.Rows(0).Item("RC_CODE").ToString()
                txtAdmBed.Text = dtPatdetails.Rows(0).Item("BDC_NO").ToString()
                hdnBedCode.Value = dtPatdetails.Rows(0).Item("BD_CODE").ToString()
                ' The admit date is set only when present. It includes a 12-hour time with AM/PM,
                ' unlike the day-only dates elsewhere on the page.
                If Not IsDBNull(dtPatdetails.Rows(0).Item("IPD_DATE")) Then
                    hdnAdmitDate.Value = _genFunc.GetDateString(CDate(dtPatdetails.Rows(0).Item("IPD_DATE")), "dd/MM/yyyy hh:mm:ss tt")
                End If
                ' The Advance button is enabled only after every check above has passed.
                btnAdvance.Enabled = True
            Else
                _genFunc.RunScript(Me, "ShowError('Warning','Patient not found');", False)
                txtPatientNo.Text = ""
                txtPatientNo.Focus()
                Return
            End If

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' A patient number is required. The parent frame's calling div is resized for the advance page
    ''' before redirecting to it, with from=BE and the trimmed patient number.
    ''' </summary>
    Protected Sub btnAdvance_Click(sender As Object, e As EventArgs) Handles btnAdvance.Click
        If txtPatientNo.Text = "" Then
            _genFunc.RunScript(Me, "ShowError('Warning','Please enter patient number');", False)
            txtPatientNo.Focus()
        Else
            _genFunc.RunScript(Me, "window.parent.$('#CallingPageDiv').css({ width: 1500 + 'px', height: 500 + 'px', padding: '0px' });", False)
            Response.Redirect("IPAdvance.aspx?from=BE&ptno=" & txtPatientNo.Text.Trim())
        End If

    End Sub

    ''' <summary>
    ''' This is shared, so it cannot reach page controls and creates its own GenFunction for
    ''' logging. It needs the keys "slno" and "ipno": a missing key throws and the method returns
    ''' Nothing. No matching row returns an empty dictionary. Ip_No echoes the input rather than a
    ''' table value. The client reads the result by these exact key names, including
    ''' "AdmRmTypeOode".
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetChildAdmissionDetails(paramData As System.Collections.Generic.Dictionary(Of String, String)) As System.Collections.Generic.Dictionary(Of String, String)

        Dim admnDataTable As New DataTable
        Dim admn As New IPAdmissionDAL
        Dim _returndatacollection As New Dictionary(Of String, String)
        Dim ipno As String = ""
        Dim slno As String = ""
        Dim _genFunc As New GenFunction

        Try
            slno = paramData("slno")
            ipno = paramData("ipno")

            admnDataTable = admn.loadChildAdmDetails(slno, ipno)

            If admnDataTable.Rows.Count > 0 Then

                _returndatacollection.Add("Ip_No", ipno)
                _returndatacollection.Add("Doc_Name", admnDataTable.Rows(0)("DOC_NAME").ToString())
                _returndatacollection.Add("Do_Code", admnDataTable.Rows(0)("AdmDoctor").ToString())
                _returndatacollection.Add("Adm_Type", admnDataTable.Rows(0)("ADC_DESCRIPTION").ToString())
                _returndatacollection.Add("Admtype_Code", admnDataTable.Rows(0)("AdmissionType").ToString())
                _returndatacollection.Add("BedNo", admnDataTable.Rows(0)("BDC_NO").ToString())
                _returndatacollection.Add("Bed_Code", admnDataTable.Rows(0)("BD_CODE").ToString())
                _returndatacollection.Add("Adm_Reasn", admnDataTable.Rows(0)("RSC_DESC").ToString())
                _returndatacollection.Add("Admresn_Code", admnDataTable.Rows(0)("RS_CODE").ToString())
                _returndatacollection.Add("Diagnosis", admnDataTable.Rows(0)("IPC_DIAGNOSIS").ToString())
                _returndatacollection.Add("AdmRmtype", admnDataTable.Rows(0)("RTC_ALIAS").ToString())
                _returndatacollection.Add("AdmRmTypeOode", admnDataTable.Rows(0)("RMC_RTCODE").ToString())
                _returndatacollection.Add("AdmRc_Code", admnDataTable.Rows(0)("RC_CODE").ToString())

            End If

            Return _returndatacollection

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the lookup has no row or a blank DESCR. A non-blank message is shown to
    ''' the user, the patient number and form are cleared, and False is returned. Any exception also
    ''' returns False, which treats the patient as blocked.
    ''' </summary>
    Private Function CheckBlockPatient(ByVal PatientNo As String) As Boolean
        Dim blPat As New MRDPatientLinkingBLL
        Dim dtChk As New DataTable
        Dim msg As String = ""
        Try
            dtChk = blPat.CheckPatientMessage(PatientNo)
            If dtChk.Rows.Count > 0 Then
                msg = dtChk.Rows(0).Item("DESCR").ToString
                If msg <> "" Then
                    ' The message is JavaScript-encoded so quotes in DESCR cannot break the script
                    ' string.
                    _genFunc.RunScript(Me, "ShowError('Warning() ','" & HttpUtility.JavaScriptStringEncode(msg) & "');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    clearValues()
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function


End Class
