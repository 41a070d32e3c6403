Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.WebSockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Web.Script.Serialization

''' <summary>
''' The page's client script in headless Chromium (Debian's chromium, no display), driven over
''' the DevTools protocol on a WebSocket.
''' </summary>
Public Class BrowserTests

    <Fact>
    Public Sub SaveWithoutPatientShowsWarning()
        InBrowser("",
            Sub(page)
                ' The box is emptied and Save is clicked in the page's own script. The page must
                ' show the warning in divMessage and leave it visible.
                page.Evaluate("document.getElementById('txtPatientNo').value = ''; document.getElementById('btnSave').click()")
                ' divMessage is present only once a message is shown, so the wait is on its
                ' presence.
                page.WaitFor("document.getElementById('divMessage') != null")
                Assert.Equal("Warning: Please enter patient ID", CStr(page.Evaluate("$('#divMessage').text()")))
                Assert.True(CBool(page.Evaluate("$('#divMessage').is(':visible')")))
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAsksAndYesDeletes()
        ' A saved entry with no admission, opened as an OP entry by serial.
        Dim slNo = SavedEntry(NewPatient("F", Date.Today.AddYears(-30)), NewPatient("F", Date.Today), "N")
        InBrowser("?SlNo=" & slNo & "&PtIpOpStatus=OP",
            Sub(page)
                ' Page.enable makes Chromium report confirm dialogs, which Send answers with yes.
                page.Send("Page.enable")
                page.Evaluate("document.getElementById('BtnCancel').click()")
                page.WaitFor("document.getElementById('divMessage') != null")
                ' The confirm text has two line feeds between its title and its question. Because
                ' it was answered yes, the delete went ahead.
                Assert.Contains("Cancel Confirmation" & vbLf & vbLf & "Do you want to delete ?", page.Dialogs)
                Assert.Equal("Info: Data deleted successfully", CStr(page.Evaluate("$('#divMessage').text()")))
            End Sub)
    End Sub

    <Fact>
    Public Sub AdvanceQuestionYesGoesToAdvance()
        InBrowser("?Module=IP",
            Sub(page)
                page.Send("Page.enable")
                ' What btnSave_Click registers after a saved entry in Module=IP, with the mother's number left in the box.
                page.Evaluate("$('#txtPatientNo').val('000123'); $('#divconfirmation1').text('Data saved Successfully.  Do you want to Enter  Advance?'); ShowAdvanceDialog();")
                ' ShowAdvanceDialog asks its confirm. The yes answer sends the page to
                ' IPAdvance.aspx with from=BE and the number from the box.
                page.WaitFor("location.pathname == '/IP/IPAdvance.aspx'")
                Assert.Equal("?from=BE&ptno=000123", CStr(page.Evaluate("location.search")))
                ' Exactly one question is asked.
                Assert.Equal({"Data saved Successfully.  Do you want to Enter  Advance?"}, page.Dialogs)
            End Sub)
    End Sub

    ''' <summary>Opens the page (signed in) in a new headless Chromium, runs the steps, and checks no script error was thrown.</summary>
    Private Shared Sub InBrowser(query As String, steps As Action(Of DevTools))
        ' A fresh profile folder for each run gives each browser an empty session and its own
        ' DevToolsActivePort file.
        Dim profile = Path.Combine(Path.GetTempPath(), "be-chromium-" & Guid.NewGuid().ToString("N"))
        ' Port 0 lets Chromium choose a free DevTools port, and about:blank gives a page target to
        ' attach to before navigating.
        Dim chrome = Process.Start(New ProcessStartInfo("chromium",
            "--headless --no-sandbox --disable-gpu --disable-quic --no-first-run --disable-background-networking " &
            "--disable-component-update --disable-sync --user-data-dir=" & profile & " --remote-debugging-port=0 about:blank") With
            {.UseShellExecute = False})
        Try
            Using page As New DevTools(profile)
                ' Runtime.enable makes Chromium send exceptionThrown events, which Send collects.
                page.Send("Runtime.enable")
                ' The page is reached through SignIn, so the session holds user U1 and hospital H1
                ' before SignIn redirects to the page with the query.
                page.Send("Page.navigate", New With {.url = PageClient.BaseUrl & "/SignIn.aspx?user=U1&ho=H1&ReturnUrl=" &
                    WebUtility.UrlEncode(PageClient.PagePath & query)})
                ' This waits until the redirected page has loaded and its script has defined
                ' ShowError.
                page.WaitFor("location.pathname == '" & PageClient.PagePath & "' && document.readyState == 'complete' && typeof ShowError == 'function'")
                steps(page)
                ' Any script error received while the steps ran fails the test, even when every
                ' assert in the steps passed.
                Assert.Empty(page.Exceptions)
            End Using
        Finally
            ' In Finally so a failing step still stops the browser. Waiting for it to exit lets
            ' the profile folder be deleted.
            chrome.Kill()
            chrome.WaitForExit(10000)
            ' A folder still locked is left behind rather than failing the test.
            Try
                Directory.Delete(profile, True)
            Catch ex As IOException
            End Try
        End Try
    End Sub


    ''' <summary>One page target of the browser: sends commands and keeps the script errors it reports.</summary>
    Friend Class DevTools
        Implements IDisposable
        Private ReadOnly _socket As New ClientWebSocket()
        Private ReadOnly _json As New JavaScriptSerializer()
        ''' <summary>
        ''' Command ids count up from 1 and match each answer to its command.
        ''' </summary>
        Private _id As Integer
        ''' <summary>
        ''' Errors are gathered only while a Send is reading messages.
        ''' </summary>
        Public ReadOnly Exceptions As New List(Of String)
        ''' <summary>The questions (confirm) the page asked; each is answered yes.</summary>
        Public ReadOnly Dialogs As New List(Of String)

        Public Sub New(profile As String)
            ' With port 0 Chromium picks a free port and writes it into DevToolsActivePort.
            Dim portFile = Path.Combine(profile, "DevToolsActivePort")
            Dim deadline = Date.Now.AddSeconds(30)
            ' Waits until the file exists and its first line is complete, since that line holds
            ' the port.
            Do Until File.Exists(portFile) AndAlso File.ReadAllText(portFile).Contains(vbLf)
                If Date.Now > deadline Then Throw New TimeoutException("Chromium did not start")
                Thread.Sleep(200)
            Loop
            Dim port = File.ReadAllLines(portFile)(0)
            ' /json lists the browser's targets. The regex takes the WebSocket address of the
            ' first page target.
            Dim list = New WebClient().DownloadString("http://127.0.0.1:" & port & "/json")
            Dim address = Regex.Match(list, """webSocketDebuggerUrl"":\s*""(ws://[^""]*/page/[^""]*)""").Groups(1).Value
            _socket.ConnectAsync(New Uri(address), CancellationToken.None).Wait(30000)
        End Sub

        ''' <summary>Sends a command and reads messages up to its answer, keeping Runtime.exceptionThrown events.</summary>
        Public Function Send(method As String, Optional params As Object = Nothing) As Object
            ' Messages are read until the one with this command's id arrives, and events that come
            ' in between are handled on the way.
            Dim id = Post(method, params)
            Do
                Dim message = _json.DeserializeObject(Receive())
                If message.ContainsKey("method") AndAlso message("method") = "Runtime.exceptionThrown" Then
                    Dim details = message("params")("exceptionDetails")
                    Exceptions.Add(If(details.ContainsKey("exception"), details("exception")("description"), details("text")))
                ElseIf message.ContainsKey("method") AndAlso message("method") = "Page.javascriptDialogOpening" Then
                    Dialogs.Add(message("params")("message"))
                    ' The dialog answer is posted without waiting for it. Its reply carries a
                    ' different id, so the loop passes over it.
                    Post("Page.handleJavaScriptDialog", New With {.accept = True})
                ElseIf message.ContainsKey("id") AndAlso message("id") = id Then
                    Return message
                End If
            Loop
        End Function

        Private Function Post(method As String, params As Object) As Integer
            _id += 1
            ' Missing params become an empty object rather than null.
            Dim bytes = Encoding.UTF8.GetBytes(_json.Serialize(New With {.id = _id, .method = method, .params = If(params, New Object)}))
            _socket.SendAsync(New ArraySegment(Of Byte)(bytes), WebSocketMessageType.Text, True, CancellationToken.None).Wait()
            Return _id
        End Function

        Private Function Receive() As String
            ' A message longer than the 64 KiB buffer arrives in parts, which are joined until
            ' EndOfMessage.
            Dim buffer(65535) As Byte
            Using text As New MemoryStream()
                Dim result As WebSocketReceiveResult
                Do
                    Dim task = _socket.ReceiveAsync(New ArraySegment(Of Byte)(buffer), CancellationToken.None)
                    ' Each read waits at most 30 seconds.
                    If Not task.Wait(30000) Then Throw New TimeoutException("No answer from Chromium")
                    result = task.Result
                    text.Write(buffer, 0, result.Count)
                Loop Until result.EndOfMessage
                Return Encoding.UTF8.GetString(text.ToArray())
            End Using
        End Function

        Public Function Evaluate(expression As String) As Object
            Dim answer = Send("Runtime.evaluate", New With {.expression = expression, .returnByValue = True})
            If Not answer.ContainsKey("result") Then Return Nothing ' the page was between documents
            Dim result = answer("result")
            ' A script error in the expression is thrown with its text. An expression with no
            ' value gives Nothing.
            If result.ContainsKey("exceptionDetails") Then Throw New InvalidOperationException(expression & ": " & result("exceptionDetails")("text"))
            Return If(result("result").ContainsKey("value"), result("result")("value"), Nothing)
        End Function

        ''' <summary>Polls a condition in the page (a navigation replaces the document meanwhile).</summary>
        Public Sub WaitFor(condition As String)
            Dim deadline = Date.Now.AddSeconds(30)
            ' The condition runs inside try/catch, so a name not yet defined counts as false
            ' instead of throwing. A Nothing answer between documents also counts as false, so
            ' polling goes on.
            Do Until Evaluate("(function(){ try { return !!(" & condition & "); } catch (e) { return false; } })()")
                If Date.Now > deadline Then Throw New TimeoutException("Page never met: " & condition)
                Thread.Sleep(250)
            Loop
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closes only the connection. InBrowser stops the browser itself.
            _socket.Dispose()
        End Sub
    End Class
End Class
