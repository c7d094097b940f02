<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProFix
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents grdExtras As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdFixedFees As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProFix))
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style14 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style15 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style16 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style17 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style18 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style19 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style20 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style21 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style22 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style23 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style24 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style25 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style26 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style27 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style28 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style29 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style30 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style31 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style32 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style33 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style34 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style35 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style36 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style37 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style38 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style39 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style40 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style41 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style42 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style43 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style44 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style45 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style46 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style47 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style48 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdFixedFees = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdExtras = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cboFixedPostingCodes = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboExtraPostingCodes = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboExtraSales = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboFixedSales = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboExtraTaxable = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboFixedTaxable = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdFixedFees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdExtras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFixedPostingCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExtraPostingCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExtraSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFixedSales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExtraTaxable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFixedTaxable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdFixedFees)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(428, 576)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "FIXED FEES"
        '
        'grdFixedFees
        '
        Me.grdFixedFees.AllowAddNew = True
        Me.grdFixedFees.AllowDelete = True
        Me.grdFixedFees.BackColor = System.Drawing.Color.White
        Me.grdFixedFees.EditDropDown = False
        Me.grdFixedFees.ExtendRightColumn = True
        Me.grdFixedFees.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdFixedFees.Images.Add(CType(resources.GetObject("grdFixedFees.Images"), System.Drawing.Image))
        Me.grdFixedFees.Location = New System.Drawing.Point(15, 20)
        Me.grdFixedFees.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdFixedFees.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdFixedFees.Name = "grdFixedFees"
        Me.grdFixedFees.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdFixedFees.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdFixedFees.PreviewInfo.ZoomFactor = 75.0R
        Me.grdFixedFees.PrintInfo.PageSettings = CType(resources.GetObject("grdFixedFees.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdFixedFees.PropBag = resources.GetString("grdFixedFees.PropBag")
        Me.grdFixedFees.Size = New System.Drawing.Size(400, 540)
        Me.grdFixedFees.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdFixedFees.TabIndex = 0
        Me.grdFixedFees.TabStop = False
        Me.grdFixedFees.Text = "C1TrueDBGrid1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdExtras)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(427, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 576)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EXTRAS"
        '
        'grdExtras
        '
        Me.grdExtras.AllowAddNew = True
        Me.grdExtras.AllowDelete = True
        Me.grdExtras.BackColor = System.Drawing.Color.White
        Me.grdExtras.CaptionHeight = 17
        Me.grdExtras.EditDropDown = False
        Me.grdExtras.ExtendRightColumn = True
        Me.grdExtras.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdExtras.Images.Add(CType(resources.GetObject("grdExtras.Images"), System.Drawing.Image))
        Me.grdExtras.Location = New System.Drawing.Point(15, 20)
        Me.grdExtras.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdExtras.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdExtras.Name = "grdExtras"
        Me.grdExtras.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdExtras.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdExtras.PreviewInfo.ZoomFactor = 75.0R
        Me.grdExtras.PrintInfo.PageSettings = CType(resources.GetObject("grdExtras.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdExtras.PropBag = resources.GetString("grdExtras.PropBag")
        Me.grdExtras.RowHeight = 15
        Me.grdExtras.Size = New System.Drawing.Size(450, 540)
        Me.grdExtras.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdExtras.TabIndex = 0
        Me.grdExtras.TabStop = False
        Me.grdExtras.Text = "C1TrueDBGrid2"
        '
        'cboFixedPostingCodes
        '
        Me.cboFixedPostingCodes.AllowColMove = True
        Me.cboFixedPostingCodes.AllowColSelect = True
        Me.cboFixedPostingCodes.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboFixedPostingCodes.AlternatingRows = False
        Me.cboFixedPostingCodes.BackColor = System.Drawing.Color.White
        Me.cboFixedPostingCodes.CaptionHeight = 17
        Me.cboFixedPostingCodes.CaptionStyle = Style1
        Me.cboFixedPostingCodes.ColumnCaptionHeight = 17
        Me.cboFixedPostingCodes.ColumnFooterHeight = 17
        Me.cboFixedPostingCodes.EvenRowStyle = Style2
        Me.cboFixedPostingCodes.FetchRowStyles = False
        Me.cboFixedPostingCodes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFixedPostingCodes.FooterStyle = Style3
        Me.cboFixedPostingCodes.HeadingStyle = Style4
        Me.cboFixedPostingCodes.HighLightRowStyle = Style5
        Me.cboFixedPostingCodes.Images.Add(CType(resources.GetObject("cboFixedPostingCodes.Images"), System.Drawing.Image))
        Me.cboFixedPostingCodes.Location = New System.Drawing.Point(330, 587)
        Me.cboFixedPostingCodes.Name = "cboFixedPostingCodes"
        Me.cboFixedPostingCodes.OddRowStyle = Style6
        Me.cboFixedPostingCodes.PropBag = resources.GetString("cboFixedPostingCodes.PropBag")
        Me.cboFixedPostingCodes.RecordSelectorStyle = Style7
        Me.cboFixedPostingCodes.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboFixedPostingCodes.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboFixedPostingCodes.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboFixedPostingCodes.ScrollTips = False
        Me.cboFixedPostingCodes.Size = New System.Drawing.Size(100, 95)
        Me.cboFixedPostingCodes.Style = Style8
        Me.cboFixedPostingCodes.TabIndex = 2
        Me.cboFixedPostingCodes.Visible = False
        '
        'cboExtraPostingCodes
        '
        Me.cboExtraPostingCodes.AllowColMove = True
        Me.cboExtraPostingCodes.AllowColSelect = True
        Me.cboExtraPostingCodes.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboExtraPostingCodes.AlternatingRows = False
        Me.cboExtraPostingCodes.BackColor = System.Drawing.Color.White
        Me.cboExtraPostingCodes.CaptionHeight = 17
        Me.cboExtraPostingCodes.CaptionStyle = Style9
        Me.cboExtraPostingCodes.ColumnCaptionHeight = 17
        Me.cboExtraPostingCodes.ColumnFooterHeight = 17
        Me.cboExtraPostingCodes.EvenRowStyle = Style10
        Me.cboExtraPostingCodes.FetchRowStyles = False
        Me.cboExtraPostingCodes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExtraPostingCodes.FooterStyle = Style11
        Me.cboExtraPostingCodes.HeadingStyle = Style12
        Me.cboExtraPostingCodes.HighLightRowStyle = Style13
        Me.cboExtraPostingCodes.Images.Add(CType(resources.GetObject("cboExtraPostingCodes.Images"), System.Drawing.Image))
        Me.cboExtraPostingCodes.Location = New System.Drawing.Point(470, 596)
        Me.cboExtraPostingCodes.Name = "cboExtraPostingCodes"
        Me.cboExtraPostingCodes.OddRowStyle = Style14
        Me.cboExtraPostingCodes.PropBag = resources.GetString("cboExtraPostingCodes.PropBag")
        Me.cboExtraPostingCodes.RecordSelectorStyle = Style15
        Me.cboExtraPostingCodes.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboExtraPostingCodes.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboExtraPostingCodes.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboExtraPostingCodes.ScrollTips = False
        Me.cboExtraPostingCodes.Size = New System.Drawing.Size(100, 95)
        Me.cboExtraPostingCodes.Style = Style16
        Me.cboExtraPostingCodes.TabIndex = 3
        Me.cboExtraPostingCodes.Visible = False
        '
        'cboExtraSales
        '
        Me.cboExtraSales.AllowColMove = True
        Me.cboExtraSales.AllowColSelect = True
        Me.cboExtraSales.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboExtraSales.AlternatingRows = False
        Me.cboExtraSales.BackColor = System.Drawing.Color.White
        Me.cboExtraSales.CaptionHeight = 17
        Me.cboExtraSales.CaptionStyle = Style17
        Me.cboExtraSales.ColumnCaptionHeight = 17
        Me.cboExtraSales.ColumnFooterHeight = 17
        Me.cboExtraSales.EvenRowStyle = Style18
        Me.cboExtraSales.FetchRowStyles = False
        Me.cboExtraSales.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExtraSales.FooterStyle = Style19
        Me.cboExtraSales.HeadingStyle = Style20
        Me.cboExtraSales.HighLightRowStyle = Style21
        Me.cboExtraSales.Images.Add(CType(resources.GetObject("cboExtraSales.Images"), System.Drawing.Image))
        Me.cboExtraSales.Location = New System.Drawing.Point(742, 612)
        Me.cboExtraSales.Name = "cboExtraSales"
        Me.cboExtraSales.OddRowStyle = Style22
        Me.cboExtraSales.PropBag = resources.GetString("cboExtraSales.PropBag")
        Me.cboExtraSales.RecordSelectorStyle = Style23
        Me.cboExtraSales.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboExtraSales.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboExtraSales.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboExtraSales.ScrollTips = False
        Me.cboExtraSales.Size = New System.Drawing.Size(100, 95)
        Me.cboExtraSales.Style = Style24
        Me.cboExtraSales.TabIndex = 5
        Me.cboExtraSales.Visible = False
        '
        'cboFixedSales
        '
        Me.cboFixedSales.AllowColMove = True
        Me.cboFixedSales.AllowColSelect = True
        Me.cboFixedSales.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboFixedSales.AlternatingRows = False
        Me.cboFixedSales.BackColor = System.Drawing.Color.White
        Me.cboFixedSales.CaptionHeight = 17
        Me.cboFixedSales.CaptionStyle = Style25
        Me.cboFixedSales.ColumnCaptionHeight = 17
        Me.cboFixedSales.ColumnFooterHeight = 17
        Me.cboFixedSales.EvenRowStyle = Style26
        Me.cboFixedSales.FetchRowStyles = False
        Me.cboFixedSales.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFixedSales.FooterStyle = Style27
        Me.cboFixedSales.HeadingStyle = Style28
        Me.cboFixedSales.HighLightRowStyle = Style29
        Me.cboFixedSales.Images.Add(CType(resources.GetObject("cboFixedSales.Images"), System.Drawing.Image))
        Me.cboFixedSales.Location = New System.Drawing.Point(602, 603)
        Me.cboFixedSales.Name = "cboFixedSales"
        Me.cboFixedSales.OddRowStyle = Style30
        Me.cboFixedSales.PropBag = resources.GetString("cboFixedSales.PropBag")
        Me.cboFixedSales.RecordSelectorStyle = Style31
        Me.cboFixedSales.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboFixedSales.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboFixedSales.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboFixedSales.ScrollTips = False
        Me.cboFixedSales.Size = New System.Drawing.Size(100, 95)
        Me.cboFixedSales.Style = Style32
        Me.cboFixedSales.TabIndex = 4
        Me.cboFixedSales.Visible = False
        '
        'cboExtraTaxable
        '
        Me.cboExtraTaxable.AllowColMove = True
        Me.cboExtraTaxable.AllowColSelect = True
        Me.cboExtraTaxable.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboExtraTaxable.AlternatingRows = False
        Me.cboExtraTaxable.BackColor = System.Drawing.Color.White
        Me.cboExtraTaxable.CaptionHeight = 17
        Me.cboExtraTaxable.CaptionStyle = Style33
        Me.cboExtraTaxable.ColumnCaptionHeight = 17
        Me.cboExtraTaxable.ColumnFooterHeight = 17
        Me.cboExtraTaxable.EvenRowStyle = Style34
        Me.cboExtraTaxable.FetchRowStyles = False
        Me.cboExtraTaxable.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExtraTaxable.FooterStyle = Style35
        Me.cboExtraTaxable.HeadingStyle = Style36
        Me.cboExtraTaxable.HighLightRowStyle = Style37
        Me.cboExtraTaxable.Images.Add(CType(resources.GetObject("cboExtraTaxable.Images"), System.Drawing.Image))
        Me.cboExtraTaxable.Location = New System.Drawing.Point(196, 606)
        Me.cboExtraTaxable.Name = "cboExtraTaxable"
        Me.cboExtraTaxable.OddRowStyle = Style38
        Me.cboExtraTaxable.PropBag = resources.GetString("cboExtraTaxable.PropBag")
        Me.cboExtraTaxable.RecordSelectorStyle = Style39
        Me.cboExtraTaxable.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboExtraTaxable.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboExtraTaxable.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboExtraTaxable.ScrollTips = False
        Me.cboExtraTaxable.Size = New System.Drawing.Size(91, 95)
        Me.cboExtraTaxable.Style = Style40
        Me.cboExtraTaxable.TabIndex = 7
        Me.cboExtraTaxable.Visible = False
        '
        'cboFixedTaxable
        '
        Me.cboFixedTaxable.AllowColMove = True
        Me.cboFixedTaxable.AllowColSelect = True
        Me.cboFixedTaxable.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboFixedTaxable.AlternatingRows = False
        Me.cboFixedTaxable.BackColor = System.Drawing.Color.White
        Me.cboFixedTaxable.CaptionHeight = 17
        Me.cboFixedTaxable.CaptionStyle = Style41
        Me.cboFixedTaxable.ColumnCaptionHeight = 17
        Me.cboFixedTaxable.ColumnFooterHeight = 17
        Me.cboFixedTaxable.EvenRowStyle = Style42
        Me.cboFixedTaxable.FetchRowStyles = False
        Me.cboFixedTaxable.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFixedTaxable.FooterStyle = Style43
        Me.cboFixedTaxable.HeadingStyle = Style44
        Me.cboFixedTaxable.HighLightRowStyle = Style45
        Me.cboFixedTaxable.Images.Add(CType(resources.GetObject("cboFixedTaxable.Images"), System.Drawing.Image))
        Me.cboFixedTaxable.Location = New System.Drawing.Point(56, 597)
        Me.cboFixedTaxable.Name = "cboFixedTaxable"
        Me.cboFixedTaxable.OddRowStyle = Style46
        Me.cboFixedTaxable.PropBag = resources.GetString("cboFixedTaxable.PropBag")
        Me.cboFixedTaxable.RecordSelectorStyle = Style47
        Me.cboFixedTaxable.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboFixedTaxable.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboFixedTaxable.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboFixedTaxable.ScrollTips = False
        Me.cboFixedTaxable.Size = New System.Drawing.Size(91, 95)
        Me.cboFixedTaxable.Style = Style48
        Me.cboFixedTaxable.TabIndex = 6
        Me.cboFixedTaxable.Visible = False
        '
        'frmSetProFix
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 624)
        Me.Controls.Add(Me.cboExtraTaxable)
        Me.Controls.Add(Me.cboFixedTaxable)
        Me.Controls.Add(Me.cboExtraSales)
        Me.Controls.Add(Me.cboFixedSales)
        Me.Controls.Add(Me.cboExtraPostingCodes)
        Me.Controls.Add(Me.cboFixedPostingCodes)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProFix"
        Me.Text = "frmSetProFix"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdFixedFees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdExtras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFixedPostingCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExtraPostingCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExtraSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFixedSales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExtraTaxable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFixedTaxable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cboFixedPostingCodes As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents cboExtraPostingCodes As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents cboExtraSales As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents cboFixedSales As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents cboExtraTaxable As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents cboFixedTaxable As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
End Class
