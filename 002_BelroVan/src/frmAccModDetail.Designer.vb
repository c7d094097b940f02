Partial Class frmAccModDetail
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents grdModDetail As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccModDetail))
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.grdModDetail = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        CType(Me.grdModDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdModDetail
        '
        Me.grdModDetail.AllowFilter = True
        Me.grdModDetail.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdModDetail.AllowSort = True
        Me.grdModDetail.CaptionHeight = 17
        Me.grdModDetail.CaptionStyle = Style1
        Me.grdModDetail.CollapseColor = System.Drawing.Color.Black
        Me.grdModDetail.DataChanged = False
        Me.grdModDetail.BackColor = System.Drawing.Color.Empty
        Me.grdModDetail.EditorStyle = Style2
        Me.grdModDetail.EvenRowStyle = Style3
        Me.grdModDetail.ExpandColor = System.Drawing.Color.Black
        Me.grdModDetail.FilterBarStyle = Style4
        Me.grdModDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdModDetail.FooterStyle = Style5
        Me.grdModDetail.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdModDetail.GroupStyle = Style6
        Me.grdModDetail.HeadingStyle = Style7
        Me.grdModDetail.HighLightRowStyle = Style8
        Me.grdModDetail.Images.Add(CType(resources.GetObject("grdModDetail.Images"), System.Drawing.Image))
        Me.grdModDetail.InactiveStyle = Style9
        Me.grdModDetail.Location = New System.Drawing.Point(8, 8)
        Me.grdModDetail.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdModDetail.Name = "grdModDetail"
        Me.grdModDetail.OddRowStyle = Style10
        Me.grdModDetail.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdModDetail.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdModDetail.PreviewInfo.ZoomFactor = 75
        Me.grdModDetail.PrintInfo.PageSettings = CType(resources.GetObject("grdModDetail.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdModDetail.PrintInfo.ShowOptionsDialog = False
        Me.grdModDetail.RecordSelectorStyle = Style11
        Me.grdModDetail.RecordSelectorWidth = 17
        GridLines1.Color = System.Drawing.Color.DarkGray
        GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdModDetail.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdModDetail.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdModDetail.RowHeight = 15
        Me.grdModDetail.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdModDetail.ScrollTips = False
        Me.grdModDetail.SelectedStyle = Style12
        Me.grdModDetail.Size = New System.Drawing.Size(618, 352)
        Me.grdModDetail.Style = Style13
        Me.grdModDetail.TabIndex = 2
        Me.grdModDetail.Text = "C1TrueDBGrid1"
        Me.grdModDetail.PropBag = resources.GetString("grdModDetail.PropBag")
        '
        'frmAccModDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(634, 373)
        Me.Controls.Add(Me.grdModDetail)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccModDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Modification Detail"
        CType(Me.grdModDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
