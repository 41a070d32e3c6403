' Loads, clears and deletes a birth entry on this page, and switches the child-details repeater's
' footer entry row on and off. LoadSearch reads the mother's birth record by serial number, either
' the outpatient or the inpatient version depending on the PtIpOpStatus request value. It fills
' the header fields and binds the child, doctor and still-birth repeaters with their row buttons
' locked. clearValues binds empty tables so the repeaters still render their footers, then
' disables the footer inputs. btnLoadNewPatientdetails_Click and btnCheckPtno_Click turn the
' footer on again, and btnDisableRptrControls_Click turns it off. BtnDelete_Click cancels the
' entry named in hidSlno unless a child row shows an admission.
Imports System.Data
Imports System.Web
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class IP_BirthEntry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Everything happens through side effects on page controls. Any exception is logged and
    ''' swallowed, so the page renders with whatever had been filled before the failure.
    ''' </summary>
    Public Function LoadSearch(ByVal slNo As String)
        Dim _dtParam As New DataTable
        Dim _ipAdmissionBll As New IPAdmissionBLL
        Try
            ' Only the exact value "OP" selects the outpatient loader. Any other value, including
            ' a missing one, goes to the inpatient loader with the IpNo request value.
            If Request("PtIpOpStatus") = "OP" Then
                _dtParam = _ipAdmissionBll.loadBirthPatientOPDetails(slNo)
            Else
                Dim ipno = Request("IpNo")
                _dtParam = _ipAdmissionBll.loadBirthPatientDetails(slNo, ipno)
            End If
            ' Only the first row is read. With no rows the header fields keep their earlier
            ' values, but the three repeaters below are still rebound for slNo.
            If _dtParam.Rows.Count > 0 Then
                hidSlno.Value = slNo
                lblDate.Text = _dtParam.Rows(0).Item("DRD_DATE").ToString()
                txtPatientNo.Text = _dtParam.Rows(0).Item("PT_NO").ToString()
                txtName.Text = _dtParam.Rows(0).Item("PTC_PTNAME").ToString()
                txtAddress1.Text = _dtParam.Rows(0).Item("PTC_LOADD1").ToString()
                txtAddress2.Text = _dtParam.Rows(0).Item("PTC_LOADD2").ToString()
                txtAddress3.Text = _dtParam.Rows(0).Item("PTC_LOADD3").ToString()
                txtAddress4.Text = _dtParam.Rows(0).Item("PTC_LOADD4").ToString()
                txtAge.Text = _dtParam.Rows(0).Item("BRN_AGE").ToString()
                txtdoctor.Text = _dtParam.Rows(0).Item("DOC_NAME").ToString()

                ' This needs the exact value "IP", so a missing or unknown status uses the
                ' inpatient loader but skips the bed, ID and mother-IP fields.
                If Request("PtIpOpStatus") = "IP" Then
                    txtBed.Text = _dtParam.Rows(0).Item("BDC_NO").ToString()
                    hdnBdCode.Value = _dtParam.Rows(0).Item("bd_code").ToString()
                    hdnIdCode.Value = _dtParam.Rows(0).Item("ID_CODE").ToString()
                    hdnPtc_type.Value = _dtParam.Rows(0).Item("PTC_TYPE").ToString()
                    hdnMotherIpNo.Value = _dtParam.Rows(0).Item("IP_NO").ToString()
                    ' The ID number and ID description overwrite the boxes only when the stored
                    ' value is non-blank, so a blank column leaves any existing text in place.
                    If (_dtParam.Rows(0).Item("IPC_IDNUMBER").ToString() <> "") Then
                        txtIdNumber.Text = _dtParam.Rows(0).Item("IPC_IDNUMBER").ToString()
                    End If
                    If _dtParam.Rows(0).Item("IDC_DESC").ToString() <> "" Then
                        txtId.Text = _dtParam.Rows(0).Item("IDC_DESC").ToString()
                        hdnIdCode.Value = _dtParam.Rows(0).Item("ID_CODE").ToString()
                    End If

                End If

                txtHusband.Text = _dtParam.Rows(0).Item("BRC_HUSBAND").ToString()
                txtInformed.Text = _dtParam.Rows(0).Item("BRC_INFORMEDBY").ToString()
                txtConfinement.Text = _dtParam.Rows(0).Item("BRN_TOTAL").ToString()
                txtLiveBirth.Text = _dtParam.Rows(0).Item("BRN_LIVE").ToString()
                hdnRl_code.Value = _dtParam.Rows(0).Item("RL_CODE").ToString()
                hdnRgCode.Value = _dtParam.Rows(0).Item("RG_CODE").ToString()
                txtRptdDate.Text = _dtParam.Rows(0).Item("BRD_REPORTDT").ToString()
                ' The reported date fills both the visible text box and the txtauthorityinformed
                ' input. clearValues later resets the second to today's date instead of blank.
                txtauthorityinformed.Value = _dtParam.Rows(0).Item("BRD_REPORTDT").ToString()
                ' A stored duration of exactly "0" is shown as blank. For example "0" becomes "",
                ' and "38" stays "38". IIf evaluates both arguments before choosing.
                txtpregduration.Text = IIf(_dtParam.Rows(0).Item("BRN_PREGDURATION").ToString() = "0", "", _dtParam.Rows(0).Item("BRN_PREGDURATION").ToString())
                txtRegNo.Text = _dtParam.Rows(0).Item("BRC_REGNO").ToString()
            End If
            ' The child rows are loaded even when the header query returned nothing.
            Dim _dtChildDetails As DataTable = _ipAdmissionBll.loadChildDetails(slNo)
            rptChildDetails.DataSource = _dtChildDetails
            rptChildDetails.DataBind()
            Dim i As Integer
            ' Saved child rows are shown read-only. The loop covers only data items, so the footer
            ' entry row's buttons are not touched here.
            For i = 0 To rptChildDetails.Items.Count - 1
                DirectCast(rptChildDetails.Items(i).FindControl("ImbtnDeleteRow"), ImageButton).Enabled = False
                DirectCast(rptChildDetails.Items(i).FindControl("ImbtnEditRow"), ImageButton).Enabled = False
            Next
            Dim _dtDoctor As DataTable = _ipAdmissionBll.loadBirthDoctor(slNo)
            rptDOctor.DataSource = _dtDoctor
            rptDOctor.DataBind()
            Dim _dtStillBirth As DataTable = _ipAdmissionBll.loadStillBirth(slNo)
            rptStillBirth.DataSource = _dtStillBirth
            rptStillBirth.DataBind()
            ' With at least one still-birth row, the checkbox is ticked in the browser and
            ' hdstillBirth becomes "Yes". This method leaves hdstillBirth unchanged when there are
            ' none.
            If (rptStillBirth.Items.Count > 0) Then
                _genFunc.RunScript(Me, " $('#chkStillBirth').attr('checked', 'checked');", True)
                hdstillBirth.Value = "Yes"
            End If
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Function

    ''' <summary>
    ''' Returns the form to a blank state with hfMode set to "S". It disables the Advance and Cancel
    ''' buttons and locks the child footer until a mother is loaded.
    ''' </summary>
    Public Sub clearValues()
        btnAdvance.Enabled = False
        ' These columns are added to the page-level _dt. Adding a column name the table already
        ' has throws, so _dt must not yet have them when this runs.
        _dt.Columns.Add("Sl#")
        _dt.Columns.Add("Doctor")
        rptDOctor.DataSource = _dt
        rptDOctor.DataBind()
        BtnCancel.Disabled = True
        hfMode.Value = "S"
        ' Empty tables with named columns are bound so that each repeater still creates its header
        ' and footer while showing no data rows.
        Dim _dtChildDetails As New DataTable
        _dtChildDetails.Columns.Add("Slno")
        _dtChildDetails.Columns.Add("Patient#")
        _dtChildDetails.Columns.Add("Salutation")
        _dtChildDetails.Columns.Add("SalutCode")
        _dtChildDetails.Columns.Add("MotherName")
        _dtChildDetails.Columns.Add("Name")
        _dtChildDetails.Columns.Add("Sex")
        _dtChildDetails.Columns.Add("Date")
        _dtChildDetails.Columns.Add("Type")
        rptChildDetails.DataSource = _dtChildDetails
        rptChildDetails.DataBind()

        ' The footer is the repeater's last child control. FindControl from its first child
        ' resolves names inside the footer item's template.
        With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
            ' The footer inputs are disabled here and only re-enabled by
            ' btnLoadNewPatientdetails_Click or btnCheckPtno_Click. The salutation code is wiped
            ' so no stale code is submitted.
            DirectCast(.FindControl("txtSalutaion"), TextBox).Enabled = False
            DirectCast(.FindControl("hdSalutationCode"), HiddenField).Value = ""
            DirectCast(.FindControl("txtChildMomName"), TextBox).Enabled = False
            DirectCast(.FindControl("txtGender"), TextBox).Enabled = False
            DirectCast(.FindControl("txtChildBdate"), TextBox).Enabled = False
            DirectCast(.FindControl("txtReason"), TextBox).Enabled = False
            DirectCast(.FindControl("ImbtnAdmission"), ImageButton).Enabled = False
            DirectCast(.FindControl("cbAdmisssion"), CheckBox).Enabled = False
            DirectCast(.FindControl("ImbtnFootAddRow"), ImageButton).Enabled = False
            DirectCast(.FindControl("txtdelivery"), TextBox).Enabled = False
            DirectCast(.FindControl("txtdeliverytype"), TextBox).Enabled = False
            DirectCast(.FindControl("cbprimary"), CheckBox).Enabled = False
            DirectCast(.FindControl("txtweight"), TextBox).Enabled = False
            DirectCast(.FindControl("txtapgarscore"), TextBox).Enabled = False
            DirectCast(.FindControl("txtgravida"), TextBox).Enabled = False
            DirectCast(.FindControl("txtpara"), TextBox).Enabled = False
        End With

        Dim _dtStillBirth As New DataTable
        _dtStillBirth.Columns.Add("Slno")
        _dtStillBirth.Columns.Add("Date")
        _dtStillBirth.Columns.Add("Sex")
        _dtStillBirth.Columns.Add("Cause of death")
        _dtStillBirth.Columns.Add("Death entered")
        _dtStillBirth.Columns.Add("Category")
        _dtStillBirth.Columns.Add("IcdCodes")
        rptStillBirth.DataSource = _dtStillBirth
        rptStillBirth.DataBind()

        txtPatientNo.Text = ""
        txtAddress1.Text = ""
        txtAddress2.Text = ""
        txtAddress3.Text = ""
        txtAddress4.Text = ""
        txtBed.Text = ""

        txtName.Text = ""
        txtAge.Text = ""
        hdnMotherIpNo.Value = ""
        txtHusband.Text = ""
        ' Husband, confinement and live-birth boxes are unlocked server-side so a new entry can be
        ' typed.
        txtHusband.ReadOnly = False
        txtInformed.Text = ""
        txtConfinement.Text = ""
        txtConfinement.ReadOnly = False
        txtLiveBirth.Text = ""
        txtLiveBirth.ReadOnly = False
        ' The authority-informed date defaults to today as dd/MM/yyyy, while the reported-date
        ' text box is left empty.
        txtauthorityinformed.Value = _genFunc.GetDateString(System.DateTime.Now, "dd/MM/yyyy")
        txtRptdDate.Text = ""
        hdnRl_code.Value = ""
        hdnPt_Code.Value = ""
        hdnRgCode.Value = ""
        hdnPtc_type.Value = ""
        hdnBdCode.Value = ""
        hidSlno.Value = ""
        txtpregduration.Text = ""
        txtAdmRoomType.Text = ""
        hdnAdmRoomType.Value = ""
        txtAdmBed.Text = ""
        hdnBedCode.Value = ""
        txtId.Text = ""
        txtIdNumber.Text = ""

        txtRegNo.Text = ""

        txtAdmDoctor.Text = ""
        hdnAdmdocode.Value = ""
        txtAdmType.Text = ""
        hdnAdmtypeCode.Value = ""
        txtAdmBed.Text = ""
        hdnBedCode.Value = ""
        txtAdmReason.Text = ""
        hdnAdmreason.Value = ""
        txtDiagnosis.Text = ""
        txtAdmRoomType.Text = ""
        hdnAdmRoomType.Value = ""
        hdnAdmRcCode.Value = ""
        txtdoctor.Text = ""
        ' The focus script moves the cursor to the mother's patient number, which starts the next
        ' search.
        _genFunc.RunScript(Me, "$('#txtPatientNo').focus();", False)

    End Sub
    ''' <summary>
    ''' Maps a one-letter code or a full word to its display word, for example "M" or "Male" to
    ''' "Male". Any other input, including lowercase or blank, matches no branch and returns
    ''' Nothing.
    ''' </summary>
    Protected Function checkGender(ByVal Gender As String) As String

        If Gender = "M" Then
            checkGender = "Male"
        ElseIf Gender = "Male" Then
            checkGender = "Male"
        ElseIf Gender = "F" Then
            checkGender = "Female"
        ElseIf Gender = "Female" Then
            checkGender = "Female"
        ElseIf Gender = "T" Or Gender = "Transgender" Then
            checkGender = "Transgender"
        ElseIf Gender = "O" Or Gender = "Others" Then
            checkGender = "Others"
        End If
    End Function
    ''' <summary>
    ''' Each field is made read-only in the browser through registered jQuery, not through the
    ''' server-side ReadOnly property. The ID number and ID type are explicitly set to readonly
    ''' false so they stay editable.
    ''' </summary>
    Public Sub disablePatientDetails()
        _genFunc.RunScript(Me, "$('#lblDate').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtPatientNo').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtName').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtAddress1').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtAddress2').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtAddress3').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtAddress4').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtAge').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtBed').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtHusband').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtConfinement').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtLiveBirth').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtFooterPatientNo').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtSalutaion').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtGender').attr('readonly', true);", True)
        _genFunc.RunScript(Me, "$('#txtIdNumber').attr('readonly', false);", True)
        _genFunc.RunScript(Me, "$('#txtId').attr('readonly', false);", True)
    End Sub
    ''' <summary>
    ''' Prepares the footer for a new child. It needs a newborn salutation set up for the Session
    ''' HoCode. A missing HoCode makes ToString throw, and the exception is only logged.
    ''' </summary>
    Protected Sub btnLoadNewPatientdetails_Click(sender As Object, e As EventArgs) Handles btnLoadNewPatientdetails.Click
        Try
            Dim _ipAdmissionBll As New IPAdmissionBLL
            Dim _registrationDal As New RegistrationDAL
            Dim _dtBabySalutation As DataTable = _ipAdmissionBll.GetBabySalutation(Session("HoCode").ToString())
            If _dtBabySalutation.Rows.Count > 0 Then
                ' The footer is prefilled with the first salutation row's alias and code and with
                ' the mother's name from txtName, then focus moves to gender.
                With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                    DirectCast(.FindControl("txtSalutaion"), TextBox).Text = _dtBabySalutation.Rows(0).Item("SAC_ALIAS").ToString()
                    DirectCast(.FindControl("hdSalutationCode"), HiddenField).Value = _dtBabySalutation.Rows(0).Item("ipc_newborn_sacode").ToString()
                    DirectCast(.FindControl("txtChildMomName"), TextBox).Text = txtName.Text
                    DirectCast(.FindControl("txtGender"), TextBox).Focus()
                    DirectCast(.FindControl("txtSalutaion"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtChildMomName"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtGender"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtChildBdate"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtReason"), TextBox).Enabled = True
                    DirectCast(.FindControl("ImbtnAdmission"), ImageButton).Enabled = True
                    DirectCast(.FindControl("cbAdmisssion"), CheckBox).Enabled = True
                    DirectCast(.FindControl("ImbtnFootAddRow"), ImageButton).Enabled = True
                    DirectCast(.FindControl("txtdelivery"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtdeliverytype"), TextBox).Enabled = True
                    DirectCast(.FindControl("cbprimary"), CheckBox).Enabled = True
                    DirectCast(.FindControl("txtweight"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtapgarscore"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtgravida"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtpara"), TextBox).Enabled = True

                    ' Each hidden flag equal to "Y" marks its footer box with the Mandatory CSS
                    ' class. Any other value sets an empty class.
                    If hidManApgar.Value = "Y" Then
                        DirectCast(.FindControl("txtapgarscore"), TextBox).Attributes.Add("class", "Mandatory")
                    Else
                        DirectCast(.FindControl("txtapgarscore"), TextBox).Attributes.Add("class", "")
                    End If
                    If hidMANGravida.Value = "Y" Then
                        DirectCast(.FindControl("txtgravida"), TextBox).Attributes.Add("class", "Mandatory")
                    Else
                        DirectCast(.FindControl("txtgravida"), TextBox).Attributes.Add("class", "")
                    End If
                    If hidMANPara.Value = "Y" Then
                        DirectCast(.FindControl("txtpara"), TextBox).Attributes.Add("class", "Mandatory")
                    Else
                        DirectCast(.FindControl("txtpara"), TextBox).Attributes.Add("class", "")
                    End If

                    If hidManDelivery.Value = "Y" Then
                        DirectCast(.FindControl("txtdelivery"), TextBox).Attributes.Add("class", "Mandatory")
                    Else
                        DirectCast(.FindControl("txtdelivery"), TextBox).Attributes.Add("class", "")
                    End If
                    ' Unless hdnrptChildMode is "E", the client-side btLoadNewPatientDetails
                    ' button is clicked after render, which chains into further browser-side
                    ' loading.
                    If hdnrptChildMode.Value <> "E" Then
                        _genFunc.RunScript(Me, "$('#btLoadNewPatientDetails').click();", False)
                    End If

                End With
            Else
                ' Without a configured newborn salutation, the footer stays as it was and the user
                ' is warned.
                _genFunc.RunScript(Me, "ShowError('Warning','Set Newborn child Salutation');", False)
            End If

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Locks the footer further than clearValues does. This also disables the child patient number
    ''' box and the footer Clear button, and wipes the salutation code.
    ''' </summary>
    Protected Sub btnDisableRptrControls_Click(sender As Object, e As EventArgs) Handles btnDisableRptrControls.Click
        Try
            With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Enabled = False
                DirectCast(.FindControl("txtSalutaion"), TextBox).Enabled = False
                DirectCast(.FindControl("hdSalutationCode"), HiddenField).Value = ""
                DirectCast(.FindControl("txtChildMomName"), TextBox).Enabled = False
                DirectCast(.FindControl("txtGender"), TextBox).Enabled = False
                DirectCast(.FindControl("txtChildBdate"), TextBox).Enabled = False
                DirectCast(.FindControl("txtReason"), TextBox).Enabled = False
                DirectCast(.FindControl("ImbtnAdmission"), ImageButton).Enabled = False
                DirectCast(.FindControl("cbAdmisssion"), CheckBox).Enabled = False
                DirectCast(.FindControl("ImbtnFootAddRow"), ImageButton).Enabled = False
                DirectCast(.FindControl("txtdelivery"), TextBox).Enabled = False
                DirectCast(.FindControl("txtdeliverytype"), TextBox).Enabled = False
                DirectCast(.FindControl("cbprimary"), CheckBox).Enabled = False
                DirectCast(.FindControl("txtweight"), TextBox).Enabled = False
                DirectCast(.FindControl("txtapgarscore"), TextBox).Enabled = False
                DirectCast(.FindControl("txtgravida"), TextBox).Enabled = False
                DirectCast(.FindControl("txtpara"), TextBox).Enabled = False
                DirectCast(.FindControl("ImbtnFootClear"), ImageButton).Enabled = False
            End With
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub
    ''' <summary>
    ''' Checks the child patient number typed in the footer. The order is: normalise it, reject the
    ''' mother's own number, reject a patient already recorded as a child, then look the patient up.
    ''' A found patient fills salutation, gender and name, and an age over one triggers a
    ''' confirmation prompt.
    ''' </summary>
    Protected Sub btnCheckPtno_Click(sender As Object, e As EventArgs) Handles btnCheckPtno.Click
        Dim _dtPatient = New DataTable
        Try

            Dim ChildNo As String = ""
            Dim _ipAdmissionBll As New IPAdmissionBLL
            With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                ChildNo = DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Text
            End With
            ChildNo = New PatientBLL().PatientNumberConvert(ChildNo.Trim())

            ' The comparison is an exact string match against the mother's number as it currently
            ' stands in txtPatientNo.
            If ChildNo = txtPatientNo.Text Then
                _genFunc.RunScript(Me, "ShowError('Warning','Child patient ID cannot be same as mother patient ID');", False)
                DirectCast(rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).FindControl("txtFooterPatientNo"), TextBox).Focus()
                With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                    DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Text = ""
                    DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Focus()
                End With
                Exit Sub
            End If
            With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Text = ChildNo
            End With

            ' Any row returned here means the number is already linked as a child. The box is
            ' cleared and the handler stops before the patient lookup.
            _dtPatient = _ipAdmissionBll.GetChildPatient(ChildNo)
            If _dtPatient.Rows.Count > 0 Then


                _genFunc.RunScript(Me, "ShowError('Warning','Child already added');", False)
                With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                    DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Text = ""
                    DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Focus()
                End With
                Exit Sub
            End If
            _dtPatient = _ipAdmissionBll.GetPatient(ChildNo)
            If _dtPatient.Rows.Count > 0 Then


                With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                    DirectCast(.FindControl("txtSalutaion"), TextBox).Enabled = True
                    ' The footer takes the salutation code from the patient record, replacing any
                    ' newborn default set by btnLoadNewPatientdetails_Click.
                    DirectCast(.FindControl("hdSalutationCode"), HiddenField).Value = _dtPatient.Rows(0).Item("sa_code").ToString()
                    DirectCast(.FindControl("txtChildMomName"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtGender"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtChildBdate"), TextBox).Enabled = True
                    DirectCast(.FindControl("txtReason"), TextBox).Enabled = True
                    DirectCast(.FindControl("ImbtnAdmission"), ImageButton).Enabled = True
                    DirectCast(.FindControl("ImbtnFootAddRow"), ImageButton).Enabled = True

                    DirectCast(.FindControl("txtSalutaion"), TextBox).Text = _dtPatient.Rows(0).Item("SAC_ALIAS").ToString()
                    ' Only single-letter sex codes are mapped here. An unrecognised code leaves
                    ' the gender box with whatever it held.
                    If _dtPatient.Rows(0).Item("ptc_sex").ToString() = "F" Then
                        DirectCast(.FindControl("txtGender"), TextBox).Text = "Female"
                    ElseIf _dtPatient.Rows(0).Item("ptc_sex").ToString() = "M" Then
                        DirectCast(.FindControl("txtGender"), TextBox).Text = "Male"
                    ElseIf _dtPatient.Rows(0).Item("ptc_sex").ToString() = "T" Then
                        DirectCast(.FindControl("txtGender"), TextBox).Text = "Transgender"
                    ElseIf _dtPatient.Rows(0).Item("ptc_sex").ToString() = "O" Then
                        DirectCast(.FindControl("txtGender"), TextBox).Text = "Others"
                    End If
                    ' The name box receives the looked-up patient's PTC_PTNAME.
                    DirectCast(.FindControl("txtChildMomName"), TextBox).Text = _dtPatient.Rows(0).Item("PTC_PTNAME").ToString()
                End With
            Else
                _genFunc.RunScript(Me, "ShowError('Warning','Invalid patient number');", False)
                With rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                    DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Text = ""
                    DirectCast(.FindControl("txtFooterPatientNo"), TextBox).Focus()
                End With
            End If

            ' After the invalid-number branch the table is empty, so AndAlso skips the conversion.
            ' An age of 2 prompts and an age of 1 does not. A null age makes Convert.ToInt32
            ' throw, and that is logged.
            If _dtPatient.Rows.Count > 0 AndAlso Convert.ToInt32(_dtPatient.Rows(0).Item("PTN_YEARAGE")) > 1 Then
                _genFunc.RunScript(Me, "UserMesgBox('Child age is greater than 1 years. Do you want to proceed ?' , 'Age Information');", False)
            End If
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the entry in hidSlno only when no child row has an admission. The check stops at the
    ''' first row whose hdnchildadmission is non-blank.
    ''' </summary>
    Protected Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        Try
            Dim _ipAdmissionBll As New IPAdmissionBLL
            Dim childadmitted As Boolean = False
            Dim i As Integer

            For i = 0 To rptChildDetails.Items.Count - 1
                If DirectCast(rptChildDetails.Items(i).FindControl("hdnchildadmission"), HtmlInputHidden).Value.Trim() <> "" Then
                    childadmitted = True
                    Exit For
                End If
            Next
            If childadmitted = True Then
                _genFunc.RunScript(Me, "ShowError('Warning','Cannot delete birth entry, admission found for child');", True)
                BtnDelete.Focus()
                Exit Sub
            End If
            ' A true result from CancelBirthEntry shows success and resets the form. A false
            ' result shows an error and leaves the form as it is.
            If _ipAdmissionBll.CancelBirthEntry(hidSlno.Value) Then

                _genFunc.RunScript(Me, "ShowError('Info','Data deleted successfully');", True)
                clearValues()
            Else
                _genFunc.RunScript(Me, "ShowError('Error','Data cannot be deleted');", True)
                Exit Try
            End If

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' An exception shows the same error message as a false result from CancelBirthEntry,
            ' besides being logged.
            _genFunc.RunScript(Me, "ShowError('Error','Data cannot be deleted');", True)
        End Try
    End Sub

    ''' <summary>
    ''' The navigation script is only registered, so clearValues still runs and its reset page is
    ''' sent before the browser loads BirthEntry.aspx.
    ''' </summary>
    Protected Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        _genFunc.RunScript(Me, "window.location.href = 'BirthEntry.aspx';", False)
        clearValues()

    End Sub
End Class
