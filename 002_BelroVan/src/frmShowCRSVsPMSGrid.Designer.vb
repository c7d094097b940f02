<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowCRSVsPMSGrid
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowCRSVsPMSGrid))
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.grdRTHdrDiscrepancy = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.tabXML = New System.Windows.Forms.TabControl()
        Me.tabHeaderInfo = New System.Windows.Forms.TabPage()
        Me.grdHeaderInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabRTHeaders = New System.Windows.Forms.TabPage()
        Me.grdRTHeaders = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabRateHeaders = New System.Windows.Forms.TabPage()
        Me.grdRateHeader = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabRatePlanRTCombos = New System.Windows.Forms.TabPage()
        Me.grdRatePlanRTCombos = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabRatePlansGTDChangeHeaders = New System.Windows.Forms.TabPage()
        Me.grdRatePlanGTDChgHdr = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdRateHdrDiscrepancy = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbShowRmType = New System.Windows.Forms.Button()
        Me.btnShowPlanCodes = New System.Windows.Forms.Button()
        Me.pbShowSendGTD = New System.Windows.Forms.Button()
        Me.btnShowRTPCCombos = New System.Windows.Forms.Button()
        Me.grdSendGTDDiscrepancy = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdRatePlanRTDiscrepancy = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkIncMatchingRecs = New System.Windows.Forms.CheckBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRTHdrDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabXML.SuspendLayout()
        Me.tabHeaderInfo.SuspendLayout()
        CType(Me.grdHeaderInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRTHeaders.SuspendLayout()
        CType(Me.grdRTHeaders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRateHeaders.SuspendLayout()
        CType(Me.grdRateHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRatePlanRTCombos.SuspendLayout()
        CType(Me.grdRatePlanRTCombos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRatePlansGTDChangeHeaders.SuspendLayout()
        CType(Me.grdRatePlanGTDChgHdr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRateHdrDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSendGTDDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRatePlanRTDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(340, 356)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 16)
        Me.lblWarning.TabIndex = 310
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(816, 12)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(76, 34)
        Me.pbClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbClose.TabIndex = 311
        Me.pbClose.TabStop = False
        '
        'grdRTHdrDiscrepancy
        '
        Me.grdRTHdrDiscrepancy.AllowEditing = False
        Me.grdRTHdrDiscrepancy.ColumnInfo = "4,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRTHdrDiscrepancy.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRTHdrDiscrepancy.Location = New System.Drawing.Point(8, 472)
        Me.grdRTHdrDiscrepancy.Name = "grdRTHdrDiscrepancy"
        Me.grdRTHdrDiscrepancy.Rows.Count = 1
        Me.grdRTHdrDiscrepancy.Rows.DefaultSize = 19
        Me.grdRTHdrDiscrepancy.Size = New System.Drawing.Size(896, 160)
        Me.grdRTHdrDiscrepancy.StyleInfo = resources.GetString("grdRTHdrDiscrepancy.StyleInfo")
        Me.grdRTHdrDiscrepancy.TabIndex = 314
        Me.grdRTHdrDiscrepancy.Visible = False
        '
        'pbProcess
        '
        Me.pbProcess.Image = CType(resources.GetObject("pbProcess.Image"), System.Drawing.Image)
        Me.pbProcess.Location = New System.Drawing.Point(680, -4)
        Me.pbProcess.Name = "pbProcess"
        Me.pbProcess.Size = New System.Drawing.Size(96, 50)
        Me.pbProcess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbProcess.TabIndex = 317
        Me.pbProcess.TabStop = False
        '
        'tabXML
        '
        Me.tabXML.Controls.Add(Me.tabHeaderInfo)
        Me.tabXML.Controls.Add(Me.tabRTHeaders)
        Me.tabXML.Controls.Add(Me.tabRateHeaders)
        Me.tabXML.Controls.Add(Me.tabRatePlanRTCombos)
        Me.tabXML.Controls.Add(Me.tabRatePlansGTDChangeHeaders)
        Me.tabXML.Location = New System.Drawing.Point(8, 284)
        Me.tabXML.Name = "tabXML"
        Me.tabXML.SelectedIndex = 0
        Me.tabXML.Size = New System.Drawing.Size(896, 184)
        Me.tabXML.TabIndex = 318
        Me.tabXML.Visible = False
        '
        'tabHeaderInfo
        '
        Me.tabHeaderInfo.Controls.Add(Me.grdHeaderInfo)
        Me.tabHeaderInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabHeaderInfo.Name = "tabHeaderInfo"
        Me.tabHeaderInfo.Size = New System.Drawing.Size(888, 158)
        Me.tabHeaderInfo.TabIndex = 0
        Me.tabHeaderInfo.Text = "Header Info"
        '
        'grdHeaderInfo
        '
        Me.grdHeaderInfo.AllowEditing = False
        Me.grdHeaderInfo.ColumnInfo = "9,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdHeaderInfo.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdHeaderInfo.Location = New System.Drawing.Point(8, 7)
        Me.grdHeaderInfo.Name = "grdHeaderInfo"
        Me.grdHeaderInfo.Rows.Count = 1
        Me.grdHeaderInfo.Rows.DefaultSize = 19
        Me.grdHeaderInfo.Size = New System.Drawing.Size(872, 145)
        Me.grdHeaderInfo.StyleInfo = resources.GetString("grdHeaderInfo.StyleInfo")
        Me.grdHeaderInfo.TabIndex = 309
        '
        'tabRTHeaders
        '
        Me.tabRTHeaders.Controls.Add(Me.grdRTHeaders)
        Me.tabRTHeaders.Location = New System.Drawing.Point(4, 22)
        Me.tabRTHeaders.Name = "tabRTHeaders"
        Me.tabRTHeaders.Size = New System.Drawing.Size(888, 158)
        Me.tabRTHeaders.TabIndex = 1
        Me.tabRTHeaders.Text = "Room Type Headers"
        '
        'grdRTHeaders
        '
        Me.grdRTHeaders.AllowEditing = False
        Me.grdRTHeaders.ColumnInfo = "9,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRTHeaders.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRTHeaders.Location = New System.Drawing.Point(8, 8)
        Me.grdRTHeaders.Name = "grdRTHeaders"
        Me.grdRTHeaders.Rows.Count = 1
        Me.grdRTHeaders.Rows.DefaultSize = 19
        Me.grdRTHeaders.Size = New System.Drawing.Size(872, 145)
        Me.grdRTHeaders.StyleInfo = resources.GetString("grdRTHeaders.StyleInfo")
        Me.grdRTHeaders.TabIndex = 308
        '
        'tabRateHeaders
        '
        Me.tabRateHeaders.Controls.Add(Me.grdRateHeader)
        Me.tabRateHeaders.Location = New System.Drawing.Point(4, 22)
        Me.tabRateHeaders.Name = "tabRateHeaders"
        Me.tabRateHeaders.Size = New System.Drawing.Size(888, 158)
        Me.tabRateHeaders.TabIndex = 2
        Me.tabRateHeaders.Text = "Rate Headers"
        '
        'grdRateHeader
        '
        Me.grdRateHeader.AllowEditing = False
        Me.grdRateHeader.ColumnInfo = "9,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRateHeader.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRateHeader.Location = New System.Drawing.Point(8, 8)
        Me.grdRateHeader.Name = "grdRateHeader"
        Me.grdRateHeader.Rows.Count = 1
        Me.grdRateHeader.Rows.DefaultSize = 19
        Me.grdRateHeader.Size = New System.Drawing.Size(872, 145)
        Me.grdRateHeader.StyleInfo = resources.GetString("grdRateHeader.StyleInfo")
        Me.grdRateHeader.TabIndex = 308
        '
        'tabRatePlanRTCombos
        '
        Me.tabRatePlanRTCombos.Controls.Add(Me.grdRatePlanRTCombos)
        Me.tabRatePlanRTCombos.Location = New System.Drawing.Point(4, 22)
        Me.tabRatePlanRTCombos.Name = "tabRatePlanRTCombos"
        Me.tabRatePlanRTCombos.Size = New System.Drawing.Size(888, 158)
        Me.tabRatePlanRTCombos.TabIndex = 3
        Me.tabRatePlanRTCombos.Text = "RatePlanRoomTypeCombos"
        '
        'grdRatePlanRTCombos
        '
        Me.grdRatePlanRTCombos.AllowEditing = False
        Me.grdRatePlanRTCombos.ColumnInfo = "9,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRatePlanRTCombos.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRatePlanRTCombos.Location = New System.Drawing.Point(8, 8)
        Me.grdRatePlanRTCombos.Name = "grdRatePlanRTCombos"
        Me.grdRatePlanRTCombos.Rows.Count = 1
        Me.grdRatePlanRTCombos.Rows.DefaultSize = 19
        Me.grdRatePlanRTCombos.Size = New System.Drawing.Size(872, 145)
        Me.grdRatePlanRTCombos.StyleInfo = resources.GetString("grdRatePlanRTCombos.StyleInfo")
        Me.grdRatePlanRTCombos.TabIndex = 308
        '
        'tabRatePlansGTDChangeHeaders
        '
        Me.tabRatePlansGTDChangeHeaders.Controls.Add(Me.grdRatePlanGTDChgHdr)
        Me.tabRatePlansGTDChangeHeaders.Location = New System.Drawing.Point(4, 22)
        Me.tabRatePlansGTDChangeHeaders.Name = "tabRatePlansGTDChangeHeaders"
        Me.tabRatePlansGTDChangeHeaders.Size = New System.Drawing.Size(888, 158)
        Me.tabRatePlansGTDChangeHeaders.TabIndex = 4
        Me.tabRatePlansGTDChangeHeaders.Text = "RatePlansGTDChangeHeaders"
        '
        'grdRatePlanGTDChgHdr
        '
        Me.grdRatePlanGTDChgHdr.AllowEditing = False
        Me.grdRatePlanGTDChgHdr.ColumnInfo = "9,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRatePlanGTDChgHdr.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRatePlanGTDChgHdr.Location = New System.Drawing.Point(8, 8)
        Me.grdRatePlanGTDChgHdr.Name = "grdRatePlanGTDChgHdr"
        Me.grdRatePlanGTDChgHdr.Rows.Count = 1
        Me.grdRatePlanGTDChgHdr.Rows.DefaultSize = 19
        Me.grdRatePlanGTDChgHdr.Size = New System.Drawing.Size(872, 145)
        Me.grdRatePlanGTDChgHdr.StyleInfo = resources.GetString("grdRatePlanGTDChgHdr.StyleInfo")
        Me.grdRatePlanGTDChgHdr.TabIndex = 308
        '
        'grdRateHdrDiscrepancy
        '
        Me.grdRateHdrDiscrepancy.AllowEditing = False
        Me.grdRateHdrDiscrepancy.ColumnInfo = "4,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRateHdrDiscrepancy.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRateHdrDiscrepancy.Location = New System.Drawing.Point(8, 472)
        Me.grdRateHdrDiscrepancy.Name = "grdRateHdrDiscrepancy"
        Me.grdRateHdrDiscrepancy.Rows.Count = 1
        Me.grdRateHdrDiscrepancy.Rows.DefaultSize = 19
        Me.grdRateHdrDiscrepancy.Size = New System.Drawing.Size(896, 160)
        Me.grdRateHdrDiscrepancy.StyleInfo = resources.GetString("grdRateHdrDiscrepancy.StyleInfo")
        Me.grdRateHdrDiscrepancy.TabIndex = 319
        Me.grdRateHdrDiscrepancy.Visible = False
        '
        'pbShowRmType
        '
        Me.pbShowRmType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbShowRmType.ForeColor = System.Drawing.Color.Transparent
        Me.pbShowRmType.Image = CType(resources.GetObject("pbShowRmType.Image"), System.Drawing.Image)
        Me.pbShowRmType.Location = New System.Drawing.Point(8, 673)
        Me.pbShowRmType.Name = "pbShowRmType"
        Me.pbShowRmType.Size = New System.Drawing.Size(80, 28)
        Me.pbShowRmType.TabIndex = 322
        Me.pbShowRmType.Visible = False
        '
        'btnShowPlanCodes
        '
        Me.btnShowPlanCodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowPlanCodes.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowPlanCodes.Image = CType(resources.GetObject("btnShowPlanCodes.Image"), System.Drawing.Image)
        Me.btnShowPlanCodes.Location = New System.Drawing.Point(93, 673)
        Me.btnShowPlanCodes.Name = "btnShowPlanCodes"
        Me.btnShowPlanCodes.Size = New System.Drawing.Size(72, 28)
        Me.btnShowPlanCodes.TabIndex = 320
        Me.btnShowPlanCodes.Visible = False
        '
        'pbShowSendGTD
        '
        Me.pbShowSendGTD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbShowSendGTD.ForeColor = System.Drawing.Color.Transparent
        Me.pbShowSendGTD.Image = CType(resources.GetObject("pbShowSendGTD.Image"), System.Drawing.Image)
        Me.pbShowSendGTD.Location = New System.Drawing.Point(303, 673)
        Me.pbShowSendGTD.Name = "pbShowSendGTD"
        Me.pbShowSendGTD.Size = New System.Drawing.Size(104, 28)
        Me.pbShowSendGTD.TabIndex = 321
        Me.pbShowSendGTD.Visible = False
        '
        'btnShowRTPCCombos
        '
        Me.btnShowRTPCCombos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowRTPCCombos.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowRTPCCombos.Image = CType(resources.GetObject("btnShowRTPCCombos.Image"), System.Drawing.Image)
        Me.btnShowRTPCCombos.Location = New System.Drawing.Point(170, 673)
        Me.btnShowRTPCCombos.Name = "btnShowRTPCCombos"
        Me.btnShowRTPCCombos.Size = New System.Drawing.Size(128, 28)
        Me.btnShowRTPCCombos.TabIndex = 323
        Me.btnShowRTPCCombos.Visible = False
        '
        'grdSendGTDDiscrepancy
        '
        Me.grdSendGTDDiscrepancy.AllowEditing = False
        Me.grdSendGTDDiscrepancy.ColumnInfo = "4,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdSendGTDDiscrepancy.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdSendGTDDiscrepancy.Location = New System.Drawing.Point(8, 472)
        Me.grdSendGTDDiscrepancy.Name = "grdSendGTDDiscrepancy"
        Me.grdSendGTDDiscrepancy.Rows.Count = 1
        Me.grdSendGTDDiscrepancy.Rows.DefaultSize = 19
        Me.grdSendGTDDiscrepancy.Size = New System.Drawing.Size(896, 160)
        Me.grdSendGTDDiscrepancy.StyleInfo = resources.GetString("grdSendGTDDiscrepancy.StyleInfo")
        Me.grdSendGTDDiscrepancy.TabIndex = 324
        Me.grdSendGTDDiscrepancy.Visible = False
        '
        'grdRatePlanRTDiscrepancy
        '
        Me.grdRatePlanRTDiscrepancy.AllowEditing = False
        Me.grdRatePlanRTDiscrepancy.ColumnInfo = "4,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRatePlanRTDiscrepancy.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRatePlanRTDiscrepancy.Location = New System.Drawing.Point(8, 472)
        Me.grdRatePlanRTDiscrepancy.Name = "grdRatePlanRTDiscrepancy"
        Me.grdRatePlanRTDiscrepancy.Rows.Count = 1
        Me.grdRatePlanRTDiscrepancy.Rows.DefaultSize = 19
        Me.grdRatePlanRTDiscrepancy.Size = New System.Drawing.Size(896, 160)
        Me.grdRatePlanRTDiscrepancy.StyleInfo = resources.GetString("grdRatePlanRTDiscrepancy.StyleInfo")
        Me.grdRatePlanRTDiscrepancy.TabIndex = 325
        Me.grdRatePlanRTDiscrepancy.Visible = False
        '
        'chkIncMatchingRecs
        '
        Me.chkIncMatchingRecs.Checked = True
        Me.chkIncMatchingRecs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncMatchingRecs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncMatchingRecs.Location = New System.Drawing.Point(8, 20)
        Me.chkIncMatchingRecs.Name = "chkIncMatchingRecs"
        Me.chkIncMatchingRecs.Size = New System.Drawing.Size(208, 16)
        Me.chkIncMatchingRecs.TabIndex = 327
        Me.chkIncMatchingRecs.Text = "Include Matching Records in Report"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(552, -4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(96, 50)
        Me.btnRefresh.TabIndex = 326
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(8, 48)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(904, 584)
        Me.m_CrystalViewer.TabIndex = 328
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmShowCRSVsPMSGrid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.pbProcess)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.chkIncMatchingRecs)
        Me.Controls.Add(Me.pbShowRmType)
        Me.Controls.Add(Me.btnShowPlanCodes)
        Me.Controls.Add(Me.pbShowSendGTD)
        Me.Controls.Add(Me.btnShowRTPCCombos)
        Me.Controls.Add(Me.tabXML)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.grdRatePlanRTDiscrepancy)
        Me.Controls.Add(Me.grdSendGTDDiscrepancy)
        Me.Controls.Add(Me.grdRTHdrDiscrepancy)
        Me.Controls.Add(Me.grdRateHdrDiscrepancy)
        Me.Controls.Add(Me.m_CrystalViewer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowCRSVsPMSGrid"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRTHdrDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabXML.ResumeLayout(False)
        Me.tabHeaderInfo.ResumeLayout(False)
        CType(Me.grdHeaderInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRTHeaders.ResumeLayout(False)
        CType(Me.grdRTHeaders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRateHeaders.ResumeLayout(False)
        CType(Me.grdRateHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRatePlanRTCombos.ResumeLayout(False)
        CType(Me.grdRatePlanRTCombos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRatePlansGTDChangeHeaders.ResumeLayout(False)
        CType(Me.grdRatePlanGTDChgHdr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRateHdrDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSendGTDDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRatePlanRTDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbProcess As System.Windows.Forms.PictureBox
    Friend WithEvents grdRTHdrDiscrepancy As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tabXML As System.Windows.Forms.TabControl
    Friend WithEvents tabHeaderInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabRTHeaders As System.Windows.Forms.TabPage
    Friend WithEvents tabRateHeaders As System.Windows.Forms.TabPage
    Friend WithEvents tabRatePlanRTCombos As System.Windows.Forms.TabPage
    Friend WithEvents tabRatePlansGTDChangeHeaders As System.Windows.Forms.TabPage
    Friend WithEvents grdRTHeaders As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRateHeader As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRatePlanRTCombos As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRatePlanGTDChgHdr As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRateHdrDiscrepancy As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdSendGTDDiscrepancy As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbShowRmType As System.Windows.Forms.Button
    Friend WithEvents btnShowPlanCodes As System.Windows.Forms.Button
    Friend WithEvents pbShowSendGTD As System.Windows.Forms.Button
    Friend WithEvents btnShowRTPCCombos As System.Windows.Forms.Button
    Friend WithEvents grdRatePlanRTDiscrepancy As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents chkIncMatchingRecs As System.Windows.Forms.CheckBox
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents grdHeaderInfo As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
