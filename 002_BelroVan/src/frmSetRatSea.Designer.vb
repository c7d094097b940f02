Partial Class frmSetRatSea
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSeason As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboNumDays As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbCopy As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRatSea))
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim GridLines11 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines()
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboNumDays = New System.Windows.Forms.ComboBox()
        Me.grdSeason = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.pbCopy = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.grdSeason)
        Me.GroupBox1.Controls.Add(Me.pbCopy)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEASONAL RATE DEFINITION"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboNumDays)
        Me.GroupBox2.Location = New System.Drawing.Point(152, 424)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(624, 144)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Monthly Rate Options"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(152, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "# of Days in Month"
        '
        'cboNumDays
        '
        Me.cboNumDays.Items.AddRange(New Object() {"Calendar", "28 Days", "30 Days", "31 Days"})
        Me.cboNumDays.Location = New System.Drawing.Point(304, 72)
        Me.cboNumDays.Name = "cboNumDays"
        Me.cboNumDays.Size = New System.Drawing.Size(152, 24)
        Me.cboNumDays.TabIndex = 0
        '
        'grdSeason
        '
        Me.grdSeason.AllowAddNew = True
        Me.grdSeason.AllowColMove = False
        Me.grdSeason.AllowDelete = True
        Me.grdSeason.AllowFilter = True
        Me.grdSeason.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdSeason.AllowSort = True
        Me.grdSeason.BackColor = System.Drawing.Color.White
        Me.grdSeason.CaptionHeight = 17
        Me.grdSeason.CaptionStyle = Style1
        Me.grdSeason.CollapseColor = System.Drawing.Color.Black
        Me.grdSeason.DataChanged = False
        Me.grdSeason.DataMember = "Season"
        Me.grdSeason.EditDropDown = False
        Me.grdSeason.EditorStyle = Style2
        Me.grdSeason.EvenRowStyle = Style3
        Me.grdSeason.ExpandColor = System.Drawing.Color.Black
        Me.grdSeason.FilterBarStyle = Style4
        Me.grdSeason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSeason.FooterStyle = Style5
        Me.grdSeason.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdSeason.GroupStyle = Style6
        Me.grdSeason.HeadingStyle = Style7
        Me.grdSeason.HighLightRowStyle = Style8
        Me.grdSeason.Images.Add(CType(resources.GetObject("grdSeason.Images"), System.Drawing.Image))
        Me.grdSeason.InactiveStyle = Style9
        Me.grdSeason.Location = New System.Drawing.Point(150, 37)
        Me.grdSeason.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdSeason.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdSeason.Name = "grdSeason"
        Me.grdSeason.OddRowStyle = Style10
        Me.grdSeason.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdSeason.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdSeason.PreviewInfo.ZoomFactor = 75.0R
        Me.grdSeason.PrintInfo.PageSettings = CType(resources.GetObject("grdSeason.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdSeason.PrintInfo.ShowOptionsDialog = False
        Me.grdSeason.RecordSelectorStyle = Style11
        Me.grdSeason.RecordSelectorWidth = 17
        GridLines11.Color = System.Drawing.Color.DarkGray
        GridLines11.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdSeason.RowDivider = GridLines11
        Me.grdSeason.RowHeight = 15
        Me.grdSeason.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdSeason.ScrollTips = False
        Me.grdSeason.SelectedStyle = Style12
        Me.grdSeason.Size = New System.Drawing.Size(625, 339)
        Me.grdSeason.Style = Style13
        Me.grdSeason.TabAcrossSplits = True
        Me.grdSeason.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdSeason.TabIndex = 0
        Me.grdSeason.TabStop = False
        Me.grdSeason.Text = "C1TrueDBGrid1"
        Me.grdSeason.WrapCellPointer = True
        Me.grdSeason.PropBag = resources.GetString("grdSeason.PropBag")
        '
        'pbCopy
        '
        Me.pbCopy.BackColor = System.Drawing.Color.Transparent
        Me.pbCopy.Image = CType(resources.GetObject("pbCopy.Image"), System.Drawing.Image)
        Me.pbCopy.Location = New System.Drawing.Point(416, 384)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(76, 32)
        Me.pbCopy.TabIndex = 212
        Me.pbCopy.TabStop = False
        '
        'frmSetRatSea
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetRatSea"
        Me.ShowInTaskbar = False
        Me.Text = "frmSetRatSea"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
