<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.LoadingComboBox = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.SuperMasterComboBox = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.DownloadingLabel = New System.Windows.Forms.Label()
        Me.TabLabel1 = New System.Windows.Forms.Label()
        Me.CompleteLabel = New System.Windows.Forms.Label()
        Me.ProgressPanel = New System.Windows.Forms.Panel()
        Me.GrowBarPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CourseNameComboBox = New System.Windows.Forms.ComboBox()
        Me.FileSizeComboBox = New System.Windows.Forms.ComboBox()
        Me.NewComboBox = New System.Windows.Forms.ComboBox()
        Me.MasterComboBox = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.FileDownloadNameLabel = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox15
        '
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(151, 260)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox15.TabIndex = 74
        '
        'ComboBox14
        '
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(151, 233)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox14.TabIndex = 73
        '
        'ComboBox13
        '
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(151, 208)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox13.TabIndex = 72
        '
        'ComboBox12
        '
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(151, 187)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox12.TabIndex = 71
        '
        'ComboBox11
        '
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(24, 426)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox11.TabIndex = 70
        '
        'ComboBox10
        '
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(24, 399)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox10.TabIndex = 69
        '
        'ComboBox9
        '
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(24, 372)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox9.TabIndex = 68
        '
        'LoadingComboBox
        '
        Me.LoadingComboBox.FormattingEnabled = True
        Me.LoadingComboBox.Location = New System.Drawing.Point(574, 141)
        Me.LoadingComboBox.Name = "LoadingComboBox"
        Me.LoadingComboBox.Size = New System.Drawing.Size(121, 21)
        Me.LoadingComboBox.TabIndex = 67
        Me.LoadingComboBox.Visible = False
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(24, 345)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox8.TabIndex = 66
        '
        'SuperMasterComboBox
        '
        Me.SuperMasterComboBox.FormattingEnabled = True
        Me.SuperMasterComboBox.Location = New System.Drawing.Point(278, 291)
        Me.SuperMasterComboBox.Name = "SuperMasterComboBox"
        Me.SuperMasterComboBox.Size = New System.Drawing.Size(121, 21)
        Me.SuperMasterComboBox.TabIndex = 65
        Me.SuperMasterComboBox.Visible = False
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(24, 318)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox7.TabIndex = 64
        '
        'DownloadingLabel
        '
        Me.DownloadingLabel.AutoSize = True
        Me.DownloadingLabel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DownloadingLabel.Location = New System.Drawing.Point(48, 57)
        Me.DownloadingLabel.Name = "DownloadingLabel"
        Me.DownloadingLabel.Size = New System.Drawing.Size(157, 18)
        Me.DownloadingLabel.TabIndex = 63
        Me.DownloadingLabel.Text = "Installation Complete"
        '
        'TabLabel1
        '
        Me.TabLabel1.AutoSize = True
        Me.TabLabel1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabLabel1.Location = New System.Drawing.Point(295, 187)
        Me.TabLabel1.Name = "TabLabel1"
        Me.TabLabel1.Size = New System.Drawing.Size(81, 18)
        Me.TabLabel1.TabIndex = 62
        Me.TabLabel1.Text = "TabLabel1"
        '
        'CompleteLabel
        '
        Me.CompleteLabel.AutoSize = True
        Me.CompleteLabel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompleteLabel.Location = New System.Drawing.Point(325, 121)
        Me.CompleteLabel.Name = "CompleteLabel"
        Me.CompleteLabel.Size = New System.Drawing.Size(104, 18)
        Me.CompleteLabel.TabIndex = 61
        Me.CompleteLabel.Text = "Downloading:"
        '
        'ProgressPanel
        '
        Me.ProgressPanel.BackColor = System.Drawing.Color.White
        Me.ProgressPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ProgressPanel.Controls.Add(Me.GrowBarPanel)
        Me.ProgressPanel.Location = New System.Drawing.Point(50, 78)
        Me.ProgressPanel.Name = "ProgressPanel"
        Me.ProgressPanel.Size = New System.Drawing.Size(700, 40)
        Me.ProgressPanel.TabIndex = 60
        '
        'GrowBarPanel
        '
        Me.GrowBarPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GrowBarPanel.Location = New System.Drawing.Point(0, 0)
        Me.GrowBarPanel.Name = "GrowBarPanel"
        Me.GrowBarPanel.Size = New System.Drawing.Size(1, 38)
        Me.GrowBarPanel.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(746, 36)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "The Download Manager is currently downloading lessons. You may see ""Not Responding"" in the title bar," & vbCrLf & "but do not let this concern you. Check back later and you'll see the progress bar grow."
        '
        'CourseNameComboBox
        '
        Me.CourseNameComboBox.FormattingEnabled = True
        Me.CourseNameComboBox.Location = New System.Drawing.Point(659, 233)
        Me.CourseNameComboBox.Name = "CourseNameComboBox"
        Me.CourseNameComboBox.Size = New System.Drawing.Size(121, 21)
        Me.CourseNameComboBox.TabIndex = 58
        '
        'FileSizeComboBox
        '
        Me.FileSizeComboBox.FormattingEnabled = True
        Me.FileSizeComboBox.Location = New System.Drawing.Point(532, 233)
        Me.FileSizeComboBox.Name = "FileSizeComboBox"
        Me.FileSizeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.FileSizeComboBox.TabIndex = 57
        '
        'NewComboBox
        '
        Me.NewComboBox.FormattingEnabled = True
        Me.NewComboBox.Location = New System.Drawing.Point(405, 233)
        Me.NewComboBox.Name = "NewComboBox"
        Me.NewComboBox.Size = New System.Drawing.Size(121, 21)
        Me.NewComboBox.TabIndex = 56
        '
        'MasterComboBox
        '
        Me.MasterComboBox.FormattingEnabled = True
        Me.MasterComboBox.Location = New System.Drawing.Point(278, 233)
        Me.MasterComboBox.Name = "MasterComboBox"
        Me.MasterComboBox.Size = New System.Drawing.Size(121, 21)
        Me.MasterComboBox.TabIndex = 55
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(24, 291)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox6.TabIndex = 54
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(24, 264)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox5.TabIndex = 53
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(24, 247)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox4.TabIndex = 52
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(24, 227)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox3.TabIndex = 51
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(24, 208)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2.TabIndex = 50
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(24, 187)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 49
        '
        'FileDownloadNameLabel
        '
        Me.FileDownloadNameLabel.AutoSize = True
        Me.FileDownloadNameLabel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileDownloadNameLabel.Location = New System.Drawing.Point(58, 135)
        Me.FileDownloadNameLabel.Name = "FileDownloadNameLabel"
        Me.FileDownloadNameLabel.Size = New System.Drawing.Size(104, 18)
        Me.FileDownloadNameLabel.TabIndex = 48
        Me.FileDownloadNameLabel.Text = "Downloading:"
        Me.FileDownloadNameLabel.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(789, 470)
        Me.Controls.Add(Me.ComboBox15)
        Me.Controls.Add(Me.ComboBox14)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.ComboBox11)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.ComboBox9)
        Me.Controls.Add(Me.LoadingComboBox)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.SuperMasterComboBox)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.DownloadingLabel)
        Me.Controls.Add(Me.TabLabel1)
        Me.Controls.Add(Me.CompleteLabel)
        Me.Controls.Add(Me.ProgressPanel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CourseNameComboBox)
        Me.Controls.Add(Me.FileSizeComboBox)
        Me.Controls.Add(Me.NewComboBox)
        Me.Controls.Add(Me.MasterComboBox)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.FileDownloadNameLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Download Manager by BRASARO Publishing"
        Me.ProgressPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents LoadingComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents SuperMasterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents DownloadingLabel As System.Windows.Forms.Label
    Friend WithEvents TabLabel1 As System.Windows.Forms.Label
    Friend WithEvents CompleteLabel As System.Windows.Forms.Label
    Friend WithEvents ProgressPanel As System.Windows.Forms.Panel
    Friend WithEvents GrowBarPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CourseNameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FileSizeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents NewComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MasterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents FileDownloadNameLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer


End Class
