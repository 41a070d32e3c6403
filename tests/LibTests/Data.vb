Imports System.Configuration
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

''' <summary>Rows the tests put into the database (new numbers every run) and the objects they save.</summary>
Friend Module Data

    Friend Function Scalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
        Using con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                For i As Integer = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, args(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Friend Function NewPatient(ByVal sex As String, ByVal dob As Date) As String
        ' The number comes from patient_no_seq, padded with zeros to six characters; for example
        ' 42 gives "000042". lpad cuts longer values to six characters.
        Dim no As String = CStr(Scalar("SELECT lpad(nextval('patient_no_seq')::text, 6, '0')"))
        ' Name and address are built from the number, for example "Test 000042" and "Street
        ' 000042", and tests compare against those forms. Salutation MRS and hospital H1 are
        ' fixed.
        Scalar("INSERT INTO patient (pt_no, sa_code, ptc_ptname, ptc_sex, ptd_dob, ptc_loadd1, ptc_mobile, mh_code) " &
               "VALUES (@p0, 'MRS', @p1, @p2, @p3, 'Street ' || @p0, '98', 'H1')", no, "Test " & no, sex, dob)
        Return no
    End Function

    ''' <summary>An admission in H1, bed B1; discharged (status D) when dischargedAt is given.</summary>
    Friend Function Admit(ByVal ptNo As String, ByVal since As Date, Optional ByVal dischargedAt As Object = Nothing) As String
        ' IP numbers are "IP" followed by six digits from ip_no_seq.
        Dim ip As String = CStr(Scalar("SELECT 'IP' || lpad(nextval('ip_no_seq')::text, 6, '0')"))
        ' With no dischargedAt the discharge date is NULL and the status empty, which means open.
        ' With a dischargedAt the status is "D".
        Scalar("INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipd_dischargedate, ipc_status, do_code, bd_code, rt_code, rc_code, id_code) " &
               "VALUES (@p0, @p1, 'H1', @p2, @p3, @p4, 'D1', 'B1', 'WARD', 'RC1', 'PP')",
               ip, ptNo, since, If(dischargedAt, DBNull.Value), If(dischargedAt Is Nothing, "", "D"))
        Return ip
    End Function

    ''' <summary>A female patient of 30 with an admission in H1 admitted two hours ago, bed B1, doctor D1 (its IP number in ipNo).</summary>
    Friend Function AdmittedMother(Optional ByRef ipNo As String = Nothing) As String
        ' The date of birth is exactly 30 years before today.
        Dim mother As String = NewPatient("F", Date.Today.AddYears(-30))
        ' Admitted two hours ago, so the admission is open on today's date.
        ipNo = Admit(mother, Date.Now.AddHours(-2))
        Return mother
    End Function

    Friend Function Header(ByVal mother As String, ByVal ipNo As String) As BirthRegDto
        ' The register number is "R" plus the mother's number, which the register-number checks
        ' rely on. The totals of 3 and 2 suit the first birth-entry test; SavedEntry and the edit
        ' test override them.
        Return New BirthRegDto With {.PtNo = mother, .PatIpno = ipNo, .MHCode = "H1", .PtDate = Date.Today, .brcRegNo = "R" & mother,
            .BrcHusband = "Husband " & mother, .Ptc_Guardian = "Husband " & mother, .brcInformedBy = "Nurse", .BrnTotal = "3", .BrnLive = "2",
            .BRN_PREGDURATION = 38, .BRD_REPORTDT = Date.Today, .BrnAge = "30", .BdCode = "B1", .id_code = "PP", .ipc_idnumber = "P1",
            .PtAddress1 = "Street " & mother, .PtAddress2 = "Town", .Ptc_MotherName = "Test " & mother, .ptc_mobile = "98",
            .ptc_Type = "C", .Ptc_Ent = "N", .rmcOccupType = "I", .rmcOccupBy = "P", .UserCode = "U1"}
    End Function

    Friend Function Child(ByVal ptNo As String, ByVal primary As String) As BirthRegDto
        ' An empty ptNo means a newborn to register. The birth time is 01:30 today, and salutation
        ' BB matches the newborn salutation expected for H1.
        Return New BirthRegDto With {.childPtNo = ptNo, .childName = "Baby of mother", .childSaCode = "BB", .brcSex = "F",
            .brdDate = Date.Today.AddMinutes(90), .rsCode = "NC", .DL_CODE = "NOR", .DT_CODE = "SPN", .BRN_WEIGHT = "2.9",
            .BRN_APGARSCORE = "8", .GV_CODE = "G1", .PR_CODE = "P0", .brc_primdelivery = primary}
    End Function

    Friend Function StillBirth() As BirthRegDto
        ' Five minutes after the birth time Child sets.
        Return New BirthRegDto With {.brdDate = Date.Today.AddMinutes(95), .brcSex = "M", .brCause = "Cord", .IcCode = "P95", .DoCode = "D1"}
    End Function

    Friend Function List(ByVal ParamArray items() As BirthRegDto) As List(Of BirthRegDto)
        ' With no items this gives an empty list, which is how the tests pass no still births.
        Return New List(Of BirthRegDto)(items)
    End Function

    Friend Function Doctors(ByVal ParamArray codes() As String) As List(Of String)
        Return New List(Of String)(codes)
    End Function

    ''' <summary>Saves a new entry (one existing child, no admission, no still birth, doctor D1) and gives its serial.</summary>
    Friend Function SavedEntry(ByVal mother As String, ByVal childNo As String, ByVal primary As String, Optional ByVal ipNo As String = "") As Integer
        ' ipNo defaults to empty, so the entry is tied to no admission.
        Dim h As BirthRegDto = Header(mother, ipNo)
        h.BrnTotal = "1"
        h.BrnLive = "1"
        ' The assert sits inside the helper, so a failed save stops the calling test here.
        Assert.True(New IPAdmissionBLL().SaveBirthEntry(h, List(), List(Child(childNo, primary)), Doctors("D1"), "S"))
        Return LastEntry(mother)
    End Function

    Friend Function LastEntry(ByVal mother As String) As Integer
        ' This assumes serials grow, so the entry just saved for this mother has the highest
        ' serial.
        Return CInt(Scalar("SELECT max(br_slno) FROM birth_entry WHERE pt_no = @p0", mother))
    End Function

End Module
