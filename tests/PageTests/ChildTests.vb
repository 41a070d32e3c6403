Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Cylaza.Mediware.CAS.Domain

''' <summary>Jobs 7-12 of ../shared/JOBS.md (children, child admission, still births, save, open, delete), through the running page.</summary>
Public Class ChildTests

    ''' <summary>
    ''' Ids of the two repeaters on the page. Every cell in them is reached through page.GridField
    ''' with one of these ids.
    ''' </summary>
    Private Const Child As String = "rptChildDetails"
    Private Const Still As String = "rptStillBirth"

    ''' <summary>
    ''' Resolves the cell's posted name through GridField before writing it. Grid cells are named
    ''' under their repeater, so the bare id alone does not address them.
    ''' </summary>
    Friend Shared Sub SetCell(page As PageClient, grid As String, id As String, text As String)
        page.SetValue(page.GridField(grid, id), text)
    End Sub

    ''' <summary>
    ''' Returns the message from the first ShowError('Warning', '...') script in the returned HTML.
    ''' It returns "" when there is none, and the tests read "" as "this postback raised no
    ''' warning". The capture stops at the first single quote.
    ''' </summary>
    Friend Shared Function Warning(page As PageClient) As String
        Dim m = Regex.Match(page.Html, "ShowError\('Warning',\s*'([^']*)'\)")
        Return If(m.Success, m.Groups(1).Value, "")
    End Function

    ''' <summary>
    ''' Formats day first, on a 12-hour clock, with the invariant culture. For example, a time of
    ''' 14:07:09 is written as "02:07:09 PM" after the dd/MM/yyyy part, whatever culture the test
    ''' process runs under.
    ''' </summary>
    Private Shared Function Stamp(at As Date) As String
        Return at.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Opens the page and searches an admitted mother (admitted two hours ago) with the given counts.</summary>
    Friend Shared Function WithMother(total As String, live As String, Optional ByRef mother As String = Nothing, Optional query As String = "") As PageClient
        ' The mother number comes back through ByRef so callers can find her saved entry later
        ' with LastEntry. The register number is always "R" plus the mother number. Job12 and
        ' Save_RefusesAnIncompleteForm rely on that to reuse, or collide with, another entry's
        ' register number.
        mother = AdmittedMother()
        Dim page = PageClient.SignedIn(query)
        page.SetValue("txtPatientNo", mother)
        page.Click("btnSearchPatient")
        page.SetValue("txtHusband", "Husband")
        page.SetValue("txtRegNo", "R" & mother)
        page.SetValue("txtConfinement", total)
        page.SetValue("txtLiveBirth", live)
        Return page
    End Function

    ''' <summary>Checks a new child number (btnCheckPtno) and fills a valid entry row, born an hour ago.</summary>
    Friend Shared Function FillChild(page As PageClient, Optional childNo As String = Nothing) As String
        ' By default the child is a new female patient born today. The number is checked with
        ' btnCheckPtno before the other cells are set, so the row holds a looked-up patient. The
        ' birth time is one hour back, which stays before now. Weight 2.9 and Apgar 8 lie inside
        ' the 1–6 and 0–10 ranges that AddRow_RefusesAMissingOrWrongField shows the page enforces.
        If childNo Is Nothing Then childNo = NewPatient("F", Date.Today)
        SetCell(page, Child, "txtFooterPatientNo", childNo)
        page.Click("btnCheckPtno")
        SetCell(page, Child, "txtChildBdate", Stamp(Date.Now.AddHours(-1)))
        SetCell(page, Child, "txtReason", "Normal care")
        SetCell(page, Child, "hdReasonCode", "NC")
        SetCell(page, Child, "txtweight", "2.9")
        SetCell(page, Child, "txtapgarscore", "8")
        Return childNo
    End Function

    ''' <summary>
    ''' The footer add button is an image button, so it is clicked with image:=True. The same button
    ''' also commits an edit after ImbtnEditRow has loaded a row into the footer, and then the row
    ''' is replaced in place.
    ''' </summary>
    Friend Shared Sub AddRow(page As PageClient, grid As String)
        page.Click(page.GridField(grid, "ImbtnFootAddRow"), image:=True)
    End Sub

    ''' <summary>
    ''' row is the item index passed to GridField. Row 1 is the first data row, which shows up as
    ''' ctl01 in the posted names (see Job11).
    ''' </summary>
    Private Shared Sub RowCommand(page As PageClient, grid As String, button As String, row As Integer)
        page.Click(page.GridField(grid, button, row), image:=True)
    End Sub

    ''' <summary>
    ''' The doctor and ICD codes go into hidden fields, as a lookup pick would fill them. The date
    ''' is two hours back, so it is never in the future.
    ''' </summary>
    Private Shared Sub FillStillBirth(page As PageClient, cause As String)
        SetCell(page, Still, "txtSBDate", Stamp(Date.Now.AddHours(-2)))
        SetCell(page, Still, "txtSBGender", "Male")
        SetCell(page, Still, "txtSBCauseOfDeath", cause)
        SetCell(page, Still, "hdfooterDoctorCode", "D1")
        SetCell(page, Still, "hdSBicdCode", "P95")
    End Sub

    ''' <summary>An entry saved through the library: the mother admitted (ipNo), one existing child.</summary>
    Private Shared Function StoredEntry(ByRef mother As String, ByRef ipNo As String, ByRef childNo As String) As Integer
        ' Returns the saved entry's serial number. The mother, her ip number and the child number
        ' come back ByRef, so tests can reopen the entry with OpenEntry and query its tables.
        mother = AdmittedMother(ipNo)
        childNo = NewPatient("F", Date.Today)
        Return SavedEntry(mother, childNo, "N", ipNo)
    End Function

    Private Shared Function OpenEntry(slNo As Integer, ipNo As String) As PageClient
        ' SlNo selects the entry. PtIpOpStatus=IP together with IpNo opens it in the in-patient
        ' form, which Job10 shows is the only form that fills hdnMotherIpNo.
        Return PageClient.SignedIn("?SlNo=" & slNo & "&PtIpOpStatus=IP&IpNo=" & ipNo)
    End Function

    ' ---- One test a job ----------------------------------------------------------------------

    <Fact>
    Public Sub Job7_ChildrenGrid_AddEditDeleteClear()
        ' Two live births out of a total of two, so the grid may hold exactly two child rows.
        Dim page = WithMother("2", "2")
        Dim first = FillChild(page)
        AddRow(page, Child)
        Dim second = FillChild(page)
        AddRow(page, Child)
        ' Rows keep the order they were added in and are numbered 1 and 2. With both live births
        ' entered, the test expects no ChildFooterRow tag in the returned page.
        Assert.Equal({first, second}, page.Values("hdPatientNo"))
        Assert.Equal({"1", "2"}, page.Values("hdSlNo"))
        Assert.Null(page.Tag("ChildFooterRow"))

        ' Editing row 1 copies it into the footer. Adding again writes it back in the same place,
        ' so order and numbering stay the same and only the weight changes from 2.9 to 3.4.
        RowCommand(page, Child, "ImbtnEditRow", 1)
        Assert.Equal(first, page.Value(page.GridField(Child, "txtFooterPatientNo")))
        SetCell(page, Child, "txtweight", "3.4")
        AddRow(page, Child)
        Assert.Equal({"3.4", "2.9"}, page.Values("hidWeight"))
        Assert.Equal({first, second}, page.Values("hdPatientNo"))

        ' Deleting the first row renumbers the remaining row to 1.
        RowCommand(page, Child, "ImbtnDeleteRow", 1)
        Assert.Equal({second}, page.Values("hdPatientNo"))
        Assert.Equal({"1"}, page.Values("hdSlNo"))

        ' The footer is filled but not added. Clear empties only the footer cells and leaves the
        ' committed row in the grid.
        FillChild(page)
        page.Click(page.GridField(Child, "ImbtnFootClear"), image:=True)
        For Each id In {"txtFooterPatientNo", "txtChildBdate", "txtReason", "txtweight", "txtChildMomName"}
            Assert.Equal("", page.Value(page.GridField(Child, id)))
        Next
        Assert.Equal({second}, page.Values("hdPatientNo"))
    End Sub

    <Fact>
    Public Sub Job8_AdmissionPanelSave_NeedsDoctorAndBed_ThenMarksTheEntryRow()
        Dim page = WithMother("1", "1")
        FillChild(page)
        ' The doctor is checked first. Once a doctor is set, the bed is blanked on purpose so that
        ' the second save reaches the bed check.
        page.Click("btnAdmSave")
        Assert.Equal("Please select any doctor", Warning(page))
        page.SetValue("txtAdmDoctor", "Dr. Ravi Kumar")
        page.SetValue("hdnAdmdocode", "D2")
        page.SetValue("txtAdmBed", "")
        page.Click("btnAdmSave")
        Assert.Equal("Please select any bed", Warning(page))
        page.SetValue("txtAdmBed", "N-02")
        page.SetValue("hdnBedCode", "B3")
        page.SetValue("hdnAdmtypeCode", "NB")
        page.SetValue("txtDiagnosis", "Jaundice")
        page.Click("btnAdmSave")
        ' A successful panel save puts the admission into the footer's hidden fields with status
        ' "T". That is how the admission is carried onto the row at the next add.
        Assert.Equal("T", page.Value(page.GridField(Child, "hdfooterAdmStatus")))
        Assert.Equal("D2", page.Value(page.GridField(Child, "hdFooterAdmDoctor")))
        Assert.Equal("B3", page.Value(page.GridField(Child, "hdFooterAdmChildBdCode")))
        Assert.Equal("Jaundice", page.Value(page.GridField(Child, "hdFooterAdmDiagnosis")))

        ' The row carries the admission, and NewAdmission shows it again from the row.
        AddRow(page, Child)
        Assert.Equal({"T"}, page.Values("hdAdmStatus"))
        ' The doctor box is blanked first. Its value coming back therefore proves that
        ' ImbtnContAdmission reloads the panel from the row's stored values, and the page then
        ' shows the panel div with its save button.
        page.SetValue("txtAdmDoctor", "")
        RowCommand(page, Child, "ImbtnContAdmission", 1)
        Assert.Equal("Dr. Ravi Kumar", page.Value("txtAdmDoctor"))
        Assert.Equal("B3", page.Value("hdnBedCode"))
        Assert.True(page.HasScript("$('#dvChildAdmission').css('display', 'block');"))
        Assert.NotNull(page.Tag("btnAdmissionSave"))
    End Sub

    <Fact>
    Public Sub Job9_StillBirthsGrid_AddUpToTheLimitEditDeleteClear()
        ' A total of 3 with 1 live birth leaves room for two still births. The third add is
        ' refused, and only the first two causes are kept.
        Dim page = WithMother("3", "1")
        For Each cause In {"Cord", "Hypoxia", "Third"}
            FillStillBirth(page, cause)
            AddRow(page, Still)
        Next
        Assert.Equal("Still birth count already reached.", Warning(page))
        Assert.Equal({"Cord", "Hypoxia"}, page.Values("hdStillBirthCause"))

        ' Editing and re-adding works as in the children grid: the edited row keeps its place.
        RowCommand(page, Still, "ImbtnEditRow", 1)
        Assert.Equal("Cord", page.Value(page.GridField(Still, "txtSBCauseOfDeath")))
        SetCell(page, Still, "txtSBCauseOfDeath", "Infection")
        AddRow(page, Still)
        Assert.Equal({"Infection", "Hypoxia"}, page.Values("hdStillBirthCause"))

        ' After the delete, the remaining row is renumbered to 1.
        RowCommand(page, Still, "ImbtnDeleteRow", 1)
        Assert.Equal({"Hypoxia"}, page.Values("hdStillBirthCause"))
        Assert.Equal({"1"}, page.Values("hdStillBirthSlNo"))

        ' Clear empties the hidden doctor code as well as the visible cells.
        FillStillBirth(page, "Other")
        page.Click(page.GridField(Still, "ImbtnFootClear"), image:=True)
        Assert.Equal("", page.Value(page.GridField(Still, "txtSBCauseOfDeath")))
        Assert.Equal("", page.Value(page.GridField(Still, "hdfooterDoctorCode")))
    End Sub

    <Fact>
    Public Sub Job10_Save_StoresEntryChildrenAdmittedNewbornStillBirthAndDoctors()
        Dim mother As String = Nothing
        ' A total of 3 with 2 live births means the save needs two child rows and one still birth
        ' to balance.
        Dim page = WithMother("3", "2", mother)
        Dim known = FillChild(page)
        AddRow(page, Child)
        ' A newborn with no number, marked for admission through the panel: registered on save.
        page.Click("btnLoadNewPatientdetails")
        ' Registration status "N" with no patient number: the row is added with an empty
        ' hdPatientNo, and the patient is created on save (see the newborn query below).
        SetCell(page, Child, "hdfooterRegStatus", "N")
        SetCell(page, Child, "txtGender", "Male")
        SetCell(page, Child, "txtChildBdate", Stamp(Date.Now.AddMinutes(-30)))
        SetCell(page, Child, "txtReason", "Observation")
        SetCell(page, Child, "hdReasonCode", "OBS")
        SetCell(page, Child, "txtweight", "3.1")
        SetCell(page, Child, "txtapgarscore", "9")
        page.SetValue("txtAdmDoctor", "Dr. Asha Menon")
        page.SetValue("hdnAdmdocode", "D1")
        page.SetValue("txtAdmBed", "N-02")
        page.SetValue("hdnBedCode", "B3")
        page.SetValue("hdnAdmtypeCode", "NB")
        ' The admission panel is saved while the newborn is still in the footer, so its admission
        ' travels with this row and not with the first one.
        page.Click("btnAdmSave")
        AddRow(page, Child)
        Assert.Equal({known, ""}, page.Values("hdPatientNo"))
        FillStillBirth(page, "Cord")
        AddRow(page, Still)
        JobTests.AddDoctor(page, "Dr. Asha Menon", "D1")
        JobTests.AddDoctor(page, "Dr. Ravi Kumar", "D2")

        ' The ip number is read before saving. After a successful save the form is reset: the
        ' husband name and the grids are emptied, while the patient number stays.
        Dim ipNo = page.Value("hdnMotherIpNo")
        page.PostEvent("btnSave")
        Assert.True(page.HasScript("ShowError('Info','Data Successfully Saved');"), Warning(page))
        Assert.Equal(mother, page.Value("txtPatientNo"))
        Assert.Equal("", page.Value("txtHusband"))
        Assert.Empty(page.Values("hdPatientNo"))

        ' The saved data is checked through the database. There are two children, and the newborn
        ' is row 2 with a new patient number and sex "M" taken from "Male". The newborn's
        ' admission carries bed B3 and this entry's number, and the already-registered child gets
        ' no admission. The still birth and both doctor codes are stored.
        Dim slNo = LastEntry(mother)
        Assert.Equal(2L, Scalar("SELECT count(*) FROM birth_child WHERE br_slno = @p0", slNo))
        Dim newborn = CStr(Scalar("SELECT pt_no FROM birth_child WHERE br_slno = @p0 AND bc_slno = 2", slNo))
        Assert.NotEqual("", newborn)
        Assert.Equal("M", Scalar("SELECT ptc_sex FROM patient WHERE pt_no = @p0", newborn))
        Assert.Equal("B3", Scalar("SELECT bd_code FROM ipadmission WHERE pt_no = @p0 AND br_slno = @p1", newborn, slNo))
        Assert.Equal(0L, Scalar("SELECT count(*) FROM ipadmission WHERE pt_no = @p0", known))
        Assert.Equal("M", Scalar("SELECT brc_sex FROM birth_stillbirth WHERE br_slno = @p0", slNo))
        Assert.Equal("D1,D2", Scalar("SELECT string_agg(do_code, ',' ORDER BY do_code) FROM birth_doctor WHERE br_slno = @p0", slNo))

        ' Opened again, in the in-patient and the out-patient form.
        For Each form In {"&PtIpOpStatus=IP&IpNo=" & ipNo, "&PtIpOpStatus=OP"}
            page = PageClient.SignedIn("?SlNo=" & slNo & form)
            Assert.Equal("R" & mother, page.Value("txtRegNo"))
            Assert.Equal({"3", "2"}, {page.Value("txtConfinement"), page.Value("txtLiveBirth")})
            Assert.Equal({known, newborn}, page.Values("hdPatientNo"))
            Assert.Equal({"Cord"}, page.Values("hdStillBirthCause"))
            Assert.Equal({"D1", "D2"}, page.Values("hidDocCode"))
            Assert.Equal(If(form.Contains("IpNo"), ipNo, ""), page.Value("hdnMotherIpNo"))
        Next
    End Sub

    <Fact>
    Public Sub Job11_OpenSavedEntry_FillsTheFormInEditMode_AndSavesAgain()
        Dim mother As String = Nothing, ipNo As String = Nothing, childNo As String = Nothing
        Dim slNo = StoredEntry(mother, ipNo, childNo)
        Dim page = OpenEntry(slNo, ipNo)
        ' "E" marks edit mode. The husband and bed values come from the stored entry. The first
        ' child row's edit button renders disabled, the footer patient number is disabled and
        ' Cancel is enabled, unlike a new form, where OpenPage_FillsTheFormFromSettings finds
        ' Cancel disabled.
        Assert.Equal("E", page.Value("hfMode"))
        Assert.Equal(mother, page.Value("txtPatientNo"))
        Assert.Equal("Husband " & mother, page.Value("txtHusband"))
        Assert.Equal("W-101", page.Value("txtBed"))
        Assert.Equal({childNo}, page.Values("hdPatientNo"))
        Assert.Equal({"D1"}, page.Values("hidDocCode"))
        Assert.Matches("name=""rptChildDetails\$ctl01\$ImbtnEditRow""[^>]*aspNetDisabled", page.Html)
        Assert.DoesNotContain("disabled=", page.Tag("BtnCancel"))
        Assert.Contains("disabled", page.Tag("txtFooterPatientNo"))

        page.SetValue("txtInformed", "Midwife")
        ' Saving in edit mode updates the same entry. The success text differs from a first save,
        ' and LastEntry still returns slNo, so no new entry was created.
        page.PostEvent("btnSave")
        Assert.True(page.HasScript("ShowError('Info','Data Saved Successfully');"), Warning(page))
        Assert.Equal("Midwife", Scalar("SELECT brc_informedby FROM birth_entry WHERE br_slno = @p0", slNo))
        Assert.Equal(slNo, LastEntry(mother))
    End Sub

    <Fact>
    Public Sub Job12_DeleteSavedEntry_CancelsItAndFreesItsChild()
        Dim mother As String = Nothing, ipNo As String = Nothing, childNo As String = Nothing
        Dim slNo = StoredEntry(mother, ipNo, childNo)
        Dim page = OpenEntry(slNo, ipNo)
        ' Delete marks the entry cancelled with "Y" rather than removing it, since the row can
        ' still be queried afterwards.
        page.PostEvent("BtnDelete")
        Assert.True(page.HasScript("ShowError('Info','Data deleted successfully');"))
        Assert.Equal("Y", Scalar("SELECT brc_cancel FROM birth_entry WHERE br_slno = @p0", slNo))

        ' A cancelled entry opens with an empty form and no children.
        page = OpenEntry(slNo, ipNo)
        Assert.Equal("", page.Value("txtPatientNo"))
        Assert.Empty(page.Values("hdPatientNo"))
        ' The cancelled entry's child passes the check again with no warning and can be added to a
        ' new entry.
        page = WithMother("1", "1")
        FillChild(page, childNo)
        Assert.Equal("", Warning(page))
        AddRow(page, Child)
        Assert.Equal({childNo}, page.Values("hdPatientNo"))
        ' Its register number is free for another mother.
        page.SetValue("txtRegNo", "R" & mother)
        JobTests.AddDoctor(page, "Dr. Asha Menon", "D1")
        page.PostEvent("btnSave")
        Assert.True(page.HasScript("ShowError('Info','Data Successfully Saved');"), Warning(page))
    End Sub

    ' ---- Rules and error paths the jobs rest on ---------------------------------------------

    <Fact>
    Public Sub AddRow_RefusesAMissingOrWrongField()
        Dim page = WithMother("2", "2")
        ' Each case gives a field, the value to put in it, and the warning expected. Some expected
        ' messages end with a space, and that space is part of the text compared. A time two hours
        ' ahead fails as a future date. A minute of 61 fails as an invalid time.
        Dim cases As New List(Of Tuple(Of String, String, String)) From {
            Tuple.Create("txtFooterPatientNo", "", "Please enter patient Number"),
            Tuple.Create("txtLiveBirth", "", "Please enter live Birth count"),
            Tuple.Create("txtChildBdate", "", "Please enter child birth date"),
            Tuple.Create("txtChildBdate", Stamp(Date.Now.AddHours(2)), "Please enter valid birth date "),
            Tuple.Create("txtChildBdate", Date.Today.ToString("dd/MM/yyyy") & " 10:61:00 AM", "Please enter valid birth time "),
            Tuple.Create("hdReasonCode", "", "Please enter type of attention"),
            Tuple.Create("txtweight", "", "Please enter weight"),
            Tuple.Create("txtapgarscore", "", "Please enter Apgar Score"),
            Tuple.Create("txtweight", "7.5", "Baby Weight Must be in between 1 and 6"),
            Tuple.Create("txtapgarscore", "11", "Baby Apgar score Must be in between 0 and 10")}
        For Each c In cases
            FillChild(page)
            ' The live-birth count is a form field, not a grid cell, so it is set by its own id.
            Dim field = If(c.Item1 = "txtLiveBirth", c.Item1, page.GridField(Child, c.Item1))
            page.SetValue(field, c.Item2)
            AddRow(page, Child)
            Assert.Equal(c.Item3, Warning(page))
            ' Each refusal leaves the grid empty. The live-birth count is restored after every
            ' case because one case blanks it, and FillChild refills the footer at the start of
            ' the next pass.
            Assert.Empty(page.Values("hdPatientNo"))
            page.SetValue("txtLiveBirth", "2")
        Next
        ' A value out of the norms is cleared for entry again.
        Assert.Equal("", page.Value(page.GridField(Child, "txtapgarscore")))
    End Sub

    <Fact>
    Public Sub AddRow_WithAdmission_BirthMustFollowTheMothersAdmission()
        Dim page = WithMother("1", "1")
        FillChild(page)
        ' Status "T" makes the row count as admitted. A birth a day and three hours back falls
        ' before the mother's admission two hours ago, so the row is refused.
        SetCell(page, Child, "hdfooterAdmStatus", "T")
        SetCell(page, Child, "txtChildBdate", Stamp(Date.Today.AddDays(-1).AddHours(-3)))
        AddRow(page, Child)
        Assert.Equal("Birth date must be greater than mother admit date ", Warning(page))
        Assert.Empty(page.Values("hdPatientNo"))
        ' Without an admission the same date is taken.
        SetCell(page, Child, "hdfooterAdmStatus", "")
        AddRow(page, Child)
        Assert.Single(page.Values("hdPatientNo"))
    End Sub

    <Fact>
    Public Sub AddRow_RefusesAChildOfASavedEntry_AndASecondPrimaryDelivery()
        Dim mother As String = Nothing, ipNo As String = Nothing, childNo As String = Nothing
        ' childNo already belongs to a saved entry. The mother searched for here is a different
        ' one.
        StoredEntry(mother, ipNo, childNo)
        Dim page = WithMother("1", "1")
        FillChild(page)
        ' Typed after the check (as a browser may post it): AddRow looks the number up itself.
        SetCell(page, Child, "txtFooterPatientNo", childNo)
        AddRow(page, Child)
        Assert.Equal("Child already added", Warning(page))
        Assert.Empty(page.Values("hdPatientNo"))

        ' This mother already has a saved entry with a child saved with "Y". The test then expects
        ' a primary mark on a new row for her to be refused.
        Dim other = AdmittedMother()
        SavedEntry(other, NewPatient("F", Date.Today), "Y")
        page = PageClient.SignedIn()
        page.SetValue("txtPatientNo", other)
        page.Click("btnSearchPatient")
        page.SetValue("txtLiveBirth", "1")
        FillChild(page)
        ' A browser posts a checked box as "on" and leaves an unchecked box out, so the box is
        ' ticked by setting the field and unticked by removing it.
        page.Fields(page.GridField(Child, "cbprimary")) = "on"
        AddRow(page, Child)
        Assert.Equal("Primary Delivery is Already Marked for this Patient ", Warning(page))
        Assert.Empty(page.Values("hdPatientNo"))
        ' Marked while its row is edited: refused, and the row is still the one being edited.
        page.Fields.Remove(page.GridField(Child, "cbprimary"))
        ' The row is added unticked, then edited and ticked. That add is refused, yet after
        ' unticking and changing the weight the next add updates the same row, leaving one row
        ' with weight 3.3.
        AddRow(page, Child)
        RowCommand(page, Child, "ImbtnEditRow", 1)
        page.Fields(page.GridField(Child, "cbprimary")) = "on"
        AddRow(page, Child)
        Assert.Equal("Primary Delivery is Already Marked for this Patient ", Warning(page))
        page.Fields.Remove(page.GridField(Child, "cbprimary"))
        SetCell(page, Child, "txtweight", "3.3")
        AddRow(page, Child)
        Assert.Equal({"3.3"}, page.Values("hidWeight"))

        ' Two rows of the entry being made: only one is primary, and that row can be edited.
        page = WithMother("2", "2")
        FillChild(page)
        page.Fields(page.GridField(Child, "cbprimary")) = "on"
        AddRow(page, Child)
        FillChild(page)
        page.Fields(page.GridField(Child, "cbprimary")) = "on"
        AddRow(page, Child)
        Assert.Equal("Primary Delivery is Already Marked for this Patient ", Warning(page))
        Assert.Equal({"Y"}, page.Values("hidPrimary"))
        RowCommand(page, Child, "ImbtnEditRow", 1)
        AddRow(page, Child)
        Assert.Equal({"Y"}, page.Values("hidPrimary"))
    End Sub

    <Fact>
    Public Sub Save_StillBirthWithoutItsDate_IsStoredAtTheSaveTime()
        Dim mother As String = Nothing
        ' A total of 2 with 1 live birth leaves exactly one still birth.
        Dim page = WithMother("2", "1", mother)
        FillChild(page)
        AddRow(page, Child)
        FillStillBirth(page, "Cord")
        ' With the date blanked, the row is still added, and the stored date is the date of the
        ' save.
        SetCell(page, Still, "txtSBDate", "")
        AddRow(page, Still)
        JobTests.AddDoctor(page, "Dr. Asha Menon", "D1")
        page.PostEvent("btnSave")
        Assert.True(page.HasScript("ShowError('Info','Data Successfully Saved');"), Warning(page))
        Assert.Equal(Date.Today, CDate(Scalar("SELECT brd_date::date FROM birth_stillbirth WHERE br_slno = @p0", LastEntry(mother))))
    End Sub

    <Fact>
    Public Sub AddRow_UnreadableBirthDate_IsLoggedAndAddsNothing()
        Dim page = WithMother("1", "1")
        FillChild(page)
        ' A date with no time part is the unreadable input.
        SetCell(page, Child, "txtChildBdate", Date.Today.ToString("dd/MM/yyyy"))
        Dim logFile = "/tmp/birthentry-log/BirthEntry.log"
        ' The log's length is taken first so that only the text written by this request is
        ' searched. ReadWrite sharing lets the file be read while another process may still hold
        ' it open for writing.
        Dim before = If(File.Exists(logFile), New FileInfo(logFile).Length, 0)
        AddRow(page, Child)
        Assert.Empty(page.Values("hdPatientNo"))
        Using reader As New StreamReader(New FileStream(logFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            reader.BaseStream.Seek(before, SeekOrigin.Begin)
            Assert.Contains("rptChildDetails_ItemCommand", reader.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub Save_RefusesAnIncompleteForm()
        ' This builds a form that would save. Each case below breaks one field, posts, checks the
        ' warning and restores the field, so the cases do not affect each other.
        Dim page = WithMother("2", "1")
        FillChild(page)
        AddRow(page, Child)
        JobTests.AddDoctor(page, "Dr. Asha Menon", "D1")
        FillStillBirth(page, "Cord")
        AddRow(page, Still)
        ' The count cases, with one child row and one still-birth row: total 0 with live 1 means
        ' live exceeds the total. Live 2 does not match the one child row. Total 3 with live 1
        ' expects two still births against the one row.
        Dim cases As New List(Of Tuple(Of String, String, String)) From {
            Tuple.Create("txtPatientNo", "", "Please enter patient ID"),
            Tuple.Create("txtHusband", "", "Please enter husband name"),
            Tuple.Create("txtConfinement", "", "Total confinement not entered"),
            Tuple.Create("txtRegNo", "", "Please enter Register Number"),
            Tuple.Create("txtauthorityinformed", "", "Please enter Informed Date"),
            Tuple.Create("txtpregduration", "41", "Pregnancy Duration cannot be greater than 40 Weeks"),
            Tuple.Create("txtLiveBirth", "", "Live birth details not entered.Cannot save"),
            Tuple.Create("txtConfinement", "0", "Live birth count does not match with total confinement."),
            Tuple.Create("txtLiveBirth", "2", "Live birth count does not match."),
            Tuple.Create("txtConfinement", "3", "Still birth count does not match."),
            Tuple.Create("txtauthorityinformed", Date.Today.AddDays(1).ToString("dd/MM/yyyy"), "Inform date cannot be greater than current date")}
        For Each c In cases
            Dim kept = page.Value(c.Item1)
            page.SetValue(c.Item1, c.Item2)
            page.PostEvent("btnSave")
            Assert.Equal(c.Item3, Warning(page))
            page.SetValue(c.Item1, kept)
        Next
        ' Another mother's saved entry already holds the register number "R" plus her number, so
        ' typing that number here is refused.
        Dim other = NewPatient("F", Date.Today.AddYears(-30))
        SavedEntry(other, NewPatient("F", Date.Today), "N")
        page.SetValue("txtRegNo", "R" & other)
        page.PostEvent("btnSave")
        Assert.Equal("Register no already used for another patient", Warning(page))
    End Sub

    <Fact>
    Public Sub Save_RefusesEmptyGridsAndAnAdmittedNewborn_InIPAsksForAdvance()
        ' This is opened from the IP module. The checks run in order: an empty children grid, then
        ' an empty doctors grid, then a child who is already admitted.
        Dim page = WithMother("1", "1", Nothing, "?Module=IP")
        page.PostEvent("btnSave")
        Assert.Equal("Child details not entered.Cannot save", Warning(page))
        Dim childNo = FillChild(page)
        AddRow(page, Child)
        page.PostEvent("btnSave")
        Assert.Equal("Doctor details not entered.Cannot save", Warning(page))
        JobTests.AddDoctor(page, "Dr. Asha Menon", "D1")
        ' The child is admitted directly, so the newborn check fails until the row is replaced by
        ' a fresh child.
        Admit(childNo, Date.Now.AddMinutes(-5))
        page.PostEvent("btnSave")
        Assert.Equal("New Born patient already admitted", Warning(page))
        RowCommand(page, Child, "ImbtnDeleteRow", 1)
        FillChild(page)
        AddRow(page, Child)
        page.PostEvent("btnSave")
        ' In the IP module a complete save ends by opening the advance dialog script, which the
        ' test expects instead of the success message.
        Assert.True(page.HasScript("ShowAdvanceDialog();"), Warning(page))
    End Sub

    <Fact>
    Public Sub SavedEntryWithAdmittedChild_ShowsTheStoredAdmission_AndIsNotDeleted()
        Dim mother As String = Nothing, ipNo As String = Nothing, childNo As String = Nothing
        Dim slNo = StoredEntry(mother, ipNo, childNo)
        ' The child's own admission is tied to this entry by setting its br_slno.
        Scalar("UPDATE ipadmission SET br_slno = @p0 WHERE ip_no = @p1", slNo, Admit(childNo, Date.Now.AddMinutes(-5)))
        Dim page = OpenEntry(slNo, ipNo)
        ' A stored admission is shown read-only: the doctor box is disabled and the panel has no
        ' save button.
        RowCommand(page, Child, "ImbtnContAdmission", 1)
        Assert.Equal("Dr. Asha Menon", page.Value("txtAdmDoctor"))
        Assert.Equal("B1", page.Value("hdnBedCode"))
        Assert.Contains("disabled", page.Tag("txtAdmDoctor"))
        Assert.Null(page.Tag("btnAdmissionSave"))

        ' Delete is refused while a child of the entry is admitted, and brc_cancel stays "N".
        page.PostEvent("BtnDelete")
        Assert.Equal("Cannot delete birth entry, admission found for child", Warning(page))
        Assert.Equal("N", Scalar("SELECT brc_cancel FROM birth_entry WHERE br_slno = @p0", slNo))
    End Sub
End Class
