Imports System.IO

''' <summary>Jobs 1-6 and 13-17 of ../shared/JOBS.md, through the running page (./start.sh).</summary>
Public Class JobTests

    ''' <summary>
    ''' Matches the whole script text, quotes included, so the message must match the page's text
    ''' exactly.
    ''' </summary>
    Private Shared Function Warned(page As PageClient, message As String) As Boolean
        Return page.HasScript("ShowError('Warning','" & message & "');")
    End Function

    <Fact>
    Public Sub OpenPage_FillsTheFormFromSettings()
        ' A new form gets today's date for both the entry date and the informed date. The hidden
        ' mandatory flags come from settings, and the Mandatory class is added by script only for
        ' the flagged register number. Footer field names start with "rpt" because they sit inside
        ' repeater footers.
        Dim page = PageClient.SignedIn()
        Dim today = Date.Now.ToString("dd/MM/yyyy")
        Assert.Equal(today, page.Value("lblDate"))
        Assert.Equal(today, page.Value("txtauthorityinformed"))
        Assert.Equal("Y", page.Value("hidMANRegisterNo"))
        Assert.Equal("N", page.Value("hidMANPregnancyDur"))
        Assert.Equal("Y", page.Value("hidManApgar"))
        Assert.True(page.HasScript("$('#txtRegNo').addClass('Mandatory');"))
        Assert.False(page.HasScript("$('#txtpregduration').addClass('Mandatory');"))
        Assert.Equal("OU1", page.Value("hdnoucode"))
        For Each footerField In {"txtFooterDoctor", "txtFooterPatientNo", "txtSBDate"}
            Assert.StartsWith("rpt", page.FieldName(footerField))
        Next
        Assert.Contains("disabled", page.Tag("BtnCancel"))
        Assert.NotNull(page.Tag("titile"))
    End Sub

    <Fact>
    Public Sub OpenPage_WithoutSessionGoesToSignIn_AndCallFromNsHidesTheTitle()
        ' Redirects are not followed, so the sign-in redirect's Location header can be read.
        Dim anonymous As New PageClient With {.FollowRedirects = False}
        anonymous.Open()
        Assert.StartsWith("/SignIn.aspx", anonymous.Location)

        ' When the page is called from NS, the title and the close button are left out of the
        ' page.
        Dim page = PageClient.SignedIn("?CallFrom=NS")
        Assert.Null(page.Tag("titile"))
        Assert.Null(page.Tag("DivRightCloseButton11"))
    End Sub

    <Fact>
    Public Sub OpenWithPtno_LoadsTheMother()
        Dim ipNo As String = Nothing
        Dim mother = AdmittedMother(ipNo)
        ' The number is passed in its integer form. The test expects the page to show the mother's
        ' number as stored, together with her ip number.
        Dim page = PageClient.SignedIn("?ptno=" & CInt(mother))
        Assert.Equal(mother, page.Value("txtPatientNo"))
        Assert.Equal("Test " & mother, page.Value("txtName"))
        Assert.Equal(ipNo, page.Value("hdnMotherIpNo"))
    End Sub

    <Fact>
    Public Sub SearchPatient_FillsTheMothersDetails()
        Dim ipNo As String = Nothing
        Dim mother = AdmittedMother(ipNo)
        Dim page = PageClient.SignedIn()
        ' A leading space and the integer form still load the mother, and the number comes back in
        ' its stored form.
        page.SetValue("txtPatientNo", " " & CInt(mother).ToString())
        page.Click("btnSearchPatient")
        Assert.Equal(mother, page.Value("txtPatientNo"))
        Assert.Equal("Test " & mother, page.Value("txtName"))
        Assert.Equal("Street " & mother, page.Value("txtAddress1"))
        Assert.Equal("30", page.Value("txtAge"))
        Assert.Equal("W-101", page.Value("txtBed"))
        Assert.Equal(ipNo, page.Value("hdnMotherIpNo"))
        Assert.Equal("Passport", page.Value("txtId"))
    End Sub

    <Fact>
    Public Sub SearchPatient_RefusesWhoCannotBeTheMother()
        ' Each candidate fails one rule: a male patient, a 16-year-old, a patient never admitted,
        ' a discharged patient, an unknown number, and a patient with a stored message. That
        ' message is itself shown as the warning text. Every refusal clears both the number and
        ' the name.
        Dim male = NewPatient("M", Date.Today.AddYears(-30))
        Admit(male, Date.Today.AddDays(-1))
        Dim girl = NewPatient("F", Date.Today.AddYears(-16))
        Admit(girl, Date.Today.AddDays(-1))
        Dim notAdmitted = NewPatient("F", Date.Today.AddYears(-30))
        Dim discharged = NewPatient("F", Date.Today.AddYears(-30))
        Admit(discharged, Date.Today.AddDays(-5), Date.Today.AddDays(-2))
        Dim blocked = AdmittedMother()
        Scalar("INSERT INTO patient_message (pt_no, descr) VALUES (@p0, 'Linked to another record')", blocked)

        Dim cases = {
            Tuple.Create(male, "ShowError('Warning','Please select a female patient');"),
            Tuple.Create(girl, "ShowError('Warning','Patients age is below 18');"),
            Tuple.Create(notAdmitted, "ShowError('Warning','Patient is not admitted');"),
            Tuple.Create(discharged, "ShowError('Warning','Patient is not admitted');"),
            Tuple.Create("999999", "ShowError('Warning','Patient not found');"),
            Tuple.Create(blocked, "'Linked to another record');")}
        For Each refusal In cases
            Dim page = PageClient.SignedIn()
            page.SetValue("txtPatientNo", refusal.Item1)
            page.Click("btnSearchPatient")
            Assert.True(page.HasScript(refusal.Item2), refusal.Item2)
            Assert.Equal("", page.Value("txtPatientNo"))
            Assert.Equal("", page.Value("txtName"))
        Next
    End Sub

    <Fact>
    Public Sub SearchPatient_FromOutPatientsNeedsNoAdmission()
        Dim outPatient = NewPatient("F", Date.Today.AddYears(-30))
        ' In the OP module a patient with no admission is accepted, and no mother ip number is
        ' set.
        Dim page = PageClient.SignedIn("?Module=OP")
        page.SetValue("txtPatientNo", outPatient)
        page.Click("btnSearchPatient")
        Assert.Equal("Test " & outPatient, page.Value("txtName"))
        Assert.Equal("", page.Value("hdnMotherIpNo"))
    End Sub

    ''' <summary>
    ''' The doctors repeater id is spelled "rptDOctor", and it must be used exactly like that. The
    ''' code goes into a hidden field, and the positional True is the image-button flag.
    ''' </summary>
    Friend Shared Sub AddDoctor(page As PageClient, name As String, code As String)
        page.SetValue("txtFooterDoctor", name)
        page.SetValue("hdndocode", code)
        page.Click(page.GridField("rptDOctor", "ImbtnFootAddRow"), True)
    End Sub

    <Fact>
    Public Sub DoctorsGrid_AddEditDeleteClear()
        Dim page = PageClient.SignedIn()
        ' An empty name is refused and adds no row.
        AddDoctor(page, "", "")
        Assert.True(Warned(page, "Please select doctor name"))
        Assert.Empty(page.Values("hidDocName"))

        AddDoctor(page, "Dr. Asha Menon", "D1")
        AddDoctor(page, "Dr. Ravi Kumar", "D2")
        Assert.Equal({"Dr. Asha Menon", "Dr. Ravi Kumar"}, page.Values("hidDocName"))

        ' The first row's edit button is clicked by its posted name. Adding afterwards replaces
        ' that row in place.
        page.Click("rptDOctor$ctl01$ImbtnEditRow", True)
        Assert.Equal("Dr. Asha Menon", page.Value("txtFooterDoctor"))
        AddDoctor(page, "Dr. New", "D9")
        Assert.Equal({"Dr. New", "Dr. Ravi Kumar"}, page.Values("hidDocName"))
        Assert.Equal({"D9", "D2"}, page.Values("hidDocCode"))

        ' After the delete, the remaining doctor is renumbered to 1.
        page.Click("rptDOctor$ctl01$ImbtnDeleteRow", True)
        Assert.Equal({"Dr. Ravi Kumar"}, page.Values("hidDocName"))
        Assert.Equal({"1"}, page.Values("hdDoctorSlNo"))

        page.SetValue("txtFooterDoctor", "Dr. Half typed")
        page.Click(page.GridField("rptDOctor", "ImbtnFootClear"), True)
        Assert.Equal("", page.Value("txtFooterDoctor"))
        Assert.Equal({"Dr. Ravi Kumar"}, page.Values("hidDocName"))
    End Sub

    <Fact>
    Public Sub CheckChildNumber_FillsTheEntryRow()
        ' The child number is typed in integer form and returned in its stored form. The row gets
        ' the patient's gender, name and salutation, and no confirmation box is raised for a child
        ' born today.
        Dim child = NewPatient("F", Date.Today)
        Dim page = PageClient.SignedIn()
        page.SetValue("txtFooterPatientNo", CInt(child).ToString())
        page.Click("btnCheckPtno")
        Assert.Equal(child, page.Value("txtFooterPatientNo"))
        Assert.Equal("Female", page.Value("txtGender"))
        Assert.Equal("Test " & child, page.Value("txtChildMomName"))
        Assert.Equal("MRS", page.Value("hdSalutationCode"))
        Assert.False(page.HasScript("UserMesgBox("))
    End Sub

    <Fact>
    Public Sub CheckChildNumber_RefusesOrAsks()
        Dim mother = AdmittedMother()
        Dim savedChild = NewPatient("F", Date.Today)
        SavedEntry(NewPatient("F", Date.Today.AddYears(-30)), savedChild, "N")
        Dim olderChild = NewPatient("M", Date.Today.AddYears(-3))

        ' Each refusal clears the typed number: a child number equal to the mother's, a child
        ' already in a saved entry, and an unknown number.
        Dim cases = {
            Tuple.Create(mother, "ShowError('Warning','Child patient ID cannot be same as mother patient ID');"),
            Tuple.Create(savedChild, "ShowError('Warning','Child already added');"),
            Tuple.Create("999999", "ShowError('Warning','Invalid patient number');")}
        For Each refusal In cases
            Dim page = PageClient.SignedIn("?ptno=" & mother)
            page.SetValue("txtFooterPatientNo", refusal.Item1)
            page.Click("btnCheckPtno")
            Assert.True(page.HasScript(refusal.Item2), refusal.Item2)
            Assert.Equal("", page.Value("txtFooterPatientNo"))
        Next

        ' A three-year-old is not refused. The page asks for confirmation through UserMesgBox and
        ' still fills the row.
        Dim asked = PageClient.SignedIn("?ptno=" & mother)
        asked.SetValue("txtFooterPatientNo", olderChild)
        asked.Click("btnCheckPtno")
        Assert.True(asked.HasScript("UserMesgBox('Child age is greater than 1 years. Do you want to proceed ?'"))
        Assert.Equal("Male", asked.Value("txtGender"))
    End Sub

    <Fact>
    Public Sub NewBornDetails_FromTheHospitalsSalutation()
        Dim mother = AdmittedMother()
        Dim page = PageClient.SignedIn("?ptno=" & mother)
        ' The newborn's salutation comes from the signed-in hospital's setting. With hoCode H9 the
        ' warning is expected instead. The Apgar field is marked mandatory and gravida is not.
        page.Click("btnLoadNewPatientdetails")
        Assert.Equal("Baby", page.Value("txtSalutaion"))
        Assert.Equal("BB", page.Value("hdSalutationCode"))
        Assert.Equal("Test " & mother, page.Value("txtChildMomName"))
        Assert.Contains("class=""Mandatory""", page.Tag("txtapgarscore"))
        Assert.DoesNotContain("Mandatory", page.Tag("txtgravida"))

        Dim elsewhere = PageClient.SignedIn(hoCode:="H9")
        elsewhere.Click("btnLoadNewPatientdetails")
        Assert.True(Warned(elsewhere, "Set Newborn child Salutation"))
    End Sub

    <Fact>
    Public Sub Clear_EmptiesTheFormAndReloads()
        Dim page = PageClient.SignedIn("?ptno=" & AdmittedMother())
        page.Click("BtnClear")
        ' Clear reloads the page by script, and the returned form is already empty.
        Assert.True(page.HasScript("window.location.href = 'BirthEntry.aspx';"))
        Assert.Equal("", page.Value("txtPatientNo"))
        Assert.Equal("", page.Value("txtName"))
    End Sub

    <Fact>
    Public Sub Search_GoesToTheSearchPageOfTheCaller()
        ' The search page each caller is sent to, all under /IP/. An unknown caller gets the plain
        ' search page.
        For Each pair In {Tuple.Create("?Module=IP", "BirthEntrySearch.aspx?From=IP"),
                          Tuple.Create("?CallFrom=NS", "BirthEntrySearch.aspx?From=NS&Module=NS"),
                          Tuple.Create("?Module=OP", "BirthEntrySearch.aspx?From=CA"),
                          Tuple.Create("", "BirthEntrySearch.aspx")}
            Dim page = PageClient.SignedIn(pair.Item1)
            page.FollowRedirects = False
            page.Click("btnSearch")
            Assert.EndsWith("/IP/" & pair.Item2, page.Location)
        Next
    End Sub

    <Fact>
    Public Sub ChildAdmissionDetails_PageMethod()
        Dim ipNo As String = Nothing
        Dim mother = AdmittedMother(ipNo)
        ' The entry is saved directly through IPAdmissionBLL.SaveBirthEntry with an admitted
        ' newborn. The page method then returns that child's admission as JSON, with the doctor
        ' code resolved to the doctor's name.
        Dim header = Data.Header(mother, ipNo)
        header.BrnTotal = "1"
        header.BrnLive = "1"
        Dim baby = Child("", "N")
        baby.AdmissionStatus = "T"
        baby.DoCode = "D2"
        baby.ipc_AdmitTypeCode = "NB"
        baby.BdCode = "B3"
        baby.AdmRTCode = "NICU"
        baby.RcCode = "RC2"
        baby.ipc_Diagnosis = "Jaundice"
        Assert.True(New Cylaza.Mediware.CAS.Domain.IPAdmissionBLL().SaveBirthEntry(header, List(), List(baby), Doctors("D1"), "S"))
        Dim slNo = LastEntry(mother)
        Dim childIp = CStr(Scalar("SELECT ip_no FROM ipadmission WHERE br_slno = @p0", slNo))

        Dim page = PageClient.SignedIn()
        Dim json = page.PostJson(PageClient.PagePath & "/GetChildAdmissionDetails",
                                 "{""paramData"":{""slno"":""" & slNo & """,""ipno"":""" & childIp & """}}")
        Assert.Contains("""Doc_Name"":""Dr. Ravi Kumar""", json)
        Assert.Contains("""Bed_Code"":""B3""", json)
        Assert.Contains("""Diagnosis"":""Jaundice""", json)
        Assert.Contains("""Admtype_Code"":""NB""", json)
    End Sub

    <Fact>
    Public Sub FailureInAHandler_IsLoggedAndThePageCarriesOn()
        Dim log = "/tmp/birthentry-log/BirthEntry.log"
        Dim before = If(File.Exists(log), New FileInfo(log).Length, 0)
        Dim page = PageClient.SignedIn()
        ' With the total count blank, the still-birth add handler fails. The page still renders
        ' the grid, and the log gains an entry naming the handler.
        page.SetValue("txtConfinement", "")
        page.Click(page.GridField("rptStillBirth", "ImbtnFootAddRow"), True)
        Assert.Contains("rptStillBirth", page.Html)
        Using reader As New StreamReader(New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            reader.BaseStream.Seek(before, SeekOrigin.Begin)
            Assert.Contains("rptStillBirth_ItemCommand", reader.ReadToEnd())
        End Using
    End Sub
End Class
