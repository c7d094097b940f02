<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLU_Owner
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
    Friend WithEvents grdOwner As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLU_Owner))
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines()
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdOwner = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdOwner)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 303)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "OWNER LOOKUP"
        '
        'grdOwner
        '
        Me.grdOwner.AllowFilter = True
        Me.grdOwner.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.grdOwner.AllowSort = True
        Me.grdOwner.BackColor = System.Drawing.Color.White
        Me.grdOwner.CaptionHeight = 19
        Me.grdOwner.CaptionStyle = Style1
        Me.grdOwner.CollapseColor = System.Drawing.Color.Black
        Me.grdOwner.DataChanged = False
        Me.grdOwner.EditorStyle = Style2
        Me.grdOwner.EvenRowStyle = Style3
        Me.grdOwner.ExpandColor = System.Drawing.Color.Black
        Me.grdOwner.FilterBarStyle = Style4
        Me.grdOwner.FooterStyle = Style5
        Me.grdOwner.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdOwner.GroupStyle = Style6
        Me.grdOwner.HeadingStyle = Style7
        Me.grdOwner.HighLightRowStyle = Style8
        Me.grdOwner.Images.Add(CType(resources.GetObject("grdOwner.Images"), System.Drawing.Image))
        Me.grdOwner.InactiveStyle = Style9
        Me.grdOwner.Location = New System.Drawing.Point(10, 26)
        Me.grdOwner.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdOwner.Name = "grdOwner"
        Me.grdOwner.OddRowStyle = Style10
        Me.grdOwner.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdOwner.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdOwner.PreviewInfo.ZoomFactor = 75.0R
        Me.grdOwner.PrintInfo.PageSettings = CType(resources.GetObject("grdOwner.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdOwner.PrintInfo.ShowOptionsDialog = False
        Me.grdOwner.RecordSelectorStyle = Style11
        Me.grdOwner.RecordSelectorWidth = 17
        GridLines1.Color = System.Drawing.Color.DarkGray
        GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.grdOwner.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.grdOwner.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdOwner.RowHeight = 15
        Me.grdOwner.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdOwner.ScrollTips = False
        Me.grdOwner.SelectedStyle = Style12
        Me.grdOwner.Size = New System.Drawing.Size(421, 260)
        Me.grdOwner.Style = Style13
        Me.grdOwner.TabIndex = 2
        Me.grdOwner.Text = "C1TrueDBGrid1"
        Me.grdOwner.PropBag = resources.GetString("grdOwner.PropBag")
        '
        'frmLU_Owner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(455, 313)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLU_Owner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLU_Owner"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
