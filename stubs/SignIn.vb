' STAND-IN for the hospital system's sign-in, which is not part of this project.
' It does no real sign-in: /SignIn.aspx?user=U1&ho=H1&ReturnUrl=... puts the given user and
' hospital codes into Session("UserCode") and Session("HoCode") and returns to ReturnUrl.
Public Class SignIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim query = context.Request.QueryString
        context.Session("UserCode") = If(query("user"), "U1")
        context.Session("HoCode") = If(query("ho"), "H1")
        context.Response.Redirect(If(query("ReturnUrl"), "/IP/BirthEntry.aspx"))
    End Sub
End Class
