<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRooRooT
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
    Friend WithEvents grdRoomTypeConfig As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cboAcctCode As C1.Win.C1TrueDBGrid.C1TrueDBDropdown

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRooRooT))
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdRoomTypeConfig = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cboAcctCode = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdRoomTypeConfig)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(913, 586)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ROOM TYPE CONFIGURATION"
        '
        'grdRoomTypeConfig
        '
        Me.grdRoomTypeConfig.AllowAddNew = True
        Me.grdRoomTypeConfig.AllowDelete = True
        Me.grdRoomTypeConfig.BackColor = System.Drawing.Color.White
        Me.grdRoomTypeConfig.CaptionHeight = 17
        Me.grdRoomTypeConfig.EditDropDown = False
        Me.grdRoomTypeConfig.ExtendRightColumn = True
        Me.grdRoomTypeConfig.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypeConfig.Images.Add(CType(resources.GetObject("grdRoomTypeConfig.Images"), System.Drawing.Image))
        Me.grdRoomTypeConfig.Location = New System.Drawing.Point(8, 16)
        Me.grdRoomTypeConfig.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdRoomTypeConfig.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdRoomTypeConfig.Name = "grdRoomTypeConfig"
        Me.grdRoomTypeConfig.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRoomTypeConfig.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRoomTypeConfig.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRoomTypeConfig.PrintInfo.PageSettings = CType(resources.GetObject("grdRoomTypeConfig.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRoomTypeConfig.PropBag = resources.GetString("grdRoomTypeConfig.PropBag")
        Me.grdRoomTypeConfig.RowHeight = 15
        Me.grdRoomTypeConfig.Size = New System.Drawing.Size(896, 560)
        Me.grdRoomTypeConfig.TabAcrossSplits = True
        Me.grdRoomTypeConfig.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdRoomTypeConfig.TabIndex = 1
        Me.grdRoomTypeConfig.Text = "C1TrueDBGrid1"
        Me.grdRoomTypeConfig.WrapCellPointer = True
        '
        'cboAcctCode
        '
        Me.cboAcctCode.AllowColMove = True
        Me.cboAcctCode.AllowColSelect = True
        Me.cboAcctCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.cboAcctCode.AlternatingRows = False
        Me.cboAcctCode.BackColor = System.Drawing.Color.White
        Me.cboAcctCode.CaptionHeight = 17
        Me.cboAcctCode.CaptionStyle = Style1
        Me.cboAcctCode.ColumnCaptionHeight = 17
        Me.cboAcctCode.ColumnFooterHeight = 17
        Me.cboAcctCode.EvenRowStyle = Style2
        Me.cboAcctCode.FetchRowStyles = False
        Me.cboAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAcctCode.FooterStyle = Style3
        Me.cboAcctCode.HeadingStyle = Style4
        Me.cboAcctCode.HighLightRowStyle = Style5
        Me.cboAcctCode.Images.Add(CType(resources.GetObject("cboAcctCode.Images"), System.Drawing.Image))
        Me.cboAcctCode.Location = New System.Drawing.Point(920, 280)
        Me.cboAcctCode.Name = "cboAcctCode"
        Me.cboAcctCode.OddRowStyle = Style6
        Me.cboAcctCode.PropBag = resources.GetString("cboAcctCode.PropBag")
        Me.cboAcctCode.RecordSelectorStyle = Style7
        Me.cboAcctCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboAcctCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.cboAcctCode.RowHeight = 15
        Me.cboAcctCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAcctCode.ScrollTips = False
        Me.cboAcctCode.Size = New System.Drawing.Size(145, 129)
        Me.cboAcctCode.Style = Style8
        Me.cboAcctCode.TabIndex = 9
        Me.cboAcctCode.Text = "C1TrueDBDropdown2"
        Me.cboAcctCode.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(345, 604)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "(*) = Room Revenue"
        '
        'frmSetRooRooT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboAcctCode)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetRooRooT"
        Me.Text = "frmSetRooRooT"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
