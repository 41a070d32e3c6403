Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Page helpers: session check, client scripts, dates and the log file.</summary>
    Public Class GenFunction

        ''' <summary>Sends a request whose session has no UserCode to the sign-in page (appSettings SignInPage), with ReturnUrl.</summary>
        Public Sub CheckSession()
            Dim ctx As HttpContext = HttpContext.Current
            If ctx.Session Is Nothing OrElse CStr(ctx.Session("UserCode")) = "" Then
                Dim url As String = ConfigurationManager.AppSettings("SignInPage")
                url &= If(url.Contains("?"), "&", "?") & "ReturnUrl=" & HttpUtility.UrlEncode(ctx.Request.RawUrl)
                ctx.Response.Redirect(url, True)
            End If
        End Sub

        ''' <summary>
        ''' Registers script to run in the browser after this full or partial postback, through the
        ''' page's ScriptManager. Each call gets its own key, so every script reaches the page, in the
        ''' order of the calls. whenReady True runs the script once the document is ready (jQuery);
        ''' False runs it where the startup scripts stand.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal whenReady As Boolean)
            Dim count As Integer = CInt(If(page.Items("RunScriptCount"), 0)) + 1
            page.Items("RunScriptCount") = count
            If whenReady Then script = "$(function () { " & script & " });"
            ScriptManager.RegisterStartupScript(page, page.GetType(), "RunScript" & count, script & ";", True)
        End Sub

        ''' <summary>The date as text in the given pattern (invariant culture).</summary>
        Public Function GetDateString(ByVal value As Date, ByVal pattern As String) As String
            Return value.ToString(pattern, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Parses text exactly in the given pattern (invariant culture) into value; False when it does not fit.</summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal pattern As String) As Boolean
            Return Date.TryParseExact(text, pattern, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        ''' <summary>Appends the message, the exception and the two details to the log file (appSettings LogFile), making its folder if needed.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal detail1 As String, ByVal detail2 As String)
            Dim text As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & Environment.NewLine
            If ex IsNot Nothing Then text &= ex.ToString() & Environment.NewLine
            If detail1 <> "" Then text &= detail1 & Environment.NewLine
            If detail2 <> "" Then text &= detail2 & Environment.NewLine
            Dim path As String = ConfigurationManager.AppSettings("LogFile")
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            File.AppendAllText(path, text)
        End Sub

    End Class

End Namespace
