<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccOwn_Setup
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
    Friend WithEvents grdManFees As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdCategoryCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cboAccCodes As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents grpManFees As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccOwn_Setup))
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.grpManFees = New System.Windows.Forms.GroupBox()
        Me.grdManFees = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdCategoryCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cboAccCodes = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.grpManFees.SuspendLayout()
        CType(Me.grdManFees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCategoryCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboAccCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpManFees
        '
        Me.grpManFees.Controls.Add(Me.grdManFees)
        Me.grpManFees.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpManFees.Location = New System.Drawing.Point(416, 8)
        Me.grpManFees.Name = "grpManFees"
        Me.grpManFees.Size = New System.Drawing.Size(464, 576)
        Me.grpManFees.TabIndex = 3
        Me.grpManFees.TabStop = False
        Me.grpManFees.Text = "Management Fees For"
        '
        'grdManFees
        '
        Me.grdManFees.AllowAddNew = True
        Me.grdManFees.AllowDelete = True
        Me.grdManFees.BackColor = System.Drawing.Color.White
        Me.grdManFees.CaptionHeight = 17
        Me.grdManFees.EditDropDown = False
        Me.grdManFees.ExtendRightColumn = True
        Me.grdManFees.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdManFees.Images.Add(CType(resources.GetObject("grdManFees.Images"), System.Drawing.Image))
        Me.grdManFees.Location = New System.Drawing.Point(15, 20)
        Me.grdManFees.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdManFees.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdManFees.Name = "grdManFees"
        Me.grdManFees.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdManFees.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdManFees.PreviewInfo.ZoomFactor = 75.0R
        Me.grdManFees.PrintInfo.PageSettings = CType(resources.GetObject("grdManFees.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdManFees.PropBag = resources.GetString("grdManFees.PropBag")
        Me.grdManFees.RowHeight = 15
        Me.grdManFees.Size = New System.Drawing.Size(441, 540)
        Me.grdManFees.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdManFees.TabIndex = 0
        Me.grdManFees.TabStop = False
        Me.grdManFees.Text = "C1TrueDBGrid2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCategoryCode)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 576)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Category Codes"
        '
        'grdCategoryCode
        '
        Me.grdCategoryCode.AllowAddNew = True
        Me.grdCategoryCode.AllowDelete = True
        Me.grdCategoryCode.BackColor = System.Drawing.Color.White
        Me.grdCategoryCode.EditDropDown = False
        Me.grdCategoryCode.ExtendRightColumn = True
        Me.grdCategoryCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCategoryCode.Images.Add(CType(resources.GetObject("grdCategoryCode.Images"), System.Drawing.Image))
        Me.grdCategoryCode.Location = New System.Drawing.Point(15, 20)
        Me.grdCategoryCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdCategoryCode.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCategoryCode.Name = "grdCategoryCode"
        Me.grdCategoryCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCategoryCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCategoryCode.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCategoryCode.PrintInfo.PageSettings = CType(resources.GetObject("grdCategoryCode.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCategoryCode.PropBag = resources.GetString("grdCategoryCode.PropBag")
        Me.grdCategoryCode.Size = New System.Drawing.Size(377, 540)
        Me.grdCategoryCode.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCategoryCode.TabIndex = 0
        Me.grdCategoryCode.TabStop = False
        Me.grdCategoryCode.Text = "C1TrueDBGrid1"
        '
        'cboAccCodes
        '
        Me.cboAccCodes.AllowColMove = True
        Me.cboAccCodes.AllowColSelect = True
        Me.cboAccCodes.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboAccCodes.AlternatingRows = False
        Me.cboAccCodes.BackColor = System.Drawing.Color.White
        Me.cboAccCodes.CaptionHeight = 17
        Me.cboAccCodes.CaptionStyle = Style1
        Me.cboAccCodes.ColumnCaptionHeight = 17
        Me.cboAccCodes.ColumnFooterHeight = 17
        Me.cboAccCodes.EvenRowStyle = Style2
        Me.cboAccCodes.FetchRowStyles = False
        Me.cboAccCodes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccCodes.FooterStyle = Style3
        Me.cboAccCodes.HeadingStyle = Style4
        Me.cboAccCodes.HighLightRowStyle = Style5
        Me.cboAccCodes.Images.Add(CType(resources.GetObject("cboAccCodes.Images"), System.Drawing.Image))
        Me.cboAccCodes.Location = New System.Drawing.Point(456, 576)
        Me.cboAccCodes.Name = "cboAccCodes"
        Me.cboAccCodes.OddRowStyle = Style6
        Me.cboAccCodes.PropBag = resources.GetString("cboAccCodes.PropBag")
        Me.cboAccCodes.RecordSelectorStyle = Style7
        Me.cboAccCodes.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboAccCodes.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboAccCodes.RowHeight = 15
        Me.cboAccCodes.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAccCodes.ScrollTips = False
        Me.cboAccCodes.Size = New System.Drawing.Size(184, 95)
        Me.cboAccCodes.Style = Style8
        Me.cboAccCodes.TabIndex = 4
        Me.cboAccCodes.Visible = False
        '
        'frmAccOwn_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(888, 672)
        Me.Controls.Add(Me.grpManFees)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboAccCodes)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAccOwn_Setup"
        Me.Text = "frmAccOwn_Setup"
        Me.grpManFees.ResumeLayout(False)
        CType(Me.grdManFees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCategoryCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboAccCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
