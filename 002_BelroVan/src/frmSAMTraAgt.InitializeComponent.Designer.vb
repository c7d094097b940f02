Partial Class frmSAMTraAgt
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMTraAgt))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.txtFaxAreaCode = New System.Windows.Forms.TextBox
        Me.txtAreaCode = New System.Windows.Forms.TextBox
        Me.txtFaxExt = New System.Windows.Forms.TextBox
        Me.txtPhoneExt = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtContactFName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtContactLName = New System.Windows.Forms.TextBox
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtIATA = New System.Windows.Forms.TextBox
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.pbNew_Delete = New System.Windows.Forms.PictureBox
        Me.rdo1099No = New System.Windows.Forms.RadioButton
        Me.rdo1099Yes = New System.Windows.Forms.RadioButton
        Me.txtFedID = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtAddr2 = New System.Windows.Forms.TextBox
        Me.txtAddr1 = New System.Windows.Forms.TextBox
        Me.txtAgency = New System.Windows.Forms.TextBox
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.cboIATA = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTaxNumber = New System.Windows.Forms.TextBox
        Me.lblTaxNumber = New System.Windows.Forms.Label
        Me.txtVATNumber = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblNullPeriod = New System.Windows.Forms.Label
        Me.txtPerOfRack_YTD_LY = New System.Windows.Forms.TextBox
        Me.txtPerOfRack_MTD_LY = New System.Windows.Forms.TextBox
        Me.txtPerOfRack_YTD = New System.Windows.Forms.TextBox
        Me.txtPerOfRack_MTD = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.rdoEnableNo = New System.Windows.Forms.RadioButton
        Me.rdoEnableYes = New System.Windows.Forms.RadioButton
        Me.txtCommission = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rdoInHouseSales = New System.Windows.Forms.RadioButton
        Me.rdoPrePaidComm = New System.Windows.Forms.RadioButton
        Me.rdoNonComm = New System.Windows.Forms.RadioButton
        Me.rdoRegular = New System.Windows.Forms.RadioButton
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.pbSave = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbNew_Delete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtCountryCode)
        Me.GroupBox2.Controls.Add(Me.txtFaxAreaCode)
        Me.GroupBox2.Controls.Add(Me.txtAreaCode)
        Me.GroupBox2.Controls.Add(Me.txtFaxExt)
        Me.GroupBox2.Controls.Add(Me.txtPhoneExt)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtEmail)
        Me.GroupBox2.Controls.Add(Me.txtFax)
        Me.GroupBox2.Controls.Add(Me.txtPhone)
        Me.GroupBox2.Controls.Add(Me.txtContactFName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtContactLName)
        Me.GroupBox2.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox2.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 333)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(462, 180)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "CONTACT INFORMATION"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(23, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(119, 20)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "FIRST NAME"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.Location = New System.Drawing.Point(150, 81)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(41, 22)
        Me.txtCountryCode.TabIndex = 2
        Me.txtCountryCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFaxAreaCode
        '
        Me.txtFaxAreaCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxAreaCode.Location = New System.Drawing.Point(196, 110)
        Me.txtFaxAreaCode.MaxLength = 4
        Me.txtFaxAreaCode.Name = "txtFaxAreaCode"
        Me.txtFaxAreaCode.Size = New System.Drawing.Size(45, 22)
        Me.txtFaxAreaCode.TabIndex = 6
        Me.txtFaxAreaCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaCode.Location = New System.Drawing.Point(196, 81)
        Me.txtAreaCode.MaxLength = 4
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(45, 22)
        Me.txtAreaCode.TabIndex = 3
        Me.txtAreaCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFaxExt
        '
        Me.txtFaxExt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxExt.Location = New System.Drawing.Point(393, 110)
        Me.txtFaxExt.MaxLength = 5
        Me.txtFaxExt.Name = "txtFaxExt"
        Me.txtFaxExt.Size = New System.Drawing.Size(36, 22)
        Me.txtFaxExt.TabIndex = 8
        Me.txtFaxExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPhoneExt
        '
        Me.txtPhoneExt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneExt.Location = New System.Drawing.Point(393, 81)
        Me.txtPhoneExt.MaxLength = 5
        Me.txtPhoneExt.Name = "txtPhoneExt"
        Me.txtPhoneExt.Size = New System.Drawing.Size(36, 22)
        Me.txtPhoneExt.TabIndex = 5
        Me.txtPhoneExt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(354, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 21)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "EXT"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(354, 83)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(34, 21)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "EXT"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(150, 139)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(279, 22)
        Me.txtEmail.TabIndex = 9
        '
        'txtFax
        '
        Me.txtFax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Location = New System.Drawing.Point(246, 110)
        Me.txtFax.MaxLength = 9
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(97, 22)
        Me.txtFax.TabIndex = 7
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(246, 81)
        Me.txtPhone.MaxLength = 9
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(96, 22)
        Me.txtPhone.TabIndex = 4
        '
        'txtContactFName
        '
        Me.txtContactFName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFName.Location = New System.Drawing.Point(150, 53)
        Me.txtContactFName.MaxLength = 15
        Me.txtContactFName.Name = "txtContactFName"
        Me.txtContactFName.Size = New System.Drawing.Size(192, 22)
        Me.txtContactFName.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(23, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 23)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "E-MAIL"
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(24, 25)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(119, 21)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "LAST NAME"
        '
        'txtContactLName
        '
        Me.txtContactLName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactLName.Location = New System.Drawing.Point(150, 24)
        Me.txtContactLName.MaxLength = 20
        Me.txtContactLName.Name = "txtContactLName"
        Me.txtContactLName.Size = New System.Drawing.Size(192, 22)
        Me.txtContactLName.TabIndex = 0
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(72, 80)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(72, 24)
        Me.cboPhoneType1.TabIndex = 210
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(72, 104)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(72, 24)
        Me.cboPhoneType2.TabIndex = 211
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 611)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 23)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "FAX #"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 587)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 22)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "PHONE #"
        Me.Label12.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtIATA)
        Me.GroupBox1.Controls.Add(Me.cboCountry)
        Me.GroupBox1.Controls.Add(Me.pbNew_Delete)
        Me.GroupBox1.Controls.Add(Me.rdo1099No)
        Me.GroupBox1.Controls.Add(Me.rdo1099Yes)
        Me.GroupBox1.Controls.Add(Me.txtFedID)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtZip)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.txtAddr2)
        Me.GroupBox1.Controls.Add(Me.txtAddr1)
        Me.GroupBox1.Controls.Add(Me.txtAgency)
        Me.GroupBox1.Controls.Add(Me.cboSource)
        Me.GroupBox1.Controls.Add(Me.cboIATA)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(462, 339)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TRAVEL AGENT INFORMATION"
        '
        'txtIATA
        '
        Me.txtIATA.Location = New System.Drawing.Point(328, 296)
        Me.txtIATA.Name = "txtIATA"
        Me.txtIATA.ReadOnly = True
        Me.txtIATA.Size = New System.Drawing.Size(88, 23)
        Me.txtIATA.TabIndex = 40
        Me.txtIATA.Visible = False
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.Location = New System.Drawing.Point(148, 211)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(271, 22)
        Me.cboCountry.TabIndex = 11
        '
        'pbNew_Delete
        '
        Me.pbNew_Delete.Location = New System.Drawing.Point(328, 32)
        Me.pbNew_Delete.Name = "pbNew_Delete"
        Me.pbNew_Delete.Size = New System.Drawing.Size(86, 26)
        Me.pbNew_Delete.TabIndex = 38
        Me.pbNew_Delete.TabStop = False
        '
        'rdo1099No
        '
        Me.rdo1099No.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdo1099No.Location = New System.Drawing.Point(215, 268)
        Me.rdo1099No.Name = "rdo1099No"
        Me.rdo1099No.Size = New System.Drawing.Size(77, 28)
        Me.rdo1099No.TabIndex = 16
        Me.rdo1099No.Text = "NO"
        '
        'rdo1099Yes
        '
        Me.rdo1099Yes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdo1099Yes.Location = New System.Drawing.Point(156, 268)
        Me.rdo1099Yes.Name = "rdo1099Yes"
        Me.rdo1099Yes.Size = New System.Drawing.Size(50, 28)
        Me.rdo1099Yes.TabIndex = 15
        Me.rdo1099Yes.Text = "YES"
        '
        'txtFedID
        '
        Me.txtFedID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFedID.Location = New System.Drawing.Point(148, 239)
        Me.txtFedID.MaxLength = 20
        Me.txtFedID.Name = "txtFedID"
        Me.txtFedID.Size = New System.Drawing.Size(271, 22)
        Me.txtFedID.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(21, 297)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(122, 23)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = "COMPANY CODE"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(21, 268)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(122, 23)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "FORM 1099?"
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(302, 181)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(117, 22)
        Me.txtZip.TabIndex = 5
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(148, 152)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(271, 22)
        Me.txtCity.TabIndex = 7
        '
        'txtAddr2
        '
        Me.txtAddr2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr2.Location = New System.Drawing.Point(148, 123)
        Me.txtAddr2.MaxLength = 30
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(271, 22)
        Me.txtAddr2.TabIndex = 3
        '
        'txtAddr1
        '
        Me.txtAddr1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr1.Location = New System.Drawing.Point(148, 94)
        Me.txtAddr1.MaxLength = 30
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(271, 22)
        Me.txtAddr1.TabIndex = 2
        '
        'txtAgency
        '
        Me.txtAgency.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgency.Location = New System.Drawing.Point(148, 65)
        Me.txtAgency.MaxLength = 30
        Me.txtAgency.Name = "txtAgency"
        Me.txtAgency.Size = New System.Drawing.Size(271, 22)
        Me.txtAgency.TabIndex = 1
        '
        'cboSource
        '
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.Location = New System.Drawing.Point(148, 297)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(110, 22)
        Me.cboSource.TabIndex = 18
        '
        'cboIATA
        '
        Me.cboIATA.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIATA.Location = New System.Drawing.Point(148, 36)
        Me.cboIATA.MaxLength = 15
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(156, 22)
        Me.cboIATA.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(248, 185)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 23)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "ZIP"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(21, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 23)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "FEDERAL TAX ID"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(21, 210)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 23)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "COUNTRY"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 181)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 23)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "STATE/PROV"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 23)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "CITY"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "ADDRESS LINE2"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "ADDRESS LINE1"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "AGENCY NAME"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IATA #"
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxNumber.Location = New System.Drawing.Point(128, 215)
        Me.txtTaxNumber.MaxLength = 20
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.Size = New System.Drawing.Size(152, 22)
        Me.txtTaxNumber.TabIndex = 309
        Me.txtTaxNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTaxNumber
        '
        Me.lblTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxNumber.Location = New System.Drawing.Point(16, 213)
        Me.lblTaxNumber.Name = "lblTaxNumber"
        Me.lblTaxNumber.Size = New System.Drawing.Size(103, 23)
        Me.lblTaxNumber.TabIndex = 19
        Me.lblTaxNumber.Text = "TAX / VAT #"
        Me.lblTaxNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVATNumber
        '
        Me.txtVATNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATNumber.Location = New System.Drawing.Point(287, 215)
        Me.txtVATNumber.MaxLength = 20
        Me.txtVATNumber.Name = "txtVATNumber"
        Me.txtVATNumber.Size = New System.Drawing.Size(152, 22)
        Me.txtVATNumber.TabIndex = 310
        Me.txtVATNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblNullPeriod)
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_YTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_MTD_LY)
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_YTD)
        Me.GroupBox4.Controls.Add(Me.txtPerOfRack_MTD)
        Me.GroupBox4.Controls.Add(Me.Label33)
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
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(460, 247)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(454, 266)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "STATISTICS"
        '
        'lblNullPeriod
        '
        Me.lblNullPeriod.Enabled = False
        Me.lblNullPeriod.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNullPeriod.ForeColor = System.Drawing.Color.Red
        Me.lblNullPeriod.Location = New System.Drawing.Point(107, 16)
        Me.lblNullPeriod.Name = "lblNullPeriod"
        Me.lblNullPeriod.Size = New System.Drawing.Size(242, 23)
        Me.lblNullPeriod.TabIndex = 64
        Me.lblNullPeriod.Text = "Period Not Set"
        Me.lblNullPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNullPeriod.Visible = False
        '
        'txtPerOfRack_YTD_LY
        '
        Me.txtPerOfRack_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_YTD_LY.Location = New System.Drawing.Point(349, 224)
        Me.txtPerOfRack_YTD_LY.Name = "txtPerOfRack_YTD_LY"
        Me.txtPerOfRack_YTD_LY.ReadOnly = True
        Me.txtPerOfRack_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_YTD_LY.TabIndex = 63
        '
        'txtPerOfRack_MTD_LY
        '
        Me.txtPerOfRack_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_MTD_LY.Location = New System.Drawing.Point(267, 224)
        Me.txtPerOfRack_MTD_LY.Name = "txtPerOfRack_MTD_LY"
        Me.txtPerOfRack_MTD_LY.ReadOnly = True
        Me.txtPerOfRack_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_MTD_LY.TabIndex = 62
        '
        'txtPerOfRack_YTD
        '
        Me.txtPerOfRack_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_YTD.Location = New System.Drawing.Point(185, 224)
        Me.txtPerOfRack_YTD.Name = "txtPerOfRack_YTD"
        Me.txtPerOfRack_YTD.ReadOnly = True
        Me.txtPerOfRack_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_YTD.TabIndex = 61
        '
        'txtPerOfRack_MTD
        '
        Me.txtPerOfRack_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerOfRack_MTD.Location = New System.Drawing.Point(103, 224)
        Me.txtPerOfRack_MTD.Name = "txtPerOfRack_MTD"
        Me.txtPerOfRack_MTD.ReadOnly = True
        Me.txtPerOfRack_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtPerOfRack_MTD.TabIndex = 60
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 224)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(88, 24)
        Me.Label33.TabIndex = 59
        Me.Label33.Text = "% OF RACK"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNextPeriod
        '
        Me.btnNextPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextPeriod.ForeColor = System.Drawing.Color.Transparent
        Me.btnNextPeriod.Image = CType(resources.GetObject("btnNextPeriod.Image"), System.Drawing.Image)
        Me.btnNextPeriod.Location = New System.Drawing.Point(392, 32)
        Me.btnNextPeriod.Name = "btnNextPeriod"
        Me.btnNextPeriod.Size = New System.Drawing.Size(41, 35)
        Me.btnNextPeriod.TabIndex = 49
        '
        'btnPrevPeriod
        '
        Me.btnPrevPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevPeriod.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrevPeriod.Image = CType(resources.GetObject("btnPrevPeriod.Image"), System.Drawing.Image)
        Me.btnPrevPeriod.Location = New System.Drawing.Point(352, 32)
        Me.btnPrevPeriod.Name = "btnPrevPeriod"
        Me.btnPrevPeriod.Size = New System.Drawing.Size(36, 35)
        Me.btnPrevPeriod.TabIndex = 48
        '
        'txtAPEndDate
        '
        Me.txtAPEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAPEndDate.Location = New System.Drawing.Point(256, 40)
        Me.txtAPEndDate.Name = "txtAPEndDate"
        Me.txtAPEndDate.ReadOnly = True
        Me.txtAPEndDate.Size = New System.Drawing.Size(80, 22)
        Me.txtAPEndDate.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(212, 40)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(38, 23)
        Me.Label35.TabIndex = 47
        Me.Label35.Text = "TO"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAPStartDate
        '
        Me.txtAPStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAPStartDate.Location = New System.Drawing.Point(128, 40)
        Me.txtAPStartDate.Name = "txtAPStartDate"
        Me.txtAPStartDate.ReadOnly = True
        Me.txtAPStartDate.Size = New System.Drawing.Size(80, 22)
        Me.txtAPStartDate.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(24, 40)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(84, 23)
        Me.Label36.TabIndex = 45
        Me.Label36.Text = "PERIOD"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(190, 108)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(75, 23)
        Me.Label31.TabIndex = 44
        Me.Label31.Text = "YTD"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(353, 108)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(73, 23)
        Me.Label30.TabIndex = 43
        Me.Label30.Text = "YTD"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(264, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(160, 23)
        Me.Label28.TabIndex = 42
        Me.Label28.Text = "LAST YEAR"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(267, 108)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 23)
        Me.Label29.TabIndex = 41
        Me.Label29.Text = "MTD"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(104, 80)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(160, 23)
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "THIS YEAR"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(104, 108)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(77, 23)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "MTD"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtADR_YTD_LY
        '
        Me.txtADR_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_YTD_LY.Location = New System.Drawing.Point(349, 195)
        Me.txtADR_YTD_LY.Name = "txtADR_YTD_LY"
        Me.txtADR_YTD_LY.ReadOnly = True
        Me.txtADR_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_YTD_LY.TabIndex = 13
        '
        'txtNights_YTD_LY
        '
        Me.txtNights_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_YTD_LY.Location = New System.Drawing.Point(349, 166)
        Me.txtNights_YTD_LY.Name = "txtNights_YTD_LY"
        Me.txtNights_YTD_LY.ReadOnly = True
        Me.txtNights_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_YTD_LY.TabIndex = 9
        '
        'txtRev_YTD_LY
        '
        Me.txtRev_YTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_YTD_LY.Location = New System.Drawing.Point(349, 137)
        Me.txtRev_YTD_LY.Name = "txtRev_YTD_LY"
        Me.txtRev_YTD_LY.ReadOnly = True
        Me.txtRev_YTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_YTD_LY.TabIndex = 5
        '
        'txtADR_MTD_LY
        '
        Me.txtADR_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_MTD_LY.Location = New System.Drawing.Point(267, 195)
        Me.txtADR_MTD_LY.Name = "txtADR_MTD_LY"
        Me.txtADR_MTD_LY.ReadOnly = True
        Me.txtADR_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_MTD_LY.TabIndex = 12
        '
        'txtNights_MTD_LY
        '
        Me.txtNights_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_MTD_LY.Location = New System.Drawing.Point(267, 166)
        Me.txtNights_MTD_LY.Name = "txtNights_MTD_LY"
        Me.txtNights_MTD_LY.ReadOnly = True
        Me.txtNights_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_MTD_LY.TabIndex = 8
        '
        'txtRev_MTD_LY
        '
        Me.txtRev_MTD_LY.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_MTD_LY.Location = New System.Drawing.Point(267, 137)
        Me.txtRev_MTD_LY.Name = "txtRev_MTD_LY"
        Me.txtRev_MTD_LY.ReadOnly = True
        Me.txtRev_MTD_LY.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_MTD_LY.TabIndex = 4
        '
        'txtADR_YTD
        '
        Me.txtADR_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_YTD.Location = New System.Drawing.Point(185, 195)
        Me.txtADR_YTD.Name = "txtADR_YTD"
        Me.txtADR_YTD.ReadOnly = True
        Me.txtADR_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_YTD.TabIndex = 11
        '
        'txtNights_YTD
        '
        Me.txtNights_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_YTD.Location = New System.Drawing.Point(185, 166)
        Me.txtNights_YTD.Name = "txtNights_YTD"
        Me.txtNights_YTD.ReadOnly = True
        Me.txtNights_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_YTD.TabIndex = 7
        '
        'txtRev_YTD
        '
        Me.txtRev_YTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_YTD.Location = New System.Drawing.Point(185, 137)
        Me.txtRev_YTD.Name = "txtRev_YTD"
        Me.txtRev_YTD.ReadOnly = True
        Me.txtRev_YTD.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_YTD.TabIndex = 3
        '
        'txtADR_MTD
        '
        Me.txtADR_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADR_MTD.Location = New System.Drawing.Point(103, 195)
        Me.txtADR_MTD.Name = "txtADR_MTD"
        Me.txtADR_MTD.ReadOnly = True
        Me.txtADR_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtADR_MTD.TabIndex = 10
        '
        'txtNights_MTD
        '
        Me.txtNights_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNights_MTD.Location = New System.Drawing.Point(103, 166)
        Me.txtNights_MTD.Name = "txtNights_MTD"
        Me.txtNights_MTD.ReadOnly = True
        Me.txtNights_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtNights_MTD.TabIndex = 6
        '
        'txtRev_MTD
        '
        Me.txtRev_MTD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRev_MTD.Location = New System.Drawing.Point(103, 137)
        Me.txtRev_MTD.Name = "txtRev_MTD"
        Me.txtRev_MTD.ReadOnly = True
        Me.txtRev_MTD.Size = New System.Drawing.Size(82, 22)
        Me.txtRev_MTD.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(20, 137)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 23)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "REVENUE"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(20, 166)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 23)
        Me.Label24.TabIndex = 25
        Me.Label24.Text = "NIGHTS"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(20, 195)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 23)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "ADR"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTaxNumber)
        Me.GroupBox3.Controls.Add(Me.lblTaxNumber)
        Me.GroupBox3.Controls.Add(Me.txtVATNumber)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.rdoEnableNo)
        Me.GroupBox3.Controls.Add(Me.rdoEnableYes)
        Me.GroupBox3.Controls.Add(Me.txtCommission)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(460, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(454, 255)
        Me.GroupBox3.TabIndex = 300
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "COMMISSION"
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(180, 152)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 23)
        Me.Label34.TabIndex = 31
        Me.Label34.Text = "%"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoEnableNo
        '
        Me.rdoEnableNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEnableNo.Location = New System.Drawing.Point(212, 181)
        Me.rdoEnableNo.Name = "rdoEnableNo"
        Me.rdoEnableNo.Size = New System.Drawing.Size(58, 28)
        Me.rdoEnableNo.TabIndex = 308
        Me.rdoEnableNo.Text = "NO"
        '
        'rdoEnableYes
        '
        Me.rdoEnableYes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEnableYes.Location = New System.Drawing.Point(128, 181)
        Me.rdoEnableYes.Name = "rdoEnableYes"
        Me.rdoEnableYes.Size = New System.Drawing.Size(69, 28)
        Me.rdoEnableYes.TabIndex = 307
        Me.rdoEnableYes.Text = "YES"
        '
        'txtCommission
        '
        Me.txtCommission.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommission.Location = New System.Drawing.Point(128, 153)
        Me.txtCommission.Name = "txtCommission"
        Me.txtCommission.Size = New System.Drawing.Size(46, 22)
        Me.txtCommission.TabIndex = 306
        Me.txtCommission.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rdoInHouseSales)
        Me.GroupBox5.Controls.Add(Me.rdoPrePaidComm)
        Me.GroupBox5.Controls.Add(Me.rdoNonComm)
        Me.GroupBox5.Controls.Add(Me.rdoRegular)
        Me.GroupBox5.Controls.Add(Me.lbl6)
        Me.GroupBox5.Controls.Add(Me.lbl5)
        Me.GroupBox5.Controls.Add(Me.lbl4)
        Me.GroupBox5.Controls.Add(Me.lbl3)
        Me.GroupBox5.Location = New System.Drawing.Point(128, 18)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(311, 129)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'rdoInHouseSales
        '
        Me.rdoInHouseSales.Location = New System.Drawing.Point(21, 104)
        Me.rdoInHouseSales.Name = "rdoInHouseSales"
        Me.rdoInHouseSales.Size = New System.Drawing.Size(26, 19)
        Me.rdoInHouseSales.TabIndex = 305
        '
        'rdoPrePaidComm
        '
        Me.rdoPrePaidComm.Location = New System.Drawing.Point(21, 76)
        Me.rdoPrePaidComm.Name = "rdoPrePaidComm"
        Me.rdoPrePaidComm.Size = New System.Drawing.Size(25, 17)
        Me.rdoPrePaidComm.TabIndex = 304
        '
        'rdoNonComm
        '
        Me.rdoNonComm.Location = New System.Drawing.Point(21, 47)
        Me.rdoNonComm.Name = "rdoNonComm"
        Me.rdoNonComm.Size = New System.Drawing.Size(30, 14)
        Me.rdoNonComm.TabIndex = 303
        '
        'rdoRegular
        '
        Me.rdoRegular.Location = New System.Drawing.Point(21, 18)
        Me.rdoRegular.Name = "rdoRegular"
        Me.rdoRegular.Size = New System.Drawing.Size(26, 15)
        Me.rdoRegular.TabIndex = 302
        '
        'lbl6
        '
        Me.lbl6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.Location = New System.Drawing.Point(58, 104)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(218, 16)
        Me.lbl6.TabIndex = 7
        Me.lbl6.Text = "IN HOUSE SALES"
        '
        'lbl5
        '
        Me.lbl5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(58, 76)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(218, 23)
        Me.lbl5.TabIndex = 6
        Me.lbl5.Text = "PREPAID COMMISION"
        '
        'lbl4
        '
        Me.lbl4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(58, 47)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(218, 23)
        Me.lbl4.TabIndex = 5
        Me.lbl4.Text = "NON COMMISSIONABLE"
        '
        'lbl3
        '
        Me.lbl3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(58, 18)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(218, 23)
        Me.lbl3.TabIndex = 4
        Me.lbl3.Text = "REGULAR TRAVEL AGENT"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(16, 181)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 28)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "T/A INCENTIVE"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(16, 152)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 23)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "COMMISSION"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 36)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 23)
        Me.Label20.TabIndex = 301
        Me.Label20.Text = "T/A TYPE"
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(267, 587)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 40
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Location = New System.Drawing.Point(555, 587)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 39
        Me.pbCancel.TabStop = False
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(148, 182)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(60, 21)
        Me.txtState.TabIndex = 209
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(23, 536)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 23)
        Me.Label21.TabIndex = 211
        Me.Label21.Text = "COMMENTS"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(148, 516)
        Me.txtComments.MaxLength = 255
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(745, 65)
        Me.txtComments.TabIndex = 210
        '
        'frmSAMTraAgt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMTraAgt"
        Me.ShowInTaskbar = False
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbNew_Delete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
