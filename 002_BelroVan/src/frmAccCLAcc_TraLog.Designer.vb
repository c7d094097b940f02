<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_TraLog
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
    Friend WithEvents grdAcc_TraLog As C1.Win.C1TrueDBGrid.C1TrueDBGrid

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
  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_TraLog))
  Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
  Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
  Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
  Dim GridLines1 As C1.Win.C1TrueDBGrid.Util.GridLines = New C1.Win.C1TrueDBGrid.Util.GridLines
  Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
  Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
  Me.GroupBox1 = New System.Windows.Forms.GroupBox
  Me.grdAcc_TraLog = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
  CType(Me.grdAcc_TraLog, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.SuspendLayout()
  '
  'GroupBox1
  '
  Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
  Me.GroupBox1.Name = "GroupBox1"
  Me.GroupBox1.Size = New System.Drawing.Size(906, 96)
  Me.GroupBox1.TabIndex = 177
  Me.GroupBox1.TabStop = False
  Me.GroupBox1.Text = "TRANSACTION LOG"
  '
  'grdAcc_TraLog
  '
  Me.grdAcc_TraLog.AllowFilter = True
  Me.grdAcc_TraLog.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
  Me.grdAcc_TraLog.AllowSort = True
  Me.grdAcc_TraLog.BackColor = System.Drawing.Color.White
  Me.grdAcc_TraLog.CaptionHeight = 17
  Me.grdAcc_TraLog.CaptionStyle = Style1
  Me.grdAcc_TraLog.CollapseColor = System.Drawing.Color.Black
  Me.grdAcc_TraLog.DataChanged = False
  Me.grdAcc_TraLog.EditorStyle = Style2
  Me.grdAcc_TraLog.EvenRowStyle = Style3
  Me.grdAcc_TraLog.ExpandColor = System.Drawing.Color.Black
  Me.grdAcc_TraLog.FilterBarStyle = Style4
  Me.grdAcc_TraLog.FooterStyle = Style5
  Me.grdAcc_TraLog.GroupByCaption = "Drag a column header here to group by that column"
  Me.grdAcc_TraLog.GroupStyle = Style6
  Me.grdAcc_TraLog.HeadingStyle = Style7
  Me.grdAcc_TraLog.HighLightRowStyle = Style8
  Me.grdAcc_TraLog.Images.Add(CType(resources.GetObject("grdAcc_TraLog.Images"), System.Drawing.Image))
  Me.grdAcc_TraLog.InactiveStyle = Style9
  Me.grdAcc_TraLog.Location = New System.Drawing.Point(8, 120)
  Me.grdAcc_TraLog.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
  Me.grdAcc_TraLog.Name = "grdAcc_TraLog"
  Me.grdAcc_TraLog.OddRowStyle = Style10
  Me.grdAcc_TraLog.PreviewInfo.Location = New System.Drawing.Point(0, 0)
  Me.grdAcc_TraLog.PreviewInfo.Size = New System.Drawing.Size(0, 0)
  Me.grdAcc_TraLog.PreviewInfo.ZoomFactor = 75
  Me.grdAcc_TraLog.PrintInfo.PageSettings = CType(resources.GetObject("grdAcc_TraLog.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
  Me.grdAcc_TraLog.PrintInfo.ShowOptionsDialog = False
  Me.grdAcc_TraLog.RecordSelectorStyle = Style11
  Me.grdAcc_TraLog.RecordSelectorWidth = 17
  GridLines1.Color = System.Drawing.Color.DarkGray
  GridLines1.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
  Me.grdAcc_TraLog.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
  Me.grdAcc_TraLog.RowDivider.Color = System.Drawing.Color.DarkGray
  Me.grdAcc_TraLog.RowHeight = 15
  Me.grdAcc_TraLog.RowSubDividerColor = System.Drawing.Color.DarkGray
  Me.grdAcc_TraLog.ScrollTips = False
  Me.grdAcc_TraLog.SelectedStyle = Style12
  Me.grdAcc_TraLog.Size = New System.Drawing.Size(900, 464)
  Me.grdAcc_TraLog.Style = Style13
  Me.grdAcc_TraLog.TabIndex = 178
  Me.grdAcc_TraLog.Text = "C1TrueDBGrid1"
  Me.grdAcc_TraLog.PropBag = resources.GetString("grdAcc_TraLog.PropBag")
  '
  'frmAccCLAcc_TraLog
  '
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
  Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
  Me.ClientSize = New System.Drawing.Size(919, 635)
  Me.ControlBox = False
  Me.Controls.Add(Me.grdAcc_TraLog)
  Me.Controls.Add(Me.GroupBox1)
  Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
  Me.MaximizeBox = False
  Me.MinimizeBox = False
  Me.Name = "frmAccCLAcc_TraLog"
  Me.ShowInTaskbar = False
  Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
  CType(Me.grdAcc_TraLog, System.ComponentModel.ISupportInitialize).EndInit()
  Me.ResumeLayout(False)

End Sub
End Class
