<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupRolCat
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

    Friend WithEvents grdCategory As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbOk As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupRolCat))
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
        Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.grdCategory = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.pbOk = New System.Windows.Forms.PictureBox
        CType(Me.grdCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdCategory
        '
        Me.grdCategory.AllowAddNew = True
        Me.grdCategory.AllowFilter = True
        Me.grdCategory.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.grdCategory.AllowSort = True
        Me.grdCategory.BackColor = System.Drawing.Color.White
        Me.grdCategory.CaptionHeight = 19
        Me.grdCategory.CaptionStyle = Style1
        Me.grdCategory.CollapseColor = System.Drawing.Color.Black
        Me.grdCategory.DataChanged = False
        Me.grdCategory.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveDown
        Me.grdCategory.EditorStyle = Style2
        Me.grdCategory.EvenRowStyle = Style3
        Me.grdCategory.ExpandColor = System.Drawing.Color.Black
        Me.grdCategory.FilterBarStyle = Style4
        Me.grdCategory.FooterStyle = Style5
        Me.grdCategory.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdCategory.GroupStyle = Style6
        Me.grdCategory.HeadingStyle = Style7
        Me.grdCategory.HighLightRowStyle = Style8
        Me.grdCategory.Images.Add(CType(resources.GetObject("grdCategory.Images"), System.Drawing.Image))
        Me.grdCategory.InactiveStyle = Style9
        Me.grdCategory.Location = New System.Drawing.Point(29, 18)
        Me.grdCategory.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdCategory.Name = "grdCategory"
        Me.grdCategory.OddRowStyle = Style10
        Me.grdCategory.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCategory.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCategory.PreviewInfo.ZoomFactor = 75
        Me.grdCategory.PrintInfo.PageSettings = CType(resources.GetObject("grdCategory.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCategory.PrintInfo.ShowOptionsDialog = False
        Me.grdCategory.RecordSelectorStyle = Style11
        Me.grdCategory.RecordSelectorWidth = 17
        GridLines1.Color = System.Drawing.Color.DarkGray
        GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdCategory.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdCategory.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdCategory.RowHeight = 15
        Me.grdCategory.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdCategory.ScrollTips = False
        Me.grdCategory.SelectedStyle = Style12
        Me.grdCategory.Size = New System.Drawing.Size(323, 156)
        Me.grdCategory.Style = Style13
        Me.grdCategory.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCategory.TabIndex = 1
        Me.grdCategory.Text = "C1TrueDBGrid1"
        Me.grdCategory.PropBag = resources.GetString("grdCategory.PropBag")
        '
        'pbOk
        '
        Me.pbOk.Image = CType(resources.GetObject("pbOk.Image"), System.Drawing.Image)
        Me.pbOk.Location = New System.Drawing.Point(144, 192)
        Me.pbOk.Name = "pbOk"
        Me.pbOk.Size = New System.Drawing.Size(90, 45)
        Me.pbOk.TabIndex = 4
        Me.pbOk.TabStop = False
        '
        'frmFroSupRolCat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(378, 255)
        Me.Controls.Add(Me.pbOk)
        Me.Controls.Add(Me.grdCategory)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupRolCat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Category Setup"
        CType(Me.grdCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
