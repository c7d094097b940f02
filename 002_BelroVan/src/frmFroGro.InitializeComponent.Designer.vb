Partial Class frmFroGro
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroGro))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtExpDate = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtFaxArea = New System.Windows.Forms.TextBox()
        Me.txtFaxCountry = New System.Windows.Forms.TextBox()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.txtGroupStatus = New System.Windows.Forms.TextBox()
        Me.txtGroupID = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtPmtTypeValue = New System.Windows.Forms.TextBox()
        Me.cboPmtMethod = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cboConf = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox()
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cboGroupPlannerAddrType = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboAllocDropCode = New System.Windows.Forms.ComboBox()
        Me.ChkAllowFDPickUp = New System.Windows.Forms.CheckBox()
        Me.btnCalAllocDrop = New System.Windows.Forms.Button()
        Me.btnReactivate = New System.Windows.Forms.Button()
        Me.txtAllocDropDays = New BelroVan.Controls.DataColumnBox()
        Me.cboLanguage = New System.Windows.Forms.ComboBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.btnCalDep = New System.Windows.Forms.Button()
        Me.txtSpecialRequest = New System.Windows.Forms.TextBox()
        Me.btnTaxExempt = New System.Windows.Forms.Button()
        Me.btnPackages = New System.Windows.Forms.Button()
        Me.btnNewReq = New System.Windows.Forms.Button()
        Me.cboTax = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cboIATA = New System.Windows.Forms.ComboBox()
        Me.txtDepReq = New System.Windows.Forms.TextBox()
        Me.txtDepPaid = New System.Windows.Forms.TextBox()
        Me.cboGuaranteeType = New System.Windows.Forms.ComboBox()
        Me.txtDepositDue = New System.Windows.Forms.TextBox()
        Me.cboPkg = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboCustomConfLetter = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSource = New System.Windows.Forms.Button()
        Me.btnCompanyAdd = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboDiscount = New System.Windows.Forms.ComboBox()
        Me.txtHSPGroupID = New System.Windows.Forms.TextBox()
        Me.btnNewArrival = New System.Windows.Forms.Button()
        Me.btnCalAll = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtContactFName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.txtSearchGroupID = New System.Windows.Forms.TextBox()
        Me.cboReason = New System.Windows.Forms.ComboBox()
        Me.cboReferral = New System.Windows.Forms.ComboBox()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.cboMarket = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtDeparture = New System.Windows.Forms.TextBox()
        Me.txtContactLName = New System.Windows.Forms.TextBox()
        Me.txtArrival = New System.Windows.Forms.TextBox()
        Me.txtEventName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.txtAllocationDrop = New System.Windows.Forms.TextBox()
        Me.txtInternal = New System.Windows.Forms.TextBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.grpComments = New System.Windows.Forms.GroupBox()
        Me.grpGroupActvdetails = New System.Windows.Forms.GroupBox()
        Me.grdResActivityDetail = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtActivityCharge = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtActivityTax = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.btnShowExistingActv = New System.Windows.Forms.Button()
        Me.btnReserveNewActv = New System.Windows.Forms.Button()
        Me.txtActivityTotal = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.grpAllocations = New System.Windows.Forms.GroupBox()
        Me.btnReSync = New System.Windows.Forms.Button()
        Me.btnRemoveCRSCode = New System.Windows.Forms.Button()
        Me.btnBWGroupInfo = New System.Windows.Forms.Button()
        Me.pbEventCal = New System.Windows.Forms.PictureBox()
        Me.btnShowPickUps = New System.Windows.Forms.Button()
        Me.cmdAvail = New System.Windows.Forms.Button()
        Me.btnRoomAll = New System.Windows.Forms.Button()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.grdRmAllocation = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpMod = New System.Windows.Forms.GroupBox()
        Me.grdMod = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpDeposits = New System.Windows.Forms.GroupBox()
        Me.btnVoid = New System.Windows.Forms.Button()
        Me.btnRefund = New System.Windows.Forms.Button()
        Me.grdDeposit = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.grpActivities = New System.Windows.Forms.GroupBox()
        Me.btnShowExistingActv1 = New System.Windows.Forms.Button()
        Me.btnReserveNewActv1 = New System.Windows.Forms.Button()
        Me.pbArrowLL = New System.Windows.Forms.PictureBox()
        Me.pbArrowRR = New System.Windows.Forms.PictureBox()
        Me.pbArrowL = New System.Windows.Forms.PictureBox()
        Me.pbArrowR = New System.Windows.Forms.PictureBox()
        Me.Cal2 = New System.Windows.Forms.MonthCalendar()
        Me.grdActivities = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblSelectedActivity = New System.Windows.Forms.Label()
        Me.btnCal3 = New System.Windows.Forms.Button()
        Me.txtSDDate = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.grdActivityDetails = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpBWGroupInfo = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtBWGroupID = New System.Windows.Forms.TextBox()
        Me.pbLORDATIXLookup = New System.Windows.Forms.Button()
        Me.btnSyncGroup = New System.Windows.Forms.Button()
        Me.btnRestrictions = New System.Windows.Forms.Button()
        Me.pbCancelBWInfo = New System.Windows.Forms.PictureBox()
        Me.pbSaveBWInfo = New System.Windows.Forms.PictureBox()
        Me.btnAllocations = New System.Windows.Forms.Button()
        Me.txtGroupPlannerLORDATIX = New System.Windows.Forms.TextBox()
        Me.txtBWComments = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txteLeadID = New System.Windows.Forms.TextBox()
        Me.txtGroupOnlineURL = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtBWRatePlanCode = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cboGuaranteeMethod = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cboCancelPolicy = New System.Windows.Forms.ComboBox()
        Me.cboGroupType = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.cboBookingChannel = New System.Windows.Forms.ComboBox()
        Me.grpRestrictions = New System.Windows.Forms.GroupBox()
        Me.btnBWGroupInfo2 = New System.Windows.Forms.Button()
        Me.grdRestrictions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpComments.SuspendLayout()
        Me.grpGroupActvdetails.SuspendLayout()
        CType(Me.grdResActivityDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAllocations.SuspendLayout()
        CType(Me.pbEventCal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRmAllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMod.SuspendLayout()
        CType(Me.grdMod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDeposits.SuspendLayout()
        CType(Me.grdDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpActivities.SuspendLayout()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdActivities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdActivityDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBWGroupInfo.SuspendLayout()
        CType(Me.pbCancelBWInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSaveBWInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRestrictions.SuspendLayout()
        CType(Me.grdRestrictions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtState)
        Me.GroupBox3.Controls.Add(Me.txtExpDate)
        Me.GroupBox3.Controls.Add(Me.cboCountry)
        Me.GroupBox3.Controls.Add(Me.txtCity)
        Me.GroupBox3.Controls.Add(Me.txtFaxArea)
        Me.GroupBox3.Controls.Add(Me.txtFaxCountry)
        Me.GroupBox3.Controls.Add(Me.txtAreaCode)
        Me.GroupBox3.Controls.Add(Me.txtCountryCode)
        Me.GroupBox3.Controls.Add(Me.txtEmail)
        Me.GroupBox3.Controls.Add(Me.txtTelephone)
        Me.GroupBox3.Controls.Add(Me.txtGroupStatus)
        Me.GroupBox3.Controls.Add(Me.txtGroupID)
        Me.GroupBox3.Controls.Add(Me.txtFax)
        Me.GroupBox3.Controls.Add(Me.txtZip)
        Me.GroupBox3.Controls.Add(Me.txtAdd2)
        Me.GroupBox3.Controls.Add(Me.txtAdd1)
        Me.GroupBox3.Controls.Add(Me.txtPmtTypeValue)
        Me.GroupBox3.Controls.Add(Me.cboPmtMethod)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.cboConf)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox3.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Location = New System.Drawing.Point(589, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 311)
        Me.GroupBox3.TabIndex = 200
        Me.GroupBox3.TabStop = False
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(96, 160)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(42, 21)
        Me.txtState.TabIndex = 215
        '
        'txtExpDate
        '
        Me.txtExpDate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtExpDate.Location = New System.Drawing.Point(200, 64)
        Me.txtExpDate.MaxLength = 4
        Me.txtExpDate.Name = "txtExpDate"
        Me.txtExpDate.ReadOnly = True
        Me.txtExpDate.Size = New System.Drawing.Size(56, 21)
        Me.txtExpDate.TabIndex = 207
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.ItemHeight = 14
        Me.cboCountry.Location = New System.Drawing.Point(96, 183)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(160, 22)
        Me.cboCountry.TabIndex = 219
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCity.Location = New System.Drawing.Point(96, 134)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(160, 21)
        Me.txtCity.TabIndex = 213
        '
        'txtFaxArea
        '
        Me.txtFaxArea.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtFaxArea.Location = New System.Drawing.Point(124, 232)
        Me.txtFaxArea.MaxLength = 4
        Me.txtFaxArea.Name = "txtFaxArea"
        Me.txtFaxArea.Size = New System.Drawing.Size(32, 21)
        Me.txtFaxArea.TabIndex = 226
        '
        'txtFaxCountry
        '
        Me.txtFaxCountry.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtFaxCountry.Location = New System.Drawing.Point(96, 232)
        Me.txtFaxCountry.MaxLength = 3
        Me.txtFaxCountry.Name = "txtFaxCountry"
        Me.txtFaxCountry.Size = New System.Drawing.Size(33, 21)
        Me.txtFaxCountry.TabIndex = 225
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAreaCode.Location = New System.Drawing.Point(124, 208)
        Me.txtAreaCode.MaxLength = 4
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(32, 21)
        Me.txtAreaCode.TabIndex = 222
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCountryCode.Location = New System.Drawing.Point(96, 208)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(33, 21)
        Me.txtCountryCode.TabIndex = 221
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEmail.Location = New System.Drawing.Point(96, 256)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(160, 21)
        Me.txtEmail.TabIndex = 230
        '
        'txtTelephone
        '
        Me.txtTelephone.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtTelephone.Location = New System.Drawing.Point(160, 208)
        Me.txtTelephone.MaxLength = 9
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(96, 21)
        Me.txtTelephone.TabIndex = 223
        '
        'txtGroupStatus
        '
        Me.txtGroupStatus.BackColor = System.Drawing.SystemColors.Control
        Me.txtGroupStatus.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGroupStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGroupStatus.Location = New System.Drawing.Point(136, 16)
        Me.txtGroupStatus.Name = "txtGroupStatus"
        Me.txtGroupStatus.ReadOnly = True
        Me.txtGroupStatus.Size = New System.Drawing.Size(120, 21)
        Me.txtGroupStatus.TabIndex = 202
        Me.txtGroupStatus.Text = "NEW"
        Me.txtGroupStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGroupID
        '
        Me.txtGroupID.BackColor = System.Drawing.SystemColors.Control
        Me.txtGroupID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGroupID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGroupID.Location = New System.Drawing.Point(8, 16)
        Me.txtGroupID.Name = "txtGroupID"
        Me.txtGroupID.ReadOnly = True
        Me.txtGroupID.Size = New System.Drawing.Size(128, 21)
        Me.txtGroupID.TabIndex = 201
        Me.txtGroupID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFax
        '
        Me.txtFax.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtFax.Location = New System.Drawing.Point(160, 232)
        Me.txtFax.MaxLength = 9
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(96, 21)
        Me.txtFax.TabIndex = 227
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtZip.Location = New System.Drawing.Point(164, 159)
        Me.txtZip.MaxLength = 9
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(92, 21)
        Me.txtZip.TabIndex = 217
        '
        'txtAdd2
        '
        Me.txtAdd2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAdd2.Location = New System.Drawing.Point(96, 110)
        Me.txtAdd2.MaxLength = 30
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(160, 21)
        Me.txtAdd2.TabIndex = 211
        '
        'txtAdd1
        '
        Me.txtAdd1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAdd1.Location = New System.Drawing.Point(96, 86)
        Me.txtAdd1.MaxLength = 30
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(160, 21)
        Me.txtAdd1.TabIndex = 209
        '
        'txtPmtTypeValue
        '
        Me.txtPmtTypeValue.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtPmtTypeValue.Location = New System.Drawing.Point(8, 63)
        Me.txtPmtTypeValue.Name = "txtPmtTypeValue"
        Me.txtPmtTypeValue.ReadOnly = True
        Me.txtPmtTypeValue.Size = New System.Drawing.Size(152, 21)
        Me.txtPmtTypeValue.TabIndex = 205
        '
        'cboPmtMethod
        '
        Me.cboPmtMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPmtMethod.ItemHeight = 14
        Me.cboPmtMethod.Location = New System.Drawing.Point(136, 40)
        Me.cboPmtMethod.Name = "cboPmtMethod"
        Me.cboPmtMethod.Size = New System.Drawing.Size(120, 22)
        Me.cboPmtMethod.TabIndex = 204
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(8, 258)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 20)
        Me.Label24.TabIndex = 228
        Me.Label24.Text = "Email"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(8, 135)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(85, 20)
        Me.Label25.TabIndex = 212
        Me.Label25.Text = "City"
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(8, 160)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 20)
        Me.Label26.TabIndex = 214
        Me.Label26.Text = "State/Prov"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(8, 184)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(85, 20)
        Me.Label27.TabIndex = 218
        Me.Label27.Text = "Country"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(8, 87)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 20)
        Me.Label29.TabIndex = 208
        Me.Label29.Text = "Address1"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(8, 111)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(85, 20)
        Me.Label30.TabIndex = 210
        Me.Label30.Text = "Address2"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(169, 68)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(25, 15)
        Me.Label31.TabIndex = 206
        Me.Label31.Text = "Exp"
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(8, 40)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(130, 20)
        Me.Label32.TabIndex = 203
        Me.Label32.Text = "Method of Payment"
        '
        'cboConf
        '
        Me.cboConf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConf.ItemHeight = 14
        Me.cboConf.Location = New System.Drawing.Point(128, 280)
        Me.cboConf.Name = "cboConf"
        Me.cboConf.Size = New System.Drawing.Size(128, 22)
        Me.cboConf.TabIndex = 232
        Me.cboConf.Tag = "ConfirmationPref"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(8, 284)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(93, 16)
        Me.Label49.TabIndex = 231
        Me.Label49.Text = "Conf Delivery"
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(8, 208)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(85, 22)
        Me.cboPhoneType1.TabIndex = 220
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(8, 232)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(85, 22)
        Me.cboPhoneType2.TabIndex = 224
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(138, 161)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(28, 16)
        Me.Label34.TabIndex = 216
        Me.Label34.Text = "Zip"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboGroupPlannerAddrType
        '
        Me.cboGroupPlannerAddrType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupPlannerAddrType.Location = New System.Drawing.Point(736, 24)
        Me.cboGroupPlannerAddrType.Name = "cboGroupPlannerAddrType"
        Me.cboGroupPlannerAddrType.Size = New System.Drawing.Size(104, 22)
        Me.cboGroupPlannerAddrType.TabIndex = 617
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboAllocDropCode)
        Me.GroupBox2.Controls.Add(Me.ChkAllowFDPickUp)
        Me.GroupBox2.Controls.Add(Me.btnCalAllocDrop)
        Me.GroupBox2.Controls.Add(Me.btnReactivate)
        Me.GroupBox2.Controls.Add(Me.txtAllocDropDays)
        Me.GroupBox2.Controls.Add(Me.cboLanguage)
        Me.GroupBox2.Controls.Add(Me.lblLanguage)
        Me.GroupBox2.Controls.Add(Me.txtBalance)
        Me.GroupBox2.Controls.Add(Me.lblBalance)
        Me.GroupBox2.Controls.Add(Me.btnCalDep)
        Me.GroupBox2.Controls.Add(Me.txtSpecialRequest)
        Me.GroupBox2.Controls.Add(Me.btnTaxExempt)
        Me.GroupBox2.Controls.Add(Me.btnPackages)
        Me.GroupBox2.Controls.Add(Me.btnNewReq)
        Me.GroupBox2.Controls.Add(Me.cboTax)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.cboIATA)
        Me.GroupBox2.Controls.Add(Me.txtDepReq)
        Me.GroupBox2.Controls.Add(Me.txtDepPaid)
        Me.GroupBox2.Controls.Add(Me.cboGuaranteeType)
        Me.GroupBox2.Controls.Add(Me.txtDepositDue)
        Me.GroupBox2.Controls.Add(Me.cboPkg)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.cboCustomConfLetter)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(279, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 311)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'cboAllocDropCode
        '
        Me.cboAllocDropCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllocDropCode.DropDownWidth = 180
        Me.cboAllocDropCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAllocDropCode.Items.AddRange(New Object() {"Days before Arrival", "Arrival Date", "Departure Date", "Days from Audit Date"})
        Me.cboAllocDropCode.Location = New System.Drawing.Point(152, 208)
        Me.cboAllocDropCode.Name = "cboAllocDropCode"
        Me.cboAllocDropCode.Size = New System.Drawing.Size(120, 21)
        Me.cboAllocDropCode.TabIndex = 122
        '
        'ChkAllowFDPickUp
        '
        Me.ChkAllowFDPickUp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAllowFDPickUp.Location = New System.Drawing.Point(5, 115)
        Me.ChkAllowFDPickUp.Name = "ChkAllowFDPickUp"
        Me.ChkAllowFDPickUp.Size = New System.Drawing.Size(195, 16)
        Me.ChkAllowFDPickUp.TabIndex = 111
        Me.ChkAllowFDPickUp.Text = "Allow FD to Pickup Rm"
        '
        'btnCalAllocDrop
        '
        Me.btnCalAllocDrop.Enabled = False
        Me.btnCalAllocDrop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalAllocDrop.ForeColor = System.Drawing.Color.Transparent
        Me.btnCalAllocDrop.Image = CType(resources.GetObject("btnCalAllocDrop.Image"), System.Drawing.Image)
        Me.btnCalAllocDrop.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCalAllocDrop.Location = New System.Drawing.Point(270, 208)
        Me.btnCalAllocDrop.Name = "btnCalAllocDrop"
        Me.btnCalAllocDrop.Size = New System.Drawing.Size(29, 21)
        Me.btnCalAllocDrop.TabIndex = 124
        '
        'btnReactivate
        '
        Me.btnReactivate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnReactivate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReactivate.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReactivate.ForeColor = System.Drawing.Color.Transparent
        Me.btnReactivate.Image = CType(resources.GetObject("btnReactivate.Image"), System.Drawing.Image)
        Me.btnReactivate.Location = New System.Drawing.Point(75, 205)
        Me.btnReactivate.Name = "btnReactivate"
        Me.btnReactivate.Size = New System.Drawing.Size(68, 24)
        Me.btnReactivate.TabIndex = 121
        Me.btnReactivate.UseVisualStyleBackColor = False
        Me.btnReactivate.Visible = False
        '
        'txtAllocDropDays
        '
        Me.txtAllocDropDays.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtAllocDropDays.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Int64
        Me.txtAllocDropDays.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllocDropDays.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtAllocDropDays.Location = New System.Drawing.Point(270, 209)
        Me.txtAllocDropDays.Name = "txtAllocDropDays"
        Me.txtAllocDropDays.Size = New System.Drawing.Size(26, 21)
        Me.txtAllocDropDays.TabIndex = 123
        Me.txtAllocDropDays.Value = ""
        '
        'cboLanguage
        '
        Me.cboLanguage.Location = New System.Drawing.Point(152, 256)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(144, 22)
        Me.cboLanguage.TabIndex = 129
        '
        'lblLanguage
        '
        Me.lblLanguage.Location = New System.Drawing.Point(5, 256)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(144, 23)
        Me.lblLanguage.TabIndex = 128
        Me.lblLanguage.Text = "Language"
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtBalance.Location = New System.Drawing.Point(152, 184)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(144, 21)
        Me.txtBalance.TabIndex = 119
        '
        'lblBalance
        '
        Me.lblBalance.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.lblBalance.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBalance.Location = New System.Drawing.Point(5, 184)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(144, 20)
        Me.lblBalance.TabIndex = 118
        Me.lblBalance.Text = "Est. Balance"
        '
        'btnCalDep
        '
        Me.btnCalDep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalDep.ForeColor = System.Drawing.Color.Transparent
        Me.btnCalDep.Image = CType(resources.GetObject("btnCalDep.Image"), System.Drawing.Image)
        Me.btnCalDep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCalDep.Location = New System.Drawing.Point(232, 160)
        Me.btnCalDep.Name = "btnCalDep"
        Me.btnCalDep.Size = New System.Drawing.Size(29, 21)
        Me.btnCalDep.TabIndex = 117
        '
        'txtSpecialRequest
        '
        Me.txtSpecialRequest.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtSpecialRequest.Location = New System.Drawing.Point(152, 232)
        Me.txtSpecialRequest.Name = "txtSpecialRequest"
        Me.txtSpecialRequest.Size = New System.Drawing.Size(88, 21)
        Me.txtSpecialRequest.TabIndex = 126
        '
        'btnTaxExempt
        '
        Me.btnTaxExempt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaxExempt.ForeColor = System.Drawing.Color.Transparent
        Me.btnTaxExempt.Image = CType(resources.GetObject("btnTaxExempt.Image"), System.Drawing.Image)
        Me.btnTaxExempt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTaxExempt.Location = New System.Drawing.Point(232, 88)
        Me.btnTaxExempt.Name = "btnTaxExempt"
        Me.btnTaxExempt.Size = New System.Drawing.Size(59, 20)
        Me.btnTaxExempt.TabIndex = 110
        '
        'btnPackages
        '
        Me.btnPackages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPackages.ForeColor = System.Drawing.Color.Transparent
        Me.btnPackages.Image = CType(resources.GetObject("btnPackages.Image"), System.Drawing.Image)
        Me.btnPackages.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPackages.Location = New System.Drawing.Point(232, 64)
        Me.btnPackages.Name = "btnPackages"
        Me.btnPackages.Size = New System.Drawing.Size(59, 20)
        Me.btnPackages.TabIndex = 107
        '
        'btnNewReq
        '
        Me.btnNewReq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewReq.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewReq.Image = CType(resources.GetObject("btnNewReq.Image"), System.Drawing.Image)
        Me.btnNewReq.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNewReq.Location = New System.Drawing.Point(240, 232)
        Me.btnNewReq.Name = "btnNewReq"
        Me.btnNewReq.Size = New System.Drawing.Size(59, 20)
        Me.btnNewReq.TabIndex = 127
        '
        'cboTax
        '
        Me.cboTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTax.Enabled = False
        Me.cboTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTax.ItemHeight = 14
        Me.cboTax.Items.AddRange(New Object() {"Taxable", "Exempt", "Partial"})
        Me.cboTax.Location = New System.Drawing.Point(152, 88)
        Me.cboTax.Name = "cboTax"
        Me.cboTax.Size = New System.Drawing.Size(80, 22)
        Me.cboTax.TabIndex = 109
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(5, 232)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(144, 20)
        Me.Label38.TabIndex = 125
        Me.Label38.Text = "Special Request"
        '
        'cboIATA
        '
        Me.cboIATA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIATA.ItemHeight = 14
        Me.cboIATA.Location = New System.Drawing.Point(152, 40)
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(144, 22)
        Me.cboIATA.TabIndex = 104
        Me.cboIATA.Tag = "DiscountCode"
        '
        'txtDepReq
        '
        Me.txtDepReq.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDepReq.Location = New System.Drawing.Point(152, 136)
        Me.txtDepReq.Name = "txtDepReq"
        Me.txtDepReq.Size = New System.Drawing.Size(64, 21)
        Me.txtDepReq.TabIndex = 113
        '
        'txtDepPaid
        '
        Me.txtDepPaid.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDepPaid.Location = New System.Drawing.Point(216, 136)
        Me.txtDepPaid.Name = "txtDepPaid"
        Me.txtDepPaid.ReadOnly = True
        Me.txtDepPaid.Size = New System.Drawing.Size(80, 21)
        Me.txtDepPaid.TabIndex = 114
        '
        'cboGuaranteeType
        '
        Me.cboGuaranteeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGuaranteeType.ItemHeight = 14
        Me.cboGuaranteeType.Items.AddRange(New Object() {"RM & TAX", "ALL CHARGES", "NONE"})
        Me.cboGuaranteeType.Location = New System.Drawing.Point(152, 16)
        Me.cboGuaranteeType.Name = "cboGuaranteeType"
        Me.cboGuaranteeType.Size = New System.Drawing.Size(144, 22)
        Me.cboGuaranteeType.TabIndex = 102
        Me.cboGuaranteeType.Tag = ""
        '
        'txtDepositDue
        '
        Me.txtDepositDue.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDepositDue.Location = New System.Drawing.Point(152, 160)
        Me.txtDepositDue.Name = "txtDepositDue"
        Me.txtDepositDue.Size = New System.Drawing.Size(80, 21)
        Me.txtDepositDue.TabIndex = 116
        '
        'cboPkg
        '
        Me.cboPkg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPkg.Enabled = False
        Me.cboPkg.ItemHeight = 14
        Me.cboPkg.Location = New System.Drawing.Point(152, 64)
        Me.cboPkg.Name = "cboPkg"
        Me.cboPkg.Size = New System.Drawing.Size(80, 22)
        Me.cboPkg.TabIndex = 106
        Me.cboPkg.Tag = "Package"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(5, 160)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 20)
        Me.Label11.TabIndex = 115
        Me.Label11.Text = "Deposit Due Date"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(5, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(144, 20)
        Me.Label13.TabIndex = 105
        Me.Label13.Text = "Add On PKG"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(5, 88)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(144, 20)
        Me.Label15.TabIndex = 108
        Me.Label15.Text = "Tax Status"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(5, 136)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(144, 20)
        Me.Label16.TabIndex = 112
        Me.Label16.Text = "Deposit Req/Paid"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(5, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(144, 20)
        Me.Label17.TabIndex = 101
        Me.Label17.Text = "Guarantee Type"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(5, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(144, 20)
        Me.Label20.TabIndex = 103
        Me.Label20.Text = "I.A.T.A.  No"
        '
        'cboCustomConfLetter
        '
        Me.cboCustomConfLetter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomConfLetter.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.cboCustomConfLetter.ItemHeight = 14
        Me.cboCustomConfLetter.Location = New System.Drawing.Point(152, 280)
        Me.cboCustomConfLetter.Name = "cboCustomConfLetter"
        Me.cboCustomConfLetter.Size = New System.Drawing.Size(144, 22)
        Me.cboCustomConfLetter.TabIndex = 131
        Me.cboCustomConfLetter.Tag = "RateType"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(5, 280)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 20)
        Me.Label8.TabIndex = 130
        Me.Label8.Text = "Custom Letter"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(5, 208)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 21)
        Me.Label9.TabIndex = 120
        Me.Label9.Text = "Alloc Drop Type/Days"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSource)
        Me.GroupBox1.Controls.Add(Me.btnCompanyAdd)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboDiscount)
        Me.GroupBox1.Controls.Add(Me.txtHSPGroupID)
        Me.GroupBox1.Controls.Add(Me.btnNewArrival)
        Me.GroupBox1.Controls.Add(Me.btnCalAll)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtContactFName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtGroupName)
        Me.GroupBox1.Controls.Add(Me.txtSearchGroupID)
        Me.GroupBox1.Controls.Add(Me.cboReason)
        Me.GroupBox1.Controls.Add(Me.cboReferral)
        Me.GroupBox1.Controls.Add(Me.cboSource)
        Me.GroupBox1.Controls.Add(Me.cboMarket)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.txtDeparture)
        Me.GroupBox1.Controls.Add(Me.txtContactLName)
        Me.GroupBox1.Controls.Add(Me.txtArrival)
        Me.GroupBox1.Controls.Add(Me.txtEventName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnCal1)
        Me.GroupBox1.Controls.Add(Me.btnCal2)
        Me.GroupBox1.Controls.Add(Me.txtAllocationDrop)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(273, 311)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnSource
        '
        Me.btnSource.CausesValidation = False
        Me.btnSource.ForeColor = System.Drawing.Color.Black
        Me.btnSource.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSource.Location = New System.Drawing.Point(8, 205)
        Me.btnSource.Name = "btnSource"
        Me.btnSource.Size = New System.Drawing.Size(104, 25)
        Me.btnSource.TabIndex = 21
        Me.btnSource.TabStop = False
        Me.btnSource.Text = "Company"
        '
        'btnCompanyAdd
        '
        Me.btnCompanyAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCompanyAdd.CausesValidation = False
        Me.btnCompanyAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCompanyAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCompanyAdd.ForeColor = System.Drawing.Color.Transparent
        Me.btnCompanyAdd.Image = CType(resources.GetObject("btnCompanyAdd.Image"), System.Drawing.Image)
        Me.btnCompanyAdd.Location = New System.Drawing.Point(205, 205)
        Me.btnCompanyAdd.Name = "btnCompanyAdd"
        Me.btnCompanyAdd.Size = New System.Drawing.Size(58, 20)
        Me.btnCompanyAdd.TabIndex = 23
        Me.btnCompanyAdd.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 281)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 19)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Discount Code"
        '
        'cboDiscount
        '
        Me.cboDiscount.Location = New System.Drawing.Point(120, 280)
        Me.cboDiscount.Name = "cboDiscount"
        Me.cboDiscount.Size = New System.Drawing.Size(144, 22)
        Me.cboDiscount.TabIndex = 29
        '
        'txtHSPGroupID
        '
        Me.txtHSPGroupID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSPGroupID.Location = New System.Drawing.Point(188, 16)
        Me.txtHSPGroupID.Name = "txtHSPGroupID"
        Me.txtHSPGroupID.Size = New System.Drawing.Size(76, 21)
        Me.txtHSPGroupID.TabIndex = 3
        '
        'btnNewArrival
        '
        Me.btnNewArrival.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewArrival.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewArrival.Image = CType(resources.GetObject("btnNewArrival.Image"), System.Drawing.Image)
        Me.btnNewArrival.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNewArrival.Location = New System.Drawing.Point(227, 132)
        Me.btnNewArrival.Name = "btnNewArrival"
        Me.btnNewArrival.Size = New System.Drawing.Size(37, 20)
        Me.btnNewArrival.TabIndex = 15
        '
        'btnCalAll
        '
        Me.btnCalAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalAll.ForeColor = System.Drawing.Color.Transparent
        Me.btnCalAll.Image = CType(resources.GetObject("btnCalAll.Image"), System.Drawing.Image)
        Me.btnCalAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCalAll.Location = New System.Drawing.Point(232, 280)
        Me.btnCalAll.Name = "btnCalAll"
        Me.btnCalAll.Size = New System.Drawing.Size(29, 21)
        Me.btnCalAll.TabIndex = 67
        Me.btnCalAll.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(8, 280)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 20)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Allocation Drop Date"
        Me.Label12.Visible = False
        '
        'txtContactFName
        '
        Me.txtContactFName.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactFName.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtContactFName.Location = New System.Drawing.Point(120, 109)
        Me.txtContactFName.MaxLength = 15
        Me.txtContactFName.Name = "txtContactFName"
        Me.txtContactFName.Size = New System.Drawing.Size(144, 21)
        Me.txtContactFName.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Contact FName"
        '
        'txtGroupName
        '
        Me.txtGroupName.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGroupName.Location = New System.Drawing.Point(120, 39)
        Me.txtGroupName.MaxLength = 30
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(144, 21)
        Me.txtGroupName.TabIndex = 5
        '
        'txtSearchGroupID
        '
        Me.txtSearchGroupID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtSearchGroupID.Location = New System.Drawing.Point(120, 16)
        Me.txtSearchGroupID.Name = "txtSearchGroupID"
        Me.txtSearchGroupID.Size = New System.Drawing.Size(68, 21)
        Me.txtSearchGroupID.TabIndex = 2
        '
        'cboReason
        '
        Me.cboReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReason.ItemHeight = 14
        Me.cboReason.Location = New System.Drawing.Point(120, 255)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(144, 22)
        Me.cboReason.TabIndex = 27
        Me.cboReason.Tag = "SalesReasonForStay"
        '
        'cboReferral
        '
        Me.cboReferral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReferral.ItemHeight = 14
        Me.cboReferral.Location = New System.Drawing.Point(120, 230)
        Me.cboReferral.Name = "cboReferral"
        Me.cboReferral.Size = New System.Drawing.Size(144, 22)
        Me.cboReferral.TabIndex = 25
        Me.cboReferral.Tag = "SalesReferralCode"
        '
        'cboSource
        '
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.DropDownWidth = 260
        Me.cboSource.ItemHeight = 14
        Me.cboSource.Location = New System.Drawing.Point(120, 205)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(85, 22)
        Me.cboSource.TabIndex = 22
        Me.cboSource.Tag = "SalesSourceCode"
        '
        'cboMarket
        '
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.ItemHeight = 14
        Me.cboMarket.Location = New System.Drawing.Point(120, 180)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(144, 22)
        Me.cboMarket.TabIndex = 20
        Me.cboMarket.Tag = "SalesMarketSegment"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(8, 259)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(110, 19)
        Me.Label37.TabIndex = 26
        Me.Label37.Text = "Reason for Stay"
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(8, 232)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(110, 20)
        Me.Label42.TabIndex = 24
        Me.Label42.Text = "Referral Method"
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(8, 180)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(110, 20)
        Me.Label43.TabIndex = 19
        Me.Label43.Text = "Market Segment"
        '
        'txtDeparture
        '
        Me.txtDeparture.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDeparture.Location = New System.Drawing.Point(120, 156)
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.Size = New System.Drawing.Size(80, 21)
        Me.txtDeparture.TabIndex = 17
        '
        'txtContactLName
        '
        Me.txtContactLName.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtContactLName.Location = New System.Drawing.Point(120, 85)
        Me.txtContactLName.MaxLength = 20
        Me.txtContactLName.Name = "txtContactLName"
        Me.txtContactLName.Size = New System.Drawing.Size(144, 21)
        Me.txtContactLName.TabIndex = 9
        '
        'txtArrival
        '
        Me.txtArrival.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtArrival.Location = New System.Drawing.Point(120, 133)
        Me.txtArrival.Name = "txtArrival"
        Me.txtArrival.Size = New System.Drawing.Size(80, 21)
        Me.txtArrival.TabIndex = 13
        '
        'txtEventName
        '
        Me.txtEventName.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEventName.Location = New System.Drawing.Point(120, 62)
        Me.txtEventName.MaxLength = 30
        Me.txtEventName.Name = "txtEventName"
        Me.txtEventName.Size = New System.Drawing.Size(144, 21)
        Me.txtEventName.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Departure Date"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Contact LName"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Event Name"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Arrival Date"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Group Name"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Group ID"
        '
        'btnCal1
        '
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = CType(resources.GetObject("btnCal1.Image"), System.Drawing.Image)
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(198, 132)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 21)
        Me.btnCal1.TabIndex = 14
        '
        'btnCal2
        '
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = CType(resources.GetObject("btnCal2.Image"), System.Drawing.Image)
        Me.btnCal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal2.Location = New System.Drawing.Point(198, 156)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(29, 21)
        Me.btnCal2.TabIndex = 18
        '
        'txtAllocationDrop
        '
        Me.txtAllocationDrop.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAllocationDrop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAllocationDrop.Location = New System.Drawing.Point(144, 280)
        Me.txtAllocationDrop.Name = "txtAllocationDrop"
        Me.txtAllocationDrop.Size = New System.Drawing.Size(80, 21)
        Me.txtAllocationDrop.TabIndex = 66
        Me.txtAllocationDrop.Visible = False
        '
        'txtInternal
        '
        Me.txtInternal.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtInternal.Location = New System.Drawing.Point(133, 38)
        Me.txtInternal.MaxLength = 120
        Me.txtInternal.Name = "txtInternal"
        Me.txtInternal.Size = New System.Drawing.Size(707, 21)
        Me.txtInternal.TabIndex = 304
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtComments.Location = New System.Drawing.Point(133, 14)
        Me.txtComments.MaxLength = 120
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(707, 21)
        Me.txtComments.TabIndex = 302
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(8, 14)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(104, 20)
        Me.Label39.TabIndex = 301
        Me.Label39.Text = "Comments"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(8, 38)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(117, 20)
        Me.Label40.TabIndex = 303
        Me.Label40.Text = "Internal Use Only"
        '
        'grpComments
        '
        Me.grpComments.Controls.Add(Me.txtComments)
        Me.grpComments.Controls.Add(Me.Label40)
        Me.grpComments.Controls.Add(Me.txtInternal)
        Me.grpComments.Controls.Add(Me.Label39)
        Me.grpComments.Location = New System.Drawing.Point(8, 312)
        Me.grpComments.Name = "grpComments"
        Me.grpComments.Size = New System.Drawing.Size(845, 64)
        Me.grpComments.TabIndex = 300
        Me.grpComments.TabStop = False
        '
        'grpGroupActvdetails
        '
        Me.grpGroupActvdetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpGroupActvdetails.Controls.Add(Me.grdResActivityDetail)
        Me.grpGroupActvdetails.Controls.Add(Me.txtActivityCharge)
        Me.grpGroupActvdetails.Controls.Add(Me.Label33)
        Me.grpGroupActvdetails.Controls.Add(Me.txtActivityTax)
        Me.grpGroupActvdetails.Controls.Add(Me.Label28)
        Me.grpGroupActvdetails.Controls.Add(Me.btnShowExistingActv)
        Me.grpGroupActvdetails.Controls.Add(Me.btnReserveNewActv)
        Me.grpGroupActvdetails.Controls.Add(Me.txtActivityTotal)
        Me.grpGroupActvdetails.Controls.Add(Me.Label23)
        Me.grpGroupActvdetails.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGroupActvdetails.Location = New System.Drawing.Point(8, 312)
        Me.grpGroupActvdetails.Name = "grpGroupActvdetails"
        Me.grpGroupActvdetails.Size = New System.Drawing.Size(845, 296)
        Me.grpGroupActvdetails.TabIndex = 500
        Me.grpGroupActvdetails.TabStop = False
        Me.grpGroupActvdetails.Text = "Activities Reserved:"
        '
        'grdResActivityDetail
        '
        Me.grdResActivityDetail.BackColor = System.Drawing.Color.White
        Me.grdResActivityDetail.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdResActivityDetail.ExtendLastCol = True
        Me.grdResActivityDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResActivityDetail.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdResActivityDetail.Location = New System.Drawing.Point(8, 16)
        Me.grdResActivityDetail.Name = "grdResActivityDetail"
        Me.grdResActivityDetail.Rows.Count = 1
        Me.grdResActivityDetail.Rows.DefaultSize = 21
        Me.grdResActivityDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdResActivityDetail.Size = New System.Drawing.Size(832, 243)
        Me.grdResActivityDetail.StyleInfo = resources.GetString("grdResActivityDetail.StyleInfo")
        Me.grdResActivityDetail.TabIndex = 501
        Me.grdResActivityDetail.TabStop = False
        Me.grdResActivityDetail.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'txtActivityCharge
        '
        Me.txtActivityCharge.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActivityCharge.Location = New System.Drawing.Point(506, 264)
        Me.txtActivityCharge.Name = "txtActivityCharge"
        Me.txtActivityCharge.ReadOnly = True
        Me.txtActivityCharge.Size = New System.Drawing.Size(72, 21)
        Me.txtActivityCharge.TabIndex = 505
        Me.txtActivityCharge.TabStop = False
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(400, 267)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(103, 16)
        Me.Label33.TabIndex = 504
        Me.Label33.Text = "SubTotal"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtActivityTax
        '
        Me.txtActivityTax.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActivityTax.Location = New System.Drawing.Point(622, 264)
        Me.txtActivityTax.Name = "txtActivityTax"
        Me.txtActivityTax.ReadOnly = True
        Me.txtActivityTax.Size = New System.Drawing.Size(72, 21)
        Me.txtActivityTax.TabIndex = 507
        Me.txtActivityTax.TabStop = False
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(581, 266)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(38, 16)
        Me.Label28.TabIndex = 506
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
        Me.btnShowExistingActv.Location = New System.Drawing.Point(296, 262)
        Me.btnShowExistingActv.Name = "btnShowExistingActv"
        Me.btnShowExistingActv.Size = New System.Drawing.Size(96, 26)
        Me.btnShowExistingActv.TabIndex = 503
        Me.btnShowExistingActv.TabStop = False
        '
        'btnReserveNewActv
        '
        Me.btnReserveNewActv.CausesValidation = False
        Me.btnReserveNewActv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReserveNewActv.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReserveNewActv.ForeColor = System.Drawing.Color.Transparent
        Me.btnReserveNewActv.Image = CType(resources.GetObject("btnReserveNewActv.Image"), System.Drawing.Image)
        Me.btnReserveNewActv.Location = New System.Drawing.Point(192, 262)
        Me.btnReserveNewActv.Name = "btnReserveNewActv"
        Me.btnReserveNewActv.Size = New System.Drawing.Size(96, 26)
        Me.btnReserveNewActv.TabIndex = 502
        Me.btnReserveNewActv.TabStop = False
        '
        'txtActivityTotal
        '
        Me.txtActivityTotal.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtActivityTotal.Location = New System.Drawing.Point(740, 264)
        Me.txtActivityTotal.Name = "txtActivityTotal"
        Me.txtActivityTotal.ReadOnly = True
        Me.txtActivityTotal.Size = New System.Drawing.Size(88, 21)
        Me.txtActivityTotal.TabIndex = 509
        Me.txtActivityTotal.TabStop = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(697, 266)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 16)
        Me.Label23.TabIndex = 508
        Me.Label23.Text = "Total"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpAllocations
        '
        Me.grpAllocations.Controls.Add(Me.btnReSync)
        Me.grpAllocations.Controls.Add(Me.btnRemoveCRSCode)
        Me.grpAllocations.Controls.Add(Me.btnBWGroupInfo)
        Me.grpAllocations.Controls.Add(Me.pbEventCal)
        Me.grpAllocations.Controls.Add(Me.btnShowPickUps)
        Me.grpAllocations.Controls.Add(Me.cmdAvail)
        Me.grpAllocations.Controls.Add(Me.btnRoomAll)
        Me.grpAllocations.Controls.Add(Me.pbCancel)
        Me.grpAllocations.Controls.Add(Me.pbSave)
        Me.grpAllocations.Controls.Add(Me.grdRmAllocation)
        Me.grpAllocations.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpAllocations.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grpAllocations.Location = New System.Drawing.Point(8, 376)
        Me.grpAllocations.Name = "grpAllocations"
        Me.grpAllocations.Size = New System.Drawing.Size(845, 230)
        Me.grpAllocations.TabIndex = 400
        Me.grpAllocations.TabStop = False
        Me.grpAllocations.Text = "Room Allocations"
        '
        'btnReSync
        '
        Me.btnReSync.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnReSync.CausesValidation = False
        Me.btnReSync.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReSync.ForeColor = System.Drawing.Color.White
        Me.btnReSync.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnReSync.Location = New System.Drawing.Point(704, 184)
        Me.btnReSync.Name = "btnReSync"
        Me.btnReSync.Size = New System.Drawing.Size(120, 25)
        Me.btnReSync.TabIndex = 410
        Me.btnReSync.TabStop = False
        Me.btnReSync.Text = "ReSync Group"
        Me.btnReSync.UseVisualStyleBackColor = False
        Me.btnReSync.Visible = False
        '
        'btnRemoveCRSCode
        '
        Me.btnRemoveCRSCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnRemoveCRSCode.CausesValidation = False
        Me.btnRemoveCRSCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveCRSCode.ForeColor = System.Drawing.Color.White
        Me.btnRemoveCRSCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemoveCRSCode.Location = New System.Drawing.Point(136, 198)
        Me.btnRemoveCRSCode.Name = "btnRemoveCRSCode"
        Me.btnRemoveCRSCode.Size = New System.Drawing.Size(152, 25)
        Me.btnRemoveCRSCode.TabIndex = 409
        Me.btnRemoveCRSCode.TabStop = False
        Me.btnRemoveCRSCode.Text = "Remove CRS Code"
        Me.btnRemoveCRSCode.UseVisualStyleBackColor = False
        Me.btnRemoveCRSCode.Visible = False
        '
        'btnBWGroupInfo
        '
        Me.btnBWGroupInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnBWGroupInfo.CausesValidation = False
        Me.btnBWGroupInfo.ForeColor = System.Drawing.Color.White
        Me.btnBWGroupInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBWGroupInfo.Location = New System.Drawing.Point(8, 198)
        Me.btnBWGroupInfo.Name = "btnBWGroupInfo"
        Me.btnBWGroupInfo.Size = New System.Drawing.Size(124, 25)
        Me.btnBWGroupInfo.TabIndex = 405
        Me.btnBWGroupInfo.TabStop = False
        Me.btnBWGroupInfo.Text = "BW Group Info"
        Me.btnBWGroupInfo.UseVisualStyleBackColor = False
        '
        'pbEventCal
        '
        Me.pbEventCal.Image = CType(resources.GetObject("pbEventCal.Image"), System.Drawing.Image)
        Me.pbEventCal.Location = New System.Drawing.Point(592, 168)
        Me.pbEventCal.Name = "pbEventCal"
        Me.pbEventCal.Size = New System.Drawing.Size(91, 48)
        Me.pbEventCal.TabIndex = 204
        Me.pbEventCal.TabStop = False
        Me.pbEventCal.Visible = False
        '
        'btnShowPickUps
        '
        Me.btnShowPickUps.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowPickUps.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowPickUps.Image = CType(resources.GetObject("btnShowPickUps.Image"), System.Drawing.Image)
        Me.btnShowPickUps.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnShowPickUps.Location = New System.Drawing.Point(16, 168)
        Me.btnShowPickUps.Name = "btnShowPickUps"
        Me.btnShowPickUps.Size = New System.Drawing.Size(87, 20)
        Me.btnShowPickUps.TabIndex = 403
        Me.btnShowPickUps.Visible = False
        '
        'cmdAvail
        '
        Me.cmdAvail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAvail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdAvail.ForeColor = System.Drawing.Color.Transparent
        Me.cmdAvail.Image = CType(resources.GetObject("cmdAvail.Image"), System.Drawing.Image)
        Me.cmdAvail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAvail.Location = New System.Drawing.Point(112, 168)
        Me.cmdAvail.Name = "cmdAvail"
        Me.cmdAvail.Size = New System.Drawing.Size(59, 20)
        Me.cmdAvail.TabIndex = 404
        Me.cmdAvail.Visible = False
        '
        'btnRoomAll
        '
        Me.btnRoomAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnRoomAll.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRoomAll.ForeColor = System.Drawing.Color.White
        Me.btnRoomAll.Location = New System.Drawing.Point(176, 168)
        Me.btnRoomAll.Name = "btnRoomAll"
        Me.btnRoomAll.Size = New System.Drawing.Size(112, 23)
        Me.btnRoomAll.TabIndex = 402
        Me.btnRoomAll.Text = "ADD ALLOCATION"
        Me.btnRoomAll.UseVisualStyleBackColor = False
        '
        'pbCancel
        '
        Me.pbCancel.BackColor = System.Drawing.Color.Transparent
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCancel.Location = New System.Drawing.Point(456, 168)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(93, 46)
        Me.pbCancel.TabIndex = 142
        Me.pbCancel.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.BackColor = System.Drawing.Color.Transparent
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbSave.Location = New System.Drawing.Point(304, 168)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(93, 46)
        Me.pbSave.TabIndex = 141
        Me.pbSave.TabStop = False
        '
        'grdRmAllocation
        '
        Me.grdRmAllocation.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRmAllocation.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.grdRmAllocation.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdRmAllocation.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRmAllocation.BackColor = System.Drawing.Color.White
        Me.grdRmAllocation.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdRmAllocation.ExtendLastCol = True
        Me.grdRmAllocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRmAllocation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdRmAllocation.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdRmAllocation.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRmAllocation.Location = New System.Drawing.Point(13, 16)
        Me.grdRmAllocation.Name = "grdRmAllocation"
        Me.grdRmAllocation.Rows.DefaultSize = 21
        Me.grdRmAllocation.Rows.Fixed = 2
        Me.grdRmAllocation.Size = New System.Drawing.Size(827, 144)
        Me.grdRmAllocation.StyleInfo = resources.GetString("grdRmAllocation.StyleInfo")
        Me.grdRmAllocation.TabIndex = 401
        Me.grdRmAllocation.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRmAllocation.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRmAllocation.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRmAllocation.Tree.NodeImageExpanded = CType(resources.GetObject("grdRmAllocation.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'grpMod
        '
        Me.grpMod.Controls.Add(Me.grdMod)
        Me.grpMod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpMod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grpMod.Location = New System.Drawing.Point(8, 376)
        Me.grpMod.Name = "grpMod"
        Me.grpMod.Size = New System.Drawing.Size(845, 230)
        Me.grpMod.TabIndex = 43
        Me.grpMod.TabStop = False
        Me.grpMod.Text = "Modification Details"
        '
        'grdMod
        '
        Me.grdMod.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdMod.AllowEditing = False
        Me.grdMod.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdMod.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdMod.BackColor = System.Drawing.Color.White
        Me.grdMod.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdMod.ExtendLastCol = True
        Me.grdMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdMod.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdMod.Location = New System.Drawing.Point(16, 16)
        Me.grdMod.Name = "grdMod"
        Me.grdMod.Rows.DefaultSize = 21
        Me.grdMod.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdMod.Size = New System.Drawing.Size(812, 192)
        Me.grdMod.StyleInfo = resources.GetString("grdMod.StyleInfo")
        Me.grdMod.TabIndex = 0
        Me.grdMod.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdMod.Tree.NodeImageCollapsed = CType(resources.GetObject("grdMod.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdMod.Tree.NodeImageExpanded = CType(resources.GetObject("grdMod.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'grpDeposits
        '
        Me.grpDeposits.Controls.Add(Me.btnVoid)
        Me.grpDeposits.Controls.Add(Me.btnRefund)
        Me.grpDeposits.Controls.Add(Me.grdDeposit)
        Me.grpDeposits.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpDeposits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grpDeposits.Location = New System.Drawing.Point(8, 376)
        Me.grpDeposits.Name = "grpDeposits"
        Me.grpDeposits.Size = New System.Drawing.Size(845, 230)
        Me.grpDeposits.TabIndex = 44
        Me.grpDeposits.TabStop = False
        Me.grpDeposits.Text = "Advance Deposit Detail"
        '
        'btnVoid
        '
        Me.btnVoid.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVoid.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVoid.ForeColor = System.Drawing.Color.Transparent
        Me.btnVoid.Image = CType(resources.GetObject("btnVoid.Image"), System.Drawing.Image)
        Me.btnVoid.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnVoid.Location = New System.Drawing.Point(720, 16)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(96, 20)
        Me.btnVoid.TabIndex = 6
        Me.btnVoid.UseVisualStyleBackColor = False
        '
        'btnRefund
        '
        Me.btnRefund.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefund.ForeColor = System.Drawing.Color.Transparent
        Me.btnRefund.Image = CType(resources.GetObject("btnRefund.Image"), System.Drawing.Image)
        Me.btnRefund.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefund.Location = New System.Drawing.Point(612, 16)
        Me.btnRefund.Name = "btnRefund"
        Me.btnRefund.Size = New System.Drawing.Size(97, 20)
        Me.btnRefund.TabIndex = 5
        '
        'grdDeposit
        '
        Me.grdDeposit.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdDeposit.AllowEditing = False
        Me.grdDeposit.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdDeposit.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdDeposit.BackColor = System.Drawing.Color.White
        Me.grdDeposit.ColumnInfo = "9,1,0,0,0,105,Columns:0{Width:15;}" & vbTab & "1{Width:85;}" & vbTab & "2{Width:70;}" & vbTab & "3{Width:70;}" & vbTab & "4{Width:40;}" & vbTab & "5{Wid" & _
            "th:70;}" & vbTab & "6{Width:110;}" & vbTab & "7{Width:157;}" & vbTab & "8{Width:168;}" & vbTab
        Me.grdDeposit.ExtendLastCol = True
        Me.grdDeposit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDeposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdDeposit.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdDeposit.Location = New System.Drawing.Point(16, 40)
        Me.grdDeposit.Name = "grdDeposit"
        Me.grdDeposit.Rows.DefaultSize = 21
        Me.grdDeposit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdDeposit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDeposit.Size = New System.Drawing.Size(808, 168)
        Me.grdDeposit.StyleInfo = resources.GetString("grdDeposit.StyleInfo")
        Me.grdDeposit.TabIndex = 4
        Me.grdDeposit.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDeposit.Tree.NodeImageCollapsed = CType(resources.GetObject("grdDeposit.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdDeposit.Tree.NodeImageExpanded = CType(resources.GetObject("grdDeposit.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(696, 424)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 99
        Me.Cal1.Visible = False
        '
        'grpActivities
        '
        Me.grpActivities.Controls.Add(Me.btnShowExistingActv1)
        Me.grpActivities.Controls.Add(Me.btnReserveNewActv1)
        Me.grpActivities.Controls.Add(Me.pbArrowLL)
        Me.grpActivities.Controls.Add(Me.pbArrowRR)
        Me.grpActivities.Controls.Add(Me.pbArrowL)
        Me.grpActivities.Controls.Add(Me.pbArrowR)
        Me.grpActivities.Controls.Add(Me.Cal2)
        Me.grpActivities.Controls.Add(Me.grdActivities)
        Me.grpActivities.Controls.Add(Me.lblSelectedActivity)
        Me.grpActivities.Controls.Add(Me.btnCal3)
        Me.grpActivities.Controls.Add(Me.txtSDDate)
        Me.grpActivities.Controls.Add(Me.Label22)
        Me.grpActivities.Controls.Add(Me.grdActivityDetails)
        Me.grpActivities.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpActivities.Location = New System.Drawing.Point(8, 312)
        Me.grpActivities.Name = "grpActivities"
        Me.grpActivities.Size = New System.Drawing.Size(845, 296)
        Me.grpActivities.TabIndex = 600
        Me.grpActivities.TabStop = False
        Me.grpActivities.Text = "Scheduled Activities"
        '
        'btnShowExistingActv1
        '
        Me.btnShowExistingActv1.CausesValidation = False
        Me.btnShowExistingActv1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowExistingActv1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowExistingActv1.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowExistingActv1.Image = CType(resources.GetObject("btnShowExistingActv1.Image"), System.Drawing.Image)
        Me.btnShowExistingActv1.Location = New System.Drawing.Point(424, 264)
        Me.btnShowExistingActv1.Name = "btnShowExistingActv1"
        Me.btnShowExistingActv1.Size = New System.Drawing.Size(96, 26)
        Me.btnShowExistingActv1.TabIndex = 608
        Me.btnShowExistingActv1.TabStop = False
        '
        'btnReserveNewActv1
        '
        Me.btnReserveNewActv1.CausesValidation = False
        Me.btnReserveNewActv1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReserveNewActv1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReserveNewActv1.ForeColor = System.Drawing.Color.Transparent
        Me.btnReserveNewActv1.Image = CType(resources.GetObject("btnReserveNewActv1.Image"), System.Drawing.Image)
        Me.btnReserveNewActv1.Location = New System.Drawing.Point(312, 264)
        Me.btnReserveNewActv1.Name = "btnReserveNewActv1"
        Me.btnReserveNewActv1.Size = New System.Drawing.Size(96, 26)
        Me.btnReserveNewActv1.TabIndex = 607
        Me.btnReserveNewActv1.TabStop = False
        '
        'pbArrowLL
        '
        Me.pbArrowLL.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowLL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowLL.Image = CType(resources.GetObject("pbArrowLL.Image"), System.Drawing.Image)
        Me.pbArrowLL.Location = New System.Drawing.Point(608, 256)
        Me.pbArrowLL.Name = "pbArrowLL"
        Me.pbArrowLL.Size = New System.Drawing.Size(64, 32)
        Me.pbArrowLL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowLL.TabIndex = 312
        Me.pbArrowLL.TabStop = False
        '
        'pbArrowRR
        '
        Me.pbArrowRR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowRR.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowRR.Image = CType(resources.GetObject("pbArrowRR.Image"), System.Drawing.Image)
        Me.pbArrowRR.Location = New System.Drawing.Point(760, 256)
        Me.pbArrowRR.Name = "pbArrowRR"
        Me.pbArrowRR.Size = New System.Drawing.Size(64, 32)
        Me.pbArrowRR.TabIndex = 311
        Me.pbArrowRR.TabStop = False
        '
        'pbArrowL
        '
        Me.pbArrowL.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowL.Image = CType(resources.GetObject("pbArrowL.Image"), System.Drawing.Image)
        Me.pbArrowL.Location = New System.Drawing.Point(680, 256)
        Me.pbArrowL.Name = "pbArrowL"
        Me.pbArrowL.Size = New System.Drawing.Size(36, 30)
        Me.pbArrowL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowL.TabIndex = 310
        Me.pbArrowL.TabStop = False
        '
        'pbArrowR
        '
        Me.pbArrowR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbArrowR.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbArrowR.Image = CType(resources.GetObject("pbArrowR.Image"), System.Drawing.Image)
        Me.pbArrowR.Location = New System.Drawing.Point(720, 256)
        Me.pbArrowR.Name = "pbArrowR"
        Me.pbArrowR.Size = New System.Drawing.Size(34, 30)
        Me.pbArrowR.TabIndex = 309
        Me.pbArrowR.TabStop = False
        '
        'Cal2
        '
        Me.Cal2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Cal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal2.Location = New System.Drawing.Point(205, 38)
        Me.Cal2.MaxSelectionCount = 1
        Me.Cal2.Name = "Cal2"
        Me.Cal2.TabIndex = 606
        Me.Cal2.Visible = False
        '
        'grdActivities
        '
        Me.grdActivities.AllowEditing = False
        Me.grdActivities.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdActivities.BackColor = System.Drawing.Color.White
        Me.grdActivities.ColumnInfo = "3,0,3,0,0,105,Columns:"
        Me.grdActivities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdActivities.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdActivities.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdActivities.Location = New System.Drawing.Point(8, 46)
        Me.grdActivities.Name = "grdActivities"
        Me.grdActivities.Rows.Count = 1
        Me.grdActivities.Rows.DefaultSize = 21
        Me.grdActivities.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdActivities.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.grdActivities.Size = New System.Drawing.Size(832, 202)
        Me.grdActivities.StyleInfo = resources.GetString("grdActivities.StyleInfo")
        Me.grdActivities.TabIndex = 605
        Me.grdActivities.TabStop = False
        Me.grdActivities.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdActivities.Tree.NodeImageCollapsed = CType(resources.GetObject("grdActivities.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdActivities.Tree.NodeImageExpanded = CType(resources.GetObject("grdActivities.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'lblSelectedActivity
        '
        Me.lblSelectedActivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblSelectedActivity.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSelectedActivity.ForeColor = System.Drawing.Color.Firebrick
        Me.lblSelectedActivity.Location = New System.Drawing.Point(232, 8)
        Me.lblSelectedActivity.Name = "lblSelectedActivity"
        Me.lblSelectedActivity.Size = New System.Drawing.Size(600, 40)
        Me.lblSelectedActivity.TabIndex = 604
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
        Me.btnCal3.Location = New System.Drawing.Point(203, 18)
        Me.btnCal3.Name = "btnCal3"
        Me.btnCal3.Size = New System.Drawing.Size(29, 21)
        Me.btnCal3.TabIndex = 603
        Me.btnCal3.TabStop = False
        Me.btnCal3.Text = "..."
        Me.btnCal3.UseVisualStyleBackColor = False
        '
        'txtSDDate
        '
        Me.txtSDDate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDDate.Location = New System.Drawing.Point(118, 17)
        Me.txtSDDate.Name = "txtSDDate"
        Me.txtSDDate.Size = New System.Drawing.Size(85, 23)
        Me.txtSDDate.TabIndex = 602
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(8, 15)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(104, 24)
        Me.Label22.TabIndex = 601
        Me.Label22.Text = "As Of"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdActivityDetails
        '
        Me.grdActivityDetails.AllowEditing = False
        Me.grdActivityDetails.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdActivityDetails.BackColor = System.Drawing.Color.White
        Me.grdActivityDetails.ColumnInfo = "3,0,3,0,0,105,Columns:"
        Me.grdActivityDetails.ExtendLastCol = True
        Me.grdActivityDetails.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdActivityDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdActivityDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdActivityDetails.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdActivityDetails.Location = New System.Drawing.Point(8, 47)
        Me.grdActivityDetails.Name = "grdActivityDetails"
        Me.grdActivityDetails.Rows.Count = 2
        Me.grdActivityDetails.Rows.DefaultSize = 21
        Me.grdActivityDetails.Rows.Fixed = 2
        Me.grdActivityDetails.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.grdActivityDetails.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.grdActivityDetails.Size = New System.Drawing.Size(832, 202)
        Me.grdActivityDetails.StyleInfo = resources.GetString("grdActivityDetails.StyleInfo")
        Me.grdActivityDetails.TabIndex = 292
        Me.grdActivityDetails.TabStop = False
        Me.grdActivityDetails.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdActivityDetails.Tree.NodeImageCollapsed = CType(resources.GetObject("grdActivityDetails.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdActivityDetails.Tree.NodeImageExpanded = CType(resources.GetObject("grdActivityDetails.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'grpBWGroupInfo
        '
        Me.grpBWGroupInfo.Controls.Add(Me.Label47)
        Me.grpBWGroupInfo.Controls.Add(Me.cboGroupPlannerAddrType)
        Me.grpBWGroupInfo.Controls.Add(Me.txtBWGroupID)
        Me.grpBWGroupInfo.Controls.Add(Me.pbLORDATIXLookup)
        Me.grpBWGroupInfo.Controls.Add(Me.btnSyncGroup)
        Me.grpBWGroupInfo.Controls.Add(Me.btnRestrictions)
        Me.grpBWGroupInfo.Controls.Add(Me.pbCancelBWInfo)
        Me.grpBWGroupInfo.Controls.Add(Me.pbSaveBWInfo)
        Me.grpBWGroupInfo.Controls.Add(Me.btnAllocations)
        Me.grpBWGroupInfo.Controls.Add(Me.txtGroupPlannerLORDATIX)
        Me.grpBWGroupInfo.Controls.Add(Me.txtBWComments)
        Me.grpBWGroupInfo.Controls.Add(Me.Label14)
        Me.grpBWGroupInfo.Controls.Add(Me.Label18)
        Me.grpBWGroupInfo.Controls.Add(Me.txteLeadID)
        Me.grpBWGroupInfo.Controls.Add(Me.txtGroupOnlineURL)
        Me.grpBWGroupInfo.Controls.Add(Me.Label19)
        Me.grpBWGroupInfo.Controls.Add(Me.Label21)
        Me.grpBWGroupInfo.Controls.Add(Me.txtBWRatePlanCode)
        Me.grpBWGroupInfo.Controls.Add(Me.Label35)
        Me.grpBWGroupInfo.Controls.Add(Me.Label36)
        Me.grpBWGroupInfo.Controls.Add(Me.cboGuaranteeMethod)
        Me.grpBWGroupInfo.Controls.Add(Me.Label41)
        Me.grpBWGroupInfo.Controls.Add(Me.Label44)
        Me.grpBWGroupInfo.Controls.Add(Me.cboCancelPolicy)
        Me.grpBWGroupInfo.Controls.Add(Me.cboGroupType)
        Me.grpBWGroupInfo.Controls.Add(Me.Label45)
        Me.grpBWGroupInfo.Controls.Add(Me.Label46)
        Me.grpBWGroupInfo.Controls.Add(Me.cboBookingChannel)
        Me.grpBWGroupInfo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBWGroupInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBWGroupInfo.Location = New System.Drawing.Point(8, 312)
        Me.grpBWGroupInfo.Name = "grpBWGroupInfo"
        Me.grpBWGroupInfo.Size = New System.Drawing.Size(845, 295)
        Me.grpBWGroupInfo.TabIndex = 601
        Me.grpBWGroupInfo.TabStop = False
        Me.grpBWGroupInfo.Text = "BW Group Info"
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(560, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(176, 20)
        Me.Label47.TabIndex = 616
        Me.Label47.Text = "Planner Address Type"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBWGroupID
        '
        Me.txtBWGroupID.Enabled = False
        Me.txtBWGroupID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtBWGroupID.Location = New System.Drawing.Point(160, 24)
        Me.txtBWGroupID.Name = "txtBWGroupID"
        Me.txtBWGroupID.Size = New System.Drawing.Size(96, 21)
        Me.txtBWGroupID.TabIndex = 603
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
        Me.pbLORDATIXLookup.Location = New System.Drawing.Point(368, 24)
        Me.pbLORDATIXLookup.Name = "pbLORDATIXLookup"
        Me.pbLORDATIXLookup.Size = New System.Drawing.Size(47, 20)
        Me.pbLORDATIXLookup.TabIndex = 610
        Me.pbLORDATIXLookup.TabStop = False
        Me.pbLORDATIXLookup.UseVisualStyleBackColor = False
        '
        'btnSyncGroup
        '
        Me.btnSyncGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnSyncGroup.CausesValidation = False
        Me.btnSyncGroup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSyncGroup.ForeColor = System.Drawing.Color.White
        Me.btnSyncGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSyncGroup.Location = New System.Drawing.Point(8, 232)
        Me.btnSyncGroup.Name = "btnSyncGroup"
        Me.btnSyncGroup.Size = New System.Drawing.Size(124, 25)
        Me.btnSyncGroup.TabIndex = 626
        Me.btnSyncGroup.TabStop = False
        Me.btnSyncGroup.Text = "Sync Group"
        Me.btnSyncGroup.UseVisualStyleBackColor = False
        Me.btnSyncGroup.Visible = False
        '
        'btnRestrictions
        '
        Me.btnRestrictions.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnRestrictions.CausesValidation = False
        Me.btnRestrictions.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestrictions.ForeColor = System.Drawing.Color.White
        Me.btnRestrictions.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRestrictions.Location = New System.Drawing.Point(144, 262)
        Me.btnRestrictions.Name = "btnRestrictions"
        Me.btnRestrictions.Size = New System.Drawing.Size(124, 25)
        Me.btnRestrictions.TabIndex = 628
        Me.btnRestrictions.TabStop = False
        Me.btnRestrictions.Tag = ""
        Me.btnRestrictions.Text = "Restrictions"
        Me.btnRestrictions.UseVisualStyleBackColor = False
        '
        'pbCancelBWInfo
        '
        Me.pbCancelBWInfo.BackColor = System.Drawing.Color.Transparent
        Me.pbCancelBWInfo.Image = CType(resources.GetObject("pbCancelBWInfo.Image"), System.Drawing.Image)
        Me.pbCancelBWInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCancelBWInfo.Location = New System.Drawing.Point(456, 232)
        Me.pbCancelBWInfo.Name = "pbCancelBWInfo"
        Me.pbCancelBWInfo.Size = New System.Drawing.Size(93, 46)
        Me.pbCancelBWInfo.TabIndex = 144
        Me.pbCancelBWInfo.TabStop = False
        '
        'pbSaveBWInfo
        '
        Me.pbSaveBWInfo.BackColor = System.Drawing.Color.Transparent
        Me.pbSaveBWInfo.Image = CType(resources.GetObject("pbSaveBWInfo.Image"), System.Drawing.Image)
        Me.pbSaveBWInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbSaveBWInfo.Location = New System.Drawing.Point(304, 232)
        Me.pbSaveBWInfo.Name = "pbSaveBWInfo"
        Me.pbSaveBWInfo.Size = New System.Drawing.Size(93, 46)
        Me.pbSaveBWInfo.TabIndex = 143
        Me.pbSaveBWInfo.TabStop = False
        '
        'btnAllocations
        '
        Me.btnAllocations.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnAllocations.CausesValidation = False
        Me.btnAllocations.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllocations.ForeColor = System.Drawing.Color.White
        Me.btnAllocations.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAllocations.Location = New System.Drawing.Point(8, 262)
        Me.btnAllocations.Name = "btnAllocations"
        Me.btnAllocations.Size = New System.Drawing.Size(124, 25)
        Me.btnAllocations.TabIndex = 627
        Me.btnAllocations.TabStop = False
        Me.btnAllocations.Text = "Allocations"
        Me.btnAllocations.UseVisualStyleBackColor = False
        '
        'txtGroupPlannerLORDATIX
        '
        Me.txtGroupPlannerLORDATIX.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGroupPlannerLORDATIX.Location = New System.Drawing.Point(416, 24)
        Me.txtGroupPlannerLORDATIX.Name = "txtGroupPlannerLORDATIX"
        Me.txtGroupPlannerLORDATIX.Size = New System.Drawing.Size(144, 21)
        Me.txtGroupPlannerLORDATIX.TabIndex = 611
        '
        'txtBWComments
        '
        Me.txtBWComments.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtBWComments.Location = New System.Drawing.Point(160, 152)
        Me.txtBWComments.MaxLength = 4000
        Me.txtBWComments.Multiline = True
        Me.txtBWComments.Name = "txtBWComments"
        Me.txtBWComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBWComments.Size = New System.Drawing.Size(680, 70)
        Me.txtBWComments.TabIndex = 625
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(8, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(144, 40)
        Me.Label14.TabIndex = 624
        Me.Label14.Text = "Group Online Comments"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(256, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 20)
        Me.Label18.TabIndex = 608
        Me.Label18.Text = "Planner LORDATIX #"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txteLeadID
        '
        Me.txteLeadID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txteLeadID.Location = New System.Drawing.Point(416, 48)
        Me.txteLeadID.Name = "txteLeadID"
        Me.txteLeadID.Size = New System.Drawing.Size(144, 21)
        Me.txteLeadID.TabIndex = 613
        '
        'txtGroupOnlineURL
        '
        Me.txtGroupOnlineURL.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGroupOnlineURL.Location = New System.Drawing.Point(160, 98)
        Me.txtGroupOnlineURL.Multiline = True
        Me.txtGroupOnlineURL.Name = "txtGroupOnlineURL"
        Me.txtGroupOnlineURL.ReadOnly = True
        Me.txtGroupOnlineURL.Size = New System.Drawing.Size(680, 50)
        Me.txtGroupOnlineURL.TabIndex = 623
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(8, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(144, 20)
        Me.Label19.TabIndex = 622
        Me.Label19.Text = "Group Online URL"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(264, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(144, 20)
        Me.Label21.TabIndex = 612
        Me.Label21.Text = "eLead ID"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBWRatePlanCode
        '
        Me.txtBWRatePlanCode.Enabled = False
        Me.txtBWRatePlanCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtBWRatePlanCode.Location = New System.Drawing.Point(160, 48)
        Me.txtBWRatePlanCode.Name = "txtBWRatePlanCode"
        Me.txtBWRatePlanCode.Size = New System.Drawing.Size(96, 21)
        Me.txtBWRatePlanCode.TabIndex = 605
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(560, 48)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(176, 20)
        Me.Label35.TabIndex = 618
        Me.Label35.Text = "Guarantee Method"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(8, 48)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(144, 20)
        Me.Label36.TabIndex = 604
        Me.Label36.Text = "Rate Plan Code"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGuaranteeMethod
        '
        Me.cboGuaranteeMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGuaranteeMethod.ItemHeight = 14
        Me.cboGuaranteeMethod.Location = New System.Drawing.Point(736, 48)
        Me.cboGuaranteeMethod.Name = "cboGuaranteeMethod"
        Me.cboGuaranteeMethod.Size = New System.Drawing.Size(104, 22)
        Me.cboGuaranteeMethod.TabIndex = 619
        Me.cboGuaranteeMethod.Tag = ""
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(560, 72)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(176, 20)
        Me.Label41.TabIndex = 620
        Me.Label41.Text = "Cancel Policy"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(8, 24)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(144, 20)
        Me.Label44.TabIndex = 602
        Me.Label44.Text = "BW Group ID"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCancelPolicy
        '
        Me.cboCancelPolicy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCancelPolicy.ItemHeight = 14
        Me.cboCancelPolicy.Items.AddRange(New Object() {"RM & TAX", "ALL CHARGES", "NONE"})
        Me.cboCancelPolicy.Location = New System.Drawing.Point(736, 72)
        Me.cboCancelPolicy.Name = "cboCancelPolicy"
        Me.cboCancelPolicy.Size = New System.Drawing.Size(104, 22)
        Me.cboCancelPolicy.TabIndex = 621
        Me.cboCancelPolicy.Tag = ""
        '
        'cboGroupType
        '
        Me.cboGroupType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupType.ItemHeight = 14
        Me.cboGroupType.Location = New System.Drawing.Point(160, 72)
        Me.cboGroupType.Name = "cboGroupType"
        Me.cboGroupType.Size = New System.Drawing.Size(96, 22)
        Me.cboGroupType.TabIndex = 607
        Me.cboGroupType.Tag = ""
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(264, 72)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(144, 20)
        Me.Label45.TabIndex = 614
        Me.Label45.Text = "Booking Channel"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(8, 72)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(144, 20)
        Me.Label46.TabIndex = 606
        Me.Label46.Text = "Group Type"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboBookingChannel
        '
        Me.cboBookingChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookingChannel.ItemHeight = 14
        Me.cboBookingChannel.Location = New System.Drawing.Point(416, 72)
        Me.cboBookingChannel.Name = "cboBookingChannel"
        Me.cboBookingChannel.Size = New System.Drawing.Size(144, 22)
        Me.cboBookingChannel.TabIndex = 615
        Me.cboBookingChannel.Tag = ""
        '
        'grpRestrictions
        '
        Me.grpRestrictions.Controls.Add(Me.btnBWGroupInfo2)
        Me.grpRestrictions.Controls.Add(Me.grdRestrictions)
        Me.grpRestrictions.Location = New System.Drawing.Point(8, 312)
        Me.grpRestrictions.Name = "grpRestrictions"
        Me.grpRestrictions.Size = New System.Drawing.Size(845, 294)
        Me.grpRestrictions.TabIndex = 406
        Me.grpRestrictions.TabStop = False
        Me.grpRestrictions.Text = "Group Restrictions"
        '
        'btnBWGroupInfo2
        '
        Me.btnBWGroupInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnBWGroupInfo2.CausesValidation = False
        Me.btnBWGroupInfo2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBWGroupInfo2.ForeColor = System.Drawing.Color.White
        Me.btnBWGroupInfo2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBWGroupInfo2.Location = New System.Drawing.Point(8, 262)
        Me.btnBWGroupInfo2.Name = "btnBWGroupInfo2"
        Me.btnBWGroupInfo2.Size = New System.Drawing.Size(124, 25)
        Me.btnBWGroupInfo2.TabIndex = 409
        Me.btnBWGroupInfo2.TabStop = False
        Me.btnBWGroupInfo2.Text = "BW Group Info"
        Me.btnBWGroupInfo2.UseVisualStyleBackColor = False
        '
        'grdRestrictions
        '
        Me.grdRestrictions.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRestrictions.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.grdRestrictions.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdRestrictions.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRestrictions.BackColor = System.Drawing.Color.White
        Me.grdRestrictions.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdRestrictions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRestrictions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdRestrictions.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdRestrictions.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRestrictions.Location = New System.Drawing.Point(8, 24)
        Me.grdRestrictions.Name = "grdRestrictions"
        Me.grdRestrictions.Rows.DefaultSize = 21
        Me.grdRestrictions.Rows.Fixed = 2
        Me.grdRestrictions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRestrictions.Size = New System.Drawing.Size(827, 224)
        Me.grdRestrictions.StyleInfo = resources.GetString("grdRestrictions.StyleInfo")
        Me.grdRestrictions.TabIndex = 408
        Me.grdRestrictions.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRestrictions.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRestrictions.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRestrictions.Tree.NodeImageExpanded = CType(resources.GetObject("grdRestrictions.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmFroGro
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(864, 610)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpBWGroupInfo)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.grpMod)
        Me.Controls.Add(Me.grpDeposits)
        Me.Controls.Add(Me.grpActivities)
        Me.Controls.Add(Me.grpComments)
        Me.Controls.Add(Me.grpGroupActvdetails)
        Me.Controls.Add(Me.grpRestrictions)
        Me.Controls.Add(Me.grpAllocations)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroGro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpComments.ResumeLayout(False)
        Me.grpComments.PerformLayout()
        Me.grpGroupActvdetails.ResumeLayout(False)
        Me.grpGroupActvdetails.PerformLayout()
        CType(Me.grdResActivityDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAllocations.ResumeLayout(False)
        CType(Me.pbEventCal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRmAllocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMod.ResumeLayout(False)
        CType(Me.grdMod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDeposits.ResumeLayout(False)
        CType(Me.grdDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpActivities.ResumeLayout(False)
        Me.grpActivities.PerformLayout()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdActivities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdActivityDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBWGroupInfo.ResumeLayout(False)
        Me.grpBWGroupInfo.PerformLayout()
        CType(Me.pbCancelBWInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSaveBWInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRestrictions.ResumeLayout(False)
        CType(Me.grdRestrictions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
