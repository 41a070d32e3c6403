Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Partial Class IP_BirthEntry
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    'RptChild
    Protected Sub rptChildDetails_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptChildDetails.ItemCommand
        ' Handles the AddRow, Edit, Delete, Clear and NewAdmission commands from the child grid.
        ' Each command is identified only by CommandName, and the rows are matched by the serial
        ' held in hdSlNo.
        Try
            'rptChildDetails

            Dim dtFinal As DataTable
            ' Reused for three roles in AddRow: a fresh row for each grid item, then a fresh row
            ' for the footer entry, or, when an edit matches, the existing dtFinal row that gets
            ' overwritten in place. Delete reuses it for each row it keeps.
            Dim drFinal As DataRow
            ' Running serial shared by the rebuild loops. In AddRow it ends equal to the number of
            ' existing grid rows, and the footer row then takes that count plus one. In Delete it
            ' counts only the rows that are kept.
            Dim iCount As Integer = 0
            ' Used as a flag rather than a count. It becomes 1 only when AddRow finds the footer's
            ' serial in the grid while the child mode is "E", and that value stops the edited row
            ' from being added a second time.
            Dim birthCount As Integer = 0
            ' Filled from txtLiveBirth in AddRow once that text is known to be non-empty.
            Dim LiveBirthCount As Integer = 0
            ' One data-layer instance per command. AddRow uses it for the child lookup, the vital
            ' norms and the primary birth counts, and NewAdmission uses it to load a stored child
            ' admission.
            Dim pDAL As New IPAdmissionDAL
            ' Replaced by the result of GetChildPatient, and only its row count is looked at.
            Dim dtChild As New DataTable
            ' Ends up holding the converted patient number that the duplicate lookup uses.
            Dim PatientID As String = ""
            ' Receives the number of primary births already stored for the mother's patient
            ' number. Any value above zero blocks another primary mark.
            Dim PrimaryBirthCount As Double
            ' The four norm limits start at 0. A weight limit left at 0 switches the weight range
            ' test off, while the Apgar test depends on whether a config row was found.
            Dim ApgarMax As Double = 0
            Dim ApgarMin As Double = 0
            Dim WeightMax As Double = 0
            Dim WeightMin As Double = 0
            ' Custom columns to datatable

            dtFinal = New DataTable
            ' Every column is added by name only, so all values are strings. Slno is therefore
            ' matched as text in the Select calls below.
            dtFinal.Columns.Add("Slno")
            ' These columns form the row shape the repeater is bound to. AddRow and Delete each
            ' fill them by name from the item hidden fields and the footer controls, so a column
            ' added here must be filled in each of those places, or it binds as DBNull.
            dtFinal.Columns.Add("Patient#")   'A.IP_NO   'txtFooterPatientNo
            dtFinal.Columns.Add("Salut")  'SM.SM_DESCRIPTION
            dtFinal.Columns.Add("SalutCode")
            ' AddRow writes an empty string here for every row. Delete never sets it, so the rows
            ' it rebuilds carry DBNull.
            dtFinal.Columns.Add("MotherName")
            dtFinal.Columns.Add("Name")  'SM.SM_DESCRIPTION + A.IP_NAME txtChildMomName
            dtFinal.Columns.Add("Sex")  'GE.GEN_DESCRIPTION txtGender
            ' BrdDate is the date text currently entered for the child. BrdOldDate keeps the date
            ' the row held before an edit, or the same text as BrdDate for a fresh entry.
            dtFinal.Columns.Add("BrdDate")  'txtChildBdate
            dtFinal.Columns.Add("BrdOldDate")
            dtFinal.Columns.Add("AdmType") '   A.IP_REASON    'txtReason
            dtFinal.Columns.Add("AdmDoctor")    'hdFooterAdmDoctor
            dtFinal.Columns.Add("AdmissionType")  'hdFooterAdmissionType
            dtFinal.Columns.Add("AdmReason")   'hdAdmReason
            dtFinal.Columns.Add("AdmDiagnosis")   'hdFooterAdmDiagnosis
            dtFinal.Columns.Add("AdmDoctorName")   'hdfooterAdmDoctorName
            dtFinal.Columns.Add("AdmissionTypeName")    'hdfooterAdmissionTypeName
            dtFinal.Columns.Add("AdmReasonName")                  'hdfooterAdmissionReasonName
            dtFinal.Columns.Add("AdmStatus")    'hdfooterAdmStatus
            dtFinal.Columns.Add("RegStatus")   'hdfooterRegStatus
            dtFinal.Columns.Add("AdmRTCode")    'hdfooterRoomTypeCode
            dtFinal.Columns.Add("AdmRcCode")      'hdfooterRcCode
            dtFinal.Columns.Add("CHILD_IPNO")    'hdFooterChildIpNo
            dtFinal.Columns.Add("AdmChildBDCode")   'hdFooterAdmChildBdCode
            dtFinal.Columns.Add("AdmChildBDNo")    'hdFooterAdmChildBdNo
            dtFinal.Columns.Add("AdmRtName")    'hdfooterRoomTypeName
            ' Filled from an HtmlInputHidden rather than a HiddenField, in both the items and the
            ' footer, so the casts for this column differ from the others.
            dtFinal.Columns.Add("childadmission")
            dtFinal.Columns.Add("Delivery")      'txtdelivery
            dtFinal.Columns.Add("DL_CODE")      'hidFootDelivery
            dtFinal.Columns.Add("Deltype")     'txtdeliverytype
            dtFinal.Columns.Add("DT_CODE")     'hidFootDeliveryType
            ' Holds "Y" or "N". The primary-birth check filters the table on Primary='Y'.
            dtFinal.Columns.Add("Primary")     'cbprimary
            dtFinal.Columns.Add("Weight")      'txtweight
            dtFinal.Columns.Add("Apgarscore")      'txtapgarscore
            dtFinal.Columns.Add("Gravida")     ' txtgravida
            dtFinal.Columns.Add("GV_CODE")      ' hidFootGravida
            dtFinal.Columns.Add("Para")      '  txtpara
            dtFinal.Columns.Add("PR_CODE")    '  hidFootPara

            '***************RepeaterFooter Add 
            If e.CommandName = "AddRow" Then

                ' The footer's first child control. FindControl is called on it for every entry
                ' field.
                Dim item As Control
                ' The footer is the last child in the repeater's Controls, not in Items. All entry
                ' fields are read from it.
                item = rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)

                ' Raw footer text. The trimmed, converted form replaces it on the next line.
                PatientID = CType(item.FindControl("txtFooterPatientNo"), TextBox).Text
                ' The converted number, not the raw text, is used for the duplicate lookup. The
                ' raw text is what is stored in Patient# below.
                PatientID = (New PatientBLL).PatientNumberConvert(PatientID.Trim)

                ' A returned row of any kind counts as an existing child record, and its columns
                ' are not inspected.
                dtChild = pDAL.GetChildPatient(PatientID)


                ' Any stored child record for this patient number blocks the add. This lookup runs
                ' before the empty-number check below, so it also runs with an empty number.
                If dtChild.Rows.Count > 0 Then
                    ' Each validation failure shows a client-side warning and leaves with Exit Sub
                    ' before the table is rebuilt. The grid therefore keeps its current items and
                    ' the footer keeps what was typed.
                    _genFunc.RunScript(Me, "ShowError('Warning','Child already added');", False)
                    Exit Sub


                ElseIf CType(item.FindControl("hdfooterRegStatus"), HiddenField).Value = "" AndAlso CType(item.FindControl("txtFooterPatientNo"), TextBox).Text = "" Then
                    ' Both parts must be empty to stop here. A non-empty registration status lets
                    ' an empty patient number through, and a typed number passes whatever the
                    ' status holds.
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter patient Number');", False)
                    CType(item.FindControl("txtFooterPatientNo"), TextBox).Focus()
                    Exit Sub

                End If


                ' The live birth count is required before any child is added, because it later
                ' decides when the footer is hidden.
                If txtLiveBirth.Text = "" Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter live Birth count');", False)
                    txtLiveBirth.Focus()
                    Exit Sub
                Else
                    ' Convert.ToInt32 throws on non-numeric text, and that exception is only
                    ' logged by the Catch.
                    LiveBirthCount = Convert.ToInt32(txtLiveBirth.Text)
                End If

                ' Checked before the text is split, so an empty field reports a missing date
                ' rather than failing on the split.
                If CType(item.FindControl("txtChildBdate"), TextBox).Text = "" Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter child birth date');", False)
                    CType(item.FindControl("txtChildBdate"), TextBox).Focus()
                    Exit Sub
                End If

                ' Split on single spaces only. A value in the form "dd/MM/yyyy hh:mm:ss tt" gives
                ' three parts: the date, the time and the AM/PM marker.
                Dim birthDateText As String = CType(item.FindControl("txtChildBdate"), TextBox).Text()
                Dim birthDateParts As String() = birthDateText.Split(" "c)
                ' The birth text must hold a space before the time. Without it there is no element
                ' 1, and the exception ends in the Catch below, where it is only logged. For
                ' example, "dd/MM/yyyy 10:45:30 AM" gives birthTime "10:45:30" and birthTimeParts
                ' {"10","45","30"}.
                Dim birthTime As String = birthDateParts(1)
                ' Splitting the time on colons must give at least three parts. A time without
                ' seconds, such as "10:45", has no element 2, and the check below throws into the
                ' Catch.
                Dim birthTimeParts As String() = birthTime.Split(":"c)
                ' Filled by _genFunc.ConvertToDate, which receives it as its second argument. The
                ' mother's date is filled only in the "T" branch below.
                Dim BirthCheckdate As Date
                Dim MotherAdmitDate As Date
                ' The same 12-hour pattern with an AM/PM marker is used for the mother's admit
                ' date, which is why the hour part below is capped at 12 rather than 23.
                _genFunc.ConvertToDate(CType(item.FindControl("txtChildBdate"), TextBox).Text, BirthCheckdate, "dd/MM/yyyy hh:mm:ss tt")

                ' The parsed birth date is compared with the server clock, so a future birth date
                ' is refused.
                If CType(item.FindControl("txtChildBdate"), TextBox).Text = "" Or BirthCheckdate > Date.Now Then

                    ' Future dates are refused against the server's local clock, not the
                    ' browser's.
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter valid birth date ');", False)
                    CType(item.FindControl("txtChildBdate"), TextBox).Focus()
                    Exit Sub

                ElseIf CDbl(birthTimeParts(0)) > 12 Or CDbl(birthTimeParts(1)) > 59 Or CDbl(birthTimeParts(2)) > 59 Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter valid birth time ');", False)
                    CType(item.FindControl("txtChildBdate"), TextBox).Focus()
                    Exit Sub

                ElseIf CType(item.FindControl("hdfooterAdmStatus"), HiddenField).Value = "T" Then

                    ' The birth is compared with the mother's admit date from hdnAdmitDate only
                    ' when the footer's hdfooterAdmStatus is "T". Other statuses skip this test.
                    _genFunc.ConvertToDate(hdnAdmitDate.Value, MotherAdmitDate, "dd/MM/yyyy hh:mm:ss tt")
                    ' Only a strictly earlier birth is refused, so a birth at exactly the admit
                    ' time passes.
                    If BirthCheckdate < MotherAdmitDate Then
                        _genFunc.RunScript(Me, "ShowError('Warning','Birth date must be greater than mother admit date ');", False)
                        CType(item.FindControl("txtChildBdate"), TextBox).Focus()
                        Exit Sub
                    End If

                End If


                ' Both the reason text and its hidden code are needed. Text typed without picking
                ' a reason leaves the code empty.
                If CType(item.FindControl("txtReason"), TextBox).Text = "" Or CType(item.FindControl("hdReasonCode"), HiddenField).Value = "" Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter type of attention');", False)
                    CType(item.FindControl("txtReason"), TextBox).Focus()
                    Exit Sub
                ElseIf CType(item.FindControl("txtweight"), TextBox).Text = "" Then
                    ' Weight is required in every case, unlike the four fields below, which are
                    ' required only when their hidden flag holds "Y".
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter weight');", False)
                    CType(item.FindControl("txtweight"), TextBox).Focus()
                    Exit Sub
                ElseIf CType(item.FindControl("txtapgarscore"), TextBox).Text = "" And hidManApgar.Value = "Y" Then
                    ' Apgar is required only when hidManApgar is exactly "Y", and any other value,
                    ' including empty, makes it optional. The checks run in order, and only the
                    ' first failure is reported.
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter Apgar Score');", False)
                    CType(item.FindControl("txtapgarscore"), TextBox).Focus()
                    Exit Sub
                ElseIf CType(item.FindControl("txtgravida"), TextBox).Text = "" And hidMANGravida.Value = "Y" Then
                    ' Gravida follows the same rule through hidMANGravida.
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter Gravida');", False)
                    CType(item.FindControl("txtgravida"), TextBox).Focus()
                    Exit Sub
                ElseIf CType(item.FindControl("txtpara"), TextBox).Text = "" And hidMANPara.Value = "Y" Then
                    ' Para follows the same rule through hidMANPara.
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter Para');", False)
                    CType(item.FindControl("txtpara"), TextBox).Focus()
                    Exit Sub
                ElseIf CType(item.FindControl("txtdelivery"), TextBox).Text = "" And hidManDelivery.Value = "Y" Then
                    ' Delivery follows the same rule through hidManDelivery. The delivery type has
                    ' no required check here.
                    _genFunc.RunScript(Me, "ShowError('Warning','Please enter Delivery');", False)
                    CType(item.FindControl("txtdelivery"), TextBox).Focus()
                    Exit Sub
                End If

                ' Norms are read again on every add, and only the first row is used. All four
                ' limits are reset to 0 first, so values from a config row never carry over when
                ' none is returned.
                Dim dtConfig As DataTable = pDAL.GetVitalNormValue()
                WeightMax = 0
                WeightMin = 0
                ApgarMin = 0
                ApgarMax = 0
                If dtConfig.Rows.Count > 0 Then
                    ' Each config value goes through ToString and CDbl, so a DBNull or empty
                    ' column becomes "" and throws into the Catch. The add then ends without any
                    ' message.
                    WeightMin = CDbl(dtConfig.Rows(0)("MinWeight").ToString())
                    WeightMax = CDbl(dtConfig.Rows(0)("MaxWeight").ToString())
                    ApgarMin = CDbl(dtConfig.Rows(0)("ApgarMin").ToString())
                    ApgarMax = CDbl(dtConfig.Rows(0)("ApgarMax").ToString())

                End If


                ' An empty Apgar score skips the range test, and so does a missing config row, as
                ' for the weight below.
                If CType(item.FindControl("txtapgarscore"), TextBox).Text = "" Then

                ElseIf dtConfig.Rows.Count > 0 And (Convert.ToDouble(CType(item.FindControl("txtapgarscore"), TextBox).Text) < ApgarMin Or Convert.ToDouble(CType(item.FindControl("txtapgarscore"), TextBox).Text) > ApgarMax) Then

                    _genFunc.RunScript(Me, "ShowError('Warning','Baby Apgar score Must be in between " + ApgarMin.ToString + " and " + ApgarMax.ToString + "');", True)
                    ' The out-of-range value is cleared so it must be entered again before the
                    ' next add.
                    CType(item.FindControl("txtapgarscore"), TextBox).Text = ""
                    CType(item.FindControl("txtapgarscore"), TextBox).Focus()
                    Exit Sub
                End If

                ' An empty weight is refused earlier, so by this point the text is non-empty, and
                ' the range test applies whenever both limits are set.
                If CType(item.FindControl("txtweight"), TextBox).Text = "" Then


                ElseIf WeightMin <> 0 And WeightMax <> 0 Then
                    If Convert.ToDouble(CType(item.FindControl("txtweight"), TextBox).Text) < WeightMin Or (Convert.ToDouble(CType(item.FindControl("txtweight"), TextBox).Text) > WeightMax) Then

                        _genFunc.RunScript(Me, "ShowError('Warning','Baby Weight Must be in between " + WeightMin.ToString + " and " + WeightMax.ToString + "');", False)
                        CType(item.FindControl("txtweight"), TextBox).Text = ""
                        CType(item.FindControl("txtweight"), TextBox).Focus()
                        Exit Sub
                    End If


                End If

                ' The repeater has no data source on postback, so the grid is rebuilt from each
                ' row's hidden fields into dtFinal. Items holds only data rows, not the footer.
                ' Slno is renumbered from 1 here, and the footer row is added or merged
                ' afterwards.
                For i As Integer = 0 To rptChildDetails.Items.Count - 1
                    ' Every data row is copied before the footer is examined, so dtFinal already
                    ' holds all current rows when the edit lookup and the primary check run.
                    drFinal = dtFinal.NewRow()
                    iCount += 1
                    ' Serials are renumbered here: three items whose stored serials are 1, 3 and 4
                    ' become rows 1, 2 and 3.
                    drFinal("Slno") = iCount

                    ' Values come only from each item's hidden fields, and nothing the row
                    ' displays is read. A value must therefore sit in a hidden control to survive
                    ' the rebuild.
                    drFinal("Patient#") = CType(rptChildDetails.Items(i).FindControl("hdPatientNo"), HiddenField).Value
                    drFinal("Salut") = CType(rptChildDetails.Items(i).FindControl("hdSalutation"), HiddenField).Value
                    drFinal("SalutCode") = CType(rptChildDetails.Items(i).FindControl("hdSalutCode"), HiddenField).Value
                    drFinal("MotherName") = ""                               'txtChildMomName
                    drFinal("Name") = CType(rptChildDetails.Items(i).FindControl("hdName"), HiddenField).Value
                    drFinal("Sex") = CType(rptChildDetails.Items(i).FindControl("hdSex"), HiddenField).Value   'txtGender
                    drFinal("BrdDate") = CType(rptChildDetails.Items(i).FindControl("hdDate"), HiddenField).Value
                    drFinal("BrdOldDate") = CType(rptChildDetails.Items(i).FindControl("hdOlddate"), HiddenField).Value
                    drFinal("AdmType") = CType(rptChildDetails.Items(i).FindControl("hdType"), HiddenField).Value  'Text
                    drFinal("AdmDoctor") = CType(rptChildDetails.Items(i).FindControl("hdAdmDoctor"), HiddenField).Value
                    drFinal("AdmissionType") = CType(rptChildDetails.Items(i).FindControl("hdAdmissionType"), HiddenField).Value
                    drFinal("AdmReason") = CType(rptChildDetails.Items(i).FindControl("hdAdmReason"), HiddenField).Value
                    drFinal("AdmDiagnosis") = CType(rptChildDetails.Items(i).FindControl("hdAdmDiagnosis"), HiddenField).Value
                    drFinal("AdmDoctorName") = CType(rptChildDetails.Items(i).FindControl("hdAdmDoctorName"), HiddenField).Value
                    drFinal("AdmissionTypeName") = CType(rptChildDetails.Items(i).FindControl("hdAdmissionTypeName"), HiddenField).Value
                    drFinal("AdmReasonName") = CType(rptChildDetails.Items(i).FindControl("hdAdmissionReasonName"), HiddenField).Value
                    drFinal("AdmStatus") = CType(rptChildDetails.Items(i).FindControl("hdAdmStatus"), HiddenField).Value
                    drFinal("RegStatus") = CType(rptChildDetails.Items(i).FindControl("hdRegStatus"), HiddenField).Value
                    drFinal("AdmRTCode") = CType(rptChildDetails.Items(i).FindControl("hdRoomTypeCode"), HiddenField).Value
                    drFinal("AdmRcCode") = CType(rptChildDetails.Items(i).FindControl("hdRoomCategoryCode"), HiddenField).Value
                    drFinal("CHILD_IPNO") = CType(rptChildDetails.Items(i).FindControl("hdCHildIpNo"), HiddenField).Value
                    drFinal("childadmission") = CType(rptChildDetails.Items(i).FindControl("hdnchildadmission"), HtmlInputHidden).Value
                    drFinal("AdmChildBDCode") = CType(rptChildDetails.Items(i).FindControl("hdAdmChildBdCode"), HiddenField).Value
                    drFinal("AdmChildBDNo") = CType(rptChildDetails.Items(i).FindControl("hdAdmChildBdNo"), HiddenField).Value
                    drFinal("AdmRtName") = CType(rptChildDetails.Items(i).FindControl("hdRoomTypeName"), HiddenField).Value
                    drFinal("Delivery") = CType(rptChildDetails.Items(i).FindControl("hidDelivery"), HiddenField).Value
                    drFinal("DL_CODE") = CType(rptChildDetails.Items(i).FindControl("hidDeliveryCode"), HiddenField).Value
                    drFinal("Deltype") = CType(rptChildDetails.Items(i).FindControl("hidDeliveryType"), HiddenField).Value
                    drFinal("DT_CODE") = CType(rptChildDetails.Items(i).FindControl("hidDeliveryTypeCode"), HiddenField).Value
                    drFinal("Primary") = CType(rptChildDetails.Items(i).FindControl("hidPrimary"), HiddenField).Value
                    drFinal("Weight") = CType(rptChildDetails.Items(i).FindControl("hidWeight"), HiddenField).Value
                    drFinal("Apgarscore") = CType(rptChildDetails.Items(i).FindControl("hidApgarscore"), HiddenField).Value
                    drFinal("Gravida") = CType(rptChildDetails.Items(i).FindControl("hidGravida"), HiddenField).Value
                    drFinal("GV_CODE") = CType(rptChildDetails.Items(i).FindControl("hidGravidaCode"), HiddenField).Value
                    drFinal("Para") = CType(rptChildDetails.Items(i).FindControl("hidPara"), HiddenField).Value
                    drFinal("PR_CODE") = CType(rptChildDetails.Items(i).FindControl("hidParaCode"), HiddenField).Value
                    dtFinal.Rows.Add(drFinal)
                Next


                ' This is the same footer control as item above, fetched again, so both names
                ' refer to it.
                Dim itemFoot As Control
                itemFoot = rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)

                ' For a matching edit, this fresh row is replaced by the existing row and is never
                ' added.
                drFinal = dtFinal.NewRow()
                ' After the loop iCount equals the row count, so this gives the next serial. It is
                ' stored only when the footer row is new.
                iCount = iCount + 1

                ' An edit is recognised only when hdnrptChildMode is "E" and the footer's txtSlno
                ' matches a grid row. The matching row is then taken from dtFinal and overwritten
                ' in place. birthCount = 1 keeps it from being added a second time, and once it is
                ' written the mode goes back to "0" so the next AddRow appends. Otherwise the new
                ' row gets the next serial, e.g. 3 when two rows exist.
                If dtFinal.Select("Slno='" + CType(itemFoot.FindControl("txtSlno"), TextBox).Text + "'").Count <> 0 And hdnrptChildMode.Value = "E" Then
                    ' Set only in the matching-edit case. It is read after the fields are written,
                    ' to choose between overwriting and appending.
                    birthCount = 1
                    ' Serials are unique after renumbering, so at most one row matches and
                    ' FirstOrDefault takes it. Select compares text, so a footer serial of "02"
                    ' does not match "2".
                    drFinal = dtFinal.Select("Slno='" + CType(itemFoot.FindControl("txtSlno"), TextBox).Text + "'").FirstOrDefault
                Else
                    drFinal("Slno") = iCount
                End If

                ' The raw patient text is stored, so the grid shows what was typed rather than the
                ' converted number used for the duplicate check.
                drFinal("Patient#") = CType(itemFoot.FindControl("txtFooterPatientNo"), TextBox).Text
                drFinal("Salut") = CType(itemFoot.FindControl("txtSalutaion"), TextBox).Text
                drFinal("SalutCode") = CType(itemFoot.FindControl("hdSalutationCode"), HiddenField).Value
                ' The footer's txtChildMomName box feeds the Name column, while MotherName is
                ' blanked.
                drFinal("Name") = CType(itemFoot.FindControl("txtChildMomName"), TextBox).Text
                drFinal("MotherName") = ""
                drFinal("Sex") = CType(itemFoot.FindControl("txtGender"), TextBox).Text
                drFinal("BrdDate") = CType(itemFoot.FindControl("txtChildBdate"), TextBox).Text
                ' The visible reason text goes to AdmType. The reason code is stored separately in
                ' AdmReason below.
                drFinal("AdmType") = CType(itemFoot.FindControl("txtReason"), TextBox).Text
                ' A SlNo query value means an existing record is being changed. The original birth
                ' date from hdFooterOlddate is kept in BrdOldDate and Mode becomes "E". For a new
                ' entry, BrdOldDate is the date just typed.
                If Request("SlNo") <> "" Then
                    ' hdFooterOlddate is filled by the Edit command. On this path an empty value
                    ' there is stored as it stands.
                    drFinal("BrdOldDate") = CType(itemFoot.FindControl("hdFooterOlddate"), HiddenField).Value
                    ' Mode is a page member that is set here only on the SlNo path, and nothing in
                    ' this handler clears it.
                    Mode = "E"
                Else
                    drFinal("BrdOldDate") = CType(itemFoot.FindControl("txtChildBdate"), TextBox).Text
                End If

                ' The footer's hidden admission fields are copied unchanged. Edit fills them from
                ' the chosen row and Clear empties them.
                drFinal("AdmDoctor") = CType(itemFoot.FindControl("hdFooterAdmDoctor"), HiddenField).Value
                drFinal("AdmissionType") = CType(itemFoot.FindControl("hdFooterAdmissionType"), HiddenField).Value
                ' AdmReason is taken from hdReasonCode, the same field the required check above
                ' tests. hdFooterAdmReason, which Edit also fills, is not read here.
                drFinal("AdmReason") = CType(itemFoot.FindControl("hdReasonCode"), HiddenField).Value
                drFinal("AdmDiagnosis") = CType(itemFoot.FindControl("hdFooterAdmDiagnosis"), HiddenField).Value
                drFinal("AdmDoctorName") = CType(itemFoot.FindControl("hdfooterAdmDoctorName"), HiddenField).Value
                drFinal("AdmissionTypeName") = CType(itemFoot.FindControl("hdfooterAdmissionTypeName"), HiddenField).Value
                drFinal("AdmReasonName") = CType(itemFoot.FindControl("hdfooterAdmissionReasonName"), HiddenField).Value
                drFinal("AdmStatus") = CType(itemFoot.FindControl("hdfooterAdmStatus"), HiddenField).Value
                drFinal("RegStatus") = CType(itemFoot.FindControl("hdfooterRegStatus"), HiddenField).Value
                drFinal("AdmRTCode") = CType(itemFoot.FindControl("hdfooterRoomTypeCode"), HiddenField).Value
                drFinal("AdmRcCode") = CType(itemFoot.FindControl("hdfooterRcCode"), HiddenField).Value
                drFinal("CHILD_IPNO") = CType(itemFoot.FindControl("hdFooterChildIpNo"), HiddenField).Value
                drFinal("childadmission") = CType(itemFoot.FindControl("hdnFootchildadmission"), HtmlInputHidden).Value
                drFinal("AdmChildBDCode") = CType(itemFoot.FindControl("hdFooterAdmChildBdCode"), HiddenField).Value
                drFinal("AdmChildBDNo") = CType(itemFoot.FindControl("hdFooterAdmChildBdNo"), HiddenField).Value
                drFinal("AdmRtName") = CType(itemFoot.FindControl("hdfooterRoomTypeName"), HiddenField).Value
                ' Each lookup field stores both its visible text and its hidden code: Delivery
                ' pairs with DL_CODE and Deltype with DT_CODE.
                drFinal("Delivery") = CType(itemFoot.FindControl("txtdelivery"), TextBox).Text
                drFinal("DL_CODE") = CType(itemFoot.FindControl("hidFootDelivery"), HiddenField).Value
                drFinal("Deltype") = CType(itemFoot.FindControl("txtdeliverytype"), TextBox).Text
                drFinal("DT_CODE") = CType(itemFoot.FindControl("hidFootDeliveryType"), HiddenField).Value
                ' The checkbox is stored as "Y" or "N". Edit turns "Y" back into a checked box.
                drFinal("Primary") = IIf(CType(itemFoot.FindControl("cbprimary"), CheckBox).Checked, "Y", "N")

                'Primary Birth
                If drFinal("Primary") = "Y" Then

                    PrimaryBirthCount = 0
                    ' When the page was opened with a SlNo query value, the search variant is
                    ' called with that SlNo. New records use the plain count.
                    If Request("SlNo") <> "" Then
                        ' Both counts are looked up by txtPatientNo, the mother's number on the
                        ' page, not by the child number in the footer.
                        PrimaryBirthCount = pDAL.GetPrimaryBirthCountSearch(txtPatientNo.Text, Request("SlNo"))
                    Else

                        PrimaryBirthCount = pDAL.GetPrimaryBirthCount(txtPatientNo.Text)
                    End If

                    ' Another row of this entry marked primary counts as well.
                    If PrimaryBirthCount > 0 Or dtFinal.Select("Primary='Y' AND Slno<>'" & drFinal("Slno") & "'").Count > 0 Then
                        ' The in-table test excludes the footer row's own serial. Editing row 2
                        ' when it is already primary finds no other "Y" row and passes. Marking a
                        ' new row 3 primary while row 1 holds "Y" is refused. On refusal nothing
                        ' is rebound, so the table with any overwritten row is dropped.
                        _genFunc.RunScript(Me, "ShowError('Warning','Primary Delivery is Already Marked for this Patient ');", False)
                        Exit Sub
                    End If
                End If


                ' These fields are written only after the primary check, so a refused row never
                ' receives them.
                drFinal("Weight") = CType(itemFoot.FindControl("txtweight"), TextBox).Text
                drFinal("Apgarscore") = CType(itemFoot.FindControl("txtapgarscore"), TextBox).Text
                drFinal("Gravida") = CType(itemFoot.FindControl("txtgravida"), TextBox).Text
                drFinal("GV_CODE") = CType(itemFoot.FindControl("hidFootGravida"), HiddenField).Value
                drFinal("Para") = CType(itemFoot.FindControl("txtpara"), TextBox).Text
                drFinal("PR_CODE") = CType(itemFoot.FindControl("hidFootPara"), HiddenField).Value
                ' An edited row is already in dtFinal and is changed in place, so only new rows
                ' are added.
                If birthCount <> 1 Then
                    dtFinal.Rows.Add(drFinal)
                Else
                    ' Resetting the mode after an overwrite makes the next AddRow append unless
                    ' Edit sets "E" again.
                    hdnrptChildMode.Value = "0"
                End If
                ' All rows are marked unchanged before binding. The table lives only for this
                ' request and is not kept anywhere.
                dtFinal.AcceptChanges()
                rptChildDetails.DataSource = dtFinal
                ' Binding recreates the items and the footer from their templates, so after a
                ' successful add the footer fields return to their template state.
                rptChildDetails.DataBind()


                ' Once the grid holds as many rows as the live birth count, the footer is hidden
                ' so no further child can be added. Val gives 0 for non-numeric text.
                If rptChildDetails.Items.Count = Val(txtLiveBirth.Text) Then
                    ' Only an exact match hides the footer. With a live birth count of 2, the
                    ' second row hides it, and a row count above the live birth count leaves it
                    ' shown.
                    CType(rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).FindControl("ChildFooterRow"), HtmlTableRow).Visible = False
                End If

            End If

            '*****************RepeaterFooter Add  End


            '*****************RepeaterBody Edit
            If e.CommandName = "Edit" Then

                Dim item As Control


                ' This flag must be set before AddRow runs. AddRow uses it to overwrite the
                ' matching grid row instead of appending a new one.
                hdnrptChildMode.Value = "E"
                ' The new-patient button's click handler runs first, with the repeater's
                ' arguments. The row values copied below are written after it, so they win for
                ' every field they set.
                btnLoadNewPatientdetails_Click(source, e)

                ' When the whole page is editing a saved record, the repeater controls and patient
                ' details are disabled as well.
                If hfMode.Value = "E" Then
                    btnDisableRptrControls_Click(source, e)
                    disablePatientDetails()
                End If


                ' Each item whose hdSlNo equals the command argument is copied into the footer. If
                ' none matches, the footer is left unchanged while the mode stays "E".
                For K As Integer = 0 To rptChildDetails.Items.Count - 1
                    If e.CommandArgument = CType(rptChildDetails.Items(K).FindControl("hdSlNo"), HiddenField).Value Then
                        item = rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                        ' AddRow later looks up the serial written to txtSlno in order to
                        ' overwrite this row.
                        CType(item.FindControl("txtSlno"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hdSlNo"), HiddenField).Value
                        CType(item.FindControl("txtFooterPatientNo"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hdPatientNo"), HiddenField).Value

                        ' A blank stored name leaves whatever the footer name box already holds.
                        If CType(rptChildDetails.Items(K).FindControl("hdName"), HiddenField).Value <> "" Then
                            CType(item.FindControl("txtChildMomName"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hdName"), HiddenField).Value
                        End If

                        CType(item.FindControl("txtGender"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hdSex"), HiddenField).Value
                        ' The date goes to the visible date box, where AddRow validates it again
                        ' on save.
                        CType(item.FindControl("txtChildBdate"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hdDate"), HiddenField).Value
                        ' The original date is carried in hdFooterOlddate. AddRow copies it to
                        ' BrdOldDate only when the page has a SlNo query value.
                        CType(item.FindControl("hdFooterOlddate"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdOlddate"), HiddenField).Value
                        CType(item.FindControl("txtReason"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hdType"), HiddenField).Value
                        ' The row's reason code goes into hdReasonCode. AddRow requires that field
                        ' to be non-empty, and stores it as AdmReason.
                        CType(item.FindControl("hdReasonCode"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmreasonCode"), HiddenField).Value
                        CType(item.FindControl("hdFooterAdmDoctor"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmDoctor"), HiddenField).Value
                        CType(item.FindControl("hdFooterAdmissionType"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmissionType"), HiddenField).Value
                        ' hdFooterAdmReason is filled to mirror the row, but AddRow reads
                        ' hdReasonCode instead.
                        CType(item.FindControl("hdFooterAdmReason"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmReason"), HiddenField).Value
                        CType(item.FindControl("hdFooterAdmDiagnosis"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmDiagnosis"), HiddenField).Value
                        CType(item.FindControl("hdfooterAdmDoctorName"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmDoctorName"), HiddenField).Value
                        CType(item.FindControl("hdfooterAdmissionTypeName"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmissionTypeName"), HiddenField).Value
                        CType(item.FindControl("hdfooterAdmissionReasonName"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmissionReasonName"), HiddenField).Value
                        ' The row's admission status is copied so that AddRow applies the mother
                        ' admit-date test to the edited row when the status is "T".
                        CType(item.FindControl("hdfooterAdmStatus"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmStatus"), HiddenField).Value
                        ' The registration status is copied because AddRow's empty-number check
                        ' reads hdfooterRegStatus.
                        CType(item.FindControl("hdfooterRegStatus"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdRegStatus"), HiddenField).Value
                        CType(item.FindControl("hdfooterRoomTypeCode"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdRoomTypeCode"), HiddenField).Value
                        CType(item.FindControl("hdfooterRcCode"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdRoomCategoryCode"), HiddenField).Value
                        CType(item.FindControl("hdFooterChildIpNo"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdCHildIpNo"), HiddenField).Value
                        CType(item.FindControl("hdnFootchildadmission"), HtmlInputHidden).Value = CType(rptChildDetails.Items(K).FindControl("hdnchildadmission"), HtmlInputHidden).Value
                        CType(item.FindControl("hdFooterAdmChildBdCode"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmChildBdCode"), HiddenField).Value
                        CType(item.FindControl("hdFooterAdmChildBdNo"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdAdmChildBdNo"), HiddenField).Value
                        CType(item.FindControl("hdfooterRoomTypeName"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hdRoomTypeName"), HiddenField).Value
                        CType(item.FindControl("txtdelivery"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hidDelivery"), HiddenField).Value
                        CType(item.FindControl("hidFootDelivery"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hidDeliveryCode"), HiddenField).Value
                        CType(item.FindControl("txtdeliverytype"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hidDeliveryType"), HiddenField).Value
                        CType(item.FindControl("hidFootDeliveryType"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hidDeliveryTypeCode"), HiddenField).Value
                        ' The comparison gives a Boolean, so the box is checked only for the exact
                        ' value "Y".
                        CType(item.FindControl("cbprimary"), CheckBox).Checked = CType(rptChildDetails.Items(K).FindControl("hidPrimary"), HiddenField).Value = "Y"
                        CType(item.FindControl("txtweight"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hidWeight"), HiddenField).Value
                        CType(item.FindControl("txtapgarscore"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hidApgarscore"), HiddenField).Value
                        CType(item.FindControl("txtgravida"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hidGravida"), HiddenField).Value
                        CType(item.FindControl("hidFootGravida"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hidGravidaCode"), HiddenField).Value
                        CType(item.FindControl("txtpara"), TextBox).Text = CType(rptChildDetails.Items(K).FindControl("hidPara"), HiddenField).Value
                        CType(item.FindControl("hidFootPara"), HiddenField).Value = CType(rptChildDetails.Items(K).FindControl("hidParaCode"), HiddenField).Value

                    End If
                Next
                ' Husband, confinement and live birth are made read-only in the browser while a
                ' child row is being edited.
                _genFunc.RunScript(Me, "$('#txtHusband').attr('readonly', true);", True)
                _genFunc.RunScript(Me, "$('#txtConfinement').attr('readonly', true);", True)
                _genFunc.RunScript(Me, "$('#txtLiveBirth').attr('readonly', true);", True)
                ' The footer is shown again because AddRow hides it once the row count reaches the
                ' live birth count.
                CType(rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).FindControl("ChildFooterRow"), HtmlTableRow).Visible = True
            End If
            '*****************RepeaterBody Edit  End

            '*****************RepeaterBody Delete
            If e.CommandName = "Delete" Then

                ' dtFinal was just created with no rows, so Clear leaves the schema and an empty
                ' table.
                dtFinal.Clear()

                For i As Integer = 0 To rptChildDetails.Items.Count - 1
                    ' The grid is rebuilt without the row whose hdSlNo equals the command
                    ' argument. The rest are renumbered from 1, so with rows 1, 2 and 3, deleting
                    ' 2 leaves 1 and 2.
                    If e.CommandArgument <> CType(rptChildDetails.Items(i).FindControl("hdSlNo"), HiddenField).Value Then
                        drFinal = dtFinal.NewRow()
                        iCount += 1
                        drFinal("Slno") = iCount
                        drFinal("Patient#") = CType(rptChildDetails.Items(i).FindControl("hdPatientNo"), HiddenField).Value
                        drFinal("Salut") = CType(rptChildDetails.Items(i).FindControl("hdSalutation"), HiddenField).Value
                        drFinal("SalutCode") = CType(rptChildDetails.Items(i).FindControl("hdSalutCode"), HiddenField).Value
                        ' MotherName is not written here, so it binds as DBNull for every kept
                        ' row.
                        drFinal("Name") = CType(rptChildDetails.Items(i).FindControl("hdName"), HiddenField).Value
                        drFinal("Sex") = CType(rptChildDetails.Items(i).FindControl("hdSex"), HiddenField).Value
                        drFinal("BrdDate") = CType(rptChildDetails.Items(i).FindControl("hdDate"), HiddenField).Value
                        drFinal("BrdOldDate") = CType(rptChildDetails.Items(i).FindControl("hdOlddate"), HiddenField).Value
                        drFinal("AdmType") = CType(rptChildDetails.Items(i).FindControl("hdType"), HiddenField).Value
                        drFinal("AdmDoctor") = CType(rptChildDetails.Items(i).FindControl("hdAdmDoctor"), HiddenField).Value
                        drFinal("AdmissionType") = CType(rptChildDetails.Items(i).FindControl("hdAdmissionType"), HiddenField).Value
                        drFinal("AdmReason") = CType(rptChildDetails.Items(i).FindControl("hdAdmReason"), HiddenField).Value
                        drFinal("AdmDiagnosis") = CType(rptChildDetails.Items(i).FindControl("hdAdmDiagnosis"), HiddenField).Value
                        drFinal("AdmDoctorName") = CType(rptChildDetails.Items(i).FindControl("hdAdmDoctorName"), HiddenField).Value
                        drFinal("AdmissionTypeName") = CType(rptChildDetails.Items(i).FindControl("hdAdmissionTypeName"), HiddenField).Value
                        drFinal("AdmReasonName") = CType(rptChildDetails.Items(i).FindControl("hdAdmissionReasonName"), HiddenField).Value
                        drFinal("AdmStatus") = CType(rptChildDetails.Items(i).FindControl("hdAdmStatus"), HiddenField).Value
                        drFinal("RegStatus") = CType(rptChildDetails.Items(i).FindControl("hdRegStatus"), HiddenField).Value
                        drFinal("AdmRTCode") = CType(rptChildDetails.Items(i).FindControl("hdRoomTypeCode"), HiddenField).Value
                        drFinal("AdmRcCode") = CType(rptChildDetails.Items(i).FindControl("hdRoomCategoryCode"), HiddenField).Value
                        drFinal("CHILD_IPNO") = CType(rptChildDetails.Items(i).FindControl("hdCHildIpNo"), HiddenField).Value
                        drFinal("childadmission") = CType(rptChildDetails.Items(i).FindControl("hdnchildadmission"), HtmlInputHidden).Value
                        drFinal("AdmChildBDCode") = CType(rptChildDetails.Items(i).FindControl("hdAdmChildBdCode"), HiddenField).Value
                        drFinal("AdmChildBDNo") = CType(rptChildDetails.Items(i).FindControl("hdAdmChildBdNo"), HiddenField).Value
                        drFinal("AdmRtName") = CType(rptChildDetails.Items(i).FindControl("hdRoomTypeName"), HiddenField).Value
                        drFinal("Delivery") = CType(rptChildDetails.Items(i).FindControl("hidDelivery"), HiddenField).Value
                        drFinal("DL_CODE") = CType(rptChildDetails.Items(i).FindControl("hidDeliveryCode"), HiddenField).Value
                        drFinal("Deltype") = CType(rptChildDetails.Items(i).FindControl("hidDeliveryType"), HiddenField).Value
                        drFinal("DT_CODE") = CType(rptChildDetails.Items(i).FindControl("hidDeliveryTypeCode"), HiddenField).Value
                        drFinal("Primary") = CType(rptChildDetails.Items(i).FindControl("hidPrimary"), HiddenField).Value
                        drFinal("Weight") = CType(rptChildDetails.Items(i).FindControl("hidWeight"), HiddenField).Value
                        drFinal("Apgarscore") = CType(rptChildDetails.Items(i).FindControl("hidApgarscore"), HiddenField).Value
                        drFinal("Gravida") = CType(rptChildDetails.Items(i).FindControl("hidGravida"), HiddenField).Value
                        drFinal("GV_CODE") = CType(rptChildDetails.Items(i).FindControl("hidGravidaCode"), HiddenField).Value
                        drFinal("Para") = CType(rptChildDetails.Items(i).FindControl("hidPara"), HiddenField).Value
                        drFinal("PR_CODE") = CType(rptChildDetails.Items(i).FindControl("hidParaCode"), HiddenField).Value

                        dtFinal.Rows.Add(drFinal)

                    End If
                Next

                dtFinal.AcceptChanges()
                rptChildDetails.DataSource = dtFinal
                ' Delete changes only the rows bound on the page. No data-layer call is made here,
                ' so stored records are left as they are.
                rptChildDetails.DataBind()

            End If
            '*****************RepeaterBody Delete  End

            '*****************RepeaterFooter Clear
            If e.CommandName = "Clear" Then
                Dim item As Control
                ' Clear works only on the footer controls and the child mode. The grid rows are
                ' left as they are.
                item = rptChildDetails.Controls(rptChildDetails.Controls.Count - 1).Controls(0)
                ' With txtSlno empty, a later AddRow finds no matching serial and appends.
                CType(item.FindControl("txtSlno"), TextBox).Text = ""
                CType(item.FindControl("txtFooterPatientNo"), TextBox).Text = ""
                CType(item.FindControl("txtSalutaion"), TextBox).Text = ""
                CType(item.FindControl("hdSalutationCode"), HiddenField).Value = ""
                CType(item.FindControl("txtChildMomName"), TextBox).Text = ""
                CType(item.FindControl("txtGender"), TextBox).Text = ""
                CType(item.FindControl("txtChildBdate"), TextBox).Text = ""
                CType(item.FindControl("txtReason"), TextBox).Text = ""
                CType(item.FindControl("hdFooterAdmDoctor"), HiddenField).Value = ""
                CType(item.FindControl("hdFooterAdmissionType"), HiddenField).Value = ""
                CType(item.FindControl("hdFooterAdmReason"), HiddenField).Value = ""
                CType(item.FindControl("hdFooterAdmDiagnosis"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterAdmDoctorName"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterAdmissionTypeName"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterAdmissionReasonName"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterAdmStatus"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterRegStatus"), HiddenField).Value = ""
                CType(item.FindControl("hdFooterOlddate"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterRoomTypeCode"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterRcCode"), HiddenField).Value = ""
                CType(item.FindControl("hdFooterChildIpNo"), HiddenField).Value = ""
                CType(item.FindControl("hdnFootchildadmission"), HtmlInputHidden).Value = ""
                CType(item.FindControl("hdFooterAdmChildBdCode"), HiddenField).Value = ""
                CType(item.FindControl("hdFooterAdmChildBdNo"), HiddenField).Value = ""
                CType(item.FindControl("hdfooterRoomTypeName"), HiddenField).Value = ""
                CType(item.FindControl("txtdelivery"), TextBox).Text = ""
                CType(item.FindControl("hidFootDelivery"), HiddenField).Value = ""
                CType(item.FindControl("txtdeliverytype"), TextBox).Text = ""
                CType(item.FindControl("hidFootDeliveryType"), HiddenField).Value = ""
                CType(item.FindControl("cbprimary"), CheckBox).Checked = False
                CType(item.FindControl("txtweight"), TextBox).Text = ""
                CType(item.FindControl("txtapgarscore"), TextBox).Text = ""
                CType(item.FindControl("txtgravida"), TextBox).Text = ""
                CType(item.FindControl("hidFootGravida"), HiddenField).Value = ""
                CType(item.FindControl("txtpara"), TextBox).Text = ""
                CType(item.FindControl("hidFootPara"), HiddenField).Value = ""
                CType(item.FindControl("cbAdmisssion"), CheckBox).Checked = False
                ' Together with the empty serial, this puts AddRow back in append mode.
                hdnrptChildMode.Value = "0"
            End If
            '*****************RepeaterFooter Clear  End

            '*****************RepeaterBody NewAdmisson
            If e.CommandName = "NewAdmission" Then

                ' In mode "S" the admission panel is filled from the row's hidden fields, and the
                ' save button is shown so the details can still be saved. In mode "E" the stored
                ' admission is read instead, shown disabled, and the save button is hidden.
                If hfMode.Value = "S" Then
                    ' Any hfMode value other than "S" or "E" makes this command do nothing.
                    For K As Integer = 0 To rptChildDetails.Items.Count - 1
                        If e.CommandArgument = CType(rptChildDetails.Items(K).FindControl("hdSlNo"), HiddenField).Value Then
                            ' The panel is filled from the matching row's hidden admission values.
                            ' Names go to the text boxes and codes to the hidden fields.
                            txtAdmDoctor.Text = CType(rptChildDetails.Items(K).FindControl("hdAdmDoctorName"), HiddenField).Value
                            hdnAdmdocode.Value = CType(rptChildDetails.Items(K).FindControl("hdAdmDoctor"), HiddenField).Value
                            txtAdmType.Text = CType(rptChildDetails.Items(K).FindControl("hdAdmissionTypeName"), HiddenField).Value
                            hdnAdmtypeCode.Value = CType(rptChildDetails.Items(K).FindControl("hdAdmissionType"), HiddenField).Value
                            txtAdmReason.Text = CType(rptChildDetails.Items(K).FindControl("hdAdmissionReasonName"), HiddenField).Value
                            hdnAdmreason.Value = CType(rptChildDetails.Items(K).FindControl("hdAdmReason"), HiddenField).Value
                            txtDiagnosis.Text = CType(rptChildDetails.Items(K).FindControl("hdAdmDiagnosis"), HiddenField).Value
                            txtAdmRoomType.Text = CType(rptChildDetails.Items(K).FindControl("hdRoomTypeName"), HiddenField).Value
                            hdnAdmRoomType.Value = CType(rptChildDetails.Items(K).FindControl("hdRoomTypeCode"), HiddenField).Value
                            hdnAdmRcCode.Value = CType(rptChildDetails.Items(K).FindControl("hdRoomCategoryCode"), HiddenField).Value
                            ' The bed number text comes from hdAdmChildBdNo and its code from
                            ' hdAdmChildBdCode.
                            txtAdmBed.Text = CType(rptChildDetails.Items(K).FindControl("hdAdmChildBdNo"), HiddenField).Value
                            hdnBedCode.Value = CType(rptChildDetails.Items(K).FindControl("hdAdmChildBdCode"), HiddenField).Value
                            ' The admission date shown is the row's original birth date from
                            ' hdOlddate.
                            txtAdmissionDate.Text = CType(rptChildDetails.Items(K).FindControl("hdOlddate"), HiddenField).Value
                        End If
                    Next
                    ' The panel is shown through client script that runs on the next render.
                    _genFunc.RunScript(Me, " $('#dvChildAdmission').css('display', 'block');", True)
                    btnAdmissionSave.Visible = True
                ElseIf hfMode.Value = "E" Then

                    ' Patient details are disabled both before and after the lookup loop.
                    disablePatientDetails()

                    Dim dtChildAdmission As DataTable
                    Dim ChildIpNo As String
                    For i As Integer = 0 To rptChildDetails.Items.Count - 1
                        If e.CommandArgument = CType(rptChildDetails.Items(i).FindControl("hdSlNo"), HiddenField).Value Then

                            ' The row's child IP number is passed with hidSlno to load the stored
                            ' admission.
                            ChildIpNo = CType(rptChildDetails.Items(i).FindControl("hdCHildIpNo"), HiddenField).Value

                            ' The returned columns supply both the display name and the code for
                            ' most panel fields.
                            dtChildAdmission = pDAL.loadChildAdmDetails(hidSlno.Value, ChildIpNo)


                            ' Only the first returned row is shown. When nothing is returned, a
                            ' warning is shown and the panel stays as it was.
                            If dtChildAdmission.Rows.Count > 0 Then
                                txtAdmissionDate.Text = dtChildAdmission.Rows(0)("IPD_DATE").ToString
                                txtAdmDoctor.Text = dtChildAdmission.Rows(0)("DOC_NAME").ToString
                                hdnAdmdocode.Value = dtChildAdmission.Rows(0)("AdmDoctor").ToString
                                'Type
                                txtAdmType.Text = dtChildAdmission.Rows(0)("ADC_DESCRIPTION").ToString
                                hdnAdmtypeCode.Value = dtChildAdmission.Rows(0)("AdmissionType").ToString
                                'Bed
                                txtAdmBed.Text = dtChildAdmission.Rows(0)("BDC_NO").ToString
                                hdnBedCode.Value = dtChildAdmission.Rows(0)("BD_CODE").ToString
                                'Reason

                                txtAdmReason.Text = dtChildAdmission.Rows(0)("RSC_DESC").ToString
                                hdnAdmreason.Value = dtChildAdmission.Rows(0)("RS_CODE").ToString
                                'Diagnosis
                                txtDiagnosis.Text = dtChildAdmission.Rows(0)("IPC_DIAGNOSIS").ToString
                                'roomtype
                                txtAdmRoomType.Text = dtChildAdmission.Rows(0)("RTC_ALIAS").ToString

                                ' These fields show a stored admission, so they are disabled and
                                ' cannot be changed here.
                                txtAdmType.Enabled = False
                                txtDiagnosis.Enabled = False
                                txtAdmDoctor.Enabled = False
                                txtAdmBed.Enabled = False
                                txtAdmReason.Enabled = False
                                txtAdmRoomType.Enabled = False
                                ' The room type and room category codes are set after the text
                                ' boxes are disabled. They are hidden values, so the disabling
                                ' does not affect them.
                                hdnAdmRoomType.Value = dtChildAdmission.Rows(0)("RMC_RTCODE").ToString
                                hdnAdmRcCode.Value = dtChildAdmission.Rows(0)("RC_CODE").ToString

                                _genFunc.RunScript(Me, " $('#dvChildAdmission').css('display', 'block');", True)
                                btnAdmissionSave.Visible = False

                            Else
                                ' When the lookup returns no rows, the panel is not shown, and its
                                ' fields keep whatever they held before.
                                _genFunc.RunScript(Me, " ShowError('Warning', 'Admission details not found');", True)
                            End If

                        End If

                    Next
                    disablePatientDetails()

                    ' Here the three boxes are made read-only on the server controls, whereas Edit
                    ' does the same through client script.
                    txtLiveBirth.ReadOnly = True
                    txtConfinement.ReadOnly = True
                    txtHusband.ReadOnly = True
                End If
            End If
            '*******************Repeater New admission

        Catch ex As Exception
            ' Every failure in this handler, including a bad number or date, is only written to
            ' the log file. The user sees no message.
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
