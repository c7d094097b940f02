<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLU_Qualifiers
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
    Friend WithEvents grdQual As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLU_Qualifiers))
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines()
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdQual = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdQual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdQual)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 176)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "QUALIFIERS"
        '
        'grdQual
        '
        Me.grdQual.AllowFilter = True
        Me.grdQual.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.grdQual.AllowSort = True
        Me.grdQual.BackColor = System.Drawing.Color.White
        Me.grdQual.CaptionHeight = 19
        Me.grdQual.CaptionStyle = Style1
        Me.grdQual.CollapseColor = System.Drawing.Color.Black
        Me.grdQual.DataChanged = False
        Me.grdQual.EditorStyle = Style2
        Me.grdQual.EvenRowStyle = Style3
        Me.grdQual.ExpandColor = System.Drawing.Color.Black
        Me.grdQual.FilterBarStyle = Style4
        Me.grdQual.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdQual.FooterStyle = Style5
        Me.grdQual.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdQual.GroupStyle = Style6
        Me.grdQual.HeadingStyle = Style7
        Me.grdQual.HighLightRowStyle = Style8
        Me.grdQual.Images.Add(CType(resources.GetObject("grdQual.Images"), System.Drawing.Image))
        Me.grdQual.InactiveStyle = Style9
        Me.grdQual.Location = New System.Drawing.Point(13, 32)
        Me.grdQual.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdQual.Name = "grdQual"
        Me.grdQual.OddRowStyle = Style10
        Me.grdQual.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdQual.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdQual.PreviewInfo.ZoomFactor = 75.0R
        Me.grdQual.PrintInfo.PageSettings = CType(resources.GetObject("grdQual.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdQual.PrintInfo.ShowOptionsDialog = False
        Me.grdQual.RecordSelectorStyle = Style11
        Me.grdQual.RecordSelectorWidth = 17
        GridLines1.Color = System.Drawing.Color.DarkGray
        GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.grdQual.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.grdQual.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdQual.RowHeight = 15
        Me.grdQual.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdQual.ScrollTips = False
        Me.grdQual.SelectedStyle = Style12
        Me.grdQual.Size = New System.Drawing.Size(243, 128)
        Me.grdQual.Style = Style13
        Me.grdQual.TabIndex = 9
        Me.grdQual.Text = "C1TrueDBGrid1"
        Me.grdQual.PropBag = resources.GetString("grdQual.PropBag")
        '
        'pbOK
        '
        Me.pbOK.Location = New System.Drawing.Point(96, 192)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 28
        Me.pbOK.TabStop = False
        '
        'frmLU_Qualifiers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(274, 258)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmLU_Qualifiers"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdQual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
