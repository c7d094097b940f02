<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupRolodex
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

    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOk As System.Windows.Forms.PictureBox
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboCategoryCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents grdRolodex As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupRolodex))
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim GridLines3 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines
        Dim Style14 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style15 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.pbOk = New System.Windows.Forms.PictureBox
        Me.grdRolodex = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cboCategoryCode = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbRefresh = New System.Windows.Forms.PictureBox
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRolodex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(352, 339)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 7
        Me.pbCancel.TabStop = False
        '
        'pbOk
        '
        Me.pbOk.Image = CType(resources.GetObject("pbOk.Image"), System.Drawing.Image)
        Me.pbOk.Location = New System.Drawing.Point(215, 339)
        Me.pbOk.Name = "pbOk"
        Me.pbOk.Size = New System.Drawing.Size(90, 45)
        Me.pbOk.TabIndex = 6
        Me.pbOk.TabStop = False
        '
        'grdRolodex
        '
        Me.grdRolodex.AllowFilter = True
        Me.grdRolodex.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdRolodex.AllowSort = True
        Me.grdRolodex.BackColor = System.Drawing.Color.White
        Me.grdRolodex.CaptionHeight = 19
        Me.grdRolodex.CaptionStyle = Style7
        Me.grdRolodex.CollapseColor = System.Drawing.Color.Black
        Me.grdRolodex.DataChanged = False
        Me.grdRolodex.EditorStyle = Style8
        Me.grdRolodex.EvenRowStyle = Style1
        Me.grdRolodex.ExpandColor = System.Drawing.Color.Black
        Me.grdRolodex.FilterBarStyle = Style2
        Me.grdRolodex.FooterStyle = Style3
        Me.grdRolodex.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdRolodex.GroupStyle = Style4
        Me.grdRolodex.HeadingStyle = Style5
        Me.grdRolodex.HighLightRowStyle = Style10
        Me.grdRolodex.Images.Add(CType(resources.GetObject("grdRolodex.Images"), System.Drawing.Image))
        Me.grdRolodex.InactiveStyle = Style11
        Me.grdRolodex.Location = New System.Drawing.Point(16, 84)
        Me.grdRolodex.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdRolodex.Name = "grdRolodex"
        Me.grdRolodex.OddRowStyle = Style12
        Me.grdRolodex.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRolodex.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRolodex.PreviewInfo.ZoomFactor = 75
        Me.grdRolodex.PrintInfo.PageSettings = CType(resources.GetObject("grdRolodex.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRolodex.PrintInfo.ShowOptionsDialog = False
        Me.grdRolodex.RecordSelectors = False
        Me.grdRolodex.RecordSelectorStyle = Style13
        Me.grdRolodex.RecordSelectorWidth = 17
        GridLines3.Color = System.Drawing.Color.DarkGray
        GridLines3.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.grdRolodex.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.grdRolodex.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdRolodex.RowHeight = 15
        Me.grdRolodex.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdRolodex.ScrollTips = False
        Me.grdRolodex.SelectedStyle = Style14
        Me.grdRolodex.Size = New System.Drawing.Size(616, 239)
        Me.grdRolodex.Style = Style15
        Me.grdRolodex.TabIndex = 5
        Me.grdRolodex.Text = "C1TrueDBGrid1"
        Me.grdRolodex.PropBag = resources.GetString("grdRolodex.PropBag")
        '
        'cboDept
        '
        Me.cboDept.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDept.Location = New System.Drawing.Point(71, 27)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(153, 22)
        Me.cboDept.TabIndex = 40
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(21, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 21)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "DEPT"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCategoryCode
        '
        Me.cboCategoryCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategoryCode.Location = New System.Drawing.Point(328, 27)
        Me.cboCategoryCode.Name = "cboCategoryCode"
        Me.cboCategoryCode.Size = New System.Drawing.Size(143, 22)
        Me.cboCategoryCode.TabIndex = 38
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(248, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 21)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "CATEGORY"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(500, 18)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 41
        Me.pbRefresh.TabStop = False
        '
        'frmFroSupRolodex
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(655, 395)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.cboDept)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cboCategoryCode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOk)
        Me.Controls.Add(Me.grdRolodex)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFroSupRolodex"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rolodex Lookup"
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRolodex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
