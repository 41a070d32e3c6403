Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Base of the data objects: who made the change.</summary>
    Public Class DTO
        ''' <summary>
        ''' Each save writes the header's UserCode as us_code on the entry, on any newborn patient
        ''' row and on any child admission; the children's own UserCode is not read.
        ''' </summary>
        Public Property UserCode As String = ""
    End Class

    ''' <summary>
    ''' One object type carries the birth entry header, each child and each still birth; every
    ''' part fills only the properties it needs.
    ''' </summary>
    Public Class BirthRegDto
        Inherits DTO

        ' Mother and entry header
        Public Property PtNo As String = ""
        ''' <summary>
        ''' The four address lines are read only from the header and are copied onto each newborn
        ''' registered as a new patient, with doubled quotes made single again.
        ''' </summary>
        Public Property PtAddress1 As String = ""
        Public Property PtAddress2 As String = ""
        Public Property PtAddress3 As String = ""
        Public Property PtAddress4 As String = ""
        Public Property PatName As String = ""
        Public Property PatIpno As String = ""
        Public Property brcRegNo As String = ""
        Public Property PatDOB As Date
        Public Property Ptc_Ent As String = ""
        Public Property Ptc_MotherName As String = ""
        Public Property MHCode As String = ""
        Public Property Ptc_Guardian As String = ""
        Public Property PatNationality As String = ""
        Public Property YearAge As Integer
        Public Property MonthAge As Integer
        Public Property DayAge As Integer
        Public Property ptc_mobile As String = ""
        Public Property PtDate As Date
        Public Property RlCode As String = ""
        Public Property PtCode As String = ""
        Public Property BdCode As String = ""
        Public Property UsCode As String = ""
        ''' <summary>
        ''' BrnLive and BrnTotal go through CInt before any connection opens, so blank or
        ''' non-numeric text throws and nothing is written.
        ''' </summary>
        Public Property BrnLive As String = ""
        Public Property BrnTotal As String = ""
        Public Property brcInformedBy As String = ""
        Public Property BrcHusband As String = ""
        Public Property BRN_PREGDURATION As Double
        ''' <summary>
        ''' Left at Date.MinValue, the report date is stored as NULL.
        ''' </summary>
        Public Property BRD_REPORTDT As Date
        Public Property ipc_AdmitTypeCode As String = ""
        Public Property ipc_Diagnosis As String = ""
        Public Property ptc_Type As String = ""
        ''' <summary>
        ''' When an entry is edited, an empty id_code keeps the stored ID type.
        ''' </summary>
        Public Property id_code As String = ""
        Public Property ipc_idnumber As String = ""
        Public Property BrnAge As String = ""
        Public Property rt_code As String = ""

        ' Bed occupancy and the entry being edited (rmSlNo)
        Public Property rmSlNo As String = ""
        Public Property rmdOccupDate As String = ""
        ''' <summary>
        ''' These header values become the occupancy type and occupier on the bed_occupancy row of
        ''' each admitted child.
        ''' </summary>
        Public Property rmcOccupType As String = ""
        Public Property rmdReleaseDate As String = ""
        Public Property rmcReleaseType As String = ""
        Public Property rmcOccupBy As String = ""
        Public Property rmc_rlNo As String = ""
        Public Property rmnNo As String = ""
        Public Property bdcHour As String = ""
        Public Property bdcMinHour As String = ""

        ' Child and still birth
        Public Property brdDate As Date
        Public Property BrdOldDate As Date
        Public Property brcSex As String = ""
        Public Property brCause As String = ""
        Public Property IcCode As String = ""
        Public Property rsCode As String = ""
        Public Property DoCode As String = ""
        ''' <summary>
        ''' When this is empty, the child is registered as a patient from the sequence, zero-padded
        ''' to the PatientNoWidth setting: for example, 12 with width 6 gives "000012".
        ''' </summary>
        Public Property childPtNo As String = ""
        Public Property childName As String = ""
        Public Property childSaCode As String = ""
        Public Property registrationStatus As String = ""
        ''' <summary>
        ''' Only "T" admits the child to the child's BdCode and marks that bed 'O'.
        ''' </summary>
        Public Property AdmissionStatus As String = ""
        Public Property AdmRTCode As String = ""
        Public Property RcCode As String = ""
        Public Property DL_CODE As String = ""
        Public Property DT_CODE As String = ""
        ''' <summary>
        ''' Blank or whitespace is stored as NULL; other text goes through CDbl, and text that is
        ''' not a number throws before the commit.
        ''' </summary>
        Public Property BRN_WEIGHT As String = ""
        Public Property BRN_APGARSCORE As String = ""
        Public Property GV_CODE As String = ""
        Public Property PR_CODE As String = ""
        Public Property brc_primdelivery As String = ""
    End Class

End Namespace
