Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>SaveBirthEntry, the load methods, cancelling and the counts that rest on saved entries.</summary>
Public Class BirthEntryTests

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test gets its own
    ''' business-layer and data-layer objects. Most checks go through the business layer. A few read
    ''' methods are called on the data layer directly.
    ''' </summary>
    Private ReadOnly bll As New IPAdmissionBLL
    Private ReadOnly dal As New IPAdmissionDAL

    <Fact>
    Public Sub NewEntryRegistersNewbornAdmitsItAndLoadsBack()
        ' Patient and admission numbers come from database sequences, so every run works on fresh
        ' rows. The tests share only the master rows, such as beds, doctors and hospital H1.
        Dim mother As String = NewPatient("F", #5/1/1992#)
        ' The mother was admitted yesterday and has no discharge date, so the header carries an
        ' admission that is still open.
        Dim ip As String = Admit(mother, Date.Today.AddDays(-1))
        Dim older As String = NewPatient("M", Date.Today.AddDays(-2))
        ' An empty patient number marks a child not yet registered. The asserts expect the save to
        ' register it with a six-digit number and, because AdmissionStatus and the admission
        ' fields are set, to admit it as well.
        Dim newborn As BirthRegDto = Child("", "Y")
        newborn.AdmissionStatus = "T" : newborn.DoCode = "D2" : newborn.BdCode = "B2" : newborn.ipc_AdmitTypeCode = "NB"
        newborn.AdmRTCode = "NICU" : newborn.RcCode = "RC2" : newborn.ipc_Diagnosis = "Jaundice"
        Dim h As BirthRegDto = Header(mother, ip)
        ' The doubled apostrophe is the SQL-escaped form. The asserts below expect a single
        ' apostrophe back, both in the entry's husband field and in the newborn's guardian.
        h.BrcHusband = "O''Brien" : h.Ptc_Guardian = h.BrcHusband

        ' Mode "S" saves a new entry with one still birth, two children and two doctors. The
        ' children are the new newborn, marked primary, and an already registered older patient,
        ' not primary.
        Assert.True(bll.SaveBirthEntry(h, List(StillBirth()), List(newborn, Child(older, "N")), Doctors("D1", "D2"), "S"))
        ' The save returns only success, so the serial is read back as this mother's highest
        ' serial.
        Dim slNo As Integer = LastEntry(mother)

        Dim head As DataTable = bll.loadBirthPatientDetails(slNo.ToString(), ip)
        Assert.Equal(1, head.Rows.Count)
        Dim r As DataRow = head.Rows(0)
        ' The load gives the date as dd/MM/yyyy text, so the expected value is built in the
        ' invariant culture and compared as a string.
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), r("DRD_DATE").ToString())
        Assert.Equal(mother, r("PT_NO").ToString())
        Assert.Equal("Street " & mother, r("PTC_LOADD1").ToString())
        Assert.Equal("O'Brien", r("BRC_HUSBAND").ToString())
        ' BRN_TOTAL is the header's own total of 3, not the number of children saved, which is 2.
        Assert.Equal("3", r("BRN_TOTAL").ToString())
        Assert.Equal("38", r("BRN_PREGDURATION").ToString())
        ' The bed number, ID type description and doctor name are joined in from the master rows
        ' for codes B1, PP and D1 that Header and Admit use.
        Assert.Equal("W-101", r("BDC_NO").ToString())
        Assert.Equal("Passport", r("IDC_DESC").ToString())
        Assert.Equal("Dr. Asha Menon", r("DOC_NAME").ToString())
        Assert.Equal("R" & mother, r("BRC_REGNO").ToString())

        ' Children come back in the order they were passed: the newborn first, then the older
        ' patient.
        Dim kids As DataTable = bll.loadChildDetails(slNo.ToString())
        Assert.Equal(2, kids.Rows.Count)
        Dim baby As DataRow = kids.Rows(0)
        Dim babyNo As String = baby("Patient#").ToString()
        ' The number given to the newborn by the save must be exactly six digits, the same width
        ' NewPatient pads to.
        Assert.Matches("^[0-9]{6}$", babyNo)
        Assert.Equal("Baby", baby("Salut").ToString())
        Assert.Equal("Female", baby("Sex").ToString())
        ' Child sets the birth time 90 minutes after midnight, so the expected text ends in
        ' "01:30:00 AM".
        Assert.Equal(Date.Today.AddMinutes(90).ToString("dd/MM/yyyy hh:mm:ss tt", Globalization.CultureInfo.InvariantCulture), baby("BrdDate").ToString())
        Assert.Equal("Normal care", baby("AdmType").ToString())
        Assert.Equal("Normal", baby("Delivery").ToString())
        Assert.Equal("2.9", baby("Weight").ToString())
        Assert.Equal("Y", baby("Primary").ToString())
        Assert.Equal("N-01", baby("AdmChildBDNo").ToString())
        Assert.Equal("Dr. Ravi Kumar", baby("AdmDoctorName").ToString())
        ' CHILD_IPNO and childadmission both hold the newborn's new admission number. The older
        ' child was saved without admission fields, so its childadmission is empty.
        Dim childIp As String = baby("CHILD_IPNO").ToString()
        Assert.NotEqual("", childIp)
        Assert.Equal(childIp, baby("childadmission").ToString())
        Assert.Equal(older, kids.Rows(1)("Patient#").ToString())
        Assert.Equal("", kids.Rows(1)("childadmission").ToString())

        ' The newborn was registered from the mother's details; its admission holds bed B2.
        Assert.Equal("Test " & mother, Scalar("SELECT ptc_mothername FROM patient WHERE pt_no = @p0", babyNo))
        Assert.Equal("Street " & mother, Scalar("SELECT ptc_loadd1 FROM patient WHERE pt_no = @p0", babyNo))
        Assert.Equal("O'Brien", Scalar("SELECT ptc_guardian FROM patient WHERE pt_no = @p0", babyNo))
        ' The stored date of birth is expected to be today with no time part, although brdDate is
        ' 01:30 today.
        Assert.Equal(Date.Today, Scalar("SELECT ptd_dob FROM patient WHERE pt_no = @p0", babyNo))
        ' Bed B2 was given for the newborn, so it should be marked occupied ("O"), with one
        ' occupancy row tied to the child's admission.
        Assert.Equal("O", Scalar("SELECT bdc_status FROM bed WHERE bd_code = 'B2'"))
        Assert.Equal(1L, Scalar("SELECT count(*) FROM bed_occupancy WHERE ip_no = @p0 AND bd_code = 'B2'", childIp))
        ' "N" means the newborn now has an open admission in H1; PatientTests shows "Y" for a
        ' patient with none.
        Assert.Equal("N", bll.VaildateIpNumberDuplication(babyNo, "H1"))
        Assert.Contains(childIp, bll.CheckAdmission(babyNo))
        Assert.Equal(1, bll.GetChildPatient(babyNo).Rows.Count)

        ' The admission row is read by entry serial and child IP number. Its doctor, admit type,
        ' bed, diagnosis, room type and category should match what was set on the newborn's DTO.
        Dim adm As DataRow = dal.loadChildAdmDetails(slNo.ToString(), childIp).Rows(0)
        Assert.Equal("D2", adm("AdmDoctor").ToString())
        Assert.Equal("Newborn", adm("ADC_DESCRIPTION").ToString())
        Assert.Equal("B2", adm("BD_CODE").ToString())
        Assert.Equal("Jaundice", adm("IPC_DIAGNOSIS").ToString())
        Assert.Equal("NICU", adm("RTC_ALIAS").ToString())
        Assert.Equal("NICU", adm("RMC_RTCODE").ToString())
        Assert.Equal("RC2", adm("RC_CODE").ToString())

        ' Doctors come back in the order given, so row 1 is D2.
        Dim docs As DataTable = bll.loadBirthDoctor(slNo.ToString())
        Assert.Equal(2, docs.Rows.Count)
        Assert.Equal("Dr. Ravi Kumar", docs.Rows(1)("DOC_NAME").ToString())
        Assert.Equal("D2", docs.Rows(1)("DO_CODE").ToString())
        ' The still birth keeps its own doctor, D1. Its ICD code P95 comes back as the code's
        ' description under IcdCodes.
        Dim still As DataRow = bll.loadStillBirth(slNo.ToString()).Rows(0)
        Assert.Equal("Male", still("Sex").ToString())
        Assert.Equal("Cord", still("CauseOfDeath").ToString())
        Assert.Equal("Fetal death of unspecified cause", still("IcdCodes").ToString())
        Assert.Equal("D1", still("DoctorCode").ToString())
    End Sub

    <Fact>
    Public Sub EditModeRewritesTheSameEntry()
        Dim mother As String = NewPatient("F", #5/1/1992#)
        Dim kid As String = NewPatient("F", Date.Today)
        ' This saves an entry with one existing, non-primary child, which edit mode then rewrites.
        Dim slNo As Integer = SavedEntry(mother, kid, "N")

        ' The header has no IP number, so it is read back below with the OP load rather than the
        ' IP one.
        Dim h As BirthRegDto = Header(mother, "")
        ' In mode "E", rmSlNo names the entry to rewrite.
        h.rmSlNo = slNo.ToString()
        h.BrcHusband = "Changed"
        h.BrnTotal = "2"
        h.BrnLive = "2"
        Dim second As String = NewPatient("M", Date.Today)
        ' The rewrite has no still births and two children: the first child is kept and a second,
        ' primary child is added. Doctor D2 replaces D1.
        Assert.True(bll.SaveBirthEntry(h, List(), List(Child(kid, "N"), Child(second, "Y")), Doctors("D2"), "E"))

        ' Editing keeps the serial and adds no second birth_entry row for the mother.
        Assert.Equal(slNo, LastEntry(mother))
        Assert.Equal(1L, Scalar("SELECT count(*) FROM birth_entry WHERE pt_no = @p0", mother))
        Dim head As DataRow = bll.loadBirthPatientOPDetails(slNo.ToString()).Rows(0)
        Assert.Equal("Changed", head("BRC_HUSBAND").ToString())
        Assert.Equal("Dr. Ravi Kumar", head("DOC_NAME").ToString())
        Dim kids As DataTable = bll.loadChildDetails(slNo.ToString())
        Assert.Equal(2, kids.Rows.Count)
        Assert.Equal(kid, kids.Rows(0)("Patient#").ToString())
        Assert.Equal(second, kids.Rows(1)("Patient#").ToString())
        ' The doctor list is replaced rather than added to, so only D2 remains.
        Assert.Equal(1, bll.loadBirthDoctor(slNo.ToString()).Rows.Count)
        ' Only the added child is primary, so the mother's primary count is 1.
        Assert.Equal(1, dal.GetPrimaryBirthCount(mother))

        ' A serial with no entry behind it makes the edit return False.
        h.rmSlNo = "999999999"
        Assert.False(bll.SaveBirthEntry(h, List(), List(Child(kid, "N")), Doctors("D1"), "E"))
    End Sub

    <Fact>
    Public Sub CancelledEntryIsPassedOver()
        Dim mother As String = NewPatient("F", #5/1/1990#)
        Dim kid As String = NewPatient("F", Date.Today)
        Dim slNo As Integer = SavedEntry(mother, kid, "Y")
        Dim other As String = NewPatient("F", #5/1/1991#)
        ' The mother's entry holds register number "R" plus her number, so checking that number
        ' for another patient counts 1.
        Assert.Equal(1, bll.CheckMultipleRegNo("R" & mother, other))
        Assert.Equal(1, dal.GetPrimaryBirthCount(mother))

        ' Cancelling succeeds once. A second cancel of the same serial returns False.
        Assert.True(bll.CancelBirthEntry(slNo.ToString()))
        Assert.False(bll.CancelBirthEntry(slNo.ToString()))

        ' After cancelling, each load by serial, both GetChildPatient calls, the primary count and
        ' the register-number check all leave the entry out.
        Assert.Equal(0, bll.loadBirthPatientDetails(slNo.ToString(), "").Rows.Count)
        Assert.Equal(0, bll.loadChildDetails(slNo.ToString()).Rows.Count)
        Assert.Equal(0, bll.loadBirthDoctor(slNo.ToString()).Rows.Count)
        Assert.Equal(0, bll.GetChildPatient(kid).Rows.Count)
        Assert.Equal(0, dal.GetChildPatient(kid).Rows.Count)
        Assert.Equal(0, dal.GetPrimaryBirthCount(mother))
        Assert.Equal(0, bll.CheckMultipleRegNo("R" & mother, other))
    End Sub

    <Fact>
    Public Sub RegisterNumberCountsOnlyOtherPatients()
        Dim mother As String = NewPatient("F", #5/1/1990#)
        SavedEntry(mother, NewPatient("M", Date.Today), "N")
        ' The patient's own entry is not counted against her.
        Assert.Equal(0, bll.CheckMultipleRegNo("R" & mother, mother))
        ' Any other patient number sees the entry. Here the number is just a different patient
        ' number, not one this test created.
        Assert.Equal(1, bll.CheckMultipleRegNo("R" & mother, "000002"))
        ' A register number that no entry holds gives 0.
        Assert.Equal(0, bll.CheckMultipleRegNo("R-none-" & mother, "000002"))
    End Sub

    <Fact>
    Public Sub PrimaryDeliveryCounts()
        Dim mother As String = NewPatient("F", #5/1/1990#)
        Assert.Equal(0, dal.GetPrimaryBirthCount(mother))
        ' The first entry's child is primary ("Y") and the second's is not.
        Dim first As Integer = SavedEntry(mother, NewPatient("M", Date.Today), "Y")
        Dim second As Integer = SavedEntry(mother, NewPatient("M", Date.Today), "N")
        Assert.Equal(1, dal.GetPrimaryBirthCount(mother))
        ' The search count leaves out the entry whose serial is given. Leaving out the first
        ' entry, the only primary one, gives 0. Leaving out the second leaves the first, which
        ' gives 1.
        Assert.Equal(0, dal.GetPrimaryBirthCountSearch(mother, first.ToString()))
        Assert.Equal(1, dal.GetPrimaryBirthCountSearch(mother, second.ToString()))
    End Sub

End Class
