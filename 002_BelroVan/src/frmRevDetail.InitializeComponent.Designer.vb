Partial Public Class frmRevDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevDetail))
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pbRefresh_C = New System.Windows.Forms.PictureBox()
        Me.pbStart = New System.Windows.Forms.PictureBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbExport = New System.Windows.Forms.PictureBox()
        Me.pbGLTo = New System.Windows.Forms.PictureBox()
        Me.txtGLTo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbGLFrom = New System.Windows.Forms.PictureBox()
        Me.txtGLFrom = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbEnd = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.gbDetails = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grdRevDetails = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pbProcess_C = New System.Windows.Forms.PictureBox()
        Me.gbCurrentOccupancy = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboCurOccRptType = New System.Windows.Forms.ComboBox()
        Me.crvCurrentOccupancy = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.gbCompetitor = New System.Windows.Forms.GroupBox()
        Me.M = New System.Windows.Forms.CheckBox()
        Me.S = New System.Windows.Forms.CheckBox()
        Me.Sa = New System.Windows.Forms.CheckBox()
        Me.T = New System.Windows.Forms.CheckBox()
        Me.W = New System.Windows.Forms.CheckBox()
        Me.Th = New System.Windows.Forms.CheckBox()
        Me.F = New System.Windows.Forms.CheckBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.crvCompetitor = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.cboRates = New System.Windows.Forms.ComboBox()
        Me.cboReportDate = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbProjectedOccupancy = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboProjOccRptType = New System.Windows.Forms.ComboBox()
        Me.crvProjectedOccupancy = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.CtrlMonthCalendar3 = New BelroVan.Controls.ctrlMonthCalendar()
        Me.CtrlMonthCalendar2 = New BelroVan.Controls.ctrlMonthCalendar()
        Me.CtrlMonthCalendar1 = New BelroVan.Controls.ctrlMonthCalendar()
        Me.MonthCal = New BelroVan.Controls.ctrlMonthCalendar()
        Me.gbFilter.SuspendLayout()
        CType(Me.pbRefresh_C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGLTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGLFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDetails.SuspendLayout()
        CType(Me.grdRevDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProcess_C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCurrentOccupancy.SuspendLayout()
        Me.gbCompetitor.SuspendLayout()
        Me.gbProjectedOccupancy.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.Label5)
        Me.gbFilter.Controls.Add(Me.pbRefresh_C)
        Me.gbFilter.Controls.Add(Me.pbStart)
        Me.gbFilter.Controls.Add(Me.cboStatus)
        Me.gbFilter.Controls.Add(Me.txtEndDate)
        Me.gbFilter.Controls.Add(Me.txtStartDate)
        Me.gbFilter.Controls.Add(Me.Label2)
        Me.gbFilter.Controls.Add(Me.pbExport)
        Me.gbFilter.Controls.Add(Me.pbGLTo)
        Me.gbFilter.Controls.Add(Me.txtGLTo)
        Me.gbFilter.Controls.Add(Me.Label3)
        Me.gbFilter.Controls.Add(Me.pbGLFrom)
        Me.gbFilter.Controls.Add(Me.txtGLFrom)
        Me.gbFilter.Controls.Add(Me.Label4)
        Me.gbFilter.Controls.Add(Me.Label1)
        Me.gbFilter.Controls.Add(Me.pbEnd)
        Me.gbFilter.Controls.Add(Me.Cal1)
        Me.gbFilter.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFilter.Location = New System.Drawing.Point(8, 0)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(904, 48)
        Me.gbFilter.TabIndex = 2
        Me.gbFilter.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(304, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 24)
        Me.Label5.TabIndex = 224
        Me.Label5.Text = "Status"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbRefresh_C
        '
        Me.pbRefresh_C.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh_C.Image = CType(resources.GetObject("pbRefresh_C.Image"), System.Drawing.Image)
        Me.pbRefresh_C.Location = New System.Drawing.Point(806, PROJECTED_DATE_COL)
        Me.pbRefresh_C.Name = "pbRefresh_C"
        Me.pbRefresh_C.Size = New System.Drawing.Size(80, 29)
        Me.pbRefresh_C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbRefresh_C.TabIndex = 183
        Me.pbRefresh_C.TabStop = False
        '
        'pbStart
        '
        Me.pbStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbStart.Location = New System.Drawing.Point(128, 16)
        Me.pbStart.Name = "pbStart"
        Me.pbStart.Size = New System.Drawing.Size(24, 24)
        Me.pbStart.TabIndex = 181
        Me.pbStart.TabStop = False
        Me.pbStart.Visible = False
        '
        'cboStatus
        '
        Me.cboStatus.Items.AddRange(New Object() {"All", "Rate Tier Alerts Only"})
        Me.cboStatus.Location = New System.Drawing.Point(352, 16)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(160, 22)
        Me.cboStatus.TabIndex = 179
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(196, 17)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(81, 22)
        Me.txtEndDate.TabIndex = 173
        Me.txtEndDate.Text = "01/14/2012"
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(48, 17)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(81, 22)
        Me.txtStartDate.TabIndex = 170
        Me.txtStartDate.Text = "01/01/2012"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 24)
        Me.Label2.TabIndex = 169
        Me.Label2.Text = "Start"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbExport
        '
        Me.pbExport.Location = New System.Drawing.Point(486, -201)
        Me.pbExport.Name = "pbExport"
        Me.pbExport.Size = New System.Drawing.Size(90, 162)
        Me.pbExport.TabIndex = 168
        Me.pbExport.TabStop = False
        '
        'pbGLTo
        '
        Me.pbGLTo.Location = New System.Drawing.Point(446, -193)
        Me.pbGLTo.Name = "pbGLTo"
        Me.pbGLTo.Size = New System.Drawing.Size(24, 141)
        Me.pbGLTo.TabIndex = 167
        Me.pbGLTo.TabStop = False
        '
        'txtGLTo
        '
        Me.txtGLTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGLTo.Location = New System.Drawing.Point(350, -193)
        Me.txtGLTo.Name = "txtGLTo"
        Me.txtGLTo.Size = New System.Drawing.Size(96, 22)
        Me.txtGLTo.TabIndex = 166
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(318, -193)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 141)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "TO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbGLFrom
        '
        Me.pbGLFrom.Location = New System.Drawing.Point(286, -193)
        Me.pbGLFrom.Name = "pbGLFrom"
        Me.pbGLFrom.Size = New System.Drawing.Size(24, 141)
        Me.pbGLFrom.TabIndex = 164
        Me.pbGLFrom.TabStop = False
        '
        'txtGLFrom
        '
        Me.txtGLFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGLFrom.Location = New System.Drawing.Point(190, -193)
        Me.txtGLFrom.Name = "txtGLFrom"
        Me.txtGLFrom.Size = New System.Drawing.Size(96, 22)
        Me.txtGLFrom.TabIndex = 163
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(142, -193)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 141)
        Me.Label4.TabIndex = 161
        Me.Label4.Text = "FROM"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(158, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 172
        Me.Label1.Text = "End"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbEnd
        '
        Me.pbEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEnd.Location = New System.Drawing.Point(276, 16)
        Me.pbEnd.Name = "pbEnd"
        Me.pbEnd.Size = New System.Drawing.Size(24, 24)
        Me.pbEnd.TabIndex = 182
        Me.pbEnd.TabStop = False
        Me.pbEnd.Visible = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal1.Location = New System.Drawing.Point(568, 16)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 225
        Me.Cal1.Visible = False
        '
        'gbDetails
        '
        Me.gbDetails.Controls.Add(Me.Label10)
        Me.gbDetails.Controls.Add(Me.grdRevDetails)
        Me.gbDetails.Controls.Add(Me.Label7)
        Me.gbDetails.Controls.Add(Me.pbProcess_C)
        Me.gbDetails.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbDetails.Location = New System.Drawing.Point(208, 48)
        Me.gbDetails.Name = "gbDetails"
        Me.gbDetails.Size = New System.Drawing.Size(704, 560)
        Me.gbDetails.TabIndex = 191
        Me.gbDetails.TabStop = False
        Me.gbDetails.Text = "Details"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(404, 488)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(284, 64)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "** User Estimated Adjustment [Dbl-Click to edit]"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdRevDetails
        '
        Me.grdRevDetails.AllowColMove = False
        Me.grdRevDetails.AllowFilter = False
        Me.grdRevDetails.AllowSort = False
        Me.grdRevDetails.EditDropDown = False
        Me.grdRevDetails.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRevDetails.Images.Add(CType(resources.GetObject("grdRevDetails.Images"), System.Drawing.Image))
        Me.grdRevDetails.Location = New System.Drawing.Point(8, 16)
        Me.grdRevDetails.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdRevDetails.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdRevDetails.Name = "grdRevDetails"
        Me.grdRevDetails.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRevDetails.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRevDetails.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRevDetails.PrintInfo.PageSettings = CType(resources.GetObject("grdRevDetails.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRevDetails.PropBag = resources.GetString("grdRevDetails.PropBag")
        Me.grdRevDetails.Size = New System.Drawing.Size(688, 460)
        Me.grdRevDetails.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdRevDetails.TabIndex = 1
        Me.grdRevDetails.TabStop = False
        Me.grdRevDetails.Text = "C1TrueDBGrid1"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(8, 488)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(281, 64)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "* Applied: ‘R = Rev Mgmt,  M=Manual Yield, P=Peak Date"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbProcess_C
        '
        Me.pbProcess_C.BackColor = System.Drawing.Color.Transparent
        Me.pbProcess_C.Image = CType(resources.GetObject("pbProcess_C.Image"), System.Drawing.Image)
        Me.pbProcess_C.Location = New System.Drawing.Point(306, 508)
        Me.pbProcess_C.Name = "pbProcess_C"
        Me.pbProcess_C.Size = New System.Drawing.Size(92, 44)
        Me.pbProcess_C.TabIndex = 219
        Me.pbProcess_C.TabStop = False
        '
        'gbCurrentOccupancy
        '
        Me.gbCurrentOccupancy.Controls.Add(Me.Label11)
        Me.gbCurrentOccupancy.Controls.Add(Me.cboCurOccRptType)
        Me.gbCurrentOccupancy.Controls.Add(Me.crvCurrentOccupancy)
        Me.gbCurrentOccupancy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbCurrentOccupancy.Location = New System.Drawing.Point(208, 48)
        Me.gbCurrentOccupancy.Name = "gbCurrentOccupancy"
        Me.gbCurrentOccupancy.Size = New System.Drawing.Size(704, 560)
        Me.gbCurrentOccupancy.TabIndex = 193
        Me.gbCurrentOccupancy.TabStop = False
        Me.gbCurrentOccupancy.Text = "Current Occupancy"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(120, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 22)
        Me.Label11.TabIndex = 226
        Me.Label11.Text = "Show Report"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCurOccRptType
        '
        Me.cboCurOccRptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurOccRptType.Items.AddRange(New Object() {"ADR", "Occ %", "# of Rooms"})
        Me.cboCurOccRptType.Location = New System.Drawing.Point(261, 20)
        Me.cboCurOccRptType.Name = "cboCurOccRptType"
        Me.cboCurOccRptType.Size = New System.Drawing.Size(112, 22)
        Me.cboCurOccRptType.TabIndex = 190
        '
        'crvCurrentOccupancy
        '
        Me.crvCurrentOccupancy.ActiveViewIndex = -1
        Me.crvCurrentOccupancy.AutoScroll = True
        Me.crvCurrentOccupancy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvCurrentOccupancy.CachedPageNumberPerDoc = 10
        Me.crvCurrentOccupancy.Cursor = System.Windows.Forms.Cursors.Default
        Me.crvCurrentOccupancy.DisplayBackgroundEdge = False
        Me.crvCurrentOccupancy.EnableDrillDown = False
        Me.crvCurrentOccupancy.Location = New System.Drawing.Point(8, 16)
        Me.crvCurrentOccupancy.Name = "crvCurrentOccupancy"
        Me.crvCurrentOccupancy.ShowCloseButton = False
        Me.crvCurrentOccupancy.ShowCopyButton = False
        Me.crvCurrentOccupancy.ShowGotoPageButton = False
        Me.crvCurrentOccupancy.ShowGroupTreeButton = False
        Me.crvCurrentOccupancy.ShowLogo = False
        Me.crvCurrentOccupancy.ShowPageNavigateButtons = False
        Me.crvCurrentOccupancy.ShowParameterPanelButton = False
        Me.crvCurrentOccupancy.ShowRefreshButton = False
        Me.crvCurrentOccupancy.ShowTextSearchButton = False
        Me.crvCurrentOccupancy.Size = New System.Drawing.Size(688, 536)
        Me.crvCurrentOccupancy.TabIndex = 10
        Me.crvCurrentOccupancy.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'gbCompetitor
        '
        Me.gbCompetitor.Controls.Add(Me.M)
        Me.gbCompetitor.Controls.Add(Me.S)
        Me.gbCompetitor.Controls.Add(Me.Sa)
        Me.gbCompetitor.Controls.Add(Me.T)
        Me.gbCompetitor.Controls.Add(Me.W)
        Me.gbCompetitor.Controls.Add(Me.Th)
        Me.gbCompetitor.Controls.Add(Me.F)
        Me.gbCompetitor.Controls.Add(Me.lblWarning)
        Me.gbCompetitor.Controls.Add(Me.crvCompetitor)
        Me.gbCompetitor.Controls.Add(Me.cboRates)
        Me.gbCompetitor.Controls.Add(Me.cboReportDate)
        Me.gbCompetitor.Controls.Add(Me.Label9)
        Me.gbCompetitor.Controls.Add(Me.Label8)
        Me.gbCompetitor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbCompetitor.Location = New System.Drawing.Point(208, 48)
        Me.gbCompetitor.Name = "gbCompetitor"
        Me.gbCompetitor.Size = New System.Drawing.Size(704, 560)
        Me.gbCompetitor.TabIndex = 194
        Me.gbCompetitor.TabStop = False
        Me.gbCompetitor.Text = "Competitor"
        '
        'M
        '
        Me.M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.M.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.M.Checked = True
        Me.M.CheckState = System.Windows.Forms.CheckState.Checked
        Me.M.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.M.Location = New System.Drawing.Point(579, 6)
        Me.M.Name = "M"
        Me.M.Size = New System.Drawing.Size(16, 32)
        Me.M.TabIndex = 225
        Me.M.Text = "M"
        Me.M.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.M.UseVisualStyleBackColor = False
        '
        'S
        '
        Me.S.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.S.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.S.Checked = True
        Me.S.CheckState = System.Windows.Forms.CheckState.Checked
        Me.S.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S.Location = New System.Drawing.Point(559, 6)
        Me.S.Name = "S"
        Me.S.Size = New System.Drawing.Size(16, 32)
        Me.S.TabIndex = 224
        Me.S.Text = "S"
        Me.S.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.S.UseVisualStyleBackColor = False
        '
        'Sa
        '
        Me.Sa.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Sa.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Sa.Checked = True
        Me.Sa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Sa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sa.Location = New System.Drawing.Point(679, 6)
        Me.Sa.Name = "Sa"
        Me.Sa.Size = New System.Drawing.Size(16, 32)
        Me.Sa.TabIndex = 230
        Me.Sa.Text = "S"
        Me.Sa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Sa.UseVisualStyleBackColor = False
        '
        'T
        '
        Me.T.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.T.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.T.Checked = True
        Me.T.CheckState = System.Windows.Forms.CheckState.Checked
        Me.T.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T.Location = New System.Drawing.Point(599, 6)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(16, 32)
        Me.T.TabIndex = 226
        Me.T.Text = "T"
        Me.T.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T.UseVisualStyleBackColor = False
        '
        'W
        '
        Me.W.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.W.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.W.Checked = True
        Me.W.CheckState = System.Windows.Forms.CheckState.Checked
        Me.W.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.W.Location = New System.Drawing.Point(619, 6)
        Me.W.Name = "W"
        Me.W.Size = New System.Drawing.Size(16, 32)
        Me.W.TabIndex = 227
        Me.W.Text = "W"
        Me.W.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.W.UseVisualStyleBackColor = False
        '
        'Th
        '
        Me.Th.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Th.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Th.Checked = True
        Me.Th.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Th.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Th.Location = New System.Drawing.Point(639, 6)
        Me.Th.Name = "Th"
        Me.Th.Size = New System.Drawing.Size(16, 32)
        Me.Th.TabIndex = 228
        Me.Th.Text = "T"
        Me.Th.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Th.UseVisualStyleBackColor = False
        '
        'F
        '
        Me.F.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.F.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F.Checked = True
        Me.F.CheckState = System.Windows.Forms.CheckState.Checked
        Me.F.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F.Location = New System.Drawing.Point(659, 6)
        Me.F.Name = "F"
        Me.F.Size = New System.Drawing.Size(16, 32)
        Me.F.TabIndex = 229
        Me.F.Text = "F"
        Me.F.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.F.UseVisualStyleBackColor = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(236, 268)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 222
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'crvCompetitor
        '
        Me.crvCompetitor.ActiveViewIndex = -1
        Me.crvCompetitor.AutoScroll = True
        Me.crvCompetitor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvCompetitor.CachedPageNumberPerDoc = 10
        Me.crvCompetitor.Cursor = System.Windows.Forms.Cursors.Default
        Me.crvCompetitor.DisplayBackgroundEdge = False
        Me.crvCompetitor.EnableDrillDown = False
        Me.crvCompetitor.Location = New System.Drawing.Point(8, 40)
        Me.crvCompetitor.Name = "crvCompetitor"
        Me.crvCompetitor.ShowCloseButton = False
        Me.crvCompetitor.ShowCopyButton = False
        Me.crvCompetitor.ShowGroupTreeButton = False
        Me.crvCompetitor.ShowLogo = False
        Me.crvCompetitor.ShowParameterPanelButton = False
        Me.crvCompetitor.ShowRefreshButton = False
        Me.crvCompetitor.Size = New System.Drawing.Size(688, 520)
        Me.crvCompetitor.TabIndex = 10
        Me.crvCompetitor.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'cboRates
        '
        Me.cboRates.Items.AddRange(New Object() {"Actual", "Variance"})
        Me.cboRates.Location = New System.Drawing.Point(368, 16)
        Me.cboRates.Name = "cboRates"
        Me.cboRates.Size = New System.Drawing.Size(96, 22)
        Me.cboRates.TabIndex = 188
        '
        'cboReportDate
        '
        Me.cboReportDate.Location = New System.Drawing.Point(168, 16)
        Me.cboReportDate.Name = "cboReportDate"
        Me.cboReportDate.Size = New System.Drawing.Size(136, 22)
        Me.cboReportDate.TabIndex = 187
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(310, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 24)
        Me.Label9.TabIndex = 186
        Me.Label9.Text = "Rates"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(158, 24)
        Me.Label8.TabIndex = 185
        Me.Label8.Text = "Report Date"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbProjectedOccupancy
        '
        Me.gbProjectedOccupancy.Controls.Add(Me.Label6)
        Me.gbProjectedOccupancy.Controls.Add(Me.cboProjOccRptType)
        Me.gbProjectedOccupancy.Controls.Add(Me.crvProjectedOccupancy)
        Me.gbProjectedOccupancy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbProjectedOccupancy.Location = New System.Drawing.Point(208, 48)
        Me.gbProjectedOccupancy.Name = "gbProjectedOccupancy"
        Me.gbProjectedOccupancy.Size = New System.Drawing.Size(704, 560)
        Me.gbProjectedOccupancy.TabIndex = 195
        Me.gbProjectedOccupancy.TabStop = False
        Me.gbProjectedOccupancy.Text = "Estimated Occupancy"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(120, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(135, 24)
        Me.Label6.TabIndex = 225
        Me.Label6.Text = "Show Report"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboProjOccRptType
        '
        Me.cboProjOccRptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjOccRptType.Items.AddRange(New Object() {"Occ %", "# of Rooms"})
        Me.cboProjOccRptType.Location = New System.Drawing.Point(261, 20)
        Me.cboProjOccRptType.Name = "cboProjOccRptType"
        Me.cboProjOccRptType.Size = New System.Drawing.Size(112, 22)
        Me.cboProjOccRptType.TabIndex = 191
        '
        'crvProjectedOccupancy
        '
        Me.crvProjectedOccupancy.ActiveViewIndex = -1
        Me.crvProjectedOccupancy.AutoScroll = True
        Me.crvProjectedOccupancy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvProjectedOccupancy.CachedPageNumberPerDoc = 10
        Me.crvProjectedOccupancy.Cursor = System.Windows.Forms.Cursors.Default
        Me.crvProjectedOccupancy.DisplayBackgroundEdge = False
        Me.crvProjectedOccupancy.EnableDrillDown = False
        Me.crvProjectedOccupancy.Location = New System.Drawing.Point(8, 16)
        Me.crvProjectedOccupancy.Name = "crvProjectedOccupancy"
        Me.crvProjectedOccupancy.ShowCloseButton = False
        Me.crvProjectedOccupancy.ShowCopyButton = False
        Me.crvProjectedOccupancy.ShowGotoPageButton = False
        Me.crvProjectedOccupancy.ShowGroupTreeButton = False
        Me.crvProjectedOccupancy.ShowLogo = False
        Me.crvProjectedOccupancy.ShowPageNavigateButtons = False
        Me.crvProjectedOccupancy.ShowParameterPanelButton = False
        Me.crvProjectedOccupancy.ShowRefreshButton = False
        Me.crvProjectedOccupancy.ShowTextSearchButton = False
        Me.crvProjectedOccupancy.Size = New System.Drawing.Size(688, 536)
        Me.crvProjectedOccupancy.TabIndex = 10
        Me.crvProjectedOccupancy.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'CtrlMonthCalendar3
        '
        Me.CtrlMonthCalendar3.BorderDates = CType(resources.GetObject("CtrlMonthCalendar3.BorderDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlMonthCalendar3.GrayDates = CType(resources.GetObject("CtrlMonthCalendar3.GrayDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.GreenDates = CType(resources.GetObject("CtrlMonthCalendar3.GreenDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.GreenYellowDates = CType(resources.GetObject("CtrlMonthCalendar3.GreenYellowDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.LightGrayDates = CType(resources.GetObject("CtrlMonthCalendar3.LightGrayDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.Location = New System.Drawing.Point(8, 472)
        Me.CtrlMonthCalendar3.MaxSelectionCount = 120
        Me.CtrlMonthCalendar3.MonHeight = 0
        Me.CtrlMonthCalendar3.Name = "CtrlMonthCalendar3"
        Me.CtrlMonthCalendar3.RedDates = CType(resources.GetObject("CtrlMonthCalendar3.RedDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.RedYellowDates = CType(resources.GetObject("CtrlMonthCalendar3.RedYellowDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.ShowToday = False
        Me.CtrlMonthCalendar3.ShowTodayCircle = False
        Me.CtrlMonthCalendar3.TabIndex = 198
        Me.CtrlMonthCalendar3.WhiteDates = CType(resources.GetObject("CtrlMonthCalendar3.WhiteDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar3.YellowDates = CType(resources.GetObject("CtrlMonthCalendar3.YellowDates"), Microsoft.VisualBasic.Collection)
        '
        'CtrlMonthCalendar2
        '
        Me.CtrlMonthCalendar2.BorderDates = CType(resources.GetObject("CtrlMonthCalendar2.BorderDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlMonthCalendar2.GrayDates = CType(resources.GetObject("CtrlMonthCalendar2.GrayDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.GreenDates = CType(resources.GetObject("CtrlMonthCalendar2.GreenDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.GreenYellowDates = CType(resources.GetObject("CtrlMonthCalendar2.GreenYellowDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.LightGrayDates = CType(resources.GetObject("CtrlMonthCalendar2.LightGrayDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.Location = New System.Drawing.Point(8, 336)
        Me.CtrlMonthCalendar2.MaxSelectionCount = 120
        Me.CtrlMonthCalendar2.MonHeight = 0
        Me.CtrlMonthCalendar2.Name = "CtrlMonthCalendar2"
        Me.CtrlMonthCalendar2.RedDates = CType(resources.GetObject("CtrlMonthCalendar2.RedDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.RedYellowDates = CType(resources.GetObject("CtrlMonthCalendar2.RedYellowDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.ShowToday = False
        Me.CtrlMonthCalendar2.ShowTodayCircle = False
        Me.CtrlMonthCalendar2.TabIndex = 197
        Me.CtrlMonthCalendar2.WhiteDates = CType(resources.GetObject("CtrlMonthCalendar2.WhiteDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar2.YellowDates = CType(resources.GetObject("CtrlMonthCalendar2.YellowDates"), Microsoft.VisualBasic.Collection)
        '
        'CtrlMonthCalendar1
        '
        Me.CtrlMonthCalendar1.BorderDates = CType(resources.GetObject("CtrlMonthCalendar1.BorderDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlMonthCalendar1.GrayDates = CType(resources.GetObject("CtrlMonthCalendar1.GrayDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.GreenDates = CType(resources.GetObject("CtrlMonthCalendar1.GreenDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.GreenYellowDates = CType(resources.GetObject("CtrlMonthCalendar1.GreenYellowDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.LightGrayDates = CType(resources.GetObject("CtrlMonthCalendar1.LightGrayDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.Location = New System.Drawing.Point(8, 192)
        Me.CtrlMonthCalendar1.MaxSelectionCount = 120
        Me.CtrlMonthCalendar1.MonHeight = 0
        Me.CtrlMonthCalendar1.Name = "CtrlMonthCalendar1"
        Me.CtrlMonthCalendar1.RedDates = CType(resources.GetObject("CtrlMonthCalendar1.RedDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.RedYellowDates = CType(resources.GetObject("CtrlMonthCalendar1.RedYellowDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.ShowToday = False
        Me.CtrlMonthCalendar1.ShowTodayCircle = False
        Me.CtrlMonthCalendar1.TabIndex = 196
        Me.CtrlMonthCalendar1.WhiteDates = CType(resources.GetObject("CtrlMonthCalendar1.WhiteDates"), Microsoft.VisualBasic.Collection)
        Me.CtrlMonthCalendar1.YellowDates = CType(resources.GetObject("CtrlMonthCalendar1.YellowDates"), Microsoft.VisualBasic.Collection)
        '
        'MonthCal
        '
        Me.MonthCal.BorderDates = CType(resources.GetObject("MonthCal.BorderDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonthCal.GrayDates = CType(resources.GetObject("MonthCal.GrayDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.GreenDates = CType(resources.GetObject("MonthCal.GreenDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.GreenYellowDates = CType(resources.GetObject("MonthCal.GreenYellowDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.LightGrayDates = CType(resources.GetObject("MonthCal.LightGrayDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.Location = New System.Drawing.Point(8, 48)
        Me.MonthCal.MaxSelectionCount = 120
        Me.MonthCal.MonHeight = 0
        Me.MonthCal.Name = "MonthCal"
        Me.MonthCal.RedDates = CType(resources.GetObject("MonthCal.RedDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.RedYellowDates = CType(resources.GetObject("MonthCal.RedYellowDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.ShowToday = False
        Me.MonthCal.ShowTodayCircle = False
        Me.MonthCal.TabIndex = 199
        Me.MonthCal.WhiteDates = CType(resources.GetObject("MonthCal.WhiteDates"), Microsoft.VisualBasic.Collection)
        Me.MonthCal.YellowDates = CType(resources.GetObject("MonthCal.YellowDates"), Microsoft.VisualBasic.Collection)
        '
        'frmRevDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.gbDetails)
        Me.Controls.Add(Me.gbCurrentOccupancy)
        Me.Controls.Add(Me.gbCompetitor)
        Me.Controls.Add(Me.CtrlMonthCalendar3)
        Me.Controls.Add(Me.CtrlMonthCalendar2)
        Me.Controls.Add(Me.CtrlMonthCalendar1)
        Me.Controls.Add(Me.MonthCal)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.gbProjectedOccupancy)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevDetail"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Details"
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        CType(Me.pbRefresh_C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGLTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGLFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDetails.ResumeLayout(False)
        CType(Me.grdRevDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProcess_C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCurrentOccupancy.ResumeLayout(False)
        Me.gbCompetitor.ResumeLayout(False)
        Me.gbProjectedOccupancy.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
