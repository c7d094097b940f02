<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResBookWiz
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResBookWiz))
        Me.grpAddress = New System.Windows.Forms.GroupBox()
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.txtAddr2 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtAddr1 = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnScanID = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGuestID = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cboReason = New System.Windows.Forms.ComboBox()
        Me.cboMarket = New System.Windows.Forms.ComboBox()
        Me.cboReferral = New System.Windows.Forms.ComboBox()
        Me.chkWalkIn = New System.Windows.Forms.CheckBox()
        Me.lblRoomNumber = New System.Windows.Forms.Label()
        Me.cboRoomCheckedIn = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cboPmtMethod = New System.Windows.Forms.ComboBox()
        Me.grpMarketPayment = New System.Windows.Forms.GroupBox()
        Me.txtArrival = New System.Windows.Forms.TextBox()
        Me.txtDeparture = New System.Windows.Forms.TextBox()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.lblGuestName = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboDCodeWk = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnBookRes = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpAddress.SuspendLayout()
        Me.grpMarketPayment.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAddress
        '
        Me.grpAddress.Controls.Add(Me.cboPhoneType1)
        Me.grpAddress.Controls.Add(Me.Label34)
        Me.grpAddress.Controls.Add(Me.txtState)
        Me.grpAddress.Controls.Add(Me.cboCountry)
        Me.grpAddress.Controls.Add(Me.txtCity)
        Me.grpAddress.Controls.Add(Me.txtAreaCode)
        Me.grpAddress.Controls.Add(Me.txtCountryCode)
        Me.grpAddress.Controls.Add(Me.txtEmail)
        Me.grpAddress.Controls.Add(Me.txtTelephone)
        Me.grpAddress.Controls.Add(Me.txtZip)
        Me.grpAddress.Controls.Add(Me.txtAddr2)
        Me.grpAddress.Controls.Add(Me.Label24)
        Me.grpAddress.Controls.Add(Me.Label25)
        Me.grpAddress.Controls.Add(Me.Label26)
        Me.grpAddress.Controls.Add(Me.Label27)
        Me.grpAddress.Controls.Add(Me.Label29)
        Me.grpAddress.Controls.Add(Me.Label30)
        Me.grpAddress.Controls.Add(Me.txtAddr1)
        Me.grpAddress.Controls.Add(Me.txtLName)
        Me.grpAddress.Controls.Add(Me.txtFName)
        Me.grpAddress.Controls.Add(Me.Label3)
        Me.grpAddress.Controls.Add(Me.btnScanID)
        Me.grpAddress.Controls.Add(Me.Label2)
        Me.grpAddress.Controls.Add(Me.Label1)
        Me.grpAddress.Controls.Add(Me.txtGuestID)
        Me.grpAddress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpAddress.Location = New System.Drawing.Point(69, 115)
        Me.grpAddress.Name = "grpAddress"
        Me.grpAddress.Size = New System.Drawing.Size(730, 274)
        Me.grpAddress.TabIndex = 100
        Me.grpAddress.TabStop = False
        Me.grpAddress.Visible = False
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(385, 202)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(88, 22)
        Me.cboPhoneType1.TabIndex = 123
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'Label34
        '
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(541, 151)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(31, 20)
        Me.Label34.TabIndex = 115
        Me.Label34.Text = "Zip"
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(479, 149)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(56, 21)
        Me.txtState.TabIndex = 120
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.ItemHeight = 14
        Me.cboCountry.Location = New System.Drawing.Point(479, 174)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(176, 22)
        Me.cboCountry.TabIndex = 122
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCity.Location = New System.Drawing.Point(479, 122)
        Me.txtCity.MaxLength = 40
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(176, 21)
        Me.txtCity.TabIndex = 118
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAreaCode.Location = New System.Drawing.Point(516, 202)
        Me.txtAreaCode.MaxLength = 4
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(34, 21)
        Me.txtAreaCode.TabIndex = 125
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCountryCode.Location = New System.Drawing.Point(479, 202)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(36, 21)
        Me.txtCountryCode.TabIndex = 124
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEmail.Location = New System.Drawing.Point(158, 149)
        Me.txtEmail.MaxLength = 80
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(176, 21)
        Me.txtEmail.TabIndex = 109
        '
        'txtTelephone
        '
        Me.txtTelephone.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtTelephone.Location = New System.Drawing.Point(551, 202)
        Me.txtTelephone.MaxLength = 9
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(104, 21)
        Me.txtTelephone.TabIndex = 126
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtZip.Location = New System.Drawing.Point(576, 149)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(79, 21)
        Me.txtZip.TabIndex = 116
        '
        'txtAddr2
        '
        Me.txtAddr2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAddr2.Location = New System.Drawing.Point(479, 94)
        Me.txtAddr2.MaxLength = 40
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(176, 21)
        Me.txtAddr2.TabIndex = 114
        '
        'Label24
        '
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(17, 151)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 20)
        Me.Label24.TabIndex = 108
        Me.Label24.Text = "Email Address"
        '
        'Label25
        '
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(388, 124)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(85, 20)
        Me.Label25.TabIndex = 117
        Me.Label25.Text = "City"
        '
        'Label26
        '
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(388, 151)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 20)
        Me.Label26.TabIndex = 119
        Me.Label26.Text = "State/Prov"
        '
        'Label27
        '
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(388, 177)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 20)
        Me.Label27.TabIndex = 121
        Me.Label27.Text = "Country"
        '
        'Label29
        '
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(388, 70)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 20)
        Me.Label29.TabIndex = 110
        Me.Label29.Text = "Address1"
        '
        'Label30
        '
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(388, 96)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(85, 20)
        Me.Label30.TabIndex = 113
        Me.Label30.Text = "Address2"
        '
        'txtAddr1
        '
        Me.txtAddr1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtAddr1.Location = New System.Drawing.Point(479, 68)
        Me.txtAddr1.MaxLength = 40
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(176, 21)
        Me.txtAddr1.TabIndex = 111
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLName.Location = New System.Drawing.Point(158, 93)
        Me.txtLName.MaxLength = 30
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(176, 22)
        Me.txtLName.TabIndex = 105
        '
        'txtFName
        '
        Me.txtFName.AcceptsReturn = True
        Me.txtFName.AcceptsTab = True
        Me.txtFName.Location = New System.Drawing.Point(158, 121)
        Me.txtFName.MaxLength = 30
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(176, 22)
        Me.txtFName.TabIndex = 107
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(17, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 20)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "First Name"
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
        Me.btnScanID.Location = New System.Drawing.Point(97, 93)
        Me.btnScanID.Name = "btnScanID"
        Me.btnScanID.Size = New System.Drawing.Size(55, 20)
        Me.btnScanID.TabIndex = 104
        Me.btnScanID.TabStop = False
        Me.btnScanID.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(17, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 20)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Last Name"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(17, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 20)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "GuestID#/Phone#"
        '
        'txtGuestID
        '
        Me.txtGuestID.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtGuestID.Location = New System.Drawing.Point(158, 68)
        Me.txtGuestID.Name = "txtGuestID"
        Me.txtGuestID.Size = New System.Drawing.Size(176, 21)
        Me.txtGuestID.TabIndex = 102
        '
        'Label43
        '
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(17, 93)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(124, 20)
        Me.Label43.TabIndex = 201
        Me.Label43.Text = "Market Segment"
        '
        'Label42
        '
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(19, 122)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(124, 20)
        Me.Label42.TabIndex = 203
        Me.Label42.Text = "Referral Method"
        '
        'Label37
        '
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(19, 152)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(124, 20)
        Me.Label37.TabIndex = 205
        Me.Label37.Text = "Reason for Stay"
        '
        'cboReason
        '
        Me.cboReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReason.ItemHeight = 14
        Me.cboReason.Location = New System.Drawing.Point(158, 149)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(162, 22)
        Me.cboReason.TabIndex = 206
        Me.cboReason.Tag = "SalesReasonForStay"
        '
        'cboMarket
        '
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.ItemHeight = 14
        Me.cboMarket.Location = New System.Drawing.Point(158, 90)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(162, 22)
        Me.cboMarket.TabIndex = 202
        Me.cboMarket.Tag = "SalesMarketSegment"
        '
        'cboReferral
        '
        Me.cboReferral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReferral.ItemHeight = 14
        Me.cboReferral.Location = New System.Drawing.Point(158, 119)
        Me.cboReferral.Name = "cboReferral"
        Me.cboReferral.Size = New System.Drawing.Size(162, 22)
        Me.cboReferral.TabIndex = 204
        Me.cboReferral.Tag = "SalesReferralCode"
        '
        'chkWalkIn
        '
        Me.chkWalkIn.Location = New System.Drawing.Point(586, 119)
        Me.chkWalkIn.Name = "chkWalkIn"
        Me.chkWalkIn.Size = New System.Drawing.Size(83, 22)
        Me.chkWalkIn.TabIndex = 211
        Me.chkWalkIn.Text = "Walk-In"
        '
        'lblRoomNumber
        '
        Me.lblRoomNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRoomNumber.Location = New System.Drawing.Point(386, 122)
        Me.lblRoomNumber.Name = "lblRoomNumber"
        Me.lblRoomNumber.Size = New System.Drawing.Size(72, 20)
        Me.lblRoomNumber.TabIndex = 209
        Me.lblRoomNumber.Text = "Room #"
        '
        'cboRoomCheckedIn
        '
        Me.cboRoomCheckedIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoomCheckedIn.ItemHeight = 14
        Me.cboRoomCheckedIn.Location = New System.Drawing.Point(466, 119)
        Me.cboRoomCheckedIn.Name = "cboRoomCheckedIn"
        Me.cboRoomCheckedIn.Size = New System.Drawing.Size(104, 22)
        Me.cboRoomCheckedIn.TabIndex = 210
        Me.cboRoomCheckedIn.Tag = "RoomTypeConfig"
        '
        'Label32
        '
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(323, 90)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(136, 20)
        Me.Label32.TabIndex = 207
        Me.Label32.Text = "Method of Payment"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPmtMethod
        '
        Me.cboPmtMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPmtMethod.ItemHeight = 14
        Me.cboPmtMethod.Location = New System.Drawing.Point(465, 90)
        Me.cboPmtMethod.Name = "cboPmtMethod"
        Me.cboPmtMethod.Size = New System.Drawing.Size(136, 22)
        Me.cboPmtMethod.TabIndex = 208
        Me.cboPmtMethod.Tag = ""
        '
        'grpMarketPayment
        '
        Me.grpMarketPayment.Controls.Add(Me.cboPmtMethod)
        Me.grpMarketPayment.Controls.Add(Me.Label32)
        Me.grpMarketPayment.Controls.Add(Me.cboRoomCheckedIn)
        Me.grpMarketPayment.Controls.Add(Me.lblRoomNumber)
        Me.grpMarketPayment.Controls.Add(Me.chkWalkIn)
        Me.grpMarketPayment.Controls.Add(Me.cboReferral)
        Me.grpMarketPayment.Controls.Add(Me.cboMarket)
        Me.grpMarketPayment.Controls.Add(Me.cboReason)
        Me.grpMarketPayment.Controls.Add(Me.Label37)
        Me.grpMarketPayment.Controls.Add(Me.Label42)
        Me.grpMarketPayment.Controls.Add(Me.Label43)
        Me.grpMarketPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMarketPayment.Location = New System.Drawing.Point(253, 77)
        Me.grpMarketPayment.Name = "grpMarketPayment"
        Me.grpMarketPayment.Size = New System.Drawing.Size(730, 274)
        Me.grpMarketPayment.TabIndex = 200
        Me.grpMarketPayment.TabStop = False
        Me.grpMarketPayment.Visible = False
        '
        'txtArrival
        '
        Me.txtArrival.BackColor = System.Drawing.SystemColors.Window
        Me.txtArrival.Location = New System.Drawing.Point(399, 49)
        Me.txtArrival.MaxLength = 10
        Me.txtArrival.Name = "txtArrival"
        Me.txtArrival.ReadOnly = True
        Me.txtArrival.Size = New System.Drawing.Size(80, 22)
        Me.txtArrival.TabIndex = 3
        Me.txtArrival.TabStop = False
        '
        'txtDeparture
        '
        Me.txtDeparture.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeparture.Location = New System.Drawing.Point(487, 49)
        Me.txtDeparture.MaxLength = 10
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.ReadOnly = True
        Me.txtDeparture.Size = New System.Drawing.Size(80, 22)
        Me.txtDeparture.TabIndex = 5
        Me.txtDeparture.TabStop = False
        '
        'cboRoomType
        '
        Me.cboRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoomType.ItemHeight = 14
        Me.cboRoomType.Location = New System.Drawing.Point(586, 49)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(104, 22)
        Me.cboRoomType.TabIndex = 7
        Me.cboRoomType.TabStop = False
        Me.cboRoomType.Tag = "RoomTypeConfig"
        '
        'lblGuestName
        '
        Me.lblGuestName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGuestName.Location = New System.Drawing.Point(89, 52)
        Me.lblGuestName.Name = "lblGuestName"
        Me.lblGuestName.Size = New System.Drawing.Size(304, 20)
        Me.lblGuestName.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(484, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Departure"
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(583, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 20)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Room Type"
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(396, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Arrival"
        '
        'Label19
        '
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(704, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(104, 20)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Discount Code"
        '
        'cboDCodeWk
        '
        Me.cboDCodeWk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDCodeWk.ItemHeight = 14
        Me.cboDCodeWk.Location = New System.Drawing.Point(707, 49)
        Me.cboDCodeWk.Name = "cboDCodeWk"
        Me.cboDCodeWk.Size = New System.Drawing.Size(92, 22)
        Me.cboDCodeWk.TabIndex = 9
        Me.cboDCodeWk.TabStop = False
        Me.cboDCodeWk.Tag = "DiscountCode"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(12, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(244, 37)
        Me.Label6.TabIndex = 305
        Me.Label6.Text = "Book Res"
        '
        'btnBookRes
        '
        Me.btnBookRes.BackColor = System.Drawing.Color.Transparent
        Me.btnBookRes.BackgroundImage = CType(resources.GetObject("btnBookRes.BackgroundImage"), System.Drawing.Image)
        Me.btnBookRes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBookRes.FlatAppearance.BorderSize = 0
        Me.btnBookRes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBookRes.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBookRes.ForeColor = System.Drawing.Color.White
        Me.btnBookRes.Location = New System.Drawing.Point(760, 464)
        Me.btnBookRes.Name = "btnBookRes"
        Me.btnBookRes.Size = New System.Drawing.Size(88, 52)
        Me.btnBookRes.TabIndex = 308
        Me.btnBookRes.Text = "Book Res"
        Me.btnBookRes.UseVisualStyleBackColor = False
        Me.btnBookRes.Visible = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNext.FlatAppearance.BorderSize = 0
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(760, 464)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(88, 52)
        Me.btnNext.TabIndex = 309
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = False
        Me.btnNext.Visible = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.BackgroundImage = CType(resources.GetObject("btnBack.BackgroundImage"), System.Drawing.Image)
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBack.FlatAppearance.BorderSize = 0
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(657, 464)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(88, 52)
        Me.btnBack.TabIndex = 310
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = False
        Me.btnBack.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(12, 464)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 52)
        Me.btnCancel.TabIndex = 311
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'frmFroResBookWiz
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(860, 528)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBookRes)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.grpMarketPayment)
        Me.Controls.Add(Me.grpAddress)
        Me.Controls.Add(Me.lblGuestName)
        Me.Controls.Add(Me.txtDeparture)
        Me.Controls.Add(Me.txtArrival)
        Me.Controls.Add(Me.cboRoomType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboDCodeWk)
        Me.Controls.Add(Me.Label19)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResBookWiz"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpAddress.ResumeLayout(False)
        Me.grpAddress.PerformLayout()
        Me.grpMarketPayment.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAddress As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnScanID As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGuestID As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral As System.Windows.Forms.ComboBox
    Friend WithEvents chkWalkIn As System.Windows.Forms.CheckBox
    Friend WithEvents lblRoomNumber As System.Windows.Forms.Label
    Friend WithEvents cboRoomCheckedIn As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cboPmtMethod As System.Windows.Forms.ComboBox
    Friend WithEvents grpMarketPayment As System.Windows.Forms.GroupBox
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents lblGuestName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboDCodeWk As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnBookRes As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
