<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccCCVerify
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

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMerchantID1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMerchantID2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTerminalID1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMerchantID3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTerminalID2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTerminalID3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdVerify As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtTerminalID1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMerchantID1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMerchantID2 = New System.Windows.Forms.TextBox
        Me.txtMerchantID3 = New System.Windows.Forms.TextBox
        Me.txtTerminalID2 = New System.Windows.Forms.TextBox
        Me.txtTerminalID3 = New System.Windows.Forms.TextBox
        Me.cmdVerify = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtTerminalID1
        '
        Me.txtTerminalID1.Location = New System.Drawing.Point(272, 24)
        Me.txtTerminalID1.MaxLength = 20
        Me.txtTerminalID1.Name = "txtTerminalID1"
        Me.txtTerminalID1.Size = New System.Drawing.Size(176, 20)
        Me.txtTerminalID1.TabIndex = 14
        Me.txtTerminalID1.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(272, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 18)
        Me.Label4.TabIndex = 83
        Me.Label4.Text = "Terminal ID"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMerchantID1
        '
        Me.txtMerchantID1.Location = New System.Drawing.Point(16, 24)
        Me.txtMerchantID1.MaxLength = 20
        Me.txtMerchantID1.Name = "txtMerchantID1"
        Me.txtMerchantID1.Size = New System.Drawing.Size(176, 20)
        Me.txtMerchantID1.TabIndex = 11
        Me.txtMerchantID1.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 18)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "Merchant ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(200, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 18)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Forward"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(200, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 18)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Forward"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(200, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 18)
        Me.Label5.TabIndex = 86
        Me.Label5.Text = "Backward"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMerchantID2
        '
        Me.txtMerchantID2.Location = New System.Drawing.Point(16, 56)
        Me.txtMerchantID2.MaxLength = 20
        Me.txtMerchantID2.Name = "txtMerchantID2"
        Me.txtMerchantID2.Size = New System.Drawing.Size(176, 20)
        Me.txtMerchantID2.TabIndex = 12
        Me.txtMerchantID2.Text = ""
        '
        'txtMerchantID3
        '
        Me.txtMerchantID3.Location = New System.Drawing.Point(16, 88)
        Me.txtMerchantID3.MaxLength = 20
        Me.txtMerchantID3.Name = "txtMerchantID3"
        Me.txtMerchantID3.Size = New System.Drawing.Size(176, 20)
        Me.txtMerchantID3.TabIndex = 13
        Me.txtMerchantID3.Text = ""
        '
        'txtTerminalID2
        '
        Me.txtTerminalID2.Location = New System.Drawing.Point(272, 56)
        Me.txtTerminalID2.MaxLength = 20
        Me.txtTerminalID2.Name = "txtTerminalID2"
        Me.txtTerminalID2.Size = New System.Drawing.Size(176, 20)
        Me.txtTerminalID2.TabIndex = 15
        Me.txtTerminalID2.Text = ""
        '
        'txtTerminalID3
        '
        Me.txtTerminalID3.Location = New System.Drawing.Point(272, 88)
        Me.txtTerminalID3.MaxLength = 20
        Me.txtTerminalID3.Name = "txtTerminalID3"
        Me.txtTerminalID3.Size = New System.Drawing.Size(176, 20)
        Me.txtTerminalID3.TabIndex = 16
        Me.txtTerminalID3.Text = ""
        '
        'cmdVerify
        '
        Me.cmdVerify.Location = New System.Drawing.Point(160, 120)
        Me.cmdVerify.Name = "cmdVerify"
        Me.cmdVerify.Size = New System.Drawing.Size(60, 20)
        Me.cmdVerify.TabIndex = 17
        Me.cmdVerify.Text = "Verify"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(256, 120)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 20)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Cancel"
        '
        'frmSetIntAccCCVerify
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(456, 150)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdVerify)
        Me.Controls.Add(Me.txtTerminalID3)
        Me.Controls.Add(Me.txtTerminalID2)
        Me.Controls.Add(Me.txtMerchantID3)
        Me.Controls.Add(Me.txtMerchantID2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTerminalID1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMerchantID1)
        Me.Controls.Add(Me.Label3)
        Me.Location = New System.Drawing.Point(200, 200)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetIntAccCCVerify"
        Me.Text = "Verify"
        Me.ResumeLayout(False)

    End Sub

End Class
