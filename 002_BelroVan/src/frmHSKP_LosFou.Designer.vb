<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSKP_LosFou
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_LosFou))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dtFiledBy = New System.Windows.Forms.DateTimePicker()
        Me.cboClaimedBy = New System.Windows.Forms.ComboBox()
        Me.cboFiledBy = New System.Windows.Forms.ComboBox()
        Me.cboFoundBy = New System.Windows.Forms.ComboBox()
        Me.dtClaimedBy = New System.Windows.Forms.DateTimePicker()
        Me.dtFoundBy = New System.Windows.Forms.DateTimePicker()
        Me.txtGenDes = New System.Windows.Forms.TextBox()
        Me.txtKeyItem4 = New System.Windows.Forms.TextBox()
        Me.txtKeyItem3 = New System.Windows.Forms.TextBox()
        Me.txtkeyItem2 = New System.Windows.Forms.TextBox()
        Me.txtKeyItem1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pbSearch = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtFaxExt = New System.Windows.Forms.TextBox()
        Me.txtPhoneExt = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.rbNo = New System.Windows.Forms.RadioButton()
        Me.rbYes = New System.Windows.Forms.RadioButton()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtFxAreCode = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtPhoAreCode = New System.Windows.Forms.TextBox()
        Me.txtPhoCntryCode = New System.Windows.Forms.TextBox()
        Me.txtStaOrCntry = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.txtLotNum = New System.Windows.Forms.TextBox()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlModify = New System.Windows.Forms.Panel()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.btnClaim = New System.Windows.Forms.PictureBox()
        Me.btnSave = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.pnlModify.SuspendLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClaim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.pnlModify)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "LOST AND FOUND"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtFiledBy)
        Me.GroupBox3.Controls.Add(Me.cboClaimedBy)
        Me.GroupBox3.Controls.Add(Me.cboFiledBy)
        Me.GroupBox3.Controls.Add(Me.cboFoundBy)
        Me.GroupBox3.Controls.Add(Me.dtClaimedBy)
        Me.GroupBox3.Controls.Add(Me.dtFoundBy)
        Me.GroupBox3.Controls.Add(Me.txtGenDes)
        Me.GroupBox3.Controls.Add(Me.txtKeyItem4)
        Me.GroupBox3.Controls.Add(Me.txtKeyItem3)
        Me.GroupBox3.Controls.Add(Me.txtkeyItem2)
        Me.GroupBox3.Controls.Add(Me.txtKeyItem1)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.lblDateTime)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.pbSearch)
        Me.GroupBox3.Location = New System.Drawing.Point(368, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(528, 472)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'dtFiledBy
        '
        Me.dtFiledBy.CustomFormat = ""
        Me.dtFiledBy.Enabled = False
        Me.dtFiledBy.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFiledBy.Location = New System.Drawing.Point(352, 372)
        Me.dtFiledBy.Name = "dtFiledBy"
        Me.dtFiledBy.Size = New System.Drawing.Size(160, 22)
        Me.dtFiledBy.TabIndex = 20
        Me.dtFiledBy.Visible = False
        '
        'cboClaimedBy
        '
        Me.cboClaimedBy.Enabled = False
        Me.cboClaimedBy.Location = New System.Drawing.Point(168, 425)
        Me.cboClaimedBy.Name = "cboClaimedBy"
        Me.cboClaimedBy.Size = New System.Drawing.Size(168, 22)
        Me.cboClaimedBy.TabIndex = 19
        '
        'cboFiledBy
        '
        Me.cboFiledBy.Enabled = False
        Me.cboFiledBy.Location = New System.Drawing.Point(168, 373)
        Me.cboFiledBy.Name = "cboFiledBy"
        Me.cboFiledBy.Size = New System.Drawing.Size(168, 22)
        Me.cboFiledBy.TabIndex = 18
        '
        'cboFoundBy
        '
        Me.cboFoundBy.Location = New System.Drawing.Point(168, 321)
        Me.cboFoundBy.Name = "cboFoundBy"
        Me.cboFoundBy.Size = New System.Drawing.Size(168, 22)
        Me.cboFoundBy.TabIndex = 17
        '
        'dtClaimedBy
        '
        Me.dtClaimedBy.CustomFormat = ""
        Me.dtClaimedBy.Enabled = False
        Me.dtClaimedBy.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtClaimedBy.Location = New System.Drawing.Point(352, 424)
        Me.dtClaimedBy.Name = "dtClaimedBy"
        Me.dtClaimedBy.Size = New System.Drawing.Size(160, 22)
        Me.dtClaimedBy.TabIndex = 16
        Me.dtClaimedBy.Visible = False
        '
        'dtFoundBy
        '
        Me.dtFoundBy.CustomFormat = ""
        Me.dtFoundBy.Enabled = False
        Me.dtFoundBy.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFoundBy.Location = New System.Drawing.Point(352, 320)
        Me.dtFoundBy.Name = "dtFoundBy"
        Me.dtFoundBy.Size = New System.Drawing.Size(160, 22)
        Me.dtFoundBy.TabIndex = 10
        Me.dtFoundBy.Visible = False
        '
        'txtGenDes
        '
        Me.txtGenDes.Location = New System.Drawing.Point(16, 184)
        Me.txtGenDes.MaxLength = 150
        Me.txtGenDes.Multiline = True
        Me.txtGenDes.Name = "txtGenDes"
        Me.txtGenDes.Size = New System.Drawing.Size(496, 88)
        Me.txtGenDes.TabIndex = 6
        '
        'txtKeyItem4
        '
        Me.txtKeyItem4.Location = New System.Drawing.Point(16, 114)
        Me.txtKeyItem4.MaxLength = 30
        Me.txtKeyItem4.Name = "txtKeyItem4"
        Me.txtKeyItem4.Size = New System.Drawing.Size(496, 22)
        Me.txtKeyItem4.TabIndex = 4
        '
        'txtKeyItem3
        '
        Me.txtKeyItem3.Location = New System.Drawing.Point(16, 92)
        Me.txtKeyItem3.MaxLength = 30
        Me.txtKeyItem3.Name = "txtKeyItem3"
        Me.txtKeyItem3.Size = New System.Drawing.Size(496, 22)
        Me.txtKeyItem3.TabIndex = 3
        '
        'txtkeyItem2
        '
        Me.txtkeyItem2.Location = New System.Drawing.Point(16, 70)
        Me.txtkeyItem2.MaxLength = 30
        Me.txtkeyItem2.Name = "txtkeyItem2"
        Me.txtkeyItem2.Size = New System.Drawing.Size(496, 22)
        Me.txtkeyItem2.TabIndex = 2
        '
        'txtKeyItem1
        '
        Me.txtKeyItem1.Location = New System.Drawing.Point(16, 48)
        Me.txtKeyItem1.MaxLength = 30
        Me.txtKeyItem1.Name = "txtKeyItem1"
        Me.txtKeyItem1.Size = New System.Drawing.Size(496, 22)
        Me.txtKeyItem1.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(10, 412)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(152, 46)
        Me.Label19.TabIndex = 14
        Me.Label19.Text = "CLAIMED BY"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 362)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(152, 46)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "REPORT FILED BY"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 310)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(152, 46)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "ITEM FOUND BY"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDateTime
        '
        Me.lblDateTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDateTime.Location = New System.Drawing.Point(352, 288)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(160, 23)
        Me.lblDateTime.TabIndex = 7
        Me.lblDateTime.Text = "DATE  AND  TIME"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(488, 24)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "GENERAL DESCRIPTION"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(384, 24)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "KEY ITEMS"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbSearch
        '
        Me.pbSearch.BackColor = System.Drawing.Color.Transparent
        Me.pbSearch.Enabled = False
        Me.pbSearch.Image = CType(resources.GetObject("pbSearch.Image"), System.Drawing.Image)
        Me.pbSearch.Location = New System.Drawing.Point(456, 16)
        Me.pbSearch.Name = "pbSearch"
        Me.pbSearch.Size = New System.Drawing.Size(64, 24)
        Me.pbSearch.TabIndex = 5
        Me.pbSearch.TabStop = False
        Me.pbSearch.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFaxExt)
        Me.GroupBox2.Controls.Add(Me.txtPhoneExt)
        Me.GroupBox2.Controls.Add(Me.txtLName)
        Me.GroupBox2.Controls.Add(Me.rbNo)
        Me.GroupBox2.Controls.Add(Me.rbYes)
        Me.GroupBox2.Controls.Add(Me.cboRoom)
        Me.GroupBox2.Controls.Add(Me.txtEmail)
        Me.GroupBox2.Controls.Add(Me.txtFax)
        Me.GroupBox2.Controls.Add(Me.txtFxAreCode)
        Me.GroupBox2.Controls.Add(Me.txtPhone)
        Me.GroupBox2.Controls.Add(Me.txtPhoAreCode)
        Me.GroupBox2.Controls.Add(Me.txtPhoCntryCode)
        Me.GroupBox2.Controls.Add(Me.txtStaOrCntry)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtZip)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.txtAdd2)
        Me.GroupBox2.Controls.Add(Me.txtAdd1)
        Me.GroupBox2.Controls.Add(Me.txtFName)
        Me.GroupBox2.Controls.Add(Me.txtLotNum)
        Me.GroupBox2.Controls.Add(Me.txtLocation)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(344, 472)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'txtFaxExt
        '
        Me.txtFaxExt.Location = New System.Drawing.Point(306, 394)
        Me.txtFaxExt.MaxLength = 5
        Me.txtFaxExt.Name = "txtFaxExt"
        Me.txtFaxExt.Size = New System.Drawing.Size(32, 22)
        Me.txtFaxExt.TabIndex = 30
        '
        'txtPhoneExt
        '
        Me.txtPhoneExt.Location = New System.Drawing.Point(306, 354)
        Me.txtPhoneExt.MaxLength = 5
        Me.txtPhoneExt.Name = "txtPhoneExt"
        Me.txtPhoneExt.Size = New System.Drawing.Size(32, 22)
        Me.txtPhoneExt.TabIndex = 26
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(114, 170)
        Me.txtLName.MaxLength = 20
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(112, 22)
        Me.txtLName.TabIndex = 10
        '
        'rbNo
        '
        Me.rbNo.Location = New System.Drawing.Point(197, 21)
        Me.rbNo.Name = "rbNo"
        Me.rbNo.Size = New System.Drawing.Size(83, 24)
        Me.rbNo.TabIndex = 2
        Me.rbNo.Text = "NO"
        '
        'rbYes
        '
        Me.rbYes.Location = New System.Drawing.Point(114, 21)
        Me.rbYes.Name = "rbYes"
        Me.rbYes.Size = New System.Drawing.Size(83, 24)
        Me.rbYes.TabIndex = 1
        Me.rbYes.Text = "YES"
        '
        'cboRoom
        '
        Me.cboRoom.Location = New System.Drawing.Point(114, 96)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(96, 22)
        Me.cboRoom.TabIndex = 6
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(114, 426)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(224, 22)
        Me.txtEmail.TabIndex = 32
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(194, 394)
        Me.txtFax.MaxLength = 8
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(104, 22)
        Me.txtFax.TabIndex = 29
        '
        'txtFxAreCode
        '
        Me.txtFxAreCode.Location = New System.Drawing.Point(154, 394)
        Me.txtFxAreCode.MaxLength = 4
        Me.txtFxAreCode.Name = "txtFxAreCode"
        Me.txtFxAreCode.Size = New System.Drawing.Size(32, 22)
        Me.txtFxAreCode.TabIndex = 28
        Me.txtFxAreCode.Visible = False
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(194, 354)
        Me.txtPhone.MaxLength = 8
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(104, 22)
        Me.txtPhone.TabIndex = 25
        '
        'txtPhoAreCode
        '
        Me.txtPhoAreCode.Location = New System.Drawing.Point(154, 354)
        Me.txtPhoAreCode.MaxLength = 4
        Me.txtPhoAreCode.Name = "txtPhoAreCode"
        Me.txtPhoAreCode.Size = New System.Drawing.Size(32, 22)
        Me.txtPhoAreCode.TabIndex = 24
        '
        'txtPhoCntryCode
        '
        Me.txtPhoCntryCode.Location = New System.Drawing.Point(114, 354)
        Me.txtPhoCntryCode.MaxLength = 3
        Me.txtPhoCntryCode.Name = "txtPhoCntryCode"
        Me.txtPhoCntryCode.Size = New System.Drawing.Size(32, 22)
        Me.txtPhoCntryCode.TabIndex = 23
        '
        'txtStaOrCntry
        '
        Me.txtStaOrCntry.Location = New System.Drawing.Point(114, 314)
        Me.txtStaOrCntry.MaxLength = 30
        Me.txtStaOrCntry.Name = "txtStaOrCntry"
        Me.txtStaOrCntry.Size = New System.Drawing.Size(208, 22)
        Me.txtStaOrCntry.TabIndex = 21
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(218, 281)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 22)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "ZIP"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(250, 281)
        Me.txtZip.MaxLength = 7
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(72, 22)
        Me.txtZip.TabIndex = 19
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(114, 281)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(104, 22)
        Me.txtCity.TabIndex = 17
        '
        'txtAdd2
        '
        Me.txtAdd2.Location = New System.Drawing.Point(114, 244)
        Me.txtAdd2.MaxLength = 30
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(208, 22)
        Me.txtAdd2.TabIndex = 15
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(114, 207)
        Me.txtAdd1.MaxLength = 30
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(208, 22)
        Me.txtAdd1.TabIndex = 13
        '
        'txtFName
        '
        Me.txtFName.Location = New System.Drawing.Point(242, 170)
        Me.txtFName.MaxLength = 15
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(80, 22)
        Me.txtFName.TabIndex = 11
        '
        'txtLotNum
        '
        Me.txtLotNum.Enabled = False
        Me.txtLotNum.Location = New System.Drawing.Point(114, 133)
        Me.txtLotNum.MaxLength = 9
        Me.txtLotNum.Name = "txtLotNum"
        Me.txtLotNum.Size = New System.Drawing.Size(96, 22)
        Me.txtLotNum.TabIndex = 8
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(114, 58)
        Me.txtLocation.MaxLength = 30
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(224, 22)
        Me.txtLocation.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 424)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 30)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "EMAIL"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 384)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 30)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "FAX #"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 352)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 30)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "PHONE #"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 312)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 30)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "STATE OR COUNTRY"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 275)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 30)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "CITY"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 238)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 30)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "ADDRESS 2"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 30)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "ADDRESS 1"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 30)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "LAST, FIRST"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 30)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "LOT #"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 30)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ROOM #"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 30)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "LOCATION"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PUBLIC AREA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlModify
        '
        Me.pnlModify.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.pnlModify.Controls.Add(Me.btnPrint)
        Me.pnlModify.Controls.Add(Me.btnClaim)
        Me.pnlModify.Controls.Add(Me.btnSave)
        Me.pnlModify.Controls.Add(Me.btnCancel)
        Me.pnlModify.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlModify.Location = New System.Drawing.Point(117, 512)
        Me.pnlModify.Name = "pnlModify"
        Me.pnlModify.Size = New System.Drawing.Size(680, 72)
        Me.pnlModify.TabIndex = 3
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(237, 16)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 137
        Me.btnPrint.TabStop = False
        '
        'btnClaim
        '
        Me.btnClaim.BackColor = System.Drawing.Color.Transparent
        Me.btnClaim.Enabled = False
        Me.btnClaim.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClaim.Image = CType(resources.GetObject("btnClaim.Image"), System.Drawing.Image)
        Me.btnClaim.Location = New System.Drawing.Point(346, 16)
        Me.btnClaim.Name = "btnClaim"
        Me.btnClaim.Size = New System.Drawing.Size(93, 46)
        Me.btnClaim.TabIndex = 5
        Me.btnClaim.TabStop = False
        Me.btnClaim.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(128, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 46)
        Me.btnSave.TabIndex = 4
        Me.btnSave.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(455, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 46)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.TabStop = False
        '
        'frmHSKP_LosFou
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 650)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHSKP_LosFou"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pbSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlModify.ResumeLayout(False)
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClaim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtStaOrCntry As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLotNum As System.Windows.Forms.TextBox
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtKeyItem4 As System.Windows.Forms.TextBox
    Friend WithEvents txtKeyItem3 As System.Windows.Forms.TextBox
    Friend WithEvents txtkeyItem2 As System.Windows.Forms.TextBox
    Friend WithEvents txtKeyItem1 As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFxAreCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoAreCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoCntryCode As System.Windows.Forms.TextBox
    Friend WithEvents rbNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbYes As System.Windows.Forms.RadioButton
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents txtGenDes As System.Windows.Forms.TextBox
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents dtFoundBy As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtClaimedBy As System.Windows.Forms.DateTimePicker
    Friend WithEvents pbSearch As System.Windows.Forms.PictureBox
    Friend WithEvents txtPhoneExt As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxExt As System.Windows.Forms.TextBox
    Friend WithEvents cboFoundBy As System.Windows.Forms.ComboBox
    Friend WithEvents cboFiledBy As System.Windows.Forms.ComboBox
    Friend WithEvents cboClaimedBy As System.Windows.Forms.ComboBox
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents btnClaim As System.Windows.Forms.PictureBox
    Friend WithEvents btnSave As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pnlModify As System.Windows.Forms.Panel
    Friend WithEvents dtFiledBy As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
End Class
