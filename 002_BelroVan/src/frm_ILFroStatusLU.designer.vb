<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ILFroStatusLU
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents rbOpen As System.Windows.Forms.RadioButton
    Friend WithEvents rbClose As System.Windows.Forms.RadioButton
    Friend WithEvents rbHard As System.Windows.Forms.RadioButton
    Friend WithEvents rbCTA As System.Windows.Forms.RadioButton
    Friend WithEvents rbMLOS As System.Windows.Forms.RadioButton
    Friend WithEvents rbSoft As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_ILFroStatusLU))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbSoft = New System.Windows.Forms.RadioButton
        Me.rbCTA = New System.Windows.Forms.RadioButton
        Me.rbMLOS = New System.Windows.Forms.RadioButton
        Me.rbHard = New System.Windows.Forms.RadioButton
        Me.rbClose = New System.Windows.Forms.RadioButton
        Me.rbOpen = New System.Windows.Forms.RadioButton
        Me.pbOK = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbSoft)
        Me.GroupBox1.Controls.Add(Me.rbCTA)
        Me.GroupBox1.Controls.Add(Me.rbMLOS)
        Me.GroupBox1.Controls.Add(Me.rbHard)
        Me.GroupBox1.Controls.Add(Me.rbClose)
        Me.GroupBox1.Controls.Add(Me.rbOpen)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 256)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "STATUS"
        '
        'rbSoft
        '
        Me.rbSoft.Enabled = False
        Me.rbSoft.Location = New System.Drawing.Point(112, 104)
        Me.rbSoft.Name = "rbSoft"
        Me.rbSoft.Size = New System.Drawing.Size(128, 24)
        Me.rbSoft.TabIndex = 136
        Me.rbSoft.Text = "Soft"
        '
        'rbCTA
        '
        Me.rbCTA.Location = New System.Drawing.Point(112, 152)
        Me.rbCTA.Name = "rbCTA"
        Me.rbCTA.Size = New System.Drawing.Size(128, 24)
        Me.rbCTA.TabIndex = 135
        Me.rbCTA.Text = "CTA"
        '
        'rbMLOS
        '
        Me.rbMLOS.Location = New System.Drawing.Point(112, 128)
        Me.rbMLOS.Name = "rbMLOS"
        Me.rbMLOS.Size = New System.Drawing.Size(128, 24)
        Me.rbMLOS.TabIndex = 134
        Me.rbMLOS.Text = "MLOS"
        '
        'rbHard
        '
        Me.rbHard.Location = New System.Drawing.Point(112, 80)
        Me.rbHard.Name = "rbHard"
        Me.rbHard.Size = New System.Drawing.Size(128, 24)
        Me.rbHard.TabIndex = 133
        Me.rbHard.Text = "Hard"
        '
        'rbClose
        '
        Me.rbClose.Enabled = False
        Me.rbClose.Location = New System.Drawing.Point(112, 56)
        Me.rbClose.Name = "rbClose"
        Me.rbClose.Size = New System.Drawing.Size(128, 24)
        Me.rbClose.TabIndex = 132
        Me.rbClose.Text = "Close"
        '
        'rbOpen
        '
        Me.rbOpen.Location = New System.Drawing.Point(112, 32)
        Me.rbOpen.Name = "rbOpen"
        Me.rbOpen.Size = New System.Drawing.Size(128, 24)
        Me.rbOpen.TabIndex = 131
        Me.rbOpen.Text = "Open"
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(48, 192)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 130
        Me.pbOK.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(152, 192)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 127
        Me.pbCancel.TabStop = False
        '
        'frm_ILFroStatusLU
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(234, Byte), CType(244, Byte))
        Me.ClientSize = New System.Drawing.Size(320, 264)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_ILFroStatusLU"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
