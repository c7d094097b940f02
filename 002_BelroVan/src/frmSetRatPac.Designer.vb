<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRatPac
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRatPac))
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdSeason = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdPackage = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdPackageDetail = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cboRevDiscountCode = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboAcctCode = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboAcctCode2 = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.pbCopy = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdPackage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdPackageDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboRevDiscountCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboAcctCode2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdSeason)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 266)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEASONS"
        '
        'grdSeason
        '
        Me.grdSeason.BackColor = System.Drawing.Color.White
        Me.grdSeason.ColumnInfo = resources.GetString("grdSeason.ColumnInfo")
        Me.grdSeason.ExtendLastCol = True
        Me.grdSeason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSeason.Location = New System.Drawing.Point(11, 20)
        Me.grdSeason.Name = "grdSeason"
        Me.grdSeason.Rows.DefaultSize = 21
        Me.grdSeason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSeason.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSeason.Size = New System.Drawing.Size(338, 228)
        Me.grdSeason.StyleInfo = resources.GetString("grdSeason.StyleInfo")
        Me.grdSeason.TabIndex = 0
        Me.grdSeason.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdPackage)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(354, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(556, 268)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "PACKAGES"
        '
        'grdPackage
        '
        Me.grdPackage.AllowAddNew = True
        Me.grdPackage.AllowDelete = True
        Me.grdPackage.BackColor = System.Drawing.Color.White
        Me.grdPackage.CaptionHeight = 17
        Me.grdPackage.EditDropDown = False
        Me.grdPackage.ExtendRightColumn = True
        Me.grdPackage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPackage.Images.Add(CType(resources.GetObject("grdPackage.Images"), System.Drawing.Image))
        Me.grdPackage.Location = New System.Drawing.Point(8, 20)
        Me.grdPackage.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdPackage.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdPackage.Name = "grdPackage"
        Me.grdPackage.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPackage.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPackage.PreviewInfo.ZoomFactor = 75.0R
        Me.grdPackage.PrintInfo.PageSettings = CType(resources.GetObject("grdPackage.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPackage.PropBag = resources.GetString("grdPackage.PropBag")
        Me.grdPackage.RowHeight = 15
        Me.grdPackage.Size = New System.Drawing.Size(528, 223)
        Me.grdPackage.TabAcrossSplits = True
        Me.grdPackage.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdPackage.TabIndex = 0
        Me.grdPackage.TabStop = False
        Me.grdPackage.Text = "C1TrueDBGrid2"
        Me.grdPackage.WrapCellPointer = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdPackageDetail)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 258)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(910, 334)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PACKAGE BREAKDOWN"
        '
        'grdPackageDetail
        '
        Me.grdPackageDetail.AllowAddNew = True
        Me.grdPackageDetail.AllowDelete = True
        Me.grdPackageDetail.BackColor = System.Drawing.Color.White
        Me.grdPackageDetail.CaptionHeight = 17
        Me.grdPackageDetail.EditDropDown = False
        Me.grdPackageDetail.ExtendRightColumn = True
        Me.grdPackageDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPackageDetail.Images.Add(CType(resources.GetObject("grdPackageDetail.Images"), System.Drawing.Image))
        Me.grdPackageDetail.Location = New System.Drawing.Point(56, 35)
        Me.grdPackageDetail.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdPackageDetail.Name = "grdPackageDetail"
        Me.grdPackageDetail.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPackageDetail.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPackageDetail.PreviewInfo.ZoomFactor = 75.0R
        Me.grdPackageDetail.PrintInfo.PageSettings = CType(resources.GetObject("grdPackageDetail.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPackageDetail.PropBag = resources.GetString("grdPackageDetail.PropBag")
        Me.grdPackageDetail.RowHeight = 15
        Me.grdPackageDetail.Size = New System.Drawing.Size(800, 285)
        Me.grdPackageDetail.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdPackageDetail.TabIndex = 0
        Me.grdPackageDetail.TabStop = False
        Me.grdPackageDetail.Text = "C1TrueDBGrid1"
        '
        'cboRevDiscountCode
        '
        Me.cboRevDiscountCode.AllowColMove = True
        Me.cboRevDiscountCode.AllowColSelect = True
        Me.cboRevDiscountCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboRevDiscountCode.AlternatingRows = False
        Me.cboRevDiscountCode.BackColor = System.Drawing.Color.White
        Me.cboRevDiscountCode.CaptionHeight = 17
        Me.cboRevDiscountCode.CaptionStyle = Style1
        Me.cboRevDiscountCode.ColumnCaptionHeight = 17
        Me.cboRevDiscountCode.ColumnFooterHeight = 17
        Me.cboRevDiscountCode.EvenRowStyle = Style2
        Me.cboRevDiscountCode.FetchRowStyles = False
        Me.cboRevDiscountCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRevDiscountCode.FooterStyle = Style3
        Me.cboRevDiscountCode.HeadingStyle = Style4
        Me.cboRevDiscountCode.HighLightRowStyle = Style5
        Me.cboRevDiscountCode.Images.Add(CType(resources.GetObject("cboRevDiscountCode.Images"), System.Drawing.Image))
        Me.cboRevDiscountCode.Location = New System.Drawing.Point(784, 48)
        Me.cboRevDiscountCode.Name = "cboRevDiscountCode"
        Me.cboRevDiscountCode.OddRowStyle = Style6
        Me.cboRevDiscountCode.PropBag = resources.GetString("cboRevDiscountCode.PropBag")
        Me.cboRevDiscountCode.RecordSelectorStyle = Style7
        Me.cboRevDiscountCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboRevDiscountCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.cboRevDiscountCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboRevDiscountCode.ScrollTips = False
        Me.cboRevDiscountCode.Size = New System.Drawing.Size(140, 137)
        Me.cboRevDiscountCode.Style = Style8
        Me.cboRevDiscountCode.TabIndex = 3
        Me.cboRevDiscountCode.Visible = False
        '
        'cboAcctCode
        '
        Me.cboAcctCode.AllowColMove = True
        Me.cboAcctCode.AllowColSelect = True
        Me.cboAcctCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboAcctCode.AlternatingRows = False
        Me.cboAcctCode.BackColor = System.Drawing.Color.White
        Me.cboAcctCode.CaptionHeight = 17
        Me.cboAcctCode.CaptionStyle = Style9
        Me.cboAcctCode.ColumnCaptionHeight = 17
        Me.cboAcctCode.ColumnFooterHeight = 17
        Me.cboAcctCode.EvenRowStyle = Style10
        Me.cboAcctCode.FetchRowStyles = False
        Me.cboAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAcctCode.FooterStyle = Style11
        Me.cboAcctCode.HeadingStyle = Style12
        Me.cboAcctCode.HighLightRowStyle = Style13
        Me.cboAcctCode.Images.Add(CType(resources.GetObject("cboAcctCode.Images"), System.Drawing.Image))
        Me.cboAcctCode.Location = New System.Drawing.Point(784, 208)
        Me.cboAcctCode.Name = "cboAcctCode"
        Me.cboAcctCode.OddRowStyle = Style14
        Me.cboAcctCode.PropBag = resources.GetString("cboAcctCode.PropBag")
        Me.cboAcctCode.RecordSelectorStyle = Style15
        Me.cboAcctCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboAcctCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.cboAcctCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAcctCode.ScrollTips = False
        Me.cboAcctCode.Size = New System.Drawing.Size(145, 129)
        Me.cboAcctCode.Style = Style16
        Me.cboAcctCode.TabIndex = 4
        Me.cboAcctCode.Text = "C1TrueDBDropdown2"
        Me.cboAcctCode.Visible = False
        '
        'cboAcctCode2
        '
        Me.cboAcctCode2.AllowColMove = True
        Me.cboAcctCode2.AllowColSelect = True
        Me.cboAcctCode2.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboAcctCode2.AlternatingRows = False
        Me.cboAcctCode2.BackColor = System.Drawing.Color.White
        Me.cboAcctCode2.CaptionHeight = 17
        Me.cboAcctCode2.CaptionStyle = Style17
        Me.cboAcctCode2.ColumnCaptionHeight = 17
        Me.cboAcctCode2.ColumnFooterHeight = 17
        Me.cboAcctCode2.EvenRowStyle = Style18
        Me.cboAcctCode2.FetchRowStyles = False
        Me.cboAcctCode2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAcctCode2.FooterStyle = Style19
        Me.cboAcctCode2.HeadingStyle = Style20
        Me.cboAcctCode2.HighLightRowStyle = Style21
        Me.cboAcctCode2.Images.Add(CType(resources.GetObject("cboAcctCode2.Images"), System.Drawing.Image))
        Me.cboAcctCode2.Location = New System.Drawing.Point(784, 360)
        Me.cboAcctCode2.Name = "cboAcctCode2"
        Me.cboAcctCode2.OddRowStyle = Style22
        Me.cboAcctCode2.PropBag = resources.GetString("cboAcctCode2.PropBag")
        Me.cboAcctCode2.RecordSelectorStyle = Style23
        Me.cboAcctCode2.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboAcctCode2.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.cboAcctCode2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAcctCode2.ScrollTips = False
        Me.cboAcctCode2.Size = New System.Drawing.Size(139, 162)
        Me.cboAcctCode2.Style = Style24
        Me.cboAcctCode2.TabIndex = 5
        Me.cboAcctCode2.Text = "C1TrueDBDropdown1"
        Me.cboAcctCode2.Visible = False
        '
        'pbCopy
        '
        Me.pbCopy.BackColor = System.Drawing.Color.Transparent
        Me.pbCopy.Image = CType(resources.GetObject("pbCopy.Image"), System.Drawing.Image)
        Me.pbCopy.Location = New System.Drawing.Point(424, 600)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(76, 32)
        Me.pbCopy.TabIndex = 212
        Me.pbCopy.TabStop = False
        '
        'frmSetRatPac
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboAcctCode2)
        Me.Controls.Add(Me.cboAcctCode)
        Me.Controls.Add(Me.cboRevDiscountCode)
        Me.Controls.Add(Me.pbCopy)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetRatPac"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdPackage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdPackageDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboRevDiscountCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboAcctCode2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPackage As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdPackageDetail As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdSeason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboRevDiscountCode As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents cboAcctCode As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents cboAcctCode2 As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents pbCopy As System.Windows.Forms.PictureBox
End Class
