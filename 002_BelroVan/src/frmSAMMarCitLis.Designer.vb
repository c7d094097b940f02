<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMMarCitLis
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
    Friend WithEvents txtTotalSelected As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalRecords As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbExport As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents grdAccounts As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMMarCitLis))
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
        Me.grdAccounts = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.txtTotalSelected = New System.Windows.Forms.TextBox()
        Me.txtTotalRecords = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbExport = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbClose)
        Me.GroupBox1.Controls.Add(Me.grdAccounts)
        Me.GroupBox1.Controls.Add(Me.txtTotalSelected)
        Me.GroupBox1.Controls.Add(Me.txtTotalRecords)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.pbExport)
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(420, 555)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(75, 30)
        Me.pbClose.TabIndex = 9
        Me.pbClose.TabStop = False
        '
        'grdAccounts
        '
        Me.grdAccounts.AllowFilter = True
        Me.grdAccounts.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdAccounts.AllowSort = True
        Me.grdAccounts.BackColor = System.Drawing.Color.White
        Me.grdAccounts.CaptionHeight = 17
        Me.grdAccounts.CaptionStyle = Style1
        Me.grdAccounts.CollapseColor = System.Drawing.Color.Black
        Me.grdAccounts.DataChanged = False
        Me.grdAccounts.EditorStyle = Style2
        Me.grdAccounts.EvenRowStyle = Style3
        Me.grdAccounts.ExpandColor = System.Drawing.Color.Black
        Me.grdAccounts.FilterBarStyle = Style4
        Me.grdAccounts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAccounts.FooterStyle = Style5
        Me.grdAccounts.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdAccounts.GroupStyle = Style6
        Me.grdAccounts.HeadingStyle = Style7
        Me.grdAccounts.HighLightRowStyle = Style8
        Me.grdAccounts.Images.Add(CType(resources.GetObject("grdAccounts.Images"), System.Drawing.Image))
        Me.grdAccounts.InactiveStyle = Style9
        Me.grdAccounts.Location = New System.Drawing.Point(23, 123)
        Me.grdAccounts.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdAccounts.Name = "grdAccounts"
        Me.grdAccounts.OddRowStyle = Style10
        Me.grdAccounts.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAccounts.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAccounts.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAccounts.PrintInfo.PageSettings = CType(resources.GetObject("grdAccounts.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAccounts.PrintInfo.ShowOptionsDialog = False
        Me.grdAccounts.RecordSelectorStyle = Style11
        Me.grdAccounts.RecordSelectorWidth = 17
        Style12.Color = System.Drawing.Color.DarkGray
        Style12.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdAccounts.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdAccounts.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdAccounts.RowHeight = 15
        Me.grdAccounts.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdAccounts.ScrollTips = False
        Me.grdAccounts.SelectedStyle = Style13
        Me.grdAccounts.Size = New System.Drawing.Size(863, 420)
        Me.grdAccounts.Style = Style14
        Me.grdAccounts.TabIndex = 8
        Me.grdAccounts.Text = "C1TrueDBGrid1"
        Me.grdAccounts.PropBag = resources.GetString("grdAccounts.PropBag")
        '
        'txtTotalSelected
        '
        Me.txtTotalSelected.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalSelected.Location = New System.Drawing.Point(772, 66)
        Me.txtTotalSelected.Name = "txtTotalSelected"
        Me.txtTotalSelected.Size = New System.Drawing.Size(100, 22)
        Me.txtTotalSelected.TabIndex = 7
        '
        'txtTotalRecords
        '
        Me.txtTotalRecords.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalRecords.Location = New System.Drawing.Point(772, 37)
        Me.txtTotalRecords.Name = "txtTotalRecords"
        Me.txtTotalRecords.Size = New System.Drawing.Size(100, 22)
        Me.txtTotalRecords.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(637, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "TOTAL SELECTED"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(637, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "TOTAL RECORDS"
        '
        'pbExport
        '
        Me.pbExport.Image = CType(resources.GetObject("pbExport.Image"), System.Drawing.Image)
        Me.pbExport.Location = New System.Drawing.Point(168, 40)
        Me.pbExport.Name = "pbExport"
        Me.pbExport.Size = New System.Drawing.Size(90, 45)
        Me.pbExport.TabIndex = 3
        Me.pbExport.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(66, 41)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 0
        Me.pbPrint.TabStop = False
        '
        'frmSAMMarCitLis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(992, 687)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMMarCitLis"
        Me.Text = "frmSAMMarCitLis"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
