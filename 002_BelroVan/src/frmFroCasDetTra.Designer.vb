<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroCasDetTra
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

    Friend WithEvents grdCharges As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroCasDetTra))
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines()
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.grdCharges = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.grdCharges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdCharges
        '
        Me.grdCharges.AllowAddNew = True
        Me.grdCharges.AllowColMove = False
        Me.grdCharges.AllowColSelect = False
        Me.grdCharges.AllowFilter = True
        Me.grdCharges.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdCharges.AllowSort = False
        Me.grdCharges.BackColor = System.Drawing.Color.White
        Me.grdCharges.CaptionHeight = 17
        Me.grdCharges.CaptionStyle = Style1
        Me.grdCharges.CausesValidation = False
        Me.grdCharges.CollapseColor = System.Drawing.Color.Black
        Me.grdCharges.DataChanged = False
        Me.grdCharges.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveDown
        Me.grdCharges.EditorStyle = Style2
        Me.grdCharges.EvenRowStyle = Style3
        Me.grdCharges.ExpandColor = System.Drawing.Color.Black
        Me.grdCharges.FilterBarStyle = Style4
        Me.grdCharges.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCharges.FooterStyle = Style5
        Me.grdCharges.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdCharges.GroupStyle = Style6
        Me.grdCharges.HeadingStyle = Style7
        Me.grdCharges.HighLightRowStyle = Style8
        Me.grdCharges.Images.Add(CType(resources.GetObject("grdCharges.Images"), System.Drawing.Image))
        Me.grdCharges.InactiveStyle = Style9
        Me.grdCharges.Location = New System.Drawing.Point(8, 24)
        Me.grdCharges.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdCharges.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCharges.Name = "grdCharges"
        Me.grdCharges.OddRowStyle = Style10
        Me.grdCharges.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCharges.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCharges.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCharges.PrintInfo.PageSettings = CType(resources.GetObject("grdCharges.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCharges.PrintInfo.ShowOptionsDialog = False
        Me.grdCharges.RecordSelectorStyle = Style11
        Me.grdCharges.RecordSelectorWidth = 17
        GridLines1.Color = System.Drawing.Color.DarkGray
        GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdCharges.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdCharges.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdCharges.RowHeight = 15
        Me.grdCharges.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdCharges.ScrollTips = False
        Me.grdCharges.SelectedStyle = Style12
        Me.grdCharges.Size = New System.Drawing.Size(888, 384)
        Me.grdCharges.Style = Style13
        Me.grdCharges.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdCharges.TabIndex = 22
        Me.grdCharges.PropBag = resources.GetString("grdCharges.PropBag")
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.ForeColor = System.Drawing.Color.Transparent
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(408, 426)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 46)
        Me.btnExit.TabIndex = 37
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCharges)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 416)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transferred Charges and Payments "
        '
        'frmFroCasDetTra
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(913, 475)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCasDetTra"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.grdCharges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
