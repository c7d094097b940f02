<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoLogOff
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents LblUserName As System.Windows.Forms.Label
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pbCancel_Grey As System.Windows.Forms.PictureBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoLogOff))
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.LblUserName = New System.Windows.Forms.Label()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pbCancel_Grey = New System.Windows.Forms.PictureBox()
        CType(Me.pbCancel_Grey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(190, 44)
        Me.txtPassword.MaxLength = 12
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(148, 22)
        Me.txtPassword.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(190, 12)
        Me.txtUserName.MaxLength = 8
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(148, 22)
        Me.txtUserName.TabIndex = 0
        '
        'LblUserName
        '
        Me.LblUserName.BackColor = System.Drawing.Color.Transparent
        Me.LblUserName.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.LblUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblUserName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUserName.Location = New System.Drawing.Point(15, 14)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(169, 20)
        Me.LblUserName.TabIndex = 101
        Me.LblUserName.Text = "USER NAME"
        Me.LblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPassword
        '
        Me.LblPassword.BackColor = System.Drawing.Color.Transparent
        Me.LblPassword.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.LblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblPassword.Location = New System.Drawing.Point(15, 46)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(169, 20)
        Me.LblPassword.TabIndex = 102
        Me.LblPassword.Text = "PASSWORD"
        Me.LblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(186, 76)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'pbCancel_Grey
        '
        Me.pbCancel_Grey.Image = CType(resources.GetObject("pbCancel_Grey.Image"), System.Drawing.Image)
        Me.pbCancel_Grey.Location = New System.Drawing.Point(266, 76)
        Me.pbCancel_Grey.Name = "pbCancel_Grey"
        Me.pbCancel_Grey.Size = New System.Drawing.Size(76, 32)
        Me.pbCancel_Grey.TabIndex = 171
        Me.pbCancel_Grey.TabStop = False
        Me.pbCancel_Grey.Visible = False
        '
        'AutoLogOff
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(350, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbCancel_Grey)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.LblPassword)
        Me.Controls.Add(Me.LblUserName)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoLogOff"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto LogOff"
        Me.TopMost = True
        CType(Me.pbCancel_Grey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
