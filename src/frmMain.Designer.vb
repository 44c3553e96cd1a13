<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblpercent = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.txtfilename = New System.Windows.Forms.TextBox()
        Me.loc = New System.Windows.Forms.TextBox()
        Me.brws = New System.Windows.Forms.Button()
        Me.btDownload = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblspd = New System.Windows.Forms.Label()
        Me.lblstat = New System.Windows.Forms.Label()
        Me.lblsize = New System.Windows.Forms.Label()
        Me.lblsloc = New System.Windows.Forms.Label()
        Me.lbldownloading = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btpaste = New System.Windows.Forms.Button()
        Me.btreset = New System.Windows.Forms.Button()
        Me.btexit = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Address :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Save To :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Name :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Download :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Save To :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Size :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Transfar Rate :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Status :"
        '
        'lblpercent
        '
        Me.lblpercent.AutoSize = True
        Me.lblpercent.Location = New System.Drawing.Point(680, 11)
        Me.lblpercent.Name = "lblpercent"
        Me.lblpercent.Size = New System.Drawing.Size(28, 15)
        Me.lblpercent.TabIndex = 0
        Me.lblpercent.Text = "0 %"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'txtfilename
        '
        Me.txtfilename.Location = New System.Drawing.Point(70, 11)
        Me.txtfilename.Name = "txtfilename"
        Me.txtfilename.Size = New System.Drawing.Size(640, 21)
        Me.txtfilename.TabIndex = 0
        '
        'loc
        '
        Me.loc.Location = New System.Drawing.Point(70, 38)
        Me.loc.Name = "loc"
        Me.loc.ReadOnly = True
        Me.loc.Size = New System.Drawing.Size(607, 21)
        Me.loc.TabIndex = 1
        Me.loc.Text = "C:\TEMP\Visor-CFDI-XML.exe"
        '
        'brws
        '
        Me.brws.Location = New System.Drawing.Point(683, 36)
        Me.brws.Name = "brws"
        Me.brws.Size = New System.Drawing.Size(27, 23)
        Me.brws.TabIndex = 1
        Me.brws.Text = "..."
        Me.brws.UseVisualStyleBackColor = True
        '
        'btDownload
        '
        Me.btDownload.Location = New System.Drawing.Point(442, 9)
        Me.btDownload.Name = "btDownload"
        Me.btDownload.Size = New System.Drawing.Size(116, 23)
        Me.btDownload.TabIndex = 2
        Me.btDownload.Text = "Start Download"
        Me.btDownload.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Enabled = False
        Me.btCancel.Location = New System.Drawing.Point(302, 9)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(5, 11)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(672, 15)
        Me.ProgressBar1.TabIndex = 4
        '
        'lblspd
        '
        Me.lblspd.AutoSize = True
        Me.lblspd.Location = New System.Drawing.Point(95, 101)
        Me.lblspd.Name = "lblspd"
        Me.lblspd.Size = New System.Drawing.Size(0, 15)
        Me.lblspd.TabIndex = 5
        '
        'lblstat
        '
        Me.lblstat.AutoSize = True
        Me.lblstat.Location = New System.Drawing.Point(95, 82)
        Me.lblstat.Name = "lblstat"
        Me.lblstat.Size = New System.Drawing.Size(0, 15)
        Me.lblstat.TabIndex = 5
        '
        'lblsize
        '
        Me.lblsize.AutoSize = True
        Me.lblsize.Location = New System.Drawing.Point(95, 63)
        Me.lblsize.Name = "lblsize"
        Me.lblsize.Size = New System.Drawing.Size(0, 15)
        Me.lblsize.TabIndex = 5
        '
        'lblsloc
        '
        Me.lblsloc.AutoSize = True
        Me.lblsloc.Location = New System.Drawing.Point(95, 44)
        Me.lblsloc.Name = "lblsloc"
        Me.lblsloc.Size = New System.Drawing.Size(0, 15)
        Me.lblsloc.TabIndex = 5
        '
        'lbldownloading
        '
        Me.lbldownloading.AutoSize = True
        Me.lbldownloading.Location = New System.Drawing.Point(95, 25)
        Me.lbldownloading.Name = "lbldownloading"
        Me.lbldownloading.Size = New System.Drawing.Size(0, 15)
        Me.lbldownloading.TabIndex = 5
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(95, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(0, 15)
        Me.lblName.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblstat)
        Me.Panel1.Controls.Add(Me.lblsloc)
        Me.Panel1.Controls.Add(Me.lblspd)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Controls.Add(Me.lblsize)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lbldownloading)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Location = New System.Drawing.Point(11, 89)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(722, 125)
        Me.Panel1.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.lblpercent)
        Me.Panel2.Location = New System.Drawing.Point(11, 221)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(722, 38)
        Me.Panel2.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btpaste)
        Me.Panel3.Controls.Add(Me.btreset)
        Me.Panel3.Controls.Add(Me.btexit)
        Me.Panel3.Controls.Add(Me.btCancel)
        Me.Panel3.Controls.Add(Me.btDownload)
        Me.Panel3.Location = New System.Drawing.Point(11, 265)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(722, 42)
        Me.Panel3.TabIndex = 8
        '
        'btpaste
        '
        Me.btpaste.Enabled = False
        Me.btpaste.Location = New System.Drawing.Point(22, 9)
        Me.btpaste.Name = "btpaste"
        Me.btpaste.Size = New System.Drawing.Size(75, 23)
        Me.btpaste.TabIndex = 5
        Me.btpaste.Text = "Paste link"
        Me.btpaste.UseVisualStyleBackColor = True
        '
        'btreset
        '
        Me.btreset.Enabled = False
        Me.btreset.Location = New System.Drawing.Point(162, 9)
        Me.btreset.Name = "btreset"
        Me.btreset.Size = New System.Drawing.Size(75, 23)
        Me.btreset.TabIndex = 4
        Me.btreset.Text = "Reset"
        Me.btreset.UseVisualStyleBackColor = True
        '
        'btexit
        '
        Me.btexit.Location = New System.Drawing.Point(623, 9)
        Me.btexit.Name = "btexit"
        Me.btexit.Size = New System.Drawing.Size(75, 23)
        Me.btexit.TabIndex = 0
        Me.btexit.Text = "Exit"
        Me.btexit.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.txtfilename)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.loc)
        Me.Panel4.Controls.Add(Me.brws)
        Me.Panel4.Location = New System.Drawing.Point(11, 12)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(722, 71)
        Me.Panel4.TabIndex = 9
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1400
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 319)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "File Downloader XML a PDF"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblpercent As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtfilename As System.Windows.Forms.TextBox
    Friend WithEvents loc As System.Windows.Forms.TextBox
    Friend WithEvents brws As System.Windows.Forms.Button
    Friend WithEvents btDownload As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblspd As System.Windows.Forms.Label
    Friend WithEvents lblstat As System.Windows.Forms.Label
    Friend WithEvents lblsize As System.Windows.Forms.Label
    Friend WithEvents lblsloc As System.Windows.Forms.Label
    Friend WithEvents lbldownloading As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btexit As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btreset As System.Windows.Forms.Button
    Friend WithEvents btpaste As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
