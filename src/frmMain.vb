Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.ComponentModel

Public Class frmMain
    Private alternat1 As String
    Private alternat2 As String
    Private alternat3 As String
    Private NumAlternat As Integer
    Private ErrorDown As Boolean
    Public Sub DownloadComplete(ByVal cancelled As Boolean)
        txtfilename.Enabled = True
        btDownload.Enabled = True
        If cancelled Then
            btCancel.Enabled = False
            lblstat.Text = "Cancelled"
            MessageBox.Show("Download Cancelled !", "Aborted", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Timer1.Enabled = True
        Else
            btCancel.Enabled = False
            lblstat.Text = "Successfully downloaded"
            retardo()
            Process.Start(loc.Text)
            End
        End If
        ProgressBar1.Value = 0

    End Sub
    Private Sub retardo()
        Dim Cont As Int32 = 0
        Do While Cont < 2000
            Cont = Cont + 1
            Application.DoEvents()
        Loop
    End Sub
    Public Sub ChangeTexts(ByVal length As Long, ByVal position As Integer, ByVal percent As Integer, ByVal speed As Double)
        lblsize.Text = Math.Round((length / 1024), 2) & " KB"
        lbldownloading.Text = txtfilename.Text
        lblstat.Text = Math.Round((position / 1024), 2) & " KB of " & Math.Round((length / 1024), 2) & "KB (" & percent & " %)"
        lblpercent.Text = percent & " %"
        If speed = 0 Then
            lblspd.Text = "calculating..."
        Else
            lblspd.Text = Math.Round((speed / 1024), 2) & " KB/s"
        End If
        ProgressBar1.Value = percent
    End Sub
    Private whereToSave As String
    Private Sub Downloadya()

        If File.Exists(loc.Text) Then
            File.Delete(loc.Text)
        End If

        If txtfilename.Text <> "" Then
            whereToSave = loc.Text
            txtfilename.Enabled = False
            btDownload.Enabled = False
            btCancel.Enabled = True
            loc.Enabled = False
            brws.Enabled = False
            BackgroundWorker1.RunWorkerAsync(txtfilename.Text)
        Else
            MessageBox.Show("This url is not valid", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    Private Sub btDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDownload.Click
        Downloadya()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        BackgroundWorker1.CancelAsync()
        loc.Enabled = True
        brws.Enabled = True
        btCancel.Enabled = False
        lblstat.Text = "Cancelled"
        MessageBox.Show("Download Cancelled !", "Aborted", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Timer1.Enabled = True
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Invoke(New MethodInvoker(Sub() btDownload.Enabled = False))

        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Try
            request = CType(HttpWebRequest.Create(e.Argument), HttpWebRequest)
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch
            MessageBox.Show("An error occurred while downloading file. Possibe causes:" & ControlChars.CrLf & "1) File doesn't exist" & ControlChars.CrLf & "2) Remote server error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dim DownloadCompleteSafeNow As New DownloadCompleteSafe(AddressOf DownloadComplete)
            Invoke(DownloadCompleteSafeNow, True)
            Return
        End Try

        Dim fileSize As Long
        fileSize = response.ContentLength

        Dim ChangeTextsSafeNow As New ChangeTextsSafe(AddressOf ChangeTexts)
        Invoke(ChangeTextsSafeNow, fileSize, 0, 0, 0)
        Dim stream As Stream = Nothing
        Try
            stream = New FileStream(whereToSave, FileMode.Create)

            Dim buffer() As Byte
            Dim bytesRead As Integer
            Dim position As Integer
            Dim averageindex As Integer
            Dim averagewatch As Stopwatch
            Dim averagedifference As Double
            Dim averagebytes As Integer

            averagewatch = New Stopwatch
            averagedifference = -1
            averageindex = 0

            'main loop
            Do
                If BackgroundWorker1.CancellationPending = True Then
                    Exit Do
                End If

                averagewatch.Start()

                buffer = New Byte(4095) {}
                bytesRead = response.GetResponseStream().Read(buffer, 0, 4096)
                position += bytesRead
                If fileSize = -1 Then
                    ErrorDown = True
                End If
                Dim percent As Short
                If fileSize > 0 Then percent = (position / fileSize * 100)
                Invoke(ChangeTextsSafeNow, fileSize, position, percent, averagedifference)
                If 0 = bytesRead Then
                    Exit Do
                End If


                stream.Write(buffer, 0, bytesRead)
                averagebytes += bytesRead

                ' In the loop, calculate the average byte difference after each cycle
                ' And use 5 cycles to calculate the average byte difference
                averagewatch.Stop()
                averageindex += 1
                If averageindex >= 5 Then
                    averagedifference = averagebytes / (averagewatch.ElapsedMilliseconds / 1000)
                    averagewatch.Reset()
                    averagebytes = 0
                    averageindex = 0
                End If
            Loop

            response.GetResponseStream().Close()
            stream.Close()
        Catch
            If stream IsNot Nothing Then stream.Close()
            response.Close()
            Dim DownloadCompleteSafeNow As New DownloadCompleteSafe(AddressOf DownloadComplete)
            Invoke(DownloadCompleteSafeNow, True)
            Return
        End Try

        If BackgroundWorker1.CancellationPending = True Then
            System.IO.File.Delete(whereToSave)
            Dim DownloadCompleteSafeNow As New DownloadCompleteSafe(AddressOf DownloadComplete)
            Invoke(DownloadCompleteSafeNow, True)
            Return
        End If

        Dim DownloadCompleteSafeNow2 As New DownloadCompleteSafe(AddressOf DownloadComplete)
        Invoke(DownloadCompleteSafeNow2, False)
    End Sub
    Public Delegate Sub DownloadCompleteSafe(ByVal cancelled As Boolean)
    Public Delegate Sub ChangeTextsSafe(ByVal length As Long, ByVal position As Integer, ByVal percent As Integer, ByVal speed As Double)
    Private Sub brws_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brws.Click
        If txtfilename.Text = "" Then
            SaveFileDialog1.Filter = "All File(*.*)|*.*"
        ElseIf txtfilename.Text.EndsWith(".exe") Then
            SaveFileDialog1.Filter = "Setup File(*.exe)|*.exe"
        ElseIf txtfilename.Text.EndsWith(".rar") Then
            SaveFileDialog1.Filter = "RAR File(*.rar)|*.rar"
        ElseIf txtfilename.Text.EndsWith(".zip") Then
            SaveFileDialog1.Filter = "ZIP File(*.zip)|*.zip"
        ElseIf txtfilename.Text.EndsWith(".pdf") Then
            SaveFileDialog1.Filter = "PDF(*.pdf)|*.pdf"
        End If
        SaveFileDialog1.FileName = txtfilename.Text.Split("/"c)(txtfilename.Text.Split("/"c).Length - 1)
        lblName.Text = txtfilename.Text.Split("/"c)(txtfilename.Text.Split("/"c).Length - 1)
        SaveFileDialog1.ShowDialog()
        loc.Text = SaveFileDialog1.FileName

    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim fadeOpacity As Double
        fadeOpacity = 1.1
        Do
            Me.Opacity = fadeOpacity
            Refresh()
            Threading.Thread.Sleep(50)
            fadeOpacity = fadeOpacity - 0.1
        Loop While fadeOpacity >= 0
    End Sub
    Private Sub setAlternat()
        Select Case NumAlternat
            Case 0
                txtfilename.Text = "https://www.dropbox.com/s/SHARE_ID/Visor-CFDI-XML.exe?dl=1"
            Case 1
                txtfilename.Text = "http://calvinex.example/descargar/download/Visor-CFDI-XML.exe"
            Case 2
                txtfilename.Text = "http://norvoza.example/Visor-CFDI-XML.exe"
            Case Else
                MsgBox("No se cuenta con mas alternativas para la descarga o usted no cuenta con acceso a internet por favor verifiquelo y vuelva a intentarlo.")
                End
        End Select
        NumAlternat = NumAlternat + 1
    End Sub
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NumAlternat = 0
        ErrorDown = False
        Try
            If Not Directory.Exists("c:\temp") Then Directory.CreateDirectory("c:\temp")
        Catch
            MsgBox("Error al iniciar, por favor contactenos en http://norvoza.example por CHAT o por correo.")
        End Try
        Dim fadeOpacity As Double
        fadeOpacity = 0
        Do
            Me.Opacity = fadeOpacity
            Refresh()
            Threading.Thread.Sleep(50)
            fadeOpacity = fadeOpacity + 0.1
        Loop While fadeOpacity <= 1.1
    End Sub

    Private Sub btexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btexit.Click
        Me.Close()
    End Sub

    Private Sub btreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btreset.Click
        txtfilename.Text = ""
        loc.Text = ""
        lbldownloading.Text = ""
        lblName.Text = ""
        lblpercent.Text = "0 %"
        lblsize.Text = ""
        lblsloc.Text = ""
        lblspd.Text = ""
        lblstat.Text = ""
        txtfilename.Enabled = True
        btDownload.Enabled = True
        btCancel.Enabled = False
        loc.Enabled = True
        brws.Enabled = True
    End Sub

    Private Sub btpaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btpaste.Click
        txtfilename.Paste()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        setAlternat()
        Downloadya()
    End Sub

End Class
