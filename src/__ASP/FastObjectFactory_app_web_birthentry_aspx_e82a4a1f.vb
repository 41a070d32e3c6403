' Creates a new ip_birthentry_aspx page instance through a shared factory method and returns it as
' Object.
Option Strict On
Option Explicit On

Namespace __ASP
Friend Class FastObjectFactory_app_web_birthentry_aspx_e82a4a1f

    ''' <summary>
    ''' The private constructor prevents instantiation, so callers use only the shared method.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function Create_ASP_ip_birthentry_aspx() As Object
        Dim page As Object = New Global.ASP.ip_birthentry_aspx()
        Return page
    End Function
End Class
End Namespace
