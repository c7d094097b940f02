Partial Class frmSAMGuestP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMGuestP))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdIncentive = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkOptIn = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.chkDoNotMail = New System.Windows.Forms.CheckBox
        Me.cboConfPref = New System.Windows.Forms.ComboBox
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.cboGuestType = New System.Windows.Forms.ComboBox
        Me.cboTaxStatus = New System.Windows.Forms.ComboBox
        Me.cboReferral = New System.Windows.Forms.ComboBox
        Me.cboReason4Stay = New System.Windows.Forms.ComboBox
        Me.cboMarketSegment = New System.Windows.Forms.ComboBox
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.cboMailing3 = New System.Windows.Forms.ComboBox
        Me.cboMailing4 = New System.Windows.Forms.ComboBox
        Me.cboMailing2 = New System.Windows.Forms.ComboBox
        Me.cboMailing1 = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtTotalADR = New System.Windows.Forms.TextBox
        Me.txtTotalRoomRev = New System.Windows.Forms.TextBox
        Me.txtTotalRoomNights = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox
        Me.txtAccNum = New System.Windows.Forms.TextBox
        Me.btnView = New System.Windows.Forms.Button
        Me.txtDriversLicenseState = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtDriversLicense = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtFranchiseNumber = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cboAccNum = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pbCalEnd = New System.Windows.Forms.PictureBox
        Me.pbCalStart = New System.Windows.Forms.PictureBox
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.txtFaxAreaCode = New System.Windows.Forms.TextBox
        Me.txtAreaCode = New System.Windows.Forms.TextBox
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtIncentive = New System.Windows.Forms.TextBox
        Me.pbLookup = New System.Windows.Forms.PictureBox
        Me.pbNew_Delete = New System.Windows.Forms.PictureBox
        Me.txtFaxExt = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtPhoneExt = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtBday = New System.Windows.Forms.TextBox
        Me.txtEffectiveDate = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtExpiration = New System.Windows.Forms.TextBox
        Me.txtAccountNumber = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtAddr2 = New System.Windows.Forms.TextBox
        Me.txtAddr1 = New System.Windows.Forms.TextBox
        Me.txtGuestLName = New System.Windows.Forms.TextBox
        Me.txtGuestFName = New System.Windows.Forms.TextBox
        Me.cboPayment = New System.Windows.Forms.ComboBox
        Me.cboGuestIncentive = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.Cal1 = New System.Windows.Forms.MonthCalendar
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtNightsUsed = New System.Windows.Forms.TextBox
        Me.txtNightsEarned = New System.Windows.Forms.TextBox
        Me.txtIncentiveADR = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtIncentiveRoomRev = New System.Windows.Forms.TextBox
        Me.txtIncentiveRoomNights = New System.Windows.Forms.TextBox
        Me.txtIncentiveDate = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.pbSave = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.lblProfileType = New System.Windows.Forms.Label
        Me.txtTaxNumber = New System.Windows.Forms.TextBox
        Me.lblTaxNumber = New System.Windows.Forms.Label
        Me.btnGDPRDelete = New System.Windows.Forms.Button
        Me.btnGDPRExport = New System.Windows.Forms.Button
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdIncentive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNew_Delete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdIncentive)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(460, 270)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(454, 274)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "INCENTIVE REDEMPTION DETAIL"
        '
        'grdIncentive
        '
        Me.grdIncentive.AllowAddNew = True
        Me.grdIncentive.AllowDelete = True
        Me.grdIncentive.BackColor = System.Drawing.Color.White
        Me.grdIncentive.CaptionHeight = 17
        Me.grdIncentive.EditDropDown = False
        Me.grdIncentive.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdIncentive.Images.Add(CType(resources.GetObject("grdIncentive.Images"), System.Drawing.Image))
        Me.grdIncentive.Location = New System.Drawing.Point(18, 39)
        Me.grdIncentive.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdIncentive.Name = "grdIncentive"
        Me.grdIncentive.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdIncentive.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdIncentive.PreviewInfo.ZoomFactor = 75
        Me.grdIncentive.PrintInfo.PageSettings = CType(resources.GetObject("grdIncentive.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdIncentive.PropBag = resources.GetString("grdIncentive.PropBag")
        Me.grdIncentive.RowHeight = 15
        Me.grdIncentive.Size = New System.Drawing.Size(420, 219)
        Me.grdIncentive.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdIncentive.TabIndex = 51
        Me.grdIncentive.TabStop = False
        Me.grdIncentive.Text = "C1TrueDBGrid1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkOptIn)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.chkDoNotMail)
        Me.GroupBox3.Controls.Add(Me.cboConfPref)
        Me.GroupBox3.Controls.Add(Me.cboSource)
        Me.GroupBox3.Controls.Add(Me.cboGuestType)
        Me.GroupBox3.Controls.Add(Me.cboTaxStatus)
        Me.GroupBox3.Controls.Add(Me.cboReferral)
        Me.GroupBox3.Controls.Add(Me.cboReason4Stay)
        Me.GroupBox3.Controls.Add(Me.cboMarketSegment)
        Me.GroupBox3.Controls.Add(Me.txtComments)
        Me.GroupBox3.Controls.Add(Me.cboMailing3)
        Me.GroupBox3.Controls.Add(Me.cboMailing4)
        Me.GroupBox3.Controls.Add(Me.cboMailing2)
        Me.GroupBox3.Controls.Add(Me.cboMailing1)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 337)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(462, 207)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "MARKET INFORMATION"
        '
        'chkOptIn
        '
        Me.chkOptIn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOptIn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOptIn.Location = New System.Drawing.Point(152, 120)
        Me.chkOptIn.Name = "chkOptIn"
        Me.chkOptIn.Size = New System.Drawing.Size(72, 24)
        Me.chkOptIn.TabIndex = 37
        Me.chkOptIn.Text = "OPT IN"
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(232, 124)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 19)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "CONFIRM PREF"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDoNotMail
        '
        Me.chkDoNotMail.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDoNotMail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotMail.Location = New System.Drawing.Point(8, 120)
        Me.chkDoNotMail.Name = "chkDoNotMail"
        Me.chkDoNotMail.Size = New System.Drawing.Size(135, 24)
        Me.chkDoNotMail.TabIndex = 36
        Me.chkDoNotMail.Text = "DO NOT MAIL"
        '
        'cboConfPref
        '
        Me.cboConfPref.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConfPref.ItemHeight = 16
        Me.cboConfPref.Location = New System.Drawing.Point(328, 120)
        Me.cboConfPref.Name = "cboConfPref"
        Me.cboConfPref.Size = New System.Drawing.Size(128, 24)
        Me.cboConfPref.TabIndex = 39
        Me.cboConfPref.Tag = "ConfirmationPref"
        '
        'cboSource
        '
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.Location = New System.Drawing.Point(336, 72)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(120, 21)
        Me.cboSource.TabIndex = 31
        '
        'cboGuestType
        '
        Me.cboGuestType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGuestType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGuestType.Location = New System.Drawing.Point(336, 48)
        Me.cboGuestType.Name = "cboGuestType"
        Me.cboGuestType.Size = New System.Drawing.Size(120, 21)
        Me.cboGuestType.TabIndex = 29
        '
        'cboTaxStatus
        '
        Me.cboTaxStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxStatus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTaxStatus.Location = New System.Drawing.Point(336, 24)
        Me.cboTaxStatus.Name = "cboTaxStatus"
        Me.cboTaxStatus.Size = New System.Drawing.Size(120, 21)
        Me.cboTaxStatus.TabIndex = 27
        '
        'cboReferral
        '
        Me.cboReferral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReferral.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReferral.Location = New System.Drawing.Point(128, 24)
        Me.cboReferral.Name = "cboReferral"
        Me.cboReferral.Size = New System.Drawing.Size(104, 21)
        Me.cboReferral.TabIndex = 26
        '
        'cboReason4Stay
        '
        Me.cboReason4Stay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReason4Stay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReason4Stay.Location = New System.Drawing.Point(128, 48)
        Me.cboReason4Stay.Name = "cboReason4Stay"
        Me.cboReason4Stay.Size = New System.Drawing.Size(104, 21)
        Me.cboReason4Stay.TabIndex = 28
        '
        'cboMarketSegment
        '
        Me.cboMarketSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarketSegment.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarketSegment.Location = New System.Drawing.Point(128, 72)
        Me.cboMarketSegment.Name = "cboMarketSegment"
        Me.cboMarketSegment.Size = New System.Drawing.Size(104, 21)
        Me.cboMarketSegment.TabIndex = 30
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(96, 152)
        Me.txtComments.MaxLength = 100
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(360, 48)
        Me.txtComments.TabIndex = 41
        '
        'cboMailing3
        '
        Me.cboMailing3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMailing3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailing3.Location = New System.Drawing.Point(290, 97)
        Me.cboMailing3.Name = "cboMailing3"
        Me.cboMailing3.Size = New System.Drawing.Size(78, 21)
        Me.cboMailing3.TabIndex = 34
        '
        'cboMailing4
        '
        Me.cboMailing4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMailing4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailing4.Location = New System.Drawing.Point(371, 97)
        Me.cboMailing4.Name = "cboMailing4"
        Me.cboMailing4.Size = New System.Drawing.Size(85, 21)
        Me.cboMailing4.TabIndex = 35
        '
        'cboMailing2
        '
        Me.cboMailing2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMailing2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailing2.Location = New System.Drawing.Point(209, 97)
        Me.cboMailing2.Name = "cboMailing2"
        Me.cboMailing2.Size = New System.Drawing.Size(78, 21)
        Me.cboMailing2.TabIndex = 33
        '
        'cboMailing1
        '
        Me.cboMailing1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMailing1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailing1.Location = New System.Drawing.Point(128, 97)
        Me.cboMailing1.Name = "cboMailing1"
        Me.cboMailing1.Size = New System.Drawing.Size(78, 21)
        Me.cboMailing1.TabIndex = 32
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(8, 97)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(120, 19)
        Me.Label41.TabIndex = 28
        Me.Label41.Text = "MAILING LIST CAT"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(11, 152)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(85, 19)
        Me.Label43.TabIndex = 40
        Me.Label43.Text = "COMMENTS"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(232, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(104, 19)
        Me.Label42.TabIndex = 27
        Me.Label42.Text = "GUEST TYPE"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(232, 27)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(104, 19)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "TAX STATUS"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(232, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 19)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "COMPANY CODE"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(8, 24)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(120, 19)
        Me.Label39.TabIndex = 30
        Me.Label39.Text = "REFERRAL METHOD"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 48)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(120, 19)
        Me.Label40.TabIndex = 29
        Me.Label40.Text = "REASON FOR STAY"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(112, 19)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "MARKET SEGMENT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTotalADR)
        Me.GroupBox2.Controls.Add(Me.txtTotalRoomRev)
        Me.GroupBox2.Controls.Add(Me.txtTotalRoomNights)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(460, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(454, 114)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "OVERALL TOTALS"
        '
        'txtTotalADR
        '
        Me.txtTotalADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalADR.Location = New System.Drawing.Point(233, 66)
        Me.txtTotalADR.Name = "txtTotalADR"
        Me.txtTotalADR.ReadOnly = True
        Me.txtTotalADR.Size = New System.Drawing.Size(142, 21)
        Me.txtTotalADR.TabIndex = 44
        '
        'txtTotalRoomRev
        '
        Me.txtTotalRoomRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalRoomRev.Location = New System.Drawing.Point(233, 46)
        Me.txtTotalRoomRev.Name = "txtTotalRoomRev"
        Me.txtTotalRoomRev.ReadOnly = True
        Me.txtTotalRoomRev.Size = New System.Drawing.Size(142, 21)
        Me.txtTotalRoomRev.TabIndex = 43
        '
        'txtTotalRoomNights
        '
        Me.txtTotalRoomNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalRoomNights.Location = New System.Drawing.Point(233, 26)
        Me.txtTotalRoomNights.Name = "txtTotalRoomNights"
        Me.txtTotalRoomNights.ReadOnly = True
        Me.txtTotalRoomNights.Size = New System.Drawing.Size(80, 21)
        Me.txtTotalRoomNights.TabIndex = 42
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(22, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(168, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "ADR"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(22, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(168, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "TOTAL ROOM REV"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(22, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(168, 13)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "TOTAL RM NIGHTS"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox1.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox1.Controls.Add(Me.txtAccNum)
        Me.GroupBox1.Controls.Add(Me.btnView)
        Me.GroupBox1.Controls.Add(Me.txtDriversLicenseState)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtDriversLicense)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtFranchiseNumber)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cboAccNum)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.pbCalEnd)
        Me.GroupBox1.Controls.Add(Me.pbCalStart)
        Me.GroupBox1.Controls.Add(Me.txtCountryCode)
        Me.GroupBox1.Controls.Add(Me.txtFaxAreaCode)
        Me.GroupBox1.Controls.Add(Me.txtAreaCode)
        Me.GroupBox1.Controls.Add(Me.cboCountry)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtIncentive)
        Me.GroupBox1.Controls.Add(Me.pbLookup)
        Me.GroupBox1.Controls.Add(Me.pbNew_Delete)
        Me.GroupBox1.Controls.Add(Me.txtFaxExt)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtPhoneExt)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.txtBday)
        Me.GroupBox1.Controls.Add(Me.txtEffectiveDate)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.txtFax)
        Me.GroupBox1.Controls.Add(Me.txtPhone)
        Me.GroupBox1.Controls.Add(Me.txtExpiration)
        Me.GroupBox1.Controls.Add(Me.txtAccountNumber)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtEmail)
        Me.GroupBox1.Controls.Add(Me.txtZip)
        Me.GroupBox1.Controls.Add(Me.txtAddr2)
        Me.GroupBox1.Controls.Add(Me.txtAddr1)
        Me.GroupBox1.Controls.Add(Me.txtGuestLName)
        Me.GroupBox1.Controls.Add(Me.txtGuestFName)
        Me.GroupBox1.Controls.Add(Me.cboPayment)
        Me.GroupBox1.Controls.Add(Me.cboGuestIncentive)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(462, 344)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GUEST INFORMATION"
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(85, 180)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(64, 24)
        Me.cboPhoneType1.TabIndex = 62
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(85, 204)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(64, 24)
        Me.cboPhoneType2.TabIndex = 63
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'txtAccNum
        '
        Me.txtAccNum.Enabled = False
        Me.txtAccNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccNum.Location = New System.Drawing.Point(154, 264)
        Me.txtAccNum.MaxLength = 20
        Me.txtAccNum.Name = "txtAccNum"
        Me.txtAccNum.Size = New System.Drawing.Size(164, 21)
        Me.txtAccNum.TabIndex = 61
        Me.txtAccNum.Visible = False
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnView.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnView.ForeColor = System.Drawing.Color.Transparent
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnView.Location = New System.Drawing.Point(93, 264)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(59, 20)
        Me.btnView.TabIndex = 60
        Me.btnView.TabStop = False
        Me.btnView.Visible = False
        '
        'txtDriversLicenseState
        '
        Me.txtDriversLicenseState.Enabled = False
        Me.txtDriversLicenseState.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDriversLicenseState.Location = New System.Drawing.Point(356, 310)
        Me.txtDriversLicenseState.MaxLength = 2
        Me.txtDriversLicenseState.Name = "txtDriversLicenseState"
        Me.txtDriversLicenseState.Size = New System.Drawing.Size(72, 21)
        Me.txtDriversLicenseState.TabIndex = 25
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(307, 313)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 19)
        Me.Label22.TabIndex = 59
        Me.Label22.Text = "DL ST"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDriversLicense
        '
        Me.txtDriversLicense.Enabled = False
        Me.txtDriversLicense.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDriversLicense.Location = New System.Drawing.Point(189, 311)
        Me.txtDriversLicense.MaxLength = 24
        Me.txtDriversLicense.Name = "txtDriversLicense"
        Me.txtDriversLicense.Size = New System.Drawing.Size(106, 21)
        Me.txtDriversLicense.TabIndex = 24
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 311)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(179, 19)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "DRIVERS LICENSE #"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFranchiseNumber
        '
        Me.txtFranchiseNumber.Enabled = False
        Me.txtFranchiseNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFranchiseNumber.Location = New System.Drawing.Point(189, 289)
        Me.txtFranchiseNumber.MaxLength = 20
        Me.txtFranchiseNumber.Name = "txtFranchiseNumber"
        Me.txtFranchiseNumber.Size = New System.Drawing.Size(239, 21)
        Me.txtFranchiseNumber.TabIndex = 23
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 289)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(175, 19)
        Me.Label19.TabIndex = 53
        Me.Label19.Text = "FRANCHISE MEMBER"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboAccNum
        '
        Me.cboAccNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccNum.Enabled = False
        Me.cboAccNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccNum.Location = New System.Drawing.Point(269, 244)
        Me.cboAccNum.Name = "cboAccNum"
        Me.cboAccNum.Size = New System.Drawing.Size(159, 21)
        Me.cboAccNum.TabIndex = 20
        Me.cboAccNum.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.PictureBox1.Location = New System.Drawing.Point(429, 264)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 22)
        Me.PictureBox1.TabIndex = 50
        Me.PictureBox1.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalEnd.Location = New System.Drawing.Point(431, 59)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 49
        Me.pbCalEnd.TabStop = False
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalStart.Location = New System.Drawing.Point(431, 39)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 47
        Me.pbCalStart.TabStop = False
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.Location = New System.Drawing.Point(153, 181)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(41, 21)
        Me.txtCountryCode.TabIndex = 11
        Me.txtCountryCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFaxAreaCode
        '
        Me.txtFaxAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxAreaCode.Location = New System.Drawing.Point(201, 202)
        Me.txtFaxAreaCode.MaxLength = 4
        Me.txtFaxAreaCode.Name = "txtFaxAreaCode"
        Me.txtFaxAreaCode.Size = New System.Drawing.Size(41, 21)
        Me.txtFaxAreaCode.TabIndex = 15
        Me.txtFaxAreaCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaCode.Location = New System.Drawing.Point(201, 181)
        Me.txtAreaCode.MaxLength = 4
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(41, 21)
        Me.txtAreaCode.TabIndex = 12
        Me.txtAreaCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.Location = New System.Drawing.Point(153, 160)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(192, 21)
        Me.cboCountry.TabIndex = 10
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 159)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(132, 19)
        Me.Label20.TabIndex = 38
        Me.Label20.Text = "COUNTRY"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIncentive
        '
        Me.txtIncentive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentive.Location = New System.Drawing.Point(146, 19)
        Me.txtIncentive.MaxLength = 20
        Me.txtIncentive.Name = "txtIncentive"
        Me.txtIncentive.Size = New System.Drawing.Size(116, 21)
        Me.txtIncentive.TabIndex = 0
        '
        'pbLookup
        '
        Me.pbLookup.Image = CType(resources.GetObject("pbLookup.Image"), System.Drawing.Image)
        Me.pbLookup.Location = New System.Drawing.Point(387, 12)
        Me.pbLookup.Name = "pbLookup"
        Me.pbLookup.Size = New System.Drawing.Size(66, 25)
        Me.pbLookup.TabIndex = 37
        Me.pbLookup.TabStop = False
        '
        'pbNew_Delete
        '
        Me.pbNew_Delete.Image = CType(resources.GetObject("pbNew_Delete.Image"), System.Drawing.Image)
        Me.pbNew_Delete.Location = New System.Drawing.Point(277, 12)
        Me.pbNew_Delete.Name = "pbNew_Delete"
        Me.pbNew_Delete.Size = New System.Drawing.Size(84, 27)
        Me.pbNew_Delete.TabIndex = 36
        Me.pbNew_Delete.TabStop = False
        '
        'txtFaxExt
        '
        Me.txtFaxExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxExt.Location = New System.Drawing.Point(386, 202)
        Me.txtFaxExt.MaxLength = 5
        Me.txtFaxExt.Name = "txtFaxExt"
        Me.txtFaxExt.Size = New System.Drawing.Size(41, 21)
        Me.txtFaxExt.TabIndex = 17
        Me.txtFaxExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(350, 204)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(30, 19)
        Me.Label27.TabIndex = 34
        Me.Label27.Text = "EXT"
        '
        'txtPhoneExt
        '
        Me.txtPhoneExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneExt.Location = New System.Drawing.Point(386, 181)
        Me.txtPhoneExt.MaxLength = 5
        Me.txtPhoneExt.Name = "txtPhoneExt"
        Me.txtPhoneExt.Size = New System.Drawing.Size(41, 21)
        Me.txtPhoneExt.TabIndex = 14
        Me.txtPhoneExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(350, 183)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(30, 19)
        Me.Label26.TabIndex = 32
        Me.Label26.Text = "EXT"
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(146, 120)
        Me.txtCity.MaxLength = 40
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(282, 21)
        Me.txtCity.TabIndex = 8
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(273, 42)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(68, 19)
        Me.Label37.TabIndex = 30
        Me.Label37.Text = "EFF DATE"
        '
        'txtBday
        '
        Me.txtBday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBday.Location = New System.Drawing.Point(348, 60)
        Me.txtBday.Name = "txtBday"
        Me.txtBday.Size = New System.Drawing.Size(80, 21)
        Me.txtBday.TabIndex = 4
        '
        'txtEffectiveDate
        '
        Me.txtEffectiveDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEffectiveDate.Location = New System.Drawing.Point(348, 40)
        Me.txtEffectiveDate.Name = "txtEffectiveDate"
        Me.txtEffectiveDate.Size = New System.Drawing.Size(80, 21)
        Me.txtEffectiveDate.TabIndex = 3
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(262, 62)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(83, 16)
        Me.Label38.TabIndex = 27
        Me.Label38.Text = "BIRTHDAY"
        '
        'txtFax
        '
        Me.txtFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Location = New System.Drawing.Point(250, 202)
        Me.txtFax.MaxLength = 9
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(87, 21)
        Me.txtFax.TabIndex = 16
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(250, 181)
        Me.txtPhone.MaxLength = 9
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(87, 21)
        Me.txtPhone.TabIndex = 13
        '
        'txtExpiration
        '
        Me.txtExpiration.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpiration.Location = New System.Drawing.Point(363, 265)
        Me.txtExpiration.Name = "txtExpiration"
        Me.txtExpiration.Size = New System.Drawing.Size(64, 21)
        Me.txtExpiration.TabIndex = 22
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Enabled = False
        Me.txtAccountNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountNumber.Location = New System.Drawing.Point(153, 265)
        Me.txtAccountNumber.MaxLength = 20
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(164, 21)
        Me.txtAccountNumber.TabIndex = 21
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(319, 267)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(45, 19)
        Me.Label36.TabIndex = 22
        Me.Label36.Text = "EXP"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(8, 266)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 19)
        Me.Label35.TabIndex = 21
        Me.Label35.Text = "ACCOUNT #"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 99)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(132, 19)
        Me.Label33.TabIndex = 19
        Me.Label33.Text = "ADDRESS LINE2"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(8, 59)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(132, 19)
        Me.Label32.TabIndex = 18
        Me.Label32.Text = "GUEST FIRST NAME"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(153, 223)
        Me.txtEmail.MaxLength = 80
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(274, 21)
        Me.txtEmail.TabIndex = 18
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(307, 140)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(121, 21)
        Me.txtZip.TabIndex = 7
        '
        'txtAddr2
        '
        Me.txtAddr2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr2.Location = New System.Drawing.Point(146, 100)
        Me.txtAddr2.MaxLength = 40
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(282, 21)
        Me.txtAddr2.TabIndex = 6
        '
        'txtAddr1
        '
        Me.txtAddr1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr1.Location = New System.Drawing.Point(146, 80)
        Me.txtAddr1.MaxLength = 40
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(282, 21)
        Me.txtAddr1.TabIndex = 5
        '
        'txtGuestLName
        '
        Me.txtGuestLName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuestLName.Location = New System.Drawing.Point(146, 39)
        Me.txtGuestLName.MaxLength = 30
        Me.txtGuestLName.Name = "txtGuestLName"
        Me.txtGuestLName.Size = New System.Drawing.Size(116, 21)
        Me.txtGuestLName.TabIndex = 1
        '
        'txtGuestFName
        '
        Me.txtGuestFName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuestFName.Location = New System.Drawing.Point(146, 59)
        Me.txtGuestFName.MaxLength = 30
        Me.txtGuestFName.Name = "txtGuestFName"
        Me.txtGuestFName.Size = New System.Drawing.Size(116, 21)
        Me.txtGuestFName.TabIndex = 2
        '
        'cboPayment
        '
        Me.cboPayment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayment.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPayment.Location = New System.Drawing.Point(153, 244)
        Me.cboPayment.Name = "cboPayment"
        Me.cboPayment.Size = New System.Drawing.Size(110, 21)
        Me.cboPayment.TabIndex = 19
        '
        'cboGuestIncentive
        '
        Me.cboGuestIncentive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGuestIncentive.Location = New System.Drawing.Point(153, 20)
        Me.cboGuestIncentive.Name = "cboGuestIncentive"
        Me.cboGuestIncentive.Size = New System.Drawing.Size(0, 21)
        Me.cboGuestIncentive.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(209, 143)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 20)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "ZIP"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 245)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(132, 19)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "PAYMENT METHOD"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 225)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 19)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "EMAIL"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 19)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "STATE/PROV"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "CITY"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "ADDRESS LINE1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "GUEST LAST NAME"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "GUEST INCENTIVE #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(146, 140)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(57, 21)
        Me.txtState.TabIndex = 9
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(19, 517)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 48
        Me.Cal1.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtNightsUsed)
        Me.GroupBox5.Controls.Add(Me.txtNightsEarned)
        Me.GroupBox5.Controls.Add(Me.txtIncentiveADR)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.txtIncentiveRoomRev)
        Me.GroupBox5.Controls.Add(Me.txtIncentiveRoomNights)
        Me.GroupBox5.Controls.Add(Me.txtIncentiveDate)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(460, 109)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(454, 163)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "INCENTIVE YTD TOTALS"
        '
        'txtNightsUsed
        '
        Me.txtNightsUsed.Enabled = False
        Me.txtNightsUsed.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNightsUsed.Location = New System.Drawing.Point(277, 128)
        Me.txtNightsUsed.Name = "txtNightsUsed"
        Me.txtNightsUsed.ReadOnly = True
        Me.txtNightsUsed.Size = New System.Drawing.Size(83, 21)
        Me.txtNightsUsed.TabIndex = 50
        Me.txtNightsUsed.Visible = False
        '
        'txtNightsEarned
        '
        Me.txtNightsEarned.Enabled = False
        Me.txtNightsEarned.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNightsEarned.Location = New System.Drawing.Point(277, 108)
        Me.txtNightsEarned.Name = "txtNightsEarned"
        Me.txtNightsEarned.ReadOnly = True
        Me.txtNightsEarned.Size = New System.Drawing.Size(83, 21)
        Me.txtNightsEarned.TabIndex = 49
        Me.txtNightsEarned.Visible = False
        '
        'txtIncentiveADR
        '
        Me.txtIncentiveADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveADR.Location = New System.Drawing.Point(277, 88)
        Me.txtIncentiveADR.Name = "txtIncentiveADR"
        Me.txtIncentiveADR.ReadOnly = True
        Me.txtIncentiveADR.Size = New System.Drawing.Size(142, 21)
        Me.txtIncentiveADR.TabIndex = 48
        '
        'Label23
        '
        Me.Label23.Enabled = False
        Me.Label23.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(22, 131)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(220, 13)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "NIGHTS USED"
        Me.Label23.Visible = False
        '
        'Label24
        '
        Me.Label24.Enabled = False
        Me.Label24.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(22, 111)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(220, 13)
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "NIGHTS EARNED"
        Me.Label24.Visible = False
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(22, 91)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(220, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "ADR"
        '
        'txtIncentiveRoomRev
        '
        Me.txtIncentiveRoomRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveRoomRev.Location = New System.Drawing.Point(277, 68)
        Me.txtIncentiveRoomRev.Name = "txtIncentiveRoomRev"
        Me.txtIncentiveRoomRev.ReadOnly = True
        Me.txtIncentiveRoomRev.Size = New System.Drawing.Size(142, 21)
        Me.txtIncentiveRoomRev.TabIndex = 47
        '
        'txtIncentiveRoomNights
        '
        Me.txtIncentiveRoomNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveRoomNights.Location = New System.Drawing.Point(277, 48)
        Me.txtIncentiveRoomNights.Name = "txtIncentiveRoomNights"
        Me.txtIncentiveRoomNights.ReadOnly = True
        Me.txtIncentiveRoomNights.Size = New System.Drawing.Size(83, 21)
        Me.txtIncentiveRoomNights.TabIndex = 46
        '
        'txtIncentiveDate
        '
        Me.txtIncentiveDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveDate.Location = New System.Drawing.Point(277, 28)
        Me.txtIncentiveDate.Name = "txtIncentiveDate"
        Me.txtIncentiveDate.ReadOnly = True
        Me.txtIncentiveDate.Size = New System.Drawing.Size(142, 21)
        Me.txtIncentiveDate.TabIndex = 45
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(22, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(220, 13)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "ROOM REVENUE"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(22, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(220, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "# OF NIGHTS"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(22, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(220, 13)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "INCENTIVE YTD AS OF"
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(336, 557)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 42
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(488, 557)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 41
        Me.pbCancel.TabStop = False
        '
        'lblProfileType
        '
        Me.lblProfileType.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblProfileType.Location = New System.Drawing.Point(8, 547)
        Me.lblProfileType.Name = "lblProfileType"
        Me.lblProfileType.Size = New System.Drawing.Size(200, 19)
        Me.lblProfileType.TabIndex = 43
        Me.lblProfileType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.Enabled = False
        Me.txtTaxNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxNumber.Location = New System.Drawing.Point(757, 566)
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.Size = New System.Drawing.Size(141, 21)
        Me.txtTaxNumber.TabIndex = 51
        Me.txtTaxNumber.Visible = False
        '
        'lblTaxNumber
        '
        Me.lblTaxNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxNumber.Location = New System.Drawing.Point(667, 568)
        Me.lblTaxNumber.Name = "lblTaxNumber"
        Me.lblTaxNumber.Size = New System.Drawing.Size(84, 19)
        Me.lblTaxNumber.TabIndex = 42
        Me.lblTaxNumber.Text = "TAX NUMBER"
        Me.lblTaxNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGDPRDelete
        '
        Me.btnGDPRDelete.BackgroundImage = My.Resources.Resources.btn_form_bg_70x36
        Me.btnGDPRDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGDPRDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGDPRDelete.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnGDPRDelete.ForeColor = System.Drawing.Color.White
        Me.btnGDPRDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGDPRDelete.Location = New System.Drawing.Point(22, 580)
        Me.btnGDPRDelete.Name = "btnGDPRDelete"
        Me.btnGDPRDelete.Size = New System.Drawing.Size(72, 38)
        Me.btnGDPRDelete.TabIndex = 61
        Me.btnGDPRDelete.TabStop = False
        Me.btnGDPRDelete.Text = "GDPR Delete"
        Me.btnGDPRDelete.Visible = False
        '
        'btnGDPRExport
        '
        Me.btnGDPRExport.BackgroundImage = My.Resources.Resources.btn_form_bg_70x36
        Me.btnGDPRExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGDPRExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGDPRExport.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnGDPRExport.ForeColor = System.Drawing.Color.White
        Me.btnGDPRExport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGDPRExport.Location = New System.Drawing.Point(115, 580)
        Me.btnGDPRExport.Name = "btnGDPRExport"
        Me.btnGDPRExport.Size = New System.Drawing.Size(72, 38)
        Me.btnGDPRExport.TabIndex = 62
        Me.btnGDPRExport.TabStop = False
        Me.btnGDPRExport.Text = "GDPR Export"
        '
        'frmSAMGuestP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 625)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnGDPRExport)
        Me.Controls.Add(Me.btnGDPRDelete)
        Me.Controls.Add(Me.lblTaxNumber)
        Me.Controls.Add(Me.txtTaxNumber)
        Me.Controls.Add(Me.lblProfileType)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Cal1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSAMGuestP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdIncentive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNew_Delete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
