Partial Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLORDATIXLookup))
        Me.lblLORDATIXNumber = New System.Windows.Forms.Label()
        Me.txtLORDATIXNumber = New System.Windows.Forms.TextBox()
        Me.grdGuests = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.grpByLORDATIX = New System.Windows.Forms.GroupBox()
        Me.txtLORDATIXTier = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpByNameAddr = New System.Windows.Forms.GroupBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.cboLookupCountry = New System.Windows.Forms.ComboBox()
        Me.grpGuestList = New System.Windows.Forms.GroupBox()
        Me.gbProfileDetails = New System.Windows.Forms.GroupBox()
        Me.lblSurName = New System.Windows.Forms.Label()
        Me.lblMiddleName = New System.Windows.Forms.Label()
        Me.lblGivenName = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbAffinityProgram = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lbLastUpdated = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lbPointsExpire = New System.Windows.Forms.Label()
        Me.lbNightsToMaintainTier = New System.Windows.Forms.Label()
        Me.lbPointsBalance = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lbNightsToNextTier = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.rbtByLORDATIX = New System.Windows.Forms.RadioButton()
        Me.rbtNameAddr = New System.Windows.Forms.RadioButton()
        Me.grpSearchOption = New System.Windows.Forms.GroupBox()
        Me.rbtByEMail = New System.Windows.Forms.RadioButton()
        Me.pbCancel_LU = New System.Windows.Forms.PictureBox()
        Me.rbtEnroll = New System.Windows.Forms.RadioButton()
        Me.pbLookup = New System.Windows.Forms.PictureBox()
        Me.pbPromos = New System.Windows.Forms.PictureBox()
        Me.pbEnroll = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbSelect = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpEnroll = New System.Windows.Forms.GroupBox()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.lblAffinityProgram = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblPartAcctNum = New System.Windows.Forms.Label()
        Me.lblPartner = New System.Windows.Forms.Label()
        Me.txtPartnerAccNum = New System.Windows.Forms.TextBox()
        Me.cboPartners = New System.Windows.Forms.ComboBox()
        Me.optMiles = New System.Windows.Forms.RadioButton()
        Me.optPoints = New System.Windows.Forms.RadioButton()
        Me.cboEnroll_Title = New System.Windows.Forms.ComboBox()
        Me.txtEnroll_State = New System.Windows.Forms.TextBox()
        Me.cboEnrollCountry = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtFrontDeskID = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboEnroll_PhoneLocation = New System.Windows.Forms.ComboBox()
        Me.txtEnroll_Address2 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbEnroll_EMailOptOut = New System.Windows.Forms.RadioButton()
        Me.rbEnroll_EMailOptIn = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbEnroll_MailOptOut = New System.Windows.Forms.RadioButton()
        Me.rbEnroll_MailOptIn = New System.Windows.Forms.RadioButton()
        Me.txtEnroll_Address1 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtEnroll_EmailAddress = New System.Windows.Forms.TextBox()
        Me.cboEnroll_EmailType = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtEnroll_PhoneNumber = New System.Windows.Forms.TextBox()
        Me.cboEnroll_PhoneType = New System.Windows.Forms.ComboBox()
        Me.cboEnroll_AddressType = New System.Windows.Forms.ComboBox()
        Me.txtEnroll_Suffix = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEnroll_MiddleName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtEnroll_FirstName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEnroll_LastName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEnroll_City = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEnroll_Zip = New System.Windows.Forms.TextBox()
        Me.CboBWPromotionCode = New System.Windows.Forms.ComboBox()
        Me.txtEnroll_TempLORDATIX = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tmrCancel = New System.Windows.Forms.Timer(Me.components)
        Me.CboPromotionCode = New System.Windows.Forms.ComboBox()
        Me.grpByEMail = New System.Windows.Forms.GroupBox()
        Me.txtEMailLU = New System.Windows.Forms.TextBox()
        Me.lblEMailLU = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        CType(Me.grdGuests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpByLORDATIX.SuspendLayout()
        Me.grpByNameAddr.SuspendLayout()
        Me.grpGuestList.SuspendLayout()
        Me.gbProfileDetails.SuspendLayout()
        Me.grpSearchOption.SuspendLayout()
        CType(Me.pbCancel_LU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPromos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEnroll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEnroll.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpByEMail.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLORDATIXNumber
        '
        Me.lblLORDATIXNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLORDATIXNumber.Location = New System.Drawing.Point(16, 16)
        Me.lblLORDATIXNumber.Name = "lblLORDATIXNumber"
        Me.lblLORDATIXNumber.Size = New System.Drawing.Size(96, 24)
        Me.lblLORDATIXNumber.TabIndex = 11
        Me.lblLORDATIXNumber.Text = "LORDATIX Number:"
        Me.lblLORDATIXNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLORDATIXNumber
        '
        Me.txtLORDATIXNumber.Location = New System.Drawing.Point(112, 16)
        Me.txtLORDATIXNumber.MaxLength = 16
        Me.txtLORDATIXNumber.Name = "txtLORDATIXNumber"
        Me.txtLORDATIXNumber.Size = New System.Drawing.Size(168, 22)
        Me.txtLORDATIXNumber.TabIndex = 12
        '
        'grdGuests
        '
        Me.grdGuests.ColumnInfo = "9,0,0,0,0,105,Columns:"
        Me.grdGuests.Location = New System.Drawing.Point(8, 21)
        Me.grdGuests.Name = "grdGuests"
        Me.grdGuests.Rows.Count = 1
        Me.grdGuests.Rows.DefaultSize = 21
        Me.grdGuests.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdGuests.Size = New System.Drawing.Size(784, 142)
        Me.grdGuests.StyleInfo = resources.GetString("grdGuests.StyleInfo")
        Me.grdGuests.TabIndex = 81
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(112, 24)
        Me.txtFirstName.MaxLength = 64
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(200, 22)
        Me.txtFirstName.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 24)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "*First Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(112, 48)
        Me.txtLastName.MaxLength = 64
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(200, 22)
        Me.txtLastName.TabIndex = 54
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 24)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "*Last Name:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(376, 24)
        Me.txtCity.MaxLength = 64
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(168, 22)
        Me.txtCity.TabIndex = 58
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(323, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 24)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "*City:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(323, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 24)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "State:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(624, 24)
        Me.txtZip.MaxLength = 16
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(168, 22)
        Me.txtZip.TabIndex = 56
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(560, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 24)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "Zip:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(560, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 24)
        Me.Label11.TabIndex = 61
        Me.Label11.Text = "Country:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpByLORDATIX
        '
        Me.grpByLORDATIX.Controls.Add(Me.txtLORDATIXTier)
        Me.grpByLORDATIX.Controls.Add(Me.Label2)
        Me.grpByLORDATIX.Controls.Add(Me.txtLORDATIXNumber)
        Me.grpByLORDATIX.Controls.Add(Me.lblLORDATIXNumber)
        Me.grpByLORDATIX.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpByLORDATIX.Location = New System.Drawing.Point(8, 8)
        Me.grpByLORDATIX.Name = "grpByLORDATIX"
        Me.grpByLORDATIX.Size = New System.Drawing.Size(296, 72)
        Me.grpByLORDATIX.TabIndex = 10
        Me.grpByLORDATIX.TabStop = False
        Me.grpByLORDATIX.Text = "LORDATIX Lookup"
        '
        'txtLORDATIXTier
        '
        Me.txtLORDATIXTier.Location = New System.Drawing.Point(112, 40)
        Me.txtLORDATIXTier.Name = "txtLORDATIXTier"
        Me.txtLORDATIXTier.ReadOnly = True
        Me.txtLORDATIXTier.Size = New System.Drawing.Size(168, 22)
        Me.txtLORDATIXTier.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 24)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Tier:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpByNameAddr
        '
        Me.grpByNameAddr.Controls.Add(Me.txtState)
        Me.grpByNameAddr.Controls.Add(Me.cboLookupCountry)
        Me.grpByNameAddr.Controls.Add(Me.txtFirstName)
        Me.grpByNameAddr.Controls.Add(Me.Label1)
        Me.grpByNameAddr.Controls.Add(Me.txtLastName)
        Me.grpByNameAddr.Controls.Add(Me.Label3)
        Me.grpByNameAddr.Controls.Add(Me.txtCity)
        Me.grpByNameAddr.Controls.Add(Me.Label6)
        Me.grpByNameAddr.Controls.Add(Me.Label7)
        Me.grpByNameAddr.Controls.Add(Me.Label8)
        Me.grpByNameAddr.Controls.Add(Me.Label11)
        Me.grpByNameAddr.Controls.Add(Me.txtZip)
        Me.grpByNameAddr.Enabled = False
        Me.grpByNameAddr.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpByNameAddr.Location = New System.Drawing.Point(8, 130)
        Me.grpByNameAddr.Name = "grpByNameAddr"
        Me.grpByNameAddr.Size = New System.Drawing.Size(808, 88)
        Me.grpByNameAddr.TabIndex = 50
        Me.grpByNameAddr.TabStop = False
        Me.grpByNameAddr.Text = "Name/City Lookup"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(376, 48)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(168, 22)
        Me.txtState.TabIndex = 60
        '
        'cboLookupCountry
        '
        Me.cboLookupCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLookupCountry.DropDownWidth = 225
        Me.cboLookupCountry.Location = New System.Drawing.Point(624, 48)
        Me.cboLookupCountry.Name = "cboLookupCountry"
        Me.cboLookupCountry.Size = New System.Drawing.Size(168, 22)
        Me.cboLookupCountry.TabIndex = 62
        '
        'grpGuestList
        '
        Me.grpGuestList.Controls.Add(Me.gbProfileDetails)
        Me.grpGuestList.Controls.Add(Me.grdGuests)
        Me.grpGuestList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGuestList.Location = New System.Drawing.Point(8, 229)
        Me.grpGuestList.Name = "grpGuestList"
        Me.grpGuestList.Size = New System.Drawing.Size(808, 267)
        Me.grpGuestList.TabIndex = 80
        Me.grpGuestList.TabStop = False
        Me.grpGuestList.Text = "Search Results"
        '
        'gbProfileDetails
        '
        Me.gbProfileDetails.Controls.Add(Me.lblSurName)
        Me.gbProfileDetails.Controls.Add(Me.lblMiddleName)
        Me.gbProfileDetails.Controls.Add(Me.lblGivenName)
        Me.gbProfileDetails.Controls.Add(Me.Label36)
        Me.gbProfileDetails.Controls.Add(Me.Label31)
        Me.gbProfileDetails.Controls.Add(Me.Label12)
        Me.gbProfileDetails.Controls.Add(Me.lbAffinityProgram)
        Me.gbProfileDetails.Controls.Add(Me.Label30)
        Me.gbProfileDetails.Controls.Add(Me.lbLastUpdated)
        Me.gbProfileDetails.Controls.Add(Me.Label29)
        Me.gbProfileDetails.Controls.Add(Me.lbPointsExpire)
        Me.gbProfileDetails.Controls.Add(Me.lbNightsToMaintainTier)
        Me.gbProfileDetails.Controls.Add(Me.lbPointsBalance)
        Me.gbProfileDetails.Controls.Add(Me.Label35)
        Me.gbProfileDetails.Controls.Add(Me.lbNightsToNextTier)
        Me.gbProfileDetails.Controls.Add(Me.Label32)
        Me.gbProfileDetails.Controls.Add(Me.Label33)
        Me.gbProfileDetails.Controls.Add(Me.Label34)
        Me.gbProfileDetails.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbProfileDetails.Location = New System.Drawing.Point(0, 167)
        Me.gbProfileDetails.Name = "gbProfileDetails"
        Me.gbProfileDetails.Size = New System.Drawing.Size(808, 100)
        Me.gbProfileDetails.TabIndex = 82
        Me.gbProfileDetails.TabStop = False
        Me.gbProfileDetails.Text = "Profile Details"
        '
        'lblSurName
        '
        Me.lblSurName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurName.Location = New System.Drawing.Point(100, 74)
        Me.lblSurName.Name = "lblSurName"
        Me.lblSurName.Size = New System.Drawing.Size(149, 14)
        Me.lblSurName.TabIndex = 5
        Me.lblSurName.Text = " "
        Me.lblSurName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMiddleName
        '
        Me.lblMiddleName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMiddleName.Location = New System.Drawing.Point(100, 50)
        Me.lblMiddleName.Name = "lblMiddleName"
        Me.lblMiddleName.Size = New System.Drawing.Size(149, 14)
        Me.lblMiddleName.TabIndex = 3
        Me.lblMiddleName.Text = " "
        Me.lblMiddleName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGivenName
        '
        Me.lblGivenName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGivenName.Location = New System.Drawing.Point(100, 24)
        Me.lblGivenName.Name = "lblGivenName"
        Me.lblGivenName.Size = New System.Drawing.Size(149, 14)
        Me.lblGivenName.TabIndex = 1
        Me.lblGivenName.Text = " "
        Me.lblGivenName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(21, 71)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(79, 14)
        Me.Label36.TabIndex = 4
        Me.Label36.Text = "Last Name:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(8, 47)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(92, 14)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Middle Name:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(21, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 14)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "First Name:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbAffinityProgram
        '
        Me.lbAffinityProgram.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAffinityProgram.Location = New System.Drawing.Point(365, 76)
        Me.lbAffinityProgram.Name = "lbAffinityProgram"
        Me.lbAffinityProgram.Size = New System.Drawing.Size(192, 14)
        Me.lbAffinityProgram.TabIndex = 11
        Me.lbAffinityProgram.Text = " "
        Me.lbAffinityProgram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(248, 73)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(111, 14)
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "Affinity Program:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbLastUpdated
        '
        Me.lbLastUpdated.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLastUpdated.Location = New System.Drawing.Point(651, 74)
        Me.lbLastUpdated.Name = "lbLastUpdated"
        Me.lbLastUpdated.Size = New System.Drawing.Size(146, 14)
        Me.lbLastUpdated.TabIndex = 17
        Me.lbLastUpdated.Text = " "
        Me.lbLastUpdated.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(257, 47)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(102, 14)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "Tier Expiration:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPointsExpire
        '
        Me.lbPointsExpire.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPointsExpire.Location = New System.Drawing.Point(365, 50)
        Me.lbPointsExpire.Name = "lbPointsExpire"
        Me.lbPointsExpire.Size = New System.Drawing.Size(111, 14)
        Me.lbPointsExpire.TabIndex = 9
        Me.lbPointsExpire.Text = " "
        Me.lbPointsExpire.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbNightsToMaintainTier
        '
        Me.lbNightsToMaintainTier.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNightsToMaintainTier.Location = New System.Drawing.Point(651, 50)
        Me.lbNightsToMaintainTier.Name = "lbNightsToMaintainTier"
        Me.lbNightsToMaintainTier.Size = New System.Drawing.Size(87, 14)
        Me.lbNightsToMaintainTier.TabIndex = 15
        Me.lbNightsToMaintainTier.Text = " "
        Me.lbNightsToMaintainTier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPointsBalance
        '
        Me.lbPointsBalance.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPointsBalance.Location = New System.Drawing.Point(365, 24)
        Me.lbPointsBalance.Name = "lbPointsBalance"
        Me.lbPointsBalance.Size = New System.Drawing.Size(103, 14)
        Me.lbPointsBalance.TabIndex = 7
        Me.lbPointsBalance.Text = " "
        Me.lbPointsBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(598, 71)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 14)
        Me.Label35.TabIndex = 16
        Me.Label35.Text = "As of:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbNightsToNextTier
        '
        Me.lbNightsToNextTier.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNightsToNextTier.Location = New System.Drawing.Point(651, 24)
        Me.lbNightsToNextTier.Name = "lbNightsToNextTier"
        Me.lbNightsToNextTier.Size = New System.Drawing.Size(87, 14)
        Me.lbNightsToNextTier.TabIndex = 13
        Me.lbNightsToNextTier.Text = " "
        Me.lbNightsToNextTier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(255, 21)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 14)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "Points Balance:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(515, 21)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(126, 14)
        Me.Label33.TabIndex = 12
        Me.Label33.Text = "Nights to next tier:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(489, 47)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(152, 14)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "Nights to maintain tier:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbtByLORDATIX
        '
        Me.rbtByLORDATIX.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtByLORDATIX.Checked = True
        Me.rbtByLORDATIX.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtByLORDATIX.Location = New System.Drawing.Point(8, 32)
        Me.rbtByLORDATIX.Name = "rbtByLORDATIX"
        Me.rbtByLORDATIX.Size = New System.Drawing.Size(74, 24)
        Me.rbtByLORDATIX.TabIndex = 1
        Me.rbtByLORDATIX.TabStop = True
        Me.rbtByLORDATIX.Text = "LORDATIX #:"
        '
        'rbtNameAddr
        '
        Me.rbtNameAddr.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtNameAddr.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtNameAddr.Location = New System.Drawing.Point(160, 32)
        Me.rbtNameAddr.Name = "rbtNameAddr"
        Me.rbtNameAddr.Size = New System.Drawing.Size(96, 24)
        Me.rbtNameAddr.TabIndex = 3
        Me.rbtNameAddr.Text = "Name/City:"
        '
        'grpSearchOption
        '
        Me.grpSearchOption.Controls.Add(Me.rbtByEMail)
        Me.grpSearchOption.Controls.Add(Me.pbCancel_LU)
        Me.grpSearchOption.Controls.Add(Me.rbtEnroll)
        Me.grpSearchOption.Controls.Add(Me.rbtNameAddr)
        Me.grpSearchOption.Controls.Add(Me.rbtByLORDATIX)
        Me.grpSearchOption.Controls.Add(Me.pbLookup)
        Me.grpSearchOption.Controls.Add(Me.pbPromos)
        Me.grpSearchOption.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSearchOption.Location = New System.Drawing.Point(296, 8)
        Me.grpSearchOption.Name = "grpSearchOption"
        Me.grpSearchOption.Size = New System.Drawing.Size(520, 72)
        Me.grpSearchOption.TabIndex = 0
        Me.grpSearchOption.TabStop = False
        Me.grpSearchOption.Text = "Search / Enroll Option "
        '
        'rbtByEMail
        '
        Me.rbtByEMail.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtByEMail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtByEMail.Location = New System.Drawing.Point(88, 32)
        Me.rbtByEMail.Name = "rbtByEMail"
        Me.rbtByEMail.Size = New System.Drawing.Size(64, 24)
        Me.rbtByEMail.TabIndex = 2
        Me.rbtByEMail.Text = "EMail:"
        '
        'pbCancel_LU
        '
        Me.pbCancel_LU.Image = CType(resources.GetObject("pbCancel_LU.Image"), System.Drawing.Image)
        Me.pbCancel_LU.Location = New System.Drawing.Point(432, 24)
        Me.pbCancel_LU.Name = "pbCancel_LU"
        Me.pbCancel_LU.Size = New System.Drawing.Size(80, 32)
        Me.pbCancel_LU.TabIndex = 103
        Me.pbCancel_LU.TabStop = False
        Me.pbCancel_LU.Visible = False
        '
        'rbtEnroll
        '
        Me.rbtEnroll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtEnroll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtEnroll.Location = New System.Drawing.Point(262, 32)
        Me.rbtEnroll.Name = "rbtEnroll"
        Me.rbtEnroll.Size = New System.Drawing.Size(74, 24)
        Me.rbtEnroll.TabIndex = 4
        Me.rbtEnroll.Text = "Enroll:"
        '
        'pbLookup
        '
        Me.pbLookup.Image = CType(resources.GetObject("pbLookup.Image"), System.Drawing.Image)
        Me.pbLookup.Location = New System.Drawing.Point(352, 24)
        Me.pbLookup.Name = "pbLookup"
        Me.pbLookup.Size = New System.Drawing.Size(80, 32)
        Me.pbLookup.TabIndex = 100
        Me.pbLookup.TabStop = False
        '
        'pbPromos
        '
        Me.pbPromos.Image = CType(resources.GetObject("pbPromos.Image"), System.Drawing.Image)
        Me.pbPromos.Location = New System.Drawing.Point(432, 24)
        Me.pbPromos.Name = "pbPromos"
        Me.pbPromos.Size = New System.Drawing.Size(80, 32)
        Me.pbPromos.TabIndex = 108
        Me.pbPromos.TabStop = False
        '
        'pbEnroll
        '
        Me.pbEnroll.Image = CType(resources.GetObject("pbEnroll.Image"), System.Drawing.Image)
        Me.pbEnroll.Location = New System.Drawing.Point(472, 514)
        Me.pbEnroll.Name = "pbEnroll"
        Me.pbEnroll.Size = New System.Drawing.Size(80, 32)
        Me.pbEnroll.TabIndex = 101
        Me.pbEnroll.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(648, 514)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(80, 32)
        Me.pbCancel.TabIndex = 102
        Me.pbCancel.TabStop = False
        '
        'pbSelect
        '
        Me.pbSelect.Image = CType(resources.GetObject("pbSelect.Image"), System.Drawing.Image)
        Me.pbSelect.Location = New System.Drawing.Point(560, 514)
        Me.pbSelect.Name = "pbSelect"
        Me.pbSelect.Size = New System.Drawing.Size(80, 32)
        Me.pbSelect.TabIndex = 103
        Me.pbSelect.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 506)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "* Required fields"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpEnroll
        '
        Me.grpEnroll.Controls.Add(Me.txtCompanyName)
        Me.grpEnroll.Controls.Add(Me.lblCompanyName)
        Me.grpEnroll.Controls.Add(Me.lblAffinityProgram)
        Me.grpEnroll.Controls.Add(Me.GroupBox3)
        Me.grpEnroll.Controls.Add(Me.cboEnroll_Title)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_State)
        Me.grpEnroll.Controls.Add(Me.cboEnrollCountry)
        Me.grpEnroll.Controls.Add(Me.Label28)
        Me.grpEnroll.Controls.Add(Me.txtFrontDeskID)
        Me.grpEnroll.Controls.Add(Me.Label16)
        Me.grpEnroll.Controls.Add(Me.cboEnroll_PhoneLocation)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_Address2)
        Me.grpEnroll.Controls.Add(Me.Label26)
        Me.grpEnroll.Controls.Add(Me.GroupBox2)
        Me.grpEnroll.Controls.Add(Me.GroupBox1)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_Address1)
        Me.grpEnroll.Controls.Add(Me.Label25)
        Me.grpEnroll.Controls.Add(Me.Label23)
        Me.grpEnroll.Controls.Add(Me.Label24)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_EmailAddress)
        Me.grpEnroll.Controls.Add(Me.cboEnroll_EmailType)
        Me.grpEnroll.Controls.Add(Me.Label22)
        Me.grpEnroll.Controls.Add(Me.Label21)
        Me.grpEnroll.Controls.Add(Me.Label20)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_PhoneNumber)
        Me.grpEnroll.Controls.Add(Me.cboEnroll_PhoneType)
        Me.grpEnroll.Controls.Add(Me.cboEnroll_AddressType)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_Suffix)
        Me.grpEnroll.Controls.Add(Me.Label18)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_MiddleName)
        Me.grpEnroll.Controls.Add(Me.Label17)
        Me.grpEnroll.Controls.Add(Me.lblTitle)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_FirstName)
        Me.grpEnroll.Controls.Add(Me.Label5)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_LastName)
        Me.grpEnroll.Controls.Add(Me.Label9)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_City)
        Me.grpEnroll.Controls.Add(Me.Label10)
        Me.grpEnroll.Controls.Add(Me.lblState)
        Me.grpEnroll.Controls.Add(Me.Label13)
        Me.grpEnroll.Controls.Add(Me.Label14)
        Me.grpEnroll.Controls.Add(Me.txtEnroll_Zip)
        Me.grpEnroll.Controls.Add(Me.CboBWPromotionCode)
        Me.grpEnroll.Enabled = False
        Me.grpEnroll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEnroll.Location = New System.Drawing.Point(8, 224)
        Me.grpEnroll.Name = "grpEnroll"
        Me.grpEnroll.Size = New System.Drawing.Size(808, 273)
        Me.grpEnroll.TabIndex = 105
        Me.grpEnroll.TabStop = False
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(128, 165)
        Me.txtCompanyName.MaxLength = 64
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.ReadOnly = True
        Me.txtCompanyName.Size = New System.Drawing.Size(184, 22)
        Me.txtCompanyName.TabIndex = 115
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyName.Location = New System.Drawing.Point(8, 165)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(120, 24)
        Me.lblCompanyName.TabIndex = 115
        Me.lblCompanyName.Text = "*Company Name:"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAffinityProgram
        '
        Me.lblAffinityProgram.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAffinityProgram.Location = New System.Drawing.Point(8, 21)
        Me.lblAffinityProgram.Name = "lblAffinityProgram"
        Me.lblAffinityProgram.Size = New System.Drawing.Size(120, 24)
        Me.lblAffinityProgram.TabIndex = 101
        Me.lblAffinityProgram.Text = "Affinity Program:"
        Me.lblAffinityProgram.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblPartAcctNum)
        Me.GroupBox3.Controls.Add(Me.lblPartner)
        Me.GroupBox3.Controls.Add(Me.txtPartnerAccNum)
        Me.GroupBox3.Controls.Add(Me.cboPartners)
        Me.GroupBox3.Controls.Add(Me.optMiles)
        Me.GroupBox3.Controls.Add(Me.optPoints)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 224)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(808, 48)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'lblPartAcctNum
        '
        Me.lblPartAcctNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartAcctNum.Location = New System.Drawing.Point(424, 16)
        Me.lblPartAcctNum.Name = "lblPartAcctNum"
        Me.lblPartAcctNum.Size = New System.Drawing.Size(56, 24)
        Me.lblPartAcctNum.TabIndex = 11
        Me.lblPartAcctNum.Text = "Acct #:"
        Me.lblPartAcctNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPartAcctNum.Visible = False
        '
        'lblPartner
        '
        Me.lblPartner.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartner.Location = New System.Drawing.Point(152, 16)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(56, 24)
        Me.lblPartner.TabIndex = 9
        Me.lblPartner.Text = "Partner:"
        Me.lblPartner.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPartner.Visible = False
        '
        'txtPartnerAccNum
        '
        Me.txtPartnerAccNum.Location = New System.Drawing.Point(480, 16)
        Me.txtPartnerAccNum.MaxLength = 64
        Me.txtPartnerAccNum.Name = "txtPartnerAccNum"
        Me.txtPartnerAccNum.Size = New System.Drawing.Size(184, 22)
        Me.txtPartnerAccNum.TabIndex = 12
        Me.txtPartnerAccNum.Visible = False
        '
        'cboPartners
        '
        Me.cboPartners.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPartners.DropDownWidth = 300
        Me.cboPartners.Location = New System.Drawing.Point(208, 16)
        Me.cboPartners.Name = "cboPartners"
        Me.cboPartners.Size = New System.Drawing.Size(208, 22)
        Me.cboPartners.TabIndex = 10
        Me.cboPartners.Visible = False
        '
        'optMiles
        '
        Me.optMiles.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optMiles.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMiles.Location = New System.Drawing.Point(80, 20)
        Me.optMiles.Name = "optMiles"
        Me.optMiles.Size = New System.Drawing.Size(61, 16)
        Me.optMiles.TabIndex = 8
        Me.optMiles.Text = "Miles"
        '
        'optPoints
        '
        Me.optPoints.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optPoints.Checked = True
        Me.optPoints.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPoints.Location = New System.Drawing.Point(8, 20)
        Me.optPoints.Name = "optPoints"
        Me.optPoints.Size = New System.Drawing.Size(64, 16)
        Me.optPoints.TabIndex = 7
        Me.optPoints.TabStop = True
        Me.optPoints.Text = "Points"
        '
        'cboEnroll_Title
        '
        Me.cboEnroll_Title.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnroll_Title.DropDownWidth = 200
        Me.cboEnroll_Title.Location = New System.Drawing.Point(128, 45)
        Me.cboEnroll_Title.Name = "cboEnroll_Title"
        Me.cboEnroll_Title.Size = New System.Drawing.Size(184, 22)
        Me.cboEnroll_Title.TabIndex = 104
        Me.cboEnroll_Title.TabStop = False
        '
        'txtEnroll_State
        '
        Me.txtEnroll_State.Location = New System.Drawing.Point(392, 117)
        Me.txtEnroll_State.MaxLength = 5
        Me.txtEnroll_State.Name = "txtEnroll_State"
        Me.txtEnroll_State.Size = New System.Drawing.Size(168, 22)
        Me.txtEnroll_State.TabIndex = 122
        '
        'cboEnrollCountry
        '
        Me.cboEnrollCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnrollCountry.DropDownWidth = 225
        Me.cboEnrollCountry.Location = New System.Drawing.Point(392, 165)
        Me.cboEnrollCountry.Name = "cboEnrollCountry"
        Me.cboEnrollCountry.Size = New System.Drawing.Size(168, 22)
        Me.cboEnrollCountry.TabIndex = 126
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(568, 21)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(104, 24)
        Me.Label28.TabIndex = 127
        Me.Label28.Text = "Front Desk ID:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFrontDeskID
        '
        Me.txtFrontDeskID.Location = New System.Drawing.Point(672, 21)
        Me.txtFrontDeskID.MaxLength = 3
        Me.txtFrontDeskID.Name = "txtFrontDeskID"
        Me.txtFrontDeskID.Size = New System.Drawing.Size(128, 22)
        Me.txtFrontDeskID.TabIndex = 128
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(584, 69)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 24)
        Me.Label16.TabIndex = 131
        Me.Label16.Text = "Phone Loc:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboEnroll_PhoneLocation
        '
        Me.cboEnroll_PhoneLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnroll_PhoneLocation.Location = New System.Drawing.Point(672, 69)
        Me.cboEnroll_PhoneLocation.Name = "cboEnroll_PhoneLocation"
        Me.cboEnroll_PhoneLocation.Size = New System.Drawing.Size(128, 22)
        Me.cboEnroll_PhoneLocation.TabIndex = 132
        '
        'txtEnroll_Address2
        '
        Me.txtEnroll_Address2.Location = New System.Drawing.Point(392, 69)
        Me.txtEnroll_Address2.MaxLength = 64
        Me.txtEnroll_Address2.Name = "txtEnroll_Address2"
        Me.txtEnroll_Address2.Size = New System.Drawing.Size(168, 22)
        Me.txtEnroll_Address2.TabIndex = 118
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(312, 69)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 24)
        Me.Label26.TabIndex = 117
        Me.Label26.Text = "Address 2:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbEnroll_EMailOptOut)
        Me.GroupBox2.Controls.Add(Me.rbEnroll_EMailOptIn)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(432, 191)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 40)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'rbEnroll_EMailOptOut
        '
        Me.rbEnroll_EMailOptOut.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbEnroll_EMailOptOut.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEnroll_EMailOptOut.Location = New System.Drawing.Point(192, 16)
        Me.rbEnroll_EMailOptOut.Name = "rbEnroll_EMailOptOut"
        Me.rbEnroll_EMailOptOut.Size = New System.Drawing.Size(72, 16)
        Me.rbEnroll_EMailOptOut.TabIndex = 5
        Me.rbEnroll_EMailOptOut.Text = "Opt Out"
        '
        'rbEnroll_EMailOptIn
        '
        Me.rbEnroll_EMailOptIn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbEnroll_EMailOptIn.Checked = True
        Me.rbEnroll_EMailOptIn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEnroll_EMailOptIn.Location = New System.Drawing.Point(32, 16)
        Me.rbEnroll_EMailOptIn.Name = "rbEnroll_EMailOptIn"
        Me.rbEnroll_EMailOptIn.Size = New System.Drawing.Size(112, 16)
        Me.rbEnroll_EMailOptIn.TabIndex = 4
        Me.rbEnroll_EMailOptIn.TabStop = True
        Me.rbEnroll_EMailOptIn.Text = "EMail:  Opt In"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbEnroll_MailOptOut)
        Me.GroupBox1.Controls.Add(Me.rbEnroll_MailOptIn)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 191)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 40)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'rbEnroll_MailOptOut
        '
        Me.rbEnroll_MailOptOut.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbEnroll_MailOptOut.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEnroll_MailOptOut.Location = New System.Drawing.Point(208, 16)
        Me.rbEnroll_MailOptOut.Name = "rbEnroll_MailOptOut"
        Me.rbEnroll_MailOptOut.Size = New System.Drawing.Size(72, 16)
        Me.rbEnroll_MailOptOut.TabIndex = 2
        Me.rbEnroll_MailOptOut.Text = "Opt Out"
        '
        'rbEnroll_MailOptIn
        '
        Me.rbEnroll_MailOptIn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbEnroll_MailOptIn.Checked = True
        Me.rbEnroll_MailOptIn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEnroll_MailOptIn.Location = New System.Drawing.Point(64, 16)
        Me.rbEnroll_MailOptIn.Name = "rbEnroll_MailOptIn"
        Me.rbEnroll_MailOptIn.Size = New System.Drawing.Size(104, 16)
        Me.rbEnroll_MailOptIn.TabIndex = 1
        Me.rbEnroll_MailOptIn.TabStop = True
        Me.rbEnroll_MailOptIn.Text = "Mail:  Opt In"
        '
        'txtEnroll_Address1
        '
        Me.txtEnroll_Address1.Location = New System.Drawing.Point(392, 45)
        Me.txtEnroll_Address1.MaxLength = 64
        Me.txtEnroll_Address1.Name = "txtEnroll_Address1"
        Me.txtEnroll_Address1.Size = New System.Drawing.Size(168, 22)
        Me.txtEnroll_Address1.TabIndex = 116
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(312, 45)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 24)
        Me.Label25.TabIndex = 115
        Me.Label25.Text = "*Address 1:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(568, 117)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(104, 24)
        Me.Label23.TabIndex = 135
        Me.Label23.Text = "EMail Type:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(568, 141)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 24)
        Me.Label24.TabIndex = 137
        Me.Label24.Text = "EMail Address:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnroll_EmailAddress
        '
        Me.txtEnroll_EmailAddress.Location = New System.Drawing.Point(672, 141)
        Me.txtEnroll_EmailAddress.MaxLength = 128
        Me.txtEnroll_EmailAddress.Name = "txtEnroll_EmailAddress"
        Me.txtEnroll_EmailAddress.Size = New System.Drawing.Size(128, 22)
        Me.txtEnroll_EmailAddress.TabIndex = 138
        '
        'cboEnroll_EmailType
        '
        Me.cboEnroll_EmailType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnroll_EmailType.Location = New System.Drawing.Point(672, 117)
        Me.cboEnroll_EmailType.Name = "cboEnroll_EmailType"
        Me.cboEnroll_EmailType.Size = New System.Drawing.Size(128, 22)
        Me.cboEnroll_EmailType.TabIndex = 136
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(312, 21)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 24)
        Me.Label22.TabIndex = 113
        Me.Label22.Text = "Addr Type:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(584, 45)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 24)
        Me.Label21.TabIndex = 129
        Me.Label21.Text = "Phone Type:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(560, 93)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(110, 24)
        Me.Label20.TabIndex = 133
        Me.Label20.Text = "*Phone Number:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnroll_PhoneNumber
        '
        Me.txtEnroll_PhoneNumber.Location = New System.Drawing.Point(672, 93)
        Me.txtEnroll_PhoneNumber.MaxLength = 32
        Me.txtEnroll_PhoneNumber.Name = "txtEnroll_PhoneNumber"
        Me.txtEnroll_PhoneNumber.Size = New System.Drawing.Size(128, 22)
        Me.txtEnroll_PhoneNumber.TabIndex = 134
        '
        'cboEnroll_PhoneType
        '
        Me.cboEnroll_PhoneType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnroll_PhoneType.Location = New System.Drawing.Point(672, 45)
        Me.cboEnroll_PhoneType.Name = "cboEnroll_PhoneType"
        Me.cboEnroll_PhoneType.Size = New System.Drawing.Size(128, 22)
        Me.cboEnroll_PhoneType.TabIndex = 130
        '
        'cboEnroll_AddressType
        '
        Me.cboEnroll_AddressType.Location = New System.Drawing.Point(392, 21)
        Me.cboEnroll_AddressType.Name = "cboEnroll_AddressType"
        Me.cboEnroll_AddressType.Size = New System.Drawing.Size(168, 22)
        Me.cboEnroll_AddressType.TabIndex = 114
        '
        'txtEnroll_Suffix
        '
        Me.txtEnroll_Suffix.Location = New System.Drawing.Point(128, 141)
        Me.txtEnroll_Suffix.MaxLength = 64
        Me.txtEnroll_Suffix.Name = "txtEnroll_Suffix"
        Me.txtEnroll_Suffix.Size = New System.Drawing.Size(184, 22)
        Me.txtEnroll_Suffix.TabIndex = 112
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(16, 141)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 24)
        Me.Label18.TabIndex = 111
        Me.Label18.Text = "Suffix:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnroll_MiddleName
        '
        Me.txtEnroll_MiddleName.Location = New System.Drawing.Point(128, 93)
        Me.txtEnroll_MiddleName.MaxLength = 64
        Me.txtEnroll_MiddleName.Name = "txtEnroll_MiddleName"
        Me.txtEnroll_MiddleName.Size = New System.Drawing.Size(184, 22)
        Me.txtEnroll_MiddleName.TabIndex = 108
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(16, 93)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(112, 24)
        Me.Label17.TabIndex = 107
        Me.Label17.Text = "Middle Name:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(64, 45)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(64, 24)
        Me.lblTitle.TabIndex = 103
        Me.lblTitle.Text = "Title:"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnroll_FirstName
        '
        Me.txtEnroll_FirstName.Location = New System.Drawing.Point(128, 69)
        Me.txtEnroll_FirstName.MaxLength = 64
        Me.txtEnroll_FirstName.Name = "txtEnroll_FirstName"
        Me.txtEnroll_FirstName.Size = New System.Drawing.Size(184, 22)
        Me.txtEnroll_FirstName.TabIndex = 106
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 24)
        Me.Label5.TabIndex = 105
        Me.Label5.Text = "*First Name:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnroll_LastName
        '
        Me.txtEnroll_LastName.Location = New System.Drawing.Point(128, 117)
        Me.txtEnroll_LastName.MaxLength = 64
        Me.txtEnroll_LastName.Name = "txtEnroll_LastName"
        Me.txtEnroll_LastName.Size = New System.Drawing.Size(184, 22)
        Me.txtEnroll_LastName.TabIndex = 110
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 24)
        Me.Label9.TabIndex = 109
        Me.Label9.Text = "*Last Name:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnroll_City
        '
        Me.txtEnroll_City.Location = New System.Drawing.Point(392, 93)
        Me.txtEnroll_City.MaxLength = 64
        Me.txtEnroll_City.Name = "txtEnroll_City"
        Me.txtEnroll_City.Size = New System.Drawing.Size(168, 22)
        Me.txtEnroll_City.TabIndex = 120
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(312, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 24)
        Me.Label10.TabIndex = 119
        Me.Label10.Text = "*City:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblState
        '
        Me.lblState.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(328, 117)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(64, 24)
        Me.lblState.TabIndex = 121
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(312, 141)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 123
        Me.Label13.Text = "*Zip:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(312, 165)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 125
        Me.Label14.Text = "*Country:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnroll_Zip
        '
        Me.txtEnroll_Zip.Location = New System.Drawing.Point(392, 141)
        Me.txtEnroll_Zip.MaxLength = 16
        Me.txtEnroll_Zip.Name = "txtEnroll_Zip"
        Me.txtEnroll_Zip.Size = New System.Drawing.Size(168, 22)
        Me.txtEnroll_Zip.TabIndex = 124
        '
        'CboBWPromotionCode
        '
        Me.CboBWPromotionCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboBWPromotionCode.DropDownWidth = 225
        Me.CboBWPromotionCode.Location = New System.Drawing.Point(128, 21)
        Me.CboBWPromotionCode.Name = "CboBWPromotionCode"
        Me.CboBWPromotionCode.Size = New System.Drawing.Size(184, 22)
        Me.CboBWPromotionCode.TabIndex = 102
        '
        'txtEnroll_TempLORDATIX
        '
        Me.txtEnroll_TempLORDATIX.Location = New System.Drawing.Point(776, 514)
        Me.txtEnroll_TempLORDATIX.Name = "txtEnroll_TempLORDATIX"
        Me.txtEnroll_TempLORDATIX.Size = New System.Drawing.Size(40, 22)
        Me.txtEnroll_TempLORDATIX.TabIndex = 7
        Me.txtEnroll_TempLORDATIX.Visible = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(728, 514)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 24)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Temp LORDATIX #:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label19.Visible = False
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(24, 530)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(288, 16)
        Me.Label27.TabIndex = 106
        Me.Label27.Text = "Title = (Mr, Mrs, Dr)   Suffix = (MD, PhD, III)"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(144, 506)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(208, 16)
        Me.Label15.TabIndex = 107
        Me.Label15.Text = "^ Required in Selected Country"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrCancel
        '
        Me.tmrCancel.Interval = 6000
        '
        'CboPromotionCode
        '
        Me.CboPromotionCode.Location = New System.Drawing.Point(112, 208)
        Me.CboPromotionCode.Name = "CboPromotionCode"
        Me.CboPromotionCode.Size = New System.Drawing.Size(96, 21)
        Me.CboPromotionCode.TabIndex = 0
        '
        'grpByEMail
        '
        Me.grpByEMail.Controls.Add(Me.txtEMailLU)
        Me.grpByEMail.Controls.Add(Me.lblEMailLU)
        Me.grpByEMail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpByEMail.Location = New System.Drawing.Point(8, 76)
        Me.grpByEMail.Name = "grpByEMail"
        Me.grpByEMail.Size = New System.Drawing.Size(808, 58)
        Me.grpByEMail.TabIndex = 108
        Me.grpByEMail.TabStop = False
        Me.grpByEMail.Text = "EMail Lookup"
        '
        'txtEMailLU
        '
        Me.txtEMailLU.Location = New System.Drawing.Point(112, 16)
        Me.txtEMailLU.MaxLength = 128
        Me.txtEMailLU.Name = "txtEMailLU"
        Me.txtEMailLU.Size = New System.Drawing.Size(680, 22)
        Me.txtEMailLU.TabIndex = 12
        '
        'lblEMailLU
        '
        Me.lblEMailLU.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMailLU.Location = New System.Drawing.Point(16, 16)
        Me.lblEMailLU.Name = "lblEMailLU"
        Me.lblEMailLU.Size = New System.Drawing.Size(96, 24)
        Me.lblEMailLU.TabIndex = 11
        Me.lblEMailLU.Text = "EMail Address:"
        Me.lblEMailLU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(384, 514)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(80, 32)
        Me.pbPrint.TabIndex = 109
        Me.pbPrint.TabStop = False
        '
        'frmLORDATIXLookup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(826, 562)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.grpByNameAddr)
        Me.Controls.Add(Me.grpByEMail)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.grpSearchOption)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbSelect)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.grpByLORDATIX)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtEnroll_TempLORDATIX)
        Me.Controls.Add(Me.pbEnroll)
        Me.Controls.Add(Me.grpGuestList)
        Me.Controls.Add(Me.grpEnroll)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLORDATIXLookup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LORDATIX Lookup / Enroll"
        CType(Me.grdGuests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpByLORDATIX.ResumeLayout(False)
        Me.grpByLORDATIX.PerformLayout()
        Me.grpByNameAddr.ResumeLayout(False)
        Me.grpByNameAddr.PerformLayout()
        Me.grpGuestList.ResumeLayout(False)
        Me.gbProfileDetails.ResumeLayout(False)
        Me.gbProfileDetails.PerformLayout()
        Me.grpSearchOption.ResumeLayout(False)
        CType(Me.pbCancel_LU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPromos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEnroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEnroll.ResumeLayout(False)
        Me.grpEnroll.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpByEMail.ResumeLayout(False)
        Me.grpByEMail.PerformLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
