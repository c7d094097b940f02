<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProTax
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

    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cbFreeNights As System.Windows.Forms.CheckBox
    Friend WithEvents cbCompedNights As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Private WithEvents grdRevenue As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtAutoExempt As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents grpSalesTaxCodes As System.Windows.Forms.GroupBox
    Private WithEvents grdSales As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Private WithEvents grdFlat As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents frmTaxingStructure As System.Windows.Forms.GroupBox
    Friend WithEvents txtNewTaxPercent As System.Windows.Forms.TextBox
    Friend WithEvents ChkTaxInclusive As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblTAxChange As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents txtTaxChange As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTaxName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpExemptCodes As System.Windows.Forms.GroupBox
    Private WithEvents grdExempt As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProTax))
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbFreeNights = New System.Windows.Forms.CheckBox()
        Me.cbCompedNights = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.grdRevenue = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.txtAutoExempt = New BelroVan.Controls.DataColumnBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.grpSalesTaxCodes = New System.Windows.Forms.GroupBox()
        Me.grdSales = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.grdFlat = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.frmTaxingStructure = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTaxName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNewTaxPercent = New System.Windows.Forms.TextBox()
        Me.ChkTaxInclusive = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblTAxChange = New System.Windows.Forms.Label()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.txtTaxChange = New System.Windows.Forms.TextBox()
        Me.grpExemptCodes = New System.Windows.Forms.GroupBox()
        Me.grdExempt = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSalesTaxCodes.SuspendLayout()
        CType(Me.grdSales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.grdFlat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmTaxingStructure.SuspendLayout()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExemptCodes.SuspendLayout()
        CType(Me.grdExempt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cbFreeNights)
        Me.GroupBox6.Controls.Add(Me.cbCompedNights)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.grdRevenue)
        Me.GroupBox6.Controls.Add(Me.txtAutoExempt)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(13, 18)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(460, 294)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "REVENUE TAX CODES"
        '
        'cbFreeNights
        '
        Me.cbFreeNights.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFreeNights.Location = New System.Drawing.Point(261, 237)
        Me.cbFreeNights.Name = "cbFreeNights"
        Me.cbFreeNights.Size = New System.Drawing.Size(16, 18)
        Me.cbFreeNights.TabIndex = 7
        '
        'cbCompedNights
        '
        Me.cbCompedNights.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCompedNights.Location = New System.Drawing.Point(261, 214)
        Me.cbCompedNights.Name = "cbCompedNights"
        Me.cbCompedNights.Size = New System.Drawing.Size(16, 18)
        Me.cbCompedNights.TabIndex = 5
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(283, 235)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(166, 21)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "FREE NIGHTS"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(283, 212)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(166, 21)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "COMP NIGHTS"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(20, 213)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(225, 21)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "EXEMPT REVENUE TAX FOR"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdRevenue
        '
        Me.grdRevenue.AllowAddNew = True
        Me.grdRevenue.AllowColMove = False
        Me.grdRevenue.AllowDelete = True
        Me.grdRevenue.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.grdRevenue.AllowSort = False
        Me.grdRevenue.BackColor = System.Drawing.Color.White
        Me.grdRevenue.CaptionHeight = 17
        Me.grdRevenue.EditDropDown = False
        Me.grdRevenue.ExtendRightColumn = True
        Me.grdRevenue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRevenue.Images.Add(CType(resources.GetObject("grdRevenue.Images"), System.Drawing.Image))
        Me.grdRevenue.Location = New System.Drawing.Point(14, 37)
        Me.grdRevenue.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdRevenue.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdRevenue.Name = "grdRevenue"
        Me.grdRevenue.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRevenue.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRevenue.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRevenue.PrintInfo.PageSettings = CType(resources.GetObject("grdRevenue.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRevenue.PropBag = resources.GetString("grdRevenue.PropBag")
        Me.grdRevenue.RowHeight = 15
        Me.grdRevenue.Size = New System.Drawing.Size(425, 112)
        Me.grdRevenue.TabAcrossSplits = True
        Me.grdRevenue.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdRevenue.TabIndex = 75
        Me.grdRevenue.TabStop = False
        Me.grdRevenue.Text = "C1TrueDBGrid2"
        Me.grdRevenue.WrapCellPointer = True
        '
        'txtAutoExempt
        '
        Me.txtAutoExempt.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtAutoExempt.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericType
        Me.txtAutoExempt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutoExempt.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtAutoExempt.Location = New System.Drawing.Point(261, 182)
        Me.txtAutoExempt.Name = "txtAutoExempt"
        Me.txtAutoExempt.Size = New System.Drawing.Size(42, 21)
        Me.txtAutoExempt.TabIndex = 2
        Me.txtAutoExempt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAutoExempt.Value = ""
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(314, 183)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(92, 21)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "DAYS"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(20, 182)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(225, 21)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "EXEMPT REVENUE TAX AFTER"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpSalesTaxCodes
        '
        Me.grpSalesTaxCodes.Controls.Add(Me.grdSales)
        Me.grpSalesTaxCodes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSalesTaxCodes.Location = New System.Drawing.Point(471, 18)
        Me.grpSalesTaxCodes.Name = "grpSalesTaxCodes"
        Me.grpSalesTaxCodes.Size = New System.Drawing.Size(432, 166)
        Me.grpSalesTaxCodes.TabIndex = 9
        Me.grpSalesTaxCodes.TabStop = False
        Me.grpSalesTaxCodes.Text = "SALES TAX CODES"
        '
        'grdSales
        '
        Me.grdSales.AllowAddNew = True
        Me.grdSales.AllowColMove = False
        Me.grdSales.AllowDelete = True
        Me.grdSales.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdSales.AllowSort = False
        Me.grdSales.BackColor = System.Drawing.Color.White
        Me.grdSales.CaptionHeight = 17
        Me.grdSales.EditDropDown = False
        Me.grdSales.ExtendRightColumn = True
        Me.grdSales.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSales.Images.Add(CType(resources.GetObject("grdSales.Images"), System.Drawing.Image))
        Me.grdSales.Location = New System.Drawing.Point(15, 37)
        Me.grdSales.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdSales.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdSales.Name = "grdSales"
        Me.grdSales.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdSales.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdSales.PreviewInfo.ZoomFactor = 75.0R
        Me.grdSales.PrintInfo.PageSettings = CType(resources.GetObject("grdSales.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdSales.PropBag = resources.GetString("grdSales.PropBag")
        Me.grdSales.RowHeight = 15
        Me.grdSales.Size = New System.Drawing.Size(401, 96)
        Me.grdSales.TabAcrossSplits = True
        Me.grdSales.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdSales.TabIndex = 54
        Me.grdSales.TabStop = False
        Me.grdSales.Text = "C1TrueDBGrid1"
        Me.grdSales.WrapCellPointer = True
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(389, 20)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 126
        Me.Cal1.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.grdFlat)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(471, 168)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(432, 144)
        Me.GroupBox7.TabIndex = 10
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "FLAT TAX CODES"
        '
        'grdFlat
        '
        Me.grdFlat.AllowAddNew = True
        Me.grdFlat.AllowColMove = False
        Me.grdFlat.AllowDelete = True
        Me.grdFlat.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdFlat.AllowSort = False
        Me.grdFlat.BackColor = System.Drawing.Color.White
        Me.grdFlat.CaptionHeight = 17
        Me.grdFlat.EditDropDown = False
        Me.grdFlat.ExtendRightColumn = True
        Me.grdFlat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdFlat.Images.Add(CType(resources.GetObject("grdFlat.Images"), System.Drawing.Image))
        Me.grdFlat.Location = New System.Drawing.Point(15, 32)
        Me.grdFlat.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdFlat.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdFlat.Name = "grdFlat"
        Me.grdFlat.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdFlat.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdFlat.PreviewInfo.ZoomFactor = 75.0R
        Me.grdFlat.PrintInfo.PageSettings = CType(resources.GetObject("grdFlat.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdFlat.PropBag = resources.GetString("grdFlat.PropBag")
        Me.grdFlat.RowHeight = 15
        Me.grdFlat.Size = New System.Drawing.Size(401, 80)
        Me.grdFlat.TabAcrossSplits = True
        Me.grdFlat.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdFlat.TabIndex = 53
        Me.grdFlat.TabStop = False
        Me.grdFlat.Text = "C1TrueDBGrid1"
        Me.grdFlat.WrapCellPointer = True
        '
        'frmTaxingStructure
        '
        Me.frmTaxingStructure.Controls.Add(Me.Cal1)
        Me.frmTaxingStructure.Controls.Add(Me.Label4)
        Me.frmTaxingStructure.Controls.Add(Me.txtTaxName)
        Me.frmTaxingStructure.Controls.Add(Me.Label3)
        Me.frmTaxingStructure.Controls.Add(Me.txtNewTaxPercent)
        Me.frmTaxingStructure.Controls.Add(Me.ChkTaxInclusive)
        Me.frmTaxingStructure.Controls.Add(Me.Label2)
        Me.frmTaxingStructure.Controls.Add(Me.Label1)
        Me.frmTaxingStructure.Controls.Add(Me.LblTAxChange)
        Me.frmTaxingStructure.Controls.Add(Me.pbArrivalEnd)
        Me.frmTaxingStructure.Controls.Add(Me.txtTaxChange)
        Me.frmTaxingStructure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmTaxingStructure.Location = New System.Drawing.Point(12, 470)
        Me.frmTaxingStructure.Name = "frmTaxingStructure"
        Me.frmTaxingStructure.Size = New System.Drawing.Size(890, 142)
        Me.frmTaxingStructure.TabIndex = 11
        Me.frmTaxingStructure.TabStop = False
        Me.frmTaxingStructure.Text = "TAXING STRUCTURE"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(628, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(159, 21)
        Me.Label4.TabIndex = 133
        Me.Label4.Text = "(EXAMPLE: GST or VAT)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxName
        '
        Me.txtTaxName.Location = New System.Drawing.Point(555, 65)
        Me.txtTaxName.MaxLength = 8
        Me.txtTaxName.Name = "txtTaxName"
        Me.txtTaxName.Size = New System.Drawing.Size(67, 23)
        Me.txtTaxName.TabIndex = 132
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(434, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 21)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "TAX NAME"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNewTaxPercent
        '
        Me.txtNewTaxPercent.Location = New System.Drawing.Point(556, 100)
        Me.txtNewTaxPercent.Name = "txtNewTaxPercent"
        Me.txtNewTaxPercent.Size = New System.Drawing.Size(67, 23)
        Me.txtNewTaxPercent.TabIndex = 14
        '
        'ChkTaxInclusive
        '
        Me.ChkTaxInclusive.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTaxInclusive.Location = New System.Drawing.Point(48, 65)
        Me.ChkTaxInclusive.Name = "ChkTaxInclusive"
        Me.ChkTaxInclusive.Size = New System.Drawing.Size(336, 24)
        Me.ChkTaxInclusive.TabIndex = 12
        Me.ChkTaxInclusive.Text = "ALL RATES CHARGES ARE TAX INCLUSIVE"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(850, 45)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "ONLY  CHECK BOX FOR PROPERTIES IN UK, AUSTRALIA, FINLAND AND OTHER COUNTRIES WHERE" &
    " THE ROOM RATE INCLUDES TAX"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(436, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 21)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "NEW REV. TAX %"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTAxChange
        '
        Me.LblTAxChange.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTAxChange.Location = New System.Drawing.Point(47, 104)
        Me.LblTAxChange.Name = "LblTAxChange"
        Me.LblTAxChange.Size = New System.Drawing.Size(200, 21)
        Me.LblTAxChange.TabIndex = 13
        Me.LblTAxChange.Text = "EFFECTIVE REV. TAX DATE"
        Me.LblTAxChange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.BackgroundImage = CType(resources.GetObject("pbArrivalEnd.BackgroundImage"), System.Drawing.Image)
        Me.pbArrivalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(359, 101)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEnd.TabIndex = 123
        Me.pbArrivalEnd.TabStop = False
        '
        'txtTaxChange
        '
        Me.txtTaxChange.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxChange.Location = New System.Drawing.Point(263, 101)
        Me.txtTaxChange.Name = "txtTaxChange"
        Me.txtTaxChange.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxChange.TabIndex = 14
        '
        'grpExemptCodes
        '
        Me.grpExemptCodes.Controls.Add(Me.grdExempt)
        Me.grpExemptCodes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpExemptCodes.Location = New System.Drawing.Point(12, 312)
        Me.grpExemptCodes.Name = "grpExemptCodes"
        Me.grpExemptCodes.Size = New System.Drawing.Size(890, 166)
        Me.grpExemptCodes.TabIndex = 54
        Me.grpExemptCodes.TabStop = False
        Me.grpExemptCodes.Text = "EXEMPT CODES"
        '
        'grdExempt
        '
        Me.grdExempt.AllowAddNew = True
        Me.grdExempt.AllowColMove = False
        Me.grdExempt.AllowDelete = True
        Me.grdExempt.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdExempt.AllowSort = False
        Me.grdExempt.BackColor = System.Drawing.Color.White
        Me.grdExempt.CaptionHeight = 17
        Me.grdExempt.EditDropDown = False
        Me.grdExempt.ExtendRightColumn = True
        Me.grdExempt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdExempt.Images.Add(CType(resources.GetObject("grdExempt.Images"), System.Drawing.Image))
        Me.grdExempt.Location = New System.Drawing.Point(15, 22)
        Me.grdExempt.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdExempt.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdExempt.Name = "grdExempt"
        Me.grdExempt.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdExempt.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdExempt.PreviewInfo.ZoomFactor = 75.0R
        Me.grdExempt.PrintInfo.PageSettings = CType(resources.GetObject("grdExempt.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdExempt.PropBag = resources.GetString("grdExempt.PropBag")
        Me.grdExempt.RowHeight = 15
        Me.grdExempt.Size = New System.Drawing.Size(860, 128)
        Me.grdExempt.TabAcrossSplits = True
        Me.grdExempt.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdExempt.TabIndex = 53
        Me.grdExempt.TabStop = False
        Me.grdExempt.Text = "C1TrueDBGrid1"
        Me.grdExempt.WrapCellPointer = True
        '
        'frmSetProTax
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(919, 624)
        Me.Controls.Add(Me.frmTaxingStructure)
        Me.Controls.Add(Me.grpExemptCodes)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.grpSalesTaxCodes)
        Me.Controls.Add(Me.GroupBox6)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProTax"
        Me.Text = "frmSetProTax"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSalesTaxCodes.ResumeLayout(False)
        CType(Me.grdSales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.grdFlat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmTaxingStructure.ResumeLayout(False)
        Me.frmTaxingStructure.PerformLayout()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExemptCodes.ResumeLayout(False)
        CType(Me.grdExempt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
