Partial Class frmFroRes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRes))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.roomKeyButton = New BelroVan.Controls.Buttons.SmallFormButton
        Me.txtTaxNumber = New System.Windows.Forms.TextBox
        Me.lblTaxNumber = New System.Windows.Forms.Label
        Me.btnNewArrival = New System.Windows.Forms.Button
        Me.txtNights = New System.Windows.Forms.TextBox
        Me.lblDowDep = New System.Windows.Forms.Label
        Me.lblDowArr = New System.Windows.Forms.Label
        Me.lblFolioName = New System.Windows.Forms.Label
        Me.cboRoomCheckedIn = New System.Windows.Forms.ComboBox
        Me.txtLName = New System.Windows.Forms.TextBox
        Me.cmdAvail = New System.Windows.Forms.Button
        Me.cmdChart = New System.Windows.Forms.Button
        Me.cmdRate = New System.Windows.Forms.Button
        Me.btnCal2 = New System.Windows.Forms.Button
        Me.btnCal1 = New System.Windows.Forms.Button
        Me.txtKids = New System.Windows.Forms.TextBox
        Me.txtDeparture = New System.Windows.Forms.TextBox
        Me.txtNoRoomResvd = New System.Windows.Forms.TextBox
        Me.txtAdults = New System.Windows.Forms.TextBox
        Me.txtArrival = New System.Windows.Forms.TextBox
        Me.txtFName = New System.Windows.Forms.TextBox
        Me.cboRoomType = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGuestID = New System.Windows.Forms.TextBox
        Me.txtFolioName = New System.Windows.Forms.TextBox
        Me.btnScanID = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkDoNotMove = New System.Windows.Forms.CheckBox
        Me.cboRateType = New System.Windows.Forms.ComboBox
        Me.cboCustomConfLetter = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtFranchiseID = New System.Windows.Forms.TextBox
        Me.grpGuest = New System.Windows.Forms.GroupBox
        Me.btnDigitalInvoice = New System.Windows.Forms.Button
        Me.btnCrsComments = New System.Windows.Forms.Button
        Me.btnCompanyAdd = New System.Windows.Forms.Button
        Me.pbMessages = New System.Windows.Forms.PictureBox
        Me.txtHSKPIns = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.pbLORDATIXLookup = New System.Windows.Forms.Button
        Me.txtLORDATIXTier = New System.Windows.Forms.TextBox
        Me.txtAltConf = New System.Windows.Forms.TextBox
        Me.pbSave = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.pbDriverLicense = New System.Windows.Forms.PictureBox
        Me.pbAirport = New System.Windows.Forms.PictureBox
        Me.txtMinStay = New System.Windows.Forms.TextBox
        Me.lblMinStay = New System.Windows.Forms.Label
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.btnSource = New System.Windows.Forms.Button
        Me.cboReferral = New System.Windows.Forms.ComboBox
        Me.cboMarket = New System.Windows.Forms.ComboBox
        Me.txtTWConfReq = New System.Windows.Forms.TextBox
        Me.cboGuaranteeType = New System.Windows.Forms.ComboBox
        Me.lblGuaranteeType = New System.Windows.Forms.Label
        Me.btnTA = New System.Windows.Forms.Button
        Me.txtMultipleResID = New System.Windows.Forms.TextBox
        Me.lblStar0 = New System.Windows.Forms.Label
        Me.lblStar2 = New System.Windows.Forms.Label
        Me.lblStar1 = New System.Windows.Forms.Label
        Me.lblMultiple = New System.Windows.Forms.Label
        Me.cboRatePrivate = New System.Windows.Forms.ComboBox
        Me.lblDisturb = New System.Windows.Forms.Label
        Me.cboProfile = New System.Windows.Forms.ComboBox
        Me.cboConf = New System.Windows.Forms.ComboBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.txtCentralConf = New System.Windows.Forms.TextBox
        Me.txtResMadeBy = New System.Windows.Forms.TextBox
        Me.txtMadeByAreaCode = New System.Windows.Forms.TextBox
        Me.txtMadeByCountryCode = New System.Windows.Forms.TextBox
        Me.txtMadeByPhone = New System.Windows.Forms.TextBox
        Me.txtClerkMade = New System.Windows.Forms.TextBox
        Me.txtDateMade = New System.Windows.Forms.TextBox
        Me.btnNewReq = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblLoyaltyID = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtInternal = New System.Windows.Forms.TextBox
        Me.txtSpecialRequest = New System.Windows.Forms.TextBox
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.cboReason = New System.Windows.Forms.ComboBox
        Me.cboIATA = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtFranchiseMemberID = New System.Windows.Forms.TextBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtLORDATIXSwipe2 = New System.Windows.Forms.TextBox
        Me.txtLORDATIXSwipe = New System.Windows.Forms.TextBox
        Me.lblTWConfReq = New System.Windows.Forms.Label
        Me.lblTWCxlReq = New System.Windows.Forms.Label
        Me.btnGroupAdd = New System.Windows.Forms.Button
        Me.btnEventGroup = New System.Windows.Forms.Button
        Me.Cal1 = New System.Windows.Forms.MonthCalendar
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblPreRegistered = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.TextBox
        Me.txtActvCharge = New System.Windows.Forms.TextBox
        Me.lblActvCharge = New System.Windows.Forms.Label
        Me.txtOverRideWknd = New System.Windows.Forms.TextBox
        Me.txtTotals = New System.Windows.Forms.TextBox
        Me.txtDeposit = New System.Windows.Forms.TextBox
        Me.cboTax = New System.Windows.Forms.ComboBox
        Me.cboExtra2 = New System.Windows.Forms.ComboBox
        Me.cboExtra1 = New System.Windows.Forms.ComboBox
        Me.txtRateWknd = New System.Windows.Forms.TextBox
        Me.lblWknd = New System.Windows.Forms.Label
        Me.lblDay = New System.Windows.Forms.Label
        Me.btnTaxExempt = New System.Windows.Forms.Button
        Me.btnPackages = New System.Windows.Forms.Button
        Me.cboDCodeWk = New System.Windows.Forms.ComboBox
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.txtActualWknd = New System.Windows.Forms.TextBox
        Me.txtOverRide = New System.Windows.Forms.TextBox
        Me.txtActual = New System.Windows.Forms.TextBox
        Me.cboPkg = New System.Windows.Forms.ComboBox
        Me.lblDeposit = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblTotals = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblOverRide = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.cboDCodeWknd = New System.Windows.Forms.ComboBox
        Me.btnGotoFolio = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grpGuestTextEnable = New System.Windows.Forms.GroupBox
        Me.chkAllowSMS = New System.Windows.Forms.CheckBox
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.grpBWOffer = New System.Windows.Forms.GroupBox
        Me.rbtBWOfferN = New System.Windows.Forms.RadioButton
        Me.rbtBWOfferY = New System.Windows.Forms.RadioButton
        Me.grpPartnerOffer = New System.Windows.Forms.GroupBox
        Me.rbtPartnerOfferN = New System.Windows.Forms.RadioButton
        Me.rbtPartnerOfferY = New System.Windows.Forms.RadioButton
        Me.txtState = New System.Windows.Forms.TextBox
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox
        Me.txtPmtTypeValue = New System.Windows.Forms.TextBox
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtFaxArea = New System.Windows.Forms.TextBox
        Me.txtFaxCountry = New System.Windows.Forms.TextBox
        Me.txtAreaCode = New System.Windows.Forms.TextBox
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtResStatus = New System.Windows.Forms.TextBox
        Me.txtResID = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtAddr2 = New System.Windows.Forms.TextBox
        Me.cboPmtMethod = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtAddr1 = New System.Windows.Forms.TextBox
        Me.btnViewCL = New System.Windows.Forms.Button
        Me.txtExpDate = New System.Windows.Forms.TextBox
        Me.grpDeposits = New System.Windows.Forms.GroupBox
        Me.btnVoid = New System.Windows.Forms.Button
        Me.btnViewBWTransID = New System.Windows.Forms.Button
        Me.pbPrint = New System.Windows.Forms.PictureBox
        Me.grdDeposit = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnRefund = New System.Windows.Forms.Button
        Me.grpActivities = New System.Windows.Forms.GroupBox
        Me.grdActivityDetails = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnShowExistingActv1 = New System.Windows.Forms.Button
        Me.btnReserveNewActv1 = New System.Windows.Forms.Button
        Me.lblSelectedActivity = New System.Windows.Forms.Label
        Me.btnCal3 = New System.Windows.Forms.Button
        Me.txtSDDate = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Cal2 = New System.Windows.Forms.MonthCalendar
        Me.pbArrowLL = New System.Windows.Forms.PictureBox
        Me.pbArrowRR = New System.Windows.Forms.PictureBox
        Me.pbArrowL = New System.Windows.Forms.PictureBox
        Me.pbArrowR = New System.Windows.Forms.PictureBox
        Me.grdActivities = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grpHistory = New System.Windows.Forms.GroupBox
        Me.btnHistoryOld = New System.Windows.Forms.Button
        Me.btnHistoryNew = New System.Windows.Forms.Button
        Me.grdHistory = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grpGuestIncentive = New System.Windows.Forms.GroupBox
        Me.txtMemberNum = New System.Windows.Forms.TextBox
        Me.txtEffectiveDate = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.grpGuestTotals = New System.Windows.Forms.GroupBox
        Me.txtNumNights = New System.Windows.Forms.TextBox
        Me.txtRoomRev = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.grpGuestHistory = New System.Windows.Forms.GroupBox
        Me.txtBirthDate = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtFirstDate = New System.Windows.Forms.TextBox
        Me.txtLastDate = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.grpMod = New System.Windows.Forms.GroupBox
        Me.grdModDetail = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grpresactvdetails = New System.Windows.Forms.GroupBox
        Me.txtActivityCharge = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtActivityTax = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.btnShowExistingActv = New System.Windows.Forms.Button
        Me.btnReserveNewActv = New System.Windows.Forms.Button
        Me.txtActivityTotal = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.grdResActivityDetail = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1.SuspendLayout()
        Me.grpGuest.SuspendLayout()
        CType(Me.pbMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDriverLicense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAirport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpGuestTextEnable.SuspendLayout()
        Me.grpBWOffer.SuspendLayout()
        Me.grpPartnerOffer.SuspendLayout()
        Me.grpDeposits.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpActivities.SuspendLayout()
        CType(Me.grdActivityDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdActivities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHistory.SuspendLayout()
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGuestIncentive.SuspendLayout()
        Me.grpGuestTotals.SuspendLayout()
        Me.grpGuestHistory.SuspendLayout()
        Me.grpMod.SuspendLayout()
        CType(Me.grdModDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpresactvdetails.SuspendLayout()
        CType(Me.grdResActivityDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.roomKeyButton)
        Me.GroupBox1.Controls.Add(Me.txtTaxNumber)
        Me.GroupBox1.Controls.Add(Me.lblTaxNumber)
        Me.GroupBox1.Controls.Add(Me.btnNewArrival)
        Me.GroupBox1.Controls.Add(Me.txtNights)
        Me.GroupBox1.Controls.Add(Me.lblDowDep)
        Me.GroupBox1.Controls.Add(Me.lblDowArr)
        Me.GroupBox1.Controls.Add(Me.lblFolioName)
        Me.GroupBox1.Controls.Add(Me.cboRoomCheckedIn)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.cmdAvail)
        Me.GroupBox1.Controls.Add(Me.cmdChart)
        Me.GroupBox1.Controls.Add(Me.cmdRate)
        Me.GroupBox1.Controls.Add(Me.btnCal2)
        Me.GroupBox1.Controls.Add(Me.btnCal1)
        Me.GroupBox1.Controls.Add(Me.txtKids)
        Me.GroupBox1.Controls.Add(Me.txtDeparture)
        Me.GroupBox1.Controls.Add(Me.txtNoRoomResvd)
        Me.GroupBox1.Controls.Add(Me.txtAdults)
        Me.GroupBox1.Controls.Add(Me.txtArrival)
        Me.GroupBox1.Controls.Add(Me.txtFName)
        Me.GroupBox1.Controls.Add(Me.cboRoomType)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtGuestID)
        Me.GroupBox1.Controls.Add(Me.txtFolioName)
        Me.GroupBox1.Controls.Add(Me.btnScanID)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkDoNotMove)
        Me.GroupBox1.Controls.Add(Me.cboRateType)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 304)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'roomKeyButton
        '
        Me.roomKeyButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.roomKeyButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.roomKeyButton.ForeColor = System.Drawing.Color.White
        Me.roomKeyButton.Location = New System.Drawing.Point(242, 176)
        Me.roomKeyButton.Name = "roomKeyButton"
        Me.roomKeyButton.Size = New System.Drawing.Size(59, 20)
        Me.roomKeyButton.TabIndex = 163
        Me.roomKeyButton.Text = "KEY"
        Me.roomKeyButton.UseCompatibleTextRendering = True
        Me.roomKeyButton.UseVisualStyleBackColor = False
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.AcceptsReturn = True
        Me.txtTaxNumber.AcceptsTab = True
        Me.txtTaxNumber.Location = New System.Drawing.Point(137, 266)
        Me.txtTaxNumber.MaxLength = 16
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.Size = New System.Drawing.Size(160, 22)
        Me.txtTaxNumber.TabIndex = 14
        Me.txtTaxNumber.Visible = False
        '
        'lblTaxNumber
        '
        Me.lblTaxNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTaxNumber.Location = New System.Drawing.Point(5, 268)
        Me.lblTaxNumber.Name = "lblTaxNumber"
        Me.lblTaxNumber.Size = New System.Drawing.Size(126, 20)
        Me.lblTaxNumber.TabIndex = 160
        Me.lblTaxNumber.Text = "Tax Code"
        Me.lblTaxNumber.Visible = False
        '
        'btnNewArrival
        '
        Me.btnNewArrival.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewArrival.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewArrival.Image = CType(resources.GetObject("btnNewArrival.Image"), System.Drawing.Image)
        Me.btnNewArrival.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNewArrival.Location = New System.Drawing.Point(219, 108)
        Me.btnNewArrival.Name = "btnNewArrival"
        Me.btnNewArrival.Size = New System.Drawing.Size(56, 20)
        Me.btnNewArrival.TabIndex = 158
        '
        'txtNights
        '
        Me.txtNights.Location = New System.Drawing.Point(217, 130)
        Me.txtNights.Name = "txtNights"
        Me.txtNights.Size = New System.Drawing.Size(32, 22)
        Me.txtNights.TabIndex = 6
        Me.txtNights.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDowDep
        '
        Me.lblDowDep.ForeColor = System.Drawing.Color.Blue
        Me.lblDowDep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDowDep.Location = New System.Drawing.Point(105, 132)
        Me.lblDowDep.Name = "lblDowDep"
        Me.lblDowDep.Size = New System.Drawing.Size(32, 16)
        Me.lblDowDep.TabIndex = 92
        '
        'lblDowArr
        '
        Me.lblDowArr.ForeColor = System.Drawing.Color.Blue
        Me.lblDowArr.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDowArr.Location = New System.Drawing.Point(105, 111)
        Me.lblDowArr.Name = "lblDowArr"
        Me.lblDowArr.Size = New System.Drawing.Size(32, 16)
        Me.lblDowArr.TabIndex = 91
        '
        'lblFolioName
        '
        Me.lblFolioName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFolioName.Location = New System.Drawing.Point(6, 19)
        Me.lblFolioName.Name = "lblFolioName"
        Me.lblFolioName.Size = New System.Drawing.Size(125, 20)
        Me.lblFolioName.TabIndex = 89
        Me.lblFolioName.Text = "Folio Name"
        Me.lblFolioName.Visible = False
        '
        'cboRoomCheckedIn
        '
        Me.cboRoomCheckedIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoomCheckedIn.Location = New System.Drawing.Point(137, 219)
        Me.cboRoomCheckedIn.Name = "cboRoomCheckedIn"
        Me.cboRoomCheckedIn.Size = New System.Drawing.Size(104, 22)
        Me.cboRoomCheckedIn.TabIndex = 12
        Me.cboRoomCheckedIn.Tag = "RoomTypeConfig"
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLName.Location = New System.Drawing.Point(137, 63)
        Me.txtLName.MaxLength = 30
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(160, 22)
        Me.txtLName.TabIndex = 2
        '
        'cmdAvail
        '
        Me.cmdAvail.CausesValidation = False
        Me.cmdAvail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAvail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdAvail.ForeColor = System.Drawing.Color.Transparent
        Me.cmdAvail.Image = CType(resources.GetObject("cmdAvail.Image"), System.Drawing.Image)
        Me.cmdAvail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAvail.Location = New System.Drawing.Point(241, 200)
        Me.cmdAvail.Name = "cmdAvail"
        Me.cmdAvail.Size = New System.Drawing.Size(59, 20)
        Me.cmdAvail.TabIndex = 35
        Me.cmdAvail.TabStop = False
        Me.cmdAvail.Visible = False
        '
        'cmdChart
        '
        Me.cmdChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChart.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdChart.ForeColor = System.Drawing.Color.Transparent
        Me.cmdChart.Image = CType(resources.GetObject("cmdChart.Image"), System.Drawing.Image)
        Me.cmdChart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdChart.Location = New System.Drawing.Point(241, 220)
        Me.cmdChart.Name = "cmdChart"
        Me.cmdChart.Size = New System.Drawing.Size(59, 20)
        Me.cmdChart.TabIndex = 34
        Me.cmdChart.TabStop = False
        Me.cmdChart.Visible = False
        '
        'cmdRate
        '
        Me.cmdRate.CausesValidation = False
        Me.cmdRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdRate.ForeColor = System.Drawing.Color.Transparent
        Me.cmdRate.Image = CType(resources.GetObject("cmdRate.Image"), System.Drawing.Image)
        Me.cmdRate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRate.Location = New System.Drawing.Point(241, 240)
        Me.cmdRate.Name = "cmdRate"
        Me.cmdRate.Size = New System.Drawing.Size(59, 20)
        Me.cmdRate.TabIndex = 33
        Me.cmdRate.TabStop = False
        '
        'btnCal2
        '
        Me.btnCal2.CausesValidation = False
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = CType(resources.GetObject("btnCal2.Image"), System.Drawing.Image)
        Me.btnCal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal2.Location = New System.Drawing.Point(273, 130)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(29, 21)
        Me.btnCal2.TabIndex = 32
        Me.btnCal2.TabStop = False
        Me.btnCal2.Text = "..."
        '
        'btnCal1
        '
        Me.btnCal1.CausesValidation = False
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = CType(resources.GetObject("btnCal1.Image"), System.Drawing.Image)
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(273, 108)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 21)
        Me.btnCal1.TabIndex = 31
        Me.btnCal1.TabStop = False
        Me.btnCal1.Text = "..."
        '
        'txtKids
        '
        Me.txtKids.Location = New System.Drawing.Point(175, 152)
        Me.txtKids.MaxLength = 2
        Me.txtKids.Name = "txtKids"
        Me.txtKids.Size = New System.Drawing.Size(41, 22)
        Me.txtKids.TabIndex = 8
        Me.txtKids.Text = "0"
        '
        'txtDeparture
        '
        Me.txtDeparture.Location = New System.Drawing.Point(137, 130)
        Me.txtDeparture.MaxLength = 10
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.Size = New System.Drawing.Size(80, 22)
        Me.txtDeparture.TabIndex = 5
        '
        'txtNoRoomResvd
        '
        Me.txtNoRoomResvd.Location = New System.Drawing.Point(137, 174)
        Me.txtNoRoomResvd.MaxLength = 3
        Me.txtNoRoomResvd.Name = "txtNoRoomResvd"
        Me.txtNoRoomResvd.Size = New System.Drawing.Size(80, 22)
        Me.txtNoRoomResvd.TabIndex = 9
        Me.txtNoRoomResvd.Text = "1"
        '
        'txtAdults
        '
        Me.txtAdults.Location = New System.Drawing.Point(137, 152)
        Me.txtAdults.MaxLength = 2
        Me.txtAdults.Name = "txtAdults"
        Me.txtAdults.Size = New System.Drawing.Size(40, 22)
        Me.txtAdults.TabIndex = 7
        Me.txtAdults.Text = "2"
        '
        'txtArrival
        '
        Me.txtArrival.BackColor = System.Drawing.SystemColors.Window
        Me.txtArrival.Location = New System.Drawing.Point(137, 108)
        Me.txtArrival.MaxLength = 10
        Me.txtArrival.Name = "txtArrival"
        Me.txtArrival.Size = New System.Drawing.Size(80, 22)
        Me.txtArrival.TabIndex = 4
        '
        'txtFName
        '
        Me.txtFName.AcceptsReturn = True
        Me.txtFName.AcceptsTab = True
        Me.txtFName.Location = New System.Drawing.Point(137, 86)
        Me.txtFName.MaxLength = 30
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(160, 22)
        Me.txtFName.TabIndex = 3
        '
        'cboRoomType
        '
        Me.cboRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoomType.Location = New System.Drawing.Point(137, 196)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(104, 22)
        Me.cboRoomType.TabIndex = 10
        Me.cboRoomType.Tag = "RoomTypeConfig"
        '
        'Label9
        '
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(5, 221)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 20)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Room #"
        '
        'Label10
        '
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(5, 244)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 20)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Rate Type"
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(5, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 20)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Dep/Nights"
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(5, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 20)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Adults/Children"
        '
        'Label7
        '
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(5, 176)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "# of Rooms"
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(5, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 20)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Room Type"
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(5, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "First Name"
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(5, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Arrival"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(5, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "GuestID#/Phone#"
        '
        'txtGuestID
        '
        Me.txtGuestID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGuestID.Location = New System.Drawing.Point(137, 40)
        Me.txtGuestID.Name = "txtGuestID"
        Me.txtGuestID.Size = New System.Drawing.Size(160, 21)
        Me.txtGuestID.TabIndex = 1
        '
        'txtFolioName
        '
        Me.txtFolioName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolioName.Location = New System.Drawing.Point(137, 17)
        Me.txtFolioName.Name = "txtFolioName"
        Me.txtFolioName.Size = New System.Drawing.Size(160, 22)
        Me.txtFolioName.TabIndex = 99
        Me.txtFolioName.Visible = False
        '
        'btnScanID
        '
        Me.btnScanID.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnScanID.CausesValidation = False
        Me.btnScanID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScanID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanID.ForeColor = System.Drawing.Color.Transparent
        Me.btnScanID.Image = CType(resources.GetObject("btnScanID.Image"), System.Drawing.Image)
        Me.btnScanID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnScanID.Location = New System.Drawing.Point(80, 63)
        Me.btnScanID.Name = "btnScanID"
        Me.btnScanID.Size = New System.Drawing.Size(55, 20)
        Me.btnScanID.TabIndex = 90
        Me.btnScanID.TabStop = False
        Me.btnScanID.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(5, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Last Name"
        '
        'chkDoNotMove
        '
        Me.chkDoNotMove.Location = New System.Drawing.Point(80, 221)
        Me.chkDoNotMove.Name = "chkDoNotMove"
        Me.chkDoNotMove.Size = New System.Drawing.Size(57, 19)
        Me.chkDoNotMove.TabIndex = 11
        Me.chkDoNotMove.Text = "DNM"
        '
        'cboRateType
        '
        Me.cboRateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRateType.Location = New System.Drawing.Point(137, 242)
        Me.cboRateType.Name = "cboRateType"
        Me.cboRateType.Size = New System.Drawing.Size(104, 22)
        Me.cboRateType.TabIndex = 13
        Me.cboRateType.Tag = "RateType"
        '
        'cboCustomConfLetter
        '
        Me.cboCustomConfLetter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomConfLetter.Location = New System.Drawing.Point(736, 40)
        Me.cboCustomConfLetter.Name = "cboCustomConfLetter"
        Me.cboCustomConfLetter.Size = New System.Drawing.Size(152, 22)
        Me.cboCustomConfLetter.TabIndex = 19
        Me.cboCustomConfLetter.Tag = "RateType"
        '
        'Label16
        '
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(616, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(114, 20)
        Me.Label16.TabIndex = 93
        Me.Label16.Text = "Custom Letter"
        '
        'txtFranchiseID
        '
        Me.txtFranchiseID.Location = New System.Drawing.Point(569, 278)
        Me.txtFranchiseID.Name = "txtFranchiseID"
        Me.txtFranchiseID.Size = New System.Drawing.Size(137, 22)
        Me.txtFranchiseID.TabIndex = 0
        Me.txtFranchiseID.Visible = False
        '
        'grpGuest
        '
        Me.grpGuest.Controls.Add(Me.btnDigitalInvoice)
        Me.grpGuest.Controls.Add(Me.btnCrsComments)
        Me.grpGuest.Controls.Add(Me.btnCompanyAdd)
        Me.grpGuest.Controls.Add(Me.pbMessages)
        Me.grpGuest.Controls.Add(Me.txtHSKPIns)
        Me.grpGuest.Controls.Add(Me.Label21)
        Me.grpGuest.Controls.Add(Me.pbLORDATIXLookup)
        Me.grpGuest.Controls.Add(Me.txtLORDATIXTier)
        Me.grpGuest.Controls.Add(Me.txtAltConf)
        Me.grpGuest.Controls.Add(Me.pbSave)
        Me.grpGuest.Controls.Add(Me.pbCancel)
        Me.grpGuest.Controls.Add(Me.pbDriverLicense)
        Me.grpGuest.Controls.Add(Me.pbAirport)
        Me.grpGuest.Controls.Add(Me.txtMinStay)
        Me.grpGuest.Controls.Add(Me.lblMinStay)
        Me.grpGuest.Controls.Add(Me.cboSource)
        Me.grpGuest.Controls.Add(Me.btnSource)
        Me.grpGuest.Controls.Add(Me.cboReferral)
        Me.grpGuest.Controls.Add(Me.cboMarket)
        Me.grpGuest.Controls.Add(Me.txtTWConfReq)
        Me.grpGuest.Controls.Add(Me.cboGuaranteeType)
        Me.grpGuest.Controls.Add(Me.lblGuaranteeType)
        Me.grpGuest.Controls.Add(Me.btnTA)
        Me.grpGuest.Controls.Add(Me.txtMultipleResID)
        Me.grpGuest.Controls.Add(Me.lblStar0)
        Me.grpGuest.Controls.Add(Me.lblStar2)
        Me.grpGuest.Controls.Add(Me.lblStar1)
        Me.grpGuest.Controls.Add(Me.lblMultiple)
        Me.grpGuest.Controls.Add(Me.cboRatePrivate)
        Me.grpGuest.Controls.Add(Me.lblDisturb)
        Me.grpGuest.Controls.Add(Me.cboProfile)
        Me.grpGuest.Controls.Add(Me.cboConf)
        Me.grpGuest.Controls.Add(Me.Label49)
        Me.grpGuest.Controls.Add(Me.Label50)
        Me.grpGuest.Controls.Add(Me.txtGroupName)
        Me.grpGuest.Controls.Add(Me.txtCentralConf)
        Me.grpGuest.Controls.Add(Me.txtResMadeBy)
        Me.grpGuest.Controls.Add(Me.txtMadeByAreaCode)
        Me.grpGuest.Controls.Add(Me.txtMadeByCountryCode)
        Me.grpGuest.Controls.Add(Me.txtMadeByPhone)
        Me.grpGuest.Controls.Add(Me.txtClerkMade)
        Me.grpGuest.Controls.Add(Me.txtDateMade)
        Me.grpGuest.Controls.Add(Me.btnNewReq)
        Me.grpGuest.Controls.Add(Me.Label35)
        Me.grpGuest.Controls.Add(Me.Label36)
        Me.grpGuest.Controls.Add(Me.lblLoyaltyID)
        Me.grpGuest.Controls.Add(Me.Label46)
        Me.grpGuest.Controls.Add(Me.Label47)
        Me.grpGuest.Controls.Add(Me.Label48)
        Me.grpGuest.Controls.Add(Me.txtInternal)
        Me.grpGuest.Controls.Add(Me.txtSpecialRequest)
        Me.grpGuest.Controls.Add(Me.txtComments)
        Me.grpGuest.Controls.Add(Me.cboReason)
        Me.grpGuest.Controls.Add(Me.cboIATA)
        Me.grpGuest.Controls.Add(Me.Label37)
        Me.grpGuest.Controls.Add(Me.Label38)
        Me.grpGuest.Controls.Add(Me.Label39)
        Me.grpGuest.Controls.Add(Me.Label40)
        Me.grpGuest.Controls.Add(Me.Label42)
        Me.grpGuest.Controls.Add(Me.Label43)
        Me.grpGuest.Controls.Add(Me.Label44)
        Me.grpGuest.Controls.Add(Me.txtFranchiseID)
        Me.grpGuest.Controls.Add(Me.txtFranchiseMemberID)
        Me.grpGuest.Controls.Add(Me.cboCustomConfLetter)
        Me.grpGuest.Controls.Add(Me.Label16)
        Me.grpGuest.Controls.Add(Me.cboLanguage)
        Me.grpGuest.Controls.Add(Me.Label18)
        Me.grpGuest.Controls.Add(Me.txtLORDATIXSwipe2)
        Me.grpGuest.Controls.Add(Me.txtLORDATIXSwipe)
        Me.grpGuest.Controls.Add(Me.lblTWConfReq)
        Me.grpGuest.Controls.Add(Me.lblTWCxlReq)
        Me.grpGuest.Controls.Add(Me.btnGroupAdd)
        Me.grpGuest.Controls.Add(Me.btnEventGroup)
        Me.grpGuest.Location = New System.Drawing.Point(8, 304)
        Me.grpGuest.Name = "grpGuest"
        Me.grpGuest.Size = New System.Drawing.Size(896, 304)
        Me.grpGuest.TabIndex = 4
        Me.grpGuest.TabStop = False
        '
        'btnDigitalInvoice
        '
        Me.btnDigitalInvoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDigitalInvoice.FlatAppearance.BorderSize = 0
        Me.btnDigitalInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDigitalInvoice.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDigitalInvoice.ForeColor = System.Drawing.Color.White
        Me.btnDigitalInvoice.Location = New System.Drawing.Point(728, 238)
        Me.btnDigitalInvoice.Name = "btnDigitalInvoice"
        Me.btnDigitalInvoice.Size = New System.Drawing.Size(112, 31)
        Me.btnDigitalInvoice.TabIndex = 1008
        Me.btnDigitalInvoice.Text = "Digital Invoice"
        Me.btnDigitalInvoice.UseVisualStyleBackColor = False
        Me.btnDigitalInvoice.Visible = False
        '
        'btnCrsComments
        '
        Me.btnCrsComments.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnCrsComments.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCrsComments.CausesValidation = False
        Me.btnCrsComments.Enabled = False
        Me.btnCrsComments.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnCrsComments.FlatAppearance.BorderSize = 0
        Me.btnCrsComments.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnCrsComments.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnCrsComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCrsComments.ForeColor = System.Drawing.Color.White
        Me.btnCrsComments.Location = New System.Drawing.Point(136, 160)
        Me.btnCrsComments.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.btnCrsComments.Name = "btnCrsComments"
        Me.btnCrsComments.Size = New System.Drawing.Size(40, 20)
        Me.btnCrsComments.TabIndex = 1007
        Me.btnCrsComments.Text = "CRS"
        Me.btnCrsComments.UseVisualStyleBackColor = False
        '
        'btnCompanyAdd
        '
        Me.btnCompanyAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCompanyAdd.CausesValidation = False
        Me.btnCompanyAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCompanyAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCompanyAdd.ForeColor = System.Drawing.Color.Transparent
        Me.btnCompanyAdd.Image = CType(resources.GetObject("btnCompanyAdd.Image"), System.Drawing.Image)
        Me.btnCompanyAdd.Location = New System.Drawing.Point(241, 63)
        Me.btnCompanyAdd.Name = "btnCompanyAdd"
        Me.btnCompanyAdd.Size = New System.Drawing.Size(58, 20)
        Me.btnCompanyAdd.TabIndex = 151
        Me.btnCompanyAdd.UseVisualStyleBackColor = False
        '
        'pbMessages
        '
        Me.pbMessages.Image = CType(resources.GetObject("pbMessages.Image"), System.Drawing.Image)
        Me.pbMessages.Location = New System.Drawing.Point(624, 240)
        Me.pbMessages.Name = "pbMessages"
        Me.pbMessages.Size = New System.Drawing.Size(96, 32)
        Me.pbMessages.TabIndex = 1005
        Me.pbMessages.TabStop = False
        '
        'txtHSKPIns
        '
        Me.txtHSKPIns.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtHSKPIns.Location = New System.Drawing.Point(137, 207)
        Me.txtHSKPIns.MaxLength = 120
        Me.txtHSKPIns.Name = "txtHSKPIns"
        Me.txtHSKPIns.Size = New System.Drawing.Size(474, 21)
        Me.txtHSKPIns.TabIndex = 1003
        '
        'Label21
        '
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(11, 207)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(124, 20)
        Me.Label21.TabIndex = 1004
        Me.Label21.Text = "HSKP Instruction"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbLORDATIXLookup
        '
        Me.pbLORDATIXLookup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbLORDATIXLookup.CausesValidation = False
        Me.pbLORDATIXLookup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbLORDATIXLookup.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbLORDATIXLookup.ForeColor = System.Drawing.Color.Transparent
        Me.pbLORDATIXLookup.Image = CType(resources.GetObject("pbLORDATIXLookup.Image"), System.Drawing.Image)
        Me.pbLORDATIXLookup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbLORDATIXLookup.Location = New System.Drawing.Point(371, 62)
        Me.pbLORDATIXLookup.Name = "pbLORDATIXLookup"
        Me.pbLORDATIXLookup.Size = New System.Drawing.Size(47, 20)
        Me.pbLORDATIXLookup.TabIndex = 1001
        Me.pbLORDATIXLookup.TabStop = False
        Me.pbLORDATIXLookup.UseVisualStyleBackColor = False
        '
        'txtLORDATIXTier
        '
        Me.txtLORDATIXTier.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLORDATIXTier.Location = New System.Drawing.Point(555, 63)
        Me.txtLORDATIXTier.MaxLength = 20
        Me.txtLORDATIXTier.Name = "txtLORDATIXTier"
        Me.txtLORDATIXTier.ReadOnly = True
        Me.txtLORDATIXTier.Size = New System.Drawing.Size(56, 18)
        Me.txtLORDATIXTier.TabIndex = 13
        '
        'txtAltConf
        '
        Me.txtAltConf.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAltConf.Location = New System.Drawing.Point(419, 111)
        Me.txtAltConf.MaxLength = 50
        Me.txtAltConf.Name = "txtAltConf"
        Me.txtAltConf.ReadOnly = True
        Me.txtAltConf.Size = New System.Drawing.Size(192, 21)
        Me.txtAltConf.TabIndex = 15
        Me.txtAltConf.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.BackColor = System.Drawing.Color.Transparent
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbSave.Location = New System.Drawing.Point(298, 241)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(93, 46)
        Me.pbSave.TabIndex = 139
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.BackColor = System.Drawing.Color.Transparent
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCancel.Location = New System.Drawing.Point(465, 241)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(93, 46)
        Me.pbCancel.TabIndex = 140
        Me.pbCancel.TabStop = False
        '
        'pbDriverLicense
        '
        Me.pbDriverLicense.BackColor = System.Drawing.Color.Transparent
        Me.pbDriverLicense.Image = CType(resources.GetObject("pbDriverLicense.Image"), System.Drawing.Image)
        Me.pbDriverLicense.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDriverLicense.Location = New System.Drawing.Point(736, 200)
        Me.pbDriverLicense.Name = "pbDriverLicense"
        Me.pbDriverLicense.Size = New System.Drawing.Size(96, 32)
        Me.pbDriverLicense.TabIndex = 155
        Me.pbDriverLicense.TabStop = False
        Me.pbDriverLicense.Visible = False
        '
        'pbAirport
        '
        Me.pbAirport.BackColor = System.Drawing.Color.Transparent
        Me.pbAirport.Image = CType(resources.GetObject("pbAirport.Image"), System.Drawing.Image)
        Me.pbAirport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbAirport.Location = New System.Drawing.Point(624, 200)
        Me.pbAirport.Name = "pbAirport"
        Me.pbAirport.Size = New System.Drawing.Size(93, 32)
        Me.pbAirport.TabIndex = 154
        Me.pbAirport.TabStop = False
        Me.pbAirport.Visible = False
        '
        'txtMinStay
        '
        Me.txtMinStay.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMinStay.ForeColor = System.Drawing.Color.Red
        Me.txtMinStay.Location = New System.Drawing.Point(179, 256)
        Me.txtMinStay.Name = "txtMinStay"
        Me.txtMinStay.ReadOnly = True
        Me.txtMinStay.Size = New System.Drawing.Size(111, 21)
        Me.txtMinStay.TabIndex = 26
        Me.txtMinStay.TabStop = False
        Me.txtMinStay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMinStay.Visible = False
        '
        'lblMinStay
        '
        Me.lblMinStay.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblMinStay.ForeColor = System.Drawing.Color.Red
        Me.lblMinStay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMinStay.Location = New System.Drawing.Point(10, 257)
        Me.lblMinStay.Name = "lblMinStay"
        Me.lblMinStay.Size = New System.Drawing.Size(163, 20)
        Me.lblMinStay.TabIndex = 152
        Me.lblMinStay.Text = "Min Stay Nights"
        Me.lblMinStay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMinStay.Visible = False
        '
        'cboSource
        '
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.DropDownWidth = 260
        Me.cboSource.Location = New System.Drawing.Point(137, 63)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(101, 22)
        Me.cboSource.TabIndex = 2
        Me.cboSource.Tag = "CompanyCode"
        '
        'btnSource
        '
        Me.btnSource.CausesValidation = False
        Me.btnSource.ForeColor = System.Drawing.Color.Black
        Me.btnSource.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSource.Location = New System.Drawing.Point(11, 63)
        Me.btnSource.Name = "btnSource"
        Me.btnSource.Size = New System.Drawing.Size(120, 20)
        Me.btnSource.TabIndex = 150
        Me.btnSource.TabStop = False
        Me.btnSource.Text = "Company"
        '
        'cboReferral
        '
        Me.cboReferral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReferral.Location = New System.Drawing.Point(137, 87)
        Me.cboReferral.Name = "cboReferral"
        Me.cboReferral.Size = New System.Drawing.Size(162, 22)
        Me.cboReferral.TabIndex = 3
        Me.cboReferral.Tag = "SalesReferralCode"
        '
        'cboMarket
        '
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Location = New System.Drawing.Point(137, 39)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(162, 22)
        Me.cboMarket.TabIndex = 1
        Me.cboMarket.Tag = "SalesMarketSegment"
        '
        'txtTWConfReq
        '
        Me.txtTWConfReq.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtTWConfReq.Location = New System.Drawing.Point(179, 231)
        Me.txtTWConfReq.Name = "txtTWConfReq"
        Me.txtTWConfReq.ReadOnly = True
        Me.txtTWConfReq.Size = New System.Drawing.Size(111, 21)
        Me.txtTWConfReq.TabIndex = 25
        Me.txtTWConfReq.TabStop = False
        Me.txtTWConfReq.Visible = False
        '
        'cboGuaranteeType
        '
        Me.cboGuaranteeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGuaranteeType.Enabled = False
        Me.cboGuaranteeType.Items.AddRange(New Object() {"RM & TAX", "ALL CHARGES", "NONE"})
        Me.cboGuaranteeType.Location = New System.Drawing.Point(736, 136)
        Me.cboGuaranteeType.Name = "cboGuaranteeType"
        Me.cboGuaranteeType.Size = New System.Drawing.Size(152, 22)
        Me.cboGuaranteeType.TabIndex = 23
        Me.cboGuaranteeType.Tag = ""
        '
        'lblGuaranteeType
        '
        Me.lblGuaranteeType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGuaranteeType.Location = New System.Drawing.Point(616, 136)
        Me.lblGuaranteeType.Name = "lblGuaranteeType"
        Me.lblGuaranteeType.Size = New System.Drawing.Size(114, 20)
        Me.lblGuaranteeType.TabIndex = 143
        Me.lblGuaranteeType.Text = "Guarantee Type"
        '
        'btnTA
        '
        Me.btnTA.CausesValidation = False
        Me.btnTA.ForeColor = System.Drawing.Color.Black
        Me.btnTA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTA.Location = New System.Drawing.Point(11, 15)
        Me.btnTA.Name = "btnTA"
        Me.btnTA.Size = New System.Drawing.Size(120, 20)
        Me.btnTA.TabIndex = 141
        Me.btnTA.TabStop = False
        Me.btnTA.Text = "I.A.T.A. No"
        '
        'txtMultipleResID
        '
        Me.txtMultipleResID.BackColor = System.Drawing.SystemColors.Window
        Me.txtMultipleResID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMultipleResID.Location = New System.Drawing.Point(736, 160)
        Me.txtMultipleResID.Name = "txtMultipleResID"
        Me.txtMultipleResID.ReadOnly = True
        Me.txtMultipleResID.Size = New System.Drawing.Size(152, 21)
        Me.txtMultipleResID.TabIndex = 24
        '
        'lblStar0
        '
        Me.lblStar0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStar0.ForeColor = System.Drawing.Color.Red
        Me.lblStar0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStar0.Location = New System.Drawing.Point(259, 47)
        Me.lblStar0.Name = "lblStar0"
        Me.lblStar0.Size = New System.Drawing.Size(16, 8)
        Me.lblStar0.TabIndex = 84
        Me.lblStar0.Text = "*"
        Me.lblStar0.Visible = False
        '
        'lblStar2
        '
        Me.lblStar2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStar2.ForeColor = System.Drawing.Color.Red
        Me.lblStar2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStar2.Location = New System.Drawing.Point(259, 95)
        Me.lblStar2.Name = "lblStar2"
        Me.lblStar2.Size = New System.Drawing.Size(16, 8)
        Me.lblStar2.TabIndex = 83
        Me.lblStar2.Text = "*"
        Me.lblStar2.Visible = False
        '
        'lblStar1
        '
        Me.lblStar1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStar1.ForeColor = System.Drawing.Color.Red
        Me.lblStar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStar1.Location = New System.Drawing.Point(259, 71)
        Me.lblStar1.Name = "lblStar1"
        Me.lblStar1.Size = New System.Drawing.Size(16, 8)
        Me.lblStar1.TabIndex = 82
        Me.lblStar1.Text = "*"
        Me.lblStar1.Visible = False
        '
        'lblMultiple
        '
        Me.lblMultiple.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMultiple.Location = New System.Drawing.Point(616, 160)
        Me.lblMultiple.Name = "lblMultiple"
        Me.lblMultiple.Size = New System.Drawing.Size(114, 20)
        Me.lblMultiple.TabIndex = 80
        Me.lblMultiple.Text = "Multiple Res"
        '
        'cboRatePrivate
        '
        Me.cboRatePrivate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRatePrivate.Location = New System.Drawing.Point(736, 112)
        Me.cboRatePrivate.Name = "cboRatePrivate"
        Me.cboRatePrivate.Size = New System.Drawing.Size(152, 22)
        Me.cboRatePrivate.TabIndex = 22
        Me.cboRatePrivate.Tag = ""
        '
        'lblDisturb
        '
        Me.lblDisturb.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDisturb.Location = New System.Drawing.Point(616, 112)
        Me.lblDisturb.Name = "lblDisturb"
        Me.lblDisturb.Size = New System.Drawing.Size(114, 20)
        Me.lblDisturb.TabIndex = 78
        Me.lblDisturb.Text = "Rate Private"
        '
        'cboProfile
        '
        Me.cboProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProfile.Location = New System.Drawing.Point(736, 88)
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(152, 22)
        Me.cboProfile.TabIndex = 21
        Me.cboProfile.Tag = "GuestType"
        '
        'cboConf
        '
        Me.cboConf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConf.Location = New System.Drawing.Point(736, 64)
        Me.cboConf.Name = "cboConf"
        Me.cboConf.Size = New System.Drawing.Size(152, 22)
        Me.cboConf.TabIndex = 20
        Me.cboConf.Tag = "ConfirmationPref"
        '
        'Label49
        '
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(616, 65)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(114, 20)
        Me.Label49.TabIndex = 72
        Me.Label49.Text = "Conf Delivery"
        '
        'Label50
        '
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(616, 88)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(114, 20)
        Me.Label50.TabIndex = 71
        Me.Label50.Text = "Guest Profile"
        '
        'txtGroupName
        '
        Me.txtGroupName.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGroupName.Location = New System.Drawing.Point(419, 135)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.ReadOnly = True
        Me.txtGroupName.Size = New System.Drawing.Size(128, 21)
        Me.txtGroupName.TabIndex = 16
        Me.txtGroupName.TabStop = False
        '
        'txtCentralConf
        '
        Me.txtCentralConf.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCentralConf.Location = New System.Drawing.Point(419, 87)
        Me.txtCentralConf.Name = "txtCentralConf"
        Me.txtCentralConf.ReadOnly = True
        Me.txtCentralConf.Size = New System.Drawing.Size(192, 21)
        Me.txtCentralConf.TabIndex = 14
        Me.txtCentralConf.TabStop = False
        '
        'txtResMadeBy
        '
        Me.txtResMadeBy.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtResMadeBy.Location = New System.Drawing.Point(419, 15)
        Me.txtResMadeBy.MaxLength = 40
        Me.txtResMadeBy.Name = "txtResMadeBy"
        Me.txtResMadeBy.Size = New System.Drawing.Size(192, 21)
        Me.txtResMadeBy.TabIndex = 8
        '
        'txtMadeByAreaCode
        '
        Me.txtMadeByAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMadeByAreaCode.Location = New System.Drawing.Point(451, 39)
        Me.txtMadeByAreaCode.MaxLength = 4
        Me.txtMadeByAreaCode.Name = "txtMadeByAreaCode"
        Me.txtMadeByAreaCode.Size = New System.Drawing.Size(32, 21)
        Me.txtMadeByAreaCode.TabIndex = 10
        '
        'txtMadeByCountryCode
        '
        Me.txtMadeByCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMadeByCountryCode.Location = New System.Drawing.Point(419, 39)
        Me.txtMadeByCountryCode.MaxLength = 3
        Me.txtMadeByCountryCode.Name = "txtMadeByCountryCode"
        Me.txtMadeByCountryCode.Size = New System.Drawing.Size(33, 21)
        Me.txtMadeByCountryCode.TabIndex = 9
        '
        'txtMadeByPhone
        '
        Me.txtMadeByPhone.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMadeByPhone.Location = New System.Drawing.Point(483, 39)
        Me.txtMadeByPhone.MaxLength = 9
        Me.txtMadeByPhone.Name = "txtMadeByPhone"
        Me.txtMadeByPhone.Size = New System.Drawing.Size(127, 21)
        Me.txtMadeByPhone.TabIndex = 11
        '
        'txtClerkMade
        '
        Me.txtClerkMade.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtClerkMade.Location = New System.Drawing.Point(816, 277)
        Me.txtClerkMade.Name = "txtClerkMade"
        Me.txtClerkMade.ReadOnly = True
        Me.txtClerkMade.Size = New System.Drawing.Size(72, 21)
        Me.txtClerkMade.TabIndex = 19
        Me.txtClerkMade.TabStop = False
        Me.txtClerkMade.Visible = False
        '
        'txtDateMade
        '
        Me.txtDateMade.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDateMade.Location = New System.Drawing.Point(712, 277)
        Me.txtDateMade.Name = "txtDateMade"
        Me.txtDateMade.ReadOnly = True
        Me.txtDateMade.Size = New System.Drawing.Size(100, 21)
        Me.txtDateMade.TabIndex = 18
        Me.txtDateMade.TabStop = False
        Me.txtDateMade.Visible = False
        '
        'btnNewReq
        '
        Me.btnNewReq.CausesValidation = False
        Me.btnNewReq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewReq.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewReq.Image = CType(resources.GetObject("btnNewReq.Image"), System.Drawing.Image)
        Me.btnNewReq.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNewReq.Location = New System.Drawing.Point(235, 135)
        Me.btnNewReq.Name = "btnNewReq"
        Me.btnNewReq.Size = New System.Drawing.Size(64, 20)
        Me.btnNewReq.TabIndex = 7
        Me.btnNewReq.TabStop = False
        '
        'Label35
        '
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(307, 111)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(110, 20)
        Me.Label35.TabIndex = 60
        Me.Label35.Text = "3rd Party Conf#"
        '
        'Label36
        '
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(307, 135)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(110, 20)
        Me.Label36.TabIndex = 59
        Me.Label36.Text = "Group Name"
        '
        'lblLoyaltyID
        '
        Me.lblLoyaltyID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLoyaltyID.Location = New System.Drawing.Point(307, 64)
        Me.lblLoyaltyID.Name = "lblLoyaltyID"
        Me.lblLoyaltyID.Size = New System.Drawing.Size(65, 20)
        Me.lblLoyaltyID.TabIndex = 58
        Me.lblLoyaltyID.Text = "LORDATIX/Tier"
        Me.lblLoyaltyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label46
        '
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(307, 87)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(110, 20)
        Me.Label46.TabIndex = 57
        Me.Label46.Text = "Central Conf#"
        '
        'Label47
        '
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(307, 39)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(110, 20)
        Me.Label47.TabIndex = 56
        Me.Label47.Text = "Telephone"
        '
        'Label48
        '
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(307, 15)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(110, 20)
        Me.Label48.TabIndex = 55
        Me.Label48.Text = "Res Made By"
        '
        'txtInternal
        '
        Me.txtInternal.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtInternal.Location = New System.Drawing.Point(137, 182)
        Me.txtInternal.MaxLength = 120
        Me.txtInternal.Name = "txtInternal"
        Me.txtInternal.Size = New System.Drawing.Size(474, 21)
        Me.txtInternal.TabIndex = 7
        '
        'txtSpecialRequest
        '
        Me.txtSpecialRequest.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtSpecialRequest.Location = New System.Drawing.Point(137, 135)
        Me.txtSpecialRequest.Name = "txtSpecialRequest"
        Me.txtSpecialRequest.Size = New System.Drawing.Size(98, 21)
        Me.txtSpecialRequest.TabIndex = 5
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtComments.Location = New System.Drawing.Point(179, 159)
        Me.txtComments.MaxLength = 120
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(432, 21)
        Me.txtComments.TabIndex = 6
        '
        'cboReason
        '
        Me.cboReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReason.Location = New System.Drawing.Point(137, 111)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(162, 22)
        Me.cboReason.TabIndex = 4
        Me.cboReason.Tag = "SalesReasonForStay"
        '
        'cboIATA
        '
        Me.cboIATA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIATA.DropDownWidth = 260
        Me.cboIATA.Location = New System.Drawing.Point(137, 15)
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(162, 22)
        Me.cboIATA.TabIndex = 0
        Me.cboIATA.Tag = "TravelAgent"
        '
        'Label37
        '
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(11, 111)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(124, 20)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "Reason for Stay"
        '
        'Label38
        '
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(11, 136)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(124, 20)
        Me.Label38.TabIndex = 37
        Me.Label38.Text = "Special Request"
        '
        'Label39
        '
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(11, 159)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(124, 14)
        Me.Label39.TabIndex = 36
        Me.Label39.Text = "Comments"
        '
        'Label40
        '
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(11, 182)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(124, 20)
        Me.Label40.TabIndex = 35
        Me.Label40.Text = "Internal Use Only"
        '
        'Label42
        '
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(11, 87)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(124, 20)
        Me.Label42.TabIndex = 33
        Me.Label42.Text = "Referral Method"
        '
        'Label43
        '
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(11, 39)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(124, 20)
        Me.Label43.TabIndex = 32
        Me.Label43.Text = "Market Segment"
        '
        'Label44
        '
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(11, 15)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(120, 20)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "I.A.T.A. No"
        '
        'txtFranchiseMemberID
        '
        Me.txtFranchiseMemberID.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFranchiseMemberID.Location = New System.Drawing.Point(419, 63)
        Me.txtFranchiseMemberID.MaxLength = 19
        Me.txtFranchiseMemberID.Name = "txtFranchiseMemberID"
        Me.txtFranchiseMemberID.Size = New System.Drawing.Size(168, 18)
        Me.txtFranchiseMemberID.TabIndex = 12
        '
        'cboLanguage
        '
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Location = New System.Drawing.Point(736, 16)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(152, 22)
        Me.cboLanguage.TabIndex = 18
        '
        'Label18
        '
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(616, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(114, 20)
        Me.Label18.TabIndex = 159
        Me.Label18.Text = "Language"
        '
        'txtLORDATIXSwipe2
        '
        Me.txtLORDATIXSwipe2.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLORDATIXSwipe2.Location = New System.Drawing.Point(499, 184)
        Me.txtLORDATIXSwipe2.Name = "txtLORDATIXSwipe2"
        Me.txtLORDATIXSwipe2.Size = New System.Drawing.Size(64, 18)
        Me.txtLORDATIXSwipe2.TabIndex = 999
        '
        'txtLORDATIXSwipe
        '
        Me.txtLORDATIXSwipe.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLORDATIXSwipe.Location = New System.Drawing.Point(427, 184)
        Me.txtLORDATIXSwipe.Name = "txtLORDATIXSwipe"
        Me.txtLORDATIXSwipe.Size = New System.Drawing.Size(64, 18)
        Me.txtLORDATIXSwipe.TabIndex = 998
        Me.txtLORDATIXSwipe.TabStop = False
        '
        'lblTWConfReq
        '
        Me.lblTWConfReq.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblTWConfReq.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTWConfReq.Location = New System.Drawing.Point(10, 228)
        Me.lblTWConfReq.Name = "lblTWConfReq"
        Me.lblTWConfReq.Size = New System.Drawing.Size(163, 30)
        Me.lblTWConfReq.TabIndex = 147
        Me.lblTWConfReq.Text = "BW Cnf/Cxl Req"
        Me.lblTWConfReq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTWConfReq.Visible = False
        '
        'lblTWCxlReq
        '
        Me.lblTWCxlReq.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTWCxlReq.Location = New System.Drawing.Point(307, 231)
        Me.lblTWCxlReq.Name = "lblTWCxlReq"
        Me.lblTWCxlReq.Size = New System.Drawing.Size(137, 20)
        Me.lblTWCxlReq.TabIndex = 146
        Me.lblTWCxlReq.Text = "BW Cxl Req"
        Me.lblTWCxlReq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTWCxlReq.Visible = False
        '
        'btnGroupAdd
        '
        Me.btnGroupAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnGroupAdd.CausesValidation = False
        Me.btnGroupAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGroupAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGroupAdd.ForeColor = System.Drawing.Color.Transparent
        Me.btnGroupAdd.Image = CType(resources.GetObject("btnGroupAdd.Image"), System.Drawing.Image)
        Me.btnGroupAdd.Location = New System.Drawing.Point(547, 135)
        Me.btnGroupAdd.Name = "btnGroupAdd"
        Me.btnGroupAdd.Size = New System.Drawing.Size(64, 20)
        Me.btnGroupAdd.TabIndex = 1006
        Me.btnGroupAdd.TabStop = False
        Me.btnGroupAdd.UseVisualStyleBackColor = False
        Me.btnGroupAdd.Visible = False
        '
        'btnEventGroup
        '
        Me.btnEventGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEventGroup.CausesValidation = False
        Me.btnEventGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEventGroup.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEventGroup.ForeColor = System.Drawing.Color.Transparent
        Me.btnEventGroup.Image = CType(resources.GetObject("btnEventGroup.Image"), System.Drawing.Image)
        Me.btnEventGroup.Location = New System.Drawing.Point(547, 135)
        Me.btnEventGroup.Name = "btnEventGroup"
        Me.btnEventGroup.Size = New System.Drawing.Size(64, 20)
        Me.btnEventGroup.TabIndex = 1002
        Me.btnEventGroup.TabStop = False
        Me.btnEventGroup.UseVisualStyleBackColor = False
        Me.btnEventGroup.Visible = False
        '
        'Cal1
        '
        Me.Cal1.CausesValidation = False
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(904, 112)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 41
        Me.Cal1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblPreRegistered)
        Me.GroupBox2.Controls.Add(Me.txtBalance)
        Me.GroupBox2.Controls.Add(Me.txtActvCharge)
        Me.GroupBox2.Controls.Add(Me.lblActvCharge)
        Me.GroupBox2.Controls.Add(Me.txtOverRideWknd)
        Me.GroupBox2.Controls.Add(Me.txtTotals)
        Me.GroupBox2.Controls.Add(Me.txtDeposit)
        Me.GroupBox2.Controls.Add(Me.cboTax)
        Me.GroupBox2.Controls.Add(Me.cboExtra2)
        Me.GroupBox2.Controls.Add(Me.cboExtra1)
        Me.GroupBox2.Controls.Add(Me.txtRateWknd)
        Me.GroupBox2.Controls.Add(Me.lblWknd)
        Me.GroupBox2.Controls.Add(Me.lblDay)
        Me.GroupBox2.Controls.Add(Me.btnTaxExempt)
        Me.GroupBox2.Controls.Add(Me.btnPackages)
        Me.GroupBox2.Controls.Add(Me.cboDCodeWk)
        Me.GroupBox2.Controls.Add(Me.txtRate)
        Me.GroupBox2.Controls.Add(Me.txtActualWknd)
        Me.GroupBox2.Controls.Add(Me.txtOverRide)
        Me.GroupBox2.Controls.Add(Me.txtActual)
        Me.GroupBox2.Controls.Add(Me.cboPkg)
        Me.GroupBox2.Controls.Add(Me.lblDeposit)
        Me.GroupBox2.Controls.Add(Me.lblBalance)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblTotals)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.lblOverRide)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.cboDCodeWknd)
        Me.GroupBox2.Controls.Add(Me.btnGotoFolio)
        Me.GroupBox2.Location = New System.Drawing.Point(313, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(316, 304)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'lblPreRegistered
        '
        Me.lblPreRegistered.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPreRegistered.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.lblPreRegistered.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPreRegistered.Location = New System.Drawing.Point(0, 16)
        Me.lblPreRegistered.Name = "lblPreRegistered"
        Me.lblPreRegistered.Size = New System.Drawing.Size(112, 20)
        Me.lblPreRegistered.TabIndex = 20
        Me.lblPreRegistered.Text = "PRE REG"
        Me.lblPreRegistered.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPreRegistered.Visible = False
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtBalance.Location = New System.Drawing.Point(112, 264)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(92, 21)
        Me.txtBalance.TabIndex = 16
        Me.txtBalance.TabStop = False
        '
        'txtActvCharge
        '
        Me.txtActvCharge.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActvCharge.Location = New System.Drawing.Point(112, 241)
        Me.txtActvCharge.Name = "txtActvCharge"
        Me.txtActvCharge.ReadOnly = True
        Me.txtActvCharge.Size = New System.Drawing.Size(92, 21)
        Me.txtActvCharge.TabIndex = 15
        Me.txtActvCharge.TabStop = False
        '
        'lblActvCharge
        '
        Me.lblActvCharge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblActvCharge.Location = New System.Drawing.Point(8, 242)
        Me.lblActvCharge.Name = "lblActvCharge"
        Me.lblActvCharge.Size = New System.Drawing.Size(104, 20)
        Me.lblActvCharge.TabIndex = 157
        Me.lblActvCharge.Text = "Activities"
        '
        'txtOverRideWknd
        '
        Me.txtOverRideWknd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtOverRideWknd.Location = New System.Drawing.Point(208, 112)
        Me.txtOverRideWknd.Name = "txtOverRideWknd"
        Me.txtOverRideWknd.Size = New System.Drawing.Size(92, 21)
        Me.txtOverRideWknd.TabIndex = 7
        Me.txtOverRideWknd.Visible = False
        '
        'txtTotals
        '
        Me.txtTotals.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtTotals.Location = New System.Drawing.Point(112, 197)
        Me.txtTotals.Name = "txtTotals"
        Me.txtTotals.ReadOnly = True
        Me.txtTotals.Size = New System.Drawing.Size(92, 21)
        Me.txtTotals.TabIndex = 13
        Me.txtTotals.TabStop = False
        '
        'txtDeposit
        '
        Me.txtDeposit.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDeposit.Location = New System.Drawing.Point(112, 219)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.ReadOnly = True
        Me.txtDeposit.Size = New System.Drawing.Size(92, 21)
        Me.txtDeposit.TabIndex = 14
        Me.txtDeposit.TabStop = False
        '
        'cboTax
        '
        Me.cboTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTax.Enabled = False
        Me.cboTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTax.Items.AddRange(New Object() {"Taxable", "Exempt", "Partial"})
        Me.cboTax.Location = New System.Drawing.Point(112, 174)
        Me.cboTax.Name = "cboTax"
        Me.cboTax.Size = New System.Drawing.Size(92, 22)
        Me.cboTax.TabIndex = 12
        '
        'cboExtra2
        '
        Me.cboExtra2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtra2.DropDownWidth = 160
        Me.cboExtra2.Location = New System.Drawing.Point(208, 152)
        Me.cboExtra2.Name = "cboExtra2"
        Me.cboExtra2.Size = New System.Drawing.Size(92, 22)
        Me.cboExtra2.TabIndex = 11
        Me.cboExtra2.Tag = "vw_VM_genExtras"
        '
        'cboExtra1
        '
        Me.cboExtra1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtra1.DropDownWidth = 160
        Me.cboExtra1.Location = New System.Drawing.Point(112, 152)
        Me.cboExtra1.Name = "cboExtra1"
        Me.cboExtra1.Size = New System.Drawing.Size(92, 22)
        Me.cboExtra1.TabIndex = 10
        Me.cboExtra1.Tag = "vw_VM_genExtras"
        '
        'txtRateWknd
        '
        Me.txtRateWknd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtRateWknd.Location = New System.Drawing.Point(208, 40)
        Me.txtRateWknd.Name = "txtRateWknd"
        Me.txtRateWknd.ReadOnly = True
        Me.txtRateWknd.Size = New System.Drawing.Size(92, 21)
        Me.txtRateWknd.TabIndex = 1
        Me.txtRateWknd.TabStop = False
        '
        'lblWknd
        '
        Me.lblWknd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblWknd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWknd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWknd.Location = New System.Drawing.Point(205, 16)
        Me.lblWknd.Name = "lblWknd"
        Me.lblWknd.Size = New System.Drawing.Size(94, 20)
        Me.lblWknd.TabIndex = 35
        Me.lblWknd.Text = "WEEKEND"
        Me.lblWknd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDay
        '
        Me.lblDay.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDay.Location = New System.Drawing.Point(111, 17)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(94, 20)
        Me.lblDay.TabIndex = 34
        Me.lblDay.Text = "DAY"
        Me.lblDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTaxExempt
        '
        Me.btnTaxExempt.CausesValidation = False
        Me.btnTaxExempt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaxExempt.ForeColor = System.Drawing.Color.Transparent
        Me.btnTaxExempt.Image = CType(resources.GetObject("btnTaxExempt.Image"), System.Drawing.Image)
        Me.btnTaxExempt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTaxExempt.Location = New System.Drawing.Point(224, 176)
        Me.btnTaxExempt.Name = "btnTaxExempt"
        Me.btnTaxExempt.Size = New System.Drawing.Size(59, 20)
        Me.btnTaxExempt.TabIndex = 13
        Me.btnTaxExempt.TabStop = False
        '
        'btnPackages
        '
        Me.btnPackages.CausesValidation = False
        Me.btnPackages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPackages.ForeColor = System.Drawing.Color.Transparent
        Me.btnPackages.Image = CType(resources.GetObject("btnPackages.Image"), System.Drawing.Image)
        Me.btnPackages.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPackages.Location = New System.Drawing.Point(224, 132)
        Me.btnPackages.Name = "btnPackages"
        Me.btnPackages.Size = New System.Drawing.Size(59, 20)
        Me.btnPackages.TabIndex = 9
        Me.btnPackages.TabStop = False
        '
        'cboDCodeWk
        '
        Me.cboDCodeWk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDCodeWk.Location = New System.Drawing.Point(112, 63)
        Me.cboDCodeWk.Name = "cboDCodeWk"
        Me.cboDCodeWk.Size = New System.Drawing.Size(92, 22)
        Me.cboDCodeWk.TabIndex = 2
        Me.cboDCodeWk.Tag = "DiscountCode"
        '
        'txtRate
        '
        Me.txtRate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtRate.Location = New System.Drawing.Point(112, 40)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.ReadOnly = True
        Me.txtRate.Size = New System.Drawing.Size(92, 21)
        Me.txtRate.TabIndex = 0
        Me.txtRate.TabStop = False
        '
        'txtActualWknd
        '
        Me.txtActualWknd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActualWknd.Location = New System.Drawing.Point(208, 88)
        Me.txtActualWknd.Name = "txtActualWknd"
        Me.txtActualWknd.ReadOnly = True
        Me.txtActualWknd.Size = New System.Drawing.Size(92, 21)
        Me.txtActualWknd.TabIndex = 5
        Me.txtActualWknd.TabStop = False
        '
        'txtOverRide
        '
        Me.txtOverRide.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtOverRide.Location = New System.Drawing.Point(112, 108)
        Me.txtOverRide.Name = "txtOverRide"
        Me.txtOverRide.ReadOnly = True
        Me.txtOverRide.Size = New System.Drawing.Size(92, 21)
        Me.txtOverRide.TabIndex = 6
        '
        'txtActual
        '
        Me.txtActual.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActual.Location = New System.Drawing.Point(112, 86)
        Me.txtActual.Name = "txtActual"
        Me.txtActual.ReadOnly = True
        Me.txtActual.Size = New System.Drawing.Size(92, 21)
        Me.txtActual.TabIndex = 4
        Me.txtActual.TabStop = False
        '
        'cboPkg
        '
        Me.cboPkg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPkg.Enabled = False
        Me.cboPkg.Location = New System.Drawing.Point(112, 130)
        Me.cboPkg.Name = "cboPkg"
        Me.cboPkg.Size = New System.Drawing.Size(92, 22)
        Me.cboPkg.TabIndex = 8
        Me.cboPkg.Tag = "Package"
        '
        'lblDeposit
        '
        Me.lblDeposit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDeposit.Location = New System.Drawing.Point(8, 219)
        Me.lblDeposit.Name = "lblDeposit"
        Me.lblDeposit.Size = New System.Drawing.Size(104, 20)
        Me.lblDeposit.TabIndex = 9
        Me.lblDeposit.Text = "Deposits"
        '
        'lblBalance
        '
        Me.lblBalance.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBalance.Location = New System.Drawing.Point(8, 265)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(104, 20)
        Me.lblBalance.TabIndex = 8
        Me.lblBalance.Text = "Est. Balance"
        '
        'Label13
        '
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(8, 130)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 20)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Add On PKG"
        '
        'Label14
        '
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(8, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 20)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Extras"
        '
        'Label15
        '
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(8, 174)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 20)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Tax Status"
        '
        'lblTotals
        '
        Me.lblTotals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTotals.Location = New System.Drawing.Point(8, 196)
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.Size = New System.Drawing.Size(104, 20)
        Me.lblTotals.TabIndex = 4
        Me.lblTotals.Text = "Totals"
        '
        'Label17
        '
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(8, 86)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 20)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Actual Rate"
        '
        'lblOverRide
        '
        Me.lblOverRide.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOverRide.Location = New System.Drawing.Point(8, 108)
        Me.lblOverRide.Name = "lblOverRide"
        Me.lblOverRide.Size = New System.Drawing.Size(104, 20)
        Me.lblOverRide.TabIndex = 2
        Me.lblOverRide.Text = "Override Rate"
        '
        'Label19
        '
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(8, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(104, 20)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Discount Code"
        '
        'Label20
        '
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(8, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 20)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Room Rate"
        '
        'cboDCodeWknd
        '
        Me.cboDCodeWknd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDCodeWknd.Location = New System.Drawing.Point(208, 64)
        Me.cboDCodeWknd.Name = "cboDCodeWknd"
        Me.cboDCodeWknd.Size = New System.Drawing.Size(92, 22)
        Me.cboDCodeWknd.TabIndex = 3
        Me.cboDCodeWknd.Tag = "DiscountCode"
        '
        'btnGotoFolio
        '
        Me.btnGotoFolio.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnGotoFolio.CausesValidation = False
        Me.btnGotoFolio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGotoFolio.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGotoFolio.ForeColor = System.Drawing.Color.Transparent
        Me.btnGotoFolio.Image = CType(resources.GetObject("btnGotoFolio.Image"), System.Drawing.Image)
        Me.btnGotoFolio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGotoFolio.Location = New System.Drawing.Point(224, 238)
        Me.btnGotoFolio.Name = "btnGotoFolio"
        Me.btnGotoFolio.Size = New System.Drawing.Size(73, 24)
        Me.btnGotoFolio.TabIndex = 156
        Me.btnGotoFolio.TabStop = False
        Me.btnGotoFolio.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grpGuestTextEnable)
        Me.GroupBox3.Controls.Add(Me.txtTelephone)
        Me.GroupBox3.Controls.Add(Me.grpBWOffer)
        Me.GroupBox3.Controls.Add(Me.grpPartnerOffer)
        Me.GroupBox3.Controls.Add(Me.txtState)
        Me.GroupBox3.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox3.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox3.Controls.Add(Me.txtPmtTypeValue)
        Me.GroupBox3.Controls.Add(Me.cboCountry)
        Me.GroupBox3.Controls.Add(Me.txtCity)
        Me.GroupBox3.Controls.Add(Me.txtFaxArea)
        Me.GroupBox3.Controls.Add(Me.txtFaxCountry)
        Me.GroupBox3.Controls.Add(Me.txtAreaCode)
        Me.GroupBox3.Controls.Add(Me.txtCountryCode)
        Me.GroupBox3.Controls.Add(Me.txtEmail)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.txtResStatus)
        Me.GroupBox3.Controls.Add(Me.txtResID)
        Me.GroupBox3.Controls.Add(Me.txtFax)
        Me.GroupBox3.Controls.Add(Me.txtZip)
        Me.GroupBox3.Controls.Add(Me.txtAddr2)
        Me.GroupBox3.Controls.Add(Me.cboPmtMethod)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.txtAddr1)
        Me.GroupBox3.Controls.Add(Me.btnViewCL)
        Me.GroupBox3.Controls.Add(Me.txtExpDate)
        Me.GroupBox3.Location = New System.Drawing.Point(616, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(288, 304)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'grpGuestTextEnable
        '
        Me.grpGuestTextEnable.Controls.Add(Me.chkAllowSMS)
        Me.grpGuestTextEnable.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGuestTextEnable.Location = New System.Drawing.Point(202, 264)
        Me.grpGuestTextEnable.Name = "grpGuestTextEnable"
        Me.grpGuestTextEnable.Size = New System.Drawing.Size(86, 40)
        Me.grpGuestTextEnable.TabIndex = 150
        Me.grpGuestTextEnable.TabStop = False
        Me.grpGuestTextEnable.Text = "Opt-In Text"
        '
        'chkAllowSMS
        '
        Me.chkAllowSMS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowSMS.Location = New System.Drawing.Point(30, 16)
        Me.chkAllowSMS.Name = "chkAllowSMS"
        Me.chkAllowSMS.Size = New System.Drawing.Size(19, 19)
        Me.chkAllowSMS.TabIndex = 21
        Me.chkAllowSMS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTelephone
        '
        Me.txtTelephone.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtTelephone.Location = New System.Drawing.Point(176, 197)
        Me.txtTelephone.MaxLength = 9
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(104, 21)
        Me.txtTelephone.TabIndex = 21
        '
        'grpBWOffer
        '
        Me.grpBWOffer.Controls.Add(Me.rbtBWOfferN)
        Me.grpBWOffer.Controls.Add(Me.rbtBWOfferY)
        Me.grpBWOffer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBWOffer.Location = New System.Drawing.Point(0, 264)
        Me.grpBWOffer.Name = "grpBWOffer"
        Me.grpBWOffer.Size = New System.Drawing.Size(96, 40)
        Me.grpBWOffer.TabIndex = 28
        Me.grpBWOffer.TabStop = False
        Me.grpBWOffer.Text = "BW Emails"
        Me.grpBWOffer.Visible = False
        '
        'rbtBWOfferN
        '
        Me.rbtBWOfferN.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtBWOfferN.Location = New System.Drawing.Point(50, 16)
        Me.rbtBWOfferN.Name = "rbtBWOfferN"
        Me.rbtBWOfferN.Size = New System.Drawing.Size(28, 16)
        Me.rbtBWOfferN.TabIndex = 1
        Me.rbtBWOfferN.Text = "No"
        Me.rbtBWOfferN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbtBWOfferY
        '
        Me.rbtBWOfferY.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtBWOfferY.Location = New System.Drawing.Point(11, 16)
        Me.rbtBWOfferY.Name = "rbtBWOfferY"
        Me.rbtBWOfferY.Size = New System.Drawing.Size(28, 16)
        Me.rbtBWOfferY.TabIndex = 0
        Me.rbtBWOfferY.Text = "Y"
        Me.rbtBWOfferY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpPartnerOffer
        '
        Me.grpPartnerOffer.Controls.Add(Me.rbtPartnerOfferN)
        Me.grpPartnerOffer.Controls.Add(Me.rbtPartnerOfferY)
        Me.grpPartnerOffer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPartnerOffer.Location = New System.Drawing.Point(92, 264)
        Me.grpPartnerOffer.Name = "grpPartnerOffer"
        Me.grpPartnerOffer.Size = New System.Drawing.Size(118, 40)
        Me.grpPartnerOffer.TabIndex = 29
        Me.grpPartnerOffer.TabStop = False
        Me.grpPartnerOffer.Text = "Partner Emails"
        Me.grpPartnerOffer.Visible = False
        '
        'rbtPartnerOfferN
        '
        Me.rbtPartnerOfferN.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtPartnerOfferN.Location = New System.Drawing.Point(55, 16)
        Me.rbtPartnerOfferN.Name = "rbtPartnerOfferN"
        Me.rbtPartnerOfferN.Size = New System.Drawing.Size(28, 16)
        Me.rbtPartnerOfferN.TabIndex = 1
        Me.rbtPartnerOfferN.Text = "No"
        Me.rbtPartnerOfferN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbtPartnerOfferY
        '
        Me.rbtPartnerOfferY.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtPartnerOfferY.Location = New System.Drawing.Point(18, 16)
        Me.rbtPartnerOfferY.Name = "rbtPartnerOfferY"
        Me.rbtPartnerOfferY.Size = New System.Drawing.Size(28, 16)
        Me.rbtPartnerOfferY.TabIndex = 0
        Me.rbtPartnerOfferY.Text = "Y"
        Me.rbtPartnerOfferY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(104, 152)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(56, 21)
        Me.txtState.TabIndex = 14
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(8, 197)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(90, 22)
        Me.cboPhoneType1.TabIndex = 18
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(8, 220)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(90, 22)
        Me.cboPhoneType2.TabIndex = 22
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'txtPmtTypeValue
        '
        Me.txtPmtTypeValue.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtPmtTypeValue.Location = New System.Drawing.Point(8, 63)
        Me.txtPmtTypeValue.Name = "txtPmtTypeValue"
        Me.txtPmtTypeValue.ReadOnly = True
        Me.txtPmtTypeValue.Size = New System.Drawing.Size(272, 21)
        Me.txtPmtTypeValue.TabIndex = 4
        Me.txtPmtTypeValue.TabStop = False
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(104, 174)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(176, 22)
        Me.cboCountry.TabIndex = 17
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCity.Location = New System.Drawing.Point(104, 130)
        Me.txtCity.MaxLength = 40
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(176, 21)
        Me.txtCity.TabIndex = 12
        '
        'txtFaxArea
        '
        Me.txtFaxArea.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtFaxArea.Location = New System.Drawing.Point(141, 220)
        Me.txtFaxArea.MaxLength = 4
        Me.txtFaxArea.Name = "txtFaxArea"
        Me.txtFaxArea.Size = New System.Drawing.Size(34, 21)
        Me.txtFaxArea.TabIndex = 24
        '
        'txtFaxCountry
        '
        Me.txtFaxCountry.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtFaxCountry.Location = New System.Drawing.Point(104, 220)
        Me.txtFaxCountry.MaxLength = 3
        Me.txtFaxCountry.Name = "txtFaxCountry"
        Me.txtFaxCountry.Size = New System.Drawing.Size(36, 21)
        Me.txtFaxCountry.TabIndex = 23
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAreaCode.Location = New System.Drawing.Point(141, 197)
        Me.txtAreaCode.MaxLength = 4
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(34, 21)
        Me.txtAreaCode.TabIndex = 20
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCountryCode.Location = New System.Drawing.Point(104, 197)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(36, 21)
        Me.txtCountryCode.TabIndex = 19
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEmail.Location = New System.Drawing.Point(104, 242)
        Me.txtEmail.MaxLength = 80
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(176, 21)
        Me.txtEmail.TabIndex = 27
        '
        'Label34
        '
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(164, 154)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 20)
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "Zip"
        '
        'txtResStatus
        '
        Me.txtResStatus.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtResStatus.Location = New System.Drawing.Point(144, 16)
        Me.txtResStatus.Name = "txtResStatus"
        Me.txtResStatus.ReadOnly = True
        Me.txtResStatus.Size = New System.Drawing.Size(136, 21)
        Me.txtResStatus.TabIndex = 1
        Me.txtResStatus.TabStop = False
        Me.txtResStatus.Text = "NEW"
        Me.txtResStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtResID
        '
        Me.txtResID.BackColor = System.Drawing.SystemColors.Control
        Me.txtResID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtResID.Location = New System.Drawing.Point(8, 16)
        Me.txtResID.Name = "txtResID"
        Me.txtResID.ReadOnly = True
        Me.txtResID.Size = New System.Drawing.Size(136, 21)
        Me.txtResID.TabIndex = 0
        Me.txtResID.TabStop = False
        '
        'txtFax
        '
        Me.txtFax.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtFax.Location = New System.Drawing.Point(176, 220)
        Me.txtFax.MaxLength = 9
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(104, 21)
        Me.txtFax.TabIndex = 25
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtZip.Location = New System.Drawing.Point(192, 152)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(88, 21)
        Me.txtZip.TabIndex = 10
        '
        'txtAddr2
        '
        Me.txtAddr2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAddr2.Location = New System.Drawing.Point(104, 108)
        Me.txtAddr2.MaxLength = 40
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(176, 21)
        Me.txtAddr2.TabIndex = 8
        '
        'cboPmtMethod
        '
        Me.cboPmtMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPmtMethod.Location = New System.Drawing.Point(144, 40)
        Me.cboPmtMethod.Name = "cboPmtMethod"
        Me.cboPmtMethod.Size = New System.Drawing.Size(136, 22)
        Me.cboPmtMethod.TabIndex = 3
        Me.cboPmtMethod.Tag = ""
        '
        'Label24
        '
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(8, 244)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 20)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "Email Address"
        '
        'Label25
        '
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(8, 130)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 20)
        Me.Label25.TabIndex = 11
        Me.Label25.Text = "City"
        '
        'Label26
        '
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(8, 152)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 20)
        Me.Label26.TabIndex = 13
        Me.Label26.Text = "State/Prov"
        '
        'Label27
        '
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(8, 174)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 20)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Country"
        '
        'Label29
        '
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(8, 86)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 20)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Address1"
        '
        'Label30
        '
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(8, 108)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 20)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Address2"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(160, 65)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 20)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Exp:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(8, 40)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(136, 20)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Method of Payment"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddr1
        '
        Me.txtAddr1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAddr1.Location = New System.Drawing.Point(104, 86)
        Me.txtAddr1.MaxLength = 40
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(176, 21)
        Me.txtAddr1.TabIndex = 6
        '
        'btnViewCL
        '
        Me.btnViewCL.CausesValidation = False
        Me.btnViewCL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewCL.ForeColor = System.Drawing.Color.Transparent
        Me.btnViewCL.Image = CType(resources.GetObject("btnViewCL.Image"), System.Drawing.Image)
        Me.btnViewCL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnViewCL.Location = New System.Drawing.Point(200, 63)
        Me.btnViewCL.Name = "btnViewCL"
        Me.btnViewCL.Size = New System.Drawing.Size(55, 21)
        Me.btnViewCL.TabIndex = 149
        Me.btnViewCL.TabStop = False
        Me.btnViewCL.Visible = False
        '
        'txtExpDate
        '
        Me.txtExpDate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtExpDate.Location = New System.Drawing.Point(200, 64)
        Me.txtExpDate.MaxLength = 4
        Me.txtExpDate.Name = "txtExpDate"
        Me.txtExpDate.ReadOnly = True
        Me.txtExpDate.Size = New System.Drawing.Size(55, 21)
        Me.txtExpDate.TabIndex = 2
        Me.txtExpDate.TabStop = False
        '
        'grpDeposits
        '
        Me.grpDeposits.Controls.Add(Me.btnVoid)
        Me.grpDeposits.Controls.Add(Me.btnViewBWTransID)
        Me.grpDeposits.Controls.Add(Me.pbPrint)
        Me.grpDeposits.Controls.Add(Me.grdDeposit)
        Me.grpDeposits.Controls.Add(Me.btnRefund)
        Me.grpDeposits.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpDeposits.ForeColor = System.Drawing.Color.Black
        Me.grpDeposits.Location = New System.Drawing.Point(8, 304)
        Me.grpDeposits.Name = "grpDeposits"
        Me.grpDeposits.Size = New System.Drawing.Size(896, 304)
        Me.grpDeposits.TabIndex = 16
        Me.grpDeposits.TabStop = False
        Me.grpDeposits.Text = "Advanced Deposit Detail"
        '
        'btnVoid
        '
        Me.btnVoid.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVoid.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVoid.ForeColor = System.Drawing.Color.Transparent
        Me.btnVoid.Image = CType(resources.GetObject("btnVoid.Image"), System.Drawing.Image)
        Me.btnVoid.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnVoid.Location = New System.Drawing.Point(782, 13)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(96, 20)
        Me.btnVoid.TabIndex = 3
        Me.btnVoid.UseVisualStyleBackColor = False
        '
        'btnViewBWTransID
        '
        Me.btnViewBWTransID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewBWTransID.ForeColor = System.Drawing.Color.Transparent
        Me.btnViewBWTransID.Image = CType(resources.GetObject("btnViewBWTransID.Image"), System.Drawing.Image)
        Me.btnViewBWTransID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnViewBWTransID.Location = New System.Drawing.Point(600, 11)
        Me.btnViewBWTransID.Name = "btnViewBWTransID"
        Me.btnViewBWTransID.Size = New System.Drawing.Size(64, 24)
        Me.btnViewBWTransID.TabIndex = 1
        '
        'pbPrint
        '
        Me.pbPrint.BackColor = System.Drawing.Color.Transparent
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(728, 245)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(96, 48)
        Me.pbPrint.TabIndex = 12
        Me.pbPrint.TabStop = False
        '
        'grdDeposit
        '
        Me.grdDeposit.AllowEditing = False
        Me.grdDeposit.BackColor = System.Drawing.Color.White
        Me.grdDeposit.ColumnInfo = "9,1,0,0,0,105,Columns:"
        Me.grdDeposit.ExtendLastCol = True
        Me.grdDeposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDeposit.ForeColor = System.Drawing.Color.Black
        Me.grdDeposit.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdDeposit.Location = New System.Drawing.Point(12, 40)
        Me.grdDeposit.Name = "grdDeposit"
        Me.grdDeposit.Rows.DefaultSize = 21
        Me.grdDeposit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdDeposit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDeposit.Size = New System.Drawing.Size(876, 200)
        Me.grdDeposit.StyleInfo = resources.GetString("grdDeposit.StyleInfo")
        Me.grdDeposit.TabIndex = 4
        Me.grdDeposit.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDeposit.Tree.NodeImageCollapsed = CType(resources.GetObject("grdDeposit.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdDeposit.Tree.NodeImageExpanded = CType(resources.GetObject("grdDeposit.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'btnRefund
        '
        Me.btnRefund.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefund.ForeColor = System.Drawing.Color.Transparent
        Me.btnRefund.Image = CType(resources.GetObject("btnRefund.Image"), System.Drawing.Image)
        Me.btnRefund.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefund.Location = New System.Drawing.Point(672, 13)
        Me.btnRefund.Name = "btnRefund"
        Me.btnRefund.Size = New System.Drawing.Size(96, 20)
        Me.btnRefund.TabIndex = 2
        '
        'grpActivities
        '
        Me.grpActivities.Controls.Add(Me.grdActivityDetails)
        Me.grpActivities.Controls.Add(Me.btnShowExistingActv1)
        Me.grpActivities.Controls.Add(Me.btnReserveNewActv1)
        Me.grpActivities.Controls.Add(Me.lblSelectedActivity)
        Me.grpActivities.Controls.Add(Me.btnCal3)
        Me.grpActivities.Controls.Add(Me.txtSDDate)
        Me.grpActivities.Controls.Add(Me.Label22)
        Me.grpActivities.Controls.Add(Me.Cal2)
        Me.grpActivities.Controls.Add(Me.pbArrowLL)
        Me.grpActivities.Controls.Add(Me.pbArrowRR)
        Me.grpActivities.Controls.Add(Me.pbArrowL)
        Me.grpActivities.Controls.Add(Me.pbArrowR)
        Me.grpActivities.Controls.Add(Me.grdActivities)
        Me.grpActivities.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpActivities.Location = New System.Drawing.Point(8, 304)
        Me.grpActivities.Name = "grpActivities"
        Me.grpActivities.Size = New System.Drawing.Size(896, 304)
        Me.grpActivities.TabIndex = 17
        Me.grpActivities.TabStop = False
        Me.grpActivities.Text = "Scheduled Activities"
        '
        'grdActivityDetails
        '
        Me.grdActivityDetails.AllowEditing = False
        Me.grdActivityDetails.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdActivityDetails.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdActivityDetails.BackColor = System.Drawing.Color.White
        Me.grdActivityDetails.ColumnInfo = "4,0,4,0,0,105,Columns:"
        Me.grdActivityDetails.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdActivityDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdActivityDetails.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdActivityDetails.Location = New System.Drawing.Point(8, 47)
        Me.grdActivityDetails.Name = "grdActivityDetails"
        Me.grdActivityDetails.Rows.Count = 2
        Me.grdActivityDetails.Rows.DefaultSize = 21
        Me.grdActivityDetails.Rows.Fixed = 2
        Me.grdActivityDetails.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.grdActivityDetails.Size = New System.Drawing.Size(880, 217)
        Me.grdActivityDetails.StyleInfo = resources.GetString("grdActivityDetails.StyleInfo")
        Me.grdActivityDetails.TabIndex = 292
        Me.grdActivityDetails.TabStop = False
        Me.grdActivityDetails.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdActivityDetails.Tree.NodeImageCollapsed = CType(resources.GetObject("grdActivityDetails.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdActivityDetails.Tree.NodeImageExpanded = CType(resources.GetObject("grdActivityDetails.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'btnShowExistingActv1
        '
        Me.btnShowExistingActv1.CausesValidation = False
        Me.btnShowExistingActv1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowExistingActv1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowExistingActv1.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowExistingActv1.Image = CType(resources.GetObject("btnShowExistingActv1.Image"), System.Drawing.Image)
        Me.btnShowExistingActv1.Location = New System.Drawing.Point(416, 271)
        Me.btnShowExistingActv1.Name = "btnShowExistingActv1"
        Me.btnShowExistingActv1.Size = New System.Drawing.Size(96, 26)
        Me.btnShowExistingActv1.TabIndex = 308
        Me.btnShowExistingActv1.TabStop = False
        '
        'btnReserveNewActv1
        '
        Me.btnReserveNewActv1.CausesValidation = False
        Me.btnReserveNewActv1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReserveNewActv1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReserveNewActv1.ForeColor = System.Drawing.Color.Transparent
        Me.btnReserveNewActv1.Image = CType(resources.GetObject("btnReserveNewActv1.Image"), System.Drawing.Image)
        Me.btnReserveNewActv1.Location = New System.Drawing.Point(288, 271)
        Me.btnReserveNewActv1.Name = "btnReserveNewActv1"
        Me.btnReserveNewActv1.Size = New System.Drawing.Size(96, 26)
        Me.btnReserveNewActv1.TabIndex = 307
        Me.btnReserveNewActv1.TabStop = False
        '
        'lblSelectedActivity
        '
        Me.lblSelectedActivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblSelectedActivity.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSelectedActivity.ForeColor = System.Drawing.Color.Firebrick
        Me.lblSelectedActivity.Location = New System.Drawing.Point(235, 8)
        Me.lblSelectedActivity.Name = "lblSelectedActivity"
        Me.lblSelectedActivity.Size = New System.Drawing.Size(653, 40)
        Me.lblSelectedActivity.TabIndex = 301
        Me.lblSelectedActivity.Text = "Selected Activity:"
        Me.lblSelectedActivity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCal3
        '
        Me.btnCal3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCal3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCal3.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal3.Image = CType(resources.GetObject("btnCal3.Image"), System.Drawing.Image)
        Me.btnCal3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal3.Location = New System.Drawing.Point(200, 17)
        Me.btnCal3.Name = "btnCal3"
        Me.btnCal3.Size = New System.Drawing.Size(29, 21)
        Me.btnCal3.TabIndex = 295
        Me.btnCal3.TabStop = False
        Me.btnCal3.Text = "..."
        Me.btnCal3.UseVisualStyleBackColor = False
        '
        'txtSDDate
        '
        Me.txtSDDate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDDate.Location = New System.Drawing.Point(115, 16)
        Me.txtSDDate.Name = "txtSDDate"
        Me.txtSDDate.Size = New System.Drawing.Size(85, 23)
        Me.txtSDDate.TabIndex = 294
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(8, 15)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(101, 24)
        Me.Label22.TabIndex = 293
        Me.Label22.Text = "As Of"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cal2
        '
        Me.Cal2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Cal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal2.Location = New System.Drawing.Point(80, 41)
        Me.Cal2.MaxSelectionCount = 1
        Me.Cal2.Name = "Cal2"
        Me.Cal2.TabIndex = 303
        Me.Cal2.Visible = False
        '
        'pbArrowLL
        '
        Me.pbArrowLL.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowLL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowLL.Image = CType(resources.GetObject("pbArrowLL.Image"), System.Drawing.Image)
        Me.pbArrowLL.Location = New System.Drawing.Point(587, 264)
        Me.pbArrowLL.Name = "pbArrowLL"
        Me.pbArrowLL.Size = New System.Drawing.Size(64, 32)
        Me.pbArrowLL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowLL.TabIndex = 300
        Me.pbArrowLL.TabStop = False
        '
        'pbArrowRR
        '
        Me.pbArrowRR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowRR.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowRR.Image = CType(resources.GetObject("pbArrowRR.Image"), System.Drawing.Image)
        Me.pbArrowRR.Location = New System.Drawing.Point(740, 264)
        Me.pbArrowRR.Name = "pbArrowRR"
        Me.pbArrowRR.Size = New System.Drawing.Size(64, 32)
        Me.pbArrowRR.TabIndex = 299
        Me.pbArrowRR.TabStop = False
        '
        'pbArrowL
        '
        Me.pbArrowL.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowL.Image = CType(resources.GetObject("pbArrowL.Image"), System.Drawing.Image)
        Me.pbArrowL.Location = New System.Drawing.Point(658, 265)
        Me.pbArrowL.Name = "pbArrowL"
        Me.pbArrowL.Size = New System.Drawing.Size(36, 30)
        Me.pbArrowL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowL.TabIndex = 298
        Me.pbArrowL.TabStop = False
        '
        'pbArrowR
        '
        Me.pbArrowR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowR.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowR.Image = CType(resources.GetObject("pbArrowR.Image"), System.Drawing.Image)
        Me.pbArrowR.Location = New System.Drawing.Point(702, 265)
        Me.pbArrowR.Name = "pbArrowR"
        Me.pbArrowR.Size = New System.Drawing.Size(34, 30)
        Me.pbArrowR.TabIndex = 297
        Me.pbArrowR.TabStop = False
        '
        'grdActivities
        '
        Me.grdActivities.AllowEditing = False
        Me.grdActivities.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdActivities.BackColor = System.Drawing.Color.White
        Me.grdActivities.ColumnInfo = "3,0,3,0,0,105,Columns:"
        Me.grdActivities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdActivities.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdActivities.Location = New System.Drawing.Point(8, 46)
        Me.grdActivities.Name = "grdActivities"
        Me.grdActivities.Rows.Count = 1
        Me.grdActivities.Rows.DefaultSize = 21
        Me.grdActivities.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdActivities.Size = New System.Drawing.Size(880, 218)
        Me.grdActivities.StyleInfo = resources.GetString("grdActivities.StyleInfo")
        Me.grdActivities.TabIndex = 291
        Me.grdActivities.TabStop = False
        Me.grdActivities.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdActivities.Tree.NodeImageCollapsed = CType(resources.GetObject("grdActivities.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdActivities.Tree.NodeImageExpanded = CType(resources.GetObject("grdActivities.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'grpHistory
        '
        Me.grpHistory.Controls.Add(Me.btnHistoryOld)
        Me.grpHistory.Controls.Add(Me.btnHistoryNew)
        Me.grpHistory.Controls.Add(Me.grdHistory)
        Me.grpHistory.Controls.Add(Me.grpGuestIncentive)
        Me.grpHistory.Controls.Add(Me.grpGuestTotals)
        Me.grpHistory.Controls.Add(Me.grpGuestHistory)
        Me.grpHistory.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpHistory.Location = New System.Drawing.Point(8, 304)
        Me.grpHistory.Name = "grpHistory"
        Me.grpHistory.Size = New System.Drawing.Size(896, 304)
        Me.grpHistory.TabIndex = 18
        Me.grpHistory.TabStop = False
        '
        'btnHistoryOld
        '
        Me.btnHistoryOld.CausesValidation = False
        Me.btnHistoryOld.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHistoryOld.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHistoryOld.ForeColor = System.Drawing.Color.Transparent
        Me.btnHistoryOld.Image = CType(resources.GetObject("btnHistoryOld.Image"), System.Drawing.Image)
        Me.btnHistoryOld.Location = New System.Drawing.Point(440, 264)
        Me.btnHistoryOld.Name = "btnHistoryOld"
        Me.btnHistoryOld.Size = New System.Drawing.Size(64, 24)
        Me.btnHistoryOld.TabIndex = 5
        Me.btnHistoryOld.TabStop = False
        '
        'btnHistoryNew
        '
        Me.btnHistoryNew.CausesValidation = False
        Me.btnHistoryNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHistoryNew.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHistoryNew.ForeColor = System.Drawing.Color.Transparent
        Me.btnHistoryNew.Image = CType(resources.GetObject("btnHistoryNew.Image"), System.Drawing.Image)
        Me.btnHistoryNew.Location = New System.Drawing.Point(328, 264)
        Me.btnHistoryNew.Name = "btnHistoryNew"
        Me.btnHistoryNew.Size = New System.Drawing.Size(64, 24)
        Me.btnHistoryNew.TabIndex = 4
        Me.btnHistoryNew.TabStop = False
        '
        'grdHistory
        '
        Me.grdHistory.BackColor = System.Drawing.Color.White
        Me.grdHistory.ColumnInfo = "10,0,0,0,0,100,Columns:"
        Me.grdHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdHistory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdHistory.Location = New System.Drawing.Point(12, 120)
        Me.grdHistory.Name = "grdHistory"
        Me.grdHistory.Rows.Count = 1
        Me.grdHistory.Rows.DefaultSize = 20
        Me.grdHistory.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdHistory.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdHistory.Size = New System.Drawing.Size(876, 144)
        Me.grdHistory.StyleInfo = resources.GetString("grdHistory.StyleInfo")
        Me.grdHistory.TabIndex = 3
        Me.grdHistory.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdHistory.Tree.NodeImageCollapsed = CType(resources.GetObject("grdHistory.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdHistory.Tree.NodeImageExpanded = CType(resources.GetObject("grdHistory.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'grpGuestIncentive
        '
        Me.grpGuestIncentive.Controls.Add(Me.txtMemberNum)
        Me.grpGuestIncentive.Controls.Add(Me.txtEffectiveDate)
        Me.grpGuestIncentive.Controls.Add(Me.Label57)
        Me.grpGuestIncentive.Controls.Add(Me.Label59)
        Me.grpGuestIncentive.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGuestIncentive.ForeColor = System.Drawing.Color.Black
        Me.grpGuestIncentive.Location = New System.Drawing.Point(536, 24)
        Me.grpGuestIncentive.Name = "grpGuestIncentive"
        Me.grpGuestIncentive.Size = New System.Drawing.Size(352, 92)
        Me.grpGuestIncentive.TabIndex = 2
        Me.grpGuestIncentive.TabStop = False
        Me.grpGuestIncentive.Text = "Member"
        '
        'txtMemberNum
        '
        Me.txtMemberNum.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMemberNum.Location = New System.Drawing.Point(155, 27)
        Me.txtMemberNum.Name = "txtMemberNum"
        Me.txtMemberNum.ReadOnly = True
        Me.txtMemberNum.Size = New System.Drawing.Size(181, 21)
        Me.txtMemberNum.TabIndex = 46
        '
        'txtEffectiveDate
        '
        Me.txtEffectiveDate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEffectiveDate.Location = New System.Drawing.Point(155, 54)
        Me.txtEffectiveDate.Name = "txtEffectiveDate"
        Me.txtEffectiveDate.ReadOnly = True
        Me.txtEffectiveDate.Size = New System.Drawing.Size(181, 21)
        Me.txtEffectiveDate.TabIndex = 45
        '
        'Label57
        '
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(8, 53)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(144, 20)
        Me.Label57.TabIndex = 44
        Me.Label57.Text = "Effective Date"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(8, 25)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(144, 20)
        Me.Label59.TabIndex = 42
        Me.Label59.Text = "Guest Incentive #"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpGuestTotals
        '
        Me.grpGuestTotals.Controls.Add(Me.txtNumNights)
        Me.grpGuestTotals.Controls.Add(Me.txtRoomRev)
        Me.grpGuestTotals.Controls.Add(Me.Label54)
        Me.grpGuestTotals.Controls.Add(Me.Label56)
        Me.grpGuestTotals.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGuestTotals.ForeColor = System.Drawing.Color.Black
        Me.grpGuestTotals.Location = New System.Drawing.Point(272, 24)
        Me.grpGuestTotals.Name = "grpGuestTotals"
        Me.grpGuestTotals.Size = New System.Drawing.Size(255, 92)
        Me.grpGuestTotals.TabIndex = 1
        Me.grpGuestTotals.TabStop = False
        Me.grpGuestTotals.Text = "Totals"
        '
        'txtNumNights
        '
        Me.txtNumNights.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtNumNights.Location = New System.Drawing.Point(126, 26)
        Me.txtNumNights.Name = "txtNumNights"
        Me.txtNumNights.ReadOnly = True
        Me.txtNumNights.Size = New System.Drawing.Size(121, 21)
        Me.txtNumNights.TabIndex = 46
        '
        'txtRoomRev
        '
        Me.txtRoomRev.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtRoomRev.Location = New System.Drawing.Point(126, 54)
        Me.txtRoomRev.Name = "txtRoomRev"
        Me.txtRoomRev.ReadOnly = True
        Me.txtRoomRev.Size = New System.Drawing.Size(121, 21)
        Me.txtRoomRev.TabIndex = 45
        '
        'Label54
        '
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(8, 54)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(118, 20)
        Me.Label54.TabIndex = 44
        Me.Label54.Text = "Room Revenue"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label56
        '
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(8, 26)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(118, 20)
        Me.Label56.TabIndex = 42
        Me.Label56.Text = "# of Nights"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpGuestHistory
        '
        Me.grpGuestHistory.Controls.Add(Me.txtBirthDate)
        Me.grpGuestHistory.Controls.Add(Me.Label12)
        Me.grpGuestHistory.Controls.Add(Me.txtFirstDate)
        Me.grpGuestHistory.Controls.Add(Me.txtLastDate)
        Me.grpGuestHistory.Controls.Add(Me.Label51)
        Me.grpGuestHistory.Controls.Add(Me.Label53)
        Me.grpGuestHistory.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGuestHistory.ForeColor = System.Drawing.Color.Black
        Me.grpGuestHistory.Location = New System.Drawing.Point(16, 24)
        Me.grpGuestHistory.Name = "grpGuestHistory"
        Me.grpGuestHistory.Size = New System.Drawing.Size(248, 92)
        Me.grpGuestHistory.TabIndex = 0
        Me.grpGuestHistory.TabStop = False
        Me.grpGuestHistory.Text = "Dates"
        '
        'txtBirthDate
        '
        Me.txtBirthDate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtBirthDate.Location = New System.Drawing.Point(130, 64)
        Me.txtBirthDate.Name = "txtBirthDate"
        Me.txtBirthDate.Size = New System.Drawing.Size(109, 21)
        Me.txtBirthDate.TabIndex = 48
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(6, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(118, 20)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Birth Date"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFirstDate
        '
        Me.txtFirstDate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtFirstDate.Location = New System.Drawing.Point(130, 16)
        Me.txtFirstDate.Name = "txtFirstDate"
        Me.txtFirstDate.ReadOnly = True
        Me.txtFirstDate.Size = New System.Drawing.Size(109, 21)
        Me.txtFirstDate.TabIndex = 46
        '
        'txtLastDate
        '
        Me.txtLastDate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtLastDate.Location = New System.Drawing.Point(130, 40)
        Me.txtLastDate.Name = "txtLastDate"
        Me.txtLastDate.ReadOnly = True
        Me.txtLastDate.Size = New System.Drawing.Size(109, 21)
        Me.txtLastDate.TabIndex = 45
        '
        'Label51
        '
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(6, 40)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(118, 20)
        Me.Label51.TabIndex = 44
        Me.Label51.Text = "Last Date"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label53
        '
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(6, 18)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(118, 20)
        Me.Label53.TabIndex = 42
        Me.Label53.Text = "First Date"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpMod
        '
        Me.grpMod.Controls.Add(Me.grdModDetail)
        Me.grpMod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpMod.ForeColor = System.Drawing.Color.Black
        Me.grpMod.Location = New System.Drawing.Point(8, 304)
        Me.grpMod.Name = "grpMod"
        Me.grpMod.Size = New System.Drawing.Size(896, 304)
        Me.grpMod.TabIndex = 20
        Me.grpMod.TabStop = False
        Me.grpMod.Text = "Modification Details"
        '
        'grdModDetail
        '
        Me.grdModDetail.AllowEditing = False
        Me.grdModDetail.BackColor = System.Drawing.Color.White
        Me.grdModDetail.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdModDetail.ExtendLastCol = True
        Me.grdModDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdModDetail.ForeColor = System.Drawing.Color.Black
        Me.grdModDetail.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdModDetail.Location = New System.Drawing.Point(12, 26)
        Me.grdModDetail.Name = "grdModDetail"
        Me.grdModDetail.Rows.DefaultSize = 21
        Me.grdModDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdModDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdModDetail.Size = New System.Drawing.Size(876, 262)
        Me.grdModDetail.StyleInfo = resources.GetString("grdModDetail.StyleInfo")
        Me.grdModDetail.TabIndex = 0
        Me.grdModDetail.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdModDetail.Tree.NodeImageCollapsed = CType(resources.GetObject("grdModDetail.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdModDetail.Tree.NodeImageExpanded = CType(resources.GetObject("grdModDetail.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'grpresactvdetails
        '
        Me.grpresactvdetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpresactvdetails.Controls.Add(Me.txtActivityCharge)
        Me.grpresactvdetails.Controls.Add(Me.Label33)
        Me.grpresactvdetails.Controls.Add(Me.txtActivityTax)
        Me.grpresactvdetails.Controls.Add(Me.Label28)
        Me.grpresactvdetails.Controls.Add(Me.btnShowExistingActv)
        Me.grpresactvdetails.Controls.Add(Me.btnReserveNewActv)
        Me.grpresactvdetails.Controls.Add(Me.txtActivityTotal)
        Me.grpresactvdetails.Controls.Add(Me.Label23)
        Me.grpresactvdetails.Controls.Add(Me.grdResActivityDetail)
        Me.grpresactvdetails.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpresactvdetails.Location = New System.Drawing.Point(8, 304)
        Me.grpresactvdetails.Name = "grpresactvdetails"
        Me.grpresactvdetails.Size = New System.Drawing.Size(896, 304)
        Me.grpresactvdetails.TabIndex = 292
        Me.grpresactvdetails.TabStop = False
        Me.grpresactvdetails.Text = "Activities Reserved:"
        '
        'txtActivityCharge
        '
        Me.txtActivityCharge.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActivityCharge.Location = New System.Drawing.Point(578, 275)
        Me.txtActivityCharge.Name = "txtActivityCharge"
        Me.txtActivityCharge.ReadOnly = True
        Me.txtActivityCharge.Size = New System.Drawing.Size(72, 21)
        Me.txtActivityCharge.TabIndex = 46
        Me.txtActivityCharge.TabStop = False
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(485, 278)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(93, 16)
        Me.Label33.TabIndex = 45
        Me.Label33.Text = "SubTotal"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtActivityTax
        '
        Me.txtActivityTax.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActivityTax.Location = New System.Drawing.Point(688, 275)
        Me.txtActivityTax.Name = "txtActivityTax"
        Me.txtActivityTax.ReadOnly = True
        Me.txtActivityTax.Size = New System.Drawing.Size(72, 21)
        Me.txtActivityTax.TabIndex = 44
        Me.txtActivityTax.TabStop = False
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(650, 278)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(38, 16)
        Me.Label28.TabIndex = 43
        Me.Label28.Text = "Tax"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnShowExistingActv
        '
        Me.btnShowExistingActv.CausesValidation = False
        Me.btnShowExistingActv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowExistingActv.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowExistingActv.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowExistingActv.Image = CType(resources.GetObject("btnShowExistingActv.Image"), System.Drawing.Image)
        Me.btnShowExistingActv.Location = New System.Drawing.Point(352, 273)
        Me.btnShowExistingActv.Name = "btnShowExistingActv"
        Me.btnShowExistingActv.Size = New System.Drawing.Size(96, 26)
        Me.btnShowExistingActv.TabIndex = 42
        Me.btnShowExistingActv.TabStop = False
        '
        'btnReserveNewActv
        '
        Me.btnReserveNewActv.CausesValidation = False
        Me.btnReserveNewActv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReserveNewActv.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReserveNewActv.ForeColor = System.Drawing.Color.Transparent
        Me.btnReserveNewActv.Image = CType(resources.GetObject("btnReserveNewActv.Image"), System.Drawing.Image)
        Me.btnReserveNewActv.Location = New System.Drawing.Point(248, 273)
        Me.btnReserveNewActv.Name = "btnReserveNewActv"
        Me.btnReserveNewActv.Size = New System.Drawing.Size(96, 26)
        Me.btnReserveNewActv.TabIndex = 41
        Me.btnReserveNewActv.TabStop = False
        '
        'txtActivityTotal
        '
        Me.txtActivityTotal.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActivityTotal.Location = New System.Drawing.Point(800, 275)
        Me.txtActivityTotal.Name = "txtActivityTotal"
        Me.txtActivityTotal.ReadOnly = True
        Me.txtActivityTotal.Size = New System.Drawing.Size(88, 21)
        Me.txtActivityTotal.TabIndex = 38
        Me.txtActivityTotal.TabStop = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(760, 278)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 16)
        Me.Label23.TabIndex = 37
        Me.Label23.Text = "Total"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdResActivityDetail
        '
        Me.grdResActivityDetail.BackColor = System.Drawing.Color.White
        Me.grdResActivityDetail.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdResActivityDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResActivityDetail.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdResActivityDetail.Location = New System.Drawing.Point(8, 24)
        Me.grdResActivityDetail.Name = "grdResActivityDetail"
        Me.grdResActivityDetail.Rows.Count = 1
        Me.grdResActivityDetail.Rows.DefaultSize = 21
        Me.grdResActivityDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdResActivityDetail.Size = New System.Drawing.Size(880, 248)
        Me.grdResActivityDetail.StyleInfo = resources.GetString("grdResActivityDetail.StyleInfo")
        Me.grdResActivityDetail.TabIndex = 6
        Me.grdResActivityDetail.TabStop = False
        Me.grdResActivityDetail.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdResActivityDetail.Tree.NodeImageCollapsed = CType(resources.GetObject("grdResActivityDetail.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdResActivityDetail.Tree.NodeImageExpanded = CType(resources.GetObject("grdResActivityDetail.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmFroRes
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpGuest)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpDeposits)
        Me.Controls.Add(Me.grpMod)
        Me.Controls.Add(Me.grpresactvdetails)
        Me.Controls.Add(Me.grpActivities)
        Me.Controls.Add(Me.grpHistory)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpGuest.ResumeLayout(False)
        Me.grpGuest.PerformLayout()
        CType(Me.pbMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDriverLicense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAirport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpGuestTextEnable.ResumeLayout(False)
        Me.grpBWOffer.ResumeLayout(False)
        Me.grpPartnerOffer.ResumeLayout(False)
        Me.grpDeposits.ResumeLayout(False)
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpActivities.ResumeLayout(False)
        Me.grpActivities.PerformLayout()
        CType(Me.grdActivityDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdActivities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHistory.ResumeLayout(False)
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGuestIncentive.ResumeLayout(False)
        Me.grpGuestIncentive.PerformLayout()
        Me.grpGuestTotals.ResumeLayout(False)
        Me.grpGuestTotals.PerformLayout()
        Me.grpGuestHistory.ResumeLayout(False)
        Me.grpGuestHistory.PerformLayout()
        Me.grpMod.ResumeLayout(False)
        CType(Me.grdModDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpresactvdetails.ResumeLayout(False)
        Me.grpresactvdetails.PerformLayout()
        CType(Me.grdResActivityDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
