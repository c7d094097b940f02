<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_CloseTicket
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_CloseTicket))
        Me.grpCloseTicket = New System.Windows.Forms.GroupBox()
        Me.lblAddlTip = New System.Windows.Forms.Label()
        Me.txtAddlTip = New System.Windows.Forms.TextBox()
        Me.txtFolio = New System.Windows.Forms.TextBox()
        Me.btnLookup = New System.Windows.Forms.Button()
        Me.lblPaidAmount = New System.Windows.Forms.Label()
        Me.txtPaidAmount = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblAccountNumber = New System.Windows.Forms.Label()
        Me.txtAccountNumber = New System.Windows.Forms.TextBox()
        Me.lblChargeTo = New System.Windows.Forms.Label()
        Me.cboChargeTo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPayment = New System.Windows.Forms.TextBox()
        Me.lblTicketTotal = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.lblPaymentMethod = New System.Windows.Forms.Label()
        Me.lblPaidTip = New System.Windows.Forms.Label()
        Me.txtPaidTip = New System.Windows.Forms.TextBox()
        Me.cboPaymentMethod = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpCloseTicket.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCloseTicket
        '
        Me.grpCloseTicket.Controls.Add(Me.lblAddlTip)
        Me.grpCloseTicket.Controls.Add(Me.txtAddlTip)
        Me.grpCloseTicket.Controls.Add(Me.txtFolio)
        Me.grpCloseTicket.Controls.Add(Me.btnLookup)
        Me.grpCloseTicket.Controls.Add(Me.lblPaidAmount)
        Me.grpCloseTicket.Controls.Add(Me.txtPaidAmount)
        Me.grpCloseTicket.Controls.Add(Me.Label3)
        Me.grpCloseTicket.Controls.Add(Me.lblAccountNumber)
        Me.grpCloseTicket.Controls.Add(Me.txtAccountNumber)
        Me.grpCloseTicket.Controls.Add(Me.lblChargeTo)
        Me.grpCloseTicket.Controls.Add(Me.cboChargeTo)
        Me.grpCloseTicket.Controls.Add(Me.Label1)
        Me.grpCloseTicket.Controls.Add(Me.txtBalance)
        Me.grpCloseTicket.Controls.Add(Me.Label2)
        Me.grpCloseTicket.Controls.Add(Me.txtPayment)
        Me.grpCloseTicket.Controls.Add(Me.lblTicketTotal)
        Me.grpCloseTicket.Controls.Add(Me.txtTotal)
        Me.grpCloseTicket.Controls.Add(Me.lblPaymentMethod)
        Me.grpCloseTicket.Controls.Add(Me.lblPaidTip)
        Me.grpCloseTicket.Controls.Add(Me.txtPaidTip)
        Me.grpCloseTicket.Controls.Add(Me.cboPaymentMethod)
        Me.grpCloseTicket.Location = New System.Drawing.Point(12, 12)
        Me.grpCloseTicket.Name = "grpCloseTicket"
        Me.grpCloseTicket.Size = New System.Drawing.Size(385, 354)
        Me.grpCloseTicket.TabIndex = 100
        Me.grpCloseTicket.TabStop = False
        Me.grpCloseTicket.Text = "Pay / Close Ticket"
        '
        'lblAddlTip
        '
        Me.lblAddlTip.AutoSize = True
        Me.lblAddlTip.Location = New System.Drawing.Point(116, 95)
        Me.lblAddlTip.Name = "lblAddlTip"
        Me.lblAddlTip.Size = New System.Drawing.Size(64, 16)
        Me.lblAddlTip.TabIndex = 105
        Me.lblAddlTip.Text = "Add'l Tip"
        Me.lblAddlTip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddlTip
        '
        Me.txtAddlTip.Location = New System.Drawing.Point(199, 92)
        Me.txtAddlTip.Name = "txtAddlTip"
        Me.txtAddlTip.Size = New System.Drawing.Size(100, 23)
        Me.txtAddlTip.TabIndex = 106
        '
        'txtFolio
        '
        Me.txtFolio.Location = New System.Drawing.Point(199, 302)
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.ReadOnly = True
        Me.txtFolio.Size = New System.Drawing.Size(146, 23)
        Me.txtFolio.TabIndex = 121
        '
        'btnLookup
        '
        Me.btnLookup.BackColor = System.Drawing.Color.Transparent
        Me.btnLookup.BackgroundImage = CType(resources.GetObject("btnLookup.BackgroundImage"), System.Drawing.Image)
        Me.btnLookup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLookup.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLookup.ForeColor = System.Drawing.Color.White
        Me.btnLookup.Location = New System.Drawing.Point(305, 266)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(74, 27)
        Me.btnLookup.TabIndex = 119
        Me.btnLookup.Text = "Lookup"
        Me.btnLookup.UseVisualStyleBackColor = False
        '
        'lblPaidAmount
        '
        Me.lblPaidAmount.AutoSize = True
        Me.lblPaidAmount.Location = New System.Drawing.Point(145, 123)
        Me.lblPaidAmount.Name = "lblPaidAmount"
        Me.lblPaidAmount.Size = New System.Drawing.Size(35, 16)
        Me.lblPaidAmount.TabIndex = 107
        Me.lblPaidAmount.Text = "Paid"
        Me.lblPaidAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPaidAmount
        '
        Me.txtPaidAmount.Enabled = False
        Me.txtPaidAmount.Location = New System.Drawing.Point(199, 120)
        Me.txtPaidAmount.Name = "txtPaidAmount"
        Me.txtPaidAmount.ReadOnly = True
        Me.txtPaidAmount.Size = New System.Drawing.Size(100, 23)
        Me.txtPaidAmount.TabIndex = 108
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(142, 302)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 16)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Folio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.AutoSize = True
        Me.lblAccountNumber.Location = New System.Drawing.Point(102, 272)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(78, 16)
        Me.lblAccountNumber.TabIndex = 117
        Me.lblAccountNumber.Text = "Account #"
        Me.lblAccountNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Enabled = False
        Me.txtAccountNumber.Location = New System.Drawing.Point(199, 269)
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(100, 23)
        Me.txtAccountNumber.TabIndex = 118
        '
        'lblChargeTo
        '
        Me.lblChargeTo.AutoSize = True
        Me.lblChargeTo.Location = New System.Drawing.Point(105, 241)
        Me.lblChargeTo.Name = "lblChargeTo"
        Me.lblChargeTo.Size = New System.Drawing.Size(75, 16)
        Me.lblChargeTo.TabIndex = 115
        Me.lblChargeTo.Text = "Charge To"
        Me.lblChargeTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboChargeTo
        '
        Me.cboChargeTo.Enabled = False
        Me.cboChargeTo.FormattingEnabled = True
        Me.cboChargeTo.Items.AddRange(New Object() {"Room", "Group"})
        Me.cboChargeTo.Location = New System.Drawing.Point(199, 238)
        Me.cboChargeTo.Name = "cboChargeTo"
        Me.cboChargeTo.Size = New System.Drawing.Size(146, 24)
        Me.cboChargeTo.TabIndex = 116
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 16)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Balance"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBalance
        '
        Me.txtBalance.Location = New System.Drawing.Point(199, 149)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(100, 23)
        Me.txtBalance.TabIndex = 110
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(62, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "Payment Amount"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPayment
        '
        Me.txtPayment.Location = New System.Drawing.Point(199, 178)
        Me.txtPayment.Name = "txtPayment"
        Me.txtPayment.Size = New System.Drawing.Size(100, 23)
        Me.txtPayment.TabIndex = 112
        '
        'lblTicketTotal
        '
        Me.lblTicketTotal.AutoSize = True
        Me.lblTicketTotal.Location = New System.Drawing.Point(93, 36)
        Me.lblTicketTotal.Name = "lblTicketTotal"
        Me.lblTicketTotal.Size = New System.Drawing.Size(87, 16)
        Me.lblTicketTotal.TabIndex = 101
        Me.lblTicketTotal.Text = "Ticket Total"
        Me.lblTicketTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(199, 33)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(100, 23)
        Me.txtTotal.TabIndex = 102
        '
        'lblPaymentMethod
        '
        Me.lblPaymentMethod.AutoSize = True
        Me.lblPaymentMethod.Location = New System.Drawing.Point(62, 210)
        Me.lblPaymentMethod.Name = "lblPaymentMethod"
        Me.lblPaymentMethod.Size = New System.Drawing.Size(119, 16)
        Me.lblPaymentMethod.TabIndex = 113
        Me.lblPaymentMethod.Text = "Payment Method"
        Me.lblPaymentMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPaidTip
        '
        Me.lblPaidTip.AutoSize = True
        Me.lblPaidTip.Location = New System.Drawing.Point(122, 66)
        Me.lblPaidTip.Name = "lblPaidTip"
        Me.lblPaidTip.Size = New System.Drawing.Size(60, 16)
        Me.lblPaidTip.TabIndex = 103
        Me.lblPaidTip.Text = "Paid Tip"
        Me.lblPaidTip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPaidTip
        '
        Me.txtPaidTip.Enabled = False
        Me.txtPaidTip.Location = New System.Drawing.Point(199, 63)
        Me.txtPaidTip.Name = "txtPaidTip"
        Me.txtPaidTip.ReadOnly = True
        Me.txtPaidTip.Size = New System.Drawing.Size(100, 23)
        Me.txtPaidTip.TabIndex = 104
        '
        'cboPaymentMethod
        '
        Me.cboPaymentMethod.FormattingEnabled = True
        Me.cboPaymentMethod.Location = New System.Drawing.Point(199, 207)
        Me.cboPaymentMethod.Name = "cboPaymentMethod"
        Me.cboPaymentMethod.Size = New System.Drawing.Size(146, 24)
        Me.cboPaymentMethod.TabIndex = 114
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(110, 372)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 52)
        Me.btnOK.TabIndex = 133
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(211, 372)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 52)
        Me.btnCancel.TabIndex = 134
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'frmPOS_CloseTicket
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(409, 436)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpCloseTicket)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_CloseTicket"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpCloseTicket.ResumeLayout(False)
        Me.grpCloseTicket.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCloseTicket As System.Windows.Forms.GroupBox
    Friend WithEvents cboPaymentMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaymentMethod As System.Windows.Forms.Label
    Friend WithEvents lblPaidTip As System.Windows.Forms.Label
    Friend WithEvents txtPaidTip As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPayment As System.Windows.Forms.TextBox
    Friend WithEvents lblTicketTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountNumber As System.Windows.Forms.Label
    Friend WithEvents txtAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblChargeTo As System.Windows.Forms.Label
    Friend WithEvents cboChargeTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPaidAmount As System.Windows.Forms.Label
    Friend WithEvents txtPaidAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnLookup As Button
    Friend WithEvents txtFolio As TextBox
    Friend WithEvents lblAddlTip As System.Windows.Forms.Label
    Friend WithEvents txtAddlTip As System.Windows.Forms.TextBox
End Class
