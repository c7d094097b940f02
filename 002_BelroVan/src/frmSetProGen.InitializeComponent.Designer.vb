<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProGen
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._Frame3_0 = New System.Windows.Forms.GroupBox()
        Me._lblLabels_0 = New System.Windows.Forms.Label()
        Me.txtPropertyID = New System.Windows.Forms.TextBox()
        Me._lblLabels_1 = New System.Windows.Forms.Label()
        Me.TxtPropertyName = New System.Windows.Forms.TextBox()
        Me._lblLabels_2 = New System.Windows.Forms.Label()
        Me.txtAddr1 = New System.Windows.Forms.TextBox()
        Me._lblLabels_3 = New System.Windows.Forms.Label()
        Me.txtAddr2 = New System.Windows.Forms.TextBox()
        Me._lblLabels_4 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me._lblLabels_5 = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me._lblLabels_6 = New System.Windows.Forms.Label()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me._lblLabels_7 = New System.Windows.Forms.Label()
        Me.cboCountry1 = New System.Windows.Forms.ComboBox()
        Me._lblLabels_8 = New System.Windows.Forms.Label()
        Me.txtCountry1 = New System.Windows.Forms.TextBox()
        Me.txtArea1 = New System.Windows.Forms.TextBox()
        Me.txtPhone1 = New System.Windows.Forms.TextBox()
        Me._lblLabels_9 = New System.Windows.Forms.Label()
        Me.txtExt1 = New System.Windows.Forms.TextBox()
        Me._lblLabels_10 = New System.Windows.Forms.Label()
        Me.txtCountry2 = New System.Windows.Forms.TextBox()
        Me.txtArea2 = New System.Windows.Forms.TextBox()
        Me.txtPhone2 = New System.Windows.Forms.TextBox()
        Me._lblLabels_11 = New System.Windows.Forms.Label()
        Me.txtExt2 = New System.Windows.Forms.TextBox()
        Me._lblLabels_12 = New System.Windows.Forms.Label()
        Me.txtTollPhone = New System.Windows.Forms.TextBox()
        Me._lblLabels_13 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me._lblLabels_14 = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me._lblLabels_15 = New System.Windows.Forms.Label()
        Me.txtTaxID = New System.Windows.Forms.TextBox()
        Me.grpProduct = New System.Windows.Forms.GroupBox()
        Me._lblLabels_16 = New System.Windows.Forms.Label()
        Me.txtProductKey = New System.Windows.Forms.TextBox()
        Me._lblLabels_17 = New System.Windows.Forms.Label()
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.grpPhoneFormat = New System.Windows.Forms.GroupBox()
        Me.rbPhoneFormat0 = New System.Windows.Forms.RadioButton()
        Me.rbPhoneFormat1 = New System.Windows.Forms.RadioButton()
        Me.rbPhoneFormat2 = New System.Windows.Forms.RadioButton()
        Me.rbPhoneFormat3 = New System.Windows.Forms.RadioButton()
        Me._Frame3_1 = New System.Windows.Forms.GroupBox()
        Me._lblLabels_20 = New System.Windows.Forms.Label()
        Me.txtAddr3 = New System.Windows.Forms.TextBox()
        Me._lblLabels_22 = New System.Windows.Forms.Label()
        Me.txtAddr4 = New System.Windows.Forms.TextBox()
        Me._lblLabels_23 = New System.Windows.Forms.Label()
        Me.txtCity2 = New System.Windows.Forms.TextBox()
        Me._lblLabels_24 = New System.Windows.Forms.Label()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me._lblLabels_25 = New System.Windows.Forms.Label()
        Me.txtZip2 = New System.Windows.Forms.TextBox()
        Me._lblLabels_26 = New System.Windows.Forms.Label()
        Me.cboCountry2 = New System.Windows.Forms.ComboBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me._lblLabels_27 = New System.Windows.Forms.Label()
        Me.txtDealer = New System.Windows.Forms.TextBox()
        Me._lblLabels_28 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me._lblLabels_29 = New System.Windows.Forms.Label()
        Me.txtAddr5 = New System.Windows.Forms.TextBox()
        Me._lblLabels_30 = New System.Windows.Forms.Label()
        Me.txtAddr6 = New System.Windows.Forms.TextBox()
        Me._lblLabels_33 = New System.Windows.Forms.Label()
        Me.txtCity3 = New System.Windows.Forms.TextBox()
        Me._lblLabels_34 = New System.Windows.Forms.Label()
        Me.txtState2 = New System.Windows.Forms.TextBox()
        Me._lblLabels_35 = New System.Windows.Forms.Label()
        Me.txtZip3 = New System.Windows.Forms.TextBox()
        Me._lblLabels_36 = New System.Windows.Forms.Label()
        Me.cboCountry3 = New System.Windows.Forms.ComboBox()
        Me._lblLabels_37 = New System.Windows.Forms.Label()
        Me.txtCountry3 = New System.Windows.Forms.TextBox()
        Me.txtArea3 = New System.Windows.Forms.TextBox()
        Me.txtPhone3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtExt3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCountry4 = New System.Windows.Forms.TextBox()
        Me.txtArea4 = New System.Windows.Forms.TextBox()
        Me.txtPhone4 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtExt4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtWeb2 = New System.Windows.Forms.TextBox()
        Me._Frame3_0.SuspendLayout()
        Me.grpProduct.SuspendLayout()
        Me.grpPhoneFormat.SuspendLayout()
        Me._Frame3_1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Frame3_0
        '
        Me._Frame3_0.Controls.Add(Me._lblLabels_0)
        Me._Frame3_0.Controls.Add(Me.txtPropertyID)
        Me._Frame3_0.Controls.Add(Me._lblLabels_1)
        Me._Frame3_0.Controls.Add(Me.TxtPropertyName)
        Me._Frame3_0.Controls.Add(Me._lblLabels_2)
        Me._Frame3_0.Controls.Add(Me.txtAddr1)
        Me._Frame3_0.Controls.Add(Me._lblLabels_3)
        Me._Frame3_0.Controls.Add(Me.txtAddr2)
        Me._Frame3_0.Controls.Add(Me._lblLabels_4)
        Me._Frame3_0.Controls.Add(Me.txtCity)
        Me._Frame3_0.Controls.Add(Me._lblLabels_5)
        Me._Frame3_0.Controls.Add(Me.txtState)
        Me._Frame3_0.Controls.Add(Me._lblLabels_6)
        Me._Frame3_0.Controls.Add(Me.txtZip)
        Me._Frame3_0.Controls.Add(Me._lblLabels_7)
        Me._Frame3_0.Controls.Add(Me.cboCountry1)
        Me._Frame3_0.Controls.Add(Me._lblLabels_8)
        Me._Frame3_0.Controls.Add(Me.txtCountry1)
        Me._Frame3_0.Controls.Add(Me.txtArea1)
        Me._Frame3_0.Controls.Add(Me.txtPhone1)
        Me._Frame3_0.Controls.Add(Me._lblLabels_9)
        Me._Frame3_0.Controls.Add(Me.txtExt1)
        Me._Frame3_0.Controls.Add(Me._lblLabels_10)
        Me._Frame3_0.Controls.Add(Me.txtCountry2)
        Me._Frame3_0.Controls.Add(Me.txtArea2)
        Me._Frame3_0.Controls.Add(Me.txtPhone2)
        Me._Frame3_0.Controls.Add(Me._lblLabels_11)
        Me._Frame3_0.Controls.Add(Me.txtExt2)
        Me._Frame3_0.Controls.Add(Me._lblLabels_12)
        Me._Frame3_0.Controls.Add(Me.txtTollPhone)
        Me._Frame3_0.Controls.Add(Me._lblLabels_13)
        Me._Frame3_0.Controls.Add(Me.txtEmail)
        Me._Frame3_0.Controls.Add(Me._lblLabels_14)
        Me._Frame3_0.Controls.Add(Me.txtWeb)
        Me._Frame3_0.Controls.Add(Me._lblLabels_15)
        Me._Frame3_0.Controls.Add(Me.txtTaxID)
        Me._Frame3_0.Location = New System.Drawing.Point(8, 8)
        Me._Frame3_0.Name = "_Frame3_0"
        Me._Frame3_0.Size = New System.Drawing.Size(440, 390)
        Me._Frame3_0.TabIndex = 0
        Me._Frame3_0.Text = "Property"
        '
        '_lblLabels_0
        '
        Me._lblLabels_0.Location = New System.Drawing.Point(8, 23)
        Me._lblLabels_0.Name = "_lblLabels_0"
        Me._lblLabels_0.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_0.TabIndex = 0
        Me._lblLabels_0.Text = "Property ID"
        '
        'txtPropertyID
        '
        Me.txtPropertyID.Location = New System.Drawing.Point(122, 20)
        Me.txtPropertyID.Name = "txtPropertyID"
        Me.txtPropertyID.Size = New System.Drawing.Size(100, 21)
        Me.txtPropertyID.TabIndex = 1
        '
        '_lblLabels_1
        '
        Me._lblLabels_1.Location = New System.Drawing.Point(8, 49)
        Me._lblLabels_1.Name = "_lblLabels_1"
        Me._lblLabels_1.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_1.TabIndex = 2
        Me._lblLabels_1.Text = "Property Name"
        '
        'TxtPropertyName
        '
        Me.TxtPropertyName.Location = New System.Drawing.Point(122, 46)
        Me.TxtPropertyName.Name = "TxtPropertyName"
        Me.TxtPropertyName.Size = New System.Drawing.Size(240, 21)
        Me.TxtPropertyName.TabIndex = 3
        '
        '_lblLabels_2
        '
        Me._lblLabels_2.Location = New System.Drawing.Point(8, 75)
        Me._lblLabels_2.Name = "_lblLabels_2"
        Me._lblLabels_2.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_2.TabIndex = 4
        Me._lblLabels_2.Text = "Address 1"
        '
        'txtAddr1
        '
        Me.txtAddr1.Location = New System.Drawing.Point(122, 72)
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(240, 21)
        Me.txtAddr1.TabIndex = 5
        '
        '_lblLabels_3
        '
        Me._lblLabels_3.Location = New System.Drawing.Point(8, 101)
        Me._lblLabels_3.Name = "_lblLabels_3"
        Me._lblLabels_3.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_3.TabIndex = 6
        Me._lblLabels_3.Text = "Address 2"
        '
        'txtAddr2
        '
        Me.txtAddr2.Location = New System.Drawing.Point(122, 98)
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(240, 21)
        Me.txtAddr2.TabIndex = 7
        '
        '_lblLabels_4
        '
        Me._lblLabels_4.Location = New System.Drawing.Point(8, 127)
        Me._lblLabels_4.Name = "_lblLabels_4"
        Me._lblLabels_4.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_4.TabIndex = 8
        Me._lblLabels_4.Text = "City"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(122, 124)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(240, 21)
        Me.txtCity.TabIndex = 9
        '
        '_lblLabels_5
        '
        Me._lblLabels_5.Location = New System.Drawing.Point(8, 153)
        Me._lblLabels_5.Name = "_lblLabels_5"
        Me._lblLabels_5.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_5.TabIndex = 10
        Me._lblLabels_5.Text = "State"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(122, 150)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(80, 21)
        Me.txtState.TabIndex = 11
        '
        '_lblLabels_6
        '
        Me._lblLabels_6.Location = New System.Drawing.Point(8, 179)
        Me._lblLabels_6.Name = "_lblLabels_6"
        Me._lblLabels_6.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_6.TabIndex = 12
        Me._lblLabels_6.Text = "Zip"
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(122, 176)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(100, 21)
        Me.txtZip.TabIndex = 13
        '
        '_lblLabels_7
        '
        Me._lblLabels_7.Location = New System.Drawing.Point(8, 205)
        Me._lblLabels_7.Name = "_lblLabels_7"
        Me._lblLabels_7.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_7.TabIndex = 14
        Me._lblLabels_7.Text = "Country"
        '
        'cboCountry1
        '
        Me.cboCountry1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry1.Location = New System.Drawing.Point(122, 202)
        Me.cboCountry1.Name = "cboCountry1"
        Me.cboCountry1.Size = New System.Drawing.Size(240, 21)
        Me.cboCountry1.TabIndex = 15
        '
        '_lblLabels_8
        '
        Me._lblLabels_8.Location = New System.Drawing.Point(8, 231)
        Me._lblLabels_8.Name = "_lblLabels_8"
        Me._lblLabels_8.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_8.TabIndex = 16
        Me._lblLabels_8.Text = "Phone"
        '
        'txtCountry1
        '
        Me.txtCountry1.Location = New System.Drawing.Point(122, 228)
        Me.txtCountry1.Name = "txtCountry1"
        Me.txtCountry1.Size = New System.Drawing.Size(36, 21)
        Me.txtCountry1.TabIndex = 17
        '
        'txtArea1
        '
        Me.txtArea1.Location = New System.Drawing.Point(162, 228)
        Me.txtArea1.Name = "txtArea1"
        Me.txtArea1.Size = New System.Drawing.Size(44, 21)
        Me.txtArea1.TabIndex = 18
        '
        'txtPhone1
        '
        Me.txtPhone1.Location = New System.Drawing.Point(210, 228)
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(100, 21)
        Me.txtPhone1.TabIndex = 19
        '
        '_lblLabels_9
        '
        Me._lblLabels_9.Location = New System.Drawing.Point(314, 231)
        Me._lblLabels_9.Name = "_lblLabels_9"
        Me._lblLabels_9.Size = New System.Drawing.Size(30, 20)
        Me._lblLabels_9.TabIndex = 20
        Me._lblLabels_9.Text = "Ext"
        '
        'txtExt1
        '
        Me.txtExt1.Location = New System.Drawing.Point(348, 228)
        Me.txtExt1.Name = "txtExt1"
        Me.txtExt1.Size = New System.Drawing.Size(50, 21)
        Me.txtExt1.TabIndex = 21
        '
        '_lblLabels_10
        '
        Me._lblLabels_10.Location = New System.Drawing.Point(8, 257)
        Me._lblLabels_10.Name = "_lblLabels_10"
        Me._lblLabels_10.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_10.TabIndex = 22
        Me._lblLabels_10.Text = "Fax"
        '
        'txtCountry2
        '
        Me.txtCountry2.Location = New System.Drawing.Point(122, 254)
        Me.txtCountry2.Name = "txtCountry2"
        Me.txtCountry2.Size = New System.Drawing.Size(36, 21)
        Me.txtCountry2.TabIndex = 23
        '
        'txtArea2
        '
        Me.txtArea2.Location = New System.Drawing.Point(162, 254)
        Me.txtArea2.Name = "txtArea2"
        Me.txtArea2.Size = New System.Drawing.Size(44, 21)
        Me.txtArea2.TabIndex = 24
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(210, 254)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(100, 21)
        Me.txtPhone2.TabIndex = 25
        '
        '_lblLabels_11
        '
        Me._lblLabels_11.Location = New System.Drawing.Point(314, 257)
        Me._lblLabels_11.Name = "_lblLabels_11"
        Me._lblLabels_11.Size = New System.Drawing.Size(30, 20)
        Me._lblLabels_11.TabIndex = 26
        Me._lblLabels_11.Text = "Ext"
        '
        'txtExt2
        '
        Me.txtExt2.Location = New System.Drawing.Point(348, 254)
        Me.txtExt2.Name = "txtExt2"
        Me.txtExt2.Size = New System.Drawing.Size(50, 21)
        Me.txtExt2.TabIndex = 27
        '
        '_lblLabels_12
        '
        Me._lblLabels_12.Location = New System.Drawing.Point(8, 283)
        Me._lblLabels_12.Name = "_lblLabels_12"
        Me._lblLabels_12.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_12.TabIndex = 28
        Me._lblLabels_12.Text = "Toll Free"
        '
        'txtTollPhone
        '
        Me.txtTollPhone.Location = New System.Drawing.Point(122, 280)
        Me.txtTollPhone.Name = "txtTollPhone"
        Me.txtTollPhone.Size = New System.Drawing.Size(160, 21)
        Me.txtTollPhone.TabIndex = 29
        '
        '_lblLabels_13
        '
        Me._lblLabels_13.Location = New System.Drawing.Point(8, 309)
        Me._lblLabels_13.Name = "_lblLabels_13"
        Me._lblLabels_13.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_13.TabIndex = 30
        Me._lblLabels_13.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(122, 306)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(240, 21)
        Me.txtEmail.TabIndex = 31
        '
        '_lblLabels_14
        '
        Me._lblLabels_14.Location = New System.Drawing.Point(8, 335)
        Me._lblLabels_14.Name = "_lblLabels_14"
        Me._lblLabels_14.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_14.TabIndex = 32
        Me._lblLabels_14.Text = "Web"
        '
        'txtWeb
        '
        Me.txtWeb.Location = New System.Drawing.Point(122, 332)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(240, 21)
        Me.txtWeb.TabIndex = 33
        '
        '_lblLabels_15
        '
        Me._lblLabels_15.Location = New System.Drawing.Point(8, 361)
        Me._lblLabels_15.Name = "_lblLabels_15"
        Me._lblLabels_15.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_15.TabIndex = 34
        Me._lblLabels_15.Text = "Tax ID"
        '
        'txtTaxID
        '
        Me.txtTaxID.Location = New System.Drawing.Point(122, 358)
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.Size = New System.Drawing.Size(160, 21)
        Me.txtTaxID.TabIndex = 35
        '
        'grpProduct
        '
        Me.grpProduct.Controls.Add(Me._lblLabels_16)
        Me.grpProduct.Controls.Add(Me.txtProductKey)
        Me.grpProduct.Controls.Add(Me._lblLabels_17)
        Me.grpProduct.Controls.Add(Me.txtSN)
        Me.grpProduct.Location = New System.Drawing.Point(8, 406)
        Me.grpProduct.Name = "grpProduct"
        Me.grpProduct.Size = New System.Drawing.Size(440, 78)
        Me.grpProduct.TabIndex = 1
        Me.grpProduct.Text = "Product"
        '
        '_lblLabels_16
        '
        Me._lblLabels_16.Location = New System.Drawing.Point(8, 23)
        Me._lblLabels_16.Name = "_lblLabels_16"
        Me._lblLabels_16.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_16.TabIndex = 0
        Me._lblLabels_16.Text = "Product Key"
        '
        'txtProductKey
        '
        Me.txtProductKey.Location = New System.Drawing.Point(122, 20)
        Me.txtProductKey.Name = "txtProductKey"
        Me.txtProductKey.Size = New System.Drawing.Size(240, 21)
        Me.txtProductKey.TabIndex = 1
        '
        '_lblLabels_17
        '
        Me._lblLabels_17.Location = New System.Drawing.Point(8, 49)
        Me._lblLabels_17.Name = "_lblLabels_17"
        Me._lblLabels_17.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_17.TabIndex = 2
        Me._lblLabels_17.Text = "S/N"
        '
        'txtSN
        '
        Me.txtSN.Location = New System.Drawing.Point(122, 46)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(100, 21)
        Me.txtSN.TabIndex = 3
        '
        'grpPhoneFormat
        '
        Me.grpPhoneFormat.Controls.Add(Me.rbPhoneFormat0)
        Me.grpPhoneFormat.Controls.Add(Me.rbPhoneFormat1)
        Me.grpPhoneFormat.Controls.Add(Me.rbPhoneFormat2)
        Me.grpPhoneFormat.Controls.Add(Me.rbPhoneFormat3)
        Me.grpPhoneFormat.Location = New System.Drawing.Point(8, 492)
        Me.grpPhoneFormat.Name = "grpPhoneFormat"
        Me.grpPhoneFormat.Size = New System.Drawing.Size(440, 52)
        Me.grpPhoneFormat.TabIndex = 2
        Me.grpPhoneFormat.Text = "Phone Format"
        '
        'rbPhoneFormat0
        '
        Me.rbPhoneFormat0.Location = New System.Drawing.Point(8, 20)
        Me.rbPhoneFormat0.Name = "rbPhoneFormat0"
        Me.rbPhoneFormat0.Size = New System.Drawing.Size(100, 21)
        Me.rbPhoneFormat0.TabIndex = 0
        Me.rbPhoneFormat0.Text = "Format 0"
        '
        'rbPhoneFormat1
        '
        Me.rbPhoneFormat1.Location = New System.Drawing.Point(112, 20)
        Me.rbPhoneFormat1.Name = "rbPhoneFormat1"
        Me.rbPhoneFormat1.Size = New System.Drawing.Size(100, 21)
        Me.rbPhoneFormat1.TabIndex = 1
        Me.rbPhoneFormat1.Text = "Format 1"
        '
        'rbPhoneFormat2
        '
        Me.rbPhoneFormat2.Location = New System.Drawing.Point(216, 20)
        Me.rbPhoneFormat2.Name = "rbPhoneFormat2"
        Me.rbPhoneFormat2.Size = New System.Drawing.Size(100, 21)
        Me.rbPhoneFormat2.TabIndex = 2
        Me.rbPhoneFormat2.Text = "Format 2"
        '
        'rbPhoneFormat3
        '
        Me.rbPhoneFormat3.Location = New System.Drawing.Point(320, 20)
        Me.rbPhoneFormat3.Name = "rbPhoneFormat3"
        Me.rbPhoneFormat3.Size = New System.Drawing.Size(100, 21)
        Me.rbPhoneFormat3.TabIndex = 3
        Me.rbPhoneFormat3.Text = "Format 3"
        '
        '_Frame3_1
        '
        Me._Frame3_1.Controls.Add(Me._lblLabels_20)
        Me._Frame3_1.Controls.Add(Me.txtAddr3)
        Me._Frame3_1.Controls.Add(Me._lblLabels_22)
        Me._Frame3_1.Controls.Add(Me.txtAddr4)
        Me._Frame3_1.Controls.Add(Me._lblLabels_23)
        Me._Frame3_1.Controls.Add(Me.txtCity2)
        Me._Frame3_1.Controls.Add(Me._lblLabels_24)
        Me._Frame3_1.Controls.Add(Me.txtState1)
        Me._Frame3_1.Controls.Add(Me._lblLabels_25)
        Me._Frame3_1.Controls.Add(Me.txtZip2)
        Me._Frame3_1.Controls.Add(Me._lblLabels_26)
        Me._Frame3_1.Controls.Add(Me.cboCountry2)
        Me._Frame3_1.Location = New System.Drawing.Point(456, 8)
        Me._Frame3_1.Name = "_Frame3_1"
        Me._Frame3_1.Size = New System.Drawing.Size(440, 182)
        Me._Frame3_1.TabIndex = 3
        Me._Frame3_1.Text = "Mailing Address"
        '
        '_lblLabels_20
        '
        Me._lblLabels_20.Location = New System.Drawing.Point(8, 23)
        Me._lblLabels_20.Name = "_lblLabels_20"
        Me._lblLabels_20.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_20.TabIndex = 0
        Me._lblLabels_20.Text = "Address 1"
        '
        'txtAddr3
        '
        Me.txtAddr3.Location = New System.Drawing.Point(122, 20)
        Me.txtAddr3.Name = "txtAddr3"
        Me.txtAddr3.Size = New System.Drawing.Size(240, 21)
        Me.txtAddr3.TabIndex = 1
        '
        '_lblLabels_22
        '
        Me._lblLabels_22.Location = New System.Drawing.Point(8, 49)
        Me._lblLabels_22.Name = "_lblLabels_22"
        Me._lblLabels_22.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_22.TabIndex = 2
        Me._lblLabels_22.Text = "Address 2"
        '
        'txtAddr4
        '
        Me.txtAddr4.Location = New System.Drawing.Point(122, 46)
        Me.txtAddr4.Name = "txtAddr4"
        Me.txtAddr4.Size = New System.Drawing.Size(240, 21)
        Me.txtAddr4.TabIndex = 3
        '
        '_lblLabels_23
        '
        Me._lblLabels_23.Location = New System.Drawing.Point(8, 75)
        Me._lblLabels_23.Name = "_lblLabels_23"
        Me._lblLabels_23.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_23.TabIndex = 4
        Me._lblLabels_23.Text = "City"
        '
        'txtCity2
        '
        Me.txtCity2.Location = New System.Drawing.Point(122, 72)
        Me.txtCity2.Name = "txtCity2"
        Me.txtCity2.Size = New System.Drawing.Size(240, 21)
        Me.txtCity2.TabIndex = 5
        '
        '_lblLabels_24
        '
        Me._lblLabels_24.Location = New System.Drawing.Point(8, 101)
        Me._lblLabels_24.Name = "_lblLabels_24"
        Me._lblLabels_24.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_24.TabIndex = 6
        Me._lblLabels_24.Text = "State"
        '
        'txtState1
        '
        Me.txtState1.Location = New System.Drawing.Point(122, 98)
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(80, 21)
        Me.txtState1.TabIndex = 7
        '
        '_lblLabels_25
        '
        Me._lblLabels_25.Location = New System.Drawing.Point(8, 127)
        Me._lblLabels_25.Name = "_lblLabels_25"
        Me._lblLabels_25.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_25.TabIndex = 8
        Me._lblLabels_25.Text = "Zip"
        '
        'txtZip2
        '
        Me.txtZip2.Location = New System.Drawing.Point(122, 124)
        Me.txtZip2.Name = "txtZip2"
        Me.txtZip2.Size = New System.Drawing.Size(100, 21)
        Me.txtZip2.TabIndex = 9
        '
        '_lblLabels_26
        '
        Me._lblLabels_26.Location = New System.Drawing.Point(8, 153)
        Me._lblLabels_26.Name = "_lblLabels_26"
        Me._lblLabels_26.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_26.TabIndex = 10
        Me._lblLabels_26.Text = "Country"
        '
        'cboCountry2
        '
        Me.cboCountry2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry2.Location = New System.Drawing.Point(122, 150)
        Me.cboCountry2.Name = "cboCountry2"
        Me.cboCountry2.Size = New System.Drawing.Size(240, 21)
        Me.cboCountry2.TabIndex = 11
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._lblLabels_27)
        Me.Frame1.Controls.Add(Me.txtDealer)
        Me.Frame1.Controls.Add(Me._lblLabels_28)
        Me.Frame1.Controls.Add(Me.txtLastName)
        Me.Frame1.Controls.Add(Me._lblLabels_29)
        Me.Frame1.Controls.Add(Me.txtAddr5)
        Me.Frame1.Controls.Add(Me._lblLabels_30)
        Me.Frame1.Controls.Add(Me.txtAddr6)
        Me.Frame1.Controls.Add(Me._lblLabels_33)
        Me.Frame1.Controls.Add(Me.txtCity3)
        Me.Frame1.Controls.Add(Me._lblLabels_34)
        Me.Frame1.Controls.Add(Me.txtState2)
        Me.Frame1.Controls.Add(Me._lblLabels_35)
        Me.Frame1.Controls.Add(Me.txtZip3)
        Me.Frame1.Controls.Add(Me._lblLabels_36)
        Me.Frame1.Controls.Add(Me.cboCountry3)
        Me.Frame1.Controls.Add(Me._lblLabels_37)
        Me.Frame1.Controls.Add(Me.txtCountry3)
        Me.Frame1.Controls.Add(Me.txtArea3)
        Me.Frame1.Controls.Add(Me.txtPhone3)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.txtExt3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.txtCountry4)
        Me.Frame1.Controls.Add(Me.txtArea4)
        Me.Frame1.Controls.Add(Me.txtPhone4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.txtExt4)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.txtEmail2)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.txtWeb2)
        Me.Frame1.Location = New System.Drawing.Point(456, 198)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(440, 338)
        Me.Frame1.TabIndex = 4
        Me.Frame1.Text = "Dealer"
        '
        '_lblLabels_27
        '
        Me._lblLabels_27.Location = New System.Drawing.Point(8, 23)
        Me._lblLabels_27.Name = "_lblLabels_27"
        Me._lblLabels_27.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_27.TabIndex = 0
        Me._lblLabels_27.Text = "Dealer"
        '
        'txtDealer
        '
        Me.txtDealer.Location = New System.Drawing.Point(122, 20)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.Size = New System.Drawing.Size(240, 21)
        Me.txtDealer.TabIndex = 1
        '
        '_lblLabels_28
        '
        Me._lblLabels_28.Location = New System.Drawing.Point(8, 49)
        Me._lblLabels_28.Name = "_lblLabels_28"
        Me._lblLabels_28.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_28.TabIndex = 2
        Me._lblLabels_28.Text = "Contact"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(122, 46)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(240, 21)
        Me.txtLastName.TabIndex = 3
        '
        '_lblLabels_29
        '
        Me._lblLabels_29.Location = New System.Drawing.Point(8, 75)
        Me._lblLabels_29.Name = "_lblLabels_29"
        Me._lblLabels_29.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_29.TabIndex = 4
        Me._lblLabels_29.Text = "Address 1"
        '
        'txtAddr5
        '
        Me.txtAddr5.Location = New System.Drawing.Point(122, 72)
        Me.txtAddr5.Name = "txtAddr5"
        Me.txtAddr5.Size = New System.Drawing.Size(240, 21)
        Me.txtAddr5.TabIndex = 5
        '
        '_lblLabels_30
        '
        Me._lblLabels_30.Location = New System.Drawing.Point(8, 101)
        Me._lblLabels_30.Name = "_lblLabels_30"
        Me._lblLabels_30.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_30.TabIndex = 6
        Me._lblLabels_30.Text = "Address 2"
        '
        'txtAddr6
        '
        Me.txtAddr6.Location = New System.Drawing.Point(122, 98)
        Me.txtAddr6.Name = "txtAddr6"
        Me.txtAddr6.Size = New System.Drawing.Size(240, 21)
        Me.txtAddr6.TabIndex = 7
        '
        '_lblLabels_33
        '
        Me._lblLabels_33.Location = New System.Drawing.Point(8, 127)
        Me._lblLabels_33.Name = "_lblLabels_33"
        Me._lblLabels_33.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_33.TabIndex = 8
        Me._lblLabels_33.Text = "City"
        '
        'txtCity3
        '
        Me.txtCity3.Location = New System.Drawing.Point(122, 124)
        Me.txtCity3.Name = "txtCity3"
        Me.txtCity3.Size = New System.Drawing.Size(240, 21)
        Me.txtCity3.TabIndex = 9
        '
        '_lblLabels_34
        '
        Me._lblLabels_34.Location = New System.Drawing.Point(8, 153)
        Me._lblLabels_34.Name = "_lblLabels_34"
        Me._lblLabels_34.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_34.TabIndex = 10
        Me._lblLabels_34.Text = "State"
        '
        'txtState2
        '
        Me.txtState2.Location = New System.Drawing.Point(122, 150)
        Me.txtState2.Name = "txtState2"
        Me.txtState2.Size = New System.Drawing.Size(80, 21)
        Me.txtState2.TabIndex = 11
        '
        '_lblLabels_35
        '
        Me._lblLabels_35.Location = New System.Drawing.Point(8, 179)
        Me._lblLabels_35.Name = "_lblLabels_35"
        Me._lblLabels_35.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_35.TabIndex = 12
        Me._lblLabels_35.Text = "Zip"
        '
        'txtZip3
        '
        Me.txtZip3.Location = New System.Drawing.Point(122, 176)
        Me.txtZip3.Name = "txtZip3"
        Me.txtZip3.Size = New System.Drawing.Size(100, 21)
        Me.txtZip3.TabIndex = 13
        '
        '_lblLabels_36
        '
        Me._lblLabels_36.Location = New System.Drawing.Point(8, 205)
        Me._lblLabels_36.Name = "_lblLabels_36"
        Me._lblLabels_36.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_36.TabIndex = 14
        Me._lblLabels_36.Text = "Country"
        '
        'cboCountry3
        '
        Me.cboCountry3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry3.Location = New System.Drawing.Point(122, 202)
        Me.cboCountry3.Name = "cboCountry3"
        Me.cboCountry3.Size = New System.Drawing.Size(240, 21)
        Me.cboCountry3.TabIndex = 15
        '
        '_lblLabels_37
        '
        Me._lblLabels_37.Location = New System.Drawing.Point(8, 231)
        Me._lblLabels_37.Name = "_lblLabels_37"
        Me._lblLabels_37.Size = New System.Drawing.Size(110, 20)
        Me._lblLabels_37.TabIndex = 16
        Me._lblLabels_37.Text = "Phone"
        '
        'txtCountry3
        '
        Me.txtCountry3.Location = New System.Drawing.Point(122, 228)
        Me.txtCountry3.Name = "txtCountry3"
        Me.txtCountry3.Size = New System.Drawing.Size(36, 21)
        Me.txtCountry3.TabIndex = 17
        '
        'txtArea3
        '
        Me.txtArea3.Location = New System.Drawing.Point(162, 228)
        Me.txtArea3.Name = "txtArea3"
        Me.txtArea3.Size = New System.Drawing.Size(44, 21)
        Me.txtArea3.TabIndex = 18
        '
        'txtPhone3
        '
        Me.txtPhone3.Location = New System.Drawing.Point(210, 228)
        Me.txtPhone3.Name = "txtPhone3"
        Me.txtPhone3.Size = New System.Drawing.Size(100, 21)
        Me.txtPhone3.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(314, 231)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Ext"
        '
        'txtExt3
        '
        Me.txtExt3.Location = New System.Drawing.Point(348, 228)
        Me.txtExt3.Name = "txtExt3"
        Me.txtExt3.Size = New System.Drawing.Size(50, 21)
        Me.txtExt3.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 257)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Fax"
        '
        'txtCountry4
        '
        Me.txtCountry4.Location = New System.Drawing.Point(122, 254)
        Me.txtCountry4.Name = "txtCountry4"
        Me.txtCountry4.Size = New System.Drawing.Size(36, 21)
        Me.txtCountry4.TabIndex = 23
        '
        'txtArea4
        '
        Me.txtArea4.Location = New System.Drawing.Point(162, 254)
        Me.txtArea4.Name = "txtArea4"
        Me.txtArea4.Size = New System.Drawing.Size(44, 21)
        Me.txtArea4.TabIndex = 24
        '
        'txtPhone4
        '
        Me.txtPhone4.Location = New System.Drawing.Point(210, 254)
        Me.txtPhone4.Name = "txtPhone4"
        Me.txtPhone4.Size = New System.Drawing.Size(100, 21)
        Me.txtPhone4.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(314, 257)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 20)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Ext"
        '
        'txtExt4
        '
        Me.txtExt4.Location = New System.Drawing.Point(348, 254)
        Me.txtExt4.Name = "txtExt4"
        Me.txtExt4.Size = New System.Drawing.Size(50, 21)
        Me.txtExt4.TabIndex = 27
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Email"
        '
        'txtEmail2
        '
        Me.txtEmail2.Location = New System.Drawing.Point(122, 280)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Size = New System.Drawing.Size(240, 21)
        Me.txtEmail2.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 309)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Web"
        '
        'txtWeb2
        '
        Me.txtWeb2.Location = New System.Drawing.Point(122, 306)
        Me.txtWeb2.Name = "txtWeb2"
        Me.txtWeb2.Size = New System.Drawing.Size(240, 21)
        Me.txtWeb2.TabIndex = 31
        '
        'frmSetProGen
        '
        Me.ClientSize = New System.Drawing.Size(924, 640)
        Me.Controls.Add(Me._Frame3_0)
        Me.Controls.Add(Me.grpProduct)
        Me.Controls.Add(Me.grpPhoneFormat)
        Me.Controls.Add(Me._Frame3_1)
        Me.Controls.Add(Me.Frame1)
        Me.AutoScroll = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Text = "Property General"
        Me.Name = "frmSetProGen"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me._Frame3_1.ResumeLayout(False)
        Me._Frame3_1.PerformLayout()
        Me.grpPhoneFormat.ResumeLayout(False)
        Me.grpPhoneFormat.PerformLayout()
        Me.grpProduct.ResumeLayout(False)
        Me.grpProduct.PerformLayout()
        Me._Frame3_0.ResumeLayout(False)
        Me._Frame3_0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
