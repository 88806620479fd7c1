Imports System.IO
Imports System.Net.Http
Imports System.Net.WebSockets
Imports System.Text.Json

''' <summary>
''' Debian's headless Chromium with one page of the site, driven over the DevTools protocol, for what
''' only a browser decides: which click posts the form and what a person can reach on the page.
''' </summary>
Public Class Chromium
    Implements IDisposable

    Private ReadOnly Profile As String = Directory.CreateTempSubdirectory("knowYourSpacialty-chromium-").FullName
    Private ReadOnly Browser As Process
    Private ReadOnly Socket As New ClientWebSocket()
    Private LastID As Integer

    Public Sub New()
        Browser = Process.Start(New ProcessStartInfo("chromium", {"--headless", "--no-sandbox", "--disable-gpu", "--disable-quic",
            "--no-first-run", "--disable-background-networking", "--disable-component-update", "--disable-sync",
            "--remote-debugging-address=127.0.0.1", "--remote-debugging-port=0", "--user-data-dir=" & Profile, "about:blank"}) With
            {.RedirectStandardError = True})
        Dim Listening As New TaskCompletionSource(Of Uri)
        AddHandler Browser.ErrorDataReceived,
            Sub(Sender, Line)
                If Line.Data Is Nothing Then Listening.TrySetException(New InvalidOperationException("Chromium ended before it listened."))
                If Line.Data?.StartsWith("DevTools listening on ") Then Listening.TrySetResult(New Uri(Line.Data.Substring(22)))
            End Sub
        Browser.BeginErrorReadLine()
        Using Client As New HttpClient()
            Dim Targets = JsonDocument.Parse(Client.GetStringAsync("http://127.0.0.1:" & Listening.Task.Result.Port & "/json/list").Result)
            Dim Page = Targets.RootElement.EnumerateArray().First(Function(Target) Target.GetProperty("type").GetString() = "page")
            Socket.ConnectAsync(New Uri(Page.GetProperty("webSocketDebuggerUrl").GetString()), Nothing).Wait()
        End Using
    End Sub

    ''' <summary>Opens the page at Path, with the cookies of the pages opened before, and waits until it has loaded.</summary>
    Public Sub Open(ByVal Path As String)
        Send("Page.navigate", New With {.url = SiteFixture.Address & Path})
        Evaluate("new Promise(Loaded => document.readyState == 'complete' ? Loaded(true) : addEventListener('load', () => Loaded(true)))")
    End Sub

    ''' <summary>Clicks the element whose ID is given, as a person does, and tells whether that posts the form.</summary>
    Public Function ClickPosts(ByVal ID As String) As Boolean
        Return Evaluate("(() => { let Posted = false; document.forms[0].addEventListener('submit', Submit => { Posted = true; Submit.preventDefault(); });" &
                        " document.querySelector('[id$=""" & ID & """]').click(); return Posted; })()").GetBoolean()
    End Function

    ''' <summary>Whether a person can click the link to Href, or something such as a popup's backdrop covers it.</summary>
    Public Function CanReachLink(ByVal Href As String) As Boolean
        Return Evaluate("(() => { const Link = document.querySelector('a[href=""" & Href & """]'), Box = Link.getBoundingClientRect();" &
                        " return document.elementFromPoint(Box.left + Box.width / 2, Box.top + Box.height / 2) === Link; })()").GetBoolean()
    End Function

    Private Function Evaluate(ByVal Script As String) As JsonElement
        Dim Answer As JsonElement = Send("Runtime.evaluate", New With {.expression = Script, .awaitPromise = True, .returnByValue = True})
        If Answer.TryGetProperty("exceptionDetails", Nothing) Then Throw New InvalidOperationException(Answer.ToString())
        Return Answer.GetProperty("result").GetProperty("value")
    End Function

    ''' <summary>Sends one DevTools command and returns its result, passing over the events that come before it.</summary>
    Private Function Send(ByVal Method As String, ByVal Parameters As Object) As JsonElement
        LastID += 1
        Dim Command As Byte() = JsonSerializer.SerializeToUtf8Bytes(New With {.id = LastID, .method = Method, .params = Parameters})
        Socket.SendAsync(Command, WebSocketMessageType.Text, True, Nothing).Wait()
        Do
            Dim Message As New MemoryStream(), Buffer(65535) As Byte, Received As WebSocketReceiveResult
            Do
                Received = Socket.ReceiveAsync(New ArraySegment(Of Byte)(Buffer), Nothing).Result
                Message.Write(Buffer, 0, Received.Count)
            Loop Until Received.EndOfMessage
            Dim Answer As JsonElement = JsonDocument.Parse(Message.ToArray()).RootElement
            Dim ID As JsonElement
            If Answer.TryGetProperty("id", ID) AndAlso ID.GetInt32() = LastID Then
                If Answer.TryGetProperty("error", Nothing) Then Throw New InvalidOperationException(Answer.ToString())
                Return Answer.GetProperty("result")
            End If
        Loop
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Socket.Dispose()
        Browser.Kill(True)
        Browser.WaitForExit()
        Directory.Delete(Profile, True)
    End Sub
End Class
