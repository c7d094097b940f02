<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProCur
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents groupbox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProCur))
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines()
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.groupbox1 = New System.Windows.Forms.GroupBox()
        Me.cboCurrencyCode = New System.Windows.Forms.ComboBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdCurrencyCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.groupbox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCurrencyCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupbox1
        '
        Me.groupbox1.Controls.Add(Me.cboCurrencyCode)
        Me.groupbox1.Controls.Add(Me.lbl1)
        Me.groupbox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupbox1.Location = New System.Drawing.Point(0, 0)
        Me.groupbox1.Name = "groupbox1"
        Me.groupbox1.Size = New System.Drawing.Size(865, 108)
        Me.groupbox1.TabIndex = 0
        Me.groupbox1.TabStop = False
        Me.groupbox1.Text = "CURRENCY CONVERSION TABLE"
        '
        'cboCurrencyCode
        '
        Me.cboCurrencyCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCurrencyCode.Location = New System.Drawing.Point(223, 40)
        Me.cboCurrencyCode.Name = "cboCurrencyCode"
        Me.cboCurrencyCode.Size = New System.Drawing.Size(182, 22)
        Me.cboCurrencyCode.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(44, 40)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(163, 23)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "HOME CURRENCY CODE"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCurrencyCode)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 100)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(865, 439)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'grdCurrencyCode
        '
        Me.grdCurrencyCode.AllowAddNew = True
        Me.grdCurrencyCode.AllowDelete = True
        Me.grdCurrencyCode.AllowFilter = True
        Me.grdCurrencyCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdCurrencyCode.AllowSort = True
        Me.grdCurrencyCode.BackColor = System.Drawing.Color.White
        Me.grdCurrencyCode.CaptionHeight = 17
        Me.grdCurrencyCode.CaptionStyle = Style12
        Me.grdCurrencyCode.CollapseColor = System.Drawing.Color.Black
        Me.grdCurrencyCode.DataChanged = False
        Me.grdCurrencyCode.EditDropDown = False
        Me.grdCurrencyCode.EditorStyle = Style1
        Me.grdCurrencyCode.EvenRowStyle = Style2
        Me.grdCurrencyCode.ExpandColor = System.Drawing.Color.Black
        Me.grdCurrencyCode.FilterBarStyle = Style3
        Me.grdCurrencyCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCurrencyCode.FooterStyle = Style4
        Me.grdCurrencyCode.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdCurrencyCode.GroupStyle = Style5
        Me.grdCurrencyCode.HeadingStyle = Style6
        Me.grdCurrencyCode.HighLightRowStyle = Style7
        Me.grdCurrencyCode.Images.Add(CType(resources.GetObject("grdCurrencyCode.Images"), System.Drawing.Image))
        Me.grdCurrencyCode.InactiveStyle = Style8
        Me.grdCurrencyCode.Location = New System.Drawing.Point(21, 19)
        Me.grdCurrencyCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdCurrencyCode.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCurrencyCode.Name = "grdCurrencyCode"
        Me.grdCurrencyCode.OddRowStyle = Style9
        Me.grdCurrencyCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCurrencyCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCurrencyCode.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCurrencyCode.PrintInfo.PageSettings = CType(resources.GetObject("grdCurrencyCode.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCurrencyCode.PrintInfo.ShowOptionsDialog = False
        Me.grdCurrencyCode.RecordSelectorStyle = Style10
        Me.grdCurrencyCode.RecordSelectorWidth = 17
        GridLines1.Color = System.Drawing.Color.DarkGray
        GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdCurrencyCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdCurrencyCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdCurrencyCode.RowHeight = 15
        Me.grdCurrencyCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdCurrencyCode.ScrollTips = False
        Me.grdCurrencyCode.SelectedStyle = Style11
        Me.grdCurrencyCode.Size = New System.Drawing.Size(822, 399)
        Me.grdCurrencyCode.Style = Style13
        Me.grdCurrencyCode.TabAcrossSplits = True
        Me.grdCurrencyCode.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCurrencyCode.TabIndex = 0
        Me.grdCurrencyCode.TabStop = False
        Me.grdCurrencyCode.Text = "C1TrueDBGrid1"
        Me.grdCurrencyCode.WrapCellPointer = True
        Me.grdCurrencyCode.PropBag = resources.GetString("grdCurrencyCode.PropBag")
        '
        'frmSetProCur
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1040, 687)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.groupbox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProCur"
        Me.Text = "frmSetProCur"
        Me.groupbox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCurrencyCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboCurrencyCode As System.Windows.Forms.ComboBox
    Friend WithEvents grdCurrencyCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
