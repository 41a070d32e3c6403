Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Talks to the started site as a browser would: keeps the session cookie, reads the form's
''' fields from each answer and posts them back with the button that was pressed.
''' </summary>
Public Class PageClient
    Public Const BaseUrl As String = "http://127.0.0.1:8089"
    Public Const PagePath As String = "/IP/BirthEntry.aspx"

    ''' <summary>
    ''' One container per client, handed to every request, so the session cookie set by SignIn is
    ''' sent with each later GET and POST.
    ''' </summary>
    Private ReadOnly _cookies As New CookieContainer()
    Public Property Html As String = ""
    Public Property Url As String = ""
    Public Property FollowRedirects As Boolean = True
    ''' <summary>Where a redirect that was not followed points.</summary>
    Public Property Location As String = ""
    ''' <summary>
    ''' Rebuilt from each parsed answer by ReadFields; Click and PostEvent post this set back, so
    ''' edits made with SetValue last only until the next parsed response.
    ''' </summary>
    Public ReadOnly Fields As New Dictionary(Of String, String)
    Private ReadOnly _disabled As New HashSet(Of String)

    Public Sub SignIn(Optional user As String = "U1", Optional hoCode As String = "H1")
        ' Only ReturnUrl is URL-encoded; user and hoCode are appended as given, so they must
        ' already be URL-safe.
        GetPage("/SignIn.aspx?user=" & user & "&ho=" & hoCode & "&ReturnUrl=" & WebUtility.UrlEncode(PagePath))
    End Sub

    ''' <summary>A new client signed in through the stand-in, with the page opened.</summary>
    Public Shared Function SignedIn(Optional query As String = "", Optional hoCode As String = "H1") As PageClient
        Dim page As New PageClient()
        ' Signing in comes first so that the cookie is already held when the page opens.
        page.SignIn("U1", hoCode)
        page.Open(query)
        Return page
    End Function

    Public Function Open(Optional query As String = "") As String
        Return GetPage(PagePath & query)
    End Function

    Public Function GetPage(path As String) As String
        Return Send(CreateRequest(BaseUrl & path, "GET"), Nothing)
    End Function

    ''' <summary>Posts the form as it stands; a Button posts its name, an ImageButton its .x/.y.</summary>
    Public Function Click(name As String, Optional image As Boolean = False) As String
        Dim extra As New Dictionary(Of String, String)
        ' anyControl is passed because submit and image inputs are never kept in Fields, so the
        ' button's full name is looked up in the raw Html instead.
        Dim full = FieldName(name, True)
        If image Then
            extra(full & ".x") = "5"
            extra(full & ".y") = "5"
        Else
            extra(full) = "x"
        End If
        Return PostForm(extra)
    End Function

    ''' <summary>A server-side HtmlInputButton posts back through __EVENTTARGET.</summary>
    Public Function PostEvent(target As String) As String
        Dim extra As New Dictionary(Of String, String)
        extra("__EVENTTARGET") = target
        extra("__EVENTARGUMENT") = ""
        Return PostForm(extra)
    End Function

    Private Function PostForm(extra As Dictionary(Of String, String)) As String
        ' A copy, so the button or event entries are posted once without being left in Fields.
        Dim posted As New Dictionary(Of String, String)(Fields)
        For Each pair In extra
            posted(pair.Key) = pair.Value
        Next
        Dim body As New StringBuilder()
        For Each pair In posted
            ' Disabled fields are left out, as a browser does, unless the caller posts that key
            ' explicitly.
            If _disabled.Contains(pair.Key) AndAlso Not extra.ContainsKey(pair.Key) Then Continue For
            If body.Length > 0 Then body.Append("&"c)
            body.Append(WebUtility.UrlEncode(pair.Key)).Append("="c).Append(WebUtility.UrlEncode(pair.Value))
        Next
        ' Posts back to the address of the last answer (after any followed redirect), so a page
        ' must have been fetched first.
        Dim request = CreateRequest(Url, "POST")
        request.ContentType = "application/x-www-form-urlencoded"
        Return Send(request, body.ToString())
    End Function

    Public Function PostJson(path As String, json As String) As String
        Dim request = CreateRequest(BaseUrl & path, "POST")
        request.ContentType = "application/json; charset=utf-8"
        ' parse is False so that a JSON answer does not clear the Fields and disabled set read
        ' from the last form.
        Return Send(request, json, False)
    End Function

    Private Function CreateRequest(address As String, method As String) As HttpWebRequest
        Dim request = CType(WebRequest.Create(address), HttpWebRequest)
        request.Method = method
        request.CookieContainer = _cookies
        ' FollowRedirects is read when each request is built; when it is False, a 3xx answer is
        ' returned and its target is kept in Location.
        request.AllowAutoRedirect = FollowRedirects
        request.Timeout = 60000
        Return request
    End Function

    Private Function Send(request As HttpWebRequest, body As String, Optional parse As Boolean = True) As String
        ' GET passes Nothing and sends no body; POST always passes a string, even an empty one.
        If body IsNot Nothing Then
            Dim bytes = Encoding.UTF8.GetBytes(body)
            Using stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
            End Using
        End If
        Dim response As HttpWebResponse
        ' A status outside 2xx raises WebException; its response is read like any other, so error
        ' pages land in Html, while failures with no response (timeout, refused connection) still
        ' throw.
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            response = CType(ex.Response, HttpWebResponse)
        End Try
        Using response
            Using reader As New StreamReader(response.GetResponseStream())
                Html = reader.ReadToEnd()
            End Using
            Url = response.ResponseUri.ToString()
            Location = If(response.Headers("Location"), "")
        End Using
        ' Runs after Html is set, because ReadFields parses that string.
        If parse Then ReadFields()
        Return Html
    End Function

    Private Sub ReadFields()
        Fields.Clear()
        _disabled.Clear()
        ' A '>' inside an attribute value would end the tag early here.
        For Each tag As Match In Regex.Matches(Html, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim attrs = Attributes(tag.Value)
            If Not attrs.ContainsKey("name") Then Continue For
            Dim kind = If(attrs.ContainsKey("type"), attrs("type").ToLowerInvariant(), "text")
            If kind = "submit" OrElse kind = "image" OrElse kind = "button" Then Continue For
            ' Attributes only captures attributes written with a quoted value, so
            ' checked="checked" counts but a bare checked does not; the same holds for disabled
            ' below.
            If (kind = "checkbox" OrElse kind = "radio") AndAlso Not attrs.ContainsKey("checked") Then Continue For
            ' A checked checkbox with no value posts "on"; any other input with no value posts "".
            Fields(attrs("name")) = If(attrs.ContainsKey("value"), attrs("value"), If(kind = "checkbox", "on", ""))
            If attrs.ContainsKey("disabled") Then _disabled.Add(attrs("name"))
        Next
        ' Singleline lets the content span lines; the lazy match stops at the first closing tag,
        ' and the text is HTML-decoded before being stored.
        For Each area As Match In Regex.Matches(Html, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim attrs = Attributes(area.Groups(1).Value)
            If attrs.ContainsKey("name") Then Fields(attrs("name")) = WebUtility.HtmlDecode(area.Groups(2).Value)
        Next
    End Sub

    Private Shared Function Attributes(tag As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' Values may be double- or single-quoted; only one of groups 2 and 3 matches, so joining
        ' them yields the value, and a repeated attribute keeps its last value.
        For Each attr As Match In Regex.Matches(tag, "([\w\-:]+)\s*=\s*(?:""([^""]*)""|'([^']*)')")
            result(attr.Groups(1).Value) = WebUtility.HtmlDecode(attr.Groups(2).Value & attr.Groups(3).Value)
        Next
        Return result
    End Function

    ''' <summary>The full name of the one posted field whose name is ID or ends with $ID.</summary>
    Public Function FieldName(id As String, Optional anyControl As Boolean = False) As String
        ' An exact key wins; otherwise a unique suffix match is used, e.g. "txtName" finds
        ' "ctl00$Main$txtName", while two grid rows ending so make it ambiguous.
        If Fields.ContainsKey(id) Then Return id
        Dim found = Fields.Keys.Where(Function(k) k.EndsWith("$" & id)).ToList()
        If found.Count = 1 Then Return found(0)
        If anyControl Then
            ' Takes the first name attribute in the page that equals ID or ends with $ID, and
            ' returns ID unchanged if there is none.
            Dim m = Regex.Match(Html, "name=""((?:[^""]*\$)?" & Regex.Escape(id) & ")""")
            If m.Success Then Return m.Groups(1).Value
            Return id
        End If
        Throw New InvalidOperationException("No single field named " & id & " (" & found.Count & ")")
    End Function

    Public Function Value(id As String) As String
        Return Fields(FieldName(id))
    End Function

    ''' <summary>The posted values of every field named ID in the grid rows, in row order.</summary>
    Public Function Values(id As String) As List(Of String)
        ' Only suffix matches count, so a key equal to ID with no '$' is left out; the list is
        ' empty when nothing matches.
        Return Fields.Where(Function(f) f.Key.EndsWith("$" & id)).Select(Function(f) f.Value).ToList()
    End Function

    Public Sub SetValue(id As String, text As String)
        ' With anyControl, a name not yet in Fields is added, and it is taken out of the disabled
        ' set so that it is posted.
        Dim name = FieldName(id, True)
        Fields(name) = text
        _disabled.Remove(name)
    End Sub

    ''' <summary>Full posted name of a control of the grid's entry (footer) row, or of row N (1-based).</summary>
    Public Function GridField(grid As String, id As String, Optional row As Integer = 0) As String
        ' Row 3 gives "grid$ctl03$id"; from row 100 on, the number has three digits.
        If row > 0 Then Return grid & "$ctl" & row.ToString("00") & "$" & id
        Dim found = Regex.Matches(Html, "name=""(" & grid & "\$ctl\d+\$" & id & ")""")
        ' The last match is taken, which is the footer row when it is rendered after the data
        ' rows; no match throws.
        Return found(found.Count - 1).Groups(1).Value
    End Function

    ''' <summary>The opening tag of the element whose id is ID or ends with _ID.</summary>
    Public Function Tag(id As String) As String
        ' Matches the first tag whose double-quoted id equals ID or ends with "_ID", e.g.
        ' "ctl00_Main_lblMsg" for "lblMsg".
        Dim m = Regex.Match(Html, "<\w+\b[^>]*\bid=""(?:[^""]*_)?" & Regex.Escape(id) & """[^>]*>")
        Return If(m.Success, m.Value, Nothing)
    End Function

    Public Function HasScript(script As String) As Boolean
        ' A plain, case-sensitive substring test over the whole last answer.
        Return Html.Contains(script)
    End Function
End Class
