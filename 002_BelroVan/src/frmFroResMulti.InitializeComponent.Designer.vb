Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResMulti))
        Me.grpGrid = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cboSpRsRqDept = New System.Windows.Forms.ComboBox()
        Me.cboSpRsRqDate = New System.Windows.Forms.ComboBox()
        Me.txtSpRsRq = New System.Windows.Forms.TextBox()
        Me.lblSpRsRqDate = New System.Windows.Forms.Label()
        Me.btnNewSpRsRq = New System.Windows.Forms.Button()
        Me.grdSpecialRequests = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grdGuestTextRequests = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpSpecialRequest = New System.Windows.Forms.GroupBox()
        Me.lblRatePrivate = New System.Windows.Forms.Label()
        Me.cboDEP = New System.Windows.Forms.ComboBox()
        Me.lblOWeekEnd = New System.Windows.Forms.Label()
        Me.lblOWeekDay = New System.Windows.Forms.Label()
        Me.txtOverrideWE = New System.Windows.Forms.TextBox()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.txtOverrideWD = New System.Windows.Forms.TextBox()
        Me.lblOverride = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.cboRequestDate = New System.Windows.Forms.ComboBox()
        Me.btnNewReq = New System.Windows.Forms.Button()
        Me.txtRequest = New System.Windows.Forms.TextBox()
        Me.lblRequestDate = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.txtCharges = New System.Windows.Forms.TextBox()
        Me.lblCharges = New System.Windows.Forms.Label()
        Me.grdRate = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpTax = New System.Windows.Forms.GroupBox()
        Me.cboSalesExemption = New System.Windows.Forms.ComboBox()
        Me.lblSalesExemption = New System.Windows.Forms.Label()
        Me.cboRevenueExemption = New System.Windows.Forms.ComboBox()
        Me.lblRevenueExemption = New System.Windows.Forms.Label()
        Me.lblRev7 = New System.Windows.Forms.Label()
        Me.chkTax7No = New System.Windows.Forms.CheckBox()
        Me.chkTax7Yes = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtTaxExemptReason = New System.Windows.Forms.TextBox()
        Me.lblRev6 = New System.Windows.Forms.Label()
        Me.chkTax6No = New System.Windows.Forms.CheckBox()
        Me.chkTax6Yes = New System.Windows.Forms.CheckBox()
        Me.lblRev5 = New System.Windows.Forms.Label()
        Me.lblRev4 = New System.Windows.Forms.Label()
        Me.lblRev3 = New System.Windows.Forms.Label()
        Me.lblRev2 = New System.Windows.Forms.Label()
        Me.lblRev1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkTax5No = New System.Windows.Forms.CheckBox()
        Me.chkTax5Yes = New System.Windows.Forms.CheckBox()
        Me.chkTax4No = New System.Windows.Forms.CheckBox()
        Me.chkTax4Yes = New System.Windows.Forms.CheckBox()
        Me.chkTax3No = New System.Windows.Forms.CheckBox()
        Me.chkTax3Yes = New System.Windows.Forms.CheckBox()
        Me.chkTax2No = New System.Windows.Forms.CheckBox()
        Me.chkTax2Yes = New System.Windows.Forms.CheckBox()
        Me.chkTax1No = New System.Windows.Forms.CheckBox()
        Me.chkTax1Yes = New System.Windows.Forms.CheckBox()
        Me.grpDBGrid = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.grpTA = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtRemarksTA = New System.Windows.Forms.TextBox()
        Me.grpCommission = New System.Windows.Forms.GroupBox()
        Me.cboTAType = New System.Windows.Forms.ComboBox()
        Me.optIncentiveN = New System.Windows.Forms.RadioButton()
        Me.optIncentiveY = New System.Windows.Forms.RadioButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtComm = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboTASource = New System.Windows.Forms.ComboBox()
        Me.opt1099N = New System.Windows.Forms.RadioButton()
        Me.opt1099Y = New System.Windows.Forms.RadioButton()
        Me.txtFedID = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.grpProfile = New System.Windows.Forms.GroupBox()
        Me.grpCLAllowToBill = New System.Windows.Forms.GroupBox()
        Me.rbCLAllowRT = New System.Windows.Forms.RadioButton()
        Me.rbCLAllowAll = New System.Windows.Forms.RadioButton()
        Me.LblComments = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.grpTaxExempt = New System.Windows.Forms.GroupBox()
        Me.optTaxEmptN = New System.Windows.Forms.RadioButton()
        Me.optTaxEmptY = New System.Windows.Forms.RadioButton()
        Me.grpRateOverride = New System.Windows.Forms.GroupBox()
        Me.rdoOverrideNo = New System.Windows.Forms.RadioButton()
        Me.rdoOverrideYes = New System.Windows.Forms.RadioButton()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.txtRevYTD = New System.Windows.Forms.TextBox()
        Me.txtRevMTD = New System.Windows.Forms.TextBox()
        Me.cboDiscountWkEnd = New System.Windows.Forms.ComboBox()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.txtCreditLimit = New System.Windows.Forms.TextBox()
        Me.cboTerms = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboDiscountWkDay = New System.Windows.Forms.ComboBox()
        Me.cboMarket = New System.Windows.Forms.ComboBox()
        Me.cboReferal = New System.Windows.Forms.ComboBox()
        Me.txtOverrideWkday = New System.Windows.Forms.TextBox()
        Me.txtOverrideWkend = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.grpAuthToBook = New System.Windows.Forms.GroupBox()
        Me.txtAllowToBk3 = New System.Windows.Forms.TextBox()
        Me.txtAllowToBk2 = New System.Windows.Forms.TextBox()
        Me.txtAllowtoBk1 = New System.Windows.Forms.TextBox()
        Me.grpCompanyInfo = New System.Windows.Forms.GroupBox()
        Me.lblVatNumber = New System.Windows.Forms.Label()
        Me.lblTaxNumber = New System.Windows.Forms.Label()
        Me.txtVatNumber = New System.Windows.Forms.TextBox()
        Me.txtTaxNumber = New System.Windows.Forms.TextBox()
        Me.btnBW_WS_LU = New System.Windows.Forms.Button()
        Me.txtContactLName = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnNewSource = New System.Windows.Forms.Button()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtContactFName = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.txtFCountryCode = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.txtTelExt = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFAreaCode = New System.Windows.Forms.TextBox()
        Me.txtFaxExt = New System.Windows.Forms.TextBox()
        Me.cboSourceCompany = New System.Windows.Forms.ComboBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.cboIATA = New System.Windows.Forms.ComboBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.btnHistoryOld = New System.Windows.Forms.Button()
        Me.btnHistoryNew = New System.Windows.Forms.Button()
        Me.grdHistory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpHistory = New System.Windows.Forms.GroupBox()
        Me.grdSearch = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnPending = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnInvoiceComm = New System.Windows.Forms.Button()
        Me.btnDigitalInvoice = New System.Windows.Forms.Button()
        Me.grpGrid.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdSpecialRequests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdGuestTextRequests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSpecialRequest.SuspendLayout()
        CType(Me.grdRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTax.SuspendLayout()
        Me.grpTA.SuspendLayout()
        Me.grpCommission.SuspendLayout()
        Me.grpProfile.SuspendLayout()
        Me.grpCLAllowToBill.SuspendLayout()
        Me.grpTaxExempt.SuspendLayout()
        Me.grpRateOverride.SuspendLayout()
        Me.grpAuthToBook.SuspendLayout()
        Me.grpCompanyInfo.SuspendLayout()
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHistory.SuspendLayout()
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpGrid
        '
        Me.grpGrid.Controls.Add(Me.lblRatePrivate)
        Me.grpGrid.Controls.Add(Me.cboDEP)
        Me.grpGrid.Controls.Add(Me.lblOWeekEnd)
        Me.grpGrid.Controls.Add(Me.lblOWeekDay)
        Me.grpGrid.Controls.Add(Me.txtOverrideWE)
        Me.grpGrid.Controls.Add(Me.txtTotal)
        Me.grpGrid.Controls.Add(Me.txtTax)
        Me.grpGrid.Controls.Add(Me.btnApply)
        Me.grpGrid.Controls.Add(Me.txtOverrideWD)
        Me.grpGrid.Controls.Add(Me.lblOverride)
        Me.grpGrid.Controls.Add(Me.lblTotal)
        Me.grpGrid.Controls.Add(Me.cboRequestDate)
        Me.grpGrid.Controls.Add(Me.btnNewReq)
        Me.grpGrid.Controls.Add(Me.txtRequest)
        Me.grpGrid.Controls.Add(Me.lblRequestDate)
        Me.grpGrid.Controls.Add(Me.lblTax)
        Me.grpGrid.Controls.Add(Me.txtCharges)
        Me.grpGrid.Controls.Add(Me.lblCharges)
        Me.grpGrid.Controls.Add(Me.grdRate)
        Me.grpGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpGrid.Location = New System.Drawing.Point(8, 0)
        Me.grpGrid.Name = "grpGrid"
        Me.grpGrid.Size = New System.Drawing.Size(897, 266)
        Me.grpGrid.TabIndex = 82
        Me.grpGrid.TabStop = False
        Me.grpGrid.Text = "Daily Rate Detail"
        Me.grpGrid.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(15, 22)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(770, 232)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.cboSpRsRqDept)
        Me.TabPage1.Controls.Add(Me.cboSpRsRqDate)
        Me.TabPage1.Controls.Add(Me.txtSpRsRq)
        Me.TabPage1.Controls.Add(Me.lblSpRsRqDate)
        Me.TabPage1.Controls.Add(Me.btnNewSpRsRq)
        Me.TabPage1.Controls.Add(Me.grdSpecialRequests)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(762, 206)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Special Requests"
        '
        'cboSpRsRqDept
        '
        Me.cboSpRsRqDept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpRsRqDept.DropDownWidth = 130
        Me.cboSpRsRqDept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSpRsRqDept.Location = New System.Drawing.Point(571, 179)
        Me.cboSpRsRqDept.Name = "cboSpRsRqDept"
        Me.cboSpRsRqDept.Size = New System.Drawing.Size(90, 21)
        Me.cboSpRsRqDept.TabIndex = 12
        Me.cboSpRsRqDept.Tag = "DEP"
        Me.cboSpRsRqDept.Visible = False
        '
        'cboSpRsRqDate
        '
        Me.cboSpRsRqDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpRsRqDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSpRsRqDate.Location = New System.Drawing.Point(42, 179)
        Me.cboSpRsRqDate.Name = "cboSpRsRqDate"
        Me.cboSpRsRqDate.Size = New System.Drawing.Size(123, 21)
        Me.cboSpRsRqDate.TabIndex = 10
        Me.cboSpRsRqDate.Visible = False
        '
        'txtSpRsRq
        '
        Me.txtSpRsRq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpRsRq.Location = New System.Drawing.Point(171, 179)
        Me.txtSpRsRq.MaxLength = 100
        Me.txtSpRsRq.Name = "txtSpRsRq"
        Me.txtSpRsRq.Size = New System.Drawing.Size(394, 20)
        Me.txtSpRsRq.TabIndex = 11
        Me.txtSpRsRq.Visible = False
        '
        'lblSpRsRqDate
        '
        Me.lblSpRsRqDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpRsRqDate.Location = New System.Drawing.Point(13, 182)
        Me.lblSpRsRqDate.Name = "lblSpRsRqDate"
        Me.lblSpRsRqDate.Size = New System.Drawing.Size(40, 16)
        Me.lblSpRsRqDate.TabIndex = 9
        Me.lblSpRsRqDate.Text = "Date"
        Me.lblSpRsRqDate.Visible = False
        '
        'btnNewSpRsRq
        '
        Me.btnNewSpRsRq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewSpRsRq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewSpRsRq.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewSpRsRq.Image = CType(resources.GetObject("btnNewSpRsRq.Image"), System.Drawing.Image)
        Me.btnNewSpRsRq.Location = New System.Drawing.Point(679, 178)
        Me.btnNewSpRsRq.Name = "btnNewSpRsRq"
        Me.btnNewSpRsRq.Size = New System.Drawing.Size(59, 20)
        Me.btnNewSpRsRq.TabIndex = 3
        Me.btnNewSpRsRq.Visible = False
        '
        'grdSpecialRequests
        '
        Me.grdSpecialRequests.ColumnInfo = "12,0,0,0,0,95,Columns:0{Caption:""# of Rooms"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption:""Available"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Captio" & _
    "n:""Room Type"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Caption:""Rate"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdSpecialRequests.ExtendLastCol = True
        Me.grdSpecialRequests.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSpecialRequests.Location = New System.Drawing.Point(12, 12)
        Me.grdSpecialRequests.Name = "grdSpecialRequests"
        Me.grdSpecialRequests.Rows.DefaultSize = 19
        Me.grdSpecialRequests.Size = New System.Drawing.Size(740, 160)
        Me.grdSpecialRequests.StyleInfo = resources.GetString("grdSpecialRequests.StyleInfo")
        Me.grdSpecialRequests.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.grdGuestTextRequests)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(762, 206)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Guest Text Requests"
        '
        'grdGuestTextRequests
        '
        Me.grdGuestTextRequests.ColumnInfo = "12,0,0,0,0,95,Columns:0{Caption:""# of Rooms"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption:""Available"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Captio" & _
    "n:""Room Type"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Caption:""Rate"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdGuestTextRequests.ExtendLastCol = True
        Me.grdGuestTextRequests.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGuestTextRequests.Location = New System.Drawing.Point(12, 12)
        Me.grdGuestTextRequests.Name = "grdGuestTextRequests"
        Me.grdGuestTextRequests.Rows.DefaultSize = 19
        Me.grdGuestTextRequests.Size = New System.Drawing.Size(740, 181)
        Me.grdGuestTextRequests.StyleInfo = resources.GetString("grdGuestTextRequests.StyleInfo")
        Me.grdGuestTextRequests.TabIndex = 2
        '
        'grpSpecialRequest
        '
        Me.grpSpecialRequest.Controls.Add(Me.TabControl1)
        Me.grpSpecialRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSpecialRequest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSpecialRequest.Location = New System.Drawing.Point(8, 0)
        Me.grpSpecialRequest.Name = "grpSpecialRequest"
        Me.grpSpecialRequest.Size = New System.Drawing.Size(792, 266)
        Me.grpSpecialRequest.TabIndex = 106
        Me.grpSpecialRequest.TabStop = False
        Me.grpSpecialRequest.Text = "Special Request"
        Me.grpSpecialRequest.Visible = False
        '
        'lblRatePrivate
        '
        Me.lblRatePrivate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblRatePrivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRatePrivate.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRatePrivate.Location = New System.Drawing.Point(8, 218)
        Me.lblRatePrivate.Name = "lblRatePrivate"
        Me.lblRatePrivate.Size = New System.Drawing.Size(264, 16)
        Me.lblRatePrivate.TabIndex = 105
        Me.lblRatePrivate.Text = "Rate is Private"
        Me.lblRatePrivate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRatePrivate.Visible = False
        '
        'cboDEP
        '
        Me.cboDEP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDEP.DropDownWidth = 130
        Me.cboDEP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDEP.Location = New System.Drawing.Point(590, 24)
        Me.cboDEP.Name = "cboDEP"
        Me.cboDEP.Size = New System.Drawing.Size(90, 21)
        Me.cboDEP.TabIndex = 8
        Me.cboDEP.Tag = "DEP"
        Me.cboDEP.Visible = False
        '
        'lblOWeekEnd
        '
        Me.lblOWeekEnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblOWeekEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOWeekEnd.Location = New System.Drawing.Point(265, 236)
        Me.lblOWeekEnd.Name = "lblOWeekEnd"
        Me.lblOWeekEnd.Size = New System.Drawing.Size(64, 24)
        Me.lblOWeekEnd.TabIndex = 104
        Me.lblOWeekEnd.Text = "Weekend"
        Me.lblOWeekEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOWeekEnd.Visible = False
        '
        'lblOWeekDay
        '
        Me.lblOWeekDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblOWeekDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOWeekDay.Location = New System.Drawing.Point(91, 234)
        Me.lblOWeekDay.Name = "lblOWeekDay"
        Me.lblOWeekDay.Size = New System.Drawing.Size(100, 24)
        Me.lblOWeekDay.TabIndex = 103
        Me.lblOWeekDay.Text = "Weekday "
        Me.lblOWeekDay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOWeekDay.Visible = False
        '
        'txtOverrideWE
        '
        Me.txtOverrideWE.BackColor = System.Drawing.SystemColors.Window
        Me.txtOverrideWE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverrideWE.Location = New System.Drawing.Point(336, 237)
        Me.txtOverrideWE.MaxLength = 11
        Me.txtOverrideWE.Name = "txtOverrideWE"
        Me.txtOverrideWE.Size = New System.Drawing.Size(67, 20)
        Me.txtOverrideWE.TabIndex = 101
        Me.txtOverrideWE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverrideWE.Visible = False
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(795, 237)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(96, 20)
        Me.txtTotal.TabIndex = 98
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal.Visible = False
        '
        'txtTax
        '
        Me.txtTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTax.Location = New System.Drawing.Point(663, 237)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(81, 20)
        Me.txtTax.TabIndex = 96
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTax.Visible = False
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.ForeColor = System.Drawing.Color.Transparent
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        Me.btnApply.Location = New System.Drawing.Point(424, 237)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(56, 24)
        Me.btnApply.TabIndex = 102
        Me.btnApply.Visible = False
        '
        'txtOverrideWD
        '
        Me.txtOverrideWD.BackColor = System.Drawing.SystemColors.Window
        Me.txtOverrideWD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverrideWD.Location = New System.Drawing.Point(197, 237)
        Me.txtOverrideWD.MaxLength = 11
        Me.txtOverrideWD.Name = "txtOverrideWD"
        Me.txtOverrideWD.Size = New System.Drawing.Size(67, 20)
        Me.txtOverrideWD.TabIndex = 100
        Me.txtOverrideWD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverrideWD.Visible = False
        '
        'lblOverride
        '
        Me.lblOverride.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverride.Location = New System.Drawing.Point(8, 237)
        Me.lblOverride.Name = "lblOverride"
        Me.lblOverride.Size = New System.Drawing.Size(120, 24)
        Me.lblOverride.TabIndex = 99
        Me.lblOverride.Text = "Global Override:"
        Me.lblOverride.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOverride.Visible = False
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(720, 237)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(72, 24)
        Me.lblTotal.TabIndex = 97
        Me.lblTotal.Text = "Total: "
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotal.Visible = False
        '
        'cboRequestDate
        '
        Me.cboRequestDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRequestDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRequestDate.Location = New System.Drawing.Point(61, 24)
        Me.cboRequestDate.Name = "cboRequestDate"
        Me.cboRequestDate.Size = New System.Drawing.Size(123, 21)
        Me.cboRequestDate.TabIndex = 6
        Me.cboRequestDate.Visible = False
        '
        'btnNewReq
        '
        Me.btnNewReq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewReq.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewReq.Image = CType(resources.GetObject("btnNewReq.Image"), System.Drawing.Image)
        Me.btnNewReq.Location = New System.Drawing.Point(686, 24)
        Me.btnNewReq.Name = "btnNewReq"
        Me.btnNewReq.Size = New System.Drawing.Size(59, 20)
        Me.btnNewReq.TabIndex = 2
        Me.btnNewReq.Visible = False
        '
        'txtRequest
        '
        Me.txtRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRequest.Location = New System.Drawing.Point(184, 24)
        Me.txtRequest.MaxLength = 100
        Me.txtRequest.Name = "txtRequest"
        Me.txtRequest.Size = New System.Drawing.Size(394, 20)
        Me.txtRequest.TabIndex = 7
        Me.txtRequest.Visible = False
        '
        'lblRequestDate
        '
        Me.lblRequestDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequestDate.Location = New System.Drawing.Point(16, 28)
        Me.lblRequestDate.Name = "lblRequestDate"
        Me.lblRequestDate.Size = New System.Drawing.Size(40, 16)
        Me.lblRequestDate.TabIndex = 5
        Me.lblRequestDate.Text = "Date"
        Me.lblRequestDate.Visible = False
        '
        'lblTax
        '
        Me.lblTax.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTax.Location = New System.Drawing.Point(632, 237)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(36, 24)
        Me.lblTax.TabIndex = 94
        Me.lblTax.Text = "Tax: "
        Me.lblTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTax.Visible = False
        '
        'txtCharges
        '
        Me.txtCharges.BackColor = System.Drawing.SystemColors.Window
        Me.txtCharges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCharges.Location = New System.Drawing.Point(552, 237)
        Me.txtCharges.Name = "txtCharges"
        Me.txtCharges.ReadOnly = True
        Me.txtCharges.Size = New System.Drawing.Size(80, 20)
        Me.txtCharges.TabIndex = 95
        Me.txtCharges.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCharges.Visible = False
        '
        'lblCharges
        '
        Me.lblCharges.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblCharges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCharges.Location = New System.Drawing.Point(488, 237)
        Me.lblCharges.Name = "lblCharges"
        Me.lblCharges.Size = New System.Drawing.Size(64, 24)
        Me.lblCharges.TabIndex = 93
        Me.lblCharges.Text = "Charges: "
        Me.lblCharges.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCharges.Visible = False
        '
        'grdRate
        '
        Me.grdRate.ColumnInfo = "12,0,0,0,0,95,Columns:0{Caption:""# of Rooms"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption:""Available"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Captio" & _
    "n:""Room Type"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Caption:""Rate"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdRate.ExtendLastCol = True
        Me.grdRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRate.Location = New System.Drawing.Point(4, 22)
        Me.grdRate.Name = "grdRate"
        Me.grdRate.Rows.DefaultSize = 19
        Me.grdRate.Size = New System.Drawing.Size(889, 192)
        Me.grdRate.StyleInfo = resources.GetString("grdRate.StyleInfo")
        Me.grdRate.TabIndex = 1
        '
        'grpTax
        '
        Me.grpTax.Controls.Add(Me.cboSalesExemption)
        Me.grpTax.Controls.Add(Me.lblSalesExemption)
        Me.grpTax.Controls.Add(Me.cboRevenueExemption)
        Me.grpTax.Controls.Add(Me.lblRevenueExemption)
        Me.grpTax.Controls.Add(Me.lblRev7)
        Me.grpTax.Controls.Add(Me.chkTax7No)
        Me.grpTax.Controls.Add(Me.chkTax7Yes)
        Me.grpTax.Controls.Add(Me.Label28)
        Me.grpTax.Controls.Add(Me.txtTaxExemptReason)
        Me.grpTax.Controls.Add(Me.lblRev6)
        Me.grpTax.Controls.Add(Me.chkTax6No)
        Me.grpTax.Controls.Add(Me.chkTax6Yes)
        Me.grpTax.Controls.Add(Me.lblRev5)
        Me.grpTax.Controls.Add(Me.lblRev4)
        Me.grpTax.Controls.Add(Me.lblRev3)
        Me.grpTax.Controls.Add(Me.lblRev2)
        Me.grpTax.Controls.Add(Me.lblRev1)
        Me.grpTax.Controls.Add(Me.Label2)
        Me.grpTax.Controls.Add(Me.Label1)
        Me.grpTax.Controls.Add(Me.chkTax5No)
        Me.grpTax.Controls.Add(Me.chkTax5Yes)
        Me.grpTax.Controls.Add(Me.chkTax4No)
        Me.grpTax.Controls.Add(Me.chkTax4Yes)
        Me.grpTax.Controls.Add(Me.chkTax3No)
        Me.grpTax.Controls.Add(Me.chkTax3Yes)
        Me.grpTax.Controls.Add(Me.chkTax2No)
        Me.grpTax.Controls.Add(Me.chkTax2Yes)
        Me.grpTax.Controls.Add(Me.chkTax1No)
        Me.grpTax.Controls.Add(Me.chkTax1Yes)
        Me.grpTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTax.ForeColor = System.Drawing.Color.BlueViolet
        Me.grpTax.Location = New System.Drawing.Point(16, 16)
        Me.grpTax.Name = "grpTax"
        Me.grpTax.Size = New System.Drawing.Size(336, 358)
        Me.grpTax.TabIndex = 83
        Me.grpTax.TabStop = False
        Me.grpTax.Text = "Revenue Tax Exemption"
        Me.grpTax.Visible = False
        '
        'cboSalesExemption
        '
        Me.cboSalesExemption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesExemption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSalesExemption.ItemHeight = 13
        Me.cboSalesExemption.Location = New System.Drawing.Point(154, 323)
        Me.cboSalesExemption.MaxDropDownItems = 10
        Me.cboSalesExemption.Name = "cboSalesExemption"
        Me.cboSalesExemption.Size = New System.Drawing.Size(167, 21)
        Me.cboSalesExemption.TabIndex = 50
        Me.cboSalesExemption.Tag = ""
        '
        'lblSalesExemption
        '
        Me.lblSalesExemption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesExemption.Location = New System.Drawing.Point(8, 327)
        Me.lblSalesExemption.Name = "lblSalesExemption"
        Me.lblSalesExemption.Size = New System.Drawing.Size(128, 16)
        Me.lblSalesExemption.TabIndex = 49
        Me.lblSalesExemption.Text = "Sales Exemption"
        '
        'cboRevenueExemption
        '
        Me.cboRevenueExemption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRevenueExemption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRevenueExemption.ItemHeight = 13
        Me.cboRevenueExemption.Location = New System.Drawing.Point(154, 292)
        Me.cboRevenueExemption.MaxDropDownItems = 10
        Me.cboRevenueExemption.Name = "cboRevenueExemption"
        Me.cboRevenueExemption.Size = New System.Drawing.Size(167, 21)
        Me.cboRevenueExemption.TabIndex = 48
        Me.cboRevenueExemption.Tag = ""
        '
        'lblRevenueExemption
        '
        Me.lblRevenueExemption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevenueExemption.Location = New System.Drawing.Point(8, 296)
        Me.lblRevenueExemption.Name = "lblRevenueExemption"
        Me.lblRevenueExemption.Size = New System.Drawing.Size(128, 16)
        Me.lblRevenueExemption.TabIndex = 25
        Me.lblRevenueExemption.Text = "Revenue Exemption"
        '
        'lblRev7
        '
        Me.lblRev7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev7.Location = New System.Drawing.Point(8, 216)
        Me.lblRev7.Name = "lblRev7"
        Me.lblRev7.Size = New System.Drawing.Size(152, 16)
        Me.lblRev7.TabIndex = 20
        Me.lblRev7.Text = "Exempt Flat Tax"
        '
        'chkTax7No
        '
        Me.chkTax7No.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax7No.Location = New System.Drawing.Point(276, 216)
        Me.chkTax7No.Name = "chkTax7No"
        Me.chkTax7No.Size = New System.Drawing.Size(48, 16)
        Me.chkTax7No.TabIndex = 22
        '
        'chkTax7Yes
        '
        Me.chkTax7Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax7Yes.Location = New System.Drawing.Point(189, 216)
        Me.chkTax7Yes.Name = "chkTax7Yes"
        Me.chkTax7Yes.Size = New System.Drawing.Size(51, 16)
        Me.chkTax7Yes.TabIndex = 21
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(8, 248)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(152, 16)
        Me.Label28.TabIndex = 23
        Me.Label28.Text = "Tax Exempt Reason:"
        '
        'txtTaxExemptReason
        '
        Me.txtTaxExemptReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxExemptReason.Location = New System.Drawing.Point(8, 264)
        Me.txtTaxExemptReason.MaxLength = 30
        Me.txtTaxExemptReason.Name = "txtTaxExemptReason"
        Me.txtTaxExemptReason.Size = New System.Drawing.Size(320, 20)
        Me.txtTaxExemptReason.TabIndex = 24
        '
        'lblRev6
        '
        Me.lblRev6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev6.Location = New System.Drawing.Point(8, 188)
        Me.lblRev6.Name = "lblRev6"
        Me.lblRev6.Size = New System.Drawing.Size(152, 16)
        Me.lblRev6.TabIndex = 17
        Me.lblRev6.Text = "Exempt Fixed Fee"
        '
        'chkTax6No
        '
        Me.chkTax6No.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax6No.Location = New System.Drawing.Point(276, 188)
        Me.chkTax6No.Name = "chkTax6No"
        Me.chkTax6No.Size = New System.Drawing.Size(48, 16)
        Me.chkTax6No.TabIndex = 19
        '
        'chkTax6Yes
        '
        Me.chkTax6Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax6Yes.Location = New System.Drawing.Point(189, 188)
        Me.chkTax6Yes.Name = "chkTax6Yes"
        Me.chkTax6Yes.Size = New System.Drawing.Size(51, 16)
        Me.chkTax6Yes.TabIndex = 18
        '
        'lblRev5
        '
        Me.lblRev5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev5.Location = New System.Drawing.Point(8, 160)
        Me.lblRev5.Name = "lblRev5"
        Me.lblRev5.Size = New System.Drawing.Size(152, 16)
        Me.lblRev5.TabIndex = 14
        '
        'lblRev4
        '
        Me.lblRev4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev4.Location = New System.Drawing.Point(8, 132)
        Me.lblRev4.Name = "lblRev4"
        Me.lblRev4.Size = New System.Drawing.Size(152, 16)
        Me.lblRev4.TabIndex = 11
        '
        'lblRev3
        '
        Me.lblRev3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev3.Location = New System.Drawing.Point(8, 104)
        Me.lblRev3.Name = "lblRev3"
        Me.lblRev3.Size = New System.Drawing.Size(152, 16)
        Me.lblRev3.TabIndex = 8
        '
        'lblRev2
        '
        Me.lblRev2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev2.Location = New System.Drawing.Point(8, 76)
        Me.lblRev2.Name = "lblRev2"
        Me.lblRev2.Size = New System.Drawing.Size(152, 16)
        Me.lblRev2.TabIndex = 5
        '
        'lblRev1
        '
        Me.lblRev1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev1.Location = New System.Drawing.Point(8, 48)
        Me.lblRev1.Name = "lblRev1"
        Me.lblRev1.Size = New System.Drawing.Size(152, 16)
        Me.lblRev1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(257, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Exempt"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(170, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Charge"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkTax5No
        '
        Me.chkTax5No.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax5No.Location = New System.Drawing.Point(276, 160)
        Me.chkTax5No.Name = "chkTax5No"
        Me.chkTax5No.Size = New System.Drawing.Size(51, 24)
        Me.chkTax5No.TabIndex = 16
        '
        'chkTax5Yes
        '
        Me.chkTax5Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax5Yes.Location = New System.Drawing.Point(189, 160)
        Me.chkTax5Yes.Name = "chkTax5Yes"
        Me.chkTax5Yes.Size = New System.Drawing.Size(50, 24)
        Me.chkTax5Yes.TabIndex = 15
        '
        'chkTax4No
        '
        Me.chkTax4No.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax4No.Location = New System.Drawing.Point(276, 132)
        Me.chkTax4No.Name = "chkTax4No"
        Me.chkTax4No.Size = New System.Drawing.Size(51, 24)
        Me.chkTax4No.TabIndex = 13
        '
        'chkTax4Yes
        '
        Me.chkTax4Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax4Yes.Location = New System.Drawing.Point(189, 132)
        Me.chkTax4Yes.Name = "chkTax4Yes"
        Me.chkTax4Yes.Size = New System.Drawing.Size(50, 24)
        Me.chkTax4Yes.TabIndex = 12
        '
        'chkTax3No
        '
        Me.chkTax3No.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax3No.Location = New System.Drawing.Point(276, 104)
        Me.chkTax3No.Name = "chkTax3No"
        Me.chkTax3No.Size = New System.Drawing.Size(51, 24)
        Me.chkTax3No.TabIndex = 10
        '
        'chkTax3Yes
        '
        Me.chkTax3Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax3Yes.Location = New System.Drawing.Point(189, 104)
        Me.chkTax3Yes.Name = "chkTax3Yes"
        Me.chkTax3Yes.Size = New System.Drawing.Size(50, 24)
        Me.chkTax3Yes.TabIndex = 9
        '
        'chkTax2No
        '
        Me.chkTax2No.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax2No.Location = New System.Drawing.Point(276, 76)
        Me.chkTax2No.Name = "chkTax2No"
        Me.chkTax2No.Size = New System.Drawing.Size(51, 24)
        Me.chkTax2No.TabIndex = 7
        '
        'chkTax2Yes
        '
        Me.chkTax2Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax2Yes.Location = New System.Drawing.Point(189, 76)
        Me.chkTax2Yes.Name = "chkTax2Yes"
        Me.chkTax2Yes.Size = New System.Drawing.Size(50, 24)
        Me.chkTax2Yes.TabIndex = 6
        '
        'chkTax1No
        '
        Me.chkTax1No.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax1No.Location = New System.Drawing.Point(276, 48)
        Me.chkTax1No.Name = "chkTax1No"
        Me.chkTax1No.Size = New System.Drawing.Size(51, 24)
        Me.chkTax1No.TabIndex = 4
        '
        'chkTax1Yes
        '
        Me.chkTax1Yes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTax1Yes.Location = New System.Drawing.Point(189, 48)
        Me.chkTax1Yes.Name = "chkTax1Yes"
        Me.chkTax1Yes.Size = New System.Drawing.Size(50, 24)
        Me.chkTax1Yes.TabIndex = 3
        '
        'grpDBGrid
        '
        Me.grpDBGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDBGrid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grpDBGrid.Location = New System.Drawing.Point(16, 8)
        Me.grpDBGrid.Name = "grpDBGrid"
        Me.grpDBGrid.Size = New System.Drawing.Size(464, 216)
        Me.grpDBGrid.TabIndex = 85
        Me.grpDBGrid.TabStop = False
        Me.grpDBGrid.Text = "Multiple Reservations"
        Me.grpDBGrid.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.ForeColor = System.Drawing.Color.Transparent
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSave.Location = New System.Drawing.Point(671, 554)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 46)
        Me.cmdSave.TabIndex = 82
        Me.cmdSave.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(783, 554)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(93, 46)
        Me.cmdCancel.TabIndex = 83
        '
        'grpTA
        '
        Me.grpTA.Controls.Add(Me.Label30)
        Me.grpTA.Controls.Add(Me.txtRemarksTA)
        Me.grpTA.Controls.Add(Me.grpCommission)
        Me.grpTA.Controls.Add(Me.cboTASource)
        Me.grpTA.Controls.Add(Me.opt1099N)
        Me.grpTA.Controls.Add(Me.opt1099Y)
        Me.grpTA.Controls.Add(Me.txtFedID)
        Me.grpTA.Controls.Add(Me.Label10)
        Me.grpTA.Controls.Add(Me.Label9)
        Me.grpTA.Controls.Add(Me.Label8)
        Me.grpTA.Controls.Add(Me.Label15)
        Me.grpTA.Controls.Add(Me.txtEmail)
        Me.grpTA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTA.Location = New System.Drawing.Point(412, 8)
        Me.grpTA.Name = "grpTA"
        Me.grpTA.Size = New System.Drawing.Size(344, 296)
        Me.grpTA.TabIndex = 0
        Me.grpTA.TabStop = False
        Me.grpTA.Text = "T/A INFORMATION"
        Me.grpTA.Visible = False
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(16, 232)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(132, 20)
        Me.Label30.TabIndex = 71
        Me.Label30.Text = "COMMENTS"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRemarksTA
        '
        Me.txtRemarksTA.BackColor = System.Drawing.Color.White
        Me.txtRemarksTA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarksTA.Location = New System.Drawing.Point(4, 252)
        Me.txtRemarksTA.MaxLength = 255
        Me.txtRemarksTA.Multiline = True
        Me.txtRemarksTA.Name = "txtRemarksTA"
        Me.txtRemarksTA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemarksTA.Size = New System.Drawing.Size(336, 37)
        Me.txtRemarksTA.TabIndex = 70
        '
        'grpCommission
        '
        Me.grpCommission.Controls.Add(Me.cboTAType)
        Me.grpCommission.Controls.Add(Me.optIncentiveN)
        Me.grpCommission.Controls.Add(Me.optIncentiveY)
        Me.grpCommission.Controls.Add(Me.Label25)
        Me.grpCommission.Controls.Add(Me.txtComm)
        Me.grpCommission.Controls.Add(Me.Label24)
        Me.grpCommission.Controls.Add(Me.Label23)
        Me.grpCommission.Controls.Add(Me.Label27)
        Me.grpCommission.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCommission.Location = New System.Drawing.Point(8, 16)
        Me.grpCommission.Name = "grpCommission"
        Me.grpCommission.Size = New System.Drawing.Size(325, 112)
        Me.grpCommission.TabIndex = 32
        Me.grpCommission.TabStop = False
        Me.grpCommission.Text = "COMMISSION"
        '
        'cboTAType
        '
        Me.cboTAType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTAType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTAType.Location = New System.Drawing.Point(144, 24)
        Me.cboTAType.Name = "cboTAType"
        Me.cboTAType.Size = New System.Drawing.Size(168, 21)
        Me.cboTAType.TabIndex = 34
        '
        'optIncentiveN
        '
        Me.optIncentiveN.Checked = True
        Me.optIncentiveN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optIncentiveN.Location = New System.Drawing.Point(216, 72)
        Me.optIncentiveN.Name = "optIncentiveN"
        Me.optIncentiveN.Size = New System.Drawing.Size(56, 24)
        Me.optIncentiveN.TabIndex = 40
        Me.optIncentiveN.TabStop = True
        Me.optIncentiveN.Text = "NO"
        '
        'optIncentiveY
        '
        Me.optIncentiveY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optIncentiveY.Location = New System.Drawing.Point(144, 72)
        Me.optIncentiveY.Name = "optIncentiveY"
        Me.optIncentiveY.Size = New System.Drawing.Size(56, 24)
        Me.optIncentiveY.TabIndex = 39
        Me.optIncentiveY.Text = "YES"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(184, 47)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 24)
        Me.Label25.TabIndex = 37
        Me.Label25.Text = "%"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComm
        '
        Me.txtComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComm.Location = New System.Drawing.Point(144, 47)
        Me.txtComm.Name = "txtComm"
        Me.txtComm.Size = New System.Drawing.Size(40, 20)
        Me.txtComm.TabIndex = 36
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(16, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(120, 32)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "ENABLE T/A INCENTIVE"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(16, 47)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(112, 20)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "COMMISSION"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(16, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(72, 21)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "T/A TYPE"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTASource
        '
        Me.cboTASource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTASource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTASource.Location = New System.Drawing.Point(152, 136)
        Me.cboTASource.Name = "cboTASource"
        Me.cboTASource.Size = New System.Drawing.Size(168, 21)
        Me.cboTASource.TabIndex = 42
        '
        'opt1099N
        '
        Me.opt1099N.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt1099N.Location = New System.Drawing.Point(216, 184)
        Me.opt1099N.Name = "opt1099N"
        Me.opt1099N.Size = New System.Drawing.Size(56, 24)
        Me.opt1099N.TabIndex = 47
        Me.opt1099N.Text = "NO"
        '
        'opt1099Y
        '
        Me.opt1099Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt1099Y.Location = New System.Drawing.Point(160, 184)
        Me.opt1099Y.Name = "opt1099Y"
        Me.opt1099Y.Size = New System.Drawing.Size(56, 24)
        Me.opt1099Y.TabIndex = 46
        Me.opt1099Y.Text = "YES"
        '
        'txtFedID
        '
        Me.txtFedID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFedID.Location = New System.Drawing.Point(152, 160)
        Me.txtFedID.Name = "txtFedID"
        Me.txtFedID.Size = New System.Drawing.Size(168, 20)
        Me.txtFedID.TabIndex = 44
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 20)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "SOURCE CODE"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 184)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 20)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "FORM 1099 ?"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 20)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "FEDERAL TAX ID"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 208)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 20)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "EMAIL"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(88, 208)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(248, 20)
        Me.txtEmail.TabIndex = 49
        '
        'grpProfile
        '
        Me.grpProfile.Controls.Add(Me.grpCLAllowToBill)
        Me.grpProfile.Controls.Add(Me.LblComments)
        Me.grpProfile.Controls.Add(Me.txtStatus)
        Me.grpProfile.Controls.Add(Me.grpTaxExempt)
        Me.grpProfile.Controls.Add(Me.grpRateOverride)
        Me.grpProfile.Controls.Add(Me.txtDiscount)
        Me.grpProfile.Controls.Add(Me.txtRevYTD)
        Me.grpProfile.Controls.Add(Me.txtRevMTD)
        Me.grpProfile.Controls.Add(Me.cboDiscountWkEnd)
        Me.grpProfile.Controls.Add(Me.txtRemarks)
        Me.grpProfile.Controls.Add(Me.txtCreditLimit)
        Me.grpProfile.Controls.Add(Me.cboTerms)
        Me.grpProfile.Controls.Add(Me.Label20)
        Me.grpProfile.Controls.Add(Me.cboDiscountWkDay)
        Me.grpProfile.Controls.Add(Me.cboMarket)
        Me.grpProfile.Controls.Add(Me.cboReferal)
        Me.grpProfile.Controls.Add(Me.txtOverrideWkday)
        Me.grpProfile.Controls.Add(Me.txtOverrideWkend)
        Me.grpProfile.Controls.Add(Me.Label12)
        Me.grpProfile.Controls.Add(Me.Label21)
        Me.grpProfile.Controls.Add(Me.Label26)
        Me.grpProfile.Controls.Add(Me.Label37)
        Me.grpProfile.Controls.Add(Me.Label38)
        Me.grpProfile.Controls.Add(Me.Label44)
        Me.grpProfile.Controls.Add(Me.Label45)
        Me.grpProfile.Controls.Add(Me.Label29)
        Me.grpProfile.Controls.Add(Me.Label31)
        Me.grpProfile.Controls.Add(Me.Label47)
        Me.grpProfile.Controls.Add(Me.Label48)
        Me.grpProfile.Controls.Add(Me.Label22)
        Me.grpProfile.Controls.Add(Me.grpAuthToBook)
        Me.grpProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpProfile.Location = New System.Drawing.Point(406, 8)
        Me.grpProfile.Name = "grpProfile"
        Me.grpProfile.Size = New System.Drawing.Size(354, 296)
        Me.grpProfile.TabIndex = 89
        Me.grpProfile.TabStop = False
        Me.grpProfile.Text = "COMPANY PROFILE"
        Me.grpProfile.Visible = False
        '
        'grpCLAllowToBill
        '
        Me.grpCLAllowToBill.Controls.Add(Me.rbCLAllowRT)
        Me.grpCLAllowToBill.Controls.Add(Me.rbCLAllowAll)
        Me.grpCLAllowToBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCLAllowToBill.Location = New System.Drawing.Point(240, 95)
        Me.grpCLAllowToBill.Name = "grpCLAllowToBill"
        Me.grpCLAllowToBill.Size = New System.Drawing.Size(114, 64)
        Me.grpCLAllowToBill.TabIndex = 77
        Me.grpCLAllowToBill.TabStop = False
        Me.grpCLAllowToBill.Text = "Allow To Bill"
        '
        'rbCLAllowRT
        '
        Me.rbCLAllowRT.BackColor = System.Drawing.Color.Transparent
        Me.rbCLAllowRT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCLAllowRT.Location = New System.Drawing.Point(11, 35)
        Me.rbCLAllowRT.Name = "rbCLAllowRT"
        Me.rbCLAllowRT.Size = New System.Drawing.Size(107, 24)
        Me.rbCLAllowRT.TabIndex = 76
        Me.rbCLAllowRT.Text = "Room && Tax"
        Me.rbCLAllowRT.UseVisualStyleBackColor = False
        '
        'rbCLAllowAll
        '
        Me.rbCLAllowAll.BackColor = System.Drawing.Color.Transparent
        Me.rbCLAllowAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCLAllowAll.Location = New System.Drawing.Point(11, 16)
        Me.rbCLAllowAll.Name = "rbCLAllowAll"
        Me.rbCLAllowAll.Size = New System.Drawing.Size(75, 24)
        Me.rbCLAllowAll.TabIndex = 75
        Me.rbCLAllowAll.Text = "All"
        Me.rbCLAllowAll.UseVisualStyleBackColor = False
        '
        'LblComments
        '
        Me.LblComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblComments.Location = New System.Drawing.Point(8, 237)
        Me.LblComments.Name = "LblComments"
        Me.LblComments.Size = New System.Drawing.Size(128, 20)
        Me.LblComments.TabIndex = 81
        Me.LblComments.Text = "COMMENTS"
        Me.LblComments.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStatus
        '
        Me.txtStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.Location = New System.Drawing.Point(134, 172)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(96, 20)
        Me.txtStatus.TabIndex = 78
        '
        'grpTaxExempt
        '
        Me.grpTaxExempt.Controls.Add(Me.optTaxEmptN)
        Me.grpTaxExempt.Controls.Add(Me.optTaxEmptY)
        Me.grpTaxExempt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTaxExempt.Location = New System.Drawing.Point(240, 56)
        Me.grpTaxExempt.Name = "grpTaxExempt"
        Me.grpTaxExempt.Size = New System.Drawing.Size(114, 48)
        Me.grpTaxExempt.TabIndex = 76
        Me.grpTaxExempt.TabStop = False
        Me.grpTaxExempt.Text = "Tax Exempt"
        '
        'optTaxEmptN
        '
        Me.optTaxEmptN.Checked = True
        Me.optTaxEmptN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTaxEmptN.Location = New System.Drawing.Point(60, 14)
        Me.optTaxEmptN.Name = "optTaxEmptN"
        Me.optTaxEmptN.Size = New System.Drawing.Size(42, 24)
        Me.optTaxEmptN.TabIndex = 47
        Me.optTaxEmptN.TabStop = True
        Me.optTaxEmptN.Text = "NO"
        '
        'optTaxEmptY
        '
        Me.optTaxEmptY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTaxEmptY.Location = New System.Drawing.Point(12, 14)
        Me.optTaxEmptY.Name = "optTaxEmptY"
        Me.optTaxEmptY.Size = New System.Drawing.Size(50, 24)
        Me.optTaxEmptY.TabIndex = 46
        Me.optTaxEmptY.Text = "YES"
        '
        'grpRateOverride
        '
        Me.grpRateOverride.Controls.Add(Me.rdoOverrideNo)
        Me.grpRateOverride.Controls.Add(Me.rdoOverrideYes)
        Me.grpRateOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRateOverride.Location = New System.Drawing.Point(240, 16)
        Me.grpRateOverride.Name = "grpRateOverride"
        Me.grpRateOverride.Size = New System.Drawing.Size(114, 48)
        Me.grpRateOverride.TabIndex = 75
        Me.grpRateOverride.TabStop = False
        Me.grpRateOverride.Text = "Rate Override"
        '
        'rdoOverrideNo
        '
        Me.rdoOverrideNo.Checked = True
        Me.rdoOverrideNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOverrideNo.Location = New System.Drawing.Point(60, 14)
        Me.rdoOverrideNo.Name = "rdoOverrideNo"
        Me.rdoOverrideNo.Size = New System.Drawing.Size(42, 24)
        Me.rdoOverrideNo.TabIndex = 74
        Me.rdoOverrideNo.TabStop = True
        Me.rdoOverrideNo.Text = "NO"
        '
        'rdoOverrideYes
        '
        Me.rdoOverrideYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOverrideYes.Location = New System.Drawing.Point(12, 14)
        Me.rdoOverrideYes.Name = "rdoOverrideYes"
        Me.rdoOverrideYes.Size = New System.Drawing.Size(50, 24)
        Me.rdoOverrideYes.TabIndex = 73
        Me.rdoOverrideYes.Text = "YES"
        '
        'txtDiscount
        '
        Me.txtDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscount.Location = New System.Drawing.Point(248, 221)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(56, 20)
        Me.txtDiscount.TabIndex = 65
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRevYTD
        '
        Me.txtRevYTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRevYTD.Location = New System.Drawing.Point(248, 232)
        Me.txtRevYTD.Name = "txtRevYTD"
        Me.txtRevYTD.ReadOnly = True
        Me.txtRevYTD.Size = New System.Drawing.Size(88, 20)
        Me.txtRevYTD.TabIndex = 58
        Me.txtRevYTD.Text = "0"
        Me.txtRevYTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRevMTD
        '
        Me.txtRevMTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRevMTD.Location = New System.Drawing.Point(248, 192)
        Me.txtRevMTD.Name = "txtRevMTD"
        Me.txtRevMTD.ReadOnly = True
        Me.txtRevMTD.Size = New System.Drawing.Size(88, 20)
        Me.txtRevMTD.TabIndex = 59
        Me.txtRevMTD.Text = "0"
        Me.txtRevMTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboDiscountWkEnd
        '
        Me.cboDiscountWkEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscountWkEnd.Enabled = False
        Me.cboDiscountWkEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscountWkEnd.Location = New System.Drawing.Point(134, 96)
        Me.cboDiscountWkEnd.Name = "cboDiscountWkEnd"
        Me.cboDiscountWkEnd.Size = New System.Drawing.Size(96, 21)
        Me.cboDiscountWkEnd.TabIndex = 70
        '
        'txtRemarks
        '
        Me.txtRemarks.BackColor = System.Drawing.Color.White
        Me.txtRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarks.Location = New System.Drawing.Point(8, 258)
        Me.txtRemarks.MaxLength = 255
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemarks.Size = New System.Drawing.Size(336, 30)
        Me.txtRemarks.TabIndex = 69
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.BackColor = System.Drawing.Color.White
        Me.txtCreditLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditLimit.Location = New System.Drawing.Point(134, 221)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(96, 20)
        Me.txtCreditLimit.TabIndex = 68
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboTerms
        '
        Me.cboTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTerms.Location = New System.Drawing.Point(94, 197)
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTerms.Size = New System.Drawing.Size(136, 21)
        Me.cboTerms.TabIndex = 63
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(312, 220)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(19, 24)
        Me.Label20.TabIndex = 66
        Me.Label20.Text = "%"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDiscountWkDay
        '
        Me.cboDiscountWkDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscountWkDay.Enabled = False
        Me.cboDiscountWkDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscountWkDay.Location = New System.Drawing.Point(134, 71)
        Me.cboDiscountWkDay.Name = "cboDiscountWkDay"
        Me.cboDiscountWkDay.Size = New System.Drawing.Size(96, 21)
        Me.cboDiscountWkDay.TabIndex = 50
        '
        'cboMarket
        '
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarket.Location = New System.Drawing.Point(134, 120)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(96, 21)
        Me.cboMarket.TabIndex = 51
        '
        'cboReferal
        '
        Me.cboReferal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReferal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReferal.Location = New System.Drawing.Point(134, 146)
        Me.cboReferal.Name = "cboReferal"
        Me.cboReferal.Size = New System.Drawing.Size(96, 21)
        Me.cboReferal.TabIndex = 52
        '
        'txtOverrideWkday
        '
        Me.txtOverrideWkday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverrideWkday.Location = New System.Drawing.Point(134, 23)
        Me.txtOverrideWkday.Name = "txtOverrideWkday"
        Me.txtOverrideWkday.ReadOnly = True
        Me.txtOverrideWkday.Size = New System.Drawing.Size(96, 20)
        Me.txtOverrideWkday.TabIndex = 44
        Me.txtOverrideWkday.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOverrideWkend
        '
        Me.txtOverrideWkend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverrideWkend.Location = New System.Drawing.Point(134, 46)
        Me.txtOverrideWkend.Name = "txtOverrideWkend"
        Me.txtOverrideWkend.ReadOnly = True
        Me.txtOverrideWkend.Size = New System.Drawing.Size(96, 20)
        Me.txtOverrideWkend.TabIndex = 49
        Me.txtOverrideWkend.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(128, 20)
        Me.Label12.TabIndex = 71
        Me.Label12.Text = "DISCOUNT WKEND"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 223)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(128, 20)
        Me.Label21.TabIndex = 67
        Me.Label21.Text = "CREDIT LIMIT"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 199)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(120, 21)
        Me.Label26.TabIndex = 62
        Me.Label26.Text = "TERMS"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(8, 73)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(128, 20)
        Me.Label37.TabIndex = 57
        Me.Label37.Text = "DISCOUNT WKDAY"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(8, 122)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(128, 20)
        Me.Label38.TabIndex = 56
        Me.Label38.Text = "MARKET SEGMENT"
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(8, 148)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(128, 20)
        Me.Label44.TabIndex = 55
        Me.Label44.Text = "REFERRAL CODE"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(8, 174)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(56, 20)
        Me.Label45.TabIndex = 54
        Me.Label45.Text = "STATUS"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(8, 46)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(128, 20)
        Me.Label29.TabIndex = 41
        Me.Label29.Text = "OVERRIDE WKEND"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(8, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(128, 20)
        Me.Label31.TabIndex = 43
        Me.Label31.Text = "OVERRIDE WKDAY"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(248, 166)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(88, 24)
        Me.Label47.TabIndex = 60
        Me.Label47.Text = "REVENUE   MTD"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(248, 216)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(86, 16)
        Me.Label48.TabIndex = 61
        Me.Label48.Text = "YTD"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(248, 202)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 14)
        Me.Label22.TabIndex = 64
        Me.Label22.Text = "DISCOUNT"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpAuthToBook
        '
        Me.grpAuthToBook.Controls.Add(Me.txtAllowToBk3)
        Me.grpAuthToBook.Controls.Add(Me.txtAllowToBk2)
        Me.grpAuthToBook.Controls.Add(Me.txtAllowtoBk1)
        Me.grpAuthToBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAuthToBook.Location = New System.Drawing.Point(0, 196)
        Me.grpAuthToBook.Name = "grpAuthToBook"
        Me.grpAuthToBook.Size = New System.Drawing.Size(240, 100)
        Me.grpAuthToBook.TabIndex = 80
        Me.grpAuthToBook.TabStop = False
        Me.grpAuthToBook.Text = "AUTHORIZED TO BOOK"
        '
        'txtAllowToBk3
        '
        Me.txtAllowToBk3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowToBk3.Location = New System.Drawing.Point(8, 64)
        Me.txtAllowToBk3.MaxLength = 30
        Me.txtAllowToBk3.Name = "txtAllowToBk3"
        Me.txtAllowToBk3.Size = New System.Drawing.Size(224, 20)
        Me.txtAllowToBk3.TabIndex = 2
        '
        'txtAllowToBk2
        '
        Me.txtAllowToBk2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowToBk2.Location = New System.Drawing.Point(8, 40)
        Me.txtAllowToBk2.MaxLength = 30
        Me.txtAllowToBk2.Name = "txtAllowToBk2"
        Me.txtAllowToBk2.Size = New System.Drawing.Size(224, 20)
        Me.txtAllowToBk2.TabIndex = 1
        '
        'txtAllowtoBk1
        '
        Me.txtAllowtoBk1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAllowtoBk1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowtoBk1.Location = New System.Drawing.Point(8, 16)
        Me.txtAllowtoBk1.MaxLength = 30
        Me.txtAllowtoBk1.Name = "txtAllowtoBk1"
        Me.txtAllowtoBk1.Size = New System.Drawing.Size(224, 20)
        Me.txtAllowtoBk1.TabIndex = 0
        '
        'grpCompanyInfo
        '
        Me.grpCompanyInfo.Controls.Add(Me.lblVatNumber)
        Me.grpCompanyInfo.Controls.Add(Me.lblTaxNumber)
        Me.grpCompanyInfo.Controls.Add(Me.txtVatNumber)
        Me.grpCompanyInfo.Controls.Add(Me.txtTaxNumber)
        Me.grpCompanyInfo.Controls.Add(Me.btnBW_WS_LU)
        Me.grpCompanyInfo.Controls.Add(Me.txtContactLName)
        Me.grpCompanyInfo.Controls.Add(Me.Label13)
        Me.grpCompanyInfo.Controls.Add(Me.btnNewSource)
        Me.grpCompanyInfo.Controls.Add(Me.cboCountry)
        Me.grpCompanyInfo.Controls.Add(Me.txtZip)
        Me.grpCompanyInfo.Controls.Add(Me.Label11)
        Me.grpCompanyInfo.Controls.Add(Me.txtCity)
        Me.grpCompanyInfo.Controls.Add(Me.txtAdd2)
        Me.grpCompanyInfo.Controls.Add(Me.txtAdd1)
        Me.grpCompanyInfo.Controls.Add(Me.Label7)
        Me.grpCompanyInfo.Controls.Add(Me.Label6)
        Me.grpCompanyInfo.Controls.Add(Me.Label5)
        Me.grpCompanyInfo.Controls.Add(Me.Label4)
        Me.grpCompanyInfo.Controls.Add(Me.Label3)
        Me.grpCompanyInfo.Controls.Add(Me.lblCompany)
        Me.grpCompanyInfo.Controls.Add(Me.lblCode)
        Me.grpCompanyInfo.Controls.Add(Me.Label19)
        Me.grpCompanyInfo.Controls.Add(Me.txtContactFName)
        Me.grpCompanyInfo.Controls.Add(Me.Label18)
        Me.grpCompanyInfo.Controls.Add(Me.txtAreaCode)
        Me.grpCompanyInfo.Controls.Add(Me.txtTelephone)
        Me.grpCompanyInfo.Controls.Add(Me.txtFCountryCode)
        Me.grpCompanyInfo.Controls.Add(Me.Label17)
        Me.grpCompanyInfo.Controls.Add(Me.txtCountryCode)
        Me.grpCompanyInfo.Controls.Add(Me.txtTelExt)
        Me.grpCompanyInfo.Controls.Add(Me.Label14)
        Me.grpCompanyInfo.Controls.Add(Me.txtFax)
        Me.grpCompanyInfo.Controls.Add(Me.Label16)
        Me.grpCompanyInfo.Controls.Add(Me.txtFAreaCode)
        Me.grpCompanyInfo.Controls.Add(Me.txtFaxExt)
        Me.grpCompanyInfo.Controls.Add(Me.cboSourceCompany)
        Me.grpCompanyInfo.Controls.Add(Me.txtCompany)
        Me.grpCompanyInfo.Controls.Add(Me.txtCode)
        Me.grpCompanyInfo.Controls.Add(Me.cboSource)
        Me.grpCompanyInfo.Controls.Add(Me.cboIATA)
        Me.grpCompanyInfo.Controls.Add(Me.txtState)
        Me.grpCompanyInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCompanyInfo.Location = New System.Drawing.Point(8, 8)
        Me.grpCompanyInfo.Name = "grpCompanyInfo"
        Me.grpCompanyInfo.Size = New System.Drawing.Size(400, 346)
        Me.grpCompanyInfo.TabIndex = 88
        Me.grpCompanyInfo.TabStop = False
        Me.grpCompanyInfo.Text = "COMPANY INFO"
        Me.grpCompanyInfo.Visible = False
        '
        'lblVatNumber
        '
        Me.lblVatNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVatNumber.Location = New System.Drawing.Point(10, 315)
        Me.lblVatNumber.Name = "lblVatNumber"
        Me.lblVatNumber.Size = New System.Drawing.Size(136, 20)
        Me.lblVatNumber.TabIndex = 65
        Me.lblVatNumber.Text = "VAT NUMBER"
        Me.lblVatNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVatNumber.Visible = False
        '
        'lblTaxNumber
        '
        Me.lblTaxNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxNumber.Location = New System.Drawing.Point(10, 289)
        Me.lblTaxNumber.Name = "lblTaxNumber"
        Me.lblTaxNumber.Size = New System.Drawing.Size(136, 20)
        Me.lblTaxNumber.TabIndex = 63
        Me.lblTaxNumber.Text = "TAX NUMBER"
        Me.lblTaxNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTaxNumber.Visible = False
        '
        'txtVatNumber
        '
        Me.txtVatNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVatNumber.Location = New System.Drawing.Point(146, 316)
        Me.txtVatNumber.MaxLength = 30
        Me.txtVatNumber.Name = "txtVatNumber"
        Me.txtVatNumber.Size = New System.Drawing.Size(248, 20)
        Me.txtVatNumber.TabIndex = 66
        Me.txtVatNumber.Visible = False
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxNumber.Location = New System.Drawing.Point(146, 290)
        Me.txtTaxNumber.MaxLength = 30
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.Size = New System.Drawing.Size(248, 20)
        Me.txtTaxNumber.TabIndex = 64
        Me.txtTaxNumber.Visible = False
        '
        'btnBW_WS_LU
        '
        Me.btnBW_WS_LU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBW_WS_LU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBW_WS_LU.ForeColor = System.Drawing.Color.Transparent
        Me.btnBW_WS_LU.Image = CType(resources.GetObject("btnBW_WS_LU.Image"), System.Drawing.Image)
        Me.btnBW_WS_LU.Location = New System.Drawing.Point(336, 24)
        Me.btnBW_WS_LU.Name = "btnBW_WS_LU"
        Me.btnBW_WS_LU.Size = New System.Drawing.Size(59, 20)
        Me.btnBW_WS_LU.TabIndex = 97
        Me.btnBW_WS_LU.Visible = False
        '
        'txtContactLName
        '
        Me.txtContactLName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactLName.Location = New System.Drawing.Point(146, 192)
        Me.txtContactLName.MaxLength = 20
        Me.txtContactLName.Name = "txtContactLName"
        Me.txtContactLName.Size = New System.Drawing.Size(248, 20)
        Me.txtContactLName.TabIndex = 49
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 216)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 20)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "CONTACT FIRST"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNewSource
        '
        Me.btnNewSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewSource.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewSource.Image = CType(resources.GetObject("btnNewSource.Image"), System.Drawing.Image)
        Me.btnNewSource.Location = New System.Drawing.Point(335, 24)
        Me.btnNewSource.Name = "btnNewSource"
        Me.btnNewSource.Size = New System.Drawing.Size(59, 20)
        Me.btnNewSource.TabIndex = 0
        Me.btnNewSource.Visible = False
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.ItemHeight = 13
        Me.cboCountry.Location = New System.Drawing.Point(146, 168)
        Me.cboCountry.MaxDropDownItems = 10
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(248, 21)
        Me.cboCountry.TabIndex = 47
        Me.cboCountry.Tag = ""
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(298, 144)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(96, 20)
        Me.txtZip.TabIndex = 41
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(210, 144)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 20)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "ZIP CODE"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(146, 120)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(248, 20)
        Me.txtCity.TabIndex = 43
        '
        'txtAdd2
        '
        Me.txtAdd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2.Location = New System.Drawing.Point(146, 96)
        Me.txtAdd2.MaxLength = 30
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(248, 20)
        Me.txtAdd2.TabIndex = 39
        '
        'txtAdd1
        '
        Me.txtAdd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1.Location = New System.Drawing.Point(146, 72)
        Me.txtAdd1.MaxLength = 30
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(248, 20)
        Me.txtAdd1.TabIndex = 37
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 20)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "COUNTRY"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 20)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "STATE/PROV"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 20)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "CITY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 20)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "ADDRESS 2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 20)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "ADDRESS 1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompany
        '
        Me.lblCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(10, 48)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(136, 20)
        Me.lblCompany.TabIndex = 34
        Me.lblCompany.Text = "AGENCY NAME"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCode
        '
        Me.lblCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.Location = New System.Drawing.Point(10, 24)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(136, 21)
        Me.lblCode.TabIndex = 30
        Me.lblCode.Text = "COMPANY CODE"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 192)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(144, 20)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "CONTACT LAST NAME"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtContactFName
        '
        Me.txtContactFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFName.Location = New System.Drawing.Point(146, 216)
        Me.txtContactFName.MaxLength = 15
        Me.txtContactFName.Name = "txtContactFName"
        Me.txtContactFName.Size = New System.Drawing.Size(248, 20)
        Me.txtContactFName.TabIndex = 50
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(10, 243)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(136, 20)
        Me.Label18.TabIndex = 51
        Me.Label18.Text = "PHONE NUMBER"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaCode.Location = New System.Drawing.Point(178, 240)
        Me.txtAreaCode.MaxLength = 4
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(32, 20)
        Me.txtAreaCode.TabIndex = 53
        '
        'txtTelephone
        '
        Me.txtTelephone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelephone.Location = New System.Drawing.Point(210, 240)
        Me.txtTelephone.MaxLength = 9
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(82, 20)
        Me.txtTelephone.TabIndex = 54
        '
        'txtFCountryCode
        '
        Me.txtFCountryCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFCountryCode.Location = New System.Drawing.Point(146, 264)
        Me.txtFCountryCode.MaxLength = 3
        Me.txtFCountryCode.Name = "txtFCountryCode"
        Me.txtFCountryCode.Size = New System.Drawing.Size(32, 20)
        Me.txtFCountryCode.TabIndex = 58
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(306, 264)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 20)
        Me.Label17.TabIndex = 61
        Me.Label17.Text = "EXT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.Location = New System.Drawing.Point(146, 240)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(32, 20)
        Me.txtCountryCode.TabIndex = 52
        '
        'txtTelExt
        '
        Me.txtTelExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelExt.Location = New System.Drawing.Point(346, 240)
        Me.txtTelExt.MaxLength = 5
        Me.txtTelExt.Name = "txtTelExt"
        Me.txtTelExt.Size = New System.Drawing.Size(48, 20)
        Me.txtTelExt.TabIndex = 56
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(10, 264)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 20)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "FAX NUMBER"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFax
        '
        Me.txtFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Location = New System.Drawing.Point(210, 264)
        Me.txtFax.MaxLength = 9
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(82, 20)
        Me.txtFax.TabIndex = 60
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(306, 240)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 20)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "EXT"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFAreaCode
        '
        Me.txtFAreaCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFAreaCode.Location = New System.Drawing.Point(178, 264)
        Me.txtFAreaCode.MaxLength = 4
        Me.txtFAreaCode.Name = "txtFAreaCode"
        Me.txtFAreaCode.Size = New System.Drawing.Size(32, 20)
        Me.txtFAreaCode.TabIndex = 59
        '
        'txtFaxExt
        '
        Me.txtFaxExt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxExt.Location = New System.Drawing.Point(346, 264)
        Me.txtFaxExt.MaxLength = 5
        Me.txtFaxExt.Name = "txtFaxExt"
        Me.txtFaxExt.Size = New System.Drawing.Size(48, 20)
        Me.txtFaxExt.TabIndex = 62
        '
        'cboSourceCompany
        '
        Me.cboSourceCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSourceCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSourceCompany.Location = New System.Drawing.Point(146, 48)
        Me.cboSourceCompany.MaxDropDownItems = 10
        Me.cboSourceCompany.Name = "cboSourceCompany"
        Me.cboSourceCompany.Size = New System.Drawing.Size(248, 21)
        Me.cboSourceCompany.TabIndex = 66
        Me.cboSourceCompany.Visible = False
        '
        'txtCompany
        '
        Me.txtCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(146, 48)
        Me.txtCompany.MaxLength = 30
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(248, 20)
        Me.txtCompany.TabIndex = 35
        '
        'txtCode
        '
        Me.txtCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(146, 24)
        Me.txtCode.MaxLength = 20
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(190, 20)
        Me.txtCode.TabIndex = 33
        '
        'cboSource
        '
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.DropDownWidth = 190
        Me.cboSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.Location = New System.Drawing.Point(146, 24)
        Me.cboSource.MaxDropDownItems = 20
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(190, 21)
        Me.cboSource.TabIndex = 32
        '
        'cboIATA
        '
        Me.cboIATA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIATA.DropDownWidth = 150
        Me.cboIATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIATA.Location = New System.Drawing.Point(146, 24)
        Me.cboIATA.MaxDropDownItems = 20
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(190, 21)
        Me.cboIATA.TabIndex = 31
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.Location = New System.Drawing.Point(146, 144)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(50, 20)
        Me.txtState.TabIndex = 96
        '
        'btnHistoryOld
        '
        Me.btnHistoryOld.CausesValidation = False
        Me.btnHistoryOld.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHistoryOld.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHistoryOld.ForeColor = System.Drawing.Color.Transparent
        Me.btnHistoryOld.Image = CType(resources.GetObject("btnHistoryOld.Image"), System.Drawing.Image)
        Me.btnHistoryOld.Location = New System.Drawing.Point(392, 480)
        Me.btnHistoryOld.Name = "btnHistoryOld"
        Me.btnHistoryOld.Size = New System.Drawing.Size(64, 24)
        Me.btnHistoryOld.TabIndex = 91
        Me.btnHistoryOld.TabStop = False
        Me.btnHistoryOld.Visible = False
        '
        'btnHistoryNew
        '
        Me.btnHistoryNew.CausesValidation = False
        Me.btnHistoryNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHistoryNew.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHistoryNew.ForeColor = System.Drawing.Color.Transparent
        Me.btnHistoryNew.Image = CType(resources.GetObject("btnHistoryNew.Image"), System.Drawing.Image)
        Me.btnHistoryNew.Location = New System.Drawing.Point(312, 480)
        Me.btnHistoryNew.Name = "btnHistoryNew"
        Me.btnHistoryNew.Size = New System.Drawing.Size(64, 24)
        Me.btnHistoryNew.TabIndex = 90
        Me.btnHistoryNew.TabStop = False
        Me.btnHistoryNew.Visible = False
        '
        'grdHistory
        '
        Me.grdHistory.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHistory.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdHistory.Location = New System.Drawing.Point(8, 16)
        Me.grdHistory.Name = "grdHistory"
        Me.grdHistory.Rows.Count = 1
        Me.grdHistory.Rows.DefaultSize = 21
        Me.grdHistory.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdHistory.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdHistory.Size = New System.Drawing.Size(736, 152)
        Me.grdHistory.StyleInfo = resources.GetString("grdHistory.StyleInfo")
        Me.grdHistory.TabIndex = 0
        Me.grdHistory.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdHistory.Tree.NodeImageCollapsed = CType(resources.GetObject("grdHistory.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdHistory.Tree.NodeImageExpanded = CType(resources.GetObject("grdHistory.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'grpHistory
        '
        Me.grpHistory.Controls.Add(Me.grdSearch)
        Me.grpHistory.Controls.Add(Me.grdHistory)
        Me.grpHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHistory.Location = New System.Drawing.Point(8, 294)
        Me.grpHistory.Name = "grpHistory"
        Me.grpHistory.Size = New System.Drawing.Size(752, 176)
        Me.grpHistory.TabIndex = 92
        Me.grpHistory.TabStop = False
        Me.grpHistory.Visible = False
        '
        'grdSearch
        '
        Me.grdSearch.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdSearch.ExtendLastCol = True
        Me.grdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSearch.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdSearch.Location = New System.Drawing.Point(8, 16)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.Rows.Count = 1
        Me.grdSearch.Rows.DefaultSize = 21
        Me.grdSearch.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSearch.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSearch.Size = New System.Drawing.Size(736, 152)
        Me.grdSearch.StyleInfo = resources.GetString("grdSearch.StyleInfo")
        Me.grdSearch.TabIndex = 1
        Me.grdSearch.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.Location = New System.Drawing.Point(208, 552)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(93, 46)
        Me.btnNew.TabIndex = 93
        Me.btnNew.Visible = False
        '
        'btnPending
        '
        Me.btnPending.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPending.Image = CType(resources.GetObject("btnPending.Image"), System.Drawing.Image)
        Me.btnPending.Location = New System.Drawing.Point(320, 552)
        Me.btnPending.Name = "btnPending"
        Me.btnPending.Size = New System.Drawing.Size(93, 46)
        Me.btnPending.TabIndex = 94
        Me.btnPending.Visible = False
        '
        'btnRead
        '
        Me.btnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.Location = New System.Drawing.Point(432, 552)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(93, 46)
        Me.btnRead.TabIndex = 95
        Me.btnRead.Visible = False
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.Transparent
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelect.ForeColor = System.Drawing.Color.Transparent
        Me.btnSelect.Location = New System.Drawing.Point(16, 480)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(64, 24)
        Me.btnSelect.TabIndex = 96
        Me.btnSelect.Text = "Select"
        Me.btnSelect.UseVisualStyleBackColor = False
        Me.btnSelect.Visible = False
        '
        'btnInvoiceComm
        '
        Me.btnInvoiceComm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInvoiceComm.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnInvoiceComm.FlatAppearance.BorderSize = 0
        Me.btnInvoiceComm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInvoiceComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInvoiceComm.ForeColor = System.Drawing.Color.White
        Me.btnInvoiceComm.Location = New System.Drawing.Point(603, 578)
        Me.btnInvoiceComm.Name = "btnInvoiceComm"
        Me.btnInvoiceComm.Size = New System.Drawing.Size(161, 22)
        Me.btnInvoiceComm.TabIndex = 98
        Me.btnInvoiceComm.Text = "MORE INFO"
        Me.btnInvoiceComm.UseVisualStyleBackColor = False
        Me.btnInvoiceComm.Visible = False
        '
        'btnDigitalInvoice
        '
        Me.btnDigitalInvoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDigitalInvoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDigitalInvoice.FlatAppearance.BorderSize = 0
        Me.btnDigitalInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDigitalInvoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDigitalInvoice.ForeColor = System.Drawing.Color.White
        Me.btnDigitalInvoice.Location = New System.Drawing.Point(603, 554)
        Me.btnDigitalInvoice.Name = "btnDigitalInvoice"
        Me.btnDigitalInvoice.Size = New System.Drawing.Size(161, 22)
        Me.btnDigitalInvoice.TabIndex = 97
        Me.btnDigitalInvoice.Text = "DIGITAL INVOICE"
        Me.btnDigitalInvoice.UseVisualStyleBackColor = False
        Me.btnDigitalInvoice.Visible = False
        '
        'frmFroResMulti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(913, 605)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpSpecialRequest)
        Me.Controls.Add(Me.grpGrid)
        Me.Controls.Add(Me.btnInvoiceComm)
        Me.Controls.Add(Me.btnDigitalInvoice)
        Me.Controls.Add(Me.grpTA)
        Me.Controls.Add(Me.grpProfile)
        Me.Controls.Add(Me.grpCompanyInfo)
        Me.Controls.Add(Me.grpTax)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.btnPending)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.grpDBGrid)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.btnHistoryOld)
        Me.Controls.Add(Me.btnHistoryNew)
        Me.Controls.Add(Me.grpHistory)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResMulti"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpGrid.ResumeLayout(False)
        Me.grpGrid.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.grdSpecialRequests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.grdGuestTextRequests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSpecialRequest.ResumeLayout(False)
        CType(Me.grdRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTax.ResumeLayout(False)
        Me.grpTax.PerformLayout()
        Me.grpTA.ResumeLayout(False)
        Me.grpTA.PerformLayout()
        Me.grpCommission.ResumeLayout(False)
        Me.grpCommission.PerformLayout()
        Me.grpProfile.ResumeLayout(False)
        Me.grpProfile.PerformLayout()
        Me.grpCLAllowToBill.ResumeLayout(False)
        Me.grpTaxExempt.ResumeLayout(False)
        Me.grpRateOverride.ResumeLayout(False)
        Me.grpAuthToBook.ResumeLayout(False)
        Me.grpAuthToBook.PerformLayout()
        Me.grpCompanyInfo.ResumeLayout(False)
        Me.grpCompanyInfo.PerformLayout()
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHistory.ResumeLayout(False)
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
