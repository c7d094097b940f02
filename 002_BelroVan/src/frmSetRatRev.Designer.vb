<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRatRev
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRoomTypes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRoomTypes2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboAcctCode As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents cboTaxAcctCode As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents cboServAcctCode As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents grdRateDistribution As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRatRev))
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style14 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style15 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style16 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style17 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style18 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style19 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style20 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style21 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style22 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style23 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style24 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdRateDistribution = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdRoomTypes = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grdRoomTypes2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cboAcctCode = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown
        Me.cboTaxAcctCode = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown
        Me.cboServAcctCode = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRateDistribution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdRoomTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRoomTypes2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTaxAcctCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboServAcctCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRateDistribution)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 309)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(897, 288)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ACCOUNTING CODE BREAKDOWN"
        '
        'grdRateDistribution
        '
        Me.grdRateDistribution.AllowAddNew = True
        Me.grdRateDistribution.AllowDelete = True
        Me.grdRateDistribution.CaptionHeight = 17
        Me.grdRateDistribution.EditDropDown = False
        Me.grdRateDistribution.ExtendRightColumn = True
        Me.grdRateDistribution.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRateDistribution.Images.Add(CType(resources.GetObject("grdRateDistribution.Images"), System.Drawing.Image))
        Me.grdRateDistribution.Location = New System.Drawing.Point(9, 19)
        Me.grdRateDistribution.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdRateDistribution.Name = "grdRateDistribution"
        Me.grdRateDistribution.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRateDistribution.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRateDistribution.PreviewInfo.ZoomFactor = 75
        Me.grdRateDistribution.PrintInfo.PageSettings = CType(resources.GetObject("grdRateDistribution.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRateDistribution.PropBag = resources.GetString("grdRateDistribution.PropBag")
        Me.grdRateDistribution.RowHeight = 15
        Me.grdRateDistribution.Size = New System.Drawing.Size(877, 255)
        Me.grdRateDistribution.TabAcrossSplits = True
        Me.grdRateDistribution.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdRateDistribution.TabIndex = 1
        Me.grdRateDistribution.Text = "C1TrueDBGrid1"
        Me.grdRateDistribution.WrapCellPointer = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdRoomTypes)
        Me.GroupBox1.Controls.Add(Me.grdRoomTypes2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(897, 315)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ROOM REVENUE DISTRIBUTION"
        '
        'grdRoomTypes
        '
        Me.grdRoomTypes.ColumnInfo = "2,0,0,0,0,105,Columns:"
        Me.grdRoomTypes.ExtendLastCol = True
        Me.grdRoomTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypes.Location = New System.Drawing.Point(269, 25)
        Me.grdRoomTypes.Name = "grdRoomTypes"
        Me.grdRoomTypes.Rows.DefaultSize = 21
        Me.grdRoomTypes.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomTypes.Size = New System.Drawing.Size(404, 256)
        Me.grdRoomTypes.StyleInfo = resources.GetString("grdRoomTypes.StyleInfo")
        Me.grdRoomTypes.TabIndex = 1
        '
        'grdRoomTypes2
        '
        Me.grdRoomTypes2.BackColor = System.Drawing.Color.White
        Me.grdRoomTypes2.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdRoomTypes2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypes2.Location = New System.Drawing.Point(10, 16)
        Me.grdRoomTypes2.Name = "grdRoomTypes2"
        Me.grdRoomTypes2.Rows.Count = 1
        Me.grdRoomTypes2.Rows.DefaultSize = 21
        Me.grdRoomTypes2.Size = New System.Drawing.Size(0, 0)
        Me.grdRoomTypes2.StyleInfo = resources.GetString("grdRoomTypes2.StyleInfo")
        Me.grdRoomTypes2.TabIndex = 0
        Me.grdRoomTypes2.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRoomTypes2.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomTypes2.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomTypes2.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomTypes2.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'cboAcctCode
        '
        Me.cboAcctCode.AllowColMove = True
        Me.cboAcctCode.AllowColSelect = True
        Me.cboAcctCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.cboAcctCode.AlternatingRows = False
        Me.cboAcctCode.BackColor = System.Drawing.Color.White
        Me.cboAcctCode.CaptionHeight = 17
        Me.cboAcctCode.CaptionStyle = Style1
        Me.cboAcctCode.ColumnCaptionHeight = 17
        Me.cboAcctCode.ColumnFooterHeight = 17
        Me.cboAcctCode.EvenRowStyle = Style2
        Me.cboAcctCode.FetchRowStyles = False
        Me.cboAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAcctCode.FooterStyle = Style3
        Me.cboAcctCode.HeadingStyle = Style4
        Me.cboAcctCode.HighLightRowStyle = Style5
        Me.cboAcctCode.Images.Add(CType(resources.GetObject("cboAcctCode.Images"), System.Drawing.Image))
        Me.cboAcctCode.Location = New System.Drawing.Point(915, 31)
        Me.cboAcctCode.Name = "cboAcctCode"
        Me.cboAcctCode.OddRowStyle = Style6
        Me.cboAcctCode.PropBag = resources.GetString("cboAcctCode.PropBag")
        Me.cboAcctCode.RecordSelectorStyle = Style7
        Me.cboAcctCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboAcctCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboAcctCode.RowHeight = 15
        Me.cboAcctCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAcctCode.ScrollTips = False
        Me.cboAcctCode.Size = New System.Drawing.Size(150, 125)
        Me.cboAcctCode.Style = Style8
        Me.cboAcctCode.TabIndex = 5
        Me.cboAcctCode.Text = "C1TrueDBDropdown1"
        Me.cboAcctCode.Visible = False
        '
        'cboTaxAcctCode
        '
        Me.cboTaxAcctCode.AllowColMove = True
        Me.cboTaxAcctCode.AllowColSelect = True
        Me.cboTaxAcctCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.cboTaxAcctCode.AlternatingRows = False
        Me.cboTaxAcctCode.BackColor = System.Drawing.Color.White
        Me.cboTaxAcctCode.CaptionHeight = 17
        Me.cboTaxAcctCode.CaptionStyle = Style9
        Me.cboTaxAcctCode.ColumnCaptionHeight = 17
        Me.cboTaxAcctCode.ColumnFooterHeight = 17
        Me.cboTaxAcctCode.EvenRowStyle = Style10
        Me.cboTaxAcctCode.FetchRowStyles = False
        Me.cboTaxAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTaxAcctCode.FooterStyle = Style11
        Me.cboTaxAcctCode.HeadingStyle = Style12
        Me.cboTaxAcctCode.HighLightRowStyle = Style13
        Me.cboTaxAcctCode.Images.Add(CType(resources.GetObject("cboTaxAcctCode.Images"), System.Drawing.Image))
        Me.cboTaxAcctCode.Location = New System.Drawing.Point(917, 168)
        Me.cboTaxAcctCode.Name = "cboTaxAcctCode"
        Me.cboTaxAcctCode.OddRowStyle = Style14
        Me.cboTaxAcctCode.PropBag = resources.GetString("cboTaxAcctCode.PropBag")
        Me.cboTaxAcctCode.RecordSelectorStyle = Style15
        Me.cboTaxAcctCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboTaxAcctCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboTaxAcctCode.RowHeight = 15
        Me.cboTaxAcctCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboTaxAcctCode.ScrollTips = False
        Me.cboTaxAcctCode.Size = New System.Drawing.Size(107, 100)
        Me.cboTaxAcctCode.Style = Style16
        Me.cboTaxAcctCode.TabIndex = 6
        Me.cboTaxAcctCode.Text = "C1TrueDBDropdown1"
        Me.cboTaxAcctCode.Visible = False
        '
        'cboServAcctCode
        '
        Me.cboServAcctCode.AllowColMove = True
        Me.cboServAcctCode.AllowColSelect = True
        Me.cboServAcctCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.cboServAcctCode.AlternatingRows = False
        Me.cboServAcctCode.BackColor = System.Drawing.Color.White
        Me.cboServAcctCode.CaptionHeight = 17
        Me.cboServAcctCode.CaptionStyle = Style17
        Me.cboServAcctCode.ColumnCaptionHeight = 17
        Me.cboServAcctCode.ColumnFooterHeight = 17
        Me.cboServAcctCode.EvenRowStyle = Style18
        Me.cboServAcctCode.FetchRowStyles = False
        Me.cboServAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboServAcctCode.FooterStyle = Style19
        Me.cboServAcctCode.HeadingStyle = Style20
        Me.cboServAcctCode.HighLightRowStyle = Style21
        Me.cboServAcctCode.Images.Add(CType(resources.GetObject("cboServAcctCode.Images"), System.Drawing.Image))
        Me.cboServAcctCode.Location = New System.Drawing.Point(921, 303)
        Me.cboServAcctCode.Name = "cboServAcctCode"
        Me.cboServAcctCode.OddRowStyle = Style22
        Me.cboServAcctCode.PropBag = resources.GetString("cboServAcctCode.PropBag")
        Me.cboServAcctCode.RecordSelectorStyle = Style23
        Me.cboServAcctCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboServAcctCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboServAcctCode.RowHeight = 15
        Me.cboServAcctCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboServAcctCode.ScrollTips = False
        Me.cboServAcctCode.Size = New System.Drawing.Size(98, 100)
        Me.cboServAcctCode.Style = Style24
        Me.cboServAcctCode.TabIndex = 7
        Me.cboServAcctCode.Text = "C1TrueDBDropdown2"
        Me.cboServAcctCode.Visible = False
        '
        'frmSetRatRev
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1077, 741)
        Me.Controls.Add(Me.cboServAcctCode)
        Me.Controls.Add(Me.cboTaxAcctCode)
        Me.Controls.Add(Me.cboAcctCode)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetRatRev"
        Me.Text = "frmSetRatRev"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRateDistribution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdRoomTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRoomTypes2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTaxAcctCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboServAcctCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
