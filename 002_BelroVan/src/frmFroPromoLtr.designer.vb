Partial Class frmFroPromoLtr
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

    Friend WithEvents grpPromoLet As System.Windows.Forms.GroupBox
    Friend WithEvents cboLetterType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboSearchBy_Promo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbDayOf_Promo As System.Windows.Forms.PictureBox
    Friend WithEvents txtDayOf_Promo As System.Windows.Forms.TextBox
    Friend WithEvents pbCancel_Promo As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint_Promo As System.Windows.Forms.PictureBox
    Friend WithEvents grpPromoSendOpt As System.Windows.Forms.GroupBox
    Friend WithEvents rdoEmail As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMail As System.Windows.Forms.RadioButton
    Friend WithEvents lblSearchBy_Promo As System.Windows.Forms.Label
    Friend WithEvents Cal1_Promo As System.Windows.Forms.MonthCalendar
    Friend WithEvents rdoMailEmail As System.Windows.Forms.RadioButton
    Friend WithEvents pbDayOfEnd_Promo As System.Windows.Forms.PictureBox
    Friend WithEvents txtDayOfEnd_Promo As System.Windows.Forms.TextBox
    Friend WithEvents chkOptIn As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSubject As TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroPromoLtr))
        Me.grpPromoLet = New System.Windows.Forms.GroupBox()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbDayOfEnd_Promo = New System.Windows.Forms.PictureBox()
        Me.txtDayOfEnd_Promo = New System.Windows.Forms.TextBox()
        Me.cboLetterType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSearchBy_Promo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbDayOf_Promo = New System.Windows.Forms.PictureBox()
        Me.txtDayOf_Promo = New System.Windows.Forms.TextBox()
        Me.lblSearchBy_Promo = New System.Windows.Forms.Label()
        Me.pbCancel_Promo = New System.Windows.Forms.PictureBox()
        Me.pbPrint_Promo = New System.Windows.Forms.PictureBox()
        Me.grpPromoSendOpt = New System.Windows.Forms.GroupBox()
        Me.rdoMailEmail = New System.Windows.Forms.RadioButton()
        Me.rdoEmail = New System.Windows.Forms.RadioButton()
        Me.rdoMail = New System.Windows.Forms.RadioButton()
        Me.chkOptIn = New System.Windows.Forms.CheckBox()
        Me.Cal1_Promo = New System.Windows.Forms.MonthCalendar()
        Me.grpPromoLet.SuspendLayout()
        CType(Me.pbDayOfEnd_Promo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDayOf_Promo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel_Promo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint_Promo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPromoSendOpt.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpPromoLet
        '
        Me.grpPromoLet.Controls.Add(Me.txtSubject)
        Me.grpPromoLet.Controls.Add(Me.Label2)
        Me.grpPromoLet.Controls.Add(Me.pbDayOfEnd_Promo)
        Me.grpPromoLet.Controls.Add(Me.txtDayOfEnd_Promo)
        Me.grpPromoLet.Controls.Add(Me.cboLetterType)
        Me.grpPromoLet.Controls.Add(Me.Label1)
        Me.grpPromoLet.Controls.Add(Me.cboSearchBy_Promo)
        Me.grpPromoLet.Controls.Add(Me.Label3)
        Me.grpPromoLet.Controls.Add(Me.pbDayOf_Promo)
        Me.grpPromoLet.Controls.Add(Me.txtDayOf_Promo)
        Me.grpPromoLet.Controls.Add(Me.lblSearchBy_Promo)
        Me.grpPromoLet.Controls.Add(Me.pbCancel_Promo)
        Me.grpPromoLet.Controls.Add(Me.pbPrint_Promo)
        Me.grpPromoLet.Controls.Add(Me.grpPromoSendOpt)
        Me.grpPromoLet.Controls.Add(Me.chkOptIn)
        Me.grpPromoLet.Controls.Add(Me.Cal1_Promo)
        Me.grpPromoLet.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPromoLet.Location = New System.Drawing.Point(16, 16)
        Me.grpPromoLet.Name = "grpPromoLet"
        Me.grpPromoLet.Size = New System.Drawing.Size(440, 344)
        Me.grpPromoLet.TabIndex = 6
        Me.grpPromoLet.TabStop = False
        Me.grpPromoLet.Text = "Send Promotional Letters"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(24, 248)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(400, 22)
        Me.txtSubject.TabIndex = 141
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 140
        Me.Label2.Text = "Subject for HTML Emails"
        '
        'pbDayOfEnd_Promo
        '
        Me.pbDayOfEnd_Promo.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbDayOfEnd_Promo.Location = New System.Drawing.Point(384, 95)
        Me.pbDayOfEnd_Promo.Name = "pbDayOfEnd_Promo"
        Me.pbDayOfEnd_Promo.Size = New System.Drawing.Size(25, 24)
        Me.pbDayOfEnd_Promo.TabIndex = 138
        Me.pbDayOfEnd_Promo.TabStop = False
        '
        'txtDayOfEnd_Promo
        '
        Me.txtDayOfEnd_Promo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDayOfEnd_Promo.Location = New System.Drawing.Point(288, 95)
        Me.txtDayOfEnd_Promo.Name = "txtDayOfEnd_Promo"
        Me.txtDayOfEnd_Promo.Size = New System.Drawing.Size(96, 22)
        Me.txtDayOfEnd_Promo.TabIndex = 137
        '
        'cboLetterType
        '
        Me.cboLetterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLetterType.Location = New System.Drawing.Point(160, 32)
        Me.cboLetterType.Name = "cboLetterType"
        Me.cboLetterType.Size = New System.Drawing.Size(176, 22)
        Me.cboLetterType.TabIndex = 136
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Select Letter Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSearchBy_Promo
        '
        Me.cboSearchBy_Promo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchBy_Promo.Items.AddRange(New Object() {"Arrival Date", "Date Made", "Departure Date"})
        Me.cboSearchBy_Promo.Location = New System.Drawing.Point(160, 63)
        Me.cboSearchBy_Promo.Name = "cboSearchBy_Promo"
        Me.cboSearchBy_Promo.Size = New System.Drawing.Size(176, 22)
        Me.cboSearchBy_Promo.TabIndex = 132
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(65, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "Search By"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbDayOf_Promo
        '
        Me.pbDayOf_Promo.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbDayOf_Promo.Location = New System.Drawing.Point(256, 95)
        Me.pbDayOf_Promo.Name = "pbDayOf_Promo"
        Me.pbDayOf_Promo.Size = New System.Drawing.Size(25, 24)
        Me.pbDayOf_Promo.TabIndex = 130
        Me.pbDayOf_Promo.TabStop = False
        '
        'txtDayOf_Promo
        '
        Me.txtDayOf_Promo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDayOf_Promo.Location = New System.Drawing.Point(160, 95)
        Me.txtDayOf_Promo.Name = "txtDayOf_Promo"
        Me.txtDayOf_Promo.Size = New System.Drawing.Size(96, 22)
        Me.txtDayOf_Promo.TabIndex = 129
        '
        'lblSearchBy_Promo
        '
        Me.lblSearchBy_Promo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchBy_Promo.Location = New System.Drawing.Point(20, 99)
        Me.lblSearchBy_Promo.Name = "lblSearchBy_Promo"
        Me.lblSearchBy_Promo.Size = New System.Drawing.Size(128, 16)
        Me.lblSearchBy_Promo.TabIndex = 128
        Me.lblSearchBy_Promo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbCancel_Promo
        '
        Me.pbCancel_Promo.Image = CType(resources.GetObject("pbCancel_Promo.Image"), System.Drawing.Image)
        Me.pbCancel_Promo.Location = New System.Drawing.Point(264, 288)
        Me.pbCancel_Promo.Name = "pbCancel_Promo"
        Me.pbCancel_Promo.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel_Promo.TabIndex = 127
        Me.pbCancel_Promo.TabStop = False
        '
        'pbPrint_Promo
        '
        Me.pbPrint_Promo.Image = CType(resources.GetObject("pbPrint_Promo.Image"), System.Drawing.Image)
        Me.pbPrint_Promo.Location = New System.Drawing.Point(104, 288)
        Me.pbPrint_Promo.Name = "pbPrint_Promo"
        Me.pbPrint_Promo.Size = New System.Drawing.Size(90, 48)
        Me.pbPrint_Promo.TabIndex = 122
        Me.pbPrint_Promo.TabStop = False
        '
        'grpPromoSendOpt
        '
        Me.grpPromoSendOpt.Controls.Add(Me.rdoMailEmail)
        Me.grpPromoSendOpt.Controls.Add(Me.rdoEmail)
        Me.grpPromoSendOpt.Controls.Add(Me.rdoMail)
        Me.grpPromoSendOpt.Location = New System.Drawing.Point(24, 157)
        Me.grpPromoSendOpt.Name = "grpPromoSendOpt"
        Me.grpPromoSendOpt.Size = New System.Drawing.Size(400, 64)
        Me.grpPromoSendOpt.TabIndex = 134
        Me.grpPromoSendOpt.TabStop = False
        Me.grpPromoSendOpt.Text = "Delivery  Options"
        '
        'rdoMailEmail
        '
        Me.rdoMailEmail.Location = New System.Drawing.Point(264, 22)
        Me.rdoMailEmail.Name = "rdoMailEmail"
        Me.rdoMailEmail.Size = New System.Drawing.Size(122, 32)
        Me.rdoMailEmail.TabIndex = 2
        Me.rdoMailEmail.Text = "Mail / Email"
        '
        'rdoEmail
        '
        Me.rdoEmail.Location = New System.Drawing.Point(142, 22)
        Me.rdoEmail.Name = "rdoEmail"
        Me.rdoEmail.Size = New System.Drawing.Size(122, 32)
        Me.rdoEmail.TabIndex = 1
        Me.rdoEmail.Text = "Email Only"
        '
        'rdoMail
        '
        Me.rdoMail.Checked = True
        Me.rdoMail.Location = New System.Drawing.Point(20, 22)
        Me.rdoMail.Name = "rdoMail"
        Me.rdoMail.Size = New System.Drawing.Size(122, 32)
        Me.rdoMail.TabIndex = 0
        Me.rdoMail.TabStop = True
        Me.rdoMail.Text = "Mail Only"
        '
        'chkOptIn
        '
        Me.chkOptIn.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOptIn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOptIn.Location = New System.Drawing.Point(160, 128)
        Me.chkOptIn.Name = "chkOptIn"
        Me.chkOptIn.Size = New System.Drawing.Size(262, 21)
        Me.chkOptIn.TabIndex = 139
        Me.chkOptIn.Text = "Include Opt_In Guests Only"
        Me.chkOptIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOptIn.Visible = False
        '
        'Cal1_Promo
        '
        Me.Cal1_Promo.Enabled = False
        Me.Cal1_Promo.Location = New System.Drawing.Point(192, 152)
        Me.Cal1_Promo.Name = "Cal1_Promo"
        Me.Cal1_Promo.TabIndex = 126
        Me.Cal1_Promo.Visible = False
        '
        'frmFroPromoLtr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(466, 370)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpPromoLet)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroPromoLtr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpPromoLet.ResumeLayout(False)
        Me.grpPromoLet.PerformLayout()
        CType(Me.pbDayOfEnd_Promo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDayOf_Promo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel_Promo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint_Promo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPromoSendOpt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
