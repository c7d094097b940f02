Partial Class frmSigCapture
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnSigCancel As System.Windows.Forms.Button
    Friend WithEvents btnSigAccept As System.Windows.Forms.Button
    Friend WithEvents btnSigClear As System.Windows.Forms.Button
    Friend WithEvents SigPlusNET1 As Topaz.SigPlusNET
    Friend WithEvents pbSigDisplay As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnSigCancel = New System.Windows.Forms.Button()
        Me.btnSigAccept = New System.Windows.Forms.Button()
        Me.btnSigClear = New System.Windows.Forms.Button()
        Me.SigPlusNET1 = New Topaz.SigPlusNET()
        Me.pbSigDisplay = New System.Windows.Forms.PictureBox()
        Me.tmrPage = New System.Windows.Forms.Timer(Me.components)
        Me.txtGuestCharge = New System.Windows.Forms.TextBox()
        CType(Me.pbSigDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSigCancel
        '
        Me.btnSigCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSigCancel.Location = New System.Drawing.Point(168, 144)
        Me.btnSigCancel.Name = "btnSigCancel"
        Me.btnSigCancel.Size = New System.Drawing.Size(73, 32)
        Me.btnSigCancel.TabIndex = 14
        Me.btnSigCancel.Text = "&Cancel"
        '
        'btnSigAccept
        '
        Me.btnSigAccept.Location = New System.Drawing.Point(8, 144)
        Me.btnSigAccept.Name = "btnSigAccept"
        Me.btnSigAccept.Size = New System.Drawing.Size(73, 32)
        Me.btnSigAccept.TabIndex = 13
        Me.btnSigAccept.Text = "&Accept"
        '
        'btnSigClear
        '
        Me.btnSigClear.Location = New System.Drawing.Point(88, 144)
        Me.btnSigClear.Name = "btnSigClear"
        Me.btnSigClear.Size = New System.Drawing.Size(73, 32)
        Me.btnSigClear.TabIndex = 12
        Me.btnSigClear.Text = "C&lear"
        '
        'SigPlusNET1
        '
        Me.SigPlusNET1.BackColor = System.Drawing.Color.White
        Me.SigPlusNET1.ForeColor = System.Drawing.Color.Black
        Me.SigPlusNET1.Location = New System.Drawing.Point(8, 8)
        Me.SigPlusNET1.Name = "SigPlusNET1"
        Me.SigPlusNET1.Size = New System.Drawing.Size(240, 128)
        Me.SigPlusNET1.TabIndex = 11
        Me.SigPlusNET1.Text = "SigPlusNET1"
        '
        'pbSigDisplay
        '
        Me.pbSigDisplay.BackColor = System.Drawing.Color.White
        Me.pbSigDisplay.Location = New System.Drawing.Point(8, 8)
        Me.pbSigDisplay.Name = "pbSigDisplay"
        Me.pbSigDisplay.Size = New System.Drawing.Size(240, 128)
        Me.pbSigDisplay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSigDisplay.TabIndex = 15
        Me.pbSigDisplay.TabStop = False
        '
        'tmrPage
        '
        Me.tmrPage.Interval = 200
        '
        'txtGuestCharge
        '
        Me.txtGuestCharge.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtGuestCharge.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGuestCharge.Location = New System.Drawing.Point(8, 64)
        Me.txtGuestCharge.Name = "txtGuestCharge"
        Me.txtGuestCharge.Size = New System.Drawing.Size(240, 13)
        Me.txtGuestCharge.TabIndex = 16
        Me.txtGuestCharge.Text = "Waiting for Guest Approval of Charges ..."
        Me.txtGuestCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmSigCapture
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(250, 184)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtGuestCharge)
        Me.Controls.Add(Me.pbSigDisplay)
        Me.Controls.Add(Me.btnSigCancel)
        Me.Controls.Add(Me.btnSigAccept)
        Me.Controls.Add(Me.btnSigClear)
        Me.Controls.Add(Me.SigPlusNET1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSigCapture"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Signature"
        Me.TopMost = True
        CType(Me.pbSigDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrPage As System.Windows.Forms.Timer
    Friend WithEvents txtGuestCharge As System.Windows.Forms.TextBox
End Class
