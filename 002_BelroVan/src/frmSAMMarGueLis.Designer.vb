<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMMarGueLis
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
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbExport As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTotalRecords As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalSelected As System.Windows.Forms.TextBox
    Friend WithEvents grdGuest As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMMarGueLis))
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
        Dim Style12 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style14 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.grdGuest = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.txtTotalSelected = New System.Windows.Forms.TextBox()
        Me.txtTotalRecords = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbExport = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGuest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbClose)
        Me.GroupBox1.Controls.Add(Me.grdGuest)
        Me.GroupBox1.Controls.Add(Me.txtTotalSelected)
        Me.GroupBox1.Controls.Add(Me.txtTotalRecords)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.pbExport)
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(392, 552)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(75, 30)
        Me.pbClose.TabIndex = 10
        Me.pbClose.TabStop = False
        '
        'grdGuest
        '
        Me.grdGuest.AllowFilter = True
        Me.grdGuest.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdGuest.AllowSort = True
        Me.grdGuest.AllowUpdate = False
        Me.grdGuest.AllowUpdateOnBlur = False
        Me.grdGuest.BackColor = System.Drawing.Color.White
        Me.grdGuest.CaptionHeight = 17
        Me.grdGuest.CaptionStyle = Style1
        Me.grdGuest.CollapseColor = System.Drawing.Color.Black
        Me.grdGuest.DataChanged = False
        Me.grdGuest.EditorStyle = Style2
        Me.grdGuest.EvenRowStyle = Style3
        Me.grdGuest.ExpandColor = System.Drawing.Color.Black
        Me.grdGuest.FilterBarStyle = Style4
        Me.grdGuest.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGuest.FooterStyle = Style5
        Me.grdGuest.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdGuest.GroupStyle = Style6
        Me.grdGuest.HeadingStyle = Style7
        Me.grdGuest.HighLightRowStyle = Style8
        Me.grdGuest.Images.Add(CType(resources.GetObject("grdGuest.Images"), System.Drawing.Image))
        Me.grdGuest.InactiveStyle = Style9
        Me.grdGuest.Location = New System.Drawing.Point(24, 120)
        Me.grdGuest.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdGuest.Name = "grdGuest"
        Me.grdGuest.OddRowStyle = Style10
        Me.grdGuest.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdGuest.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdGuest.PreviewInfo.ZoomFactor = 75.0R
        Me.grdGuest.PrintInfo.PageSettings = CType(resources.GetObject("grdGuest.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdGuest.PrintInfo.ShowOptionsDialog = False
        Me.grdGuest.RecordSelectorStyle = Style11
        Me.grdGuest.RecordSelectorWidth = 17
        Style12.Color = System.Drawing.Color.DarkGray
        Style12.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdGuest.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdGuest.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdGuest.RowHeight = 15
        Me.grdGuest.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdGuest.ScrollTips = False
        Me.grdGuest.SelectedStyle = Style13
        Me.grdGuest.Size = New System.Drawing.Size(864, 420)
        Me.grdGuest.Style = Style14
        Me.grdGuest.TabIndex = 8
        Me.grdGuest.Text = "C1TrueDBGrid1"
        Me.grdGuest.PropBag = resources.GetString("grdGuest.PropBag")
        '
        'txtTotalSelected
        '
        Me.txtTotalSelected.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalSelected.Location = New System.Drawing.Point(784, 72)
        Me.txtTotalSelected.Name = "txtTotalSelected"
        Me.txtTotalSelected.Size = New System.Drawing.Size(100, 22)
        Me.txtTotalSelected.TabIndex = 7
        '
        'txtTotalRecords
        '
        Me.txtTotalRecords.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalRecords.Location = New System.Drawing.Point(784, 40)
        Me.txtTotalRecords.Name = "txtTotalRecords"
        Me.txtTotalRecords.Size = New System.Drawing.Size(100, 22)
        Me.txtTotalRecords.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(648, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "TOTAL SELECTED"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(648, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "TOTAL RECORDS"
        '
        'pbExport
        '
        Me.pbExport.Image = CType(resources.GetObject("pbExport.Image"), System.Drawing.Image)
        Me.pbExport.Location = New System.Drawing.Point(128, 40)
        Me.pbExport.Name = "pbExport"
        Me.pbExport.Size = New System.Drawing.Size(90, 45)
        Me.pbExport.TabIndex = 3
        Me.pbExport.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(24, 40)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 0
        Me.pbPrint.TabStop = False
        '
        'frmSAMMarGueLis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMMarGueLis"
        Me.Text = "frmSAMMarGueLis"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGuest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
