''' <summary>One test a job of ../shared/JOBS.md, through the running page (./start.sh).</summary>
Public Class JobTests

    Private Shared Function SignedIn(Optional query As String = "") As PageClient
        Dim client As New PageClient()
        client.SignIn()
        client.Open(query)
        Return client
    End Function

    <Fact>
    Public Sub OpenPage()
        Dim page = SignedIn()
        Assert.Equal(Date.Now.ToString("dd/MM/yyyy"), page.Value("lblDate"))
    End Sub
End Class
