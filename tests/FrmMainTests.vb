' Each job of frmMain, under Xvfb, with stubs/DownloadServers as the download servers (reached through http_proxy).
' Jobs that end in End run on the built exe as a child process; xdotool answers its boxes as a user would.
Public Class FrmMainTests
    Implements IDisposable

    Const Calvinex As String = "calvinex.example/descargar/download/Visor-CFDI-XML.exe"
    Const Norvoza As String = "norvoza.example/Visor-CFDI-XML.exe"
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly saveTo As String = Path.Combine(folder, "C:\TEMP\Visor-CFDI-XML.exe")
    Private ReadOnly requests As New Concurrent.ConcurrentQueue(Of String)
    Private ReadOnly children As New List(Of Process)
    Private ReadOnly proxy As String

    Public Sub New()
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        proxy = "http://127.0.0.1:" & port
        Dim stub As Process = Start("DownloadServers.exe", port & " mirror")
        AddHandler stub.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then requests.Enqueue(e.Data)
        stub.BeginOutputReadLine()
        Assert.True(Until(Function() requests.Count > 0))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each child As Process In children
            If Not child.HasExited Then child.Kill()
        Next
        Directory.SetCurrentDirectory(AppContext.BaseDirectory)
        Directory.Delete(folder, True)
    End Sub

    Private Function Start(ByVal exe As String, ByVal args As String) As Process
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppContext.BaseDirectory, exe) & """ " & args)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.WorkingDirectory = folder
        info.EnvironmentVariables("http_proxy") = proxy
        Dim child As Process = Process.Start(info)
        children.Add(child)
        Return child
    End Function

    ' The stand-in's file for the address url, its folder made.
    Private Function Mirrored(ByVal url As String) As String
        Dim file As String = Path.Combine(folder, "mirror", url)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Return file
    End Function

    Private Function Mirror(ByVal url As String, ByVal size As Integer) As Byte()
        Dim data(size - 1) As Byte
        Dim random As New Random(size)
        random.NextBytes(data)
        File.WriteAllBytes(Mirrored(url), data)
        Return data
    End Function

    Private Function Xdo(ByVal args As String) As String
        Dim info As New ProcessStartInfo("xdotool", args)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        Using tool As Process = Process.Start(info)
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output
        End Using
    End Function

    Private Function Windows(ByVal title As String) As String()
        Return Xdo("search --onlyvisible --name ""^" & title & "$""").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private ReadOnly testThread As Threading.Thread = Threading.Thread.CurrentThread

    ' Waits up to 30 s for the condition, pumping the messages of an in-process form on the test's thread.
    Private Function Until(ByVal condition As Func(Of Boolean)) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If watch.Elapsed.TotalSeconds > 30 Then Return False
            If Threading.Thread.CurrentThread Is testThread Then Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop
        Return True
    End Function

    Private Function Answer(ByVal title As String, Optional ByVal key As String = "Return") As Boolean
        If Not Until(Function() Windows(title).Length > 0) Then Return False
        Dim box As String = Windows(title)(0).Trim()
        Return Until(Function() Xdo("windowfocus --sync " & box & " key " & key & " sleep 0.5") = "" AndAlso Not Windows(title).Contains(box))
    End Function

    ' Answers the box that the button's click opens on this thread, from another thread, as a user would.
    Private Function Answering(ByVal title As String, ByVal key As String, ByVal button As Button) As Boolean
        Dim answered As Boolean
        Dim user As New Threading.Thread(Sub() answered = Answer(title, key))
        user.Start()
        button.PerformClick()
        user.Join()
        Return answered
    End Function

    Private Sub Click(ByVal caption As String)
        Assert.True(Until(Function() Windows(caption).Length > 0))
        Xdo("mousemove --window " & Windows(caption)(0) & " 5 5 click 1")
    End Sub

    Private Function Asked() As String()
        Return requests.Skip(1).ToArray()
    End Function

    Private Shared Function Logged(ByVal url As String, ByVal status As Integer) As String
        Return url.Insert(url.IndexOf("/"c), " ") & " " & status
    End Function

    <Fact>
    Public Sub Start_ShowsTheWindowAndMakesItsFolder()
        Start("FileDownloader.exe", "")
        Assert.True(Until(Function() Windows("File Downloader XML a PDF").Length > 0))
        Assert.True(Directory.Exists(Path.Combine(folder, "c:\temp")))
    End Sub

    <Fact>
    Public Sub AutomaticDownload_SavesTheFirstAddressThatAnswers()
        Dim data As Byte() = Mirror(Calvinex, 300000)
        Mirror(Norvoza, 1000)
        Start("FileDownloader.exe", "")
        Assert.True(Answer("Error"))
        Assert.True(Answer("Aborted"))
        Assert.True(Until(Function() Windows("Successfully downloaded").Length > 0))
        Assert.Equal(data, File.ReadAllBytes(saveTo))
        Assert.Equal({Logged(Calvinex, 200)}, Asked())
    End Sub

    <Fact>
    Public Sub Failover_AsksEachAddressInTurnThenGivesUp()
        Dim app As Process = Start("FileDownloader.exe", "")
        For attempt As Integer = 1 To 3
            Assert.True(Answer("Error"))
            Assert.True(Answer("Aborted"))
        Next
        Assert.True(Answer("FileDownloader"))
        Assert.True(app.WaitForExit(20000))
        Assert.Equal({Logged(Calvinex, 404), Logged(Norvoza, 404)}, Asked())
    End Sub

    <Fact>
    Public Sub Cancel_StopsTheDownloadAndDeletesThePartialFile()
        Using large As FileStream = File.Create(Mirrored(Calvinex))
            large.SetLength(1L << 30)
        End Using
        Start("FileDownloader.exe", "")
        Assert.True(Answer("Error"))
        Assert.True(Answer("Aborted"))
        Assert.True(Until(Function() File.Exists(saveTo)))
        Click("Cancel")
        Assert.True(Until(Function() Windows("Aborted").Length = 2 AndAlso Windows("Cancelled").Length = 1))
        Assert.False(File.Exists(saveTo))
        Do While Windows("Aborted").Length > 0 ' a Return reaches the box on top, whichever one was picked
            Assert.True(Answer("Aborted"))
        Loop
        Assert.True(Until(Function() Asked().Contains(Logged(Norvoza, 404))))
    End Sub

    <Fact>
    Public Sub SaveTo_FilterAndNameFollowTheAddress()
        Dim form As New frmMain()
        form.Timer1.Enabled = False
        form.Show()
        For Each test As String() In {New String() {"", "All File(*.*)|*.*", "Escape"},
                                      New String() {"http://host.example/get/Setup.exe", "Setup File(*.exe)|*.exe", "Return"},
                                      New String() {"http://host.example/a.rar", "RAR File(*.rar)|*.rar", "Return"},
                                      New String() {"http://host.example/a.zip", "ZIP File(*.zip)|*.zip", "Return"},
                                      New String() {"http://host.example/a.pdf", "PDF(*.pdf)|*.pdf", "Return"}}
            form.txtfilename.Text = test(0)
            Assert.True(Answering("Save As", test(2), form.brws))
            Assert.Equal(test(1), form.SaveFileDialog1.Filter)
            Dim name As String = test(0).Split("/"c).Last()
            Assert.Equal(name, form.lblName.Text)
            Assert.Equal(If(name = "", "", Path.Combine(folder, name)), form.loc.Text)
        Next
        form.Dispose()
    End Sub

    <Fact>
    Public Sub StartDownload_WarnsOnAnEmptyAddressElseSavesIt()
        WebRequest.DefaultWebProxy = New WebProxy(proxy)
        Dim data As Byte() = Mirror(Norvoza, 5000)
        Dim form As New frmMain()
        form.Timer1.Enabled = False
        form.Show()
        form.txtfilename.Text = ""
        Assert.True(Answering("Warning", "Return", form.btDownload))
        Assert.False(form.BackgroundWorker1.IsBusy)
        form.txtfilename.Text = "http://" & Norvoza
        form.btDownload.PerformClick()
        Assert.True(Until(Function() form.lblstat.Text = "Successfully downloaded"))
        Assert.Equal(data, File.ReadAllBytes(saveTo))
        Assert.Equal({Logged(Norvoza, 200)}, Asked())
        ' A server that tells no length, then a Save To that can't be made: the one is saved, the other ends as cancelled.
        Dim answered As Boolean
        Dim user As New Threading.Thread(Sub() answered = Answer("Aborted"))
        user.Start()
        Dim done As Func(Of Boolean) = Function() form.btDownload.Enabled AndAlso Not form.BackgroundWorker1.IsBusy
        Assert.True(Until(done))
        Dim server As New Sockets.TcpListener(IPAddress.Loopback, 0)
        server.Start()
        WebRequest.DefaultWebProxy = New WebProxy("http://" & server.LocalEndpoint.ToString())
        Dim accepted As Task(Of Sockets.TcpClient) = server.AcceptTcpClientAsync()
        form.btDownload.PerformClick()
        Assert.True(Until(Function() accepted.IsCompleted))
        Using connection As Sockets.TcpClient = accepted.Result
            Dim reader As New StreamReader(connection.GetStream())
            Do Until reader.ReadLine() = ""
            Loop
            Dim head As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            connection.GetStream().Write(head.Concat(data).ToArray(), 0, head.Length + data.Length)
        End Using
        Assert.True(Until(done))
        Assert.Equal("Successfully downloaded", form.lblstat.Text)
        Assert.Equal(data, File.ReadAllBytes(saveTo))
        WebRequest.DefaultWebProxy = New WebProxy(proxy)
        form.loc.Text = Path.Combine(folder, "missing", "Visor-CFDI-XML.exe")
        form.btDownload.PerformClick()
        Assert.True(Until(done))
        form.Timer1.Enabled = False
        user.Join()
        Assert.True(answered)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheWindowAndEndsTheProgram()
        Dim app As Process = Start("FileDownloader.exe", "")
        Click("Exit")
        Assert.True(app.WaitForExit(20000))
    End Sub

    <Fact>
    Public Sub ChangeTexts_ShowsKilobytesThenSpeedAndPercent()
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Dim form As New frmMain()
        form.ChangeTexts(3000, 1536, 51, 0)
        Assert.Equal({"2.93 KB", "calculating..."}, {form.lblsize.Text, form.lblspd.Text})
        form.ChangeTexts(3000, 1536, 51, 2560)
        Assert.Equal({"1.5 KB of 2.93KB (51 %)", "51 %", "2.5 KB/s"}, {form.lblstat.Text, form.lblpercent.Text, form.lblspd.Text})
        Assert.Equal(51, form.ProgressBar1.Value)
        form.Dispose()
    End Sub
End Class
