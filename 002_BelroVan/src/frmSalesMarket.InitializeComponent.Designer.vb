Partial Class frmSalesMarket
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesMarket))
        Me.fraTop = New System.Windows.Forms.Panel()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.pbHelp = New System.Windows.Forms.PictureBox()
        Me.pbSetup = New System.Windows.Forms.PictureBox()
        Me.pbReports = New System.Windows.Forms.PictureBox()
        Me.pbImport = New System.Windows.Forms.PictureBox()
        Me.pbMarketing = New System.Windows.Forms.PictureBox()
        Me.pbGuest = New System.Windows.Forms.PictureBox()
        Me.pbCity = New System.Windows.Forms.PictureBox()
        Me.pbTravel = New System.Windows.Forms.PictureBox()
        Me.pbSource = New System.Windows.Forms.PictureBox()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.fraSAMMarket = New System.Windows.Forms.Panel()
        Me.pbMarketCity = New System.Windows.Forms.PictureBox()
        Me.pbMarketTravel = New System.Windows.Forms.PictureBox()
        Me.pbMarketSource = New System.Windows.Forms.PictureBox()
        Me.pbMarketGuest = New System.Windows.Forms.PictureBox()
        Me.fraSAMImport = New System.Windows.Forms.Panel()
        Me.pbExport = New System.Windows.Forms.PictureBox()
        Me.pbImports = New System.Windows.Forms.PictureBox()
        Me.fraSAMReports = New System.Windows.Forms.Panel()
        Me.pbReportsHistory = New System.Windows.Forms.PictureBox()
        Me.pbReportsForecast = New System.Windows.Forms.PictureBox()
        Me.pbReportsStatus = New System.Windows.Forms.PictureBox()
        Me.PanelSub = New System.Windows.Forms.Panel()
        Me.subClose = New System.Windows.Forms.Panel()
        Me.pbSubClose = New System.Windows.Forms.PictureBox()
        Me.SubReportsStatus = New System.Windows.Forms.Panel()
        Me.pbSOB = New System.Windows.Forms.PictureBox()
        Me.pbStatusMarketing = New System.Windows.Forms.PictureBox()
        Me.pbStatusHotel = New System.Windows.Forms.PictureBox()
        Me.subReportsHistory = New System.Windows.Forms.Panel()
        Me.pbYieldMGT = New System.Windows.Forms.PictureBox()
        Me.pbDiscountCode = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pbResOrigHis = New System.Windows.Forms.PictureBox()
        Me.pbRoomTypePop = New System.Windows.Forms.PictureBox()
        Me.pbHistoryReason = New System.Windows.Forms.PictureBox()
        Me.pbHistoryReferal = New System.Windows.Forms.PictureBox()
        Me.pbHistoryMarket = New System.Windows.Forms.PictureBox()
        Me.pbHistoryCity = New System.Windows.Forms.PictureBox()
        Me.pbHistoryTravel = New System.Windows.Forms.PictureBox()
        Me.pbHistorySource = New System.Windows.Forms.PictureBox()
        Me.pbHistoryGroups = New System.Windows.Forms.PictureBox()
        Me.subReportsForecast = New System.Windows.Forms.Panel()
        Me.pbYieldMgmtForecast = New System.Windows.Forms.PictureBox()
        Me.pbDemographicFor = New System.Windows.Forms.PictureBox()
        Me.pbForecastReason = New System.Windows.Forms.PictureBox()
        Me.pbForcastDiscountCodes = New System.Windows.Forms.PictureBox()
        Me.pbResOrigFor = New System.Windows.Forms.PictureBox()
        Me.pbMarketMixForecast = New System.Windows.Forms.PictureBox()
        Me.btnSupRepFCO = New System.Windows.Forms.PictureBox()
        Me.pbForecastGuest = New System.Windows.Forms.PictureBox()
        Me.pbForecastReferal = New System.Windows.Forms.PictureBox()
        Me.pbForecastCity = New System.Windows.Forms.PictureBox()
        Me.pbForecastMarket = New System.Windows.Forms.PictureBox()
        Me.pbForecastSource = New System.Windows.Forms.PictureBox()
        Me.pbForecastTravel = New System.Windows.Forms.PictureBox()
        Me.pbForecastGroups = New System.Windows.Forms.PictureBox()
        Me.subTravelAgent = New System.Windows.Forms.Panel()
        Me.pbTravelInfo = New System.Windows.Forms.PictureBox()
        Me.pbTravelListing = New System.Windows.Forms.PictureBox()
        Me.subSource = New System.Windows.Forms.Panel()
        Me.pbSourceInfo = New System.Windows.Forms.PictureBox()
        Me.pbSourceListing = New System.Windows.Forms.PictureBox()
        Me.subGuestProfiler = New System.Windows.Forms.Panel()
        Me.pbHistoryMerge = New System.Windows.Forms.PictureBox()
        Me.pbMailListSetUp = New System.Windows.Forms.PictureBox()
        Me.pbIncentiveRedemption = New System.Windows.Forms.PictureBox()
        Me.pbIncentiveAccruals = New System.Windows.Forms.PictureBox()
        Me.pbIncentiveStatement = New System.Windows.Forms.PictureBox()
        Me.pbIncentiveList = New System.Windows.Forms.PictureBox()
        Me.subCityLedger = New System.Windows.Forms.Panel()
        Me.pbCityLedgerInfo = New System.Windows.Forms.PictureBox()
        Me.pbCityLedgerListing = New System.Windows.Forms.PictureBox()
        Me.subInfo = New System.Windows.Forms.Panel()
        Me.pnlSAM = New System.Windows.Forms.Panel()
        Me.lblGuestRequestsPending = New System.Windows.Forms.Label()
        Me.pbOnCall = New System.Windows.Forms.PictureBox()
        Me.PbVMOnline = New System.Windows.Forms.PictureBox()
        Me.btnQL_B = New System.Windows.Forms.PictureBox()
        Me.pbInfo = New System.Windows.Forms.PictureBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblCS = New System.Windows.Forms.Label()
        Me.lblSysdate = New System.Windows.Forms.Label()
        Me.fraTop.SuspendLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMarketing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGuest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTravel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSAMMarket.SuspendLayout()
        CType(Me.pbMarketCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMarketTravel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMarketSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMarketGuest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSAMImport.SuspendLayout()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSAMReports.SuspendLayout()
        CType(Me.pbReportsHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReportsForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReportsStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSub.SuspendLayout()
        Me.subClose.SuspendLayout()
        CType(Me.pbSubClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubReportsStatus.SuspendLayout()
        CType(Me.pbSOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStatusMarketing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStatusHotel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.subReportsHistory.SuspendLayout()
        CType(Me.pbYieldMGT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDiscountCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbResOrigHis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoomTypePop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHistoryReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHistoryReferal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHistoryMarket, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHistoryCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHistoryTravel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHistorySource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHistoryGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.subReportsForecast.SuspendLayout()
        CType(Me.pbYieldMgmtForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDemographicFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForcastDiscountCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbResOrigFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMarketMixForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSupRepFCO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastGuest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastReferal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastMarket, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastTravel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecastGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.subTravelAgent.SuspendLayout()
        CType(Me.pbTravelInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTravelListing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.subSource.SuspendLayout()
        CType(Me.pbSourceInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSourceListing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.subGuestProfiler.SuspendLayout()
        CType(Me.pbHistoryMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMailListSetUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbIncentiveRedemption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbIncentiveAccruals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbIncentiveStatement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbIncentiveList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.subCityLedger.SuspendLayout()
        CType(Me.pbCityLedgerInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCityLedgerListing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSAM.SuspendLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraTop
        '
        Me.fraTop.BackColor = System.Drawing.Color.Transparent
        Me.fraTop.Controls.Add(Me.pbClose)
        Me.fraTop.Controls.Add(Me.pbHelp)
        Me.fraTop.Controls.Add(Me.pbSetup)
        Me.fraTop.Controls.Add(Me.pbReports)
        Me.fraTop.Controls.Add(Me.pbImport)
        Me.fraTop.Controls.Add(Me.pbMarketing)
        Me.fraTop.Controls.Add(Me.pbGuest)
        Me.fraTop.Controls.Add(Me.pbCity)
        Me.fraTop.Controls.Add(Me.pbTravel)
        Me.fraTop.Controls.Add(Me.pbSource)
        Me.fraTop.Location = New System.Drawing.Point(100, 18)
        Me.fraTop.Name = "fraTop"
        Me.fraTop.Size = New System.Drawing.Size(792, 65)
        Me.fraTop.TabIndex = 183
        '
        'pbClose
        '
        Me.pbClose.BackColor = System.Drawing.Color.Transparent
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(619, 10)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(85, 50)
        Me.pbClose.TabIndex = 78
        Me.pbClose.TabStop = False
        '
        'pbHelp
        '
        Me.pbHelp.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp.Image = CType(resources.GetObject("pbHelp.Image"), System.Drawing.Image)
        Me.pbHelp.Location = New System.Drawing.Point(706, 10)
        Me.pbHelp.Name = "pbHelp"
        Me.pbHelp.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp.TabIndex = 77
        Me.pbHelp.TabStop = False
        Me.pbHelp.Visible = False
        '
        'pbSetup
        '
        Me.pbSetup.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup.Image = CType(resources.GetObject("pbSetup.Image"), System.Drawing.Image)
        Me.pbSetup.Location = New System.Drawing.Point(532, 10)
        Me.pbSetup.Name = "pbSetup"
        Me.pbSetup.Size = New System.Drawing.Size(85, 50)
        Me.pbSetup.TabIndex = 76
        Me.pbSetup.TabStop = False
        '
        'pbReports
        '
        Me.pbReports.BackColor = System.Drawing.Color.Transparent
        Me.pbReports.Image = CType(resources.GetObject("pbReports.Image"), System.Drawing.Image)
        Me.pbReports.Location = New System.Drawing.Point(445, 10)
        Me.pbReports.Name = "pbReports"
        Me.pbReports.Size = New System.Drawing.Size(85, 50)
        Me.pbReports.TabIndex = 75
        Me.pbReports.TabStop = False
        '
        'pbImport
        '
        Me.pbImport.BackColor = System.Drawing.Color.Transparent
        Me.pbImport.Enabled = False
        Me.pbImport.Image = CType(resources.GetObject("pbImport.Image"), System.Drawing.Image)
        Me.pbImport.Location = New System.Drawing.Point(445, 10)
        Me.pbImport.Name = "pbImport"
        Me.pbImport.Size = New System.Drawing.Size(85, 50)
        Me.pbImport.TabIndex = 74
        Me.pbImport.TabStop = False
        Me.pbImport.Visible = False
        '
        'pbMarketing
        '
        Me.pbMarketing.BackColor = System.Drawing.Color.Transparent
        Me.pbMarketing.Image = CType(resources.GetObject("pbMarketing.Image"), System.Drawing.Image)
        Me.pbMarketing.Location = New System.Drawing.Point(358, 10)
        Me.pbMarketing.Name = "pbMarketing"
        Me.pbMarketing.Size = New System.Drawing.Size(85, 50)
        Me.pbMarketing.TabIndex = 73
        Me.pbMarketing.TabStop = False
        '
        'pbGuest
        '
        Me.pbGuest.BackColor = System.Drawing.Color.Transparent
        Me.pbGuest.Image = CType(resources.GetObject("pbGuest.Image"), System.Drawing.Image)
        Me.pbGuest.Location = New System.Drawing.Point(271, 10)
        Me.pbGuest.Name = "pbGuest"
        Me.pbGuest.Size = New System.Drawing.Size(85, 50)
        Me.pbGuest.TabIndex = 72
        Me.pbGuest.TabStop = False
        '
        'pbCity
        '
        Me.pbCity.BackColor = System.Drawing.Color.Transparent
        Me.pbCity.Image = CType(resources.GetObject("pbCity.Image"), System.Drawing.Image)
        Me.pbCity.Location = New System.Drawing.Point(184, 10)
        Me.pbCity.Name = "pbCity"
        Me.pbCity.Size = New System.Drawing.Size(85, 50)
        Me.pbCity.TabIndex = 71
        Me.pbCity.TabStop = False
        '
        'pbTravel
        '
        Me.pbTravel.BackColor = System.Drawing.Color.Transparent
        Me.pbTravel.Image = CType(resources.GetObject("pbTravel.Image"), System.Drawing.Image)
        Me.pbTravel.Location = New System.Drawing.Point(97, 10)
        Me.pbTravel.Name = "pbTravel"
        Me.pbTravel.Size = New System.Drawing.Size(85, 50)
        Me.pbTravel.TabIndex = 70
        Me.pbTravel.TabStop = False
        '
        'pbSource
        '
        Me.pbSource.BackColor = System.Drawing.Color.Transparent
        Me.pbSource.Image = CType(resources.GetObject("pbSource.Image"), System.Drawing.Image)
        Me.pbSource.Location = New System.Drawing.Point(10, 10)
        Me.pbSource.Name = "pbSource"
        Me.pbSource.Size = New System.Drawing.Size(85, 50)
        Me.pbSource.TabIndex = 69
        Me.pbSource.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(12, 9)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(82, 92)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 203
        Me.pbLogo.TabStop = False
        '
        'fraSAMMarket
        '
        Me.fraSAMMarket.Controls.Add(Me.pbMarketCity)
        Me.fraSAMMarket.Controls.Add(Me.pbMarketTravel)
        Me.fraSAMMarket.Controls.Add(Me.pbMarketSource)
        Me.fraSAMMarket.Controls.Add(Me.pbMarketGuest)
        Me.fraSAMMarket.Location = New System.Drawing.Point(101, 96)
        Me.fraSAMMarket.Name = "fraSAMMarket"
        Me.fraSAMMarket.Size = New System.Drawing.Size(922, 32)
        Me.fraSAMMarket.TabIndex = 184
        '
        'pbMarketCity
        '
        Me.pbMarketCity.Image = CType(resources.GetObject("pbMarketCity.Image"), System.Drawing.Image)
        Me.pbMarketCity.Location = New System.Drawing.Point(396, 0)
        Me.pbMarketCity.Name = "pbMarketCity"
        Me.pbMarketCity.Size = New System.Drawing.Size(132, 32)
        Me.pbMarketCity.TabIndex = 191
        Me.pbMarketCity.TabStop = False
        '
        'pbMarketTravel
        '
        Me.pbMarketTravel.Image = CType(resources.GetObject("pbMarketTravel.Image"), System.Drawing.Image)
        Me.pbMarketTravel.Location = New System.Drawing.Point(264, 0)
        Me.pbMarketTravel.Name = "pbMarketTravel"
        Me.pbMarketTravel.Size = New System.Drawing.Size(132, 32)
        Me.pbMarketTravel.TabIndex = 190
        Me.pbMarketTravel.TabStop = False
        '
        'pbMarketSource
        '
        Me.pbMarketSource.Image = CType(resources.GetObject("pbMarketSource.Image"), System.Drawing.Image)
        Me.pbMarketSource.Location = New System.Drawing.Point(132, 0)
        Me.pbMarketSource.Name = "pbMarketSource"
        Me.pbMarketSource.Size = New System.Drawing.Size(132, 32)
        Me.pbMarketSource.TabIndex = 189
        Me.pbMarketSource.TabStop = False
        '
        'pbMarketGuest
        '
        Me.pbMarketGuest.Image = CType(resources.GetObject("pbMarketGuest.Image"), System.Drawing.Image)
        Me.pbMarketGuest.Location = New System.Drawing.Point(0, 0)
        Me.pbMarketGuest.Name = "pbMarketGuest"
        Me.pbMarketGuest.Size = New System.Drawing.Size(132, 32)
        Me.pbMarketGuest.TabIndex = 188
        Me.pbMarketGuest.TabStop = False
        '
        'fraSAMImport
        '
        Me.fraSAMImport.Controls.Add(Me.pbExport)
        Me.fraSAMImport.Controls.Add(Me.pbImports)
        Me.fraSAMImport.Location = New System.Drawing.Point(101, 96)
        Me.fraSAMImport.Name = "fraSAMImport"
        Me.fraSAMImport.Size = New System.Drawing.Size(914, 32)
        Me.fraSAMImport.TabIndex = 185
        '
        'pbExport
        '
        Me.pbExport.Image = CType(resources.GetObject("pbExport.Image"), System.Drawing.Image)
        Me.pbExport.Location = New System.Drawing.Point(132, 0)
        Me.pbExport.Name = "pbExport"
        Me.pbExport.Size = New System.Drawing.Size(132, 32)
        Me.pbExport.TabIndex = 182
        Me.pbExport.TabStop = False
        '
        'pbImports
        '
        Me.pbImports.Image = CType(resources.GetObject("pbImports.Image"), System.Drawing.Image)
        Me.pbImports.Location = New System.Drawing.Point(0, 0)
        Me.pbImports.Name = "pbImports"
        Me.pbImports.Size = New System.Drawing.Size(132, 32)
        Me.pbImports.TabIndex = 181
        Me.pbImports.TabStop = False
        '
        'fraSAMReports
        '
        Me.fraSAMReports.BackColor = System.Drawing.Color.Transparent
        Me.fraSAMReports.Controls.Add(Me.pbReportsHistory)
        Me.fraSAMReports.Controls.Add(Me.pbReportsForecast)
        Me.fraSAMReports.Controls.Add(Me.pbReportsStatus)
        Me.fraSAMReports.Location = New System.Drawing.Point(101, 96)
        Me.fraSAMReports.Name = "fraSAMReports"
        Me.fraSAMReports.Size = New System.Drawing.Size(914, 32)
        Me.fraSAMReports.TabIndex = 186
        '
        'pbReportsHistory
        '
        Me.pbReportsHistory.Image = CType(resources.GetObject("pbReportsHistory.Image"), System.Drawing.Image)
        Me.pbReportsHistory.Location = New System.Drawing.Point(264, 0)
        Me.pbReportsHistory.Name = "pbReportsHistory"
        Me.pbReportsHistory.Size = New System.Drawing.Size(132, 32)
        Me.pbReportsHistory.TabIndex = 190
        Me.pbReportsHistory.TabStop = False
        '
        'pbReportsForecast
        '
        Me.pbReportsForecast.Image = CType(resources.GetObject("pbReportsForecast.Image"), System.Drawing.Image)
        Me.pbReportsForecast.Location = New System.Drawing.Point(132, 0)
        Me.pbReportsForecast.Name = "pbReportsForecast"
        Me.pbReportsForecast.Size = New System.Drawing.Size(132, 32)
        Me.pbReportsForecast.TabIndex = 189
        Me.pbReportsForecast.TabStop = False
        '
        'pbReportsStatus
        '
        Me.pbReportsStatus.Image = CType(resources.GetObject("pbReportsStatus.Image"), System.Drawing.Image)
        Me.pbReportsStatus.Location = New System.Drawing.Point(0, 0)
        Me.pbReportsStatus.Name = "pbReportsStatus"
        Me.pbReportsStatus.Size = New System.Drawing.Size(132, 32)
        Me.pbReportsStatus.TabIndex = 188
        Me.pbReportsStatus.TabStop = False
        '
        'PanelSub
        '
        Me.PanelSub.BackColor = System.Drawing.Color.Transparent
        Me.PanelSub.BackgroundImage = CType(resources.GetObject("PanelSub.BackgroundImage"), System.Drawing.Image)
        Me.PanelSub.Controls.Add(Me.subClose)
        Me.PanelSub.Controls.Add(Me.subReportsForecast)
        Me.PanelSub.Controls.Add(Me.subTravelAgent)
        Me.PanelSub.Controls.Add(Me.subReportsHistory)
        Me.PanelSub.Controls.Add(Me.subSource)
        Me.PanelSub.Controls.Add(Me.subGuestProfiler)
        Me.PanelSub.Controls.Add(Me.subCityLedger)
        Me.PanelSub.Controls.Add(Me.subInfo)
        Me.PanelSub.Controls.Add(Me.SubReportsStatus)
        Me.PanelSub.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSub.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.PanelSub.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PanelSub.Location = New System.Drawing.Point(0, 128)
        Me.PanelSub.Name = "PanelSub"
        Me.PanelSub.Size = New System.Drawing.Size(100, 640)
        Me.PanelSub.TabIndex = 134
        '
        'subClose
        '
        Me.subClose.Controls.Add(Me.pbSubClose)
        Me.subClose.Location = New System.Drawing.Point(10, 0)
        Me.subClose.Name = "subClose"
        Me.subClose.Size = New System.Drawing.Size(80, 597)
        Me.subClose.TabIndex = 145
        '
        'pbSubClose
        '
        Me.pbSubClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbSubClose.Image = CType(resources.GetObject("pbSubClose.Image"), System.Drawing.Image)
        Me.pbSubClose.Location = New System.Drawing.Point(0, 552)
        Me.pbSubClose.Name = "pbSubClose"
        Me.pbSubClose.Size = New System.Drawing.Size(80, 45)
        Me.pbSubClose.TabIndex = 25
        Me.pbSubClose.TabStop = False
        '
        'SubReportsStatus
        '
        Me.SubReportsStatus.BackColor = System.Drawing.Color.Transparent
        Me.SubReportsStatus.Controls.Add(Me.pbSOB)
        Me.SubReportsStatus.Controls.Add(Me.pbStatusMarketing)
        Me.SubReportsStatus.Controls.Add(Me.pbStatusHotel)
        Me.SubReportsStatus.Location = New System.Drawing.Point(10, 0)
        Me.SubReportsStatus.Name = "SubReportsStatus"
        Me.SubReportsStatus.Size = New System.Drawing.Size(80, 640)
        Me.SubReportsStatus.TabIndex = 136
        '
        'pbSOB
        '
        Me.pbSOB.Image = CType(resources.GetObject("pbSOB.Image"), System.Drawing.Image)
        Me.pbSOB.Location = New System.Drawing.Point(0, 96)
        Me.pbSOB.Name = "pbSOB"
        Me.pbSOB.Size = New System.Drawing.Size(80, 45)
        Me.pbSOB.TabIndex = 32
        Me.pbSOB.TabStop = False
        '
        'pbStatusMarketing
        '
        Me.pbStatusMarketing.Image = CType(resources.GetObject("pbStatusMarketing.Image"), System.Drawing.Image)
        Me.pbStatusMarketing.Location = New System.Drawing.Point(0, 48)
        Me.pbStatusMarketing.Name = "pbStatusMarketing"
        Me.pbStatusMarketing.Size = New System.Drawing.Size(80, 45)
        Me.pbStatusMarketing.TabIndex = 16
        Me.pbStatusMarketing.TabStop = False
        '
        'pbStatusHotel
        '
        Me.pbStatusHotel.Image = CType(resources.GetObject("pbStatusHotel.Image"), System.Drawing.Image)
        Me.pbStatusHotel.Location = New System.Drawing.Point(0, 0)
        Me.pbStatusHotel.Name = "pbStatusHotel"
        Me.pbStatusHotel.Size = New System.Drawing.Size(80, 45)
        Me.pbStatusHotel.TabIndex = 15
        Me.pbStatusHotel.TabStop = False
        '
        'subReportsHistory
        '
        Me.subReportsHistory.BackColor = System.Drawing.Color.Transparent
        Me.subReportsHistory.Controls.Add(Me.pbYieldMGT)
        Me.subReportsHistory.Controls.Add(Me.pbDiscountCode)
        Me.subReportsHistory.Controls.Add(Me.PictureBox1)
        Me.subReportsHistory.Controls.Add(Me.pbResOrigHis)
        Me.subReportsHistory.Controls.Add(Me.pbRoomTypePop)
        Me.subReportsHistory.Controls.Add(Me.pbHistoryReason)
        Me.subReportsHistory.Controls.Add(Me.pbHistoryReferal)
        Me.subReportsHistory.Controls.Add(Me.pbHistoryMarket)
        Me.subReportsHistory.Controls.Add(Me.pbHistoryCity)
        Me.subReportsHistory.Controls.Add(Me.pbHistoryTravel)
        Me.subReportsHistory.Controls.Add(Me.pbHistorySource)
        Me.subReportsHistory.Controls.Add(Me.pbHistoryGroups)
        Me.subReportsHistory.Location = New System.Drawing.Point(10, 0)
        Me.subReportsHistory.Name = "subReportsHistory"
        Me.subReportsHistory.Size = New System.Drawing.Size(80, 640)
        Me.subReportsHistory.TabIndex = 138
        '
        'pbYieldMGT
        '
        Me.pbYieldMGT.Image = CType(resources.GetObject("pbYieldMGT.Image"), System.Drawing.Image)
        Me.pbYieldMGT.Location = New System.Drawing.Point(0, 432)
        Me.pbYieldMGT.Name = "pbYieldMGT"
        Me.pbYieldMGT.Size = New System.Drawing.Size(80, 45)
        Me.pbYieldMGT.TabIndex = 32
        Me.pbYieldMGT.TabStop = False
        '
        'pbDiscountCode
        '
        Me.pbDiscountCode.Image = CType(resources.GetObject("pbDiscountCode.Image"), System.Drawing.Image)
        Me.pbDiscountCode.Location = New System.Drawing.Point(0, 384)
        Me.pbDiscountCode.Name = "pbDiscountCode"
        Me.pbDiscountCode.Size = New System.Drawing.Size(80, 45)
        Me.pbDiscountCode.TabIndex = 31
        Me.pbDiscountCode.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 528)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 45)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'pbResOrigHis
        '
        Me.pbResOrigHis.Image = CType(resources.GetObject("pbResOrigHis.Image"), System.Drawing.Image)
        Me.pbResOrigHis.Location = New System.Drawing.Point(0, 480)
        Me.pbResOrigHis.Name = "pbResOrigHis"
        Me.pbResOrigHis.Size = New System.Drawing.Size(80, 45)
        Me.pbResOrigHis.TabIndex = 29
        Me.pbResOrigHis.TabStop = False
        '
        'pbRoomTypePop
        '
        Me.pbRoomTypePop.Image = CType(resources.GetObject("pbRoomTypePop.Image"), System.Drawing.Image)
        Me.pbRoomTypePop.Location = New System.Drawing.Point(0, 336)
        Me.pbRoomTypePop.Name = "pbRoomTypePop"
        Me.pbRoomTypePop.Size = New System.Drawing.Size(80, 45)
        Me.pbRoomTypePop.TabIndex = 22
        Me.pbRoomTypePop.TabStop = False
        '
        'pbHistoryReason
        '
        Me.pbHistoryReason.Image = CType(resources.GetObject("pbHistoryReason.Image"), System.Drawing.Image)
        Me.pbHistoryReason.Location = New System.Drawing.Point(0, 288)
        Me.pbHistoryReason.Name = "pbHistoryReason"
        Me.pbHistoryReason.Size = New System.Drawing.Size(80, 45)
        Me.pbHistoryReason.TabIndex = 21
        Me.pbHistoryReason.TabStop = False
        '
        'pbHistoryReferal
        '
        Me.pbHistoryReferal.Image = CType(resources.GetObject("pbHistoryReferal.Image"), System.Drawing.Image)
        Me.pbHistoryReferal.Location = New System.Drawing.Point(0, 240)
        Me.pbHistoryReferal.Name = "pbHistoryReferal"
        Me.pbHistoryReferal.Size = New System.Drawing.Size(80, 45)
        Me.pbHistoryReferal.TabIndex = 20
        Me.pbHistoryReferal.TabStop = False
        '
        'pbHistoryMarket
        '
        Me.pbHistoryMarket.Image = CType(resources.GetObject("pbHistoryMarket.Image"), System.Drawing.Image)
        Me.pbHistoryMarket.Location = New System.Drawing.Point(0, 192)
        Me.pbHistoryMarket.Name = "pbHistoryMarket"
        Me.pbHistoryMarket.Size = New System.Drawing.Size(80, 45)
        Me.pbHistoryMarket.TabIndex = 19
        Me.pbHistoryMarket.TabStop = False
        '
        'pbHistoryCity
        '
        Me.pbHistoryCity.Image = CType(resources.GetObject("pbHistoryCity.Image"), System.Drawing.Image)
        Me.pbHistoryCity.Location = New System.Drawing.Point(0, 144)
        Me.pbHistoryCity.Name = "pbHistoryCity"
        Me.pbHistoryCity.Size = New System.Drawing.Size(80, 45)
        Me.pbHistoryCity.TabIndex = 18
        Me.pbHistoryCity.TabStop = False
        '
        'pbHistoryTravel
        '
        Me.pbHistoryTravel.Image = CType(resources.GetObject("pbHistoryTravel.Image"), System.Drawing.Image)
        Me.pbHistoryTravel.Location = New System.Drawing.Point(0, 96)
        Me.pbHistoryTravel.Name = "pbHistoryTravel"
        Me.pbHistoryTravel.Size = New System.Drawing.Size(80, 45)
        Me.pbHistoryTravel.TabIndex = 17
        Me.pbHistoryTravel.TabStop = False
        '
        'pbHistorySource
        '
        Me.pbHistorySource.Image = CType(resources.GetObject("pbHistorySource.Image"), System.Drawing.Image)
        Me.pbHistorySource.Location = New System.Drawing.Point(0, 48)
        Me.pbHistorySource.Name = "pbHistorySource"
        Me.pbHistorySource.Size = New System.Drawing.Size(80, 45)
        Me.pbHistorySource.TabIndex = 16
        Me.pbHistorySource.TabStop = False
        '
        'pbHistoryGroups
        '
        Me.pbHistoryGroups.Image = CType(resources.GetObject("pbHistoryGroups.Image"), System.Drawing.Image)
        Me.pbHistoryGroups.Location = New System.Drawing.Point(0, 0)
        Me.pbHistoryGroups.Name = "pbHistoryGroups"
        Me.pbHistoryGroups.Size = New System.Drawing.Size(80, 45)
        Me.pbHistoryGroups.TabIndex = 15
        Me.pbHistoryGroups.TabStop = False
        '
        'subReportsForecast
        '
        Me.subReportsForecast.BackColor = System.Drawing.Color.Transparent
        Me.subReportsForecast.Controls.Add(Me.pbYieldMgmtForecast)
        Me.subReportsForecast.Controls.Add(Me.pbDemographicFor)
        Me.subReportsForecast.Controls.Add(Me.pbForecastReason)
        Me.subReportsForecast.Controls.Add(Me.pbForcastDiscountCodes)
        Me.subReportsForecast.Controls.Add(Me.pbResOrigFor)
        Me.subReportsForecast.Controls.Add(Me.pbMarketMixForecast)
        Me.subReportsForecast.Controls.Add(Me.btnSupRepFCO)
        Me.subReportsForecast.Controls.Add(Me.pbForecastGuest)
        Me.subReportsForecast.Controls.Add(Me.pbForecastReferal)
        Me.subReportsForecast.Controls.Add(Me.pbForecastCity)
        Me.subReportsForecast.Controls.Add(Me.pbForecastMarket)
        Me.subReportsForecast.Controls.Add(Me.pbForecastSource)
        Me.subReportsForecast.Controls.Add(Me.pbForecastGroups)
        Me.subReportsForecast.Controls.Add(Me.pbForecastTravel)
        Me.subReportsForecast.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.subReportsForecast.Location = New System.Drawing.Point(10, 0)
        Me.subReportsForecast.Name = "subReportsForecast"
        Me.subReportsForecast.Size = New System.Drawing.Size(80, 640)
        Me.subReportsForecast.TabIndex = 146
        '
        'pbYieldMgmtForecast
        '
        Me.pbYieldMgmtForecast.Image = CType(resources.GetObject("pbYieldMgmtForecast.Image"), System.Drawing.Image)
        Me.pbYieldMgmtForecast.Location = New System.Drawing.Point(0, 414)
        Me.pbYieldMgmtForecast.Name = "pbYieldMgmtForecast"
        Me.pbYieldMgmtForecast.Size = New System.Drawing.Size(80, 45)
        Me.pbYieldMgmtForecast.TabIndex = 24
        Me.pbYieldMgmtForecast.TabStop = False
        '
        'pbDemographicFor
        '
        Me.pbDemographicFor.Image = CType(resources.GetObject("pbDemographicFor.Image"), System.Drawing.Image)
        Me.pbDemographicFor.Location = New System.Drawing.Point(0, 598)
        Me.pbDemographicFor.Name = "pbDemographicFor"
        Me.pbDemographicFor.Size = New System.Drawing.Size(80, 45)
        Me.pbDemographicFor.TabIndex = 29
        Me.pbDemographicFor.TabStop = False
        '
        'pbForecastReason
        '
        Me.pbForecastReason.Image = CType(resources.GetObject("pbForecastReason.Image"), System.Drawing.Image)
        Me.pbForecastReason.Location = New System.Drawing.Point(0, 276)
        Me.pbForecastReason.Name = "pbForecastReason"
        Me.pbForecastReason.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastReason.TabIndex = 21
        Me.pbForecastReason.TabStop = False
        '
        'pbForcastDiscountCodes
        '
        Me.pbForcastDiscountCodes.Image = CType(resources.GetObject("pbForcastDiscountCodes.Image"), System.Drawing.Image)
        Me.pbForcastDiscountCodes.Location = New System.Drawing.Point(0, 506)
        Me.pbForcastDiscountCodes.Name = "pbForcastDiscountCodes"
        Me.pbForcastDiscountCodes.Size = New System.Drawing.Size(80, 45)
        Me.pbForcastDiscountCodes.TabIndex = 28
        Me.pbForcastDiscountCodes.TabStop = False
        '
        'pbResOrigFor
        '
        Me.pbResOrigFor.Image = CType(resources.GetObject("pbResOrigFor.Image"), System.Drawing.Image)
        Me.pbResOrigFor.Location = New System.Drawing.Point(0, 552)
        Me.pbResOrigFor.Name = "pbResOrigFor"
        Me.pbResOrigFor.Size = New System.Drawing.Size(80, 45)
        Me.pbResOrigFor.TabIndex = 27
        Me.pbResOrigFor.TabStop = False
        '
        'pbMarketMixForecast
        '
        Me.pbMarketMixForecast.Image = CType(resources.GetObject("pbMarketMixForecast.Image"), System.Drawing.Image)
        Me.pbMarketMixForecast.Location = New System.Drawing.Point(0, 460)
        Me.pbMarketMixForecast.Name = "pbMarketMixForecast"
        Me.pbMarketMixForecast.Size = New System.Drawing.Size(80, 45)
        Me.pbMarketMixForecast.TabIndex = 25
        Me.pbMarketMixForecast.TabStop = False
        '
        'btnSupRepFCO
        '
        Me.btnSupRepFCO.Image = CType(resources.GetObject("btnSupRepFCO.Image"), System.Drawing.Image)
        Me.btnSupRepFCO.Location = New System.Drawing.Point(0, 368)
        Me.btnSupRepFCO.Name = "btnSupRepFCO"
        Me.btnSupRepFCO.Size = New System.Drawing.Size(80, 45)
        Me.btnSupRepFCO.TabIndex = 23
        Me.btnSupRepFCO.TabStop = False
        '
        'pbForecastGuest
        '
        Me.pbForecastGuest.Image = CType(resources.GetObject("pbForecastGuest.Image"), System.Drawing.Image)
        Me.pbForecastGuest.Location = New System.Drawing.Point(0, 322)
        Me.pbForecastGuest.Name = "pbForecastGuest"
        Me.pbForecastGuest.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastGuest.TabIndex = 22
        Me.pbForecastGuest.TabStop = False
        '
        'pbForecastReferal
        '
        Me.pbForecastReferal.Image = CType(resources.GetObject("pbForecastReferal.Image"), System.Drawing.Image)
        Me.pbForecastReferal.Location = New System.Drawing.Point(0, 230)
        Me.pbForecastReferal.Name = "pbForecastReferal"
        Me.pbForecastReferal.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastReferal.TabIndex = 20
        Me.pbForecastReferal.TabStop = False
        '
        'pbForecastCity
        '
        Me.pbForecastCity.Image = CType(resources.GetObject("pbForecastCity.Image"), System.Drawing.Image)
        Me.pbForecastCity.Location = New System.Drawing.Point(0, 138)
        Me.pbForecastCity.Name = "pbForecastCity"
        Me.pbForecastCity.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastCity.TabIndex = 19
        Me.pbForecastCity.TabStop = False
        '
        'pbForecastMarket
        '
        Me.pbForecastMarket.Image = CType(resources.GetObject("pbForecastMarket.Image"), System.Drawing.Image)
        Me.pbForecastMarket.Location = New System.Drawing.Point(0, 184)
        Me.pbForecastMarket.Name = "pbForecastMarket"
        Me.pbForecastMarket.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastMarket.TabIndex = 17
        Me.pbForecastMarket.TabStop = False
        '
        'pbForecastSource
        '
        Me.pbForecastSource.Image = CType(resources.GetObject("pbForecastSource.Image"), System.Drawing.Image)
        Me.pbForecastSource.Location = New System.Drawing.Point(0, 46)
        Me.pbForecastSource.Name = "pbForecastSource"
        Me.pbForecastSource.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastSource.TabIndex = 16
        Me.pbForecastSource.TabStop = False
        '
        'pbForecastTravel
        '
        Me.pbForecastTravel.Image = CType(resources.GetObject("pbForecastTravel.Image"), System.Drawing.Image)
        Me.pbForecastTravel.Location = New System.Drawing.Point(0, 92)
        Me.pbForecastTravel.Name = "pbForecastTravel"
        Me.pbForecastTravel.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastTravel.TabIndex = 18
        Me.pbForecastTravel.TabStop = False
        '
        'pbForecastGroups
        '
        Me.pbForecastGroups.Image = CType(resources.GetObject("pbForecastGroups.Image"), System.Drawing.Image)
        Me.pbForecastGroups.Location = New System.Drawing.Point(0, 0)
        Me.pbForecastGroups.Name = "pbForecastGroups"
        Me.pbForecastGroups.Size = New System.Drawing.Size(80, 45)
        Me.pbForecastGroups.TabIndex = 15
        Me.pbForecastGroups.TabStop = False
        '
        'subTravelAgent
        '
        Me.subTravelAgent.BackColor = System.Drawing.Color.Transparent
        Me.subTravelAgent.Controls.Add(Me.pbTravelInfo)
        Me.subTravelAgent.Controls.Add(Me.pbTravelListing)
        Me.subTravelAgent.Location = New System.Drawing.Point(10, 0)
        Me.subTravelAgent.Name = "subTravelAgent"
        Me.subTravelAgent.Size = New System.Drawing.Size(80, 640)
        Me.subTravelAgent.TabIndex = 140
        '
        'pbTravelInfo
        '
        Me.pbTravelInfo.Enabled = False
        Me.pbTravelInfo.Image = CType(resources.GetObject("pbTravelInfo.Image"), System.Drawing.Image)
        Me.pbTravelInfo.Location = New System.Drawing.Point(0, 48)
        Me.pbTravelInfo.Name = "pbTravelInfo"
        Me.pbTravelInfo.Size = New System.Drawing.Size(80, 45)
        Me.pbTravelInfo.TabIndex = 16
        Me.pbTravelInfo.TabStop = False
        Me.pbTravelInfo.Visible = False
        '
        'pbTravelListing
        '
        Me.pbTravelListing.Image = CType(resources.GetObject("pbTravelListing.Image"), System.Drawing.Image)
        Me.pbTravelListing.Location = New System.Drawing.Point(0, 0)
        Me.pbTravelListing.Name = "pbTravelListing"
        Me.pbTravelListing.Size = New System.Drawing.Size(80, 45)
        Me.pbTravelListing.TabIndex = 15
        Me.pbTravelListing.TabStop = False
        '
        'subSource
        '
        Me.subSource.BackColor = System.Drawing.Color.Transparent
        Me.subSource.Controls.Add(Me.pbSourceInfo)
        Me.subSource.Controls.Add(Me.pbSourceListing)
        Me.subSource.Location = New System.Drawing.Point(10, 0)
        Me.subSource.Name = "subSource"
        Me.subSource.Size = New System.Drawing.Size(80, 640)
        Me.subSource.TabIndex = 139
        '
        'pbSourceInfo
        '
        Me.pbSourceInfo.Enabled = False
        Me.pbSourceInfo.Image = CType(resources.GetObject("pbSourceInfo.Image"), System.Drawing.Image)
        Me.pbSourceInfo.Location = New System.Drawing.Point(0, 48)
        Me.pbSourceInfo.Name = "pbSourceInfo"
        Me.pbSourceInfo.Size = New System.Drawing.Size(80, 45)
        Me.pbSourceInfo.TabIndex = 16
        Me.pbSourceInfo.TabStop = False
        Me.pbSourceInfo.Visible = False
        '
        'pbSourceListing
        '
        Me.pbSourceListing.Image = CType(resources.GetObject("pbSourceListing.Image"), System.Drawing.Image)
        Me.pbSourceListing.Location = New System.Drawing.Point(0, 0)
        Me.pbSourceListing.Name = "pbSourceListing"
        Me.pbSourceListing.Size = New System.Drawing.Size(80, 45)
        Me.pbSourceListing.TabIndex = 15
        Me.pbSourceListing.TabStop = False
        '
        'subGuestProfiler
        '
        Me.subGuestProfiler.BackColor = System.Drawing.Color.Transparent
        Me.subGuestProfiler.Controls.Add(Me.pbHistoryMerge)
        Me.subGuestProfiler.Controls.Add(Me.pbMailListSetUp)
        Me.subGuestProfiler.Controls.Add(Me.pbIncentiveRedemption)
        Me.subGuestProfiler.Controls.Add(Me.pbIncentiveAccruals)
        Me.subGuestProfiler.Controls.Add(Me.pbIncentiveStatement)
        Me.subGuestProfiler.Controls.Add(Me.pbIncentiveList)
        Me.subGuestProfiler.Location = New System.Drawing.Point(10, 0)
        Me.subGuestProfiler.Name = "subGuestProfiler"
        Me.subGuestProfiler.Size = New System.Drawing.Size(80, 640)
        Me.subGuestProfiler.TabIndex = 143
        '
        'pbHistoryMerge
        '
        Me.pbHistoryMerge.BackColor = System.Drawing.Color.Transparent
        Me.pbHistoryMerge.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.pbHistoryMerge.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pbHistoryMerge.Image = CType(resources.GetObject("pbHistoryMerge.Image"), System.Drawing.Image)
        Me.pbHistoryMerge.Location = New System.Drawing.Point(0, 240)
        Me.pbHistoryMerge.Name = "pbHistoryMerge"
        Me.pbHistoryMerge.Size = New System.Drawing.Size(80, 45)
        Me.pbHistoryMerge.TabIndex = 30
        Me.pbHistoryMerge.TabStop = False
        '
        'pbMailListSetUp
        '
        Me.pbMailListSetUp.Image = CType(resources.GetObject("pbMailListSetUp.Image"), System.Drawing.Image)
        Me.pbMailListSetUp.Location = New System.Drawing.Point(0, 192)
        Me.pbMailListSetUp.Name = "pbMailListSetUp"
        Me.pbMailListSetUp.Size = New System.Drawing.Size(80, 45)
        Me.pbMailListSetUp.TabIndex = 19
        Me.pbMailListSetUp.TabStop = False
        '
        'pbIncentiveRedemption
        '
        Me.pbIncentiveRedemption.Image = CType(resources.GetObject("pbIncentiveRedemption.Image"), System.Drawing.Image)
        Me.pbIncentiveRedemption.Location = New System.Drawing.Point(0, 144)
        Me.pbIncentiveRedemption.Name = "pbIncentiveRedemption"
        Me.pbIncentiveRedemption.Size = New System.Drawing.Size(80, 45)
        Me.pbIncentiveRedemption.TabIndex = 18
        Me.pbIncentiveRedemption.TabStop = False
        '
        'pbIncentiveAccruals
        '
        Me.pbIncentiveAccruals.Image = CType(resources.GetObject("pbIncentiveAccruals.Image"), System.Drawing.Image)
        Me.pbIncentiveAccruals.Location = New System.Drawing.Point(0, 96)
        Me.pbIncentiveAccruals.Name = "pbIncentiveAccruals"
        Me.pbIncentiveAccruals.Size = New System.Drawing.Size(80, 45)
        Me.pbIncentiveAccruals.TabIndex = 17
        Me.pbIncentiveAccruals.TabStop = False
        '
        'pbIncentiveStatement
        '
        Me.pbIncentiveStatement.Image = CType(resources.GetObject("pbIncentiveStatement.Image"), System.Drawing.Image)
        Me.pbIncentiveStatement.Location = New System.Drawing.Point(0, 48)
        Me.pbIncentiveStatement.Name = "pbIncentiveStatement"
        Me.pbIncentiveStatement.Size = New System.Drawing.Size(80, 45)
        Me.pbIncentiveStatement.TabIndex = 16
        Me.pbIncentiveStatement.TabStop = False
        '
        'pbIncentiveList
        '
        Me.pbIncentiveList.Image = CType(resources.GetObject("pbIncentiveList.Image"), System.Drawing.Image)
        Me.pbIncentiveList.Location = New System.Drawing.Point(0, 0)
        Me.pbIncentiveList.Name = "pbIncentiveList"
        Me.pbIncentiveList.Size = New System.Drawing.Size(80, 45)
        Me.pbIncentiveList.TabIndex = 15
        Me.pbIncentiveList.TabStop = False
        '
        'subCityLedger
        '
        Me.subCityLedger.BackColor = System.Drawing.Color.Transparent
        Me.subCityLedger.Controls.Add(Me.pbCityLedgerInfo)
        Me.subCityLedger.Controls.Add(Me.pbCityLedgerListing)
        Me.subCityLedger.Location = New System.Drawing.Point(10, 0)
        Me.subCityLedger.Name = "subCityLedger"
        Me.subCityLedger.Size = New System.Drawing.Size(80, 640)
        Me.subCityLedger.TabIndex = 141
        '
        'pbCityLedgerInfo
        '
        Me.pbCityLedgerInfo.Enabled = False
        Me.pbCityLedgerInfo.Image = CType(resources.GetObject("pbCityLedgerInfo.Image"), System.Drawing.Image)
        Me.pbCityLedgerInfo.Location = New System.Drawing.Point(0, 48)
        Me.pbCityLedgerInfo.Name = "pbCityLedgerInfo"
        Me.pbCityLedgerInfo.Size = New System.Drawing.Size(80, 45)
        Me.pbCityLedgerInfo.TabIndex = 16
        Me.pbCityLedgerInfo.TabStop = False
        Me.pbCityLedgerInfo.Visible = False
        '
        'pbCityLedgerListing
        '
        Me.pbCityLedgerListing.Image = CType(resources.GetObject("pbCityLedgerListing.Image"), System.Drawing.Image)
        Me.pbCityLedgerListing.Location = New System.Drawing.Point(0, 0)
        Me.pbCityLedgerListing.Name = "pbCityLedgerListing"
        Me.pbCityLedgerListing.Size = New System.Drawing.Size(80, 45)
        Me.pbCityLedgerListing.TabIndex = 15
        Me.pbCityLedgerListing.TabStop = False
        '
        'subInfo
        '
        Me.subInfo.BackColor = System.Drawing.Color.Transparent
        Me.subInfo.Location = New System.Drawing.Point(10, 0)
        Me.subInfo.Name = "subInfo"
        Me.subInfo.Size = New System.Drawing.Size(80, 640)
        Me.subInfo.TabIndex = 144
        '
        'pnlSAM
        '
        Me.pnlSAM.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.pnlSAM.Controls.Add(Me.lblGuestRequestsPending)
        Me.pnlSAM.Controls.Add(Me.pbOnCall)
        Me.pnlSAM.Controls.Add(Me.PbVMOnline)
        Me.pnlSAM.Controls.Add(Me.btnQL_B)
        Me.pnlSAM.Controls.Add(Me.pbInfo)
        Me.pnlSAM.Controls.Add(Me.lblUser)
        Me.pnlSAM.Controls.Add(Me.lblCS)
        Me.pnlSAM.Controls.Add(Me.lblSysdate)
        Me.pnlSAM.Controls.Add(Me.pbLogo)
        Me.pnlSAM.Controls.Add(Me.fraTop)
        Me.pnlSAM.Controls.Add(Me.fraSAMMarket)
        Me.pnlSAM.Controls.Add(Me.fraSAMReports)
        Me.pnlSAM.Controls.Add(Me.fraSAMImport)
        Me.pnlSAM.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSAM.Location = New System.Drawing.Point(0, 0)
        Me.pnlSAM.Name = "pnlSAM"
        Me.pnlSAM.Size = New System.Drawing.Size(1024, 128)
        Me.pnlSAM.TabIndex = 136
        '
        'lblGuestRequestsPending
        '
        Me.lblGuestRequestsPending.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGuestRequestsPending.ForeColor = System.Drawing.Color.Red
        Me.lblGuestRequestsPending.Location = New System.Drawing.Point(435, 2)
        Me.lblGuestRequestsPending.Name = "lblGuestRequestsPending"
        Me.lblGuestRequestsPending.Size = New System.Drawing.Size(254, 16)
        Me.lblGuestRequestsPending.TabIndex = 224
        Me.lblGuestRequestsPending.Text = "Guest Requests Pending"
        Me.lblGuestRequestsPending.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGuestRequestsPending.Visible = False
        '
        'pbOnCall
        '
        Me.pbOnCall.BackColor = System.Drawing.Color.Transparent
        Me.pbOnCall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOnCall.Image = CType(resources.GetObject("pbOnCall.Image"), System.Drawing.Image)
        Me.pbOnCall.Location = New System.Drawing.Point(980, 20)
        Me.pbOnCall.Name = "pbOnCall"
        Me.pbOnCall.Size = New System.Drawing.Size(35, 30)
        Me.pbOnCall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbOnCall.TabIndex = 223
        Me.pbOnCall.TabStop = False
        '
        'PbVMOnline
        '
        Me.PbVMOnline.BackColor = System.Drawing.Color.Transparent
        Me.PbVMOnline.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PbVMOnline.Image = My.Resources.Resources.frmPics___pbVid_Off
        Me.PbVMOnline.Location = New System.Drawing.Point(980, 53)
        Me.PbVMOnline.Name = "PbVMOnline"
        Me.PbVMOnline.Size = New System.Drawing.Size(35, 35)
        Me.PbVMOnline.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbVMOnline.TabIndex = 221
        Me.PbVMOnline.TabStop = False
        '
        'btnQL_B
        '
        Me.btnQL_B.BackColor = System.Drawing.Color.Transparent
        Me.btnQL_B.Image = CType(resources.GetObject("btnQL_B.Image"), System.Drawing.Image)
        Me.btnQL_B.Location = New System.Drawing.Point(898, 20)
        Me.btnQL_B.Name = "btnQL_B"
        Me.btnQL_B.Size = New System.Drawing.Size(75, 30)
        Me.btnQL_B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnQL_B.TabIndex = 219
        Me.btnQL_B.TabStop = False
        '
        'pbInfo
        '
        Me.pbInfo.BackColor = System.Drawing.Color.Transparent
        Me.pbInfo.Image = CType(resources.GetObject("pbInfo.Image"), System.Drawing.Image)
        Me.pbInfo.Location = New System.Drawing.Point(898, 53)
        Me.pbInfo.Name = "pbInfo"
        Me.pbInfo.Size = New System.Drawing.Size(75, 30)
        Me.pbInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbInfo.TabIndex = 218
        Me.pbInfo.TabStop = False
        '
        'lblUser
        '
        Me.lblUser.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblUser.Location = New System.Drawing.Point(928, 2)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 16)
        Me.lblUser.TabIndex = 212
        Me.lblUser.Text = "lblUser"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCS
        '
        Me.lblCS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblCS.Location = New System.Drawing.Point(820, 2)
        Me.lblCS.Name = "lblCS"
        Me.lblCS.Size = New System.Drawing.Size(96, 16)
        Me.lblCS.TabIndex = 213
        Me.lblCS.Text = "lblCS"
        Me.lblCS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSysdate
        '
        Me.lblSysdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSysdate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblSysdate.Location = New System.Drawing.Point(3, 109)
        Me.lblSysdate.Name = "lblSysdate"
        Me.lblSysdate.Size = New System.Drawing.Size(96, 16)
        Me.lblSysdate.TabIndex = 204
        Me.lblSysdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSalesMarket
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelSub)
        Me.Controls.Add(Me.pnlSAM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1024, 768)
        Me.MinimizeBox = False
        Me.Name = "frmSalesMarket"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.fraTop.ResumeLayout(False)
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMarketing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGuest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTravel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSAMMarket.ResumeLayout(False)
        CType(Me.pbMarketCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMarketTravel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMarketSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMarketGuest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSAMImport.ResumeLayout(False)
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSAMReports.ResumeLayout(False)
        CType(Me.pbReportsHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReportsForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReportsStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSub.ResumeLayout(False)
        Me.subClose.ResumeLayout(False)
        CType(Me.pbSubClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubReportsStatus.ResumeLayout(False)
        CType(Me.pbSOB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStatusMarketing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStatusHotel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.subReportsHistory.ResumeLayout(False)
        CType(Me.pbYieldMGT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDiscountCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbResOrigHis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoomTypePop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHistoryReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHistoryReferal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHistoryMarket, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHistoryCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHistoryTravel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHistorySource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHistoryGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.subReportsForecast.ResumeLayout(False)
        CType(Me.pbYieldMgmtForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDemographicFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForcastDiscountCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbResOrigFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMarketMixForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSupRepFCO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastGuest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastReferal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastMarket, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastTravel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecastGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.subTravelAgent.ResumeLayout(False)
        CType(Me.pbTravelInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTravelListing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.subSource.ResumeLayout(False)
        CType(Me.pbSourceInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSourceListing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.subGuestProfiler.ResumeLayout(False)
        CType(Me.pbHistoryMerge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMailListSetUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbIncentiveRedemption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbIncentiveAccruals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbIncentiveStatement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbIncentiveList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.subCityLedger.ResumeLayout(False)
        CType(Me.pbCityLedgerInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCityLedgerListing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSAM.ResumeLayout(False)
        Me.pnlSAM.PerformLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
