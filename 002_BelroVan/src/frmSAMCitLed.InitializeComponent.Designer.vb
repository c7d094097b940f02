<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMCitLed
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboAccount = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtContactFName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtContactLName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboMember = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPhoneExt = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtFaxAreaCode = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtFaxExt = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtBillAddress1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtBillAddress2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtBillCity = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtBillZip = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboBillCountry = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtCreditLimit = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboTerms = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDiscountDays = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboTaxExempt = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboPrivate = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cboOverride = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtOverride = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtWkendOverride = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rdo1 = New System.Windows.Forms.RadioButton()
        Me.rdo2 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtAllow1 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtAllow2 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtAllow3 = New System.Windows.Forms.TextBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboAccount)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCompany)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtContactFName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtContactLName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboMember)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtEmail)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtCountryCode)
        Me.GroupBox1.Controls.Add(Me.txtAreaCode)
        Me.GroupBox1.Controls.Add(Me.txtPhone)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtPhoneExt)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtFaxAreaCode)
        Me.GroupBox1.Controls.Add(Me.txtFax)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.txtFaxExt)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 312)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "Account"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Account #"
        '
        'cboAccount
        '
        Me.cboAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccount.Location = New System.Drawing.Point(112, 20)
        Me.cboAccount.Name = "cboAccount"
        Me.cboAccount.Size = New System.Drawing.Size(220, 21)
        Me.cboAccount.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(112, 46)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(220, 21)
        Me.txtCompany.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Contact First"
        '
        'txtContactFName
        '
        Me.txtContactFName.Location = New System.Drawing.Point(112, 72)
        Me.txtContactFName.Name = "txtContactFName"
        Me.txtContactFName.Size = New System.Drawing.Size(220, 21)
        Me.txtContactFName.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Contact Last"
        '
        'txtContactLName
        '
        Me.txtContactLName.Location = New System.Drawing.Point(112, 98)
        Me.txtContactLName.Name = "txtContactLName"
        Me.txtContactLName.Size = New System.Drawing.Size(220, 21)
        Me.txtContactLName.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Member"
        '
        'cboMember
        '
        Me.cboMember.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMember.Location = New System.Drawing.Point(112, 124)
        Me.cboMember.Name = "cboMember"
        Me.cboMember.Size = New System.Drawing.Size(220, 21)
        Me.cboMember.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 153)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Status"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Location = New System.Drawing.Point(112, 150)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(220, 21)
        Me.cboStatus.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(112, 176)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(220, 21)
        Me.txtEmail.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 205)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 20)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Phone"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Location = New System.Drawing.Point(112, 202)
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(36, 21)
        Me.txtCountryCode.TabIndex = 15
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Location = New System.Drawing.Point(152, 202)
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(40, 21)
        Me.txtAreaCode.TabIndex = 16
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(196, 202)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(80, 21)
        Me.txtPhone.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(280, 205)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 20)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Ext"
        '
        'txtPhoneExt
        '
        Me.txtPhoneExt.Location = New System.Drawing.Point(308, 202)
        Me.txtPhoneExt.Name = "txtPhoneExt"
        Me.txtPhoneExt.Size = New System.Drawing.Size(36, 21)
        Me.txtPhoneExt.TabIndex = 19
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(8, 231)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(100, 20)
        Me.Label37.TabIndex = 20
        Me.Label37.Text = "Phone Type"
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(112, 228)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(220, 21)
        Me.cboPhoneType1.TabIndex = 21
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 257)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 20)
        Me.Label34.TabIndex = 22
        Me.Label34.Text = "Fax"
        '
        'txtFaxAreaCode
        '
        Me.txtFaxAreaCode.Location = New System.Drawing.Point(112, 254)
        Me.txtFaxAreaCode.Name = "txtFaxAreaCode"
        Me.txtFaxAreaCode.Size = New System.Drawing.Size(40, 21)
        Me.txtFaxAreaCode.TabIndex = 23
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(156, 254)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(120, 21)
        Me.txtFax.TabIndex = 24
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(280, 257)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(24, 20)
        Me.Label35.TabIndex = 25
        Me.Label35.Text = "Ext"
        '
        'txtFaxExt
        '
        Me.txtFaxExt.Location = New System.Drawing.Point(308, 254)
        Me.txtFaxExt.Name = "txtFaxExt"
        Me.txtFaxExt.Size = New System.Drawing.Size(36, 21)
        Me.txtFaxExt.TabIndex = 26
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 283)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(100, 20)
        Me.Label38.TabIndex = 27
        Me.Label38.Text = "Fax Type"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(112, 280)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(220, 21)
        Me.cboPhoneType2.TabIndex = 28
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 331)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(100, 20)
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "Comments"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(8, 352)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(356, 80)
        Me.txtComments.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtAddress1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtAddress2)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtState)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtZip)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.cboCountry)
        Me.GroupBox2.Location = New System.Drawing.Point(372, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(356, 182)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.Text = "Address"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 20)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Address 1"
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(112, 20)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(220, 21)
        Me.txtAddress1.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 20)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Address 2"
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(112, 46)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(220, 21)
        Me.txtAddress2.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 20)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "City"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(112, 72)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(220, 21)
        Me.txtCity.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 101)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 20)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "State"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(112, 98)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(80, 21)
        Me.txtState.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 127)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 20)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Zip"
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(112, 124)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(100, 21)
        Me.txtZip.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 153)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 20)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Country"
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(112, 150)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(220, 21)
        Me.cboCountry.TabIndex = 11
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtBillAddress1)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtBillAddress2)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtBillCity)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtState1)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtBillZip)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.cboBillCountry)
        Me.GroupBox3.Location = New System.Drawing.Point(372, 198)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(356, 182)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.Text = "Billing Address"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 20)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Address 1"
        '
        'txtBillAddress1
        '
        Me.txtBillAddress1.Location = New System.Drawing.Point(112, 20)
        Me.txtBillAddress1.Name = "txtBillAddress1"
        Me.txtBillAddress1.Size = New System.Drawing.Size(220, 21)
        Me.txtBillAddress1.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 20)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Address 2"
        '
        'txtBillAddress2
        '
        Me.txtBillAddress2.Location = New System.Drawing.Point(112, 46)
        Me.txtBillAddress2.Name = "txtBillAddress2"
        Me.txtBillAddress2.Size = New System.Drawing.Size(220, 21)
        Me.txtBillAddress2.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 75)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(100, 20)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "City"
        '
        'txtBillCity
        '
        Me.txtBillCity.Location = New System.Drawing.Point(112, 72)
        Me.txtBillCity.Name = "txtBillCity"
        Me.txtBillCity.Size = New System.Drawing.Size(220, 21)
        Me.txtBillCity.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 101)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 20)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "State"
        '
        'txtState1
        '
        Me.txtState1.Location = New System.Drawing.Point(112, 98)
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(80, 21)
        Me.txtState1.TabIndex = 7
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 127)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(100, 20)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Zip"
        '
        'txtBillZip
        '
        Me.txtBillZip.Location = New System.Drawing.Point(112, 124)
        Me.txtBillZip.Name = "txtBillZip"
        Me.txtBillZip.Size = New System.Drawing.Size(100, 21)
        Me.txtBillZip.TabIndex = 9
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 153)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 20)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Country"
        '
        'cboBillCountry
        '
        Me.cboBillCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillCountry.Location = New System.Drawing.Point(112, 150)
        Me.cboBillCountry.Name = "cboBillCountry"
        Me.cboBillCountry.Size = New System.Drawing.Size(220, 21)
        Me.cboBillCountry.TabIndex = 11
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.txtCreditLimit)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.cboTerms)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.txtDiscount)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.txtDiscountDays)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.cboTaxExempt)
        Me.GroupBox4.Location = New System.Drawing.Point(736, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(180, 156)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.Text = "Credit"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 23)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 20)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Credit Limit"
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Location = New System.Drawing.Point(92, 20)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(80, 21)
        Me.txtCreditLimit.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 49)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 20)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Terms"
        '
        'cboTerms
        '
        Me.cboTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerms.Location = New System.Drawing.Point(92, 46)
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.Size = New System.Drawing.Size(80, 21)
        Me.cboTerms.TabIndex = 3
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 75)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 20)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "Discount"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(92, 72)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(80, 21)
        Me.txtDiscount.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 101)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 20)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Within Days"
        '
        'txtDiscountDays
        '
        Me.txtDiscountDays.Location = New System.Drawing.Point(92, 98)
        Me.txtDiscountDays.Name = "txtDiscountDays"
        Me.txtDiscountDays.Size = New System.Drawing.Size(80, 21)
        Me.txtDiscountDays.TabIndex = 7
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 127)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 20)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Tax Exempt"
        '
        'cboTaxExempt
        '
        Me.cboTaxExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxExempt.Location = New System.Drawing.Point(92, 124)
        Me.cboTaxExempt.Name = "cboTaxExempt"
        Me.cboTaxExempt.Size = New System.Drawing.Size(80, 21)
        Me.cboTaxExempt.TabIndex = 9
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.cboPrivate)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.cboOverride)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.txtOverride)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.txtWkendOverride)
        Me.GroupBox5.Location = New System.Drawing.Point(736, 172)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(180, 130)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.Text = "Rates"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 23)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 20)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Rate Private"
        '
        'cboPrivate
        '
        Me.cboPrivate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivate.Location = New System.Drawing.Point(92, 20)
        Me.cboPrivate.Name = "cboPrivate"
        Me.cboPrivate.Size = New System.Drawing.Size(80, 21)
        Me.cboPrivate.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 49)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 20)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Override"
        '
        'cboOverride
        '
        Me.cboOverride.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOverride.Location = New System.Drawing.Point(92, 46)
        Me.cboOverride.Name = "cboOverride"
        Me.cboOverride.Size = New System.Drawing.Size(80, 21)
        Me.cboOverride.TabIndex = 3
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 75)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 20)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "Weekday"
        '
        'txtOverride
        '
        Me.txtOverride.Location = New System.Drawing.Point(92, 72)
        Me.txtOverride.Name = "txtOverride"
        Me.txtOverride.Size = New System.Drawing.Size(80, 21)
        Me.txtOverride.TabIndex = 5
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 101)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(80, 20)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Weekend"
        '
        'txtWkendOverride
        '
        Me.txtWkendOverride.Location = New System.Drawing.Point(92, 98)
        Me.txtWkendOverride.Name = "txtWkendOverride"
        Me.txtWkendOverride.Size = New System.Drawing.Size(80, 21)
        Me.txtWkendOverride.TabIndex = 7
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rdo1)
        Me.GroupBox6.Controls.Add(Me.rdo2)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.txtAllow1)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.txtAllow2)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.txtAllow3)
        Me.GroupBox6.Location = New System.Drawing.Point(736, 310)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(180, 156)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.Text = "Billing"
        '
        'rdo1
        '
        Me.rdo1.Location = New System.Drawing.Point(8, 20)
        Me.rdo1.Name = "rdo1"
        Me.rdo1.Size = New System.Drawing.Size(160, 21)
        Me.rdo1.TabIndex = 0
        Me.rdo1.Text = "All"
        '
        'rdo2
        '
        Me.rdo2.Location = New System.Drawing.Point(8, 46)
        Me.rdo2.Name = "rdo2"
        Me.rdo2.Size = New System.Drawing.Size(160, 21)
        Me.rdo2.TabIndex = 1
        Me.rdo2.Text = "Room and Tax Only"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 75)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(80, 20)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Allowed 1"
        '
        'txtAllow1
        '
        Me.txtAllow1.Location = New System.Drawing.Point(92, 72)
        Me.txtAllow1.Name = "txtAllow1"
        Me.txtAllow1.Size = New System.Drawing.Size(80, 21)
        Me.txtAllow1.TabIndex = 3
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 101)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 20)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "Allowed 2"
        '
        'txtAllow2
        '
        Me.txtAllow2.Location = New System.Drawing.Point(92, 98)
        Me.txtAllow2.Name = "txtAllow2"
        Me.txtAllow2.Size = New System.Drawing.Size(80, 21)
        Me.txtAllow2.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 127)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(80, 20)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "Allowed 3"
        '
        'txtAllow3
        '
        Me.txtAllow3.Location = New System.Drawing.Point(92, 124)
        Me.txtAllow3.Name = "txtAllow3"
        Me.txtAllow3.Size = New System.Drawing.Size(80, 21)
        Me.txtAllow3.TabIndex = 7
        '
        'pbSave
        '
        Me.pbSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSave.Location = New System.Drawing.Point(736, 478)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(86, 36)
        Me.pbSave.TabIndex = 8
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCancel.Location = New System.Drawing.Point(830, 478)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(86, 36)
        Me.pbCancel.TabIndex = 9
        Me.pbCancel.TabStop = False
        '
        'frmSAMCitLed
        '
        Me.ClientSize = New System.Drawing.Size(924, 640)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.pbCancel)
        Me.AutoScroll = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Text = "City Ledger"
        Me.Name = "frmSAMCitLed"
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
