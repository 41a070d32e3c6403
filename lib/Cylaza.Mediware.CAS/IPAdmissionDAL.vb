Namespace Cylaza.Mediware.CAS.SqlDataLayer

    Public Class IPAdmissionDAL

        ''' <summary>The mandatory flag ("Y" or "N") of one birth entry field; columnName is a column of GetMandatoryDetailsBirthEntry.</summary>
        Public Function GetdetailsforMANDTBirthEntry(ByVal columnName As String) As String
            Dim dt As DataTable = GetMandatoryDetailsBirthEntry()
            If dt.Rows.Count = 0 Then Return ""
            Return dt.Rows(0)(columnName).ToString()
        End Function

        ''' <summary>The one settings row of birth entry mandatory flags.</summary>
        Public Function GetMandatoryDetailsBirthEntry() As DataTable
            Return Db.GetTable("SELECT brc_regno, brd_reportdt, brn_pregduration, pr_code, gv_code, brn_apgarscore, dl_code FROM birth_mandatory LIMIT 1")
        End Function

        ''' <summary>The outlet of the hospital's in-patient parameters; "" when none is set up.</summary>
        Public Function GetIpParamoutlet(ByVal hoCode As String) As String
            Return If(Db.Scalar("SELECT ou_code FROM ip_param WHERE mh_code = @ho", "ho", If(hoCode, "")), "").ToString()
        End Function

        ''' <summary>The child rows of entries that are not cancelled, for one child patient number.</summary>
        Public Function GetChildPatient(ByVal ptNo As String) As DataTable
            Return Db.GetTable("SELECT c.br_slno, c.bc_slno, c.pt_no FROM birth_child c JOIN birth_entry e ON e.br_slno = c.br_slno " &
                               "WHERE c.pt_no = @ptno AND e.brc_cancel = 'N'", "ptno", If(ptNo, ""))
        End Function

        ''' <summary>The newborn weight and Apgar norms.</summary>
        Public Function GetVitalNormValue() As DataTable
            Return Db.GetTable("SELECT minweight AS ""MinWeight"", maxweight AS ""MaxWeight"", apgarmin AS ""ApgarMin"", apgarmax AS ""ApgarMax"" FROM newborn_vitalnorm LIMIT 1")
        End Function

        ''' <summary>How many children marked as primary delivery the mother has in entries that are not cancelled.</summary>
        Public Function GetPrimaryBirthCount(ByVal ptNo As String) As Integer
            Return GetPrimaryBirthCountSearch(ptNo, "0")
        End Function

        ''' <summary>As GetPrimaryBirthCount, leaving out the entry slNo (the one being edited).</summary>
        Public Function GetPrimaryBirthCountSearch(ByVal ptNo As String, ByVal slNo As String) As Integer
            Return CInt(Db.Scalar("SELECT count(*) FROM birth_child c JOIN birth_entry e ON e.br_slno = c.br_slno " &
                                  "WHERE e.pt_no = @ptno AND e.brc_cancel = 'N' AND c.brc_primdelivery = 'Y' AND e.br_slno <> @slno",
                                  "ptno", If(ptNo, ""), "slno", Db.ToInt(slNo)))
        End Function

        ''' <summary>The admission ipNo of a child of entry slNo.</summary>
        Public Function loadChildAdmDetails(ByVal slNo As String, ByVal ipNo As String) As DataTable
            Return Db.GetTable("SELECT a.ip_no, to_char(a.ipd_date, 'DD/MM/YYYY HH12:MI:SS AM') AS ipd_date, d.doc_name, a.do_code AS ""AdmDoctor"", " &
                               "t.adc_description, a.adc_code AS ""AdmissionType"", b.bdc_no, a.bd_code, r.rsc_desc, a.rs_code, a.ipc_diagnosis, " &
                               "rt.rtc_alias, a.rt_code AS rmc_rtcode, a.rc_code " &
                               "FROM ipadmission a LEFT JOIN doctor d ON d.do_code = a.do_code LEFT JOIN adm_type t ON t.adc_code = a.adc_code " &
                               "LEFT JOIN bed b ON b.bd_code = a.bd_code LEFT JOIN adm_reason r ON r.rs_code = a.rs_code " &
                               "LEFT JOIN room_type rt ON rt.rt_code = a.rt_code " &
                               "WHERE a.br_slno = @slno AND a.ip_no = @ipno", "slno", Db.ToInt(slNo), "ipno", If(ipNo, ""))
        End Function

    End Class

End Namespace
