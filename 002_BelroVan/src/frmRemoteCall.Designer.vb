Partial Public Class frmRemoteCall
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents optHigh As System.Windows.Forms.RadioButton
    Friend WithEvents txtExt As System.Windows.Forms.TextBox
    Friend WithEvents optNormal As System.Windows.Forms.RadioButton
    Friend WithEvents optLow As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents lblPropertyInfo As System.Windows.Forms.Label
    Friend WithEvents gbPriority As System.Windows.Forms.GroupBox
    Friend WithEvents lblPriorityExpl As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.optHigh = New System.Windows.Forms.RadioButton()
        Me.txtExt = New System.Windows.Forms.TextBox()
        Me.optNormal = New System.Windows.Forms.RadioButton()
        Me.optLow = New System.Windows.Forms.RadioButton()
        Me.gbPriority = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPropertyInfo = New System.Windows.Forms.Label()
        Me.lblPriorityExpl = New System.Windows.Forms.Label()
        Me.gbPriority.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMessage
        '
        Me.txtMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.Location = New System.Drawing.Point(8, 216)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessage.Size = New System.Drawing.Size(584, 232)
        Me.txtMessage.TabIndex = 0
        Me.txtMessage.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(104, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Contact Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSend
        '
        Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSend.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btnSend.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.ForeColor = System.Drawing.Color.White
        Me.btnSend.Location = New System.Drawing.Point(440, 456)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(72, 32)
        Me.btnSend.TabIndex = 1
        Me.btnSend.Text = "Send"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(520, 456)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Cancel"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(224, 80)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(264, 23)
        Me.txtName.TabIndex = 5
        Me.txtName.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(104, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Contact Email:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(104, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 23)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Contact Phone:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(416, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 23)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Ext:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(224, 120)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(264, 23)
        Me.txtEmail.TabIndex = 9
        Me.txtEmail.Text = ""
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(224, 160)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(184, 23)
        Me.txtPhone.TabIndex = 10
        Me.txtPhone.Text = ""
        '
        'optHigh
        '
        Me.optHigh.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHigh.Location = New System.Drawing.Point(8, 24)
        Me.optHigh.Name = "optHigh"
        Me.optHigh.Size = New System.Drawing.Size(72, 24)
        Me.optHigh.TabIndex = 11
        Me.optHigh.Text = "High"
        '
        'txtExt
        '
        Me.txtExt.Location = New System.Drawing.Point(448, 160)
        Me.txtExt.Name = "txtExt"
        Me.txtExt.Size = New System.Drawing.Size(40, 23)
        Me.txtExt.TabIndex = 12
        Me.txtExt.Text = ""
        '
        'optNormal
        '
        Me.optNormal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNormal.Location = New System.Drawing.Point(8, 48)
        Me.optNormal.Name = "optNormal"
        Me.optNormal.Size = New System.Drawing.Size(80, 24)
        Me.optNormal.TabIndex = 13
        Me.optNormal.Text = "Normal"
        '
        'optLow
        '
        Me.optLow.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLow.Location = New System.Drawing.Point(8, 72)
        Me.optLow.Name = "optLow"
        Me.optLow.Size = New System.Drawing.Size(72, 24)
        Me.optLow.TabIndex = 14
        Me.optLow.Text = "Low"
        '
        'gbPriority
        '
        Me.gbPriority.Controls.AddRange(New System.Windows.Forms.Control() {Me.optNormal, Me.optHigh, Me.optLow})
        Me.gbPriority.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPriority.Location = New System.Drawing.Point(496, 72)
        Me.gbPriority.Name = "gbPriority"
        Me.gbPriority.Size = New System.Drawing.Size(96, 112)
        Me.gbPriority.TabIndex = 15
        Me.gbPriority.TabStop = False
        Me.gbPriority.Text = "Priority *"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 23)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Message:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPropertyInfo
        '
        Me.lblPropertyInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPropertyInfo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPropertyInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblPropertyInfo.Name = "lblPropertyInfo"
        Me.lblPropertyInfo.Size = New System.Drawing.Size(584, 64)
        Me.lblPropertyInfo.TabIndex = 17
        Me.lblPropertyInfo.Text = "PropertyInfo"
        Me.lblPropertyInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPriorityExpl
        '
        Me.lblPriorityExpl.BackColor = System.Drawing.Color.Transparent
        Me.lblPriorityExpl.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriorityExpl.Location = New System.Drawing.Point(8, 464)
        Me.lblPriorityExpl.Name = "lblPriorityExpl"
        Me.lblPriorityExpl.Size = New System.Drawing.Size(432, 23)
        Me.lblPriorityExpl.TabIndex = 18
        Me.lblPriorityExpl.Text = "* Priority: High-within 1 hour, Normal-within 4 hours, Low-within 24 hours"
        Me.lblPriorityExpl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmRemoteCall
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(600, 494)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPriorityExpl, Me.lblPropertyInfo, Me.Label5, Me.gbPriority, Me.txtExt, Me.txtPhone, Me.txtEmail, Me.Label4, Me.Label3, Me.Label2, Me.txtName, Me.btnClose, Me.btnSend, Me.Label1, Me.txtMessage})
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRemoteCall"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BelroVan Callback Request"
        Me.gbPriority.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
