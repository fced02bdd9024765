''' <summary>
''' Serves the files under pages/ from 127.0.0.1 on a free port, for as long as the test run lasts.
''' </summary>
Public Module Pages

    Public ReadOnly Root As String = Serve(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pages"))

    Private Function Serve(folder As String) As String
        Dim address = "http://127.0.0.1:" & FreePort() & "/"
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(address)
        listener.Start()
        Dim server = New Threading.Thread(
            Sub()
                While listener.IsListening
                    Dim context = listener.GetContext()
                    Dim file = IO.Path.Combine(folder, IO.Path.GetFileName(context.Request.Url.AbsolutePath))
                    If IO.File.Exists(file) Then
                        Dim body = IO.File.ReadAllBytes(file)
                        context.Response.ContentType = "text/html"
                        context.Response.OutputStream.Write(body, 0, body.Length)
                    Else
                        context.Response.StatusCode = 404
                    End If
                    context.Response.Close()
                End While
            End Sub) With {.IsBackground = True}
        server.Start()
        Return address
    End Function

    Public Function FreePort() As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>
    ''' Waits up to ten seconds for a condition that a browser fulfils on its own time.
    ''' </summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Now.AddSeconds(10)
        While Not condition() AndAlso Now < until
            Threading.Thread.Sleep(100)
        End While
        Assert.True(condition())
    End Sub

End Module
