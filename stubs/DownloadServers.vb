' Stand-in for the download servers that frmMain.setAlternat names; not those servers.
' A plain file server, reached through http_proxy: GET http://HOST/PATH is answered
' with FOLDER/HOST/PATH, or 404. https (CONNECT) is not served.
' Start: mono DownloadServers.exe PORT FOLDER
Module DownloadServers
    Sub Main(ByVal args() As String)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("listening on " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim url As Uri = context.Request.Url
            Dim file As String = Path.Combine(args(1), url.Host, url.LocalPath.TrimStart("/"c))
            If Not IO.File.Exists(file) Then context.Response.StatusCode = 404
            Console.WriteLine(url.Host & " " & url.LocalPath & " " & context.Response.StatusCode)
            Try
                If context.Response.StatusCode = 200 Then
                    Using source As FileStream = IO.File.OpenRead(file)
                        context.Response.ContentLength64 = source.Length
                        source.CopyTo(context.Response.OutputStream)
                    End Using
                End If
                context.Response.Close()
            Catch ex As Exception
                Console.WriteLine(url.Host & " " & url.LocalPath & " " & ex.Message)
            End Try
        Loop
    End Sub
End Module
