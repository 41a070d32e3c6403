' Handles two events of the birth entry page: commands from the still-birth repeater and the
' patient search button. The still-birth grid keeps no server-side table between postbacks. Each
' command rebuilds a DataTable from the hidden fields in the repeater items and from the footer
' inputs, then rebinds the repeater. The number of still births allowed is the confinement count
' minus the live-birth count, both read from text boxes. The patient search normalises the number
' and checks blocking, sex, age and admission before it fills the patient fields. Both handlers
' catch every exception and pass it to _genFunc.AddToLogFile, so this code shows the user no error
' message.
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Web.HttpContext
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core.Commons
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class IP_BirthEntry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs the AddRow, Edit, Delete and Clear commands. The hidden field hdRptStillBirthEdit links
    ''' Edit to AddRow: Edit sets it to "E" and loads a row into the footer. The next AddRow then
    ''' overwrites that row instead of appending a new one, and resets the flag to "0".
    ''' </summary>
    Protected Sub rptStillBirth_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptStillBirth.ItemCommand
        Try
            Dim dtTStillBirth As New DataTable
            Dim drStillBirth As DataRow
            ' bUpdateFlag holds only 0 or 1. It is set to 1 when AddRow updates an existing row.
            Dim bUpdateFlag, iRowCount, iDifference, iConfinement, iLiveBirth As Integer
            iRowCount = 0
            bUpdateFlag = 0
            ' The columns are added without a type, so every column is a String column, including
            ' Slno.
            dtTStillBirth.Columns.Add("Slno")
            dtTStillBirth.Columns.Add("BRD_DATE")
            dtTStillBirth.Columns.Add("Sex")
            dtTStillBirth.Columns.Add("CauseOfDeath")
            dtTStillBirth.Columns.Add("DeathEntered")
            dtTStillBirth.Columns.Add("Category")
            dtTStillBirth.Columns.Add("CategoryCode")
            dtTStillBirth.Columns.Add("IcdCodes")
            dtTStillBirth.Columns.Add("IcdCodesCode")
            dtTStillBirth.Columns.Add("DoctorCode")
            ' Convert.ToInt32 throws on empty or non-numeric text. That throw ends the handler in
            ' the Catch block, so no command runs and the grid is left as posted. For example,
            ' confinements 3 and live births 1 give iDifference 2.
            iConfinement = Convert.ToInt32(txtConfinement.Text)
            iLiveBirth = Convert.ToInt32(txtLiveBirth.Text)
            iDifference = iConfinement - iLiveBirth
            If (e.CommandName = "AddRow") Then
                With rptStillBirth
                    ' Items are renumbered 1, 2, 3… in display order, so Slno is a row position,
                    ' not a stable key.
                    For intRowCount As Integer = 0 To rptStillBirth.Items.Count - 1
                        drStillBirth = dtTStillBirth.NewRow
                        iRowCount = iRowCount + 1
                        drStillBirth.Item("Slno") = iRowCount
                        drStillBirth.Item("BRD_DATE") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthDate"), HiddenField).Value
                        drStillBirth.Item("Sex") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthSex"), HiddenField).Value
                        drStillBirth.Item("CauseOfDeath") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthCause"), HiddenField).Value
                        drStillBirth.Item("DeathEntered") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthDeathEntered"), HiddenField).Value
                        drStillBirth.Item("Category") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthCategory"), HiddenField).Value
                        drStillBirth.Item("CategoryCode") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthCategoryCode"), HiddenField).Value
                        drStillBirth.Item("IcdCodes") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthIcdCode"), HiddenField).Value
                        drStillBirth.Item("IcdCodesCode") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthIcdCodeCode"), HiddenField).Value
                        drStillBirth.Item("DoctorCode") = DirectCast(.Items(intRowCount).FindControl("hdnSBdocode"), HiddenField).Value
                        dtTStillBirth.Rows.Add(drStillBirth)
                    Next
                End With
                ' The footer item is the last child control of the repeater. The footer inputs are
                ' searched under its first child control.
                With rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).Controls(0)
                    drStillBirth = dtTStillBirth.NewRow
                    iRowCount = iRowCount + 1
                    ' The update path is taken only when the flag is "E" and the footer Slno
                    ' matches a row. Slno is a String column, so the match is a string comparison.
                    ' For example, footer Slno "2" with flag "E" rewrites row 2 and the row count
                    ' stays the same. If the flag is "E" but nothing matches, the footer is
                    ' appended as row n+1.
                    If Not (dtTStillBirth.Select("Slno='" & (DirectCast(.FindControl("txtFooterSlno"), TextBox).Text) & "'").Count = 0) And (hdRptStillBirthEdit.Value = "E") Then
                        hdRptStillBirthEdit.Value = "0"
                        bUpdateFlag = 1
                        ' Select returns the DataRow that is already in the table, so the
                        ' assignments below change that row in place.
                        drStillBirth = dtTStillBirth.Select("Slno='" & (DirectCast(.FindControl("txtFooterSlno"), TextBox).Text) & "'").FirstOrDefault
                    Else
                        drStillBirth.Item("Slno") = iRowCount
                    End If
                    drStillBirth.Item("BRD_DATE") = DirectCast(.FindControl("txtSBDate"), HtmlInputText).Value
                    drStillBirth.Item("Sex") = DirectCast(.FindControl("txtSBGender"), TextBox).Text
                    drStillBirth.Item("CauseOfDeath") = DirectCast(.FindControl("txtSBCauseOfDeath"), TextBox).Text
                    drStillBirth.Item("DeathEntered") = DirectCast(.FindControl("txtSBDeathEntrd"), TextBox).Text
                    drStillBirth.Item("Category") = DirectCast(.FindControl("txtSBicdCategory"), TextBox).Text
                    drStillBirth.Item("CategoryCode") = DirectCast(.FindControl("hdSBIcdCategory"), HtmlInputHidden).Value
                    drStillBirth.Item("IcdCodes") = DirectCast(.FindControl("txtSBicdCode"), TextBox).Text
                    drStillBirth.Item("IcdCodesCode") = DirectCast(.FindControl("hdSBicdCode"), HtmlInputHidden).Value
                    drStillBirth.Item("DoctorCode") = DirectCast(.FindControl("hdfooterDoctorCode"), HtmlInputHidden).Value
                    ' An updated row already belongs to the table, so adding it again would throw.
                    If bUpdateFlag <> 1 Then
                        dtTStillBirth.Rows.Add(drStillBirth)
                    End If
                End With
                ' The count includes the footer row that was just added. For example, with a limit
                ' of 2 and 2 rows shown, adding a third gives 3 > 2: a warning is shown, the
                ' footer is reset, and there is no rebind, so the repeater keeps its previous
                ' items. An edit does not raise the count and so passes at the limit. A limit of 0
                ' or less rejects every add.
                If dtTStillBirth.Rows.Count > iDifference Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Still birth count already reached.');", False)
                    With rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).Controls(0)
                        ' The format "dd/MM/yyyy hh:mm:ss tt" with the invariant culture gives a
                        ' 12-hour time with AM/PM.
                        DirectCast(.FindControl("txtSBDate"), HtmlInputText).Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                        DirectCast(.FindControl("txtSBGender"), TextBox).Text = ""
                        DirectCast(.FindControl("txtSBCauseOfDeath"), TextBox).Text = ""
                        DirectCast(.FindControl("txtSBDeathEntrd"), TextBox).Text = ""
                        DirectCast(.FindControl("txtSBicdCategory"), TextBox).Text = ""
                        DirectCast(.FindControl("hdSBIcdCategory"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("txtSBicdCode"), TextBox).Text = ""
                        DirectCast(.FindControl("hdSBicdCode"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("hdfooterDoctorCode"), HtmlInputHidden).Value = ""
                    End With
                Else
                    ' DataBind recreates the items and the footer, so the footer date has to be
                    ' set again afterwards.
                    dtTStillBirth.AcceptChanges()
                    rptStillBirth.DataSource = dtTStillBirth
                    rptStillBirth.DataBind()
                End If
                ' Runs on both branches. After a rebind this fills the new footer's date; on the
                ' warning branch it writes the same kind of value again.
                DirectCast(rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).Controls(0).FindControl("txtSBDate"), HtmlInputText).Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            End If
            ' Edit copies the chosen item's hidden values into the footer inputs. It matches the
            ' item by the Slno kept in hdStillBirthSlNo against the command argument. The repeater
            ' itself is not rebound.
            If (e.CommandName = "Edit") Then
                hdRptStillBirthEdit.Value = "E"
                With rptStillBirth
                    dtTStillBirth.Clear()
                    For intRowCount As Integer = 0 To rptStillBirth.Items.Count - 1
                        If e.CommandArgument = DirectCast(.Items(intRowCount).FindControl("hdStillBirthSlNo"), HiddenField).Value Then
                            With rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).Controls(0)
                                DirectCast(.FindControl("txtFooterSlno"), TextBox).Text = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthSlNo"), HiddenField).Value
                                DirectCast(.FindControl("txtSBDate"), HtmlInputText).Value = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthDate"), HiddenField).Value
                                DirectCast(.FindControl("txtSBGender"), TextBox).Text = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthSex"), HiddenField).Value
                                DirectCast(.FindControl("txtSBCauseOfDeath"), TextBox).Text = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthCause"), HiddenField).Value
                                DirectCast(.FindControl("txtSBDeathEntrd"), TextBox).Text = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthDeathEntered"), HiddenField).Value
                                DirectCast(.FindControl("txtSBicdCategory"), TextBox).Text = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthCategory"), HiddenField).Value
                                DirectCast(.FindControl("txtSBicdCode"), TextBox).Text = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthIcdCode"), HiddenField).Value
                                DirectCast(.FindControl("hdSBIcdCategory"), HtmlInputHidden).Value = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthCategoryCode"), HiddenField).Value
                                DirectCast(.FindControl("hdSBicdCode"), HtmlInputHidden).Value = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdStillBirthIcdCodeCode"), HiddenField).Value
                                DirectCast(.FindControl("hdfooterDoctorCode"), HtmlInputHidden).Value = DirectCast(rptStillBirth.Items(intRowCount).FindControl("hdnSBdocode"), HiddenField).Value
                            End With
                        End If
                    Next
                End With
                ' The footer row may have been hidden by Clear at the limit, so Edit makes it
                ' visible again for the values to be changed.
                DirectCast(rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).FindControl("StillBirthFooterRow"), HtmlTableRow).Visible = True
            End If
            ' Delete rebuilds the table without the item whose Slno matches and renumbers the
            ' rest. For example, deleting 2 from rows 1, 2, 3 leaves 1, 2, and the former row 3
            ' becomes row 2.
            If e.CommandName = "Delete" Then
                With rptStillBirth
                    dtTStillBirth.Clear()
                    For intRowCount As Integer = 0 To rptStillBirth.Items.Count - 1
                        If Not (e.CommandArgument = DirectCast(.Items(intRowCount).FindControl("hdStillBirthSlNo"), HiddenField).Value) Then
                            drStillBirth = dtTStillBirth.NewRow
                            iRowCount = iRowCount + 1
                            drStillBirth.Item("Slno") = iRowCount
                            drStillBirth.Item("BRD_DATE") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthDate"), HiddenField).Value
                            drStillBirth.Item("Sex") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthSex"), HiddenField).Value
                            drStillBirth.Item("CauseOfDeath") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthCause"), HiddenField).Value
                            drStillBirth.Item("DeathEntered") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthDeathEntered"), HiddenField).Value
                            drStillBirth.Item("Category") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthCategory"), HiddenField).Value
                            drStillBirth.Item("IcdCodes") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthIcdCode"), HiddenField).Value
                            drStillBirth.Item("CategoryCode") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthCategoryCode"), HiddenField).Value
                            drStillBirth.Item("IcdCodesCode") = DirectCast(.Items(intRowCount).FindControl("hdStillBirthIcdCodeCode"), HiddenField).Value
                            drStillBirth.Item("DoctorCode") = DirectCast(.Items(intRowCount).FindControl("hdnSBdocode"), HiddenField).Value
                            dtTStillBirth.Rows.Add(drStillBirth)
                        End If
                    Next
                    dtTStillBirth.AcceptChanges()
                    rptStillBirth.DataSource = dtTStillBirth
                    rptStillBirth.DataBind()
                End With
                DirectCast(rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).Controls(0).FindControl("txtSBDate"), HtmlInputText).Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            End If
            ' Clear blanks the footer inputs but leaves the date as it is.
            If e.CommandName = "Clear" Then
                With rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).Controls(0)
                    DirectCast(.FindControl("txtFooterSlno"), TextBox).Text = ""
                    DirectCast(.FindControl("txtSBGender"), TextBox).Text = ""
                    DirectCast(.FindControl("txtSBCauseOfDeath"), TextBox).Text = ""
                    DirectCast(.FindControl("txtSBDeathEntrd"), TextBox).Text = ""
                    DirectCast(.FindControl("txtSBicdCategory"), TextBox).Text = ""
                    DirectCast(.FindControl("txtSBicdCode"), TextBox).Text = ""
                    DirectCast(.FindControl("hdSBIcdCategory"), HtmlInputHidden).Value = ""
                    DirectCast(.FindControl("hdSBicdCode"), HtmlInputHidden).Value = ""
                    DirectCast(.FindControl("hdfooterDoctorCode"), HtmlInputHidden).Value = ""
                End With
                ' The check is an exact equality with iDifference. When the grid already holds
                ' that many items, the footer row is hidden so that no more entries can be made.
                If rptStillBirth.Items.Count = iDifference Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Still birth count already reached.');", False)
                    DirectCast(rptStillBirth.Controls(rptStillBirth.Controls.Count - 1).FindControl("StillBirthFooterRow"), HtmlTableRow).Visible = False
                End If
            End If
            ' Runs after any command that did not throw, and keeps the still-birth section
            ' displayed after the postback.
            _genFunc.RunScript(Me, "$('#dvStillBirth').css('display', 'block');", True)
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a patient and fills the form. The checks run in order — block status, found, sex,
    ''' age, admission — and each failure ends the search. Every shown failure blanks and focuses
    ''' the patient number box.
    ''' </summary>
    Protected Sub btnSearchPatient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchPatient.Click
        Try
            Dim dt As New DataTable
            Dim dtPatient As New DataTable
            Dim oIPAdmissionBLL As New IPAdmissionBLL
            Dim sDate As String = lblDate.Text
            Dim sPatientNo As String = txtPatientNo.Text
            Dim ipNo As String
            Dim _patientNotBlocked As Boolean = False

            ' The converted number is written back to the box so the user sees the form that was
            ' actually searched.
            sPatientNo = (New PatientBLL).PatientNumberConvert(sPatientNo.Trim)
            txtPatientNo.Text = sPatientNo

            ' A False result ends the search here; this handler shows no message and changes no
            ' fields.
            _patientNotBlocked = CheckBlockPatient(sPatientNo)
            If _patientNotBlocked = False Then
                Exit Sub
            End If

            dt = oIPAdmissionBLL.GetPatient(sPatientNo)

            If dt.Rows.Count > 0 Then
                ' Only the exact value "M" is rejected; any other sex code passes.
                If dt.Rows(0)("ptc_sex").ToString = "M" Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Please select a female patient');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    Exit Sub
                End If
                ' The age string is compared with the number 18 through implicit conversion. For
                ' example, "17" gives 17 < 18, which shows the warning. A blank or non-numeric age
                ' throws and is logged, which ends the search.
                If dt.Rows(0)("PTN_YEARAGE").ToString < 18 Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Patients age is below 18');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    Exit Sub
                End If
                ' The CA and OP modules read outpatient details by patient number. Other modules
                ' first find the valid IP number for the patient on the date shown in lblDate,
                ' then load that admission's details.
                If Request("Module") = "CA" Or Request("Module") = "OP" Then
                    dtPatient = oIPAdmissionBLL.GetPatientOPDetails(sPatientNo)
                Else
                    ipNo = oIPAdmissionBLL.GetValidIpNo(sPatientNo, sDate)
                    dtPatient = oIPAdmissionBLL.GetPatientDetail(ipNo)
                End If

                ' The admission check applies only to the inpatient path. No row, or any non-blank
                ' IPC_STATUS, counts as not admitted.
                If Not Request("Module") = "CA" And Not Request("Module") = "OP" Then
                    If dtPatient.Rows.Count = 0 Then
                        _genFunc.RunScript(Me, "ShowError('Warning','Patient is not admitted');", False)
                        txtPatientNo.Text = ""
                        txtPatientNo.Focus()
                        Exit Sub
                    Else
                        Dim strIPC_STATUS As String
                        strIPC_STATUS = dtPatient.Rows(0)("IPC_STATUS").ToString.Trim
                        If strIPC_STATUS <> "" Then
                            _genFunc.RunScript(Me, "ShowError('Warning','Patient is not admitted');", False)
                            txtPatientNo.Text = ""
                            txtPatientNo.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' These fields are filled on both paths, so both result tables must supply these
                ' columns. On the CA/OP path no row count is checked, so an empty result throws
                ' here and is only logged.
                txtAddress1.Text = dtPatient.Rows(0)("PTC_LOADD1").ToString()
                txtAddress2.Text = dtPatient.Rows(0)("PTC_LOADD2").ToString()
                txtAddress3.Text = dtPatient.Rows(0)("PTC_LOADD3").ToString()
                txtAddress4.Text = dtPatient.Rows(0)("PTC_LOADD4").ToString()

                txtName.Text = dtPatient.Rows(0)("PTC_PTNAME").ToString()
                txtAge.Text = dtPatient.Rows(0)("ptn_yearage").ToString()

                hdnPtcMobile.Value = dtPatient.Rows(0)("PTC_MOBILE").ToString()
                hdnPt_Code.Value = dtPatient.Rows(0)("PT_CODE").ToString()
                hdnPtc_type.Value = dtPatient.Rows(0)("PTC_TYPE").ToString()
                txtdoctor.Text = dtPatient.Rows(0)("DOC_NAME").ToString()

                ' Inpatient-only fields: bed, ID, the mother's IP number, and the room and bed
                ' codes. BDC_NO and BD_CODE each fill two controls.
                If Not Request("Module") = "CA" And Not Request("Module") = "OP" Then
                    txtBed.Text = dtPatient.Rows(0)("BDC_NO").ToString()
                    txtId.Text = dtPatient.Rows(0)("IDC_DESC").ToString()
                    hdnIdCode.Value = dtPatient.Rows(0)("ID_CODE").ToString()
                    txtIdNumber.Text = dtPatient.Rows(0)("IPC_IDNUMBER").ToString()
                    hdnMotherIpNo.Value = dtPatient.Rows(0)("IP_NO").ToString()
                    hdnRl_code.Value = dtPatient.Rows(0)("RL_CODE").ToString()
                    hdnRgCode.Value = dtPatient.Rows(0)("RG_CODE").ToString()
                    hdnBdCode.Value = dtPatient.Rows(0)("BD_CODE").ToString()

                    txtAdmRoomType.Text = dtPatient.Rows(0)("RTC_DESC").ToString()
                    hdnAdmRoomType.Value = dtPatient.Rows(0)("RT_CODE").ToString()
                    hdnAdmRcCode.Value = dtPatient.Rows(0)("RC_CODE").ToString()
                    txtAdmBed.Text = dtPatient.Rows(0)("BDC_NO").ToString()
                    hdnBedCode.Value = dtPatient.Rows(0)("BD_CODE").ToString()
                    ' When IPD_DATE is null, hdnAdmitDate keeps whatever value it already held.
                    If Not IsDBNull(dtPatient.Rows(0)("IPD_DATE")) Then
                        hdnAdmitDate.Value = _genFunc.GetDateString(dtPatient.Rows(0)("IPD_DATE"), "dd/MM/yyyy hh:mm:ss tt")
                    End If
                End If

                ' btnAdvance is enabled only after every check has passed and the fields are
                ' filled.
                btnAdvance.Enabled = True
            Else
                ' Reached when GetPatient returns no rows for the converted number.
                _genFunc.RunScript(Me, "ShowError('Warning','Patient not found');", False)
                txtPatientNo.Text = ""
                txtPatientNo.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            ' Fields filled before an exception stay filled, and btnAdvance is not enabled by this
            ' call.
            _genFunc.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
