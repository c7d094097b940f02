Partial Class frmMsgBox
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

    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents lblFormCaption As System.Windows.Forms.Label
    Friend WithEvents pbOK_Blue As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK_Grey As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMsgBox))
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblFormCaption = New System.Windows.Forms.Label()
        Me.pbOK_Blue = New System.Windows.Forms.PictureBox()
        Me.pbOK_Grey = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(112, 72)
        Me.txtPassword.MaxLength = 21
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(192, 22)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.Text = ""
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"),System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(168, 104)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 5
        '
        'lblFormCaption
        '
        Me.lblFormCaption.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFormCaption.Location = New System.Drawing.Point(16, 16)
        Me.lblFormCaption.Name = "lblFormCaption"
        Me.lblFormCaption.Size = New System.Drawing.Size(384, 48)
        Me.lblFormCaption.TabIndex = 3
        Me.lblFormCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbOK_Blue
        '
        Me.pbOK_Blue.Image = CType(resources.GetObject("pbOK_Blue.Image"),System.Drawing.Image)
        Me.pbOK_Blue.Location = New System.Drawing.Point(8, 80)
        Me.pbOK_Blue.Name = "pbOK_Blue"
        Me.pbOK_Blue.Size = New System.Drawing.Size(76, 32)
        Me.pbOK_Blue.TabIndex = 174
        Me.pbOK_Blue.TabStop = false
        Me.pbOK_Blue.Visible = false
        '
        'pbOK_Grey
        '
        Me.pbOK_Grey.Image = CType(resources.GetObject("pbOK_Grey.Image"),System.Drawing.Image)
        Me.pbOK_Grey.Location = New System.Drawing.Point(16, 64)
        Me.pbOK_Grey.Name = "pbOK_Grey"
        Me.pbOK_Grey.Size = New System.Drawing.Size(76, 32)
        Me.pbOK_Grey.TabIndex = 175
        Me.pbOK_Grey.TabStop = false
        Me.pbOK_Grey.Visible = false
        '
        'frmMsgBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(234,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(410, 144)
        Me.ControlBox = false
        Me.Controls.Add(Me.pbOK_Grey)
        Me.Controls.Add(Me.pbOK_Blue)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblFormCaption)
        Me.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmMsgBox"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please Enter Password"
        Me.ResumeLayout(false)

End Sub
End Class
