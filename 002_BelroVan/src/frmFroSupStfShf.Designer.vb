<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupStfShf
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpShifts As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDepartments As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grdShifts As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupStfShf))
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.grpShifts = New System.Windows.Forms.GroupBox
        Me.grdShifts = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboDepartments = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpShifts.SuspendLayout()
        CType(Me.grdShifts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpShifts
        '
        Me.grpShifts.Controls.Add(Me.grdShifts)
        Me.grpShifts.Controls.Add(Me.Label5)
        Me.grpShifts.Controls.Add(Me.Label6)
        Me.grpShifts.Controls.Add(Me.Label4)
        Me.grpShifts.Controls.Add(Me.Label3)
        Me.grpShifts.Controls.Add(Me.Label2)
        Me.grpShifts.Controls.Add(Me.cboDepartments)
        Me.grpShifts.Controls.Add(Me.Label1)
        Me.grpShifts.Location = New System.Drawing.Point(160, 80)
        Me.grpShifts.Name = "grpShifts"
        Me.grpShifts.Size = New System.Drawing.Size(592, 400)
        Me.grpShifts.TabIndex = 0
        Me.grpShifts.TabStop = False
        '
        'grdShifts
        '
        Me.grdShifts.AllowFilter = True
        Me.grdShifts.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdShifts.AllowSort = True
        Me.grdShifts.BackColor = System.Drawing.Color.White
        Me.grdShifts.CaptionHeight = 17
        Me.grdShifts.CaptionStyle = Style1
        Me.grdShifts.CollapseColor = System.Drawing.Color.Black
        Me.grdShifts.DataChanged = False
        Me.grdShifts.EditorStyle = Style2
        Me.grdShifts.EvenRowStyle = Style3
        Me.grdShifts.ExpandColor = System.Drawing.Color.Black
        Me.grdShifts.FilterBarStyle = Style4
        Me.grdShifts.FooterStyle = Style5
        Me.grdShifts.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdShifts.GroupStyle = Style6
        Me.grdShifts.HeadingStyle = Style7
        Me.grdShifts.HighLightRowStyle = Style8
        Me.grdShifts.Images.Add(CType(resources.GetObject("grdShifts.Images"), System.Drawing.Image))
        Me.grdShifts.InactiveStyle = Style9
        Me.grdShifts.Location = New System.Drawing.Point(32, 80)
        Me.grdShifts.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdShifts.Name = "grdShifts"
        Me.grdShifts.OddRowStyle = Style10
        Me.grdShifts.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdShifts.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdShifts.PreviewInfo.ZoomFactor = 75
        Me.grdShifts.PrintInfo.PageSettings = CType(resources.GetObject("grdShifts.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdShifts.PrintInfo.ShowOptionsDialog = False
        Me.grdShifts.RecordSelectorStyle = Style11
        Me.grdShifts.RecordSelectorWidth = 17
        GridLines1.Color = System.Drawing.Color.DarkGray
        GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdShifts.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdShifts.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdShifts.RowHeight = 15
        Me.grdShifts.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdShifts.ScrollTips = False
        Me.grdShifts.SelectedStyle = Style12
        Me.grdShifts.Size = New System.Drawing.Size(536, 280)
        Me.grdShifts.Style = Style13
        Me.grdShifts.TabIndex = 7
        Me.grdShifts.Text = "C1TrueDBGrid1"
        Me.grdShifts.PropBag = resources.GetString("grdShifts.PropBag")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(416, 368)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 22)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "End Time"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(320, 368)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 22)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Start Time"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.Visible = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(224, 368)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 22)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "End Time"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(128, 368)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 22)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Start Time"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(64, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 22)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Shift"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'cboDepartments
        '
        Me.cboDepartments.Location = New System.Drawing.Point(304, 40)
        Me.cboDepartments.Name = "cboDepartments"
        Me.cboDepartments.Size = New System.Drawing.Size(160, 22)
        Me.cboDepartments.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(144, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Department"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmFroSupStfShf
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpShifts)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupStfShf"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpShifts.ResumeLayout(False)
        CType(Me.grdShifts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
