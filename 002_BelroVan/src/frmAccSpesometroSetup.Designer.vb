<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccSpesometroSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccSpesometroSetup))
        Me.gbSpesometro = New System.Windows.Forms.GroupBox()
        Me.gbCash = New System.Windows.Forms.GroupBox()
        Me.cboxCashOutside = New System.Windows.Forms.CheckBox()
        Me.txtCashMinValue = New System.Windows.Forms.TextBox()
        Me.lblCashMinValue = New System.Windows.Forms.Label()
        Me.gbReceipt = New System.Windows.Forms.GroupBox()
        Me.cboxReceiptExcludeCC = New System.Windows.Forms.CheckBox()
        Me.cboxReceiptNet = New System.Windows.Forms.CheckBox()
        Me.txtReceiptMinValue = New System.Windows.Forms.TextBox()
        Me.lblReceiptMinValue = New System.Windows.Forms.Label()
        Me.gbInvoice = New System.Windows.Forms.GroupBox()
        Me.cboxInvoiceNet = New System.Windows.Forms.CheckBox()
        Me.txtInvoiceMinAmount = New System.Windows.Forms.TextBox()
        Me.lblInvoiceMinAmount = New System.Windows.Forms.Label()
        Me.gbBlackList = New System.Windows.Forms.GroupBox()
        Me.cboxBlackListNet = New System.Windows.Forms.CheckBox()
        Me.txtBlackListMinValue = New System.Windows.Forms.TextBox()
        Me.lblBlackListMinValue = New System.Windows.Forms.Label()
        Me.btnBlackListExport = New System.Windows.Forms.Button()
        Me.gbCountry = New System.Windows.Forms.GroupBox()
        Me.grdCountries = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.btnSpesometroExport = New System.Windows.Forms.Button()
        Me.btnSendingInvoices = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkInvComNet = New System.Windows.Forms.CheckBox()
        Me.txtInvComMinValue = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboAcctCodes = New System.Windows.Forms.ComboBox()
        Me.txtAddtlDesc2 = New System.Windows.Forms.TextBox()
        Me.txtAddtlDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcctCodeDesc = New System.Windows.Forms.TextBox()
        Me.lblAcctCodeDesc = New System.Windows.Forms.Label()
        Me.lblAdditionalDescription2 = New System.Windows.Forms.Label()
        Me.lblAdditionalDescription1 = New System.Windows.Forms.Label()
        Me.lblAcctCode = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboCreditAcctCodes = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbSpesometro.SuspendLayout()
        Me.gbCash.SuspendLayout()
        Me.gbReceipt.SuspendLayout()
        Me.gbInvoice.SuspendLayout()
        Me.gbBlackList.SuspendLayout()
        Me.gbCountry.SuspendLayout()
        CType(Me.grdCountries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSpesometro
        '
        Me.gbSpesometro.Controls.Add(Me.gbCash)
        Me.gbSpesometro.Controls.Add(Me.gbReceipt)
        Me.gbSpesometro.Controls.Add(Me.gbInvoice)
        Me.gbSpesometro.Location = New System.Drawing.Point(12, 12)
        Me.gbSpesometro.Name = "gbSpesometro"
        Me.gbSpesometro.Size = New System.Drawing.Size(304, 344)
        Me.gbSpesometro.TabIndex = 0
        Me.gbSpesometro.TabStop = False
        Me.gbSpesometro.Text = "SPESOMETRO"
        '
        'gbCash
        '
        Me.gbCash.Controls.Add(Me.cboxCashOutside)
        Me.gbCash.Controls.Add(Me.txtCashMinValue)
        Me.gbCash.Controls.Add(Me.lblCashMinValue)
        Me.gbCash.Location = New System.Drawing.Point(16, 242)
        Me.gbCash.Name = "gbCash"
        Me.gbCash.Size = New System.Drawing.Size(272, 88)
        Me.gbCash.TabIndex = 30
        Me.gbCash.TabStop = False
        Me.gbCash.Text = "MIN AMOUNT PAYMENT IN CASH"
        '
        'cboxCashOutside
        '
        Me.cboxCashOutside.AutoSize = True
        Me.cboxCashOutside.Location = New System.Drawing.Point(31, 60)
        Me.cboxCashOutside.Name = "cboxCashOutside"
        Me.cboxCashOutside.Size = New System.Drawing.Size(192, 18)
        Me.cboxCashOutside.TabIndex = 32
        Me.cboxCashOutside.Text = "CUSTOMERS OUTSIDE E.U."
        Me.cboxCashOutside.UseVisualStyleBackColor = True
        '
        'txtCashMinValue
        '
        Me.txtCashMinValue.Location = New System.Drawing.Point(142, 30)
        Me.txtCashMinValue.Name = "txtCashMinValue"
        Me.txtCashMinValue.Size = New System.Drawing.Size(99, 22)
        Me.txtCashMinValue.TabIndex = 31
        '
        'lblCashMinValue
        '
        Me.lblCashMinValue.Location = New System.Drawing.Point(31, 32)
        Me.lblCashMinValue.Name = "lblCashMinValue"
        Me.lblCashMinValue.Size = New System.Drawing.Size(104, 14)
        Me.lblCashMinValue.TabIndex = 7
        Me.lblCashMinValue.Text = "MIN VALUE"
        '
        'gbReceipt
        '
        Me.gbReceipt.Controls.Add(Me.cboxReceiptExcludeCC)
        Me.gbReceipt.Controls.Add(Me.cboxReceiptNet)
        Me.gbReceipt.Controls.Add(Me.txtReceiptMinValue)
        Me.gbReceipt.Controls.Add(Me.lblReceiptMinValue)
        Me.gbReceipt.Location = New System.Drawing.Point(16, 115)
        Me.gbReceipt.Name = "gbReceipt"
        Me.gbReceipt.Size = New System.Drawing.Size(272, 121)
        Me.gbReceipt.TabIndex = 20
        Me.gbReceipt.TabStop = False
        Me.gbReceipt.Text = "MIN AMOUNT EXTRACTION RECEIPTS"
        '
        'cboxReceiptExcludeCC
        '
        Me.cboxReceiptExcludeCC.AutoSize = True
        Me.cboxReceiptExcludeCC.Location = New System.Drawing.Point(34, 88)
        Me.cboxReceiptExcludeCC.Name = "cboxReceiptExcludeCC"
        Me.cboxReceiptExcludeCC.Size = New System.Drawing.Size(205, 18)
        Me.cboxReceiptExcludeCC.TabIndex = 23
        Me.cboxReceiptExcludeCC.Text = "EXCLUDE C-CARD PAYMENTS"
        Me.cboxReceiptExcludeCC.UseVisualStyleBackColor = True
        '
        'cboxReceiptNet
        '
        Me.cboxReceiptNet.AutoSize = True
        Me.cboxReceiptNet.Location = New System.Drawing.Point(34, 60)
        Me.cboxReceiptNet.Name = "cboxReceiptNet"
        Me.cboxReceiptNet.Size = New System.Drawing.Size(76, 18)
        Me.cboxReceiptNet.TabIndex = 22
        Me.cboxReceiptNet.Text = "NET VAT"
        Me.cboxReceiptNet.UseVisualStyleBackColor = True
        '
        'txtReceiptMinValue
        '
        Me.txtReceiptMinValue.Location = New System.Drawing.Point(142, 30)
        Me.txtReceiptMinValue.Name = "txtReceiptMinValue"
        Me.txtReceiptMinValue.Size = New System.Drawing.Size(99, 22)
        Me.txtReceiptMinValue.TabIndex = 21
        '
        'lblReceiptMinValue
        '
        Me.lblReceiptMinValue.Location = New System.Drawing.Point(31, 33)
        Me.lblReceiptMinValue.Name = "lblReceiptMinValue"
        Me.lblReceiptMinValue.Size = New System.Drawing.Size(104, 14)
        Me.lblReceiptMinValue.TabIndex = 6
        Me.lblReceiptMinValue.Text = "MIN VALUE"
        '
        'gbInvoice
        '
        Me.gbInvoice.Controls.Add(Me.cboxInvoiceNet)
        Me.gbInvoice.Controls.Add(Me.txtInvoiceMinAmount)
        Me.gbInvoice.Controls.Add(Me.lblInvoiceMinAmount)
        Me.gbInvoice.Location = New System.Drawing.Point(16, 21)
        Me.gbInvoice.Name = "gbInvoice"
        Me.gbInvoice.Size = New System.Drawing.Size(272, 88)
        Me.gbInvoice.TabIndex = 10
        Me.gbInvoice.TabStop = False
        Me.gbInvoice.Text = "MIN AMOUNT EXTRACTION INVOICES"
        '
        'cboxInvoiceNet
        '
        Me.cboxInvoiceNet.AutoSize = True
        Me.cboxInvoiceNet.Location = New System.Drawing.Point(34, 60)
        Me.cboxInvoiceNet.Name = "cboxInvoiceNet"
        Me.cboxInvoiceNet.Size = New System.Drawing.Size(76, 18)
        Me.cboxInvoiceNet.TabIndex = 12
        Me.cboxInvoiceNet.Text = "NET VAT"
        Me.cboxInvoiceNet.UseVisualStyleBackColor = True
        '
        'txtInvoiceMinAmount
        '
        Me.txtInvoiceMinAmount.Location = New System.Drawing.Point(142, 30)
        Me.txtInvoiceMinAmount.Name = "txtInvoiceMinAmount"
        Me.txtInvoiceMinAmount.Size = New System.Drawing.Size(99, 22)
        Me.txtInvoiceMinAmount.TabIndex = 11
        '
        'lblInvoiceMinAmount
        '
        Me.lblInvoiceMinAmount.Location = New System.Drawing.Point(31, 32)
        Me.lblInvoiceMinAmount.Name = "lblInvoiceMinAmount"
        Me.lblInvoiceMinAmount.Size = New System.Drawing.Size(105, 14)
        Me.lblInvoiceMinAmount.TabIndex = 5
        Me.lblInvoiceMinAmount.Text = "MIN VALUE"
        '
        'gbBlackList
        '
        Me.gbBlackList.Controls.Add(Me.cboxBlackListNet)
        Me.gbBlackList.Controls.Add(Me.txtBlackListMinValue)
        Me.gbBlackList.Controls.Add(Me.lblBlackListMinValue)
        Me.gbBlackList.Location = New System.Drawing.Point(12, 362)
        Me.gbBlackList.Name = "gbBlackList"
        Me.gbBlackList.Size = New System.Drawing.Size(304, 91)
        Me.gbBlackList.TabIndex = 100
        Me.gbBlackList.TabStop = False
        Me.gbBlackList.Text = "BLACK LIST"
        '
        'cboxBlackListNet
        '
        Me.cboxBlackListNet.AutoSize = True
        Me.cboxBlackListNet.Location = New System.Drawing.Point(47, 58)
        Me.cboxBlackListNet.Name = "cboxBlackListNet"
        Me.cboxBlackListNet.Size = New System.Drawing.Size(76, 18)
        Me.cboxBlackListNet.TabIndex = 102
        Me.cboxBlackListNet.Text = "NET VAT"
        Me.cboxBlackListNet.UseVisualStyleBackColor = True
        '
        'txtBlackListMinValue
        '
        Me.txtBlackListMinValue.Location = New System.Drawing.Point(156, 29)
        Me.txtBlackListMinValue.Name = "txtBlackListMinValue"
        Me.txtBlackListMinValue.Size = New System.Drawing.Size(99, 22)
        Me.txtBlackListMinValue.TabIndex = 101
        '
        'lblBlackListMinValue
        '
        Me.lblBlackListMinValue.Location = New System.Drawing.Point(31, 32)
        Me.lblBlackListMinValue.Name = "lblBlackListMinValue"
        Me.lblBlackListMinValue.Size = New System.Drawing.Size(93, 14)
        Me.lblBlackListMinValue.TabIndex = 6
        Me.lblBlackListMinValue.Text = "MIN VALUE"
        '
        'btnBlackListExport
        '
        Me.btnBlackListExport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBlackListExport.FlatAppearance.BorderSize = 0
        Me.btnBlackListExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBlackListExport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBlackListExport.ForeColor = System.Drawing.Color.Transparent
        Me.btnBlackListExport.Image = CType(resources.GetObject("btnBlackListExport.Image"), System.Drawing.Image)
        Me.btnBlackListExport.Location = New System.Drawing.Point(788, 14)
        Me.btnBlackListExport.Name = "btnBlackListExport"
        Me.btnBlackListExport.Size = New System.Drawing.Size(80, 45)
        Me.btnBlackListExport.TabIndex = 601
        '
        'gbCountry
        '
        Me.gbCountry.Controls.Add(Me.grdCountries)
        Me.gbCountry.Location = New System.Drawing.Point(322, 195)
        Me.gbCountry.Name = "gbCountry"
        Me.gbCountry.Size = New System.Drawing.Size(585, 404)
        Me.gbCountry.TabIndex = 500
        Me.gbCountry.TabStop = False
        Me.gbCountry.Text = "COUNTRIES"
        '
        'grdCountries
        '
        Me.grdCountries.AllowAddNew = True
        Me.grdCountries.AllowColMove = False
        Me.grdCountries.AllowDelete = True
        Me.grdCountries.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdCountries.AllowSort = False
        Me.grdCountries.BackColor = System.Drawing.Color.White
        Me.grdCountries.CaptionHeight = 17
        Me.grdCountries.EditDropDown = False
        Me.grdCountries.ExtendRightColumn = True
        Me.grdCountries.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCountries.Images.Add(CType(resources.GetObject("grdCountries.Images"), System.Drawing.Image))
        Me.grdCountries.Location = New System.Drawing.Point(6, 21)
        Me.grdCountries.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdCountries.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCountries.Name = "grdCountries"
        Me.grdCountries.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCountries.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCountries.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCountries.PrintInfo.PageSettings = CType(resources.GetObject("grdCountries.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCountries.PropBag = resources.GetString("grdCountries.PropBag")
        Me.grdCountries.RowHeight = 15
        Me.grdCountries.Size = New System.Drawing.Size(573, 374)
        Me.grdCountries.TabAcrossSplits = True
        Me.grdCountries.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCountries.TabIndex = 501
        Me.grdCountries.TabStop = False
        Me.grdCountries.Text = "C1TrueDBGrid1"
        Me.grdCountries.WrapCellPointer = True
        '
        'btnSpesometroExport
        '
        Me.btnSpesometroExport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSpesometroExport.FlatAppearance.BorderSize = 0
        Me.btnSpesometroExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSpesometroExport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpesometroExport.ForeColor = System.Drawing.Color.Transparent
        Me.btnSpesometroExport.Image = CType(resources.GetObject("btnSpesometroExport.Image"), System.Drawing.Image)
        Me.btnSpesometroExport.Location = New System.Drawing.Point(788, 79)
        Me.btnSpesometroExport.Name = "btnSpesometroExport"
        Me.btnSpesometroExport.Size = New System.Drawing.Size(80, 45)
        Me.btnSpesometroExport.TabIndex = 602
        '
        'btnSendingInvoices
        '
        Me.btnSendingInvoices.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSendingInvoices.FlatAppearance.BorderSize = 0
        Me.btnSendingInvoices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSendingInvoices.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendingInvoices.ForeColor = System.Drawing.Color.Transparent
        Me.btnSendingInvoices.Image = CType(resources.GetObject("btnSendingInvoices.Image"), System.Drawing.Image)
        Me.btnSendingInvoices.Location = New System.Drawing.Point(788, 144)
        Me.btnSendingInvoices.Name = "btnSendingInvoices"
        Me.btnSendingInvoices.Size = New System.Drawing.Size(80, 45)
        Me.btnSendingInvoices.TabIndex = 603
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkInvComNet)
        Me.GroupBox1.Controls.Add(Me.txtInvComMinValue)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 91)
        Me.GroupBox1.TabIndex = 210
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "MIN AMOUNT EXTRACTION INVOICES"
        '
        'chkInvComNet
        '
        Me.chkInvComNet.AutoSize = True
        Me.chkInvComNet.Location = New System.Drawing.Point(31, 60)
        Me.chkInvComNet.Name = "chkInvComNet"
        Me.chkInvComNet.Size = New System.Drawing.Size(76, 18)
        Me.chkInvComNet.TabIndex = 212
        Me.chkInvComNet.Text = "NET VAT"
        Me.chkInvComNet.UseVisualStyleBackColor = True
        '
        'txtInvComMinValue
        '
        Me.txtInvComMinValue.Location = New System.Drawing.Point(142, 30)
        Me.txtInvComMinValue.Name = "txtInvComMinValue"
        Me.txtInvComMinValue.Size = New System.Drawing.Size(99, 22)
        Me.txtInvComMinValue.TabIndex = 211
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(31, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 14)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "MIN VALUE"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 459)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 140)
        Me.GroupBox2.TabIndex = 200
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SENDING INVOICES"
        '
        'cboAcctCodes
        '
        Me.cboAcctCodes.FormattingEnabled = True
        Me.cboAcctCodes.Location = New System.Drawing.Point(115, 25)
        Me.cboAcctCodes.Name = "cboAcctCodes"
        Me.cboAcctCodes.Size = New System.Drawing.Size(268, 22)
        Me.cboAcctCodes.TabIndex = 402
        '
        'txtAddtlDesc2
        '
        Me.txtAddtlDesc2.Location = New System.Drawing.Point(115, 145)
        Me.txtAddtlDesc2.MaxLength = 30
        Me.txtAddtlDesc2.Name = "txtAddtlDesc2"
        Me.txtAddtlDesc2.Size = New System.Drawing.Size(268, 22)
        Me.txtAddtlDesc2.TabIndex = 410
        '
        'txtAddtlDesc1
        '
        Me.txtAddtlDesc1.Location = New System.Drawing.Point(115, 115)
        Me.txtAddtlDesc1.MaxLength = 30
        Me.txtAddtlDesc1.Name = "txtAddtlDesc1"
        Me.txtAddtlDesc1.Size = New System.Drawing.Size(268, 22)
        Me.txtAddtlDesc1.TabIndex = 408
        '
        'txtAcctCodeDesc
        '
        Me.txtAcctCodeDesc.Location = New System.Drawing.Point(115, 85)
        Me.txtAcctCodeDesc.MaxLength = 30
        Me.txtAcctCodeDesc.Name = "txtAcctCodeDesc"
        Me.txtAcctCodeDesc.Size = New System.Drawing.Size(268, 22)
        Me.txtAcctCodeDesc.TabIndex = 406
        '
        'lblAcctCodeDesc
        '
        Me.lblAcctCodeDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcctCodeDesc.Location = New System.Drawing.Point(12, 85)
        Me.lblAcctCodeDesc.Name = "lblAcctCodeDesc"
        Me.lblAcctCodeDesc.Size = New System.Drawing.Size(102, 21)
        Me.lblAcctCodeDesc.TabIndex = 405
        Me.lblAcctCodeDesc.Text = "DESC"
        Me.lblAcctCodeDesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdditionalDescription2
        '
        Me.lblAdditionalDescription2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdditionalDescription2.Location = New System.Drawing.Point(12, 144)
        Me.lblAdditionalDescription2.Name = "lblAdditionalDescription2"
        Me.lblAdditionalDescription2.Size = New System.Drawing.Size(102, 21)
        Me.lblAdditionalDescription2.TabIndex = 409
        Me.lblAdditionalDescription2.Text = "ADD DESC 2"
        Me.lblAdditionalDescription2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdditionalDescription1
        '
        Me.lblAdditionalDescription1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdditionalDescription1.Location = New System.Drawing.Point(12, 115)
        Me.lblAdditionalDescription1.Name = "lblAdditionalDescription1"
        Me.lblAdditionalDescription1.Size = New System.Drawing.Size(102, 21)
        Me.lblAdditionalDescription1.TabIndex = 407
        Me.lblAdditionalDescription1.Text = "ADD DESC 1"
        Me.lblAdditionalDescription1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAcctCode
        '
        Me.lblAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcctCode.Location = New System.Drawing.Point(9, 25)
        Me.lblAcctCode.Name = "lblAcctCode"
        Me.lblAcctCode.Size = New System.Drawing.Size(105, 21)
        Me.lblAcctCode.TabIndex = 401
        Me.lblAcctCode.Text = "CREDIT CODE"
        Me.lblAcctCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboCreditAcctCodes)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cboAcctCodes)
        Me.GroupBox3.Controls.Add(Me.txtAddtlDesc2)
        Me.GroupBox3.Controls.Add(Me.lblAcctCode)
        Me.GroupBox3.Controls.Add(Me.txtAddtlDesc1)
        Me.GroupBox3.Controls.Add(Me.lblAdditionalDescription1)
        Me.GroupBox3.Controls.Add(Me.txtAcctCodeDesc)
        Me.GroupBox3.Controls.Add(Me.lblAdditionalDescription2)
        Me.GroupBox3.Controls.Add(Me.lblAcctCodeDesc)
        Me.GroupBox3.Location = New System.Drawing.Point(322, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(438, 193)
        Me.GroupBox3.TabIndex = 400
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "SPLIT PAYMENTS"
        '
        'cboCreditAcctCodes
        '
        Me.cboCreditAcctCodes.FormattingEnabled = True
        Me.cboCreditAcctCodes.Location = New System.Drawing.Point(115, 55)
        Me.cboCreditAcctCodes.Name = "cboCreditAcctCodes"
        Me.cboCreditAcctCodes.Size = New System.Drawing.Size(268, 22)
        Me.cboCreditAcctCodes.TabIndex = 404
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 21)
        Me.Label2.TabIndex = 403
        Me.Label2.Text = "DEBIT CODE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmAccSpesometroSetup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbCountry)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.gbBlackList)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnSendingInvoices)
        Me.Controls.Add(Me.btnSpesometroExport)
        Me.Controls.Add(Me.btnBlackListExport)
        Me.Controls.Add(Me.gbSpesometro)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccSpesometroSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.gbSpesometro.ResumeLayout(False)
        Me.gbCash.ResumeLayout(False)
        Me.gbCash.PerformLayout()
        Me.gbReceipt.ResumeLayout(False)
        Me.gbReceipt.PerformLayout()
        Me.gbInvoice.ResumeLayout(False)
        Me.gbInvoice.PerformLayout()
        Me.gbBlackList.ResumeLayout(False)
        Me.gbBlackList.PerformLayout()
        Me.gbCountry.ResumeLayout(False)
        CType(Me.grdCountries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbSpesometro As System.Windows.Forms.GroupBox
    Friend WithEvents gbCash As System.Windows.Forms.GroupBox
    Friend WithEvents cboxCashOutside As System.Windows.Forms.CheckBox
    Friend WithEvents txtCashMinValue As System.Windows.Forms.TextBox
    Friend WithEvents lblCashMinValue As System.Windows.Forms.Label
    Friend WithEvents gbReceipt As System.Windows.Forms.GroupBox
    Friend WithEvents cboxReceiptExcludeCC As System.Windows.Forms.CheckBox
    Friend WithEvents cboxReceiptNet As System.Windows.Forms.CheckBox
    Friend WithEvents txtReceiptMinValue As System.Windows.Forms.TextBox
    Friend WithEvents lblReceiptMinValue As System.Windows.Forms.Label
    Friend WithEvents gbInvoice As System.Windows.Forms.GroupBox
    Friend WithEvents cboxInvoiceNet As System.Windows.Forms.CheckBox
    Friend WithEvents txtInvoiceMinAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblInvoiceMinAmount As System.Windows.Forms.Label
    Friend WithEvents gbBlackList As System.Windows.Forms.GroupBox
    Friend WithEvents cboxBlackListNet As System.Windows.Forms.CheckBox
    Friend WithEvents txtBlackListMinValue As System.Windows.Forms.TextBox
    Friend WithEvents lblBlackListMinValue As System.Windows.Forms.Label
    Friend WithEvents gbCountry As System.Windows.Forms.GroupBox
    Private WithEvents grdCountries As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents btnBlackListExport As System.Windows.Forms.Button
    Friend WithEvents btnSpesometroExport As System.Windows.Forms.Button
    Friend WithEvents btnSendingInvoices As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInvComNet As System.Windows.Forms.CheckBox
    Friend WithEvents txtInvComMinValue As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboAcctCodes As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddtlDesc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddtlDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctCodeDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblAcctCodeDesc As System.Windows.Forms.Label
    Friend WithEvents lblAdditionalDescription2 As System.Windows.Forms.Label
    Friend WithEvents lblAdditionalDescription1 As System.Windows.Forms.Label
    Friend WithEvents lblAcctCode As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboCreditAcctCodes As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
