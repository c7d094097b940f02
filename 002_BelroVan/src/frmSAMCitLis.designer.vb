<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSAMCitLis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbWorkOrderSearch As System.Windows.Forms.GroupBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents grdWorkSearchOrders As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblCommon As System.Windows.Forms.Label
    Friend WithEvents lblRoom As System.Windows.Forms.Label
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents cboMemberCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboEnding As System.Windows.Forms.ComboBox
    Friend WithEvents cboStarting As System.Windows.Forms.ComboBox
    Friend WithEvents grdCityLedger As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMCitLis))
        Me.gbWorkOrderSearch = New System.Windows.Forms.GroupBox()
        Me.grdCityLedger = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cboStarting = New System.Windows.Forms.ComboBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.grdWorkSearchOrders = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cboMemberCode = New System.Windows.Forms.ComboBox()
        Me.cboEnding = New System.Windows.Forms.ComboBox()
        Me.lblCommon = New System.Windows.Forms.Label()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.gbWorkOrderSearch.SuspendLayout()
        CType(Me.grdCityLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWorkSearchOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbWorkOrderSearch
        '
        Me.gbWorkOrderSearch.Controls.Add(Me.grdCityLedger)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboStarting)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbPrint)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbRefresh)
        Me.gbWorkOrderSearch.Controls.Add(Me.grdWorkSearchOrders)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboMemberCode)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboEnding)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblCommon)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblRoom)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblSearch)
        Me.gbWorkOrderSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbWorkOrderSearch.Location = New System.Drawing.Point(0, 0)
        Me.gbWorkOrderSearch.Name = "gbWorkOrderSearch"
        Me.gbWorkOrderSearch.Size = New System.Drawing.Size(914, 595)
        Me.gbWorkOrderSearch.TabIndex = 1
        Me.gbWorkOrderSearch.TabStop = False
        Me.gbWorkOrderSearch.Text = "ACCOUNT LISTING"
        '
        'grdCityLedger
        '
        Me.grdCityLedger.AllowUpdate = False
        Me.grdCityLedger.AllowUpdateOnBlur = False
        Me.grdCityLedger.BackColor = System.Drawing.Color.White
        Me.grdCityLedger.CaptionHeight = 17
        Me.grdCityLedger.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCityLedger.Images.Add(CType(resources.GetObject("grdCityLedger.Images"), System.Drawing.Image))
        Me.grdCityLedger.Location = New System.Drawing.Point(10, 115)
        Me.grdCityLedger.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdCityLedger.Name = "grdCityLedger"
        Me.grdCityLedger.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCityLedger.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCityLedger.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCityLedger.PrintInfo.PageSettings = CType(resources.GetObject("grdCityLedger.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCityLedger.PropBag = resources.GetString("grdCityLedger.PropBag")
        Me.grdCityLedger.RowHeight = 15
        Me.grdCityLedger.Size = New System.Drawing.Size(894, 462)
        Me.grdCityLedger.TabIndex = 20
        Me.grdCityLedger.Text = "C1TrueDBGrid1"
        '
        'cboStarting
        '
        Me.cboStarting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStarting.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStarting.Location = New System.Drawing.Point(335, 30)
        Me.cboStarting.Name = "cboStarting"
        Me.cboStarting.Size = New System.Drawing.Size(126, 22)
        Me.cboStarting.TabIndex = 19
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(814, 36)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 18
        Me.pbPrint.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(712, 36)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 17
        Me.pbRefresh.TabStop = False
        '
        'grdWorkSearchOrders
        '
        Me.grdWorkSearchOrders.BackColor = System.Drawing.Color.White
        Me.grdWorkSearchOrders.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdWorkSearchOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWorkSearchOrders.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdWorkSearchOrders.Location = New System.Drawing.Point(10, 115)
        Me.grdWorkSearchOrders.Name = "grdWorkSearchOrders"
        Me.grdWorkSearchOrders.Rows.DefaultSize = 21
        Me.grdWorkSearchOrders.Size = New System.Drawing.Size(0, 0)
        Me.grdWorkSearchOrders.StyleInfo = resources.GetString("grdWorkSearchOrders.StyleInfo")
        Me.grdWorkSearchOrders.TabIndex = 16
        Me.grdWorkSearchOrders.TabStop = False
        Me.grdWorkSearchOrders.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdWorkSearchOrders.Tree.NodeImageCollapsed = CType(resources.GetObject("grdWorkSearchOrders.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdWorkSearchOrders.Tree.NodeImageExpanded = CType(resources.GetObject("grdWorkSearchOrders.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'cboMemberCode
        '
        Me.cboMemberCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMemberCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMemberCode.Location = New System.Drawing.Point(495, 57)
        Me.cboMemberCode.Name = "cboMemberCode"
        Me.cboMemberCode.Size = New System.Drawing.Size(169, 22)
        Me.cboMemberCode.TabIndex = 4
        '
        'cboEnding
        '
        Me.cboEnding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnding.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEnding.Location = New System.Drawing.Point(335, 57)
        Me.cboEnding.Name = "cboEnding"
        Me.cboEnding.Size = New System.Drawing.Size(126, 22)
        Me.cboEnding.TabIndex = 3
        '
        'lblCommon
        '
        Me.lblCommon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommon.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommon.Location = New System.Drawing.Point(495, 29)
        Me.lblCommon.Name = "lblCommon"
        Me.lblCommon.Size = New System.Drawing.Size(168, 23)
        Me.lblCommon.TabIndex = 5
        Me.lblCommon.Text = "MEMBER CODE"
        Me.lblCommon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRoom
        '
        Me.lblRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoom.Location = New System.Drawing.Point(53, 56)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(276, 23)
        Me.lblRoom.TabIndex = 4
        Me.lblRoom.Text = "ENDING ACCT #"
        Me.lblRoom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSearch
        '
        Me.lblSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(53, 32)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(276, 20)
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = "STARTING ACCT #"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSAMCitLis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.gbWorkOrderSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMCitLis"
        Me.Text = "frmSAMCitLis"
        Me.gbWorkOrderSearch.ResumeLayout(False)
        CType(Me.grdCityLedger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWorkSearchOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
