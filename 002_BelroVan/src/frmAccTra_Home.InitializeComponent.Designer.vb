Partial Class frmAccTra_Home
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccTra_Home))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpComments = New System.Windows.Forms.GroupBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnRArrow = New System.Windows.Forms.Button()
        Me.btnLArow = New System.Windows.Forms.Button()
        Me.txtLastYTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtLastMTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtCurYTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtCurMTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtLastYTDNights = New System.Windows.Forms.TextBox()
        Me.txtLastMTDNights = New System.Windows.Forms.TextBox()
        Me.txtCurYTDNights = New System.Windows.Forms.TextBox()
        Me.txtCurMTDNights = New System.Windows.Forms.TextBox()
        Me.txtLastYTDRev = New System.Windows.Forms.TextBox()
        Me.txtLastMTDRev = New System.Windows.Forms.TextBox()
        Me.txtCurYTDRev = New System.Windows.Forms.TextBox()
        Me.txtCurMTDRev = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtPdTo = New System.Windows.Forms.TextBox()
        Me.txtPdFrom = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtContactEmail = New System.Windows.Forms.TextBox()
        Me.txtContactFaxExt = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtContactFax = New System.Windows.Forms.TextBox()
        Me.txtContactAreaCodeFax = New System.Windows.Forms.TextBox()
        Me.txtContactCountryCodeFax = New System.Windows.Forms.TextBox()
        Me.txtContactTelExt = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtContactTel = New System.Windows.Forms.TextBox()
        Me.txtContactAreaCode = New System.Windows.Forms.TextBox()
        Me.txtContactCountryCode = New System.Windows.Forms.TextBox()
        Me.txtContactLName = New System.Windows.Forms.TextBox()
        Me.txtContactFName = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox()
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboTAType = New System.Windows.Forms.ComboBox()
        Me.btnIncentiveNo = New System.Windows.Forms.RadioButton()
        Me.btnIncentiveYes = New System.Windows.Forms.RadioButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtComm = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtVATNumber = New System.Windows.Forms.TextBox()
        Me.lblVATNumber = New System.Windows.Forms.Label()
        Me.txtTaxNumber = New System.Windows.Forms.TextBox()
        Me.lblTaxNumber = New System.Windows.Forms.Label()
        Me.cboLang = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.cboAgency = New System.Windows.Forms.ComboBox()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.btn1099No = New System.Windows.Forms.RadioButton()
        Me.btn1099Yes = New System.Windows.Forms.RadioButton()
        Me.txtFedID = New System.Windows.Forms.TextBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.cboIATA = New System.Windows.Forms.ComboBox()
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
        Me.txtIATA = New System.Windows.Forms.TextBox()
        Me.txtAGencyName = New System.Windows.Forms.TextBox()
        Me.btnAddNew = New System.Windows.Forms.PictureBox()
        Me.btnDelete = New System.Windows.Forms.PictureBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.grpComments.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.btnAddNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grpComments)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 544)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'grpComments
        '
        Me.grpComments.Controls.Add(Me.txtComments)
        Me.grpComments.Location = New System.Drawing.Point(454, 361)
        Me.grpComments.Name = "grpComments"
        Me.grpComments.Size = New System.Drawing.Size(445, 175)
        Me.grpComments.TabIndex = 6
        Me.grpComments.TabStop = False
        Me.grpComments.Text = "Comments"
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(8, 31)
        Me.txtComments.MaxLength = 255
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(421, 127)
        Me.txtComments.TabIndex = 5
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnRArrow)
        Me.GroupBox5.Controls.Add(Me.btnLArow)
        Me.GroupBox5.Controls.Add(Me.txtLastYTD_ADR)
        Me.GroupBox5.Controls.Add(Me.txtLastMTD_ADR)
        Me.GroupBox5.Controls.Add(Me.txtCurYTD_ADR)
        Me.GroupBox5.Controls.Add(Me.txtCurMTD_ADR)
        Me.GroupBox5.Controls.Add(Me.txtLastYTDNights)
        Me.GroupBox5.Controls.Add(Me.txtLastMTDNights)
        Me.GroupBox5.Controls.Add(Me.txtCurYTDNights)
        Me.GroupBox5.Controls.Add(Me.txtCurMTDNights)
        Me.GroupBox5.Controls.Add(Me.txtLastYTDRev)
        Me.GroupBox5.Controls.Add(Me.txtLastMTDRev)
        Me.GroupBox5.Controls.Add(Me.txtCurYTDRev)
        Me.GroupBox5.Controls.Add(Me.txtCurMTDRev)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.txtPdTo)
        Me.GroupBox5.Controls.Add(Me.txtPdFrom)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Location = New System.Drawing.Point(454, 136)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(445, 236)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "REVENUE"
        '
        'btnRArrow
        '
        Me.btnRArrow.BackColor = System.Drawing.Color.Transparent
        Me.btnRArrow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRArrow.ForeColor = System.Drawing.Color.Transparent
        Me.btnRArrow.Image = CType(resources.GetObject("btnRArrow.Image"), System.Drawing.Image)
        Me.btnRArrow.Location = New System.Drawing.Point(378, 15)
        Me.btnRArrow.Name = "btnRArrow"
        Me.btnRArrow.Size = New System.Drawing.Size(32, 32)
        Me.btnRArrow.TabIndex = 5
        Me.btnRArrow.UseVisualStyleBackColor = False
        '
        'btnLArow
        '
        Me.btnLArow.BackColor = System.Drawing.Color.Transparent
        Me.btnLArow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLArow.ForeColor = System.Drawing.Color.Transparent
        Me.btnLArow.Image = CType(resources.GetObject("btnLArow.Image"), System.Drawing.Image)
        Me.btnLArow.Location = New System.Drawing.Point(338, 15)
        Me.btnLArow.Name = "btnLArow"
        Me.btnLArow.Size = New System.Drawing.Size(40, 32)
        Me.btnLArow.TabIndex = 4
        Me.btnLArow.UseVisualStyleBackColor = False
        '
        'txtLastYTD_ADR
        '
        Me.txtLastYTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastYTD_ADR.Location = New System.Drawing.Point(352, 168)
        Me.txtLastYTD_ADR.Name = "txtLastYTD_ADR"
        Me.txtLastYTD_ADR.ReadOnly = True
        Me.txtLastYTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtLastYTD_ADR.TabIndex = 26
        '
        'txtLastMTD_ADR
        '
        Me.txtLastMTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastMTD_ADR.Location = New System.Drawing.Point(264, 168)
        Me.txtLastMTD_ADR.Name = "txtLastMTD_ADR"
        Me.txtLastMTD_ADR.ReadOnly = True
        Me.txtLastMTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtLastMTD_ADR.TabIndex = 25
        '
        'txtCurYTD_ADR
        '
        Me.txtCurYTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurYTD_ADR.Location = New System.Drawing.Point(176, 168)
        Me.txtCurYTD_ADR.Name = "txtCurYTD_ADR"
        Me.txtCurYTD_ADR.ReadOnly = True
        Me.txtCurYTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtCurYTD_ADR.TabIndex = 24
        '
        'txtCurMTD_ADR
        '
        Me.txtCurMTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurMTD_ADR.Location = New System.Drawing.Point(88, 168)
        Me.txtCurMTD_ADR.Name = "txtCurMTD_ADR"
        Me.txtCurMTD_ADR.ReadOnly = True
        Me.txtCurMTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtCurMTD_ADR.TabIndex = 23
        '
        'txtLastYTDNights
        '
        Me.txtLastYTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastYTDNights.Location = New System.Drawing.Point(352, 136)
        Me.txtLastYTDNights.Name = "txtLastYTDNights"
        Me.txtLastYTDNights.ReadOnly = True
        Me.txtLastYTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtLastYTDNights.TabIndex = 21
        '
        'txtLastMTDNights
        '
        Me.txtLastMTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastMTDNights.Location = New System.Drawing.Point(264, 136)
        Me.txtLastMTDNights.Name = "txtLastMTDNights"
        Me.txtLastMTDNights.ReadOnly = True
        Me.txtLastMTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtLastMTDNights.TabIndex = 20
        '
        'txtCurYTDNights
        '
        Me.txtCurYTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurYTDNights.Location = New System.Drawing.Point(176, 136)
        Me.txtCurYTDNights.Name = "txtCurYTDNights"
        Me.txtCurYTDNights.ReadOnly = True
        Me.txtCurYTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtCurYTDNights.TabIndex = 19
        '
        'txtCurMTDNights
        '
        Me.txtCurMTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurMTDNights.Location = New System.Drawing.Point(88, 136)
        Me.txtCurMTDNights.Name = "txtCurMTDNights"
        Me.txtCurMTDNights.ReadOnly = True
        Me.txtCurMTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtCurMTDNights.TabIndex = 18
        '
        'txtLastYTDRev
        '
        Me.txtLastYTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastYTDRev.Location = New System.Drawing.Point(352, 104)
        Me.txtLastYTDRev.Name = "txtLastYTDRev"
        Me.txtLastYTDRev.ReadOnly = True
        Me.txtLastYTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtLastYTDRev.TabIndex = 16
        '
        'txtLastMTDRev
        '
        Me.txtLastMTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastMTDRev.Location = New System.Drawing.Point(264, 104)
        Me.txtLastMTDRev.Name = "txtLastMTDRev"
        Me.txtLastMTDRev.ReadOnly = True
        Me.txtLastMTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtLastMTDRev.TabIndex = 15
        '
        'txtCurYTDRev
        '
        Me.txtCurYTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurYTDRev.Location = New System.Drawing.Point(176, 104)
        Me.txtCurYTDRev.Name = "txtCurYTDRev"
        Me.txtCurYTDRev.ReadOnly = True
        Me.txtCurYTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtCurYTDRev.TabIndex = 14
        '
        'txtCurMTDRev
        '
        Me.txtCurMTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurMTDRev.Location = New System.Drawing.Point(88, 104)
        Me.txtCurMTDRev.Name = "txtCurMTDRev"
        Me.txtCurMTDRev.ReadOnly = True
        Me.txtCurMTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtCurMTDRev.TabIndex = 13
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(352, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(88, 24)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "YTD"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(264, 80)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 24)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "MTD"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(176, 80)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 24)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "YTD"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(88, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 24)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "MTD"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(264, 56)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(176, 23)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "LAST YEAR"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(88, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(176, 23)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "THIS YEAR"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 170)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 20)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "ADR"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 139)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 20)
        Me.Label29.TabIndex = 17
        Me.Label29.Text = "# NIGHTS"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 108)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(80, 20)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "REVENUE"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPdTo
        '
        Me.txtPdTo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPdTo.Location = New System.Drawing.Point(248, 24)
        Me.txtPdTo.Name = "txtPdTo"
        Me.txtPdTo.ReadOnly = True
        Me.txtPdTo.Size = New System.Drawing.Size(72, 21)
        Me.txtPdTo.TabIndex = 3
        '
        'txtPdFrom
        '
        Me.txtPdFrom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPdFrom.Location = New System.Drawing.Point(112, 24)
        Me.txtPdFrom.Name = "txtPdFrom"
        Me.txtPdFrom.ReadOnly = True
        Me.txtPdFrom.Size = New System.Drawing.Size(80, 21)
        Me.txtPdFrom.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(204, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 24)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "TO"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 20)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "PERIOD"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtContactEmail)
        Me.GroupBox4.Controls.Add(Me.txtContactFaxExt)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.txtContactFax)
        Me.GroupBox4.Controls.Add(Me.txtContactAreaCodeFax)
        Me.GroupBox4.Controls.Add(Me.txtContactCountryCodeFax)
        Me.GroupBox4.Controls.Add(Me.txtContactTelExt)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.txtContactTel)
        Me.GroupBox4.Controls.Add(Me.txtContactAreaCode)
        Me.GroupBox4.Controls.Add(Me.txtContactCountryCode)
        Me.GroupBox4.Controls.Add(Me.txtContactLName)
        Me.GroupBox4.Controls.Add(Me.txtContactFName)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox4.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 403)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(445, 133)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "CONTACT INFORMATION"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(144, 96)
        Me.txtContactEmail.MaxLength = 50
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(288, 22)
        Me.txtContactEmail.TabIndex = 16
        '
        'txtContactFaxExt
        '
        Me.txtContactFaxExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFaxExt.Location = New System.Drawing.Point(352, 74)
        Me.txtContactFaxExt.Name = "txtContactFaxExt"
        Me.txtContactFaxExt.Size = New System.Drawing.Size(80, 21)
        Me.txtContactFaxExt.TabIndex = 14
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(296, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 20)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "EXT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtContactFax
        '
        Me.txtContactFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFax.Location = New System.Drawing.Point(208, 74)
        Me.txtContactFax.MaxLength = 9
        Me.txtContactFax.Name = "txtContactFax"
        Me.txtContactFax.Size = New System.Drawing.Size(80, 21)
        Me.txtContactFax.TabIndex = 12
        '
        'txtContactAreaCodeFax
        '
        Me.txtContactAreaCodeFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactAreaCodeFax.Location = New System.Drawing.Point(176, 74)
        Me.txtContactAreaCodeFax.MaxLength = 4
        Me.txtContactAreaCodeFax.Name = "txtContactAreaCodeFax"
        Me.txtContactAreaCodeFax.Size = New System.Drawing.Size(32, 21)
        Me.txtContactAreaCodeFax.TabIndex = 11
        '
        'txtContactCountryCodeFax
        '
        Me.txtContactCountryCodeFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactCountryCodeFax.Location = New System.Drawing.Point(144, 74)
        Me.txtContactCountryCodeFax.Name = "txtContactCountryCodeFax"
        Me.txtContactCountryCodeFax.Size = New System.Drawing.Size(32, 21)
        Me.txtContactCountryCodeFax.TabIndex = 10
        '
        'txtContactTelExt
        '
        Me.txtContactTelExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactTelExt.Location = New System.Drawing.Point(352, 53)
        Me.txtContactTelExt.Name = "txtContactTelExt"
        Me.txtContactTelExt.Size = New System.Drawing.Size(80, 21)
        Me.txtContactTelExt.TabIndex = 8
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(296, 53)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 20)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "EXT"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtContactTel
        '
        Me.txtContactTel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactTel.Location = New System.Drawing.Point(208, 53)
        Me.txtContactTel.MaxLength = 9
        Me.txtContactTel.Name = "txtContactTel"
        Me.txtContactTel.Size = New System.Drawing.Size(80, 21)
        Me.txtContactTel.TabIndex = 6
        '
        'txtContactAreaCode
        '
        Me.txtContactAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactAreaCode.Location = New System.Drawing.Point(176, 53)
        Me.txtContactAreaCode.MaxLength = 4
        Me.txtContactAreaCode.Name = "txtContactAreaCode"
        Me.txtContactAreaCode.Size = New System.Drawing.Size(32, 21)
        Me.txtContactAreaCode.TabIndex = 5
        '
        'txtContactCountryCode
        '
        Me.txtContactCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactCountryCode.Location = New System.Drawing.Point(144, 53)
        Me.txtContactCountryCode.Name = "txtContactCountryCode"
        Me.txtContactCountryCode.Size = New System.Drawing.Size(32, 21)
        Me.txtContactCountryCode.TabIndex = 4
        '
        'txtContactLName
        '
        Me.txtContactLName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactLName.Location = New System.Drawing.Point(264, 32)
        Me.txtContactLName.MaxLength = 30
        Me.txtContactLName.Name = "txtContactLName"
        Me.txtContactLName.Size = New System.Drawing.Size(168, 21)
        Me.txtContactLName.TabIndex = 2
        '
        'txtContactFName
        '
        Me.txtContactFName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFName.Location = New System.Drawing.Point(144, 32)
        Me.txtContactFName.MaxLength = 30
        Me.txtContactFName.Name = "txtContactFName"
        Me.txtContactFName.Size = New System.Drawing.Size(120, 21)
        Me.txtContactFName.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(136, 20)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "EMAIL"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 20)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "FIRST/LAST NAME"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(72, 53)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(64, 22)
        Me.cboPhoneType1.TabIndex = 43
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(72, 74)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(64, 22)
        Me.cboPhoneType2.TabIndex = 44
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboTAType)
        Me.GroupBox3.Controls.Add(Me.btnIncentiveNo)
        Me.GroupBox3.Controls.Add(Me.btnIncentiveYes)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtComm)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Location = New System.Drawing.Point(454, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(442, 129)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "COMMISSION"
        '
        'cboTAType
        '
        Me.cboTAType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTAType.Location = New System.Drawing.Point(96, 24)
        Me.cboTAType.Name = "cboTAType"
        Me.cboTAType.Size = New System.Drawing.Size(160, 21)
        Me.cboTAType.TabIndex = 1
        '
        'btnIncentiveNo
        '
        Me.btnIncentiveNo.Checked = True
        Me.btnIncentiveNo.Location = New System.Drawing.Point(320, 64)
        Me.btnIncentiveNo.Name = "btnIncentiveNo"
        Me.btnIncentiveNo.Size = New System.Drawing.Size(90, 24)
        Me.btnIncentiveNo.TabIndex = 7
        Me.btnIncentiveNo.TabStop = True
        Me.btnIncentiveNo.Text = "NO"
        '
        'btnIncentiveYes
        '
        Me.btnIncentiveYes.Location = New System.Drawing.Point(207, 64)
        Me.btnIncentiveYes.Name = "btnIncentiveYes"
        Me.btnIncentiveYes.Size = New System.Drawing.Size(90, 24)
        Me.btnIncentiveYes.TabIndex = 6
        Me.btnIncentiveYes.Text = "YES"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(408, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 24)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "%"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComm
        '
        Me.txtComm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComm.Location = New System.Drawing.Point(360, 24)
        Me.txtComm.Name = "txtComm"
        Me.txtComm.Size = New System.Drawing.Size(40, 21)
        Me.txtComm.TabIndex = 3
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(24, 64)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(176, 32)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "ENABLE T/A INCENTIVE"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(264, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 20)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "COMMISSION"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(24, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 21)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "T/A TYPE"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtVATNumber)
        Me.GroupBox2.Controls.Add(Me.lblVATNumber)
        Me.GroupBox2.Controls.Add(Me.txtTaxNumber)
        Me.GroupBox2.Controls.Add(Me.lblTaxNumber)
        Me.GroupBox2.Controls.Add(Me.cboLang)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.cboCountry)
        Me.GroupBox2.Controls.Add(Me.cboAgency)
        Me.GroupBox2.Controls.Add(Me.cboSource)
        Me.GroupBox2.Controls.Add(Me.btn1099No)
        Me.GroupBox2.Controls.Add(Me.btn1099Yes)
        Me.GroupBox2.Controls.Add(Me.txtFedID)
        Me.GroupBox2.Controls.Add(Me.txtZip)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.txtAdd2)
        Me.GroupBox2.Controls.Add(Me.txtAdd1)
        Me.GroupBox2.Controls.Add(Me.cboIATA)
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
        Me.GroupBox2.Controls.Add(Me.txtIATA)
        Me.GroupBox2.Controls.Add(Me.txtAGencyName)
        Me.GroupBox2.Controls.Add(Me.btnAddNew)
        Me.GroupBox2.Controls.Add(Me.btnDelete)
        Me.GroupBox2.Controls.Add(Me.txtState)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(445, 394)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "T/A INFORMATION"
        '
        'txtVATNumber
        '
        Me.txtVATNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATNumber.Location = New System.Drawing.Point(144, 342)
        Me.txtVATNumber.MaxLength = 20
        Me.txtVATNumber.Name = "txtVATNumber"
        Me.txtVATNumber.Size = New System.Drawing.Size(141, 22)
        Me.txtVATNumber.TabIndex = 28
        Me.txtVATNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVATNumber
        '
        Me.lblVATNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVATNumber.Location = New System.Drawing.Point(8, 340)
        Me.lblVATNumber.Name = "lblVATNumber"
        Me.lblVATNumber.Size = New System.Drawing.Size(131, 23)
        Me.lblVATNumber.TabIndex = 27
        Me.lblVATNumber.Text = "VAT NUMBER"
        Me.lblVATNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxNumber.Location = New System.Drawing.Point(144, 315)
        Me.txtTaxNumber.MaxLength = 20
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.Size = New System.Drawing.Size(141, 22)
        Me.txtTaxNumber.TabIndex = 26
        Me.txtTaxNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTaxNumber
        '
        Me.lblTaxNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxNumber.Location = New System.Drawing.Point(8, 311)
        Me.lblTaxNumber.Name = "lblTaxNumber"
        Me.lblTaxNumber.Size = New System.Drawing.Size(131, 23)
        Me.lblTaxNumber.TabIndex = 25
        Me.lblTaxNumber.Text = "TAX CODE"
        Me.lblTaxNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLang
        '
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.Location = New System.Drawing.Point(144, 288)
        Me.cboLang.MaxDropDownItems = 10
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(121, 22)
        Me.cboLang.TabIndex = 24
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 285)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(136, 20)
        Me.Label33.TabIndex = 23
        Me.Label33.Text = "LANGUAGE"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(144, 180)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(146, 22)
        Me.cboCountry.TabIndex = 15
        '
        'cboAgency
        '
        Me.cboAgency.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAgency.Location = New System.Drawing.Point(144, 50)
        Me.cboAgency.Name = "cboAgency"
        Me.cboAgency.Size = New System.Drawing.Size(288, 21)
        Me.cboAgency.TabIndex = 3
        '
        'cboSource
        '
        Me.cboSource.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.Location = New System.Drawing.Point(144, 262)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(96, 21)
        Me.cboSource.TabIndex = 22
        '
        'btn1099No
        '
        Me.btn1099No.Checked = True
        Me.btn1099No.Location = New System.Drawing.Point(222, 233)
        Me.btn1099No.Name = "btn1099No"
        Me.btn1099No.Size = New System.Drawing.Size(56, 24)
        Me.btn1099No.TabIndex = 20
        Me.btn1099No.TabStop = True
        Me.btn1099No.Text = "NO"
        '
        'btn1099Yes
        '
        Me.btn1099Yes.Location = New System.Drawing.Point(152, 233)
        Me.btn1099Yes.Name = "btn1099Yes"
        Me.btn1099Yes.Size = New System.Drawing.Size(56, 24)
        Me.btn1099Yes.TabIndex = 19
        Me.btn1099Yes.Text = "YES"
        '
        'txtFedID
        '
        Me.txtFedID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFedID.Location = New System.Drawing.Point(144, 207)
        Me.txtFedID.Name = "txtFedID"
        Me.txtFedID.Size = New System.Drawing.Size(168, 21)
        Me.txtFedID.TabIndex = 17
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(333, 154)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(99, 21)
        Me.txtZip.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(222, 154)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(105, 20)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "ZIP CODE"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(144, 128)
        Me.txtCity.MaxLength = 40
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(288, 21)
        Me.txtCity.TabIndex = 11
        '
        'txtAdd2
        '
        Me.txtAdd2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2.Location = New System.Drawing.Point(144, 102)
        Me.txtAdd2.MaxLength = 40
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(288, 21)
        Me.txtAdd2.TabIndex = 7
        '
        'txtAdd1
        '
        Me.txtAdd1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1.Location = New System.Drawing.Point(144, 76)
        Me.txtAdd1.MaxLength = 40
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(288, 21)
        Me.txtAdd1.TabIndex = 5
        '
        'cboIATA
        '
        Me.cboIATA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIATA.Location = New System.Drawing.Point(144, 24)
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(160, 21)
        Me.cboIATA.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 259)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 20)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "COMPANY CODE"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 233)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 20)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "FORM 1099 ?"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 207)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 20)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "FEDERAL TAX ID"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 20)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "COUNTRY"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 20)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "STATE/PROV"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 20)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "CITY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "ADDRESS 2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "ADDRESS 1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "AGENCY NAME"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IATA #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIATA
        '
        Me.txtIATA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIATA.Location = New System.Drawing.Point(144, 24)
        Me.txtIATA.Name = "txtIATA"
        Me.txtIATA.Size = New System.Drawing.Size(160, 21)
        Me.txtIATA.TabIndex = 1
        '
        'txtAGencyName
        '
        Me.txtAGencyName.Enabled = False
        Me.txtAGencyName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAGencyName.Location = New System.Drawing.Point(144, 50)
        Me.txtAGencyName.MaxLength = 60
        Me.txtAGencyName.Name = "txtAGencyName"
        Me.txtAGencyName.Size = New System.Drawing.Size(288, 21)
        Me.txtAGencyName.TabIndex = 4
        Me.txtAGencyName.Visible = False
        '
        'btnAddNew
        '
        Me.btnAddNew.BackgroundImage = CType(resources.GetObject("btnAddNew.BackgroundImage"), System.Drawing.Image)
        Me.btnAddNew.Location = New System.Drawing.Point(336, 13)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(76, 32)
        Me.btnAddNew.TabIndex = 6
        Me.btnAddNew.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(336, 13)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(76, 32)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.TabStop = False
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(144, 154)
        Me.txtState.MaxLength = 40
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(72, 21)
        Me.txtState.TabIndex = 13
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(601, 580)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(168, 20)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "Comments"
        Me.Label37.Visible = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 601)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 20)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "FAX NUMBER"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 577)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(143, 20)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "PHONE NUMBER"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Visible = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(348, 567)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 41
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(468, 567)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 42
        Me.pbCancel.TabStop = False
        '
        'frmAccTra_Home
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccTra_Home"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.grpComments.ResumeLayout(False)
        Me.grpComments.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.btnAddNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
