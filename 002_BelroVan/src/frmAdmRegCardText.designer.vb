<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdmRegCardText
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

    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents grpStatic As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMessageSigCap As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpStatic = New System.Windows.Forms.GroupBox
        Me.txtMessageSigCap = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.pbOK = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.grpStatic.SuspendLayout()
        DirectCast(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpStatic
        '
        Me.grpStatic.Controls.Add(Me.txtMessageSigCap)
        Me.grpStatic.Controls.Add(Me.Label1)
        Me.grpStatic.Controls.Add(Me.txtMessage)
        Me.grpStatic.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpStatic.Location = New System.Drawing.Point(12, 8)
        Me.grpStatic.Name = "grpStatic"
        Me.grpStatic.Size = New System.Drawing.Size(580, 451)
        Me.grpStatic.TabIndex = 0
        Me.grpStatic.TabStop = False
        Me.grpStatic.Text = " Registration Card"
        '
        'txtMessageSigCap
        '
        Me.txtMessageSigCap.AcceptsReturn = True
        Me.txtMessageSigCap.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessageSigCap.Location = New System.Drawing.Point(120, 32)
        Me.txtMessageSigCap.MaxLength = 2048
        Me.txtMessageSigCap.Multiline = True
        Me.txtMessageSigCap.Name = "txtMessageSigCap"
        Me.txtMessageSigCap.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessageSigCap.Size = New System.Drawing.Size(344, 368)
        Me.txtMessageSigCap.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Olive
        Me.Label1.Location = New System.Drawing.Point(24, 403)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(536, 45)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "For proper spacing, please use spaces instead of the Tab key."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMessage
        '
        Me.txtMessage.AcceptsReturn = True
        Me.txtMessage.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(24, 32)
        Me.txtMessage.MaxLength = 2048
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(536, 368)
        Me.txtMessage.TabIndex = 1
        '
        'pbOK
        '
        Me.pbOK.Location = New System.Drawing.Point(200, 465)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 28
        Me.pbOK.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Location = New System.Drawing.Point(320, 465)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 29
        Me.pbCancel.TabStop = False
        '
        'frmAdmRegCardText
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(610, 518)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.grpStatic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdmRegCardText"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpStatic.ResumeLayout(False)
        Me.grpStatic.PerformLayout()
        DirectCast(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
