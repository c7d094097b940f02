<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProEma_SMTPEmailSetUp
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

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbSave_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel_G As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSMTPSecurity As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProEma_SMTPEmailSetUp))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboSMTPSecurity = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox()
        Me.txtSMTPUserName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSMTPPort = New System.Windows.Forms.TextBox()
        Me.txtSMTPServer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbSave_G = New System.Windows.Forms.PictureBox()
        Me.pbCancel_G = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbSave_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboSMTPSecurity)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSMTPPassword)
        Me.GroupBox2.Controls.Add(Me.txtSMTPUserName)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtSMTPPort)
        Me.GroupBox2.Controls.Add(Me.txtSMTPServer)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(736, 112)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Email Setup"
        '
        'cboSMTPSecurity
        '
        Me.cboSMTPSecurity.Items.AddRange(New Object() {"", "SSL", "TLS"})
        Me.cboSMTPSecurity.Location = New System.Drawing.Point(530, 79)
        Me.cboSMTPSecurity.Name = "cboSMTPSecurity"
        Me.cboSMTPSecurity.Size = New System.Drawing.Size(200, 21)
        Me.cboSMTPSecurity.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(360, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(164, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "SMTP Security"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSMTPPassword
        '
        Me.txtSMTPPassword.Location = New System.Drawing.Point(530, 49)
        Me.txtSMTPPassword.MaxLength = 50
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTPPassword.TabIndex = 7
        Me.txtSMTPPassword.UseSystemPasswordChar = True
        '
        'txtSMTPUserName
        '
        Me.txtSMTPUserName.Location = New System.Drawing.Point(530, 19)
        Me.txtSMTPUserName.MaxLength = 50
        Me.txtSMTPUserName.Name = "txtSMTPUserName"
        Me.txtSMTPUserName.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTPUserName.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(360, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "SMTP Password"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(360, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 20)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "SMTP User Name"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Location = New System.Drawing.Point(154, 61)
        Me.txtSMTPPort.MaxLength = 5
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTPPort.TabIndex = 3
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(154, 31)
        Me.txtSMTPServer.MaxLength = 50
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTPServer.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "SMTP Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SMTP Server"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbSave_G
        '
        Me.pbSave_G.Image = CType(resources.GetObject("pbSave_G.Image"), System.Drawing.Image)
        Me.pbSave_G.Location = New System.Drawing.Point(281, 143)
        Me.pbSave_G.Name = "pbSave_G"
        Me.pbSave_G.Size = New System.Drawing.Size(90, 45)
        Me.pbSave_G.TabIndex = 36
        Me.pbSave_G.TabStop = False
        '
        'pbCancel_G
        '
        Me.pbCancel_G.Image = CType(resources.GetObject("pbCancel_G.Image"), System.Drawing.Image)
        Me.pbCancel_G.Location = New System.Drawing.Point(385, 143)
        Me.pbCancel_G.Name = "pbCancel_G"
        Me.pbCancel_G.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel_G.TabIndex = 35
        Me.pbCancel_G.TabStop = False
        '
        'frmSetProEma_SMTPEmailSetUp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(756, 190)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbSave_G)
        Me.Controls.Add(Me.pbCancel_G)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSetProEma_SMTPEmailSetUp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pbSave_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
