Partial Class frmFroTWTierYieldLU
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents rbBase As System.Windows.Forms.RadioButton
    Friend WithEvents rbTier3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTier4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTier2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTier1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTier5 As System.Windows.Forms.RadioButton
    Friend WithEvents lblRate0 As System.Windows.Forms.Label
    Friend WithEvents lblRate1 As System.Windows.Forms.Label
    Friend WithEvents lblRate2 As System.Windows.Forms.Label
    Friend WithEvents lblRate3 As System.Windows.Forms.Label
    Friend WithEvents lblRate4 As System.Windows.Forms.Label
    Friend WithEvents lblRate5 As System.Windows.Forms.Label
    Friend WithEvents lblRate6 As System.Windows.Forms.Label
    Friend WithEvents rbTier6 As System.Windows.Forms.RadioButton
    Friend WithEvents lblRate7 As System.Windows.Forms.Label
    Friend WithEvents rbTier7 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTier9 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTier8 As System.Windows.Forms.RadioButton
    Friend WithEvents lblRate9 As System.Windows.Forms.Label
    Friend WithEvents lblRate8 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroTWTierYieldLU))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblRate9 = New System.Windows.Forms.Label
        Me.rbTier9 = New System.Windows.Forms.RadioButton
        Me.lblRate8 = New System.Windows.Forms.Label
        Me.rbTier8 = New System.Windows.Forms.RadioButton
        Me.lblRate7 = New System.Windows.Forms.Label
        Me.rbTier7 = New System.Windows.Forms.RadioButton
        Me.lblRate6 = New System.Windows.Forms.Label
        Me.rbTier6 = New System.Windows.Forms.RadioButton
        Me.lblRate5 = New System.Windows.Forms.Label
        Me.lblRate4 = New System.Windows.Forms.Label
        Me.lblRate3 = New System.Windows.Forms.Label
        Me.lblRate2 = New System.Windows.Forms.Label
        Me.lblRate1 = New System.Windows.Forms.Label
        Me.lblRate0 = New System.Windows.Forms.Label
        Me.rbTier3 = New System.Windows.Forms.RadioButton
        Me.rbTier5 = New System.Windows.Forms.RadioButton
        Me.rbTier4 = New System.Windows.Forms.RadioButton
        Me.rbTier2 = New System.Windows.Forms.RadioButton
        Me.rbTier1 = New System.Windows.Forms.RadioButton
        Me.rbBase = New System.Windows.Forms.RadioButton
        Me.pbOK = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRate9)
        Me.GroupBox1.Controls.Add(Me.rbTier9)
        Me.GroupBox1.Controls.Add(Me.lblRate8)
        Me.GroupBox1.Controls.Add(Me.rbTier8)
        Me.GroupBox1.Controls.Add(Me.lblRate7)
        Me.GroupBox1.Controls.Add(Me.rbTier7)
        Me.GroupBox1.Controls.Add(Me.lblRate6)
        Me.GroupBox1.Controls.Add(Me.rbTier6)
        Me.GroupBox1.Controls.Add(Me.lblRate5)
        Me.GroupBox1.Controls.Add(Me.lblRate4)
        Me.GroupBox1.Controls.Add(Me.lblRate3)
        Me.GroupBox1.Controls.Add(Me.lblRate2)
        Me.GroupBox1.Controls.Add(Me.lblRate1)
        Me.GroupBox1.Controls.Add(Me.lblRate0)
        Me.GroupBox1.Controls.Add(Me.rbTier3)
        Me.GroupBox1.Controls.Add(Me.rbTier5)
        Me.GroupBox1.Controls.Add(Me.rbTier4)
        Me.GroupBox1.Controls.Add(Me.rbTier2)
        Me.GroupBox1.Controls.Add(Me.rbTier1)
        Me.GroupBox1.Controls.Add(Me.rbBase)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 344)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tier Level"
        '
        'lblRate9
        '
        Me.lblRate9.Location = New System.Drawing.Point(199, 250)
        Me.lblRate9.Name = "lblRate9"
        Me.lblRate9.Size = New System.Drawing.Size(66, 16)
        Me.lblRate9.TabIndex = 150
        Me.lblRate9.Text = "Label10"
        Me.lblRate9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbTier9
        '
        Me.rbTier9.Location = New System.Drawing.Point(44, 246)
        Me.rbTier9.Name = "rbTier9"
        Me.rbTier9.Size = New System.Drawing.Size(64, 24)
        Me.rbTier9.TabIndex = 149
        Me.rbTier9.Text = "Tier 9"
        '
        'lblRate8
        '
        Me.lblRate8.Location = New System.Drawing.Point(199, 226)
        Me.lblRate8.Name = "lblRate8"
        Me.lblRate8.Size = New System.Drawing.Size(66, 16)
        Me.lblRate8.TabIndex = 148
        Me.lblRate8.Text = "Label9"
        Me.lblRate8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbTier8
        '
        Me.rbTier8.Location = New System.Drawing.Point(44, 222)
        Me.rbTier8.Name = "rbTier8"
        Me.rbTier8.Size = New System.Drawing.Size(64, 24)
        Me.rbTier8.TabIndex = 147
        Me.rbTier8.Text = "Tier 8"
        '
        'lblRate7
        '
        Me.lblRate7.Location = New System.Drawing.Point(199, 202)
        Me.lblRate7.Name = "lblRate7"
        Me.lblRate7.Size = New System.Drawing.Size(66, 16)
        Me.lblRate7.TabIndex = 146
        Me.lblRate7.Text = "Label8"
        Me.lblRate7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbTier7
        '
        Me.rbTier7.Location = New System.Drawing.Point(44, 198)
        Me.rbTier7.Name = "rbTier7"
        Me.rbTier7.Size = New System.Drawing.Size(64, 24)
        Me.rbTier7.TabIndex = 145
        Me.rbTier7.Text = "Tier 7"
        '
        'lblRate6
        '
        Me.lblRate6.Location = New System.Drawing.Point(199, 178)
        Me.lblRate6.Name = "lblRate6"
        Me.lblRate6.Size = New System.Drawing.Size(66, 16)
        Me.lblRate6.TabIndex = 144
        Me.lblRate6.Text = "Label7"
        Me.lblRate6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbTier6
        '
        Me.rbTier6.Location = New System.Drawing.Point(44, 174)
        Me.rbTier6.Name = "rbTier6"
        Me.rbTier6.Size = New System.Drawing.Size(64, 24)
        Me.rbTier6.TabIndex = 143
        Me.rbTier6.Text = "Tier 6"
        '
        'lblRate5
        '
        Me.lblRate5.Location = New System.Drawing.Point(199, 154)
        Me.lblRate5.Name = "lblRate5"
        Me.lblRate5.Size = New System.Drawing.Size(66, 16)
        Me.lblRate5.TabIndex = 142
        Me.lblRate5.Text = "Label6"
        Me.lblRate5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate4
        '
        Me.lblRate4.Location = New System.Drawing.Point(199, 130)
        Me.lblRate4.Name = "lblRate4"
        Me.lblRate4.Size = New System.Drawing.Size(66, 16)
        Me.lblRate4.TabIndex = 141
        Me.lblRate4.Text = "Label5"
        Me.lblRate4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate3
        '
        Me.lblRate3.Location = New System.Drawing.Point(199, 106)
        Me.lblRate3.Name = "lblRate3"
        Me.lblRate3.Size = New System.Drawing.Size(66, 16)
        Me.lblRate3.TabIndex = 140
        Me.lblRate3.Text = "Label4"
        Me.lblRate3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate2
        '
        Me.lblRate2.Location = New System.Drawing.Point(199, 82)
        Me.lblRate2.Name = "lblRate2"
        Me.lblRate2.Size = New System.Drawing.Size(66, 16)
        Me.lblRate2.TabIndex = 139
        Me.lblRate2.Text = "Label3"
        Me.lblRate2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate1
        '
        Me.lblRate1.Location = New System.Drawing.Point(199, 58)
        Me.lblRate1.Name = "lblRate1"
        Me.lblRate1.Size = New System.Drawing.Size(66, 16)
        Me.lblRate1.TabIndex = 138
        Me.lblRate1.Text = "Label2"
        Me.lblRate1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate0
        '
        Me.lblRate0.Location = New System.Drawing.Point(202, 34)
        Me.lblRate0.Name = "lblRate0"
        Me.lblRate0.Size = New System.Drawing.Size(63, 16)
        Me.lblRate0.TabIndex = 137
        Me.lblRate0.Text = "Label1"
        Me.lblRate0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbTier3
        '
        Me.rbTier3.Location = New System.Drawing.Point(44, 102)
        Me.rbTier3.Name = "rbTier3"
        Me.rbTier3.Size = New System.Drawing.Size(64, 24)
        Me.rbTier3.TabIndex = 136
        Me.rbTier3.Text = "Tier 3"
        '
        'rbTier5
        '
        Me.rbTier5.Location = New System.Drawing.Point(44, 150)
        Me.rbTier5.Name = "rbTier5"
        Me.rbTier5.Size = New System.Drawing.Size(64, 24)
        Me.rbTier5.TabIndex = 135
        Me.rbTier5.Text = "Tier 5"
        '
        'rbTier4
        '
        Me.rbTier4.Location = New System.Drawing.Point(44, 126)
        Me.rbTier4.Name = "rbTier4"
        Me.rbTier4.Size = New System.Drawing.Size(64, 24)
        Me.rbTier4.TabIndex = 134
        Me.rbTier4.Text = "Tier 4"
        '
        'rbTier2
        '
        Me.rbTier2.Location = New System.Drawing.Point(44, 78)
        Me.rbTier2.Name = "rbTier2"
        Me.rbTier2.Size = New System.Drawing.Size(64, 24)
        Me.rbTier2.TabIndex = 133
        Me.rbTier2.Text = "Tier 2"
        '
        'rbTier1
        '
        Me.rbTier1.Location = New System.Drawing.Point(44, 54)
        Me.rbTier1.Name = "rbTier1"
        Me.rbTier1.Size = New System.Drawing.Size(64, 24)
        Me.rbTier1.TabIndex = 132
        Me.rbTier1.Text = "Tier 1"
        '
        'rbBase
        '
        Me.rbBase.Location = New System.Drawing.Point(44, 30)
        Me.rbBase.Name = "rbBase"
        Me.rbBase.Size = New System.Drawing.Size(138, 24)
        Me.rbBase.TabIndex = 131
        Me.rbBase.Text = "No Manual Yield"
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(35, 288)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 130
        Me.pbOK.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(179, 288)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 127
        Me.pbCancel.TabStop = False
        '
        'frmFroTWTierYieldLU
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(320, 352)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroTWTierYieldLU"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
