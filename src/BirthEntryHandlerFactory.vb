' Handler for /IP/BirthEntry.aspx (mapped in site/web.config): the page is made by the
' first commit's page factory.
Public Class BirthEntryHandlerFactory
    Implements IHttpHandlerFactory

    Public Function GetHandler(context As HttpContext, requestType As String, url As String, pathTranslated As String) As IHttpHandler Implements IHttpHandlerFactory.GetHandler
        Return CType(__ASP.FastObjectFactory_app_web_birthentry_aspx_e82a4a1f.Create_ASP_ip_birthentry_aspx(), IHttpHandler)
    End Function

    Public Sub ReleaseHandler(handler As IHttpHandler) Implements IHttpHandlerFactory.ReleaseHandler
    End Sub
End Class
