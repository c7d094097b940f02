<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRevSelectRateLevels
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevSelectRateLevels))
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.rbOpen1 = New System.Windows.Forms.RadioButton()
        Me.rbClose1 = New System.Windows.Forms.RadioButton()
        Me.lblOPEN = New System.Windows.Forms.Label()
        Me.lblRateLevel = New System.Windows.Forms.Label()
        Me.lblCLOSE = New System.Windows.Forms.Label()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.rbOpen2 = New System.Windows.Forms.RadioButton()
        Me.rbClose2 = New System.Windows.Forms.RadioButton()
        Me.grp3 = New System.Windows.Forms.GroupBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.rbOpen3 = New System.Windows.Forms.RadioButton()
        Me.rbClose3 = New System.Windows.Forms.RadioButton()
        Me.grp4 = New System.Windows.Forms.GroupBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.rbOpen4 = New System.Windows.Forms.RadioButton()
        Me.rbClose4 = New System.Windows.Forms.RadioButton()
        Me.grp5 = New System.Windows.Forms.GroupBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.rbOpen5 = New System.Windows.Forms.RadioButton()
        Me.rbClose5 = New System.Windows.Forms.RadioButton()
        Me.grp6 = New System.Windows.Forms.GroupBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.rbOpen6 = New System.Windows.Forms.RadioButton()
        Me.rbClose6 = New System.Windows.Forms.RadioButton()
        Me.grp7 = New System.Windows.Forms.GroupBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.rbOpen7 = New System.Windows.Forms.RadioButton()
        Me.rbClose7 = New System.Windows.Forms.RadioButton()
        Me.grp8 = New System.Windows.Forms.GroupBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.rbOpen8 = New System.Windows.Forms.RadioButton()
        Me.rbClose8 = New System.Windows.Forms.RadioButton()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp1.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.grp4.SuspendLayout()
        Me.grp5.SuspendLayout()
        Me.grp6.SuspendLayout()
        Me.grp7.SuspendLayout()
        Me.grp8.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbSave
        '
        Me.pbSave.BackColor = System.Drawing.Color.Transparent
        Me.pbSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(32, 326)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSave.TabIndex = 310
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.BackColor = System.Drawing.Color.Transparent
        Me.pbCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(124, 326)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(76, 32)
        Me.pbCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbCancel.TabIndex = 309
        Me.pbCancel.TabStop = False
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(36, 11)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(124, 23)
        Me.lbl1.TabIndex = 12
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen1
        '
        Me.rbOpen1.AutoSize = True
        Me.rbOpen1.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen1.Name = "rbOpen1"
        Me.rbOpen1.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen1.TabIndex = 11
        Me.rbOpen1.UseVisualStyleBackColor = True
        '
        'rbClose1
        '
        Me.rbClose1.AutoSize = True
        Me.rbClose1.Location = New System.Drawing.Point(166, 16)
        Me.rbClose1.Name = "rbClose1"
        Me.rbClose1.Size = New System.Drawing.Size(14, 13)
        Me.rbClose1.TabIndex = 13
        Me.rbClose1.UseVisualStyleBackColor = True
        '
        'lblOPEN
        '
        Me.lblOPEN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOPEN.Location = New System.Drawing.Point(17, 9)
        Me.lblOPEN.Name = "lblOPEN"
        Me.lblOPEN.Size = New System.Drawing.Size(53, 23)
        Me.lblOPEN.TabIndex = 1
        Me.lblOPEN.Text = "OPEN"
        Me.lblOPEN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRateLevel
        '
        Me.lblRateLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateLevel.Location = New System.Drawing.Point(76, 9)
        Me.lblRateLevel.Name = "lblRateLevel"
        Me.lblRateLevel.Size = New System.Drawing.Size(87, 23)
        Me.lblRateLevel.TabIndex = 2
        Me.lblRateLevel.Text = "Rate Level"
        Me.lblRateLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCLOSE
        '
        Me.lblCLOSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCLOSE.Location = New System.Drawing.Point(169, 9)
        Me.lblCLOSE.Name = "lblCLOSE"
        Me.lblCLOSE.Size = New System.Drawing.Size(47, 23)
        Me.lblCLOSE.TabIndex = 3
        Me.lblCLOSE.Text = "CLOSE"
        Me.lblCLOSE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.lbl1)
        Me.grp1.Controls.Add(Me.rbOpen1)
        Me.grp1.Controls.Add(Me.rbClose1)
        Me.grp1.Location = New System.Drawing.Point(20, 35)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(196, 42)
        Me.grp1.TabIndex = 10
        Me.grp1.TabStop = False
        Me.grp1.Visible = False
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.lbl2)
        Me.grp2.Controls.Add(Me.rbOpen2)
        Me.grp2.Controls.Add(Me.rbClose2)
        Me.grp2.Location = New System.Drawing.Point(20, 68)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(196, 42)
        Me.grp2.TabIndex = 20
        Me.grp2.TabStop = False
        Me.grp2.Visible = False
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(36, 11)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(124, 23)
        Me.lbl2.TabIndex = 22
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen2
        '
        Me.rbOpen2.AutoSize = True
        Me.rbOpen2.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen2.Name = "rbOpen2"
        Me.rbOpen2.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen2.TabIndex = 21
        Me.rbOpen2.UseVisualStyleBackColor = True
        '
        'rbClose2
        '
        Me.rbClose2.AutoSize = True
        Me.rbClose2.Location = New System.Drawing.Point(166, 16)
        Me.rbClose2.Name = "rbClose2"
        Me.rbClose2.Size = New System.Drawing.Size(14, 13)
        Me.rbClose2.TabIndex = 23
        Me.rbClose2.UseVisualStyleBackColor = True
        '
        'grp3
        '
        Me.grp3.Controls.Add(Me.lbl3)
        Me.grp3.Controls.Add(Me.rbOpen3)
        Me.grp3.Controls.Add(Me.rbClose3)
        Me.grp3.Location = New System.Drawing.Point(20, 103)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(196, 42)
        Me.grp3.TabIndex = 30
        Me.grp3.TabStop = False
        Me.grp3.Visible = False
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(36, 11)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(124, 23)
        Me.lbl3.TabIndex = 32
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen3
        '
        Me.rbOpen3.AutoSize = True
        Me.rbOpen3.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen3.Name = "rbOpen3"
        Me.rbOpen3.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen3.TabIndex = 31
        Me.rbOpen3.UseVisualStyleBackColor = True
        '
        'rbClose3
        '
        Me.rbClose3.AutoSize = True
        Me.rbClose3.Location = New System.Drawing.Point(166, 16)
        Me.rbClose3.Name = "rbClose3"
        Me.rbClose3.Size = New System.Drawing.Size(14, 13)
        Me.rbClose3.TabIndex = 33
        Me.rbClose3.UseVisualStyleBackColor = True
        '
        'grp4
        '
        Me.grp4.Controls.Add(Me.lbl4)
        Me.grp4.Controls.Add(Me.rbOpen4)
        Me.grp4.Controls.Add(Me.rbClose4)
        Me.grp4.Location = New System.Drawing.Point(20, 138)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(196, 42)
        Me.grp4.TabIndex = 40
        Me.grp4.TabStop = False
        Me.grp4.Visible = False
        '
        'lbl4
        '
        Me.lbl4.Location = New System.Drawing.Point(36, 11)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(124, 23)
        Me.lbl4.TabIndex = 42
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen4
        '
        Me.rbOpen4.AutoSize = True
        Me.rbOpen4.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen4.Name = "rbOpen4"
        Me.rbOpen4.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen4.TabIndex = 41
        Me.rbOpen4.UseVisualStyleBackColor = True
        '
        'rbClose4
        '
        Me.rbClose4.AutoSize = True
        Me.rbClose4.Location = New System.Drawing.Point(166, 16)
        Me.rbClose4.Name = "rbClose4"
        Me.rbClose4.Size = New System.Drawing.Size(14, 13)
        Me.rbClose4.TabIndex = 43
        Me.rbClose4.UseVisualStyleBackColor = True
        '
        'grp5
        '
        Me.grp5.Controls.Add(Me.lbl5)
        Me.grp5.Controls.Add(Me.rbOpen5)
        Me.grp5.Controls.Add(Me.rbClose5)
        Me.grp5.Location = New System.Drawing.Point(20, 173)
        Me.grp5.Name = "grp5"
        Me.grp5.Size = New System.Drawing.Size(196, 42)
        Me.grp5.TabIndex = 50
        Me.grp5.TabStop = False
        Me.grp5.Visible = False
        '
        'lbl5
        '
        Me.lbl5.Location = New System.Drawing.Point(36, 11)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(124, 23)
        Me.lbl5.TabIndex = 52
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen5
        '
        Me.rbOpen5.AutoSize = True
        Me.rbOpen5.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen5.Name = "rbOpen5"
        Me.rbOpen5.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen5.TabIndex = 51
        Me.rbOpen5.UseVisualStyleBackColor = True
        '
        'rbClose5
        '
        Me.rbClose5.AutoSize = True
        Me.rbClose5.Location = New System.Drawing.Point(166, 16)
        Me.rbClose5.Name = "rbClose5"
        Me.rbClose5.Size = New System.Drawing.Size(14, 13)
        Me.rbClose5.TabIndex = 53
        Me.rbClose5.UseVisualStyleBackColor = True
        '
        'grp6
        '
        Me.grp6.Controls.Add(Me.lbl6)
        Me.grp6.Controls.Add(Me.rbOpen6)
        Me.grp6.Controls.Add(Me.rbClose6)
        Me.grp6.Location = New System.Drawing.Point(20, 208)
        Me.grp6.Name = "grp6"
        Me.grp6.Size = New System.Drawing.Size(196, 42)
        Me.grp6.TabIndex = 60
        Me.grp6.TabStop = False
        Me.grp6.Visible = False
        '
        'lbl6
        '
        Me.lbl6.Location = New System.Drawing.Point(36, 11)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(124, 23)
        Me.lbl6.TabIndex = 62
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen6
        '
        Me.rbOpen6.AutoSize = True
        Me.rbOpen6.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen6.Name = "rbOpen6"
        Me.rbOpen6.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen6.TabIndex = 61
        Me.rbOpen6.UseVisualStyleBackColor = True
        '
        'rbClose6
        '
        Me.rbClose6.AutoSize = True
        Me.rbClose6.Location = New System.Drawing.Point(166, 16)
        Me.rbClose6.Name = "rbClose6"
        Me.rbClose6.Size = New System.Drawing.Size(14, 13)
        Me.rbClose6.TabIndex = 63
        Me.rbClose6.UseVisualStyleBackColor = True
        '
        'grp7
        '
        Me.grp7.Controls.Add(Me.lbl7)
        Me.grp7.Controls.Add(Me.rbOpen7)
        Me.grp7.Controls.Add(Me.rbClose7)
        Me.grp7.Location = New System.Drawing.Point(20, 243)
        Me.grp7.Name = "grp7"
        Me.grp7.Size = New System.Drawing.Size(196, 42)
        Me.grp7.TabIndex = 70
        Me.grp7.TabStop = False
        Me.grp7.Visible = False
        '
        'lbl7
        '
        Me.lbl7.Location = New System.Drawing.Point(36, 11)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(124, 23)
        Me.lbl7.TabIndex = 72
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen7
        '
        Me.rbOpen7.AutoSize = True
        Me.rbOpen7.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen7.Name = "rbOpen7"
        Me.rbOpen7.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen7.TabIndex = 71
        Me.rbOpen7.UseVisualStyleBackColor = True
        '
        'rbClose7
        '
        Me.rbClose7.AutoSize = True
        Me.rbClose7.Location = New System.Drawing.Point(166, 16)
        Me.rbClose7.Name = "rbClose7"
        Me.rbClose7.Size = New System.Drawing.Size(14, 13)
        Me.rbClose7.TabIndex = 73
        Me.rbClose7.UseVisualStyleBackColor = True
        '
        'grp8
        '
        Me.grp8.Controls.Add(Me.lbl8)
        Me.grp8.Controls.Add(Me.rbOpen8)
        Me.grp8.Controls.Add(Me.rbClose8)
        Me.grp8.Location = New System.Drawing.Point(20, 278)
        Me.grp8.Name = "grp8"
        Me.grp8.Size = New System.Drawing.Size(196, 42)
        Me.grp8.TabIndex = 80
        Me.grp8.TabStop = False
        Me.grp8.Visible = False
        '
        'lbl8
        '
        Me.lbl8.Location = New System.Drawing.Point(36, 11)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(124, 23)
        Me.lbl8.TabIndex = 82
        Me.lbl8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbOpen8
        '
        Me.rbOpen8.AutoSize = True
        Me.rbOpen8.Location = New System.Drawing.Point(16, 16)
        Me.rbOpen8.Name = "rbOpen8"
        Me.rbOpen8.Size = New System.Drawing.Size(14, 13)
        Me.rbOpen8.TabIndex = 81
        Me.rbOpen8.UseVisualStyleBackColor = True
        '
        'rbClose8
        '
        Me.rbClose8.AutoSize = True
        Me.rbClose8.Location = New System.Drawing.Point(166, 16)
        Me.rbClose8.Name = "rbClose8"
        Me.rbClose8.Size = New System.Drawing.Size(14, 13)
        Me.rbClose8.TabIndex = 83
        Me.rbClose8.UseVisualStyleBackColor = True
        '
        'frmRevSelectRateLevels
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(239, 373)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.grp8)
        Me.Controls.Add(Me.grp7)
        Me.Controls.Add(Me.grp6)
        Me.Controls.Add(Me.grp5)
        Me.Controls.Add(Me.grp4)
        Me.Controls.Add(Me.grp3)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.lblCLOSE)
        Me.Controls.Add(Me.lblRateLevel)
        Me.Controls.Add(Me.lblOPEN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevSelectRateLevels"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.grp4.ResumeLayout(False)
        Me.grp4.PerformLayout()
        Me.grp5.ResumeLayout(False)
        Me.grp5.PerformLayout()
        Me.grp6.ResumeLayout(False)
        Me.grp6.PerformLayout()
        Me.grp7.ResumeLayout(False)
        Me.grp7.PerformLayout()
        Me.grp8.ResumeLayout(False)
        Me.grp8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbSave As PictureBox
    Friend WithEvents pbCancel As PictureBox
    Friend WithEvents lbl1 As Label
    Friend WithEvents rbOpen1 As RadioButton
    Friend WithEvents rbClose1 As RadioButton
    Friend WithEvents lblOPEN As Label
    Friend WithEvents lblRateLevel As Label
    Friend WithEvents lblCLOSE As Label
    Friend WithEvents grp1 As GroupBox
    Friend WithEvents grp2 As GroupBox
    Friend WithEvents lbl2 As Label
    Friend WithEvents rbOpen2 As RadioButton
    Friend WithEvents rbClose2 As RadioButton
    Friend WithEvents grp3 As GroupBox
    Friend WithEvents lbl3 As Label
    Friend WithEvents rbOpen3 As RadioButton
    Friend WithEvents rbClose3 As RadioButton
    Friend WithEvents grp4 As GroupBox
    Friend WithEvents lbl4 As Label
    Friend WithEvents rbOpen4 As RadioButton
    Friend WithEvents rbClose4 As RadioButton
    Friend WithEvents grp5 As GroupBox
    Friend WithEvents lbl5 As Label
    Friend WithEvents rbOpen5 As RadioButton
    Friend WithEvents rbClose5 As RadioButton
    Friend WithEvents grp6 As GroupBox
    Friend WithEvents lbl6 As Label
    Friend WithEvents rbOpen6 As RadioButton
    Friend WithEvents rbClose6 As RadioButton
    Friend WithEvents grp7 As GroupBox
    Friend WithEvents lbl7 As Label
    Friend WithEvents rbOpen7 As RadioButton
    Friend WithEvents rbClose7 As RadioButton
    Friend WithEvents grp8 As GroupBox
    Friend WithEvents lbl8 As Label
    Friend WithEvents rbOpen8 As RadioButton
    Friend WithEvents rbClose8 As RadioButton
End Class
