<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccNig_OpeTra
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
    Friend WithEvents grdTransDetail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboAcctCodes As System.Windows.Forms.ComboBox
    Friend WithEvents cboOperators As System.Windows.Forms.ComboBox
    Friend WithEvents grdCashOutTotal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdCashOut As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents grpOCODisplay As System.Windows.Forms.GroupBox
    Friend WithEvents cboAcctType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpAuditDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpOCOEntry As System.Windows.Forms.GroupBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDiffCards As System.Windows.Forms.TextBox
    Friend WithEvents txtDiffChecks As System.Windows.Forms.TextBox
    Friend WithEvents txtDiffCash As System.Windows.Forms.TextBox
    Friend WithEvents txtRepCards As Controls.DataColumnBox
    Friend WithEvents txtRepChecks As Controls.DataColumnBox
    Friend WithEvents txtRepCash As Controls.DataColumnBox
    Friend WithEvents txtSysCash As Controls.DataColumnBox
    Friend WithEvents txtSysChecks As Controls.DataColumnBox
    Friend WithEvents txtSysCards As Controls.DataColumnBox
    Friend WithEvents grpOperator As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccNig_OpeTra))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grdTransDetail = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpOperator = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.dtpAuditDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboAcctType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cboAcctCodes = New System.Windows.Forms.ComboBox()
        Me.cboOperators = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.grpOCOEntry = New System.Windows.Forms.GroupBox()
        Me.txtSysCards = New BelroVan.Controls.DataColumnBox()
        Me.txtSysChecks = New BelroVan.Controls.DataColumnBox()
        Me.txtSysCash = New BelroVan.Controls.DataColumnBox()
        Me.txtRepCash = New BelroVan.Controls.DataColumnBox()
        Me.txtRepChecks = New BelroVan.Controls.DataColumnBox()
        Me.txtRepCards = New BelroVan.Controls.DataColumnBox()
        Me.txtDiffCards = New System.Windows.Forms.TextBox()
        Me.txtDiffChecks = New System.Windows.Forms.TextBox()
        Me.txtDiffCash = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grpOCODisplay = New System.Windows.Forms.GroupBox()
        Me.grdCashOutTotal = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdCashOut = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdTransDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOperator.SuspendLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOCOEntry.SuspendLayout()
        Me.grpOCODisplay.SuspendLayout()
        CType(Me.grdCashOutTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCashOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.grpOperator)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.grpOCOEntry)
        Me.GroupBox1.Controls.Add(Me.grpOCODisplay)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(909, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(412, 546)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 20
        Me.btnPrint.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdTransDetail)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(896, 320)
        Me.GroupBox4.TabIndex = 32
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "TRANSACTION DETAIL"
        '
        'grdTransDetail
        '
        Me.grdTransDetail.AllowEditing = False
        Me.grdTransDetail.ColumnInfo = resources.GetString("grdTransDetail.ColumnInfo")
        Me.grdTransDetail.ExtendLastCol = True
        Me.grdTransDetail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTransDetail.Location = New System.Drawing.Point(8, 17)
        Me.grdTransDetail.Name = "grdTransDetail"
        Me.grdTransDetail.Rows.DefaultSize = 20
        Me.grdTransDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTransDetail.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdTransDetail.Size = New System.Drawing.Size(880, 293)
        Me.grdTransDetail.StyleInfo = resources.GetString("grdTransDetail.StyleInfo")
        Me.grdTransDetail.TabIndex = 33
        '
        'grpOperator
        '
        Me.grpOperator.Controls.Add(Me.btnRefresh)
        Me.grpOperator.Controls.Add(Me.dtpAuditDate)
        Me.grpOperator.Controls.Add(Me.Label5)
        Me.grpOperator.Controls.Add(Me.cboAcctType)
        Me.grpOperator.Controls.Add(Me.Label2)
        Me.grpOperator.Controls.Add(Me.cboCategory)
        Me.grpOperator.Controls.Add(Me.cboAcctCodes)
        Me.grpOperator.Controls.Add(Me.cboOperators)
        Me.grpOperator.Controls.Add(Me.Label4)
        Me.grpOperator.Controls.Add(Me.Label3)
        Me.grpOperator.Controls.Add(Me.Label1)
        Me.grpOperator.Location = New System.Drawing.Point(8, 16)
        Me.grpOperator.Name = "grpOperator"
        Me.grpOperator.Size = New System.Drawing.Size(336, 200)
        Me.grpOperator.TabIndex = 1
        Me.grpOperator.TabStop = False
        Me.grpOperator.Text = "OPERATOR TRANSACTION"
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(240, 24)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(58, 19)
        Me.btnRefresh.TabIndex = 2
        '
        'dtpAuditDate
        '
        Me.dtpAuditDate.CustomFormat = "MMMM d, yyyy"
        Me.dtpAuditDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAuditDate.Location = New System.Drawing.Point(120, 50)
        Me.dtpAuditDate.Name = "dtpAuditDate"
        Me.dtpAuditDate.ShowUpDown = True
        Me.dtpAuditDate.Size = New System.Drawing.Size(200, 22)
        Me.dtpAuditDate.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(11, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 21)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "DATE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboAcctType
        '
        Me.cboAcctType.Location = New System.Drawing.Point(120, 104)
        Me.cboAcctType.Name = "cboAcctType"
        Me.cboAcctType.Size = New System.Drawing.Size(200, 22)
        Me.cboAcctType.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 21)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "TYPE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboCategory
        '
        Me.cboCategory.Location = New System.Drawing.Point(120, 131)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(200, 22)
        Me.cboCategory.TabIndex = 9
        '
        'cboAcctCodes
        '
        Me.cboAcctCodes.Location = New System.Drawing.Point(120, 158)
        Me.cboAcctCodes.Name = "cboAcctCodes"
        Me.cboAcctCodes.Size = New System.Drawing.Size(200, 22)
        Me.cboAcctCodes.TabIndex = 11
        '
        'cboOperators
        '
        Me.cboOperators.Location = New System.Drawing.Point(120, 77)
        Me.cboOperators.Name = "cboOperators"
        Me.cboOperators.Size = New System.Drawing.Size(200, 22)
        Me.cboOperators.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(11, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 21)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "CATEGORY"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 21)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "ACCT CODE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 21)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "OPERATOR ID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(531, 546)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 46)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.TabStop = False
        Me.btnCancel.Visible = False
        '
        'grpOCOEntry
        '
        Me.grpOCOEntry.Controls.Add(Me.txtSysCards)
        Me.grpOCOEntry.Controls.Add(Me.txtSysChecks)
        Me.grpOCOEntry.Controls.Add(Me.txtSysCash)
        Me.grpOCOEntry.Controls.Add(Me.txtRepCash)
        Me.grpOCOEntry.Controls.Add(Me.txtRepChecks)
        Me.grpOCOEntry.Controls.Add(Me.txtRepCards)
        Me.grpOCOEntry.Controls.Add(Me.txtDiffCards)
        Me.grpOCOEntry.Controls.Add(Me.txtDiffChecks)
        Me.grpOCOEntry.Controls.Add(Me.txtDiffCash)
        Me.grpOCOEntry.Controls.Add(Me.Label12)
        Me.grpOCOEntry.Controls.Add(Me.Label11)
        Me.grpOCOEntry.Controls.Add(Me.Label10)
        Me.grpOCOEntry.Controls.Add(Me.Label9)
        Me.grpOCOEntry.Controls.Add(Me.Label8)
        Me.grpOCOEntry.Controls.Add(Me.Label7)
        Me.grpOCOEntry.Controls.Add(Me.Label6)
        Me.grpOCOEntry.Location = New System.Drawing.Point(350, 16)
        Me.grpOCOEntry.Name = "grpOCOEntry"
        Me.grpOCOEntry.Size = New System.Drawing.Size(553, 200)
        Me.grpOCOEntry.TabIndex = 12
        Me.grpOCOEntry.TabStop = False
        Me.grpOCOEntry.Text = "OPERATOR TOTALS"
        '
        'txtSysCards
        '
        Me.txtSysCards.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtSysCards.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Numeric
        Me.txtSysCards.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtSysCards.Location = New System.Drawing.Point(147, 152)
        Me.txtSysCards.Name = "txtSysCards"
        Me.txtSysCards.ReadOnly = True
        Me.txtSysCards.Size = New System.Drawing.Size(128, 22)
        Me.txtSysCards.TabIndex = 22
        Me.txtSysCards.TabStop = False
        Me.txtSysCards.Text = "$0.00"
        Me.txtSysCards.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSysCards.Value = "0"
        '
        'txtSysChecks
        '
        Me.txtSysChecks.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtSysChecks.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Numeric
        Me.txtSysChecks.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtSysChecks.Location = New System.Drawing.Point(147, 111)
        Me.txtSysChecks.Name = "txtSysChecks"
        Me.txtSysChecks.ReadOnly = True
        Me.txtSysChecks.Size = New System.Drawing.Size(128, 22)
        Me.txtSysChecks.TabIndex = 21
        Me.txtSysChecks.TabStop = False
        Me.txtSysChecks.Text = "$0.00"
        Me.txtSysChecks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSysChecks.Value = "0"
        '
        'txtSysCash
        '
        Me.txtSysCash.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtSysCash.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Numeric
        Me.txtSysCash.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtSysCash.Location = New System.Drawing.Point(145, 70)
        Me.txtSysCash.Name = "txtSysCash"
        Me.txtSysCash.ReadOnly = True
        Me.txtSysCash.Size = New System.Drawing.Size(128, 22)
        Me.txtSysCash.TabIndex = 20
        Me.txtSysCash.TabStop = False
        Me.txtSysCash.Text = "$0.00"
        Me.txtSysCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSysCash.Value = "0"
        '
        'txtRepCash
        '
        Me.txtRepCash.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtRepCash.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Numeric
        Me.txtRepCash.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtRepCash.Location = New System.Drawing.Point(279, 70)
        Me.txtRepCash.Name = "txtRepCash"
        Me.txtRepCash.Size = New System.Drawing.Size(128, 22)
        Me.txtRepCash.TabIndex = 23
        Me.txtRepCash.Text = "$0.00"
        Me.txtRepCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRepCash.Value = "0"
        '
        'txtRepChecks
        '
        Me.txtRepChecks.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtRepChecks.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Numeric
        Me.txtRepChecks.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtRepChecks.Location = New System.Drawing.Point(279, 111)
        Me.txtRepChecks.Name = "txtRepChecks"
        Me.txtRepChecks.Size = New System.Drawing.Size(128, 22)
        Me.txtRepChecks.TabIndex = 24
        Me.txtRepChecks.Text = "$0.00"
        Me.txtRepChecks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRepChecks.Value = "0"
        '
        'txtRepCards
        '
        Me.txtRepCards.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtRepCards.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Numeric
        Me.txtRepCards.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtRepCards.Location = New System.Drawing.Point(279, 152)
        Me.txtRepCards.Name = "txtRepCards"
        Me.txtRepCards.Size = New System.Drawing.Size(128, 22)
        Me.txtRepCards.TabIndex = 25
        Me.txtRepCards.Text = "$0.00"
        Me.txtRepCards.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRepCards.Value = "0"
        '
        'txtDiffCards
        '
        Me.txtDiffCards.Location = New System.Drawing.Point(413, 152)
        Me.txtDiffCards.Name = "txtDiffCards"
        Me.txtDiffCards.ReadOnly = True
        Me.txtDiffCards.Size = New System.Drawing.Size(128, 22)
        Me.txtDiffCards.TabIndex = 28
        Me.txtDiffCards.TabStop = False
        Me.txtDiffCards.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDiffChecks
        '
        Me.txtDiffChecks.Location = New System.Drawing.Point(413, 111)
        Me.txtDiffChecks.Name = "txtDiffChecks"
        Me.txtDiffChecks.ReadOnly = True
        Me.txtDiffChecks.Size = New System.Drawing.Size(128, 22)
        Me.txtDiffChecks.TabIndex = 27
        Me.txtDiffChecks.TabStop = False
        Me.txtDiffChecks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDiffCash
        '
        Me.txtDiffCash.Location = New System.Drawing.Point(413, 70)
        Me.txtDiffCash.Name = "txtDiffCash"
        Me.txtDiffCash.ReadOnly = True
        Me.txtDiffCash.Size = New System.Drawing.Size(128, 22)
        Me.txtDiffCash.TabIndex = 26
        Me.txtDiffCash.TabStop = False
        Me.txtDiffCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(413, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(128, 32)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "OVER / (SHORT)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(279, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 32)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "REPORTED"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(11, 153)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 24)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "CREDIT CARDS"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(11, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 24)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "CHECKS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(11, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 24)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "CASH"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(11, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 32)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "CATEGORY"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(145, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 32)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "SYSTEM TOTAL"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpOCODisplay
        '
        Me.grpOCODisplay.Controls.Add(Me.grdCashOutTotal)
        Me.grpOCODisplay.Controls.Add(Me.grdCashOut)
        Me.grpOCODisplay.Location = New System.Drawing.Point(350, 16)
        Me.grpOCODisplay.Name = "grpOCODisplay"
        Me.grpOCODisplay.Size = New System.Drawing.Size(553, 200)
        Me.grpOCODisplay.TabIndex = 29
        Me.grpOCODisplay.TabStop = False
        Me.grpOCODisplay.Text = "OPERATOR TOTALS"
        '
        'grdCashOutTotal
        '
        Me.grdCashOutTotal.ColumnInfo = "6,0,0,0,0,105,Columns:"
        Me.grdCashOutTotal.ExtendLastCol = True
        Me.grdCashOutTotal.Location = New System.Drawing.Point(6, 149)
        Me.grdCashOutTotal.Name = "grdCashOutTotal"
        Me.grdCashOutTotal.Rows.DefaultSize = 21
        Me.grdCashOutTotal.Rows.Fixed = 0
        Me.grdCashOutTotal.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdCashOutTotal.Size = New System.Drawing.Size(540, 40)
        Me.grdCashOutTotal.StyleInfo = resources.GetString("grdCashOutTotal.StyleInfo")
        Me.grdCashOutTotal.TabIndex = 31
        '
        'grdCashOut
        '
        Me.grdCashOut.ColumnInfo = "6,0,0,0,0,105,Columns:"
        Me.grdCashOut.ExtendLastCol = True
        Me.grdCashOut.Location = New System.Drawing.Point(6, 14)
        Me.grdCashOut.Name = "grdCashOut"
        Me.grdCashOut.Rows.DefaultSize = 21
        Me.grdCashOut.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdCashOut.Size = New System.Drawing.Size(540, 128)
        Me.grdCashOut.StyleInfo = resources.GetString("grdCashOut.StyleInfo")
        Me.grdCashOut.TabIndex = 30
        '
        'frmAccNig_OpeTra
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccNig_OpeTra"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdTransDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOperator.ResumeLayout(False)
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOCOEntry.ResumeLayout(False)
        Me.grpOCOEntry.PerformLayout()
        Me.grpOCODisplay.ResumeLayout(False)
        CType(Me.grdCashOutTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCashOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
