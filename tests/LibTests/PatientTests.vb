Imports System.Globalization
Imports System.IO
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>Patient look-ups, admissions, settings and the GenFunction rules that need no web request.</summary>
Public Class PatientTests

    Private ReadOnly bll As New IPAdmissionBLL
    Private ReadOnly dal As New IPAdmissionDAL

    <Fact>
    Public Sub OpenAdmissionIsReported()
        Dim pt As String = NewPatient("F", #5/1/1990#)
        ' "Y" means no open admission in H1, and CheckAdmission then gives empty text.
        Assert.Equal("Y", bll.VaildateIpNumberDuplication(pt, "H1"))
        Assert.Equal("", bll.CheckAdmission(pt))
        ' A discharged admission (status "D") still gives "Y", so only open admissions count.
        Admit(pt, Date.Today.AddDays(-9), Date.Today.AddDays(-5))
        Assert.Equal("Y", bll.VaildateIpNumberDuplication(pt, "H1"))
        Assert.Equal("", bll.CheckAdmission(pt))

        Dim ip As String = Admit(pt, Date.Today.AddDays(-1))
        Assert.Equal("N", bll.VaildateIpNumberDuplication(pt, "H1"))
        ' The open admission is in H1, so asking for H2 still gives "Y": the check is made per
        ' hospital.
        Assert.Equal("Y", bll.VaildateIpNumberDuplication(pt, "H2"))
        Assert.Contains(ip, bll.CheckAdmission(pt))
    End Sub

    <Fact>
    Public Sub ValidIpNoIsTheAdmissionOpenOnTheDate()
        Dim pt As String = NewPatient("F", #5/1/1990#)
        ' The first stay runs from 09:00 ten days ago to 11:00 five days ago. The second has been
        ' open since 14:00 two days ago.
        Dim first As String = Admit(pt, Date.Today.AddDays(-10).AddHours(9), Date.Today.AddDays(-5).AddHours(11))
        Dim second As String = Admit(pt, Date.Today.AddDays(-2).AddHours(14))
        ' GetValidIpNo takes a dd/MM/yyyy day with no time. The first stay is found on both its
        ' admission day and its discharge day, so whole days are compared, not times.
        Assert.Equal(first, bll.GetValidIpNo(pt, Day(-10)))
        Assert.Equal(first, bll.GetValidIpNo(pt, Day(-5)))
        ' The day after discharge falls between the two stays and gives empty.
        Assert.Equal("", bll.GetValidIpNo(pt, Day(-4)))
        Assert.Equal(second, bll.GetValidIpNo(pt, Day(-2)))
        Assert.Equal(second, bll.GetValidIpNo(pt, Day(0)))
        Assert.Equal("", bll.GetValidIpNo(pt, Day(-20)))
        ' A date in yyyy-MM-dd form matches no stay and gives empty.
        Assert.Equal("", bll.GetValidIpNo(pt, "2026-01-01"))

        Assert.Equal("D", bll.GetPatientDetail(first).Rows(0)("IPC_STATUS").ToString())
        Dim r As DataRow = bll.GetPatientDetail(second).Rows(0)
        Assert.Equal("", r("IPC_STATUS").ToString())
        Assert.Equal("W-101", r("BDC_NO").ToString())
        Assert.Equal("General Ward", r("RTC_DESC").ToString())
        Assert.Equal("Dr. Asha Menon", r("DOC_NAME").ToString())
        Assert.Equal(Date.Today.AddDays(-2).AddHours(14), r("IPD_DATE"))
        Assert.Equal("Street " & pt, r("PTC_LOADD1").ToString())
    End Sub

    <Fact>
    Public Sub PatientNumberIsPaddedToTheStoredWidth()
        ' The width is read from app_setting, so the expected value is padded to whatever width is
        ' stored.
        Dim width As Integer = CInt(Scalar("SELECT value FROM app_setting WHERE name = 'PatientNoWidth'"))
        Dim p As New PatientBLL
        ' Spaces around the number are trimmed and the digits are padded on the left with zeros.
        Assert.Equal("12".PadLeft(width, "0"c), p.PatientNumberConvert(" 12 "))
        ' A number that is already padded gives the same result as the bare digits.
        Assert.Equal(p.PatientNumberConvert("12"), p.PatientNumberConvert("000012"))
        ' Letters are upper-cased and spaces trimmed, and the expected value has no zeros added.
        Assert.Equal("AB12", p.PatientNumberConvert(" ab12"))
        Assert.Equal("", p.PatientNumberConvert(""))
    End Sub

    <Fact>
    Public Sub PatientAndSettingsLookUps()
        ' Born 17 years ago less one day, so the birthday is tomorrow and the year age is still
        ' 16.
        Dim pt As String = NewPatient("F", Date.Today.AddYears(-17).AddDays(1))
        Dim r As DataRow = bll.GetPatient(pt).Rows(0)
        Assert.Equal("F", r("ptc_sex").ToString())
        Assert.Equal("16", r("PTN_YEARAGE").ToString())
        ' NewPatient stores salutation MRS, and its alias is joined in.
        Assert.Equal("Mrs.", r("SAC_ALIAS").ToString())
        Assert.Equal(0, bll.GetPatient("NOSUCH").Rows.Count)
        Assert.Equal("Test " & pt, bll.GetPatientOPDetails(pt).Rows(0)("PTC_PTNAME").ToString())

        Assert.Equal(0, New MRDPatientLinkingBLL().CheckPatientMessage(pt).Rows.Count)
        ' The insert gives values in the table's column order: patient number, then the message.
        Scalar("INSERT INTO patient_message VALUES (@p0, 'Linked to another record')", pt)
        Assert.Equal("Linked to another record", New MRDPatientLinkingBLL().CheckPatientMessage(pt).Rows(0)("DESCR").ToString())

        ' Hospital H1 has outlet OU1. An unknown hospital gives empty text.
        Assert.Equal("OU1", dal.GetIpParamoutlet("H1"))
        Assert.Equal("", dal.GetIpParamoutlet("NOSUCH"))
        Dim sal As DataTable = bll.GetBabySalutation("H1")
        Assert.Equal("Baby", sal.Rows(0)("SAC_ALIAS").ToString())
        ' The newborn salutation code for H1 is BB, the same code Child uses.
        Assert.Equal("BB", sal.Rows(0)("ipc_newborn_sacode").ToString())
        Assert.Equal(0, bll.GetBabySalutation("NOSUCH").Rows.Count)
        Dim norm As DataRow = dal.GetVitalNormValue().Rows(0)
        ' Only the order of each min and max is checked, not their values.
        Assert.True(CDbl(norm("MinWeight")) < CDbl(norm("MaxWeight")))
        Assert.True(CDbl(norm("ApgarMin")) < CDbl(norm("ApgarMax")))
    End Sub

    <Fact>
    Public Sub MandatoryFlagsComeFromTheSettingsRow()
        ' Each flag is compared with the same column read straight from birth_mandatory, and the
        ' single-column call should give that value as text.
        Dim row As DataRow = dal.GetMandatoryDetailsBirthEntry().Rows(0)
        For Each col As String In {"brc_regno", "brd_reportdt", "brn_pregduration", "pr_code", "gv_code", "brn_apgarscore", "dl_code"}
            Assert.Equal(Scalar("SELECT " & col & " FROM birth_mandatory LIMIT 1"), row(col))
            Assert.Equal(row(col).ToString(), dal.GetdetailsforMANDTBirthEntry(col))
        Next
    End Sub

    <Fact>
    Public Sub DatesUseTheGivenPatternAndFailuresAreLogged()
        Dim g As New GenFunction
        Dim d As Date
        ' Parsing follows the given pattern, so "10:45:30 PM" becomes 22:45:30.
        Assert.True(g.ConvertToDate("15/12/2026 10:45:30 PM", d, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(New Date(2026, 12, 15, 22, 45, 30), d)
        ' A string in another layout makes the call return False.
        Assert.False(g.ConvertToDate("2026-12-15", d, "dd/MM/yyyy"))
        ' With the 12-hour pattern, the hour is padded to two digits: 09, not 9.
        Assert.Equal("05/01/2026 09:05:00 AM", g.GetDateString(New Date(2026, 1, 5, 9, 5, 0), "dd/MM/yyyy hh:mm:ss tt"))

        ' The log path comes from the LogFile app setting. The GUID mark tells this run's line
        ' apart from lines already in the file.
        Dim log As String = Configuration.ConfigurationManager.AppSettings("LogFile")
        Dim mark As String = "mark " & Guid.NewGuid().ToString()
        g.AddToLogFile(mark, New InvalidOperationException("boom"), "", "")
        Assert.Contains(mark, File.ReadAllText(log))
        Assert.Contains("boom", File.ReadAllText(log))
    End Sub

    ''' <summary>
    ''' Turns an offset from today into the dd/MM/yyyy form that GetValidIpNo takes.
    ''' </summary>
    Private Shared Function Day(ByVal offset As Integer) As String
        Return Date.Today.AddDays(offset).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

End Class
