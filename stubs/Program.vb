''' <summary>
''' A stand-in for the drivers of Edge, Firefox, Internet Explorer, Opera and Safari, which can't be had here: it
''' starts Debian's chromedriver on a free loopback port, listens on the port that the driver service passes, and hands
''' every request on to chromedriver and its answer back. A new-session request becomes one for headless Chromium.
''' GET /shutdown ends it; a watcher ends chromedriver and Chromium as soon as the stand-in is gone, however it ends.
''' </summary>
Module Program

    Private Const NewChromeSession = "{""capabilities"":{""alwaysMatch"":{""browserName"":""chrome"",""goog:chromeOptions"":{""args"":[" &
        """--headless=new"",""--no-sandbox"",""--disable-gpu"",""--disable-background-networking"",""--disable-component-update""," &
        """--disable-sync"",""--no-first-run""]}}}}"

    ' Runs chromedriver in a process group of its own, with no output, and ends that group once the stand-in is gone:
    ' then the watcher's standard input, a pipe from the stand-in, closes.
    Private Const Watcher = "exec >/dev/null 2>&1; setsid chromedriver --port=$1 </dev/null & read x; kill -- -$!; wait; kill -9 -- -$!"

    Sub Main(args As String())
        Dim port = args.Select(Function(a, i) If(a.StartsWith("--port="), a.Substring(7), If(a = "--port", args(i + 1), Nothing))).First(Function(p) p IsNot Nothing)
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim chromedriverPort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim chromedriver = "http://127.0.0.1:" & chromedriverPort
        Dim group = Process.Start(New ProcessStartInfo("/bin/sh", "-c '" & Watcher & "' watcher " & chromedriverPort) With {.UseShellExecute = False, .RedirectStandardInput = True})
        ' Requests wait in the listener's queue until chromedriver answers.
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        Dim until = Now.AddSeconds(20)
        While Not Answers(chromedriver & "/status")
            If Now > until Then Throw New TimeoutException("chromedriver did not start")
            Threading.Thread.Sleep(100)
        End While
        Dim shutdown = False
        While Not shutdown
            Dim context = listener.GetContext()
            shutdown = context.Request.Url.AbsolutePath = "/shutdown"
            HandOn(context, chromedriver)
        End While
        listener.Close()
        GC.KeepAlive(group)
    End Sub

    Private Function Answers(url As String) As Boolean
        Try
            Net.WebRequest.Create(url).GetResponse().Close()
            Return True
        Catch e As Net.WebException
            Return False
        End Try
    End Function

    Private Sub HandOn(context As Net.HttpListenerContext, chromedriver As String)
        Dim request = context.Request
        Dim onward = CType(Net.WebRequest.Create(chromedriver & request.Url.PathAndQuery), Net.HttpWebRequest)
        onward.Method = request.HttpMethod
        Dim body As New IO.MemoryStream
        request.InputStream.CopyTo(body)
        If request.HttpMethod = "POST" AndAlso request.Url.AbsolutePath.TrimEnd("/"c) = "/session" Then
            body = New IO.MemoryStream(Text.Encoding.UTF8.GetBytes(NewChromeSession))
        End If
        If body.Length > 0 Then
            onward.ContentType = "application/json;charset=utf-8"
            Using stream = onward.GetRequestStream()
                body.WriteTo(stream)
            End Using
        End If
        Dim answer As Net.HttpWebResponse
        Try
            answer = onward.GetResponse()
        Catch e As Net.WebException When e.Response IsNot Nothing
            answer = e.Response
        End Try
        context.Response.StatusCode = answer.StatusCode
        context.Response.ContentType = answer.ContentType
        answer.GetResponseStream().CopyTo(context.Response.OutputStream)
        answer.Close()
        context.Response.Close()
    End Sub

End Module
