Partial Class frmSetProPar
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboDfltLang = New System.Windows.Forms.ComboBox()
        Me.cboTimeFormat = New System.Windows.Forms.ComboBox()
        Me.cboDateFormat = New System.Windows.Forms.ComboBox()
        Me.cboDateWeek = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbAllowNewCLFromFrontOffice = New System.Windows.Forms.CheckBox()
        Me.txtCheckoutTime = New BelroVan.Controls.DataColumnBox()
        Me.cboPaperSize = New System.Windows.Forms.ComboBox()
        Me.LblPaperSize = New System.Windows.Forms.Label()
        Me.cbPrintCompanyOnGuestForms = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtParamAuto = New BelroVan.Controls.DataColumnBox()
        Me.cboResAlterGrpAlloc = New System.Windows.Forms.ComboBox()
        Me.lblResAlterGrpAlloc = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtParamOrderRmDays = New BelroVan.Controls.DataColumnBox()
        Me.cboOrderRoomsByLeast = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtAllocDropDays = New BelroVan.Controls.DataColumnBox()
        Me.cboAllocDropCode = New System.Windows.Forms.ComboBox()
        Me.cboPostRmTax = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtParamLD = New BelroVan.Controls.DataColumnBox()
        Me.txtParamINTL = New BelroVan.Controls.DataColumnBox()
        Me.txtParamCancel = New BelroVan.Controls.DataColumnBox()
        Me.txtParamRooms = New BelroVan.Controls.DataColumnBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblAutoLoggOff = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkSupressFolioCodeClerk = New System.Windows.Forms.CheckBox()
        Me.lblSupressFolioCodeClerk = New System.Windows.Forms.Label()
        Me.txtReportsCurrencySymbol = New BelroVan.Controls.DataColumnBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboForecastComparisons = New System.Windows.Forms.ComboBox()
        Me.cboFinancialCurrencyCode = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboVarFmt = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cboSuppressMtdYtd = New System.Windows.Forms.ComboBox()
        Me.cboForfietCode = New System.Windows.Forms.ComboBox()
        Me.cboForfietType = New System.Windows.Forms.ComboBox()
        Me.txtForfietAmount = New BelroVan.Controls.DataColumnBox()
        Me.txtFinancial2nd = New BelroVan.Controls.DataColumnBox()
        Me.cboFinancialComparison = New System.Windows.Forms.ComboBox()
        Me.cboFinancialBudget = New System.Windows.Forms.ComboBox()
        Me.cboFinancialPeriods = New System.Windows.Forms.ComboBox()
        Me.cboFinancialCurrency = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblFinancialBudget = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.btnItalySetup = New System.Windows.Forms.Button()
        Me.cboModulesOwner = New System.Windows.Forms.ComboBox()
        Me.cboModulesRM = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtGuest1st = New BelroVan.Controls.DataColumnBox()
        Me.txtGuestFree = New BelroVan.Controls.DataColumnBox()
        Me.cboRedeemCode = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.cbSat = New System.Windows.Forms.CheckBox()
        Me.cbFri = New System.Windows.Forms.CheckBox()
        Me.cbThurs = New System.Windows.Forms.CheckBox()
        Me.cbWed = New System.Windows.Forms.CheckBox()
        Me.cbTues = New System.Windows.Forms.CheckBox()
        Me.cbMon = New System.Windows.Forms.CheckBox()
        Me.cbSun = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkEmailReq4DirectCheckIn = New System.Windows.Forms.CheckBox()
        Me.chkReqAddr2 = New System.Windows.Forms.CheckBox()
        Me.chkReqState = New System.Windows.Forms.CheckBox()
        Me.chkReqCity = New System.Windows.Forms.CheckBox()
        Me.chkReqPhone = New System.Windows.Forms.CheckBox()
        Me.chkReqZip = New System.Windows.Forms.CheckBox()
        Me.chkReqAddr1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.txtAutoUpgradeURL = New BelroVan.Controls.DataColumnBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtCorpRepURL = New BelroVan.Controls.DataColumnBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.chkCorpRepActive = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cboPurgeFinancialYears = New System.Windows.Forms.ComboBox()
        Me.cboPurgeReservationYears = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtDaysToPurgeDL = New BelroVan.Controls.DataColumnBox()
        Me.txtDaysToPurgeCC = New BelroVan.Controls.DataColumnBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtMCI_Cutoff = New BelroVan.Controls.DataColumnBox()
        Me.lblMCICutoff = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.GroupBox9.SuspendLayout
        Me.GroupBox10.SuspendLayout
        Me.GroupBox11.SuspendLayout
        Me.GroupBox7.SuspendLayout
        Me.SuspendLayout
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboDfltLang)
        Me.GroupBox1.Controls.Add(Me.cboTimeFormat)
        Me.GroupBox1.Controls.Add(Me.cboDateFormat)
        Me.GroupBox1.Controls.Add(Me.cboDateWeek)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 104)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "DATE AND TIME"
        '
        'cboDfltLang
        '
        Me.cboDfltLang.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboDfltLang.Location = New System.Drawing.Point(230, 24)
        Me.cboDfltLang.Name = "cboDfltLang"
        Me.cboDfltLang.Size = New System.Drawing.Size(134, 21)
        Me.cboDfltLang.TabIndex = 1
        Me.cboDfltLang.Text = "ComboBox1"
        '
        'cboTimeFormat
        '
        Me.cboTimeFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeFormat.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboTimeFormat.Location = New System.Drawing.Point(368, 24)
        Me.cboTimeFormat.Name = "cboTimeFormat"
        Me.cboTimeFormat.Size = New System.Drawing.Size(32, 21)
        Me.cboTimeFormat.TabIndex = 1
        Me.cboTimeFormat.Visible = false
        '
        'cboDateFormat
        '
        Me.cboDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateFormat.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboDateFormat.Location = New System.Drawing.Point(230, 48)
        Me.cboDateFormat.Name = "cboDateFormat"
        Me.cboDateFormat.Size = New System.Drawing.Size(134, 21)
        Me.cboDateFormat.TabIndex = 2
        '
        'cboDateWeek
        '
        Me.cboDateWeek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateWeek.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboDateWeek.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.cboDateWeek.Location = New System.Drawing.Point(230, 72)
        Me.cboDateWeek.Name = "cboDateWeek"
        Me.cboDateWeek.Size = New System.Drawing.Size(134, 21)
        Me.cboDateWeek.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(181, 21)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "WEEK STARTS ON"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(181, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "DATE FORMAT"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "DEFAULT SYSTEM LANGUAGE"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblMCICutoff)
        Me.GroupBox2.Controls.Add(Me.txtMCI_Cutoff)
        Me.GroupBox2.Controls.Add(Me.cbAllowNewCLFromFrontOffice)
        Me.GroupBox2.Controls.Add(Me.txtCheckoutTime)
        Me.GroupBox2.Controls.Add(Me.cboPaperSize)
        Me.GroupBox2.Controls.Add(Me.LblPaperSize)
        Me.GroupBox2.Controls.Add(Me.cbPrintCompanyOnGuestForms)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtParamAuto)
        Me.GroupBox2.Controls.Add(Me.cboResAlterGrpAlloc)
        Me.GroupBox2.Controls.Add(Me.lblResAlterGrpAlloc)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.txtParamOrderRmDays)
        Me.GroupBox2.Controls.Add(Me.cboOrderRoomsByLeast)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.txtAllocDropDays)
        Me.GroupBox2.Controls.Add(Me.cboAllocDropCode)
        Me.GroupBox2.Controls.Add(Me.cboPostRmTax)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtParamLD)
        Me.GroupBox2.Controls.Add(Me.txtParamINTL)
        Me.GroupBox2.Controls.Add(Me.txtParamCancel)
        Me.GroupBox2.Controls.Add(Me.txtParamRooms)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.LblAutoLoggOff)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(392, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 301)
        Me.GroupBox2.TabIndex = 500
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "PARAMETERS"
        '
        'cbAllowNewCLFromFrontOffice
        '
        Me.cbAllowNewCLFromFrontOffice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbAllowNewCLFromFrontOffice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cbAllowNewCLFromFrontOffice.Location = New System.Drawing.Point(27, 257)
        Me.cbAllowNewCLFromFrontOffice.Name = "cbAllowNewCLFromFrontOffice"
        Me.cbAllowNewCLFromFrontOffice.Size = New System.Drawing.Size(315, 21)
        Me.cbAllowNewCLFromFrontOffice.TabIndex = 528
        Me.cbAllowNewCLFromFrontOffice.Text = "ALLOW NEW CL FROM FRONT OFFICE"
        '
        'txtCheckoutTime
        '
        Me.txtCheckoutTime.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtCheckoutTime.DataType = BelroVan.Controls.DataColumnBox.DataTypes.datetime
        Me.txtCheckoutTime.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtCheckoutTime.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Time
        Me.txtCheckoutTime.Location = New System.Drawing.Point(327, 192)
        Me.txtCheckoutTime.Name = "txtCheckoutTime"
        Me.txtCheckoutTime.Size = New System.Drawing.Size(83, 21)
        Me.txtCheckoutTime.TabIndex = 523
        Me.txtCheckoutTime.Value = ""
        '
        'cboPaperSize
        '
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSize.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPaperSize.Location = New System.Drawing.Point(324, 236)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(84, 21)
        Me.cboPaperSize.TabIndex = 527
        '
        'LblPaperSize
        '
        Me.LblPaperSize.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblPaperSize.Location = New System.Drawing.Point(27, 235)
        Me.LblPaperSize.Name = "LblPaperSize"
        Me.LblPaperSize.Size = New System.Drawing.Size(269, 21)
        Me.LblPaperSize.TabIndex = 526
        Me.LblPaperSize.Text = "PAPER SIZE"
        Me.LblPaperSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbPrintCompanyOnGuestForms
        '
        Me.cbPrintCompanyOnGuestForms.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbPrintCompanyOnGuestForms.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cbPrintCompanyOnGuestForms.Location = New System.Drawing.Point(27, 213)
        Me.cbPrintCompanyOnGuestForms.Name = "cbPrintCompanyOnGuestForms"
        Me.cbPrintCompanyOnGuestForms.Size = New System.Drawing.Size(315, 21)
        Me.cbPrintCompanyOnGuestForms.TabIndex = 525
        Me.cbPrintCompanyOnGuestForms.Text = "PRINT COMPANY ON GUEST FORMS"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label16.Location = New System.Drawing.Point(27, 191)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(170, 21)
        Me.Label16.TabIndex = 522
        Me.Label16.Text = "MAXIMUM LATE C/O TIME"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtParamAuto
        '
        Me.txtParamAuto.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.YES
        Me.txtParamAuto.DataType = BelroVan.Controls.DataColumnBox.DataTypes.int
        Me.txtParamAuto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtParamAuto.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtParamAuto.Location = New System.Drawing.Point(327, 170)
        Me.txtParamAuto.MaxLength = 3
        Me.txtParamAuto.Name = "txtParamAuto"
        Me.txtParamAuto.Size = New System.Drawing.Size(47, 21)
        Me.txtParamAuto.TabIndex = 521
        Me.txtParamAuto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParamAuto.Value = ""
        '
        'cboResAlterGrpAlloc
        '
        Me.cboResAlterGrpAlloc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResAlterGrpAlloc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboResAlterGrpAlloc.Items.AddRange(New Object() {"No", "Yes"})
        Me.cboResAlterGrpAlloc.Location = New System.Drawing.Point(327, 148)
        Me.cboResAlterGrpAlloc.Name = "cboResAlterGrpAlloc"
        Me.cboResAlterGrpAlloc.Size = New System.Drawing.Size(84, 21)
        Me.cboResAlterGrpAlloc.TabIndex = 518
        '
        'lblResAlterGrpAlloc
        '
        Me.lblResAlterGrpAlloc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblResAlterGrpAlloc.Location = New System.Drawing.Point(27, 147)
        Me.lblResAlterGrpAlloc.Name = "lblResAlterGrpAlloc"
        Me.lblResAlterGrpAlloc.Size = New System.Drawing.Size(269, 21)
        Me.lblResAlterGrpAlloc.TabIndex = 517
        Me.lblResAlterGrpAlloc.Text = "RES TO ALTER GROUP ALLOCATIONS"
        Me.lblResAlterGrpAlloc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label31.Location = New System.Drawing.Point(415, 149)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(38, 12)
        Me.Label31.TabIndex = 519
        Me.Label31.Text = "DAYS"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtParamOrderRmDays
        '
        Me.txtParamOrderRmDays.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtParamOrderRmDays.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtParamOrderRmDays.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtParamOrderRmDays.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtParamOrderRmDays.Location = New System.Drawing.Point(448, 126)
        Me.txtParamOrderRmDays.Name = "txtParamOrderRmDays"
        Me.txtParamOrderRmDays.Size = New System.Drawing.Size(56, 21)
        Me.txtParamOrderRmDays.TabIndex = 516
        Me.txtParamOrderRmDays.Value = ""
        '
        'cboOrderRoomsByLeast
        '
        Me.cboOrderRoomsByLeast.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderRoomsByLeast.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboOrderRoomsByLeast.Items.AddRange(New Object() {"Off", "On"})
        Me.cboOrderRoomsByLeast.Location = New System.Drawing.Point(327, 126)
        Me.cboOrderRoomsByLeast.Name = "cboOrderRoomsByLeast"
        Me.cboOrderRoomsByLeast.Size = New System.Drawing.Size(84, 21)
        Me.cboOrderRoomsByLeast.TabIndex = 515
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label29.Location = New System.Drawing.Point(24, 125)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(269, 21)
        Me.Label29.TabIndex = 514
        Me.Label29.Text = "ORDER ROOM BY LEAST USED"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAllocDropDays
        '
        Me.txtAllocDropDays.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtAllocDropDays.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtAllocDropDays.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtAllocDropDays.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtAllocDropDays.Location = New System.Drawing.Point(472, 104)
        Me.txtAllocDropDays.Name = "txtAllocDropDays"
        Me.txtAllocDropDays.Size = New System.Drawing.Size(32, 21)
        Me.txtAllocDropDays.TabIndex = 513
        Me.txtAllocDropDays.Value = ""
        '
        'cboAllocDropCode
        '
        Me.cboAllocDropCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllocDropCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboAllocDropCode.Items.AddRange(New Object() {"Days before Arrival", "Arrival Date", "Departure Date", "Days from Audit Date"})
        Me.cboAllocDropCode.Location = New System.Drawing.Point(327, 104)
        Me.cboAllocDropCode.Name = "cboAllocDropCode"
        Me.cboAllocDropCode.Size = New System.Drawing.Size(148, 21)
        Me.cboAllocDropCode.TabIndex = 512
        '
        'cboPostRmTax
        '
        Me.cboPostRmTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPostRmTax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPostRmTax.Items.AddRange(New Object() {"Off", "On"})
        Me.cboPostRmTax.Location = New System.Drawing.Point(327, 82)
        Me.cboPostRmTax.Name = "cboPostRmTax"
        Me.cboPostRmTax.Size = New System.Drawing.Size(84, 21)
        Me.cboPostRmTax.TabIndex = 510
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label28.Location = New System.Drawing.Point(24, 81)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(269, 21)
        Me.Label28.TabIndex = 509
        Me.Label28.Text = "POST RM && TAX ON CHECKIN"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.Location = New System.Drawing.Point(412, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(8, 19)
        Me.Label7.TabIndex = 507
        Me.Label7.Text = "/"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label15.Location = New System.Drawing.Point(422, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "DAYS"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label8.Location = New System.Drawing.Point(24, 103)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(269, 21)
        Me.Label8.TabIndex = 511
        Me.Label8.Text = "ALLOCATION DROP DATE"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtParamLD
        '
        Me.txtParamLD.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtParamLD.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtParamLD.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtParamLD.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtParamLD.Location = New System.Drawing.Point(424, 60)
        Me.txtParamLD.Name = "txtParamLD"
        Me.txtParamLD.Size = New System.Drawing.Size(80, 21)
        Me.txtParamLD.TabIndex = 508
        Me.txtParamLD.Value = ""
        '
        'txtParamINTL
        '
        Me.txtParamINTL.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtParamINTL.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtParamINTL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtParamINTL.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtParamINTL.Location = New System.Drawing.Point(327, 60)
        Me.txtParamINTL.Name = "txtParamINTL"
        Me.txtParamINTL.Size = New System.Drawing.Size(84, 21)
        Me.txtParamINTL.TabIndex = 506
        Me.txtParamINTL.Value = ""
        '
        'txtParamCancel
        '
        Me.txtParamCancel.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtParamCancel.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtParamCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtParamCancel.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtParamCancel.Location = New System.Drawing.Point(327, 38)
        Me.txtParamCancel.Name = "txtParamCancel"
        Me.txtParamCancel.Size = New System.Drawing.Size(84, 21)
        Me.txtParamCancel.TabIndex = 504
        Me.txtParamCancel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParamCancel.Value = ""
        '
        'txtParamRooms
        '
        Me.txtParamRooms.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtParamRooms.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtParamRooms.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtParamRooms.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtParamRooms.Location = New System.Drawing.Point(327, 16)
        Me.txtParamRooms.MaxLength = 10
        Me.txtParamRooms.Name = "txtParamRooms"
        Me.txtParamRooms.Size = New System.Drawing.Size(84, 21)
        Me.txtParamRooms.TabIndex = 502
        Me.txtParamRooms.Value = ""
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(27, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(269, 21)
        Me.Label6.TabIndex = 505
        Me.Label6.Text = "INTL / LD DIALING DIGITS"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(27, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(269, 21)
        Me.Label5.TabIndex = 503
        Me.Label5.Text = "CANCEL POLICY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(27, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(269, 21)
        Me.Label4.TabIndex = 501
        Me.Label4.Text = "RES OVERRIDE PASSWORD"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblAutoLoggOff
        '
        Me.LblAutoLoggOff.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblAutoLoggOff.Location = New System.Drawing.Point(27, 169)
        Me.LblAutoLoggOff.Name = "LblAutoLoggOff"
        Me.LblAutoLoggOff.Size = New System.Drawing.Size(269, 21)
        Me.LblAutoLoggOff.TabIndex = 520
        Me.LblAutoLoggOff.Text = "AUTO LOGOFF # OF MINUTES"
        Me.LblAutoLoggOff.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkSupressFolioCodeClerk)
        Me.GroupBox3.Controls.Add(Me.lblSupressFolioCodeClerk)
        Me.GroupBox3.Controls.Add(Me.txtReportsCurrencySymbol)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.cboForecastComparisons)
        Me.GroupBox3.Controls.Add(Me.cboFinancialCurrencyCode)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.cboVarFmt)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.cboSuppressMtdYtd)
        Me.GroupBox3.Controls.Add(Me.cboForfietCode)
        Me.GroupBox3.Controls.Add(Me.cboForfietType)
        Me.GroupBox3.Controls.Add(Me.txtForfietAmount)
        Me.GroupBox3.Controls.Add(Me.txtFinancial2nd)
        Me.GroupBox3.Controls.Add(Me.cboFinancialComparison)
        Me.GroupBox3.Controls.Add(Me.cboFinancialBudget)
        Me.GroupBox3.Controls.Add(Me.cboFinancialPeriods)
        Me.GroupBox3.Controls.Add(Me.cboFinancialCurrency)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.lblFinancialBudget)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 96)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 331)
        Me.GroupBox3.TabIndex = 100
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "FINANCIAL"
        '
        'chkSupressFolioCodeClerk
        '
        Me.chkSupressFolioCodeClerk.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkSupressFolioCodeClerk.Location = New System.Drawing.Point(231, 291)
        Me.chkSupressFolioCodeClerk.Name = "chkSupressFolioCodeClerk"
        Me.chkSupressFolioCodeClerk.Size = New System.Drawing.Size(17, 23)
        Me.chkSupressFolioCodeClerk.TabIndex = 812
        '
        'lblSupressFolioCodeClerk
        '
        Me.lblSupressFolioCodeClerk.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSupressFolioCodeClerk.Location = New System.Drawing.Point(11, 294)
        Me.lblSupressFolioCodeClerk.Name = "lblSupressFolioCodeClerk"
        Me.lblSupressFolioCodeClerk.Size = New System.Drawing.Size(192, 12)
        Me.lblSupressFolioCodeClerk.TabIndex = 811
        Me.lblSupressFolioCodeClerk.Text = "SUPRESS FOLIO CODE/CLERK"
        Me.lblSupressFolioCodeClerk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReportsCurrencySymbol
        '
        Me.txtReportsCurrencySymbol.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtReportsCurrencySymbol.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtReportsCurrencySymbol.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtReportsCurrencySymbol.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtReportsCurrencySymbol.Location = New System.Drawing.Point(286, 24)
        Me.txtReportsCurrencySymbol.MaxLength = 4
        Me.txtReportsCurrencySymbol.Name = "txtReportsCurrencySymbol"
        Me.txtReportsCurrencySymbol.Size = New System.Drawing.Size(77, 21)
        Me.txtReportsCurrencySymbol.TabIndex = 810
        Me.txtReportsCurrencySymbol.Value = ""
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label27.Location = New System.Drawing.Point(11, 270)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(192, 12)
        Me.Label27.TabIndex = 113
        Me.Label27.Text = "FORECAST COMPARISON"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboForecastComparisons
        '
        Me.cboForecastComparisons.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForecastComparisons.DropDownWidth = 151
        Me.cboForecastComparisons.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboForecastComparisons.Items.AddRange(New Object() {"Occ Snapshot", "Prior Year"})
        Me.cboForecastComparisons.Location = New System.Drawing.Point(230, 267)
        Me.cboForecastComparisons.Name = "cboForecastComparisons"
        Me.cboForecastComparisons.Size = New System.Drawing.Size(134, 21)
        Me.cboForecastComparisons.TabIndex = 112
        '
        'cboFinancialCurrencyCode
        '
        Me.cboFinancialCurrencyCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinancialCurrencyCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboFinancialCurrencyCode.Location = New System.Drawing.Point(230, 48)
        Me.cboFinancialCurrencyCode.Name = "cboFinancialCurrencyCode"
        Me.cboFinancialCurrencyCode.Size = New System.Drawing.Size(134, 21)
        Me.cboFinancialCurrencyCode.TabIndex = 102
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label25.Location = New System.Drawing.Point(11, 51)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(206, 12)
        Me.Label25.TabIndex = 102
        Me.Label25.Text = "CRS CURRENCY CODE"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 246)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(144, 12)
        Me.Label17.TabIndex = 111
        Me.Label17.Text = "VARIANCE FORMAT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboVarFmt
        '
        Me.cboVarFmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVarFmt.DropDownWidth = 151
        Me.cboVarFmt.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboVarFmt.Items.AddRange(New Object() {"Percentage", "Amount"})
        Me.cboVarFmt.Location = New System.Drawing.Point(230, 243)
        Me.cboVarFmt.Name = "cboVarFmt"
        Me.cboVarFmt.Size = New System.Drawing.Size(134, 21)
        Me.cboVarFmt.TabIndex = 111
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label30.Location = New System.Drawing.Point(11, 222)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(219, 12)
        Me.Label30.TabIndex = 110
        Me.Label30.Text = "SUPPRESS MTD / YTD"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSuppressMtdYtd
        '
        Me.cboSuppressMtdYtd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSuppressMtdYtd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboSuppressMtdYtd.Items.AddRange(New Object() {"No", "Yes"})
        Me.cboSuppressMtdYtd.Location = New System.Drawing.Point(230, 219)
        Me.cboSuppressMtdYtd.Name = "cboSuppressMtdYtd"
        Me.cboSuppressMtdYtd.Size = New System.Drawing.Size(134, 21)
        Me.cboSuppressMtdYtd.TabIndex = 110
        '
        'cboForfietCode
        '
        Me.cboForfietCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForfietCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboForfietCode.Location = New System.Drawing.Point(230, 96)
        Me.cboForfietCode.Name = "cboForfietCode"
        Me.cboForfietCode.Size = New System.Drawing.Size(133, 21)
        Me.cboForfietCode.TabIndex = 104
        '
        'cboForfietType
        '
        Me.cboForfietType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForfietType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboForfietType.Location = New System.Drawing.Point(298, 120)
        Me.cboForfietType.Name = "cboForfietType"
        Me.cboForfietType.Size = New System.Drawing.Size(66, 21)
        Me.cboForfietType.TabIndex = 106
        '
        'txtForfietAmount
        '
        Me.txtForfietAmount.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtForfietAmount.DataType = BelroVan.Controls.DataColumnBox.DataTypes.smallmoney
        Me.txtForfietAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtForfietAmount.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Numeric
        Me.txtForfietAmount.Location = New System.Drawing.Point(230, 120)
        Me.txtForfietAmount.Name = "txtForfietAmount"
        Me.txtForfietAmount.Size = New System.Drawing.Size(66, 21)
        Me.txtForfietAmount.TabIndex = 105
        Me.txtForfietAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtForfietAmount.Value = ""
        '
        'txtFinancial2nd
        '
        Me.txtFinancial2nd.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtFinancial2nd.DataType = BelroVan.Controls.DataColumnBox.DataTypes.smallmoney
        Me.txtFinancial2nd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtFinancial2nd.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Numeric
        Me.txtFinancial2nd.Location = New System.Drawing.Point(230, 144)
        Me.txtFinancial2nd.Name = "txtFinancial2nd"
        Me.txtFinancial2nd.Size = New System.Drawing.Size(57, 21)
        Me.txtFinancial2nd.TabIndex = 107
        Me.txtFinancial2nd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFinancial2nd.Value = ""
        '
        'cboFinancialComparison
        '
        Me.cboFinancialComparison.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinancialComparison.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboFinancialComparison.Items.AddRange(New Object() {"Prior Year", "Budget"})
        Me.cboFinancialComparison.Location = New System.Drawing.Point(230, 195)
        Me.cboFinancialComparison.Name = "cboFinancialComparison"
        Me.cboFinancialComparison.Size = New System.Drawing.Size(134, 21)
        Me.cboFinancialComparison.TabIndex = 109
        '
        'cboFinancialBudget
        '
        Me.cboFinancialBudget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinancialBudget.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboFinancialBudget.Items.AddRange(New Object() {"Date", "Day"})
        Me.cboFinancialBudget.Location = New System.Drawing.Point(230, 171)
        Me.cboFinancialBudget.Name = "cboFinancialBudget"
        Me.cboFinancialBudget.Size = New System.Drawing.Size(134, 21)
        Me.cboFinancialBudget.TabIndex = 108
        '
        'cboFinancialPeriods
        '
        Me.cboFinancialPeriods.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinancialPeriods.Enabled = false
        Me.cboFinancialPeriods.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboFinancialPeriods.Location = New System.Drawing.Point(230, 72)
        Me.cboFinancialPeriods.Name = "cboFinancialPeriods"
        Me.cboFinancialPeriods.Size = New System.Drawing.Size(134, 21)
        Me.cboFinancialPeriods.TabIndex = 103
        '
        'cboFinancialCurrency
        '
        Me.cboFinancialCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinancialCurrency.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboFinancialCurrency.Location = New System.Drawing.Point(230, 24)
        Me.cboFinancialCurrency.Name = "cboFinancialCurrency"
        Me.cboFinancialCurrency.Size = New System.Drawing.Size(50, 21)
        Me.cboFinancialCurrency.TabIndex = 101
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label14.Location = New System.Drawing.Point(11, 198)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(180, 12)
        Me.Label14.TabIndex = 109
        Me.Label14.Text = "FINANCIAL COMPARISON"
        '
        'lblFinancialBudget
        '
        Me.lblFinancialBudget.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFinancialBudget.Location = New System.Drawing.Point(11, 174)
        Me.lblFinancialBudget.Name = "lblFinancialBudget"
        Me.lblFinancialBudget.Size = New System.Drawing.Size(206, 12)
        Me.lblFinancialBudget.TabIndex = 108
        Me.lblFinancialBudget.Text = "BUDGET COMPARISON"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(219, 31)
        Me.Label9.TabIndex = 107
        Me.Label9.Text = "2ND CODE FOR REFUNDS OVER $ AMT"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label10.Location = New System.Drawing.Point(11, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(180, 12)
        Me.Label10.TabIndex = 105
        Me.Label10.Text = "DEP FORFEIT AMOUNT"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(180, 12)
        Me.Label11.TabIndex = 104
        Me.Label11.Text = "DEP FORFEIT CODE"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label12.Location = New System.Drawing.Point(11, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(180, 12)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "# OF ACCT PERIODS"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 27)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(206, 12)
        Me.Label13.TabIndex = 101
        Me.Label13.Text = "LOCAL CURRENCY SYMBOL"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.ComboBox1)
        Me.GroupBox4.Controls.Add(Me.btnItalySetup)
        Me.GroupBox4.Controls.Add(Me.cboModulesOwner)
        Me.GroupBox4.Controls.Add(Me.cboModulesRM)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(0, 405)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(400, 124)
        Me.GroupBox4.TabIndex = 200
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "MODULES"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label38.Location = New System.Drawing.Point(14, 72)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(180, 21)
        Me.Label38.TabIndex = 308
        Me.Label38.Text = "LOCALIZATION"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ComboBox1.Items.AddRange(New Object() {"", "Mexico", "Italy"})
        Me.ComboBox1.Location = New System.Drawing.Point(233, 72)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox1.TabIndex = 307
        '
        'btnItalySetup
        '
        Me.btnItalySetup.BackColor = System.Drawing.Color.FromArgb(CType(CType(59,Byte),Integer), CType(CType(136,Byte),Integer), CType(CType(200,Byte),Integer))
        Me.btnItalySetup.FlatAppearance.BorderSize = 0
        Me.btnItalySetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnItalySetup.Font = New System.Drawing.Font("Verdana", 8!, System.Drawing.FontStyle.Bold)
        Me.btnItalySetup.ForeColor = System.Drawing.Color.White
        Me.btnItalySetup.Location = New System.Drawing.Point(298, 72)
        Me.btnItalySetup.Name = "btnItalySetup"
        Me.btnItalySetup.Size = New System.Drawing.Size(69, 20)
        Me.btnItalySetup.TabIndex = 306
        Me.btnItalySetup.Text = "Setup"
        Me.btnItalySetup.UseVisualStyleBackColor = false
        '
        'cboModulesOwner
        '
        Me.cboModulesOwner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboModulesOwner.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboModulesOwner.Items.AddRange(New Object() {"Off", "On"})
        Me.cboModulesOwner.Location = New System.Drawing.Point(233, 48)
        Me.cboModulesOwner.Name = "cboModulesOwner"
        Me.cboModulesOwner.Size = New System.Drawing.Size(134, 21)
        Me.cboModulesOwner.TabIndex = 202
        '
        'cboModulesRM
        '
        Me.cboModulesRM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboModulesRM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboModulesRM.Items.AddRange(New Object() {"Off", "On"})
        Me.cboModulesRM.Location = New System.Drawing.Point(233, 24)
        Me.cboModulesRM.Name = "cboModulesRM"
        Me.cboModulesRM.Size = New System.Drawing.Size(134, 21)
        Me.cboModulesRM.TabIndex = 201
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label18.Location = New System.Drawing.Point(14, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(180, 21)
        Me.Label18.TabIndex = 202
        Me.Label18.Text = "OWNER STATEMENTS"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label19.Location = New System.Drawing.Point(14, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(180, 21)
        Me.Label19.TabIndex = 201
        Me.Label19.Text = "RM REV DISTRIBUTION"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.txtGuest1st)
        Me.GroupBox5.Controls.Add(Me.txtGuestFree)
        Me.GroupBox5.Controls.Add(Me.cboRedeemCode)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 506)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 110)
        Me.GroupBox5.TabIndex = 300
        Me.GroupBox5.TabStop = false
        Me.GroupBox5.Text = "GUEST INCENTIVE PROGRAM"
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label34.Location = New System.Drawing.Point(307, 45)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(67, 12)
        Me.Label34.TabIndex = 28
        Me.Label34.Text = "DAYS"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label33.Location = New System.Drawing.Point(307, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(67, 12)
        Me.Label33.TabIndex = 301
        Me.Label33.Text = "NIGHTS"
        '
        'txtGuest1st
        '
        Me.txtGuest1st.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtGuest1st.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtGuest1st.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtGuest1st.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtGuest1st.Location = New System.Drawing.Point(231, 18)
        Me.txtGuest1st.Name = "txtGuest1st"
        Me.txtGuest1st.Size = New System.Drawing.Size(66, 21)
        Me.txtGuest1st.TabIndex = 301
        Me.txtGuest1st.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGuest1st.Value = ""
        '
        'txtGuestFree
        '
        Me.txtGuestFree.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtGuestFree.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtGuestFree.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtGuestFree.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtGuestFree.Location = New System.Drawing.Point(231, 42)
        Me.txtGuestFree.Name = "txtGuestFree"
        Me.txtGuestFree.Size = New System.Drawing.Size(66, 21)
        Me.txtGuestFree.TabIndex = 302
        Me.txtGuestFree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGuestFree.Value = ""
        '
        'cboRedeemCode
        '
        Me.cboRedeemCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRedeemCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboRedeemCode.Location = New System.Drawing.Point(231, 66)
        Me.cboRedeemCode.Name = "cboRedeemCode"
        Me.cboRedeemCode.Size = New System.Drawing.Size(134, 21)
        Me.cboRedeemCode.TabIndex = 303
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(212, 21)
        Me.Label20.TabIndex = 303
        Me.Label20.Text = "REDEEM POSTING CODE"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label21.Location = New System.Drawing.Point(12, 42)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(180, 21)
        Me.Label21.TabIndex = 302
        Me.Label21.Text = "FREE NIGHT EXPIRES"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label22.Location = New System.Drawing.Point(12, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(180, 21)
        Me.Label22.TabIndex = 301
        Me.Label22.Text = "1ST FREE NIGHT AFTER"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cbSat)
        Me.GroupBox9.Controls.Add(Me.cbFri)
        Me.GroupBox9.Controls.Add(Me.cbThurs)
        Me.GroupBox9.Controls.Add(Me.cbWed)
        Me.GroupBox9.Controls.Add(Me.cbTues)
        Me.GroupBox9.Controls.Add(Me.cbMon)
        Me.GroupBox9.Controls.Add(Me.cbSun)
        Me.GroupBox9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(392, 489)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(520, 55)
        Me.GroupBox9.TabIndex = 700
        Me.GroupBox9.TabStop = false
        Me.GroupBox9.Text = "WEEKEND DEFINITION"
        '
        'cbSat
        '
        Me.cbSat.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbSat.Location = New System.Drawing.Point(452, 20)
        Me.cbSat.Name = "cbSat"
        Me.cbSat.Size = New System.Drawing.Size(63, 24)
        Me.cbSat.TabIndex = 707
        Me.cbSat.Text = "Sat"
        '
        'cbFri
        '
        Me.cbFri.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbFri.Location = New System.Drawing.Point(379, 20)
        Me.cbFri.Name = "cbFri"
        Me.cbFri.Size = New System.Drawing.Size(63, 24)
        Me.cbFri.TabIndex = 706
        Me.cbFri.Text = "Fri"
        '
        'cbThurs
        '
        Me.cbThurs.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbThurs.Location = New System.Drawing.Point(306, 20)
        Me.cbThurs.Name = "cbThurs"
        Me.cbThurs.Size = New System.Drawing.Size(63, 24)
        Me.cbThurs.TabIndex = 705
        Me.cbThurs.Text = "Thurs"
        '
        'cbWed
        '
        Me.cbWed.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbWed.Location = New System.Drawing.Point(233, 20)
        Me.cbWed.Name = "cbWed"
        Me.cbWed.Size = New System.Drawing.Size(63, 24)
        Me.cbWed.TabIndex = 704
        Me.cbWed.Text = "Wed"
        '
        'cbTues
        '
        Me.cbTues.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbTues.Location = New System.Drawing.Point(160, 20)
        Me.cbTues.Name = "cbTues"
        Me.cbTues.Size = New System.Drawing.Size(63, 24)
        Me.cbTues.TabIndex = 703
        Me.cbTues.Text = "Tues"
        '
        'cbMon
        '
        Me.cbMon.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbMon.Location = New System.Drawing.Point(87, 20)
        Me.cbMon.Name = "cbMon"
        Me.cbMon.Size = New System.Drawing.Size(63, 24)
        Me.cbMon.TabIndex = 702
        Me.cbMon.Text = "Mon"
        '
        'cbSun
        '
        Me.cbSun.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbSun.Location = New System.Drawing.Point(14, 20)
        Me.cbSun.Name = "cbSun"
        Me.cbSun.Size = New System.Drawing.Size(63, 24)
        Me.cbSun.TabIndex = 701
        Me.cbSun.Text = "Sun"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkEmailReq4DirectCheckIn)
        Me.GroupBox10.Controls.Add(Me.chkReqAddr2)
        Me.GroupBox10.Controls.Add(Me.chkReqState)
        Me.GroupBox10.Controls.Add(Me.chkReqCity)
        Me.GroupBox10.Controls.Add(Me.chkReqPhone)
        Me.GroupBox10.Controls.Add(Me.chkReqZip)
        Me.GroupBox10.Controls.Add(Me.chkReqAddr1)
        Me.GroupBox10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(392, 536)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(520, 80)
        Me.GroupBox10.TabIndex = 800
        Me.GroupBox10.TabStop = false
        Me.GroupBox10.Text = "REQUIRED FIELDS"
        '
        'chkEmailReq4DirectCheckIn
        '
        Me.chkEmailReq4DirectCheckIn.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkEmailReq4DirectCheckIn.Location = New System.Drawing.Point(408, 48)
        Me.chkEmailReq4DirectCheckIn.Name = "chkEmailReq4DirectCheckIn"
        Me.chkEmailReq4DirectCheckIn.Size = New System.Drawing.Size(104, 24)
        Me.chkEmailReq4DirectCheckIn.TabIndex = 807
        Me.chkEmailReq4DirectCheckIn.Text = "Email"
        '
        'chkReqAddr2
        '
        Me.chkReqAddr2.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkReqAddr2.Location = New System.Drawing.Point(16, 48)
        Me.chkReqAddr2.Name = "chkReqAddr2"
        Me.chkReqAddr2.Size = New System.Drawing.Size(152, 24)
        Me.chkReqAddr2.TabIndex = 802
        Me.chkReqAddr2.Text = "Address 2"
        '
        'chkReqState
        '
        Me.chkReqState.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkReqState.Location = New System.Drawing.Point(168, 48)
        Me.chkReqState.Name = "chkReqState"
        Me.chkReqState.Size = New System.Drawing.Size(112, 24)
        Me.chkReqState.TabIndex = 804
        Me.chkReqState.Text = "State"
        '
        'chkReqCity
        '
        Me.chkReqCity.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkReqCity.Location = New System.Drawing.Point(168, 24)
        Me.chkReqCity.Name = "chkReqCity"
        Me.chkReqCity.Size = New System.Drawing.Size(112, 24)
        Me.chkReqCity.TabIndex = 803
        Me.chkReqCity.Text = "City"
        '
        'chkReqPhone
        '
        Me.chkReqPhone.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkReqPhone.Location = New System.Drawing.Point(280, 24)
        Me.chkReqPhone.Name = "chkReqPhone"
        Me.chkReqPhone.Size = New System.Drawing.Size(232, 24)
        Me.chkReqPhone.TabIndex = 805
        Me.chkReqPhone.Text = "Phone Number"
        '
        'chkReqZip
        '
        Me.chkReqZip.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkReqZip.Location = New System.Drawing.Point(280, 48)
        Me.chkReqZip.Name = "chkReqZip"
        Me.chkReqZip.Size = New System.Drawing.Size(128, 24)
        Me.chkReqZip.TabIndex = 806
        Me.chkReqZip.Text = "Postal Code"
        '
        'chkReqAddr1
        '
        Me.chkReqAddr1.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkReqAddr1.Location = New System.Drawing.Point(16, 24)
        Me.chkReqAddr1.Name = "chkReqAddr1"
        Me.chkReqAddr1.Size = New System.Drawing.Size(152, 24)
        Me.chkReqAddr1.TabIndex = 801
        Me.chkReqAddr1.Text = "Address 1"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtAutoUpgradeURL)
        Me.GroupBox11.Controls.Add(Me.Label35)
        Me.GroupBox11.Controls.Add(Me.txtCorpRepURL)
        Me.GroupBox11.Controls.Add(Me.Label32)
        Me.GroupBox11.Controls.Add(Me.chkCorpRepActive)
        Me.GroupBox11.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(392, 409)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(520, 88)
        Me.GroupBox11.TabIndex = 600
        Me.GroupBox11.TabStop = false
        Me.GroupBox11.Text = "CORPORATE REPORTING"
        '
        'txtAutoUpgradeURL
        '
        Me.txtAutoUpgradeURL.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.YES
        Me.txtAutoUpgradeURL.DataType = BelroVan.Controls.DataColumnBox.DataTypes.tinyint
        Me.txtAutoUpgradeURL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtAutoUpgradeURL.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtAutoUpgradeURL.Location = New System.Drawing.Point(136, 52)
        Me.txtAutoUpgradeURL.MaxLength = 255
        Me.txtAutoUpgradeURL.Name = "txtAutoUpgradeURL"
        Me.txtAutoUpgradeURL.Size = New System.Drawing.Size(368, 21)
        Me.txtAutoUpgradeURL.TabIndex = 603
        Me.txtAutoUpgradeURL.Value = ""
        '
        'Label35
        '
        Me.Label35.AutoSize = true
        Me.Label35.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label35.Location = New System.Drawing.Point(16, 54)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(118, 14)
        Me.Label35.TabIndex = 603
        Me.Label35.Text = "AutoUpgrade URL"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCorpRepURL
        '
        Me.txtCorpRepURL.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.YES
        Me.txtCorpRepURL.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Text
        Me.txtCorpRepURL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtCorpRepURL.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtCorpRepURL.Location = New System.Drawing.Point(136, 22)
        Me.txtCorpRepURL.MaxLength = 255
        Me.txtCorpRepURL.Name = "txtCorpRepURL"
        Me.txtCorpRepURL.Size = New System.Drawing.Size(368, 21)
        Me.txtCorpRepURL.TabIndex = 602
        Me.txtCorpRepURL.Value = ""
        '
        'Label32
        '
        Me.Label32.AutoSize = true
        Me.Label32.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label32.Location = New System.Drawing.Point(101, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(31, 14)
        Me.Label32.TabIndex = 602
        Me.Label32.Text = "URL"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkCorpRepActive
        '
        Me.chkCorpRepActive.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkCorpRepActive.Location = New System.Drawing.Point(32, 24)
        Me.chkCorpRepActive.Name = "chkCorpRepActive"
        Me.chkCorpRepActive.Size = New System.Drawing.Size(64, 16)
        Me.chkCorpRepActive.TabIndex = 601
        Me.chkCorpRepActive.Text = "Active"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.cboPurgeFinancialYears)
        Me.GroupBox7.Controls.Add(Me.cboPurgeReservationYears)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.txtDaysToPurgeDL)
        Me.GroupBox7.Controls.Add(Me.txtDaysToPurgeCC)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(392, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(520, 141)
        Me.GroupBox7.TabIndex = 400
        Me.GroupBox7.TabStop = false
        Me.GroupBox7.Text = "SENSITIVE DATA PURGE SETTINGS"
        '
        'Label39
        '
        Me.Label39.AutoSize = true
        Me.Label39.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label39.Location = New System.Drawing.Point(440, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(75, 13)
        Me.Label39.TabIndex = 408
        Me.Label39.Text = "0 to Disable"
        '
        'cboPurgeFinancialYears
        '
        Me.cboPurgeFinancialYears.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPurgeFinancialYears.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPurgeFinancialYears.Location = New System.Drawing.Point(392, 96)
        Me.cboPurgeFinancialYears.Name = "cboPurgeFinancialYears"
        Me.cboPurgeFinancialYears.Size = New System.Drawing.Size(48, 21)
        Me.cboPurgeFinancialYears.TabIndex = 407
        '
        'cboPurgeReservationYears
        '
        Me.cboPurgeReservationYears.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPurgeReservationYears.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPurgeReservationYears.Location = New System.Drawing.Point(392, 71)
        Me.cboPurgeReservationYears.Name = "cboPurgeReservationYears"
        Me.cboPurgeReservationYears.Size = New System.Drawing.Size(48, 21)
        Me.cboPurgeReservationYears.TabIndex = 406
        '
        'Label37
        '
        Me.Label37.AutoSize = true
        Me.Label37.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label37.Location = New System.Drawing.Point(24, 99)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(209, 13)
        Me.Label37.TabIndex = 405
        Me.Label37.Text = "YEARS TO PURGE FINANCIAL DATA"
        '
        'Label36
        '
        Me.Label36.AutoSize = true
        Me.Label36.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label36.Location = New System.Drawing.Point(24, 74)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(236, 13)
        Me.Label36.TabIndex = 404
        Me.Label36.Text = "YEARS TO PURGE RESERVATIONS DATA"
        '
        'txtDaysToPurgeDL
        '
        Me.txtDaysToPurgeDL.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.YES
        Me.txtDaysToPurgeDL.DataType = BelroVan.Controls.DataColumnBox.DataTypes.int
        Me.txtDaysToPurgeDL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtDaysToPurgeDL.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtDaysToPurgeDL.Location = New System.Drawing.Point(392, 47)
        Me.txtDaysToPurgeDL.MaxLength = 3
        Me.txtDaysToPurgeDL.Name = "txtDaysToPurgeDL"
        Me.txtDaysToPurgeDL.Size = New System.Drawing.Size(47, 21)
        Me.txtDaysToPurgeDL.TabIndex = 403
        Me.txtDaysToPurgeDL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDaysToPurgeDL.Value = ""
        '
        'txtDaysToPurgeCC
        '
        Me.txtDaysToPurgeCC.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.YES
        Me.txtDaysToPurgeCC.DataType = BelroVan.Controls.DataColumnBox.DataTypes.int
        Me.txtDaysToPurgeCC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtDaysToPurgeCC.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NoFormat
        Me.txtDaysToPurgeCC.Location = New System.Drawing.Point(392, 22)
        Me.txtDaysToPurgeCC.MaxLength = 3
        Me.txtDaysToPurgeCC.Name = "txtDaysToPurgeCC"
        Me.txtDaysToPurgeCC.Size = New System.Drawing.Size(47, 21)
        Me.txtDaysToPurgeCC.TabIndex = 402
        Me.txtDaysToPurgeCC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDaysToPurgeCC.Value = ""
        '
        'Label24
        '
        Me.Label24.AutoSize = true
        Me.Label24.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label24.Location = New System.Drawing.Point(24, 50)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(343, 13)
        Me.Label24.TabIndex = 403
        Me.Label24.Text = "DAYS AFTER CHECKOUT TO PURGE DRIVER’S LICENSE ID"
        '
        'Label23
        '
        Me.Label23.AutoSize = true
        Me.Label23.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label23.Location = New System.Drawing.Point(24, 25)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(362, 13)
        Me.Label23.TabIndex = 402
        Me.Label23.Text = "DAYS AFTER CHECKOUT TO PURGE CREDIT CARD NUMBERS "
        '
        'txtMCI_Cutoff
        '
        Me.txtMCI_Cutoff.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtMCI_Cutoff.DataType = BelroVan.Controls.DataColumnBox.DataTypes.datetime
        Me.txtMCI_Cutoff.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMCI_Cutoff.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Time
        Me.txtMCI_Cutoff.Location = New System.Drawing.Point(421, 192)
        Me.txtMCI_Cutoff.Name = "txtMCI_Cutoff"
        Me.txtMCI_Cutoff.Size = New System.Drawing.Size(83, 21)
        Me.txtMCI_Cutoff.TabIndex = 524
        Me.txtMCI_Cutoff.Value = ""
        '
        'lblMCICutoff
        '
        Me.lblMCICutoff.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblMCICutoff.Location = New System.Drawing.Point(196, 191)
        Me.lblMCICutoff.Name = "lblMCICutoff"
        Me.lblMCICutoff.Size = New System.Drawing.Size(125, 21)
        Me.lblMCICutoff.TabIndex = 522
        Me.lblMCICutoff.Text = "- MCI CUTOFF"
        Me.lblMCICutoff.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSetProPar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(234,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.CausesValidation = false
        Me.ClientSize = New System.Drawing.Size(918, 623)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProPar"
        Me.Text = "frmSetProPar"
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        Me.GroupBox9.ResumeLayout(false)
        Me.GroupBox10.ResumeLayout(false)
        Me.GroupBox11.ResumeLayout(false)
        Me.GroupBox11.PerformLayout
        Me.GroupBox7.ResumeLayout(false)
        Me.GroupBox7.PerformLayout
        Me.ResumeLayout(false)

End Sub
End Class
