Partial Class frmAccCL_Home
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCL_Home))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnModify = New System.Windows.Forms.PictureBox()
        Me.cboCountry_CoAdd = New System.Windows.Forms.ComboBox()
        Me.txtZip_ComAdd = New System.Windows.Forms.TextBox()
        Me.txtCity_ComAdd = New System.Windows.Forms.TextBox()
        Me.txtAdd2_ComAdd = New System.Windows.Forms.TextBox()
        Me.txtAdd1_ComAdd = New System.Windows.Forms.TextBox()
        Me.cboAcc_MemCode = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboAcc_ComName = New System.Windows.Forms.ComboBox()
        Me.cboAccNum = New System.Windows.Forms.ComboBox()
        Me.txtAcc_ComName = New System.Windows.Forms.TextBox()
        Me.txtAccNum = New System.Windows.Forms.TextBox()
        Me.btnAddNew = New System.Windows.Forms.PictureBox()
        Me.btnDelete = New System.Windows.Forms.PictureBox()
        Me.btnModDet = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me.cboCountry_BilAdd = New System.Windows.Forms.ComboBox()
        Me.txtAdd2_BilAdd = New System.Windows.Forms.TextBox()
        Me.txtZip_BilAdd = New System.Windows.Forms.TextBox()
        Me.txtCity_BilAdd = New System.Windows.Forms.TextBox()
        Me.txtAdd1_BilAdd = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkSplitPayment = New System.Windows.Forms.CheckBox()
        Me.cboxEndMonth = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtCreLim_CreInf = New System.Windows.Forms.TextBox()
        Me.txtDiscount_CreInf = New System.Windows.Forms.TextBox()
        Me.txtDays_CreInf = New System.Windows.Forms.TextBox()
        Me.cboAcc_Terms = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtEmail_ConInf = New System.Windows.Forms.TextBox()
        Me.txtFaxExt_ConInf = New System.Windows.Forms.TextBox()
        Me.txtFax_ConInf = New System.Windows.Forms.TextBox()
        Me.txtFaxArea_ConInf = New System.Windows.Forms.TextBox()
        Me.txtFaxCountry_ConInf = New System.Windows.Forms.TextBox()
        Me.txtPhoExt_ConInf = New System.Windows.Forms.TextBox()
        Me.txtTel_ConInf = New System.Windows.Forms.TextBox()
        Me.txtArea_ConInf = New System.Windows.Forms.TextBox()
        Me.txtCountry_ConInf = New System.Windows.Forms.TextBox()
        Me.txtLName_ConInf = New System.Windows.Forms.TextBox()
        Me.txtFName_ConInf = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox()
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnInvoiceComm = New System.Windows.Forms.Button()
        Me.btnDigitalInvoice = New System.Windows.Forms.Button()
        Me.cboDocType = New System.Windows.Forms.ComboBox()
        Me.lblDocType = New System.Windows.Forms.Label()
        Me.txtVATNumber = New System.Windows.Forms.TextBox()
        Me.lblVATNumber = New System.Windows.Forms.Label()
        Me.txtTaxNumber = New System.Windows.Forms.TextBox()
        Me.lblTaxNumber = New System.Windows.Forms.Label()
        Me.btnTaxExempt = New System.Windows.Forms.Button()
        Me.cboEMailInvoices = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cboAcc_Language = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtOveRatWkEnd = New System.Windows.Forms.TextBox()
        Me.txtOveRatWkDay = New System.Windows.Forms.TextBox()
        Me.cboAcc_Status = New System.Windows.Forms.ComboBox()
        Me.cboAcc_TaxExe = New System.Windows.Forms.ComboBox()
        Me.cboAcc_RatPri = New System.Windows.Forms.ComboBox()
        Me.cboAcc_RatOve = New System.Windows.Forms.ComboBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.btnSave = New System.Windows.Forms.PictureBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtAllowToBk3 = New System.Windows.Forms.TextBox()
        Me.txtAllowToBk2 = New System.Windows.Forms.TextBox()
        Me.txtAllowtoBk1 = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cboCountry_CoAddr = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnModify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAddNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnModDet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnModify)
        Me.GroupBox1.Controls.Add(Me.cboCountry_CoAdd)
        Me.GroupBox1.Controls.Add(Me.txtZip_ComAdd)
        Me.GroupBox1.Controls.Add(Me.txtCity_ComAdd)
        Me.GroupBox1.Controls.Add(Me.txtAdd2_ComAdd)
        Me.GroupBox1.Controls.Add(Me.txtAdd1_ComAdd)
        Me.GroupBox1.Controls.Add(Me.cboAcc_MemCode)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboAcc_ComName)
        Me.GroupBox1.Controls.Add(Me.cboAccNum)
        Me.GroupBox1.Controls.Add(Me.txtAcc_ComName)
        Me.GroupBox1.Controls.Add(Me.txtAccNum)
        Me.GroupBox1.Controls.Add(Me.btnAddNew)
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 224)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "COMPANY ADDRESS"
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(128, 140)
        Me.txtState.MaxLength = 40
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(106, 21)
        Me.txtState.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 23)
        Me.Label2.TabIndex = 221
        Me.Label2.Text = "COMPANY NAME"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnModify
        '
        Me.btnModify.Image = CType(resources.GetObject("btnModify.Image"), System.Drawing.Image)
        Me.btnModify.Location = New System.Drawing.Point(352, 49)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(59, 20)
        Me.btnModify.TabIndex = 219
        Me.btnModify.TabStop = False
        Me.btnModify.Visible = False
        '
        'cboCountry_CoAdd
        '
        Me.cboCountry_CoAdd.Location = New System.Drawing.Point(128, 162)
        Me.cboCountry_CoAdd.Name = "cboCountry_CoAdd"
        Me.cboCountry_CoAdd.Size = New System.Drawing.Size(312, 22)
        Me.cboCountry_CoAdd.TabIndex = 15
        '
        'txtZip_ComAdd
        '
        Me.txtZip_ComAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip_ComAdd.Location = New System.Drawing.Point(328, 140)
        Me.txtZip_ComAdd.MaxLength = 10
        Me.txtZip_ComAdd.Name = "txtZip_ComAdd"
        Me.txtZip_ComAdd.Size = New System.Drawing.Size(112, 21)
        Me.txtZip_ComAdd.TabIndex = 9
        '
        'txtCity_ComAdd
        '
        Me.txtCity_ComAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity_ComAdd.Location = New System.Drawing.Point(128, 117)
        Me.txtCity_ComAdd.MaxLength = 40
        Me.txtCity_ComAdd.Name = "txtCity_ComAdd"
        Me.txtCity_ComAdd.Size = New System.Drawing.Size(312, 21)
        Me.txtCity_ComAdd.TabIndex = 11
        '
        'txtAdd2_ComAdd
        '
        Me.txtAdd2_ComAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2_ComAdd.Location = New System.Drawing.Point(128, 94)
        Me.txtAdd2_ComAdd.MaxLength = 50
        Me.txtAdd2_ComAdd.Name = "txtAdd2_ComAdd"
        Me.txtAdd2_ComAdd.Size = New System.Drawing.Size(312, 21)
        Me.txtAdd2_ComAdd.TabIndex = 7
        '
        'txtAdd1_ComAdd
        '
        Me.txtAdd1_ComAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1_ComAdd.Location = New System.Drawing.Point(128, 71)
        Me.txtAdd1_ComAdd.MaxLength = 50
        Me.txtAdd1_ComAdd.Name = "txtAdd1_ComAdd"
        Me.txtAdd1_ComAdd.Size = New System.Drawing.Size(312, 21)
        Me.txtAdd1_ComAdd.TabIndex = 5
        '
        'cboAcc_MemCode
        '
        Me.cboAcc_MemCode.Location = New System.Drawing.Point(128, 185)
        Me.cboAcc_MemCode.Name = "cboAcc_MemCode"
        Me.cboAcc_MemCode.Size = New System.Drawing.Size(200, 22)
        Me.cboAcc_MemCode.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 185)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 23)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "MEMBER CODE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 162)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 23)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "COUNTRY"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 139)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 23)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "STATE/ PROV"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(240, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 23)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "ZIP"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 23)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "CITY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "ADDRESS 2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "ADDRESS 1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ACCOUNT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboAcc_ComName
        '
        Me.cboAcc_ComName.DropDownWidth = 300
        Me.cboAcc_ComName.Location = New System.Drawing.Point(128, 48)
        Me.cboAcc_ComName.Name = "cboAcc_ComName"
        Me.cboAcc_ComName.Size = New System.Drawing.Size(208, 22)
        Me.cboAcc_ComName.TabIndex = 3
        '
        'cboAccNum
        '
        Me.cboAccNum.Location = New System.Drawing.Point(128, 24)
        Me.cboAccNum.Name = "cboAccNum"
        Me.cboAccNum.Size = New System.Drawing.Size(208, 22)
        Me.cboAccNum.TabIndex = 1
        '
        'txtAcc_ComName
        '
        Me.txtAcc_ComName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAcc_ComName.Location = New System.Drawing.Point(128, 48)
        Me.txtAcc_ComName.MaxLength = 60
        Me.txtAcc_ComName.Name = "txtAcc_ComName"
        Me.txtAcc_ComName.Size = New System.Drawing.Size(208, 21)
        Me.txtAcc_ComName.TabIndex = 2
        Me.txtAcc_ComName.Visible = False
        '
        'txtAccNum
        '
        Me.txtAccNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccNum.Location = New System.Drawing.Point(128, 24)
        Me.txtAccNum.MaxLength = 50
        Me.txtAccNum.Name = "txtAccNum"
        Me.txtAccNum.Size = New System.Drawing.Size(168, 21)
        Me.txtAccNum.TabIndex = 1
        Me.txtAccNum.Visible = False
        '
        'btnAddNew
        '
        Me.btnAddNew.Image = CType(resources.GetObject("btnAddNew.Image"), System.Drawing.Image)
        Me.btnAddNew.Location = New System.Drawing.Point(352, 28)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(59, 20)
        Me.btnAddNew.TabIndex = 218
        Me.btnAddNew.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(352, 28)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(59, 20)
        Me.btnDelete.TabIndex = 220
        Me.btnDelete.TabStop = False
        Me.btnDelete.Visible = False
        '
        'btnModDet
        '
        Me.btnModDet.BackColor = System.Drawing.Color.Transparent
        Me.btnModDet.Location = New System.Drawing.Point(27, 579)
        Me.btnModDet.Name = "btnModDet"
        Me.btnModDet.Size = New System.Drawing.Size(90, 45)
        Me.btnModDet.TabIndex = 19
        Me.btnModDet.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtState1)
        Me.GroupBox2.Controls.Add(Me.cboCountry_BilAdd)
        Me.GroupBox2.Controls.Add(Me.txtAdd2_BilAdd)
        Me.GroupBox2.Controls.Add(Me.txtZip_BilAdd)
        Me.GroupBox2.Controls.Add(Me.txtCity_BilAdd)
        Me.GroupBox2.Controls.Add(Me.txtAdd1_BilAdd)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(448, 152)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "BILLING ADDRESS"
        '
        'txtState1
        '
        Me.txtState1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState1.Location = New System.Drawing.Point(128, 94)
        Me.txtState1.MaxLength = 50
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(106, 21)
        Me.txtState1.TabIndex = 9
        '
        'cboCountry_BilAdd
        '
        Me.cboCountry_BilAdd.Location = New System.Drawing.Point(128, 117)
        Me.cboCountry_BilAdd.Name = "cboCountry_BilAdd"
        Me.cboCountry_BilAdd.Size = New System.Drawing.Size(312, 22)
        Me.cboCountry_BilAdd.TabIndex = 11
        '
        'txtAdd2_BilAdd
        '
        Me.txtAdd2_BilAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2_BilAdd.Location = New System.Drawing.Point(128, 48)
        Me.txtAdd2_BilAdd.MaxLength = 50
        Me.txtAdd2_BilAdd.Name = "txtAdd2_BilAdd"
        Me.txtAdd2_BilAdd.Size = New System.Drawing.Size(312, 21)
        Me.txtAdd2_BilAdd.TabIndex = 3
        '
        'txtZip_BilAdd
        '
        Me.txtZip_BilAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip_BilAdd.Location = New System.Drawing.Point(328, 94)
        Me.txtZip_BilAdd.MaxLength = 10
        Me.txtZip_BilAdd.Name = "txtZip_BilAdd"
        Me.txtZip_BilAdd.Size = New System.Drawing.Size(112, 21)
        Me.txtZip_BilAdd.TabIndex = 5
        '
        'txtCity_BilAdd
        '
        Me.txtCity_BilAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity_BilAdd.Location = New System.Drawing.Point(128, 71)
        Me.txtCity_BilAdd.MaxLength = 40
        Me.txtCity_BilAdd.Name = "txtCity_BilAdd"
        Me.txtCity_BilAdd.Size = New System.Drawing.Size(312, 21)
        Me.txtCity_BilAdd.TabIndex = 7
        '
        'txtAdd1_BilAdd
        '
        Me.txtAdd1_BilAdd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1_BilAdd.Location = New System.Drawing.Point(128, 25)
        Me.txtAdd1_BilAdd.MaxLength = 50
        Me.txtAdd1_BilAdd.Name = "txtAdd1_BilAdd"
        Me.txtAdd1_BilAdd.Size = New System.Drawing.Size(312, 21)
        Me.txtAdd1_BilAdd.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 116)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 23)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "COUNTRY"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 93)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 23)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "STATE/PROV"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 23)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "ADDRESS 2"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(240, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 23)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "ZIP"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 23)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "CITY"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 23)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "ADDRESS 1"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkSplitPayment)
        Me.GroupBox3.Controls.Add(Me.cboxEndMonth)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtCreLim_CreInf)
        Me.GroupBox3.Controls.Add(Me.txtDiscount_CreInf)
        Me.GroupBox3.Controls.Add(Me.txtDays_CreInf)
        Me.GroupBox3.Controls.Add(Me.cboAcc_Terms)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 384)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(448, 104)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "CREDIT INFORMATION"
        '
        'chkSplitPayment
        '
        Me.chkSplitPayment.AutoSize = True
        Me.chkSplitPayment.Location = New System.Drawing.Point(318, 73)
        Me.chkSplitPayment.Name = "chkSplitPayment"
        Me.chkSplitPayment.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkSplitPayment.Size = New System.Drawing.Size(122, 18)
        Me.chkSplitPayment.TabIndex = 23
        Me.chkSplitPayment.Text = "SPLIT PAYMENT"
        Me.chkSplitPayment.UseVisualStyleBackColor = True
        '
        'cboxEndMonth
        '
        Me.cboxEndMonth.AutoSize = True
        Me.cboxEndMonth.Location = New System.Drawing.Point(318, 24)
        Me.cboxEndMonth.Name = "cboxEndMonth"
        Me.cboxEndMonth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cboxEndMonth.Size = New System.Drawing.Size(122, 18)
        Me.cboxEndMonth.TabIndex = 22
        Me.cboxEndMonth.Text = "END OF MONTH"
        Me.cboxEndMonth.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(371, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 23)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "DAYS"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(168, 47)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(24, 23)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "%"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtCreLim_CreInf
        '
        Me.txtCreLim_CreInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreLim_CreInf.Location = New System.Drawing.Point(128, 71)
        Me.txtCreLim_CreInf.Name = "txtCreLim_CreInf"
        Me.txtCreLim_CreInf.Size = New System.Drawing.Size(144, 21)
        Me.txtCreLim_CreInf.TabIndex = 19
        '
        'txtDiscount_CreInf
        '
        Me.txtDiscount_CreInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscount_CreInf.Location = New System.Drawing.Point(128, 48)
        Me.txtDiscount_CreInf.MaxLength = 2
        Me.txtDiscount_CreInf.Name = "txtDiscount_CreInf"
        Me.txtDiscount_CreInf.Size = New System.Drawing.Size(40, 21)
        Me.txtDiscount_CreInf.TabIndex = 17
        '
        'txtDays_CreInf
        '
        Me.txtDays_CreInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDays_CreInf.Location = New System.Drawing.Point(323, 47)
        Me.txtDays_CreInf.MaxLength = 3
        Me.txtDays_CreInf.Name = "txtDays_CreInf"
        Me.txtDays_CreInf.Size = New System.Drawing.Size(40, 21)
        Me.txtDays_CreInf.TabIndex = 18
        '
        'cboAcc_Terms
        '
        Me.cboAcc_Terms.Location = New System.Drawing.Point(128, 24)
        Me.cboAcc_Terms.Name = "cboAcc_Terms"
        Me.cboAcc_Terms.Size = New System.Drawing.Size(144, 22)
        Me.cboAcc_Terms.TabIndex = 16
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 70)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(120, 23)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "CREDIT LIMIT"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(238, 47)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 23)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "WITHIN"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 47)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 23)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "DISCOUNT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 23)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "TERMS"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 21)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(112, 23)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "COMMENTS"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtEmail_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtFaxExt_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtFax_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtFaxArea_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtFaxCountry_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtPhoExt_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtTel_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtArea_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtCountry_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtLName_ConInf)
        Me.GroupBox4.Controls.Add(Me.txtFName_ConInf)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox4.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox4.Location = New System.Drawing.Point(464, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(432, 134)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "CONTACT INFORMATION"
        '
        'txtEmail_ConInf
        '
        Me.txtEmail_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail_ConInf.Location = New System.Drawing.Point(128, 102)
        Me.txtEmail_ConInf.MaxLength = 50
        Me.txtEmail_ConInf.Name = "txtEmail_ConInf"
        Me.txtEmail_ConInf.Size = New System.Drawing.Size(296, 21)
        Me.txtEmail_ConInf.TabIndex = 16
        '
        'txtFaxExt_ConInf
        '
        Me.txtFaxExt_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxExt_ConInf.Location = New System.Drawing.Point(360, 75)
        Me.txtFaxExt_ConInf.MaxLength = 5
        Me.txtFaxExt_ConInf.Name = "txtFaxExt_ConInf"
        Me.txtFaxExt_ConInf.Size = New System.Drawing.Size(64, 21)
        Me.txtFaxExt_ConInf.TabIndex = 14
        '
        'txtFax_ConInf
        '
        Me.txtFax_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax_ConInf.Location = New System.Drawing.Point(192, 75)
        Me.txtFax_ConInf.MaxLength = 9
        Me.txtFax_ConInf.Name = "txtFax_ConInf"
        Me.txtFax_ConInf.Size = New System.Drawing.Size(88, 21)
        Me.txtFax_ConInf.TabIndex = 12
        '
        'txtFaxArea_ConInf
        '
        Me.txtFaxArea_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxArea_ConInf.Location = New System.Drawing.Point(160, 75)
        Me.txtFaxArea_ConInf.MaxLength = 4
        Me.txtFaxArea_ConInf.Name = "txtFaxArea_ConInf"
        Me.txtFaxArea_ConInf.Size = New System.Drawing.Size(32, 21)
        Me.txtFaxArea_ConInf.TabIndex = 11
        '
        'txtFaxCountry_ConInf
        '
        Me.txtFaxCountry_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxCountry_ConInf.Location = New System.Drawing.Point(128, 75)
        Me.txtFaxCountry_ConInf.MaxLength = 3
        Me.txtFaxCountry_ConInf.Name = "txtFaxCountry_ConInf"
        Me.txtFaxCountry_ConInf.Size = New System.Drawing.Size(32, 21)
        Me.txtFaxCountry_ConInf.TabIndex = 10
        '
        'txtPhoExt_ConInf
        '
        Me.txtPhoExt_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoExt_ConInf.Location = New System.Drawing.Point(360, 48)
        Me.txtPhoExt_ConInf.MaxLength = 5
        Me.txtPhoExt_ConInf.Name = "txtPhoExt_ConInf"
        Me.txtPhoExt_ConInf.Size = New System.Drawing.Size(64, 21)
        Me.txtPhoExt_ConInf.TabIndex = 8
        '
        'txtTel_ConInf
        '
        Me.txtTel_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTel_ConInf.Location = New System.Drawing.Point(192, 48)
        Me.txtTel_ConInf.MaxLength = 9
        Me.txtTel_ConInf.Name = "txtTel_ConInf"
        Me.txtTel_ConInf.Size = New System.Drawing.Size(88, 21)
        Me.txtTel_ConInf.TabIndex = 6
        '
        'txtArea_ConInf
        '
        Me.txtArea_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea_ConInf.Location = New System.Drawing.Point(160, 48)
        Me.txtArea_ConInf.MaxLength = 4
        Me.txtArea_ConInf.Name = "txtArea_ConInf"
        Me.txtArea_ConInf.Size = New System.Drawing.Size(32, 21)
        Me.txtArea_ConInf.TabIndex = 5
        '
        'txtCountry_ConInf
        '
        Me.txtCountry_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry_ConInf.Location = New System.Drawing.Point(128, 48)
        Me.txtCountry_ConInf.MaxLength = 3
        Me.txtCountry_ConInf.Name = "txtCountry_ConInf"
        Me.txtCountry_ConInf.Size = New System.Drawing.Size(32, 21)
        Me.txtCountry_ConInf.TabIndex = 4
        '
        'txtLName_ConInf
        '
        Me.txtLName_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLName_ConInf.Location = New System.Drawing.Point(280, 22)
        Me.txtLName_ConInf.MaxLength = 30
        Me.txtLName_ConInf.Name = "txtLName_ConInf"
        Me.txtLName_ConInf.Size = New System.Drawing.Size(144, 21)
        Me.txtLName_ConInf.TabIndex = 2
        '
        'txtFName_ConInf
        '
        Me.txtFName_ConInf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFName_ConInf.Location = New System.Drawing.Point(128, 22)
        Me.txtFName_ConInf.MaxLength = 30
        Me.txtFName_ConInf.Name = "txtFName_ConInf"
        Me.txtFName_ConInf.Size = New System.Drawing.Size(144, 21)
        Me.txtFName_ConInf.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 21)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 23)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "FIRST/LAST NAME"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 101)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(120, 23)
        Me.Label28.TabIndex = 15
        Me.Label28.Text = "EMAIL ADDRESS"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(304, 74)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 23)
        Me.Label26.TabIndex = 13
        Me.Label26.Text = "EXT"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(304, 47)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 23)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "EXT"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(56, 48)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(64, 22)
        Me.cboPhoneType1.TabIndex = 15
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(56, 76)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(64, 22)
        Me.cboPhoneType2.TabIndex = 16
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnInvoiceComm)
        Me.GroupBox5.Controls.Add(Me.btnDigitalInvoice)
        Me.GroupBox5.Controls.Add(Me.cboDocType)
        Me.GroupBox5.Controls.Add(Me.lblDocType)
        Me.GroupBox5.Controls.Add(Me.txtVATNumber)
        Me.GroupBox5.Controls.Add(Me.lblVATNumber)
        Me.GroupBox5.Controls.Add(Me.txtTaxNumber)
        Me.GroupBox5.Controls.Add(Me.lblTaxNumber)
        Me.GroupBox5.Controls.Add(Me.btnTaxExempt)
        Me.GroupBox5.Controls.Add(Me.cboEMailInvoices)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.cboAcc_Language)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.txtOveRatWkEnd)
        Me.GroupBox5.Controls.Add(Me.txtOveRatWkDay)
        Me.GroupBox5.Controls.Add(Me.cboAcc_Status)
        Me.GroupBox5.Controls.Add(Me.cboAcc_TaxExe)
        Me.GroupBox5.Controls.Add(Me.cboAcc_RatPri)
        Me.GroupBox5.Controls.Add(Me.cboAcc_RatOve)
        Me.GroupBox5.Controls.Add(Me.RadioButton2)
        Me.GroupBox5.Controls.Add(Me.RadioButton1)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Location = New System.Drawing.Point(464, 147)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(432, 237)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "BILLING INFORMATION"
        '
        'btnInvoiceComm
        '
        Me.btnInvoiceComm.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnInvoiceComm.Enabled = False
        Me.btnInvoiceComm.FlatAppearance.BorderSize = 0
        Me.btnInvoiceComm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInvoiceComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInvoiceComm.ForeColor = System.Drawing.Color.White
        Me.btnInvoiceComm.Location = New System.Drawing.Point(265, 125)
        Me.btnInvoiceComm.Name = "btnInvoiceComm"
        Me.btnInvoiceComm.Size = New System.Drawing.Size(161, 22)
        Me.btnInvoiceComm.TabIndex = 22
        Me.btnInvoiceComm.Text = "MORE INFO"
        Me.btnInvoiceComm.UseVisualStyleBackColor = False
        Me.btnInvoiceComm.Visible = False
        '
        'btnDigitalInvoice
        '
        Me.btnDigitalInvoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDigitalInvoice.Enabled = False
        Me.btnDigitalInvoice.FlatAppearance.BorderSize = 0
        Me.btnDigitalInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDigitalInvoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDigitalInvoice.ForeColor = System.Drawing.Color.White
        Me.btnDigitalInvoice.Location = New System.Drawing.Point(265, 101)
        Me.btnDigitalInvoice.Name = "btnDigitalInvoice"
        Me.btnDigitalInvoice.Size = New System.Drawing.Size(161, 22)
        Me.btnDigitalInvoice.TabIndex = 21
        Me.btnDigitalInvoice.Text = "DIGITAL INVOICE"
        Me.btnDigitalInvoice.UseVisualStyleBackColor = False
        Me.btnDigitalInvoice.Visible = False
        '
        'cboDocType
        '
        Me.cboDocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDocType.Items.AddRange(New Object() {"R", "I", "E"})
        Me.cboDocType.Location = New System.Drawing.Point(371, 181)
        Me.cboDocType.Name = "cboDocType"
        Me.cboDocType.Size = New System.Drawing.Size(53, 22)
        Me.cboDocType.TabIndex = 19
        Me.cboDocType.Visible = False
        '
        'lblDocType
        '
        Me.lblDocType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocType.Location = New System.Drawing.Point(281, 181)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(90, 23)
        Me.lblDocType.TabIndex = 320
        Me.lblDocType.Text = "DOC TYPE"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDocType.Visible = False
        '
        'txtVATNumber
        '
        Me.txtVATNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATNumber.Location = New System.Drawing.Point(134, 208)
        Me.txtVATNumber.MaxLength = 20
        Me.txtVATNumber.Name = "txtVATNumber"
        Me.txtVATNumber.Size = New System.Drawing.Size(141, 22)
        Me.txtVATNumber.TabIndex = 20
        Me.txtVATNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVATNumber.Visible = False
        '
        'lblVATNumber
        '
        Me.lblVATNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVATNumber.Location = New System.Drawing.Point(6, 208)
        Me.lblVATNumber.Name = "lblVATNumber"
        Me.lblVATNumber.Size = New System.Drawing.Size(122, 23)
        Me.lblVATNumber.TabIndex = 317
        Me.lblVATNumber.Text = "VAT NUMBER"
        Me.lblVATNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVATNumber.Visible = False
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxNumber.Location = New System.Drawing.Point(134, 180)
        Me.txtTaxNumber.MaxLength = 20
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.Size = New System.Drawing.Size(141, 22)
        Me.txtTaxNumber.TabIndex = 18
        Me.txtTaxNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxNumber.Visible = False
        '
        'lblTaxNumber
        '
        Me.lblTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxNumber.Location = New System.Drawing.Point(6, 180)
        Me.lblTaxNumber.Name = "lblTaxNumber"
        Me.lblTaxNumber.Size = New System.Drawing.Size(122, 23)
        Me.lblTaxNumber.TabIndex = 316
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
        Me.btnTaxExempt.Location = New System.Drawing.Point(200, 101)
        Me.btnTaxExempt.Name = "btnTaxExempt"
        Me.btnTaxExempt.Size = New System.Drawing.Size(59, 20)
        Me.btnTaxExempt.TabIndex = 18
        Me.btnTaxExempt.TabStop = False
        '
        'cboEMailInvoices
        '
        Me.cboEMailInvoices.Items.AddRange(New Object() {"No", "Yes"})
        Me.cboEMailInvoices.Location = New System.Drawing.Point(371, 153)
        Me.cboEMailInvoices.Name = "cboEMailInvoices"
        Me.cboEMailInvoices.Size = New System.Drawing.Size(53, 22)
        Me.cboEMailInvoices.TabIndex = 17
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(234, 154)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(137, 23)
        Me.Label37.TabIndex = 16
        Me.Label37.Text = "EMAIL INVOICES"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAcc_Language
        '
        Me.cboAcc_Language.Location = New System.Drawing.Point(134, 153)
        Me.cboAcc_Language.Name = "cboAcc_Language"
        Me.cboAcc_Language.Size = New System.Drawing.Size(91, 22)
        Me.cboAcc_Language.TabIndex = 15
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 154)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(120, 23)
        Me.Label36.TabIndex = 14
        Me.Label36.Text = "LANGUAGE"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOveRatWkEnd
        '
        Me.txtOveRatWkEnd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOveRatWkEnd.Location = New System.Drawing.Point(371, 76)
        Me.txtOveRatWkEnd.Name = "txtOveRatWkEnd"
        Me.txtOveRatWkEnd.Size = New System.Drawing.Size(55, 21)
        Me.txtOveRatWkEnd.TabIndex = 7
        '
        'txtOveRatWkDay
        '
        Me.txtOveRatWkDay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOveRatWkDay.Location = New System.Drawing.Point(371, 52)
        Me.txtOveRatWkDay.Name = "txtOveRatWkDay"
        Me.txtOveRatWkDay.Size = New System.Drawing.Size(55, 21)
        Me.txtOveRatWkDay.TabIndex = 10
        '
        'cboAcc_Status
        '
        Me.cboAcc_Status.Items.AddRange(New Object() {"Active", "Inactive"})
        Me.cboAcc_Status.Location = New System.Drawing.Point(134, 127)
        Me.cboAcc_Status.Name = "cboAcc_Status"
        Me.cboAcc_Status.Size = New System.Drawing.Size(91, 22)
        Me.cboAcc_Status.TabIndex = 13
        '
        'cboAcc_TaxExe
        '
        Me.cboAcc_TaxExe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAcc_TaxExe.Items.AddRange(New Object() {"Taxable", "Exempt", "Partial"})
        Me.cboAcc_TaxExe.Location = New System.Drawing.Point(134, 101)
        Me.cboAcc_TaxExe.Name = "cboAcc_TaxExe"
        Me.cboAcc_TaxExe.Size = New System.Drawing.Size(64, 22)
        Me.cboAcc_TaxExe.TabIndex = 8
        '
        'cboAcc_RatPri
        '
        Me.cboAcc_RatPri.Items.AddRange(New Object() {"Yes", "No"})
        Me.cboAcc_RatPri.Location = New System.Drawing.Point(134, 75)
        Me.cboAcc_RatPri.Name = "cboAcc_RatPri"
        Me.cboAcc_RatPri.Size = New System.Drawing.Size(64, 22)
        Me.cboAcc_RatPri.TabIndex = 6
        '
        'cboAcc_RatOve
        '
        Me.cboAcc_RatOve.Items.AddRange(New Object() {"Yes", "No"})
        Me.cboAcc_RatOve.Location = New System.Drawing.Point(134, 51)
        Me.cboAcc_RatOve.Name = "cboAcc_RatOve"
        Me.cboAcc_RatOve.Size = New System.Drawing.Size(64, 22)
        Me.cboAcc_RatOve.TabIndex = 4
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(240, 22)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(184, 24)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "ROOM AND TAX ONLY"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(145, 24)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(89, 24)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.Text = "ALL"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 128)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(120, 23)
        Me.Label35.TabIndex = 12
        Me.Label35.Text = "STATUS"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 98)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(120, 23)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "TAX EXEMPT"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 73)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 23)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "RATE PRIVATE"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(207, 74)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(164, 23)
        Me.Label32.TabIndex = 12
        Me.Label32.Text = "WEEKEND"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(204, 50)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(167, 23)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "IF YES, WEEKDAY"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 23)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "RATE OVERRIDE"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(152, 24)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "ALLOW TO BILL"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.txtComments)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 488)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(888, 72)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(128, 13)
        Me.txtComments.MaxLength = 255
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(720, 43)
        Me.txtComments.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(496, 576)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 48)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(344, 576)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(96, 48)
        Me.btnSave.TabIndex = 0
        Me.btnSave.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtAllowToBk3)
        Me.GroupBox7.Controls.Add(Me.txtAllowToBk2)
        Me.GroupBox7.Controls.Add(Me.txtAllowtoBk1)
        Me.GroupBox7.Location = New System.Drawing.Point(464, 384)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(432, 104)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "AUTHORIZED TO BOOK"
        '
        'txtAllowToBk3
        '
        Me.txtAllowToBk3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowToBk3.Location = New System.Drawing.Point(56, 72)
        Me.txtAllowToBk3.MaxLength = 30
        Me.txtAllowToBk3.Name = "txtAllowToBk3"
        Me.txtAllowToBk3.Size = New System.Drawing.Size(336, 21)
        Me.txtAllowToBk3.TabIndex = 2
        '
        'txtAllowToBk2
        '
        Me.txtAllowToBk2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowToBk2.Location = New System.Drawing.Point(56, 48)
        Me.txtAllowToBk2.MaxLength = 30
        Me.txtAllowToBk2.Name = "txtAllowToBk2"
        Me.txtAllowToBk2.Size = New System.Drawing.Size(336, 21)
        Me.txtAllowToBk2.TabIndex = 1
        '
        'txtAllowtoBk1
        '
        Me.txtAllowtoBk1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAllowtoBk1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowtoBk1.Location = New System.Drawing.Point(56, 24)
        Me.txtAllowtoBk1.MaxLength = 30
        Me.txtAllowtoBk1.Name = "txtAllowtoBk1"
        Me.txtAllowtoBk1.Size = New System.Drawing.Size(336, 21)
        Me.txtAllowtoBk1.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox8.Controls.Add(Me.GroupBox7)
        Me.GroupBox8.Controls.Add(Me.GroupBox5)
        Me.GroupBox8.Controls.Add(Me.GroupBox4)
        Me.GroupBox8.Controls.Add(Me.GroupBox2)
        Me.GroupBox8.Controls.Add(Me.GroupBox3)
        Me.GroupBox8.Controls.Add(Me.GroupBox6)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(904, 568)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        '
        'cboCountry_CoAddr
        '
        Me.cboCountry_CoAddr.Location = New System.Drawing.Point(128, 168)
        Me.cboCountry_CoAddr.Name = "cboCountry_CoAddr"
        Me.cboCountry_CoAddr.Size = New System.Drawing.Size(312, 21)
        Me.cboCountry_CoAddr.TabIndex = 20
        '
        'frmAccCL_Home
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnModDet)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCL_Home"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "10"
        Me.Text = "15"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnModify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAddNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnModDet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
