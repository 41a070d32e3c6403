Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    Public Class IPAdmissionBLL

        ' A patient's age in whole years, as the page reads it (PTN_YEARAGE).
        Private Const YearAge As String = "date_part('year', age(current_date, p.ptd_dob))::int AS ptn_yearage"

        ''' <summary>How many entries that are not cancelled use regNo for a patient other than ptNo.</summary>
        Public Function CheckMultipleRegNo(ByVal regNo As String, ByVal ptNo As String) As Integer
            Return CInt(Db.Scalar("SELECT count(*) FROM birth_entry WHERE brc_regno = @regno AND pt_no <> @ptno AND brc_cancel = 'N'",
                                  "regno", If(regNo, ""), "ptno", If(ptNo, "")))
        End Function

        ''' <summary>"N" when the patient has an open admission in hospital hoCode, else "Y".</summary>
        Public Function VaildateIpNumberDuplication(ByVal ptNo As String, ByVal hoCode As String) As String
            Dim n As Integer = CInt(Db.Scalar("SELECT count(*) FROM ipadmission WHERE pt_no = @ptno AND mh_code = @ho AND ipc_status = ''",
                                              "ptno", If(ptNo, ""), "ho", If(hoCode, "")))
            Return If(n > 0, "N", "Y")
        End Function

        ''' <summary>A message when the patient has an open admission in any hospital, else "".</summary>
        Public Function CheckAdmission(ByVal ptNo As String) As String
            Dim ipNo As Object = Db.Scalar("SELECT ip_no FROM ipadmission WHERE pt_no = @ptno AND ipc_status = '' ORDER BY ipd_date DESC LIMIT 1",
                                           "ptno", If(ptNo, ""))
            If ipNo Is Nothing Then Return ""
            Return "Patient " & ptNo & " is already admitted (IP No " & ipNo.ToString() & ")"
        End Function

        ''' <summary>
        ''' Stores a birth entry in one transaction: the header (brObject), its children, still births
        ''' and doctors. A child with no patient number is registered as a new patient first, and a
        ''' child whose AdmissionStatus is "T" is admitted to its bed. Mode "E" updates the entry
        ''' brObject.rmSlNo (the header fields the form edits, and in full its children, still births and doctors);
        ''' any other mode adds a new entry. False when the entry to edit is not there.
        ''' </summary>
        Public Function SaveBirthEntry(ByVal brObject As BirthRegDto, ByVal sbirthList As List(Of BirthRegDto), ByVal babyObjList As List(Of BirthRegDto), ByVal doctList As List(Of String), ByVal mode As String) As Boolean
            Dim b As BirthRegDto = brObject
            Dim header() As Object = {"ptno", Unq(b.PtNo), "ipno", b.PatIpno, "ho", b.MHCode, "brdate", b.PtDate, "regno", Unq(b.brcRegNo),
                                      "husband", Unq(b.BrcHusband), "informed", Unq(b.brcInformedBy), "total", CInt(b.BrnTotal), "live", CInt(b.BrnLive),
                                      "dur", b.BRN_PREGDURATION, "reportdt", DateOrNull(b.BRD_REPORTDT), "age", b.BrnAge, "bd", b.BdCode,
                                      "rl", b.RlCode, "pt", b.PtCode, "id", b.id_code, "idno", Unq(b.ipc_idnumber), "rt", b.rt_code,
                                      "us", b.UserCode, "now", Date.Now}
            Using con As NpgsqlConnection = Db.Open(), tx As NpgsqlTransaction = con.BeginTransaction()
                Dim slNo As Integer
                If mode = "E" Then
                    slNo = CInt(b.rmSlNo)
                    ' The mother's details are locked while an entry is edited; the ID is kept when the form carries none.
                    Dim n As Integer = Db.Execute(con, tx, "UPDATE birth_entry SET brc_regno = @regno, brc_husband = @husband, brc_informedby = @informed, " &
                                            "brn_total = @total, brn_live = @live, brn_pregduration = @dur, brd_reportdt = @reportdt, " &
                                            "id_code = coalesce(nullif(@id, ''), id_code), ipc_idnumber = @idno, us_code = @us, brd_editdate = @now " &
                                            "WHERE br_slno = @slno AND brc_cancel = 'N'", Join(header, {"slno", slNo}))
                    If n = 0 Then Return False
                    For Each table As String In {"birth_child", "birth_stillbirth", "birth_doctor"}
                        Db.Execute(con, tx, "DELETE FROM " & table & " WHERE br_slno = @slno", {"slno", slNo})
                    Next
                Else
                    slNo = CInt(Db.Scalar(con, tx, "INSERT INTO birth_entry (pt_no, ip_no, mh_code, brd_date, brc_regno, brc_husband, brc_informedby, " &
                                      "brn_total, brn_live, brn_pregduration, brd_reportdt, brn_age, bd_code, rl_code, pt_code, id_code, ipc_idnumber, " &
                                      "rt_code, us_code, brd_entrydate) VALUES (@ptno, @ipno, @ho, @brdate, @regno, @husband, @informed, @total, @live, " &
                                      "@dur, @reportdt, @age, @bd, @rl, @pt, @id, @idno, @rt, @us, @now) RETURNING br_slno", header))
                End If

                Dim i As Integer = 0
                For Each c As BirthRegDto In babyObjList
                    i += 1
                    Dim childNo As String = c.childPtNo
                    If childNo = "" Then childNo = RegisterNewborn(con, tx, b, c)
                    Db.Execute(con, tx, "INSERT INTO birth_child (br_slno, bc_slno, pt_no, sa_code, brc_name, brc_sex, brd_date, rs_code, dl_code, dt_code, " &
                         "brn_weight, brn_apgarscore, gv_code, pr_code, brc_primdelivery) VALUES (@slno, @i, @ptno, @sa, @name, @sex, @brdate, @rs, " &
                         "@dl, @dt, @weight, @apgar, @gv, @pr, @prim)",
                         {"slno", slNo, "i", i, "ptno", childNo, "sa", c.childSaCode, "name", Unq(c.childName), "sex", c.brcSex, "brdate", c.brdDate,
                          "rs", c.rsCode, "dl", c.DL_CODE, "dt", c.DT_CODE, "weight", NumOrNull(c.BRN_WEIGHT), "apgar", NumOrNull(c.BRN_APGARSCORE),
                          "gv", c.GV_CODE, "pr", c.PR_CODE, "prim", c.brc_primdelivery})
                    If c.AdmissionStatus = "T" Then AdmitChild(con, tx, b, c, childNo, slNo)
                Next

                i = 0
                For Each s As BirthRegDto In sbirthList
                    i += 1
                    Db.Execute(con, tx, "INSERT INTO birth_stillbirth (br_slno, bs_slno, brd_date, brc_sex, brc_cause, ic_code, do_code) " &
                         "VALUES (@slno, @i, @brdate, @sex, @cause, @ic, @do)",
                         {"slno", slNo, "i", i, "brdate", s.brdDate, "sex", s.brcSex, "cause", Unq(s.brCause), "ic", s.IcCode, "do", s.DoCode})
                Next

                i = 0
                For Each doCode As String In doctList
                    i += 1
                    Db.Execute(con, tx, "INSERT INTO birth_doctor (br_slno, bd_slno, do_code) VALUES (@slno, @i, @do)", {"slno", slNo, "i", i, "do", doCode})
                Next
                tx.Commit()
            End Using
            Return True
        End Function

        ''' <summary>Header of a saved entry opened as out-patient (no admission of the mother).</summary>
        Public Function loadBirthPatientOPDetails(ByVal slNo As String) As DataTable
            Return loadBirthPatientDetails(slNo, "")
        End Function

        ''' <summary>Header of a saved entry; the mother's admission is ipNo, or the entry's own when ipNo is empty.</summary>
        Public Function loadBirthPatientDetails(ByVal slNo As String, ByVal ipNo As String) As DataTable
            Return Db.GetTable("SELECT e.br_slno, to_char(e.brd_date, 'DD/MM/YYYY') AS drd_date, e.pt_no, p.ptc_ptname, p.ptc_loadd1, p.ptc_loadd2, " &
                               "p.ptc_loadd3, p.ptc_loadd4, e.brn_age, coalesce(d.doc_name, (SELECT d2.doc_name FROM birth_doctor bd " &
                               "JOIN doctor d2 ON d2.do_code = bd.do_code WHERE bd.br_slno = e.br_slno ORDER BY bd.bd_slno LIMIT 1)) AS doc_name, " &
                               "b.bdc_no, e.bd_code, e.id_code, i.idc_desc, p.ptc_type, e.ip_no, e.ipc_idnumber, e.brc_husband, e.brc_informedby, " &
                               "e.brn_total, e.brn_live, p.rl_code, p.rg_code, to_char(e.brd_reportdt, 'DD/MM/YYYY') AS brd_reportdt, " &
                               "e.brn_pregduration, e.brc_regno " &
                               "FROM birth_entry e JOIN patient p ON p.pt_no = e.pt_no " &
                               "LEFT JOIN ipadmission a ON a.ip_no = coalesce(nullif(@ipno, ''), e.ip_no) LEFT JOIN doctor d ON d.do_code = a.do_code " &
                               "LEFT JOIN bed b ON b.bd_code = e.bd_code LEFT JOIN id_type i ON i.id_code = e.id_code " &
                               "WHERE e.br_slno = @slno AND e.brc_cancel = 'N'", "slno", Db.ToInt(slNo), "ipno", If(ipNo, ""))
        End Function

        ''' <summary>Children of a saved entry, with the columns of the children grid.</summary>
        Public Function loadChildDetails(ByVal slNo As String) As DataTable
            Return Db.GetTable("SELECT c.bc_slno AS ""Slno"", c.pt_no AS ""Patient#"", s.sac_alias AS ""Salut"", c.sa_code AS ""SalutCode"", " &
                               "'' AS ""MotherName"", c.brc_name AS ""Name"", " & SexWord("c.brc_sex") & " AS ""Sex"", " &
                               "to_char(c.brd_date, 'DD/MM/YYYY HH12:MI:SS AM') AS ""BrdDate"", to_char(c.brd_date, 'DD/MM/YYYY HH12:MI:SS AM') AS ""BrdOldDate"", " &
                               "r.rsc_desc AS ""AdmType"", c.rs_code AS ""AdmReason"", a.do_code AS ""AdmDoctor"", a.adc_code AS ""AdmissionType"", " &
                               "a.ipc_diagnosis AS ""AdmDiagnosis"", d.doc_name AS ""AdmDoctorName"", t.adc_description AS ""AdmissionTypeName"", " &
                               "ar.rsc_desc AS ""AdmReasonName"", '' AS ""AdmStatus"", '' AS ""RegStatus"", a.rt_code AS ""AdmRTCode"", " &
                               "a.rc_code AS ""AdmRcCode"", a.ip_no AS ""CHILD_IPNO"", a.bd_code AS ""AdmChildBDCode"", b.bdc_no AS ""AdmChildBDNo"", " &
                               "rt.rtc_desc AS ""AdmRtName"", a.ip_no AS ""childadmission"", dl.dlc_desc AS ""Delivery"", c.dl_code AS ""DL_CODE"", " &
                               "dt.dtc_desc AS ""Deltype"", c.dt_code AS ""DT_CODE"", c.brc_primdelivery AS ""Primary"", c.brn_weight AS ""Weight"", " &
                               "c.brn_apgarscore AS ""Apgarscore"", g.gvc_desc AS ""Gravida"", c.gv_code AS ""GV_CODE"", pr.prc_desc AS ""Para"", " &
                               "c.pr_code AS ""PR_CODE"" " &
                               "FROM birth_child c JOIN birth_entry e ON e.br_slno = c.br_slno AND e.brc_cancel = 'N' " &
                               "LEFT JOIN salutation s ON s.sa_code = c.sa_code LEFT JOIN adm_reason r ON r.rs_code = c.rs_code " &
                               "LEFT JOIN ipadmission a ON a.br_slno = c.br_slno AND a.pt_no = c.pt_no " &
                               "LEFT JOIN doctor d ON d.do_code = a.do_code LEFT JOIN adm_type t ON t.adc_code = a.adc_code " &
                               "LEFT JOIN adm_reason ar ON ar.rs_code = a.rs_code LEFT JOIN bed b ON b.bd_code = a.bd_code " &
                               "LEFT JOIN room_type rt ON rt.rt_code = a.rt_code LEFT JOIN delivery dl ON dl.dl_code = c.dl_code " &
                               "LEFT JOIN delivery_type dt ON dt.dt_code = c.dt_code LEFT JOIN gravida g ON g.gv_code = c.gv_code " &
                               "LEFT JOIN para pr ON pr.pr_code = c.pr_code " &
                               "WHERE c.br_slno = @slno ORDER BY c.bc_slno", "slno", Db.ToInt(slNo))
        End Function

        ''' <summary>Doctors of a saved entry, with the columns of the doctors grid.</summary>
        Public Function loadBirthDoctor(ByVal slNo As String) As DataTable
            Return Db.GetTable("SELECT bd.bd_slno AS ""Slno"", d.doc_name, bd.do_code, bd.do_code AS ""DO_CODE_Old"" " &
                               "FROM birth_doctor bd JOIN birth_entry e ON e.br_slno = bd.br_slno AND e.brc_cancel = 'N' " &
                               "LEFT JOIN doctor d ON d.do_code = bd.do_code WHERE bd.br_slno = @slno ORDER BY bd.bd_slno", "slno", Db.ToInt(slNo))
        End Function

        ''' <summary>Still births of a saved entry, with the columns of the still-birth grid.</summary>
        Public Function loadStillBirth(ByVal slNo As String) As DataTable
            Return Db.GetTable("SELECT s.bs_slno AS ""Slno"", to_char(s.brd_date, 'DD/MM/YYYY HH12:MI:SS AM') AS brd_date, " &
                               SexWord("s.brc_sex") & " AS ""Sex"", s.brc_cause AS ""CauseOfDeath"", d.doc_name AS ""DeathEntered"", " &
                               "i.igc_desc AS ""Category"", i.ig_code AS ""CategoryCode"", i.icc_desc AS ""IcdCodes"", s.ic_code AS ""IcdCodesCode"", " &
                               "s.do_code AS ""DoctorCode"" " &
                               "FROM birth_stillbirth s JOIN birth_entry e ON e.br_slno = s.br_slno AND e.brc_cancel = 'N' " &
                               "LEFT JOIN doctor d ON d.do_code = s.do_code LEFT JOIN icd i ON i.ic_code = s.ic_code " &
                               "WHERE s.br_slno = @slno ORDER BY s.bs_slno", "slno", Db.ToInt(slNo))
        End Function

        ''' <summary>The newborn salutation of the hospital's in-patient parameters; no row when none is set up.</summary>
        Public Function GetBabySalutation(ByVal hoCode As String) As DataTable
            Return Db.GetTable("SELECT p.ipc_newborn_sacode, s.sac_alias FROM ip_param p JOIN salutation s ON s.sa_code = p.ipc_newborn_sacode " &
                               "WHERE p.mh_code = @ho", "ho", If(hoCode, ""))
        End Function

        Public Function GetChildPatient(ByVal ptNo As String) As DataTable
            Return New IPAdmissionDAL().GetChildPatient(ptNo)
        End Function

        ''' <summary>One patient: salutation, name, sex and age.</summary>
        Public Function GetPatient(ByVal ptNo As String) As DataTable
            Return Db.GetTable("SELECT p.pt_no, p.sa_code, s.sac_alias, p.ptc_ptname, p.ptc_sex, " & YearAge & " " &
                               "FROM patient p LEFT JOIN salutation s ON s.sa_code = p.sa_code WHERE p.pt_no = @ptno", "ptno", If(ptNo, ""))
        End Function

        ''' <summary>Marks an entry cancelled; False when there is no such entry left to cancel.</summary>
        Public Function CancelBirthEntry(ByVal slNo As String) As Boolean
            Return Db.Execute("UPDATE birth_entry SET brc_cancel = 'Y', brd_canceldate = @now WHERE br_slno = @slno AND brc_cancel = 'N'",
                              "now", Date.Now, "slno", Db.ToInt(slNo)) > 0
        End Function

        ''' <summary>A patient's details for an out-patient birth entry (no admission; no doctor is known).</summary>
        Public Function GetPatientOPDetails(ByVal ptNo As String) As DataTable
            Return Db.GetTable("SELECT p.pt_no, p.ptc_ptname, p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, p.ptc_loadd4, " & YearAge & ", " &
                               "p.ptc_mobile, p.pt_code, p.ptc_type, '' AS doc_name FROM patient p WHERE p.pt_no = @ptno", "ptno", If(ptNo, ""))
        End Function

        ''' <summary>The patient's admission that is open on dateText (dd/MM/yyyy); "" when there is none.</summary>
        Public Function GetValidIpNo(ByVal ptNo As String, ByVal dateText As String) As String
            Dim d As Date
            If Not Date.TryParseExact(dateText, "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return ""
            Return If(Db.Scalar("SELECT ip_no FROM ipadmission WHERE pt_no = @ptno AND ipd_date < @day + interval '1 day' " &
                                "AND (ipd_dischargedate IS NULL OR ipd_dischargedate >= @day) ORDER BY ipd_date DESC LIMIT 1",
                                "ptno", If(ptNo, ""), "day", d), "").ToString()
        End Function

        ''' <summary>An admission with its patient, bed, room type, ID and doctor; IPC_STATUS is blank while the patient is admitted.</summary>
        Public Function GetPatientDetail(ByVal ipNo As String) As DataTable
            Return Db.GetTable("SELECT a.ip_no, a.ipc_status, a.ipd_date, a.id_code, i.idc_desc, a.ipc_idnumber, a.bd_code, b.bdc_no, " &
                               "a.rt_code, r.rtc_desc, a.rc_code, d.doc_name, p.pt_no, p.ptc_ptname, p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, " &
                               "p.ptc_loadd4, p.ptc_mobile, p.rl_code, p.pt_code, p.rg_code, p.ptc_type, " & YearAge & " " &
                               "FROM ipadmission a JOIN patient p ON p.pt_no = a.pt_no LEFT JOIN id_type i ON i.id_code = a.id_code " &
                               "LEFT JOIN bed b ON b.bd_code = a.bd_code LEFT JOIN room_type r ON r.rt_code = a.rt_code " &
                               "LEFT JOIN doctor d ON d.do_code = a.do_code WHERE a.ip_no = @ipno", "ipno", If(ipNo, ""))
        End Function

        ' Registers a newborn as a patient with the next patient number, from the mother's details.
        Private Function RegisterNewborn(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal b As BirthRegDto, ByVal c As BirthRegDto) As String
            Dim ptNo As String = CStr(Db.Scalar(con, tx, "SELECT lpad(nextval('patient_no_seq')::text, @w, '0')", {"w", Db.PatientNoWidth()}))
            Db.Execute(con, tx, "INSERT INTO patient (pt_no, sa_code, ptc_ptname, ptc_sex, ptd_dob, ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, " &
                 "ptc_mobile, ptc_mothername, ptc_guardian, ptc_type, ptc_ent, ptc_nationality, rl_code, mh_code, us_code, ptd_regdate) " &
                 "VALUES (@ptno, @sa, @name, @sex, @dob, @a1, @a2, @a3, @a4, @mobile, @mother, @guardian, @type, @ent, @nat, @rl, @ho, @us, @now)",
                 {"ptno", ptNo, "sa", c.childSaCode, "name", Unq(c.childName), "sex", c.brcSex, "dob", c.brdDate.Date,
                  "a1", Unq(b.PtAddress1), "a2", Unq(b.PtAddress2), "a3", Unq(b.PtAddress3), "a4", Unq(b.PtAddress4), "mobile", b.ptc_mobile,
                  "mother", Unq(b.Ptc_MotherName), "guardian", Unq(b.Ptc_Guardian), "type", b.ptc_Type, "ent", b.Ptc_Ent, "nat", b.PatNationality,
                  "rl", b.RlCode, "ho", b.MHCode, "us", b.UserCode, "now", Date.Now})
            Return ptNo
        End Function

        ' Admits a child (new IP number) to its bed, and marks the bed occupied.
        Private Sub AdmitChild(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal b As BirthRegDto, ByVal c As BirthRegDto, ByVal ptNo As String, ByVal slNo As Integer)
            Dim ipNo As String = CStr(Db.Scalar(con, tx, "SELECT 'IP' || lpad(nextval('ip_no_seq')::text, 6, '0')", {}))
            Dim now As Date = Date.Now
            Db.Execute(con, tx, "INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipc_status, do_code, adc_code, rs_code, ipc_diagnosis, " &
                 "bd_code, rt_code, rc_code, br_slno, us_code) VALUES (@ipno, @ptno, @ho, @now, '', @do, @adc, @rs, @diag, @bd, @rt, @rc, @slno, @us)",
                 {"ipno", ipNo, "ptno", ptNo, "ho", b.MHCode, "now", now, "do", c.DoCode, "adc", c.ipc_AdmitTypeCode, "rs", c.rsCode,
                  "diag", c.ipc_Diagnosis, "bd", c.BdCode, "rt", c.AdmRTCode, "rc", c.RcCode, "slno", slNo, "us", b.UserCode})
            Db.Execute(con, tx, "UPDATE bed SET bdc_status = 'O' WHERE bd_code = @bd", {"bd", c.BdCode})
            Db.Execute(con, tx, "INSERT INTO bed_occupancy (bd_code, ip_no, rmd_occupdate, rmc_occuptype, rmc_occupby) VALUES (@bd, @ipno, @now, @type, @by)",
                 {"bd", c.BdCode, "ipno", ipNo, "now", now, "type", b.rmcOccupType, "by", b.rmcOccupBy})
        End Sub

        Private Shared Function Join(ByVal a() As Object, ByVal b() As Object) As Object()
            Dim all As New List(Of Object)(a)
            all.AddRange(b)
            Return all.ToArray()
        End Function

        ' The page doubles single quotes in typed text (it was written for SQL built by
        ' concatenation); the parameters need the text as typed.
        Private Shared Function Unq(ByVal text As String) As String
            Return If(text, "").Replace("''", "'")
        End Function

        Private Shared Function DateOrNull(ByVal d As Date) As Object
            If d = Date.MinValue Then Return DBNull.Value
            Return d
        End Function

        Private Shared Function NumOrNull(ByVal text As String) As Object
            If If(text, "").Trim() = "" Then Return DBNull.Value
            Return CDbl(text)
        End Function

        ' Sex code as the words the grids and the save read back (M, F, T, other).
        Private Shared Function SexWord(ByVal column As String) As String
            Return "CASE " & column & " WHEN 'M' THEN 'Male' WHEN 'F' THEN 'Female' WHEN 'T' THEN 'Transgender' ELSE 'Others' END"
        End Function

    End Class

    Public Class PatientBLL

        ''' <summary>
        ''' The stored form of a typed patient number: trimmed and upper-cased, and an all-digit
        ''' number zero-padded to the width in the settings row PatientNoWidth ("12" gives "000012").
        ''' </summary>
        Public Function PatientNumberConvert(ByVal ptNo As String) As String
            Dim s As String = If(ptNo, "").Trim().ToUpperInvariant()
            If Regex.IsMatch(s, "^[0-9]+$") Then s = s.PadLeft(Db.PatientNoWidth(), "0"c)
            Return s
        End Function

    End Class

    Public Class MRDPatientLinkingBLL

        ''' <summary>The medical-records message (column DESCR) that stops work on a linked or blocked patient.</summary>
        Public Function CheckPatientMessage(ByVal ptNo As String) As DataTable
            Return Db.GetTable("SELECT descr FROM patient_message WHERE pt_no = @ptno", "ptno", If(ptNo, ""))
        End Function

    End Class

End Namespace
