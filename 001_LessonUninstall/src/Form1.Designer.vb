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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.GrowPanel1 = New System.Windows.Forms.Panel
        Me.GrowBar1 = New System.Windows.Forms.Panel
        Me.GrowLabel1A = New System.Windows.Forms.Label
        Me.GrowLabel1B = New System.Windows.Forms.Label
        Me.GrowPanel2 = New System.Windows.Forms.Panel
        Me.GrowBar2 = New System.Windows.Forms.Panel
        Me.GrowLabel2A = New System.Windows.Forms.Label
        Me.GrowLabel2B = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GrowPanel1.SuspendLayout()
        Me.GrowBar1.SuspendLayout()
        Me.GrowPanel2.SuspendLayout()
        Me.GrowBar2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(72, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(648, 38)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Do you want to remove the registration settings as well as other settings that ma" & _
            "y be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "causing problems with the Lesson Player?"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(72, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(650, 57)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Location = New System.Drawing.Point(90, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(462, 64)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(31, 35)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(413, 23)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "No, keep my registration settings on this computer."
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(31, 12)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(306, 23)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Yes, remove my registration settings."
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Location = New System.Drawing.Point(90, 191)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(462, 64)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(31, 35)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(317, 23)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.Text = "No, keep the lessons on my computer."
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(31, 12)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(357, 23)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Yes, remove the lessons from my computer."
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'GrowPanel1
        '
        Me.GrowPanel1.BackColor = System.Drawing.Color.White
        Me.GrowPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrowPanel1.Controls.Add(Me.GrowBar1)
        Me.GrowPanel1.Controls.Add(Me.GrowLabel1B)
        Me.GrowPanel1.Location = New System.Drawing.Point(74, 73)
        Me.GrowPanel1.Name = "GrowPanel1"
        Me.GrowPanel1.Size = New System.Drawing.Size(500, 50)
        Me.GrowPanel1.TabIndex = 10
        Me.GrowPanel1.Visible = False
        '
        'GrowBar1
        '
        Me.GrowBar1.BackColor = System.Drawing.Color.Blue
        Me.GrowBar1.Controls.Add(Me.GrowLabel1A)
        Me.GrowBar1.Location = New System.Drawing.Point(0, 0)
        Me.GrowBar1.Name = "GrowBar1"
        Me.GrowBar1.Size = New System.Drawing.Size(188, 50)
        Me.GrowBar1.TabIndex = 0
        '
        'GrowLabel1A
        '
        Me.GrowLabel1A.AutoSize = True
        Me.GrowLabel1A.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrowLabel1A.ForeColor = System.Drawing.Color.White
        Me.GrowLabel1A.Location = New System.Drawing.Point(180, 11)
        Me.GrowLabel1A.Name = "GrowLabel1A"
        Me.GrowLabel1A.Size = New System.Drawing.Size(89, 29)
        Me.GrowLabel1A.TabIndex = 0
        Me.GrowLabel1A.Text = "Label1"
        '
        'GrowLabel1B
        '
        Me.GrowLabel1B.AutoSize = True
        Me.GrowLabel1B.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrowLabel1B.Location = New System.Drawing.Point(180, 11)
        Me.GrowLabel1B.Name = "GrowLabel1B"
        Me.GrowLabel1B.Size = New System.Drawing.Size(89, 29)
        Me.GrowLabel1B.TabIndex = 1
        Me.GrowLabel1B.Text = "Label4"
        '
        'GrowPanel2
        '
        Me.GrowPanel2.BackColor = System.Drawing.Color.White
        Me.GrowPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GrowPanel2.Controls.Add(Me.GrowBar2)
        Me.GrowPanel2.Controls.Add(Me.GrowLabel2B)
        Me.GrowPanel2.Location = New System.Drawing.Point(76, 199)
        Me.GrowPanel2.Name = "GrowPanel2"
        Me.GrowPanel2.Size = New System.Drawing.Size(500, 50)
        Me.GrowPanel2.TabIndex = 11
        Me.GrowPanel2.Visible = False
        '
        'GrowBar2
        '
        Me.GrowBar2.BackColor = System.Drawing.Color.Blue
        Me.GrowBar2.Controls.Add(Me.GrowLabel2A)
        Me.GrowBar2.Location = New System.Drawing.Point(0, 0)
        Me.GrowBar2.Name = "GrowBar2"
        Me.GrowBar2.Size = New System.Drawing.Size(186, 50)
        Me.GrowBar2.TabIndex = 0
        '
        'GrowLabel2A
        '
        Me.GrowLabel2A.AutoSize = True
        Me.GrowLabel2A.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrowLabel2A.ForeColor = System.Drawing.Color.White
        Me.GrowLabel2A.Location = New System.Drawing.Point(180, 11)
        Me.GrowLabel2A.Name = "GrowLabel2A"
        Me.GrowLabel2A.Size = New System.Drawing.Size(89, 29)
        Me.GrowLabel2A.TabIndex = 1
        Me.GrowLabel2A.Text = "Label6"
        '
        'GrowLabel2B
        '
        Me.GrowLabel2B.AutoSize = True
        Me.GrowLabel2B.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrowLabel2B.Location = New System.Drawing.Point(180, 11)
        Me.GrowLabel2B.Name = "GrowLabel2B"
        Me.GrowLabel2B.Size = New System.Drawing.Size(89, 29)
        Me.GrowLabel2B.TabIndex = 1
        Me.GrowLabel2B.Text = "Label5"
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Image = My.Resources.Resources._Continue
        Me.Button1.Location = New System.Drawing.Point(76, 261)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(125, 40)
        Me.Button1.TabIndex = 9
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 318)
        Me.Controls.Add(Me.GrowPanel2)
        Me.Controls.Add(Me.GrowPanel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Lesson Uninstall"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GrowPanel1.ResumeLayout(False)
        Me.GrowPanel1.PerformLayout()
        Me.GrowBar1.ResumeLayout(False)
        Me.GrowBar1.PerformLayout()
        Me.GrowPanel2.ResumeLayout(False)
        Me.GrowPanel2.PerformLayout()
        Me.GrowBar2.ResumeLayout(False)
        Me.GrowBar2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GrowPanel1 As System.Windows.Forms.Panel
    Friend WithEvents GrowBar1 As System.Windows.Forms.Panel
    Friend WithEvents GrowLabel1A As System.Windows.Forms.Label
    Friend WithEvents GrowLabel1B As System.Windows.Forms.Label
    Friend WithEvents GrowPanel2 As System.Windows.Forms.Panel
    Friend WithEvents GrowBar2 As System.Windows.Forms.Panel
    Friend WithEvents GrowLabel2A As System.Windows.Forms.Label
    Friend WithEvents GrowLabel2B As System.Windows.Forms.Label

End Class
