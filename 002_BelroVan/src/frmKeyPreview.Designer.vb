Partial Class frmKeyPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents lblF1 As System.Windows.Forms.Label
    Friend WithEvents lblF2 As System.Windows.Forms.Label
    Friend WithEvents lblF3 As System.Windows.Forms.Label
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblF5 As System.Windows.Forms.Label
    Friend WithEvents lblF6 As System.Windows.Forms.Label
    Friend WithEvents lblF7 As System.Windows.Forms.Label
    Friend WithEvents lblF8 As System.Windows.Forms.Label
    Friend WithEvents lblF9 As System.Windows.Forms.Label
    Friend WithEvents lblF10 As System.Windows.Forms.Label
    Friend WithEvents lblF11 As System.Windows.Forms.Label
    Friend WithEvents pbF1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF5 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF6 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF7 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF8 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF9 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF10 As System.Windows.Forms.PictureBox
    Friend WithEvents pbF11 As System.Windows.Forms.PictureBox
    Friend WithEvents lblF12 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKeyPreview))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblF12 = New System.Windows.Forms.Label()
        Me.pbF11 = New System.Windows.Forms.PictureBox()
        Me.pbF10 = New System.Windows.Forms.PictureBox()
        Me.pbF9 = New System.Windows.Forms.PictureBox()
        Me.pbF8 = New System.Windows.Forms.PictureBox()
        Me.pbF7 = New System.Windows.Forms.PictureBox()
        Me.pbF4 = New System.Windows.Forms.PictureBox()
        Me.pbF6 = New System.Windows.Forms.PictureBox()
        Me.pbF5 = New System.Windows.Forms.PictureBox()
        Me.pbF3 = New System.Windows.Forms.PictureBox()
        Me.pbF2 = New System.Windows.Forms.PictureBox()
        Me.pbF1 = New System.Windows.Forms.PictureBox()
        Me.lblF11 = New System.Windows.Forms.Label()
        Me.lblF10 = New System.Windows.Forms.Label()
        Me.lblF9 = New System.Windows.Forms.Label()
        Me.lblF8 = New System.Windows.Forms.Label()
        Me.lblF7 = New System.Windows.Forms.Label()
        Me.lblF6 = New System.Windows.Forms.Label()
        Me.lblF5 = New System.Windows.Forms.Label()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.lblF3 = New System.Windows.Forms.Label()
        Me.lblF2 = New System.Windows.Forms.Label()
        Me.lblF1 = New System.Windows.Forms.Label()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbF11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbF1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblF12)
        Me.GroupBox1.Controls.Add(Me.pbF11)
        Me.GroupBox1.Controls.Add(Me.pbF10)
        Me.GroupBox1.Controls.Add(Me.pbF9)
        Me.GroupBox1.Controls.Add(Me.pbF8)
        Me.GroupBox1.Controls.Add(Me.pbF7)
        Me.GroupBox1.Controls.Add(Me.pbF4)
        Me.GroupBox1.Controls.Add(Me.pbF6)
        Me.GroupBox1.Controls.Add(Me.pbF5)
        Me.GroupBox1.Controls.Add(Me.pbF3)
        Me.GroupBox1.Controls.Add(Me.pbF2)
        Me.GroupBox1.Controls.Add(Me.pbF1)
        Me.GroupBox1.Controls.Add(Me.lblF11)
        Me.GroupBox1.Controls.Add(Me.lblF10)
        Me.GroupBox1.Controls.Add(Me.lblF9)
        Me.GroupBox1.Controls.Add(Me.lblF8)
        Me.GroupBox1.Controls.Add(Me.lblF7)
        Me.GroupBox1.Controls.Add(Me.lblF6)
        Me.GroupBox1.Controls.Add(Me.lblF5)
        Me.GroupBox1.Controls.Add(Me.lblF4)
        Me.GroupBox1.Controls.Add(Me.lblF3)
        Me.GroupBox1.Controls.Add(Me.lblF2)
        Me.GroupBox1.Controls.Add(Me.lblF1)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 336)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "QUICK LINKS"
        '
        'lblF12
        '
        Me.lblF12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF12.Location = New System.Drawing.Point(264, 214)
        Me.lblF12.Name = "lblF12"
        Me.lblF12.Size = New System.Drawing.Size(216, 55)
        Me.lblF12.TabIndex = 167
        Me.lblF12.Text = "F12 - To Enter Quick Link Menu"
        Me.lblF12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbF11
        '
        Me.pbF11.BackColor = System.Drawing.Color.Transparent
        Me.pbF11.Image = CType(resources.GetObject("pbF11.Image"), System.Drawing.Image)
        Me.pbF11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF11.Location = New System.Drawing.Point(296, 184)
        Me.pbF11.Name = "pbF11"
        Me.pbF11.Size = New System.Drawing.Size(180, 27)
        Me.pbF11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF11.TabIndex = 165
        Me.pbF11.TabStop = False
        '
        'pbF10
        '
        Me.pbF10.BackColor = System.Drawing.Color.Transparent
        Me.pbF10.Image = CType(resources.GetObject("pbF10.Image"), System.Drawing.Image)
        Me.pbF10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF10.Location = New System.Drawing.Point(296, 144)
        Me.pbF10.Name = "pbF10"
        Me.pbF10.Size = New System.Drawing.Size(180, 27)
        Me.pbF10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF10.TabIndex = 164
        Me.pbF10.TabStop = False
        '
        'pbF9
        '
        Me.pbF9.BackColor = System.Drawing.Color.Transparent
        Me.pbF9.Image = CType(resources.GetObject("pbF9.Image"), System.Drawing.Image)
        Me.pbF9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF9.Location = New System.Drawing.Point(296, 104)
        Me.pbF9.Name = "pbF9"
        Me.pbF9.Size = New System.Drawing.Size(180, 27)
        Me.pbF9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF9.TabIndex = 163
        Me.pbF9.TabStop = False
        '
        'pbF8
        '
        Me.pbF8.BackColor = System.Drawing.Color.Transparent
        Me.pbF8.Image = CType(resources.GetObject("pbF8.Image"), System.Drawing.Image)
        Me.pbF8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF8.Location = New System.Drawing.Point(296, 64)
        Me.pbF8.Name = "pbF8"
        Me.pbF8.Size = New System.Drawing.Size(180, 27)
        Me.pbF8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF8.TabIndex = 162
        Me.pbF8.TabStop = False
        '
        'pbF7
        '
        Me.pbF7.BackColor = System.Drawing.Color.Transparent
        Me.pbF7.Image = CType(resources.GetObject("pbF7.Image"), System.Drawing.Image)
        Me.pbF7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF7.Location = New System.Drawing.Point(296, 24)
        Me.pbF7.Name = "pbF7"
        Me.pbF7.Size = New System.Drawing.Size(180, 27)
        Me.pbF7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF7.TabIndex = 161
        Me.pbF7.TabStop = False
        '
        'pbF4
        '
        Me.pbF4.BackColor = System.Drawing.Color.Transparent
        Me.pbF4.Image = CType(resources.GetObject("pbF4.Image"), System.Drawing.Image)
        Me.pbF4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF4.Location = New System.Drawing.Point(40, 144)
        Me.pbF4.Name = "pbF4"
        Me.pbF4.Size = New System.Drawing.Size(180, 27)
        Me.pbF4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF4.TabIndex = 160
        Me.pbF4.TabStop = False
        '
        'pbF6
        '
        Me.pbF6.BackColor = System.Drawing.Color.Transparent
        Me.pbF6.Image = CType(resources.GetObject("pbF6.Image"), System.Drawing.Image)
        Me.pbF6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF6.Location = New System.Drawing.Point(40, 224)
        Me.pbF6.Name = "pbF6"
        Me.pbF6.Size = New System.Drawing.Size(180, 27)
        Me.pbF6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF6.TabIndex = 159
        Me.pbF6.TabStop = False
        '
        'pbF5
        '
        Me.pbF5.BackColor = System.Drawing.Color.Transparent
        Me.pbF5.Image = CType(resources.GetObject("pbF5.Image"), System.Drawing.Image)
        Me.pbF5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF5.Location = New System.Drawing.Point(40, 184)
        Me.pbF5.Name = "pbF5"
        Me.pbF5.Size = New System.Drawing.Size(180, 27)
        Me.pbF5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF5.TabIndex = 158
        Me.pbF5.TabStop = False
        '
        'pbF3
        '
        Me.pbF3.BackColor = System.Drawing.Color.Transparent
        Me.pbF3.Image = CType(resources.GetObject("pbF3.Image"), System.Drawing.Image)
        Me.pbF3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF3.Location = New System.Drawing.Point(40, 104)
        Me.pbF3.Name = "pbF3"
        Me.pbF3.Size = New System.Drawing.Size(180, 27)
        Me.pbF3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF3.TabIndex = 157
        Me.pbF3.TabStop = False
        '
        'pbF2
        '
        Me.pbF2.BackColor = System.Drawing.Color.Transparent
        Me.pbF2.Image = CType(resources.GetObject("pbF2.Image"), System.Drawing.Image)
        Me.pbF2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF2.Location = New System.Drawing.Point(40, 64)
        Me.pbF2.Name = "pbF2"
        Me.pbF2.Size = New System.Drawing.Size(180, 27)
        Me.pbF2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF2.TabIndex = 156
        Me.pbF2.TabStop = False
        '
        'pbF1
        '
        Me.pbF1.BackColor = System.Drawing.Color.Transparent
        Me.pbF1.Image = CType(resources.GetObject("pbF1.Image"), System.Drawing.Image)
        Me.pbF1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbF1.Location = New System.Drawing.Point(40, 24)
        Me.pbF1.Name = "pbF1"
        Me.pbF1.Size = New System.Drawing.Size(180, 27)
        Me.pbF1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbF1.TabIndex = 155
        Me.pbF1.TabStop = False
        '
        'lblF11
        '
        Me.lblF11.Location = New System.Drawing.Point(264, 192)
        Me.lblF11.Name = "lblF11"
        Me.lblF11.Size = New System.Drawing.Size(32, 16)
        Me.lblF11.TabIndex = 48
        Me.lblF11.Text = "F11"
        '
        'lblF10
        '
        Me.lblF10.Location = New System.Drawing.Point(264, 152)
        Me.lblF10.Name = "lblF10"
        Me.lblF10.Size = New System.Drawing.Size(32, 16)
        Me.lblF10.TabIndex = 47
        Me.lblF10.Text = "F10"
        '
        'lblF9
        '
        Me.lblF9.Location = New System.Drawing.Point(264, 112)
        Me.lblF9.Name = "lblF9"
        Me.lblF9.Size = New System.Drawing.Size(32, 16)
        Me.lblF9.TabIndex = 46
        Me.lblF9.Text = "F9"
        '
        'lblF8
        '
        Me.lblF8.Location = New System.Drawing.Point(264, 72)
        Me.lblF8.Name = "lblF8"
        Me.lblF8.Size = New System.Drawing.Size(32, 16)
        Me.lblF8.TabIndex = 45
        Me.lblF8.Text = "F8"
        '
        'lblF7
        '
        Me.lblF7.Location = New System.Drawing.Point(264, 32)
        Me.lblF7.Name = "lblF7"
        Me.lblF7.Size = New System.Drawing.Size(32, 16)
        Me.lblF7.TabIndex = 44
        Me.lblF7.Text = "F7"
        '
        'lblF6
        '
        Me.lblF6.Location = New System.Drawing.Point(16, 232)
        Me.lblF6.Name = "lblF6"
        Me.lblF6.Size = New System.Drawing.Size(23, 16)
        Me.lblF6.TabIndex = 43
        Me.lblF6.Text = "F6"
        Me.lblF6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblF5
        '
        Me.lblF5.Location = New System.Drawing.Point(16, 192)
        Me.lblF5.Name = "lblF5"
        Me.lblF5.Size = New System.Drawing.Size(23, 16)
        Me.lblF5.TabIndex = 42
        Me.lblF5.Text = "F5"
        Me.lblF5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblF4
        '
        Me.lblF4.Location = New System.Drawing.Point(16, 152)
        Me.lblF4.Name = "lblF4"
        Me.lblF4.Size = New System.Drawing.Size(23, 16)
        Me.lblF4.TabIndex = 41
        Me.lblF4.Text = "F4"
        Me.lblF4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblF3
        '
        Me.lblF3.Location = New System.Drawing.Point(16, 112)
        Me.lblF3.Name = "lblF3"
        Me.lblF3.Size = New System.Drawing.Size(23, 16)
        Me.lblF3.TabIndex = 40
        Me.lblF3.Text = "F3"
        Me.lblF3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblF2
        '
        Me.lblF2.Location = New System.Drawing.Point(16, 72)
        Me.lblF2.Name = "lblF2"
        Me.lblF2.Size = New System.Drawing.Size(23, 16)
        Me.lblF2.TabIndex = 39
        Me.lblF2.Text = "F2"
        Me.lblF2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblF1
        '
        Me.lblF1.Location = New System.Drawing.Point(16, 32)
        Me.lblF1.Name = "lblF1"
        Me.lblF1.Size = New System.Drawing.Size(23, 16)
        Me.lblF1.TabIndex = 37
        Me.lblF1.Text = "F1"
        Me.lblF1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(202, 272)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(93, 48)
        Me.pbCancel.TabIndex = 36
        Me.pbCancel.TabStop = False
        '
        'frmKeyPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(512, 352)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmKeyPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbF11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbF1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
