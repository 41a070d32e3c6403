' Prepares the inpatient birth entry page on each load. It checks the session and queues client
' scripts for the date pickers and the loading indicator. It copies per-field settings from
' IPAdmissionDAL into hidden fields for the browser. Fields flagged "Y" in the mandatory-details
' table get the Mandatory CSS class through queued jQuery. On the first request only, it binds
' empty tables with set columns to the doctor, child and still-birth repeaters, then uses query
' string values to adjust the layout, load a patient or open an existing record in edit mode.
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.Services

Partial Class IP_BirthEntry
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before any Session value is read below.
        _genFunc.CheckSession()
        txtDiagnosis.Attributes("maxlength") = 100
        hfmhcode.Value = Session("HoCode")
        _genFunc.RunScript(Me, "DrawPicker();", True)
        _genFunc.RunScript(Me, "DrawPicker1();", True)
        _genFunc.RunScript(Me, "dateload();", True)
        _genFunc.RunScript(Me, "dateloadRptDate();", True)
        _genFunc.RunScript(Me, "$('#Loading').css('display', 'none');", True)
        Dim objDAL As New IPAdmissionDAL
        ' These hidden fields are refilled on every request, postbacks included, by looking up
        ' each column name.
        hidMANRegisterNo.Value = objDAL.GetdetailsforMANDTBirthEntry("brc_regno")
        hidMANAuthorityInformDate.Value = objDAL.GetdetailsforMANDTBirthEntry("brd_reportdt")
        hidMANPregnancyDur.Value = objDAL.GetdetailsforMANDTBirthEntry("brn_pregduration")
        hidMANPara.Value = objDAL.GetdetailsforMANDTBirthEntry("pr_code")
        hidMANGravida.Value = objDAL.GetdetailsforMANDTBirthEntry("gv_code")
        hidManApgar.Value = objDAL.GetdetailsforMANDTBirthEntry("brn_apgarscore")
        hidManDelivery.Value = objDAL.GetdetailsforMANDTBirthEntry("dl_code")
        ' Only the first row is read, so the table needs at least one row; a value other than "Y",
        ' blank included, leaves that field without the Mandatory class.
        Dim ds As DataTable = objDAL.GetMandatoryDetailsBirthEntry()
        If ds.Rows(0)("brc_regno").ToString = "Y" Then
            _genFunc.RunScript(Me, "$('#txtRegNo').addClass('Mandatory');", True)
        End If
        If ds.Rows(0)("brd_reportdt").ToString = "Y" Then
            _genFunc.RunScript(Me, "$('#txtauthorityinformed').addClass('Mandatory');", True)
        End If
        If ds.Rows(0)("brn_pregduration").ToString = "Y" Then
            _genFunc.RunScript(Me, "$('#txtpregduration').addClass('Mandatory');", True)
        End If
        hdnoucode.Value = objDAL.GetIpParamoutlet(Session("HoCode"))
        lblDate.Text = _genFunc.GetDateString(DateTime.Now, "dd/MM/yyyy")
        ' Mode goes back to "S" on every load and becomes "E" only when SlNo is supplied on the
        ' first request.
        Mode = "S"
        If Not IsPostBack Then
            hfMode.Value = "S"
            txtauthorityinformed.Value = _genFunc.GetDateString(DateTime.Now, "dd/MM/yyyy")

            ' Binding tables with columns but no rows gives each repeater an empty starting state.
            _dt.Columns.Add("Sl#")
            _dt.Columns.Add("Doctor")
            Me.rptDOctor.DataSource = _dt
            Me.rptDOctor.DataBind()

            ' With CallFrom "NS", the title and close button are hidden and a top margin is added.
            If Request("CallFrom") = "NS" Then
                Me.titile.Visible = False
                Me.DivRightCloseButton11.Visible = False
                Me.dvMain.Style.Add("margin-top", "1%")
            End If
            Dim dtChild As New DataTable
            dtChild.Columns.Add("Slno")
            dtChild.Columns.Add("Patient#")
            dtChild.Columns.Add("Salutation")
            dtChild.Columns.Add("SalutCode")
            dtChild.Columns.Add("MotherName")
            dtChild.Columns.Add("Name")

            dtChild.Columns.Add("Sex")
            dtChild.Columns.Add("Date")
            dtChild.Columns.Add("Type")

            Me.rptChildDetails.DataSource = dtChild
            Me.rptChildDetails.DataBind()

            Dim dtStillB As New DataTable
            dtStillB.Columns.Add("Slno")
            dtStillB.Columns.Add("Date")
            dtStillB.Columns.Add("Sex")
            dtStillB.Columns.Add("Cause of death")
            dtStillB.Columns.Add("Death entered")
            dtStillB.Columns.Add("Category")
            dtStillB.Columns.Add("IcdCodes")
            Me.rptStillBirth.DataSource = dtStillB
            Me.rptStillBirth.DataBind()



            Mode = "S"
            If Request("ptno") <> "" Then
                txtPatientNo.Text = Request("ptno")
                LoadDetails()
            End If
            ' If both ptno and SlNo are present, LoadDetails runs before LoadSearch. BtnCancel is
            ' enabled only in this edit-mode branch.
            If Request("SlNo") <> "" Then
                LoadSearch(Request("SlNo").ToString())
                Mode = "E"
                hfMode.Value = "E"
                btnDisableRptrControls_Click(sender, e)
                disablePatientDetails()
                BtnCancel.Disabled = False
            Else
                BtnCancel.Disabled = True
            End If
        End If
    End Sub

End Class
