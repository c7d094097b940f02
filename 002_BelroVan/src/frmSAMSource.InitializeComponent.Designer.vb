Partial Class frmSAMSource
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMSource))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.rdoTW_UpdateCRS_No = New System.Windows.Forms.RadioButton
        Me.rdoTW_UpdateCRS_Yes = New System.Windows.Forms.RadioButton
        Me.lblTW_UpdateCRS = New System.Windows.Forms.Label
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.pbNew_Delete = New System.Windows.Forms.PictureBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtAddr2 = New System.Windows.Forms.TextBox
        Me.txtAddr1 = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.cboCategoryCode = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.txtSource = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtContactLName = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.txtFaxAreaCode = New System.Windows.Forms.TextBox
        Me.txtAreaCode = New System.Windows.Forms.TextBox
        Me.txtFaxExt = New System.Windows.Forms.TextBox
        Me.txtPhoneExt = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtContactFName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cboDocType = New System.Windows.Forms.ComboBox
        Me.lblDocType = New System.Windows.Forms.Label
        Me.txtVATNumber = New System.Windows.Forms.TextBox
        Me.lblVATNumber = New System.Windows.Forms.Label
        Me.txtTaxNumber = New System.Windows.Forms.TextBox
        Me.lblTaxNumber = New System.Windows.Forms.Label
        Me.btnTaxExempt = New System.Windows.Forms.Button
        Me.cboRatPrivate = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.cboTax = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cboDiscountWkEnd = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.rdoOverrideNo = New System.Windows.Forms.RadioButton
        Me.rdoOverrideYes = New System.Windows.Forms.RadioButton
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtOverrideWkDay = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtOverrideWkEnd = New System.Windows.Forms.TextBox
        Me.cboDiscountWkDay = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cboMarket = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboReferal = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtPerOfRack_YTD_LY = New System.Windows.Forms.TextBox
        Me.txtPerOfRack_MTD_LY = New System.Windows.Forms.TextBox
        Me.txtPerOfRack_YTD = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtPerOfRack_MTD = New System.Windows.Forms.TextBox
        Me.btnNextPeriod = New System.Windows.Forms.Button
        Me.btnPrevPeriod = New System.Windows.Forms.Button
        Me.txtAPEndDate = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtAPStartDate = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtADR_YTD_LY = New System.Windows.Forms.TextBox
        Me.txtNights_YTD_LY = New System.Windows.Forms.TextBox
        Me.txtRev_YTD_LY = New System.Windows.Forms.TextBox
        Me.txtADR_MTD_LY = New System.Windows.Forms.TextBox
        Me.txtNights_MTD_LY = New System.Windows.Forms.TextBox
        Me.txtRev_MTD_LY = New System.Windows.Forms.TextBox
        Me.txtADR_YTD = New System.Windows.Forms.TextBox
        Me.txtNights_YTD = New System.Windows.Forms.TextBox
        Me.txtRev_YTD = New System.Windows.Forms.TextBox
        Me.txtADR_MTD = New System.Windows.Forms.TextBox
        Me.txtNights_MTD = New System.Windows.Forms.TextBox
        Me.txtRev_MTD = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblNullPeriod = New System.Windows.Forms.Label
        Me.pbSave = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbNew_Delete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.rdoTW_UpdateCRS_No)
        Me.GroupBox1.Controls.Add(Me.rdoTW_UpdateCRS_Yes)
        Me.GroupBox1.Controls.Add(Me.lblTW_UpdateCRS)
        Me.GroupBox1.Controls.Add(Me.cboCountry)
        Me.GroupBox1.Controls.Add(Me.pbNew_Delete)
        Me.GroupBox1.Controls.Add(Me.txtZip)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.txtAddr2)
        Me.GroupBox1.Controls.Add(Me.txtAddr1)
        Me.GroupBox1.Controls.Add(Me.txtCompany)
        Me.GroupBox1.Controls.Add(Me.cboCategoryCode)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboSource)
        Me.GroupBox1.Controls.Add(Me.txtSource)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(442, 280)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "COMPANY INFORMATION"
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(168, 157)
        Me.txtState.MaxLength = 40
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(99, 21)
        Me.txtState.TabIndex = 7
        '
        'rdoTW_UpdateCRS_No
        '
        Me.rdoTW_UpdateCRS_No.Checked = True
        Me.rdoTW_UpdateCRS_No.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTW_UpdateCRS_No.Location = New System.Drawing.Point(245, 238)
        Me.rdoTW_UpdateCRS_No.Name = "rdoTW_UpdateCRS_No"
        Me.rdoTW_UpdateCRS_No.Size = New System.Drawing.Size(66, 28)
        Me.rdoTW_UpdateCRS_No.TabIndex = 11
        Me.rdoTW_UpdateCRS_No.TabStop = True
        Me.rdoTW_UpdateCRS_No.Text = "NO"
        Me.rdoTW_UpdateCRS_No.Visible = False
        '
        'rdoTW_UpdateCRS_Yes
        '
        Me.rdoTW_UpdateCRS_Yes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTW_UpdateCRS_Yes.Location = New System.Drawing.Point(177, 238)
        Me.rdoTW_UpdateCRS_Yes.Name = "rdoTW_UpdateCRS_Yes"
        Me.rdoTW_UpdateCRS_Yes.Size = New System.Drawing.Size(58, 28)
        Me.rdoTW_UpdateCRS_Yes.TabIndex = 10
        Me.rdoTW_UpdateCRS_Yes.Text = "YES"
        Me.rdoTW_UpdateCRS_Yes.Visible = False
        '
        'lblTW_UpdateCRS
        '
        Me.lblTW_UpdateCRS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTW_UpdateCRS.Location = New System.Drawing.Point(16, 238)
        Me.lblTW_UpdateCRS.Name = "lblTW_UpdateCRS"
        Me.lblTW_UpdateCRS.Size = New System.Drawing.Size(145, 23)
        Me.lblTW_UpdateCRS.TabIndex = 10
        Me.lblTW_UpdateCRS.Text = "UPDATE CRS"
        Me.lblTW_UpdateCRS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTW_UpdateCRS.Visible = False
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.Location = New System.Drawing.Point(168, 185)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(203, 22)
        Me.cboCountry.TabIndex = 8
        '
        'pbNew_Delete
        '
        Me.pbNew_Delete.Location = New System.Drawing.Point(354, 15)
        Me.pbNew_Delete.Name = "pbNew_Delete"
        Me.pbNew_Delete.Size = New System.Drawing.Size(80, 32)
        Me.pbNew_Delete.TabIndex = 39
        Me.pbNew_Delete.TabStop = False
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(317, 157)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(117, 22)
        Me.txtZip.TabIndex = 5
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(168, 125)
        Me.txtCity.MaxLength = 40
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(266, 22)
        Me.txtCity.TabIndex = 6
        '
        'txtAddr2
        '
        Me.txtAddr2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr2.Location = New System.Drawing.Point(168, 101)
        Me.txtAddr2.MaxLength = 40
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(266, 22)
        Me.txtAddr2.TabIndex = 4
        '
        'txtAddr1
        '
        Me.txtAddr1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr1.Location = New System.Drawing.Point(168, 77)
        Me.txtAddr1.MaxLength = 40
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(266, 22)
        Me.txtAddr1.TabIndex = 3
        '
        'txtCompany
        '
        Me.txtCompany.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(168, 53)
        Me.txtCompany.MaxLength = 60
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(266, 22)
        Me.txtCompany.TabIndex = 2
        '
        'cboCategoryCode
        '
        Me.cboCategoryCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategoryCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategoryCode.Location = New System.Drawing.Point(168, 213)
        Me.cboCategoryCode.Name = "cboCategoryCode"
        Me.cboCategoryCode.Size = New System.Drawing.Size(117, 22)
        Me.cboCategoryCode.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(241, 157)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 23)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "ZIP"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 213)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(149, 23)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "CATEGORY CODE"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 185)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(149, 23)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "COUNTRY"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(149, 23)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "STATE/PROV"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(149, 23)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "CITY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(149, 23)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "ADDRESS LINE2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(149, 23)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "ADDRESS LINE1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "COMPANY NAME"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "COMPANY CODE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSource
        '
        Me.cboSource.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.Items.AddRange(New Object() {"UT"})
        Me.cboSource.Location = New System.Drawing.Point(168, 21)
        Me.cboSource.MaxLength = 10
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(180, 22)
        Me.cboSource.TabIndex = 1
        '
        'txtSource
        '
        Me.txtSource.Enabled = False
        Me.txtSource.Location = New System.Drawing.Point(245, 243)
        Me.txtSource.MaxLength = 20
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(180, 23)
        Me.txtSource.TabIndex = 12
        Me.txtSource.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox2.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox2.Controls.Add(Me.txtFax)
        Me.GroupBox2.Controls.Add(Me.txtPhone)
        Me.GroupBox2.Controls.Add(Me.txtContactLName)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtCountryCode)
        Me.GroupBox2.Controls.Add(Me.txtFaxAreaCode)
        Me.GroupBox2.Controls.Add(Me.txtAreaCode)
        Me.GroupBox2.Controls.Add(Me.txtFaxExt)
        Me.GroupBox2.Controls.Add(Me.txtPhoneExt)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtEmail)
        Me.GroupBox2.Controls.Add(Me.txtContactFName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtComments)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(446, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(466, 280)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "CONTACT INFORMATION"
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(72, 112)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(64, 24)
        Me.cboPhoneType1.TabIndex = 47
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(72, 144)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(64, 24)
        Me.cboPhoneType2.TabIndex = 48
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'txtFax
        '
        Me.txtFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Location = New System.Drawing.Point(240, 144)
        Me.txtFax.MaxLength = 9
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(96, 21)
        Me.txtFax.TabIndex = 28
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(240, 112)
        Me.txtPhone.MaxLength = 9
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(96, 21)
        Me.txtPhone.TabIndex = 25
        '
        'txtContactLName
        '
        Me.txtContactLName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactLName.Location = New System.Drawing.Point(136, 48)
        Me.txtContactLName.MaxLength = 30
        Me.txtContactLName.Name = "txtContactLName"
        Me.txtContactLName.Size = New System.Drawing.Size(150, 22)
        Me.txtContactLName.TabIndex = 21
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(12, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(119, 23)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "LAST NAME"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.Location = New System.Drawing.Point(136, 112)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(39, 22)
        Me.txtCountryCode.TabIndex = 23
        Me.txtCountryCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFaxAreaCode
        '
        Me.txtFaxAreaCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxAreaCode.Location = New System.Drawing.Point(184, 144)
        Me.txtFaxAreaCode.MaxLength = 5
        Me.txtFaxAreaCode.Name = "txtFaxAreaCode"
        Me.txtFaxAreaCode.Size = New System.Drawing.Size(46, 22)
        Me.txtFaxAreaCode.TabIndex = 27
        Me.txtFaxAreaCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaCode.Location = New System.Drawing.Point(184, 112)
        Me.txtAreaCode.MaxLength = 5
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(46, 22)
        Me.txtAreaCode.TabIndex = 24
        Me.txtAreaCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFaxExt
        '
        Me.txtFaxExt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxExt.Location = New System.Drawing.Point(391, 143)
        Me.txtFaxExt.MaxLength = 5
        Me.txtFaxExt.Name = "txtFaxExt"
        Me.txtFaxExt.Size = New System.Drawing.Size(39, 22)
        Me.txtFaxExt.TabIndex = 29
        Me.txtFaxExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPhoneExt
        '
        Me.txtPhoneExt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneExt.Location = New System.Drawing.Point(391, 111)
        Me.txtPhoneExt.MaxLength = 5
        Me.txtPhoneExt.Name = "txtPhoneExt"
        Me.txtPhoneExt.Size = New System.Drawing.Size(39, 22)
        Me.txtPhoneExt.TabIndex = 26
        Me.txtPhoneExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(351, 142)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 23)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "EXT"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(352, 110)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 23)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "EXT"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(136, 168)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(294, 22)
        Me.txtEmail.TabIndex = 30
        '
        'txtContactFName
        '
        Me.txtContactFName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFName.Location = New System.Drawing.Point(136, 80)
        Me.txtContactFName.MaxLength = 30
        Me.txtContactFName.Name = "txtContactFName"
        Me.txtContactFName.Size = New System.Drawing.Size(150, 22)
        Me.txtContactFName.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 23)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "E-MAIL"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(384, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 23)
        Me.Label11.TabIndex = 127
        Me.Label11.Text = "FAX #"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(384, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 23)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "PHONE #"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(119, 23)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "FIRST NAME"
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(8, 208)
        Me.txtComments.MaxLength = 255
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(448, 56)
        Me.txtComments.TabIndex = 31
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label39.Location = New System.Drawing.Point(12, 192)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(119, 20)
        Me.Label39.TabIndex = 51
        Me.Label39.Text = "COMMENTS"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboDocType)
        Me.GroupBox3.Controls.Add(Me.lblDocType)
        Me.GroupBox3.Controls.Add(Me.txtVATNumber)
        Me.GroupBox3.Controls.Add(Me.lblVATNumber)
        Me.GroupBox3.Controls.Add(Me.txtTaxNumber)
        Me.GroupBox3.Controls.Add(Me.lblTaxNumber)
        Me.GroupBox3.Controls.Add(Me.btnTaxExempt)
        Me.GroupBox3.Controls.Add(Me.cboRatPrivate)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.cboTax)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.cboDiscountWkEnd)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.rdoOverrideNo)
        Me.GroupBox3.Controls.Add(Me.rdoOverrideYes)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtOverrideWkDay)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtOverrideWkEnd)
        Me.GroupBox3.Controls.Add(Me.cboDiscountWkDay)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.cboMarket)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.cboReferal)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.cboStatus)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 272)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(442, 296)
        Me.GroupBox3.TabIndex = 300
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "RATE AND MARKET CATEGORY"
        '
        'cboDocType
        '
        Me.cboDocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDocType.Items.AddRange(New Object() {"R", "I", "E"})
        Me.cboDocType.Location = New System.Drawing.Point(376, 232)
        Me.cboDocType.Name = "cboDocType"
        Me.cboDocType.Size = New System.Drawing.Size(53, 22)
        Me.cboDocType.TabIndex = 314
        Me.cboDocType.Visible = False
        '
        'lblDocType
        '
        Me.lblDocType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocType.Location = New System.Drawing.Point(291, 232)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(79, 23)
        Me.lblDocType.TabIndex = 315
        Me.lblDocType.Text = "DOC TYPE"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDocType.Visible = False
        '
        'txtVATNumber
        '
        Me.txtVATNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATNumber.Location = New System.Drawing.Point(144, 259)
        Me.txtVATNumber.MaxLength = 16
        Me.txtVATNumber.Name = "txtVATNumber"
        Me.txtVATNumber.Size = New System.Drawing.Size(141, 22)
        Me.txtVATNumber.TabIndex = 315
        Me.txtVATNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVATNumber.Visible = False
        '
        'lblVATNumber
        '
        Me.lblVATNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVATNumber.Location = New System.Drawing.Point(24, 259)
        Me.lblVATNumber.Name = "lblVATNumber"
        Me.lblVATNumber.Size = New System.Drawing.Size(121, 23)
        Me.lblVATNumber.TabIndex = 52
        Me.lblVATNumber.Text = "VAT NUMBER"
        Me.lblVATNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVATNumber.Visible = False
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxNumber.Location = New System.Drawing.Point(144, 231)
        Me.txtTaxNumber.MaxLength = 16
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.Size = New System.Drawing.Size(141, 22)
        Me.txtTaxNumber.TabIndex = 313
        Me.txtTaxNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxNumber.Visible = False
        '
        'lblTaxNumber
        '
        Me.lblTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxNumber.Location = New System.Drawing.Point(24, 231)
        Me.lblTaxNumber.Name = "lblTaxNumber"
        Me.lblTaxNumber.Size = New System.Drawing.Size(121, 23)
        Me.lblTaxNumber.TabIndex = 50
        Me.lblTaxNumber.Text = "TAX CODE"
        Me.lblTaxNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTaxNumber.Visible = False
        '
        'btnTaxExempt
        '
        Me.btnTaxExempt.CausesValidation = False
        Me.btnTaxExempt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaxExempt.ForeColor = System.Drawing.Color.Transparent
        Me.btnTaxExempt.Image = CType(resources.GetObject("btnTaxExempt.Image"), System.Drawing.Image)
        Me.btnTaxExempt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTaxExempt.Location = New System.Drawing.Point(264, 203)
        Me.btnTaxExempt.Name = "btnTaxExempt"
        Me.btnTaxExempt.Size = New System.Drawing.Size(59, 20)
        Me.btnTaxExempt.TabIndex = 312
        Me.btnTaxExempt.TabStop = False
        '
        'cboRatPrivate
        '
        Me.cboRatPrivate.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.cboRatPrivate.Items.AddRange(New Object() {"Yes", "No"})
        Me.cboRatPrivate.Location = New System.Drawing.Point(359, 28)
        Me.cboRatPrivate.Name = "cboRatPrivate"
        Me.cboRatPrivate.Size = New System.Drawing.Size(64, 22)
        Me.cboRatPrivate.TabIndex = 303
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(258, 29)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(112, 23)
        Me.Label38.TabIndex = 46
        Me.Label38.Text = "RATE PRIVATE"
        '
        'cboTax
        '
        Me.cboTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTax.Location = New System.Drawing.Point(144, 203)
        Me.cboTax.Name = "cboTax"
        Me.cboTax.Size = New System.Drawing.Size(112, 22)
        Me.cboTax.TabIndex = 311
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(24, 203)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(112, 23)
        Me.Label20.TabIndex = 43
        Me.Label20.Text = "TAX STATUS"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDiscountWkEnd
        '
        Me.cboDiscountWkEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscountWkEnd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscountWkEnd.Location = New System.Drawing.Point(264, 74)
        Me.cboDiscountWkEnd.Name = "cboDiscountWkEnd"
        Me.cboDiscountWkEnd.Size = New System.Drawing.Size(110, 22)
        Me.cboDiscountWkEnd.TabIndex = 305
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(264, 50)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(110, 23)
        Me.Label37.TabIndex = 35
        Me.Label37.Text = "WEEK END"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(152, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 23)
        Me.Label34.TabIndex = 34
        Me.Label34.Text = "WEEK DAY"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoOverrideNo
        '
        Me.rdoOverrideNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOverrideNo.Location = New System.Drawing.Point(199, 22)
        Me.rdoOverrideNo.Name = "rdoOverrideNo"
        Me.rdoOverrideNo.Size = New System.Drawing.Size(68, 28)
        Me.rdoOverrideNo.TabIndex = 302
        Me.rdoOverrideNo.Text = "NO"
        '
        'rdoOverrideYes
        '
        Me.rdoOverrideYes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOverrideYes.Location = New System.Drawing.Point(144, 22)
        Me.rdoOverrideYes.Name = "rdoOverrideYes"
        Me.rdoOverrideYes.Size = New System.Drawing.Size(60, 28)
        Me.rdoOverrideYes.TabIndex = 301
        Me.rdoOverrideYes.Text = "YES"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(24, 29)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(121, 23)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "RATE OVERRIDE"
        '
        'txtOverrideWkDay
        '
        Me.txtOverrideWkDay.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverrideWkDay.Location = New System.Drawing.Point(144, 100)
        Me.txtOverrideWkDay.Name = "txtOverrideWkDay"
        Me.txtOverrideWkDay.Size = New System.Drawing.Size(108, 22)
        Me.txtOverrideWkDay.TabIndex = 306
        Me.txtOverrideWkDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(24, 100)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(123, 23)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "OVERRIDE"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOverrideWkEnd
        '
        Me.txtOverrideWkEnd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverrideWkEnd.Location = New System.Drawing.Point(264, 100)
        Me.txtOverrideWkEnd.Name = "txtOverrideWkEnd"
        Me.txtOverrideWkEnd.Size = New System.Drawing.Size(108, 22)
        Me.txtOverrideWkEnd.TabIndex = 307
        Me.txtOverrideWkEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboDiscountWkDay
        '
        Me.cboDiscountWkDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscountWkDay.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscountWkDay.Location = New System.Drawing.Point(144, 74)
        Me.cboDiscountWkDay.Name = "cboDiscountWkDay"
        Me.cboDiscountWkDay.Size = New System.Drawing.Size(110, 22)
        Me.cboDiscountWkDay.TabIndex = 304
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(24, 74)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(123, 23)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "DISCOUNT CODE"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMarket
        '
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarket.Location = New System.Drawing.Point(144, 126)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(110, 22)
        Me.cboMarket.TabIndex = 308
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(24, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(123, 23)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "MARKET SEGMENT"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboReferal
        '
        Me.cboReferal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReferal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReferal.Location = New System.Drawing.Point(144, 152)
        Me.cboReferal.Name = "cboReferal"
        Me.cboReferal.Size = New System.Drawing.Size(110, 22)
        Me.cboReferal.TabIndex = 309
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(24, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 23)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "REFERRAL CODE"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStatus.Items.AddRange(New Object() {"ACTIVE", "INACTIVE"})
        Me.cboStatus.Location = New System.Drawing.Point(144, 178)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(110, 22)
        Me.cboStatus.TabIndex = 310
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(24, 177)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 23)
        Me.Label16.TabIndex = 42
        Me.Label16.Text = "STATUS"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_YTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_MTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_YTD)
        Me.GroupBox4.Controls.Add(Me.Label33)
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_MTD)
        Me.GroupBox4.Controls.Add(Me.btnNextPeriod)
        Me.GroupBox4.Controls.Add(Me.btnPrevPeriod)
        Me.GroupBox4.Controls.Add(Me.txtAPEndDate)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.txtAPStartDate)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.txtADR_YTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtNights_YTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtRev_YTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtADR_MTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtNights_MTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtRev_MTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtADR_YTD)
        Me.GroupBox4.Controls.Add(Me.txtNights_YTD)
        Me.GroupBox4.Controls.Add(Me.txtRev_YTD)
        Me.GroupBox4.Controls.Add(Me.txtADR_MTD)
        Me.GroupBox4.Controls.Add(Me.txtNights_MTD)
        Me.GroupBox4.Controls.Add(Me.txtRev_MTD)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.lblNullPeriod)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(446, 272)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(466, 296)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "STATISTICS"
        '
        'txtPerOfRack_YTD_LY
        '
        Me.txtPerOfRack_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_YTD_LY.Location = New System.Drawing.Point(344, 232)
        Me.txtPerOfRack_YTD_LY.Name = "txtPerOfRack_YTD_LY"
        Me.txtPerOfRack_YTD_LY.ReadOnly = True
        Me.txtPerOfRack_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_YTD_LY.TabIndex = 81
        '
        'txtPerOfRack_MTD_LY
        '
        Me.txtPerOfRack_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_MTD_LY.Location = New System.Drawing.Point(264, 232)
        Me.txtPerOfRack_MTD_LY.Name = "txtPerOfRack_MTD_LY"
        Me.txtPerOfRack_MTD_LY.ReadOnly = True
        Me.txtPerOfRack_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_MTD_LY.TabIndex = 80
        '
        'txtPerOfRack_YTD
        '
        Me.txtPerOfRack_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_YTD.Location = New System.Drawing.Point(184, 232)
        Me.txtPerOfRack_YTD.Name = "txtPerOfRack_YTD"
        Me.txtPerOfRack_YTD.ReadOnly = True
        Me.txtPerOfRack_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_YTD.TabIndex = 79
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(14, 226)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(76, 35)
        Me.Label33.TabIndex = 77
        Me.Label33.Text = "% of Rack"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPerOfRack_MTD
        '
        Me.txtPerOfRack_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_MTD.Location = New System.Drawing.Point(104, 232)
        Me.txtPerOfRack_MTD.Name = "txtPerOfRack_MTD"
        Me.txtPerOfRack_MTD.ReadOnly = True
        Me.txtPerOfRack_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_MTD.TabIndex = 78
        '
        'btnNextPeriod
        '
        Me.btnNextPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextPeriod.ForeColor = System.Drawing.Color.Transparent
        Me.btnNextPeriod.Image = CType(resources.GetObject("btnNextPeriod.Image"), System.Drawing.Image)
        Me.btnNextPeriod.Location = New System.Drawing.Point(393, 38)
        Me.btnNextPeriod.Name = "btnNextPeriod"
        Me.btnNextPeriod.Size = New System.Drawing.Size(41, 35)
        Me.btnNextPeriod.TabIndex = 55
        '
        'btnPrevPeriod
        '
        Me.btnPrevPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevPeriod.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrevPeriod.Image = CType(resources.GetObject("btnPrevPeriod.Image"), System.Drawing.Image)
        Me.btnPrevPeriod.Location = New System.Drawing.Point(347, 38)
        Me.btnPrevPeriod.Name = "btnPrevPeriod"
        Me.btnPrevPeriod.Size = New System.Drawing.Size(36, 35)
        Me.btnPrevPeriod.TabIndex = 54
        '
        'txtAPEndDate
        '
        Me.txtAPEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAPEndDate.Location = New System.Drawing.Point(255, 47)
        Me.txtAPEndDate.Name = "txtAPEndDate"
        Me.txtAPEndDate.ReadOnly = True
        Me.txtAPEndDate.Size = New System.Drawing.Size(80, 22)
        Me.txtAPEndDate.TabIndex = 53
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(219, 47)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(30, 23)
        Me.Label35.TabIndex = 53
        Me.Label35.Text = "TO"
        '
        'txtAPStartDate
        '
        Me.txtAPStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAPStartDate.Location = New System.Drawing.Point(124, 47)
        Me.txtAPStartDate.Name = "txtAPStartDate"
        Me.txtAPStartDate.ReadOnly = True
        Me.txtAPStartDate.Size = New System.Drawing.Size(80, 22)
        Me.txtAPStartDate.TabIndex = 52
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(25, 47)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(84, 23)
        Me.Label36.TabIndex = 52
        Me.Label36.Text = "PERIOD"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(188, 112)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(75, 23)
        Me.Label31.TabIndex = 59
        Me.Label31.Text = "YTD"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(351, 112)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(73, 23)
        Me.Label30.TabIndex = 61
        Me.Label30.Text = "YTD"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(265, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(160, 23)
        Me.Label28.TabIndex = 57
        Me.Label28.Text = "LAST YEAR"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(265, 112)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 23)
        Me.Label29.TabIndex = 60
        Me.Label29.Text = "MTD"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(101, 80)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(160, 23)
        Me.Label26.TabIndex = 56
        Me.Label26.Text = "THIS YEAR"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(102, 112)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(77, 23)
        Me.Label27.TabIndex = 58
        Me.Label27.Text = "MTD"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtADR_YTD_LY
        '
        Me.txtADR_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_YTD_LY.Location = New System.Drawing.Point(344, 200)
        Me.txtADR_YTD_LY.Name = "txtADR_YTD_LY"
        Me.txtADR_YTD_LY.ReadOnly = True
        Me.txtADR_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_YTD_LY.TabIndex = 76
        '
        'txtNights_YTD_LY
        '
        Me.txtNights_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_YTD_LY.Location = New System.Drawing.Point(344, 168)
        Me.txtNights_YTD_LY.Name = "txtNights_YTD_LY"
        Me.txtNights_YTD_LY.ReadOnly = True
        Me.txtNights_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_YTD_LY.TabIndex = 71
        '
        'txtRev_YTD_LY
        '
        Me.txtRev_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_YTD_LY.Location = New System.Drawing.Point(344, 136)
        Me.txtRev_YTD_LY.Name = "txtRev_YTD_LY"
        Me.txtRev_YTD_LY.ReadOnly = True
        Me.txtRev_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_YTD_LY.TabIndex = 66
        '
        'txtADR_MTD_LY
        '
        Me.txtADR_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_MTD_LY.Location = New System.Drawing.Point(264, 200)
        Me.txtADR_MTD_LY.Name = "txtADR_MTD_LY"
        Me.txtADR_MTD_LY.ReadOnly = True
        Me.txtADR_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_MTD_LY.TabIndex = 75
        '
        'txtNights_MTD_LY
        '
        Me.txtNights_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_MTD_LY.Location = New System.Drawing.Point(264, 168)
        Me.txtNights_MTD_LY.Name = "txtNights_MTD_LY"
        Me.txtNights_MTD_LY.ReadOnly = True
        Me.txtNights_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_MTD_LY.TabIndex = 70
        '
        'txtRev_MTD_LY
        '
        Me.txtRev_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_MTD_LY.Location = New System.Drawing.Point(264, 136)
        Me.txtRev_MTD_LY.Name = "txtRev_MTD_LY"
        Me.txtRev_MTD_LY.ReadOnly = True
        Me.txtRev_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_MTD_LY.TabIndex = 65
        '
        'txtADR_YTD
        '
        Me.txtADR_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_YTD.Location = New System.Drawing.Point(184, 200)
        Me.txtADR_YTD.Name = "txtADR_YTD"
        Me.txtADR_YTD.ReadOnly = True
        Me.txtADR_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_YTD.TabIndex = 74
        '
        'txtNights_YTD
        '
        Me.txtNights_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_YTD.Location = New System.Drawing.Point(184, 168)
        Me.txtNights_YTD.Name = "txtNights_YTD"
        Me.txtNights_YTD.ReadOnly = True
        Me.txtNights_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_YTD.TabIndex = 69
        '
        'txtRev_YTD
        '
        Me.txtRev_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_YTD.Location = New System.Drawing.Point(184, 136)
        Me.txtRev_YTD.Name = "txtRev_YTD"
        Me.txtRev_YTD.ReadOnly = True
        Me.txtRev_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_YTD.TabIndex = 64
        '
        'txtADR_MTD
        '
        Me.txtADR_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_MTD.Location = New System.Drawing.Point(104, 200)
        Me.txtADR_MTD.Name = "txtADR_MTD"
        Me.txtADR_MTD.ReadOnly = True
        Me.txtADR_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_MTD.TabIndex = 73
        '
        'txtNights_MTD
        '
        Me.txtNights_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_MTD.Location = New System.Drawing.Point(104, 168)
        Me.txtNights_MTD.Name = "txtNights_MTD"
        Me.txtNights_MTD.ReadOnly = True
        Me.txtNights_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_MTD.TabIndex = 68
        '
        'txtRev_MTD
        '
        Me.txtRev_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_MTD.Location = New System.Drawing.Point(104, 136)
        Me.txtRev_MTD.Name = "txtRev_MTD"
        Me.txtRev_MTD.ReadOnly = True
        Me.txtRev_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_MTD.TabIndex = 63
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(18, 136)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 23)
        Me.Label23.TabIndex = 62
        Me.Label23.Text = "REVENUE"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(18, 168)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 23)
        Me.Label24.TabIndex = 67
        Me.Label24.Text = "NIGHTS"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(18, 200)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 23)
        Me.Label25.TabIndex = 72
        Me.Label25.Text = "ADR"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNullPeriod
        '
        Me.lblNullPeriod.Enabled = False
        Me.lblNullPeriod.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNullPeriod.ForeColor = System.Drawing.Color.Red
        Me.lblNullPeriod.Location = New System.Drawing.Point(105, 16)
        Me.lblNullPeriod.Name = "lblNullPeriod"
        Me.lblNullPeriod.Size = New System.Drawing.Size(253, 23)
        Me.lblNullPeriod.TabIndex = 51
        Me.lblNullPeriod.Text = "Period Not Set"
        Me.lblNullPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNullPeriod.Visible = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(280, 579)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 42
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Location = New System.Drawing.Point(560, 579)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 41
        Me.pbCancel.TabStop = False
        '
        'frmSAMSource
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSAMSource"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbNew_Delete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
