' STAND-IN for the hospital system's lookup service behind its shared search boxes, which is not
' part of this project. /IP/Lookup.ashx?list=NAME answers a JSON array of {code, text} read from
' the master tables; a bed also gives its room type (roomTypeCode, roomTypeName) and room category
' (roomCategory). stubs/SearchBox.js fills the page's boxes from it.
Imports System.Web.Script.Serialization
Imports Cylaza.Mediware.CAS.SqlDataLayer

Public Class Lookup
    Implements IHttpHandler

    ' The lists the page's coded boxes pick from, and the query of each.
    Private Shared ReadOnly Lists As New Dictionary(Of String, String) From {
        {"doctor", "SELECT do_code AS code, doc_name AS text FROM doctor ORDER BY doc_name"},
        {"reason", "SELECT rs_code AS code, rsc_desc AS text FROM adm_reason ORDER BY rsc_desc"},
        {"admtype", "SELECT adc_code AS code, adc_description AS text FROM adm_type ORDER BY adc_description"},
        {"bed", "SELECT b.bd_code AS code, b.bdc_no AS text, b.rt_code AS ""roomTypeCode"", r.rtc_desc AS ""roomTypeName"", " &
                "b.rc_code AS ""roomCategory"" FROM bed b LEFT JOIN room_type r ON r.rt_code = b.rt_code " &
                "WHERE b.bdc_status = @vacant ORDER BY b.bdc_no"},
        {"delivery", "SELECT dl_code AS code, dlc_desc AS text FROM delivery ORDER BY dlc_desc"},
        {"deliverytype", "SELECT dt_code AS code, dtc_desc AS text FROM delivery_type ORDER BY dtc_desc"},
        {"gravida", "SELECT gv_code AS code, gvc_desc AS text FROM gravida ORDER BY gvc_desc"},
        {"para", "SELECT pr_code AS code, prc_desc AS text FROM para ORDER BY prc_desc"},
        {"icdcategory", "SELECT DISTINCT ig_code AS code, igc_desc AS text FROM icd ORDER BY igc_desc"},
        {"icd", "SELECT ic_code AS code, icc_desc AS text FROM icd ORDER BY icc_desc"}}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim sql As String = Nothing
        If Not Lists.TryGetValue(If(context.Request.QueryString("list"), ""), sql) Then
            context.Response.StatusCode = 404
            Return
        End If
        Dim rows As New List(Of Dictionary(Of String, Object))
        Dim table = Db.GetTable(sql, "vacant", "V")
        For Each row As DataRow In table.Rows
            rows.Add(table.Columns.Cast(Of DataColumn)().ToDictionary(Function(c) c.ColumnName, Function(c) row(c)))
        Next
        context.Response.ContentType = "application/json"
        context.Response.Write(New JavaScriptSerializer().Serialize(rows))
    End Sub
End Class
