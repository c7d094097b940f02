Partial Public Class frmRevSetupDefinition
    Inherits Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevSetupDefinition))
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.gbSetup = New System.Windows.Forms.GroupBox()
        Me.gbGeneralSettings = New System.Windows.Forms.GroupBox()
        Me.btnOptimize = New System.Windows.Forms.Button()
        Me.cboApplyEqualizer = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboNumWeeksTrending = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboForecastTrendAdj = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtForecast = New System.Windows.Forms.TextBox()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtRatelevel1 = New System.Windows.Forms.TextBox()
        Me.txtRatelevel2 = New System.Windows.Forms.TextBox()
        Me.txtRatelevel3 = New System.Windows.Forms.TextBox()
        Me.txtRatelevel4 = New System.Windows.Forms.TextBox()
        Me.txtRatelevel5 = New System.Windows.Forms.TextBox()
        Me.cboHistorical = New System.Windows.Forms.ComboBox()
        Me.gbRateLevelTiering = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdRateLevelTiering = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.gbCompetitors = New System.Windows.Forms.GroupBox()
        Me.lstCompetitor = New System.Windows.Forms.ListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRateFrom = New System.Windows.Forms.TextBox()
        Me.lblRateTo = New System.Windows.Forms.Label()
        Me.lblRateFrom = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grdCompetitors = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.txtRateTo = New System.Windows.Forms.TextBox()
        Me.MyComboHotels = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.gbPacingThresholdAlerts = New System.Windows.Forms.GroupBox()
        Me.grdPacingThresholdAlerts = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.gbHighOccAlerts = New System.Windows.Forms.GroupBox()
        Me.grdHighOccAlerts = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.gbRevcasterSettings = New System.Windows.Forms.GroupBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.grpOCCLevels = New System.Windows.Forms.GroupBox()
        Me.txtOccLevelHi = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtOccLevelMed = New System.Windows.Forms.TextBox()
        Me.lblMedium = New System.Windows.Forms.Label()
        Me.lblDebug = New System.Windows.Forms.Label()
        Me.txtCompSet = New System.Windows.Forms.TextBox()
        Me.CboRateType = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboChannel = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbSetup.SuspendLayout()
        Me.gbGeneralSettings.SuspendLayout()
        Me.gbRateLevelTiering.SuspendLayout()
        CType(Me.grdRateLevelTiering, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCompetitors.SuspendLayout()
        CType(Me.grdCompetitors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MyComboHotels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPacingThresholdAlerts.SuspendLayout()
        CType(Me.grdPacingThresholdAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbHighOccAlerts.SuspendLayout()
        CType(Me.grdHighOccAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbRevcasterSettings.SuspendLayout()
        Me.grpOCCLevels.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSetup
        '
        Me.gbSetup.Controls.Add(Me.gbGeneralSettings)
        Me.gbSetup.Controls.Add(Me.gbRateLevelTiering)
        Me.gbSetup.Controls.Add(Me.gbCompetitors)
        Me.gbSetup.Controls.Add(Me.gbPacingThresholdAlerts)
        Me.gbSetup.Controls.Add(Me.gbHighOccAlerts)
        Me.gbSetup.Controls.Add(Me.gbRevcasterSettings)
        Me.gbSetup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbSetup.Location = New System.Drawing.Point(8, 8)
        Me.gbSetup.Name = "gbSetup"
        Me.gbSetup.Size = New System.Drawing.Size(904, 608)
        Me.gbSetup.TabIndex = 0
        Me.gbSetup.TabStop = False
        Me.gbSetup.Text = "Setup"
        '
        'gbGeneralSettings
        '
        Me.gbGeneralSettings.Controls.Add(Me.btnOptimize)
        Me.gbGeneralSettings.Controls.Add(Me.cboApplyEqualizer)
        Me.gbGeneralSettings.Controls.Add(Me.Label17)
        Me.gbGeneralSettings.Controls.Add(Me.cboNumWeeksTrending)
        Me.gbGeneralSettings.Controls.Add(Me.Label16)
        Me.gbGeneralSettings.Controls.Add(Me.cboForecastTrendAdj)
        Me.gbGeneralSettings.Controls.Add(Me.Label14)
        Me.gbGeneralSettings.Controls.Add(Me.Label11)
        Me.gbGeneralSettings.Controls.Add(Me.txtForecast)
        Me.gbGeneralSettings.Controls.Add(Me.cboRoomType)
        Me.gbGeneralSettings.Controls.Add(Me.Label4)
        Me.gbGeneralSettings.Controls.Add(Me.Label3)
        Me.gbGeneralSettings.Controls.Add(Me.Label5)
        Me.gbGeneralSettings.Controls.Add(Me.txtRatelevel1)
        Me.gbGeneralSettings.Controls.Add(Me.txtRatelevel2)
        Me.gbGeneralSettings.Controls.Add(Me.txtRatelevel3)
        Me.gbGeneralSettings.Controls.Add(Me.txtRatelevel4)
        Me.gbGeneralSettings.Controls.Add(Me.txtRatelevel5)
        Me.gbGeneralSettings.Controls.Add(Me.cboHistorical)
        Me.gbGeneralSettings.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbGeneralSettings.Location = New System.Drawing.Point(8, 496)
        Me.gbGeneralSettings.Name = "gbGeneralSettings"
        Me.gbGeneralSettings.Size = New System.Drawing.Size(536, 113)
        Me.gbGeneralSettings.TabIndex = 18
        Me.gbGeneralSettings.TabStop = False
        Me.gbGeneralSettings.Text = "General Settings"
        '
        'btnOptimize
        '
        Me.btnOptimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptimize.Location = New System.Drawing.Point(366, 62)
        Me.btnOptimize.Name = "btnOptimize"
        Me.btnOptimize.Size = New System.Drawing.Size(88, 24)
        Me.btnOptimize.TabIndex = 144
        Me.btnOptimize.Text = "Compare"
        '
        'cboApplyEqualizer
        '
        Me.cboApplyEqualizer.Items.AddRange(New Object() {"NO", "YES"})
        Me.cboApplyEqualizer.Location = New System.Drawing.Point(432, 88)
        Me.cboApplyEqualizer.Name = "cboApplyEqualizer"
        Me.cboApplyEqualizer.Size = New System.Drawing.Size(100, 22)
        Me.cboApplyEqualizer.TabIndex = 37
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(332, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 22)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Apply Equalizer"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboNumWeeksTrending
        '
        Me.cboNumWeeksTrending.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cboNumWeeksTrending.Location = New System.Drawing.Point(184, 88)
        Me.cboNumWeeksTrending.Name = "cboNumWeeksTrending"
        Me.cboNumWeeksTrending.Size = New System.Drawing.Size(56, 22)
        Me.cboNumWeeksTrending.TabIndex = 35
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 88)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(168, 22)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "# of Weeks for Trending"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboForecastTrendAdj
        '
        Me.cboForecastTrendAdj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForecastTrendAdj.Items.AddRange(New Object() {"#1 None", "#2 Historical YR/YR", "#3 Pickup YR/YR"})
        Me.cboForecastTrendAdj.Location = New System.Drawing.Point(184, 64)
        Me.cboForecastTrendAdj.Name = "cboForecastTrendAdj"
        Me.cboForecastTrendAdj.Size = New System.Drawing.Size(176, 22)
        Me.cboForecastTrendAdj.TabIndex = 31
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(11, 63)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(168, 22)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Forecast Trend Adjustment"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(302, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 23)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Historical or Budget"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtForecast
        '
        Me.txtForecast.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForecast.Location = New System.Drawing.Point(432, 16)
        Me.txtForecast.MaxLength = 3
        Me.txtForecast.Name = "txtForecast"
        Me.txtForecast.Size = New System.Drawing.Size(64, 22)
        Me.txtForecast.TabIndex = 26
        Me.txtForecast.Text = "14"
        '
        'cboRoomType
        '
        Me.cboRoomType.Location = New System.Drawing.Point(203, 40)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(93, 22)
        Me.cboRoomType.TabIndex = 27
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(189, 24)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Room Type for Rate Displays"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 24)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Rate Levels to Ignore Alerts"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(302, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 24)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "# of Days to Forecast"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRatelevel1
        '
        Me.txtRatelevel1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatelevel1.Location = New System.Drawing.Point(184, 16)
        Me.txtRatelevel1.MaxLength = 1
        Me.txtRatelevel1.Name = "txtRatelevel1"
        Me.txtRatelevel1.Size = New System.Drawing.Size(16, 22)
        Me.txtRatelevel1.TabIndex = 20
        '
        'txtRatelevel2
        '
        Me.txtRatelevel2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatelevel2.Location = New System.Drawing.Point(208, 16)
        Me.txtRatelevel2.MaxLength = 1
        Me.txtRatelevel2.Name = "txtRatelevel2"
        Me.txtRatelevel2.Size = New System.Drawing.Size(16, 22)
        Me.txtRatelevel2.TabIndex = 21
        '
        'txtRatelevel3
        '
        Me.txtRatelevel3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatelevel3.Location = New System.Drawing.Point(232, 16)
        Me.txtRatelevel3.MaxLength = 1
        Me.txtRatelevel3.Name = "txtRatelevel3"
        Me.txtRatelevel3.Size = New System.Drawing.Size(16, 22)
        Me.txtRatelevel3.TabIndex = 22
        '
        'txtRatelevel4
        '
        Me.txtRatelevel4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatelevel4.Location = New System.Drawing.Point(256, 16)
        Me.txtRatelevel4.MaxLength = 1
        Me.txtRatelevel4.Name = "txtRatelevel4"
        Me.txtRatelevel4.Size = New System.Drawing.Size(16, 22)
        Me.txtRatelevel4.TabIndex = 23
        '
        'txtRatelevel5
        '
        Me.txtRatelevel5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatelevel5.Location = New System.Drawing.Point(280, 16)
        Me.txtRatelevel5.MaxLength = 1
        Me.txtRatelevel5.Name = "txtRatelevel5"
        Me.txtRatelevel5.Size = New System.Drawing.Size(16, 22)
        Me.txtRatelevel5.TabIndex = 24
        '
        'cboHistorical
        '
        Me.cboHistorical.Items.AddRange(New Object() {"Historical", "Budget"})
        Me.cboHistorical.Location = New System.Drawing.Point(432, 40)
        Me.cboHistorical.Name = "cboHistorical"
        Me.cboHistorical.Size = New System.Drawing.Size(100, 22)
        Me.cboHistorical.TabIndex = 29
        '
        'gbRateLevelTiering
        '
        Me.gbRateLevelTiering.Controls.Add(Me.Label10)
        Me.gbRateLevelTiering.Controls.Add(Me.Label9)
        Me.gbRateLevelTiering.Controls.Add(Me.grdRateLevelTiering)
        Me.gbRateLevelTiering.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbRateLevelTiering.Location = New System.Drawing.Point(8, 352)
        Me.gbRateLevelTiering.Name = "gbRateLevelTiering"
        Me.gbRateLevelTiering.Size = New System.Drawing.Size(888, 140)
        Me.gbRateLevelTiering.TabIndex = 14
        Me.gbRateLevelTiering.TabStop = False
        Me.gbRateLevelTiering.Text = "Rate Level Alerts"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(200, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 28)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Competitor N/A"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label9.ForeColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(487, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(200, 28)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Rate Level to Close"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdRateLevelTiering
        '
        Me.grdRateLevelTiering.AllowAddNew = True
        Me.grdRateLevelTiering.AllowDelete = True
        Me.grdRateLevelTiering.BackColor = System.Drawing.Color.White
        Me.grdRateLevelTiering.EditDropDown = False
        Me.grdRateLevelTiering.ExtendRightColumn = True
        Me.grdRateLevelTiering.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRateLevelTiering.Images.Add(CType(resources.GetObject("grdRateLevelTiering.Images"), System.Drawing.Image))
        Me.grdRateLevelTiering.Location = New System.Drawing.Point(8, 16)
        Me.grdRateLevelTiering.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdRateLevelTiering.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdRateLevelTiering.Name = "grdRateLevelTiering"
        Me.grdRateLevelTiering.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRateLevelTiering.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRateLevelTiering.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRateLevelTiering.PrintInfo.PageSettings = CType(resources.GetObject("grdRateLevelTiering.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRateLevelTiering.PropBag = resources.GetString("grdRateLevelTiering.PropBag")
        Me.grdRateLevelTiering.Size = New System.Drawing.Size(872, 120)
        Me.grdRateLevelTiering.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdRateLevelTiering.TabIndex = 15
        Me.grdRateLevelTiering.TabStop = False
        Me.grdRateLevelTiering.Text = "C1TrueDBGrid1"
        '
        'gbCompetitors
        '
        Me.gbCompetitors.Controls.Add(Me.lstCompetitor)
        Me.gbCompetitors.Controls.Add(Me.Label13)
        Me.gbCompetitors.Controls.Add(Me.txtRateFrom)
        Me.gbCompetitors.Controls.Add(Me.lblRateTo)
        Me.gbCompetitors.Controls.Add(Me.lblRateFrom)
        Me.gbCompetitors.Controls.Add(Me.Label1)
        Me.gbCompetitors.Controls.Add(Me.cboReport)
        Me.gbCompetitors.Controls.Add(Me.Label2)
        Me.gbCompetitors.Controls.Add(Me.grdCompetitors)
        Me.gbCompetitors.Controls.Add(Me.txtRateTo)
        Me.gbCompetitors.Controls.Add(Me.MyComboHotels)
        Me.gbCompetitors.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbCompetitors.Location = New System.Drawing.Point(8, 168)
        Me.gbCompetitors.Name = "gbCompetitors"
        Me.gbCompetitors.Size = New System.Drawing.Size(888, 184)
        Me.gbCompetitors.TabIndex = 5
        Me.gbCompetitors.TabStop = False
        Me.gbCompetitors.Text = "Competitors"
        '
        'lstCompetitor
        '
        Me.lstCompetitor.ItemHeight = 14
        Me.lstCompetitor.Location = New System.Drawing.Point(632, 64)
        Me.lstCompetitor.Name = "lstCompetitor"
        Me.lstCompetitor.Size = New System.Drawing.Size(248, 116)
        Me.lstCompetitor.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(632, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(248, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Competitor IDs"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRateFrom
        '
        Me.txtRateFrom.Location = New System.Drawing.Point(610, 16)
        Me.txtRateFrom.Name = "txtRateFrom"
        Me.txtRateFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateFrom.Size = New System.Drawing.Size(100, 22)
        Me.txtRateFrom.TabIndex = 10
        Me.txtRateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRateTo
        '
        Me.lblRateTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateTo.Location = New System.Drawing.Point(716, 19)
        Me.lblRateTo.Name = "lblRateTo"
        Me.lblRateTo.Size = New System.Drawing.Size(58, 16)
        Me.lblRateTo.TabIndex = 11
        Me.lblRateTo.Text = "To"
        Me.lblRateTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRateFrom
        '
        Me.lblRateFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateFrom.Location = New System.Drawing.Point(527, 19)
        Me.lblRateFrom.Name = "lblRateFrom"
        Me.lblRateFrom.Size = New System.Drawing.Size(66, 16)
        Me.lblRateFrom.TabIndex = 9
        Me.lblRateFrom.Text = "From"
        Me.lblRateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(305, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(249, 24)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "All Competitor Comp Rate"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'cboReport
        '
        Me.cboReport.Items.AddRange(New Object() {"All Competitor", "Specific Competitor"})
        Me.cboReport.Location = New System.Drawing.Point(159, 16)
        Me.cboReport.Name = "cboReport"
        Me.cboReport.Size = New System.Drawing.Size(137, 22)
        Me.cboReport.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Rate Comparison"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdCompetitors
        '
        Me.grdCompetitors.AllowAddNew = True
        Me.grdCompetitors.AllowDelete = True
        Me.grdCompetitors.BackColor = System.Drawing.Color.White
        Me.grdCompetitors.EditDropDown = False
        Me.grdCompetitors.ExtendRightColumn = True
        Me.grdCompetitors.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCompetitors.Images.Add(CType(resources.GetObject("grdCompetitors.Images"), System.Drawing.Image))
        Me.grdCompetitors.Location = New System.Drawing.Point(8, 48)
        Me.grdCompetitors.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdCompetitors.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCompetitors.Name = "grdCompetitors"
        Me.grdCompetitors.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCompetitors.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCompetitors.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCompetitors.PrintInfo.PageSettings = CType(resources.GetObject("grdCompetitors.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCompetitors.PropBag = resources.GetString("grdCompetitors.PropBag")
        Me.grdCompetitors.Size = New System.Drawing.Size(616, 128)
        Me.grdCompetitors.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdCompetitors.TabIndex = 13
        Me.grdCompetitors.TabStop = False
        Me.grdCompetitors.Text = "C1TrueDBGrid1"
        '
        'txtRateTo
        '
        Me.txtRateTo.Location = New System.Drawing.Point(780, 16)
        Me.txtRateTo.Name = "txtRateTo"
        Me.txtRateTo.Size = New System.Drawing.Size(100, 22)
        Me.txtRateTo.TabIndex = 12
        Me.txtRateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MyComboHotels
        '
        Me.MyComboHotels.AllowColMove = True
        Me.MyComboHotels.AllowColSelect = True
        Me.MyComboHotels.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.IndividualRows
        Me.MyComboHotels.AlternatingRows = False
        Me.MyComboHotels.CaptionHeight = 17
        Me.MyComboHotels.CaptionStyle = Style5
        Me.MyComboHotels.ColumnCaptionHeight = 17
        Me.MyComboHotels.ColumnFooterHeight = 17
        Me.MyComboHotels.EvenRowStyle = Style6
        Me.MyComboHotels.FetchRowStyles = False
        Me.MyComboHotels.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyComboHotels.FooterStyle = Style7
        Me.MyComboHotels.HeadingStyle = Style8
        Me.MyComboHotels.HighLightRowStyle = Style1
        Me.MyComboHotels.Images.Add(CType(resources.GetObject("MyComboHotels.Images"), System.Drawing.Image))
        Me.MyComboHotels.Location = New System.Drawing.Point(376, 8)
        Me.MyComboHotels.Name = "MyComboHotels"
        Me.MyComboHotels.OddRowStyle = Style2
        Me.MyComboHotels.PropBag = resources.GetString("MyComboHotels.PropBag")
        Me.MyComboHotels.RecordSelectorStyle = Style3
        Me.MyComboHotels.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.MyComboHotels.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.MyComboHotels.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.MyComboHotels.ScrollTips = False
        Me.MyComboHotels.Size = New System.Drawing.Size(145, 129)
        Me.MyComboHotels.Style = Style4
        Me.MyComboHotels.TabIndex = 9
        Me.MyComboHotels.Visible = False
        '
        'gbPacingThresholdAlerts
        '
        Me.gbPacingThresholdAlerts.Controls.Add(Me.grdPacingThresholdAlerts)
        Me.gbPacingThresholdAlerts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbPacingThresholdAlerts.Location = New System.Drawing.Point(456, 16)
        Me.gbPacingThresholdAlerts.Name = "gbPacingThresholdAlerts"
        Me.gbPacingThresholdAlerts.Size = New System.Drawing.Size(440, 152)
        Me.gbPacingThresholdAlerts.TabIndex = 3
        Me.gbPacingThresholdAlerts.TabStop = False
        Me.gbPacingThresholdAlerts.Text = "Pacing Threshold Alerts"
        '
        'grdPacingThresholdAlerts
        '
        Me.grdPacingThresholdAlerts.AllowAddNew = True
        Me.grdPacingThresholdAlerts.AllowDelete = True
        Me.grdPacingThresholdAlerts.BackColor = System.Drawing.Color.White
        Me.grdPacingThresholdAlerts.EditDropDown = False
        Me.grdPacingThresholdAlerts.ExtendRightColumn = True
        Me.grdPacingThresholdAlerts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPacingThresholdAlerts.Images.Add(CType(resources.GetObject("grdPacingThresholdAlerts.Images"), System.Drawing.Image))
        Me.grdPacingThresholdAlerts.Location = New System.Drawing.Point(8, 16)
        Me.grdPacingThresholdAlerts.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdPacingThresholdAlerts.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdPacingThresholdAlerts.Name = "grdPacingThresholdAlerts"
        Me.grdPacingThresholdAlerts.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPacingThresholdAlerts.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPacingThresholdAlerts.PreviewInfo.ZoomFactor = 75.0R
        Me.grdPacingThresholdAlerts.PrintInfo.PageSettings = CType(resources.GetObject("grdPacingThresholdAlerts.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPacingThresholdAlerts.PropBag = resources.GetString("grdPacingThresholdAlerts.PropBag")
        Me.grdPacingThresholdAlerts.Size = New System.Drawing.Size(424, 128)
        Me.grdPacingThresholdAlerts.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdPacingThresholdAlerts.TabIndex = 4
        Me.grdPacingThresholdAlerts.TabStop = False
        Me.grdPacingThresholdAlerts.Text = "C1TrueDBGrid1"
        '
        'gbHighOccAlerts
        '
        Me.gbHighOccAlerts.Controls.Add(Me.grdHighOccAlerts)
        Me.gbHighOccAlerts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbHighOccAlerts.Location = New System.Drawing.Point(8, 16)
        Me.gbHighOccAlerts.Name = "gbHighOccAlerts"
        Me.gbHighOccAlerts.Size = New System.Drawing.Size(440, 152)
        Me.gbHighOccAlerts.TabIndex = 1
        Me.gbHighOccAlerts.TabStop = False
        Me.gbHighOccAlerts.Text = "High Occupancy Alerts"
        '
        'grdHighOccAlerts
        '
        Me.grdHighOccAlerts.AllowAddNew = True
        Me.grdHighOccAlerts.AllowDelete = True
        Me.grdHighOccAlerts.BackColor = System.Drawing.Color.White
        Me.grdHighOccAlerts.EditDropDown = False
        Me.grdHighOccAlerts.ExtendRightColumn = True
        Me.grdHighOccAlerts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHighOccAlerts.Images.Add(CType(resources.GetObject("grdHighOccAlerts.Images"), System.Drawing.Image))
        Me.grdHighOccAlerts.Location = New System.Drawing.Point(8, 16)
        Me.grdHighOccAlerts.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdHighOccAlerts.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdHighOccAlerts.Name = "grdHighOccAlerts"
        Me.grdHighOccAlerts.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdHighOccAlerts.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdHighOccAlerts.PreviewInfo.ZoomFactor = 75.0R
        Me.grdHighOccAlerts.PrintInfo.PageSettings = CType(resources.GetObject("grdHighOccAlerts.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdHighOccAlerts.PropBag = resources.GetString("grdHighOccAlerts.PropBag")
        Me.grdHighOccAlerts.Size = New System.Drawing.Size(424, 128)
        Me.grdHighOccAlerts.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdHighOccAlerts.TabIndex = 2
        Me.grdHighOccAlerts.TabStop = False
        Me.grdHighOccAlerts.Text = "C1TrueDBGrid1"
        '
        'gbRevcasterSettings
        '
        Me.gbRevcasterSettings.Controls.Add(Me.btnUpdate)
        Me.gbRevcasterSettings.Controls.Add(Me.grpOCCLevels)
        Me.gbRevcasterSettings.Controls.Add(Me.lblDebug)
        Me.gbRevcasterSettings.Controls.Add(Me.txtCompSet)
        Me.gbRevcasterSettings.Controls.Add(Me.CboRateType)
        Me.gbRevcasterSettings.Controls.Add(Me.Label12)
        Me.gbRevcasterSettings.Controls.Add(Me.cboChannel)
        Me.gbRevcasterSettings.Controls.Add(Me.Label8)
        Me.gbRevcasterSettings.Controls.Add(Me.Label7)
        Me.gbRevcasterSettings.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbRevcasterSettings.Location = New System.Drawing.Point(552, 496)
        Me.gbRevcasterSettings.Name = "gbRevcasterSettings"
        Me.gbRevcasterSettings.Size = New System.Drawing.Size(344, 113)
        Me.gbRevcasterSettings.TabIndex = 30
        Me.gbRevcasterSettings.TabStop = False
        Me.gbRevcasterSettings.Text = "OTA Insight Settings"
        '
        'btnUpdate
        '
        Me.btnUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(22, 40)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(135, 22)
        Me.btnUpdate.TabIndex = 145
        Me.btnUpdate.Text = "Update Info"
        Me.btnUpdate.Visible = False
        '
        'grpOCCLevels
        '
        Me.grpOCCLevels.Controls.Add(Me.txtOccLevelHi)
        Me.grpOCCLevels.Controls.Add(Me.Label15)
        Me.grpOCCLevels.Controls.Add(Me.txtOccLevelMed)
        Me.grpOCCLevels.Controls.Add(Me.lblMedium)
        Me.grpOCCLevels.Location = New System.Drawing.Point(8, 62)
        Me.grpOCCLevels.Name = "grpOCCLevels"
        Me.grpOCCLevels.Size = New System.Drawing.Size(328, 44)
        Me.grpOCCLevels.TabIndex = 38
        Me.grpOCCLevels.TabStop = False
        Me.grpOCCLevels.Text = "Occupancy Levels"
        '
        'txtOccLevelHi
        '
        Me.txtOccLevelHi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOccLevelHi.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtOccLevelHi.Location = New System.Drawing.Point(136, 15)
        Me.txtOccLevelHi.MaxLength = 2
        Me.txtOccLevelHi.Name = "txtOccLevelHi"
        Me.txtOccLevelHi.Size = New System.Drawing.Size(22, 22)
        Me.txtOccLevelHi.TabIndex = 45
        Me.txtOccLevelHi.Text = "80"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(96, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 23)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "High"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOccLevelMed
        '
        Me.txtOccLevelMed.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOccLevelMed.Location = New System.Drawing.Point(64, 15)
        Me.txtOccLevelMed.MaxLength = 2
        Me.txtOccLevelMed.Name = "txtOccLevelMed"
        Me.txtOccLevelMed.Size = New System.Drawing.Size(22, 22)
        Me.txtOccLevelMed.TabIndex = 40
        Me.txtOccLevelMed.Text = "66"
        '
        'lblMedium
        '
        Me.lblMedium.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedium.Location = New System.Drawing.Point(8, 15)
        Me.lblMedium.Name = "lblMedium"
        Me.lblMedium.Size = New System.Drawing.Size(56, 23)
        Me.lblMedium.TabIndex = 32
        Me.lblMedium.Text = "Medium"
        Me.lblMedium.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDebug
        '
        Me.lblDebug.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebug.ForeColor = System.Drawing.Color.Red
        Me.lblDebug.Location = New System.Drawing.Point(17, 39)
        Me.lblDebug.Name = "lblDebug"
        Me.lblDebug.Size = New System.Drawing.Size(140, 23)
        Me.lblDebug.TabIndex = 37
        Me.lblDebug.Text = "Debug Info for RevCaster"
        Me.lblDebug.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDebug.Visible = False
        '
        'txtCompSet
        '
        Me.txtCompSet.Location = New System.Drawing.Point(91, 17)
        Me.txtCompSet.Name = "txtCompSet"
        Me.txtCompSet.Size = New System.Drawing.Size(66, 22)
        Me.txtCompSet.TabIndex = 32
        Me.txtCompSet.Text = "88888"
        Me.txtCompSet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CboRateType
        '
        Me.CboRateType.Items.AddRange(New Object() {"Unrestricted", "Qualified", "Non-Qualified"})
        Me.CboRateType.Location = New System.Drawing.Point(207, 39)
        Me.CboRateType.Name = "CboRateType"
        Me.CboRateType.Size = New System.Drawing.Size(64, 22)
        Me.CboRateType.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(163, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 23)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "BAR"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboChannel
        '
        Me.cboChannel.Items.AddRange(New Object() {"Any Channel", "branded", "expedia", "travelocity", "orbitz", "booking"})
        Me.cboChannel.Location = New System.Drawing.Point(207, 13)
        Me.cboChannel.Name = "cboChannel"
        Me.cboChannel.Size = New System.Drawing.Size(129, 22)
        Me.cboChannel.TabIndex = 36
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(163, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 23)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "OTA"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 23)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Subscription #"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmRevSetupDefinition
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 624)
        Me.Controls.Add(Me.gbSetup)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevSetupDefinition"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setup"
        Me.gbSetup.ResumeLayout(False)
        Me.gbGeneralSettings.ResumeLayout(False)
        Me.gbGeneralSettings.PerformLayout()
        Me.gbRateLevelTiering.ResumeLayout(False)
        CType(Me.grdRateLevelTiering, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCompetitors.ResumeLayout(False)
        Me.gbCompetitors.PerformLayout()
        CType(Me.grdCompetitors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyComboHotels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPacingThresholdAlerts.ResumeLayout(False)
        CType(Me.grdPacingThresholdAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbHighOccAlerts.ResumeLayout(False)
        CType(Me.grdHighOccAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbRevcasterSettings.ResumeLayout(False)
        Me.gbRevcasterSettings.PerformLayout()
        Me.grpOCCLevels.ResumeLayout(False)
        Me.grpOCCLevels.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
