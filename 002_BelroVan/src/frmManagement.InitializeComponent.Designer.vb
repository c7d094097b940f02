<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManagement
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelSub = New System.Windows.Forms.Panel()
        Me.pAdmin_tabs = New System.Windows.Forms.Panel()
        Me.fraSetupProperty = New System.Windows.Forms.Panel()
        Me.fraSetupAccounting = New System.Windows.Forms.Panel()
        Me.fraSetupRoom = New System.Windows.Forms.Panel()
        Me.fraSetupRate = New System.Windows.Forms.Panel()
        Me.fraSetupOwner = New System.Windows.Forms.Panel()
        Me.fraSetupInterface = New System.Windows.Forms.Panel()
        Me.subClose = New System.Windows.Forms.Panel()
        Me.btnSubClose = New System.Windows.Forms.Button()
        Me.pbSubClose = New System.Windows.Forms.PictureBox()
        Me.SubForecast = New System.Windows.Forms.Panel()
        Me.subReports = New System.Windows.Forms.Panel()
        Me.subUtilities = New System.Windows.Forms.Panel()
        Me.SubBlank = New System.Windows.Forms.Panel()
        Me.pbHotelStatus = New System.Windows.Forms.PictureBox()
        Me.pbOccupancyForecast = New System.Windows.Forms.PictureBox()
        Me.pbMarketMixForecast = New System.Windows.Forms.PictureBox()
        Me.pbYieldMgmtForecast = New System.Windows.Forms.PictureBox()
        Me.pbRevenueForecast = New System.Windows.Forms.PictureBox()
        Me.pbStatic = New System.Windows.Forms.PictureBox()
        Me.pbRoomTypePop = New System.Windows.Forms.PictureBox()
        Me.pbRevenue = New System.Windows.Forms.PictureBox()
        Me.pbCensus = New System.Windows.Forms.PictureBox()
        Me.pbOperDepSum = New System.Windows.Forms.PictureBox()
        Me.pbYieldMGT = New System.Windows.Forms.PictureBox()
        Me.pbDailyRecap = New System.Windows.Forms.PictureBox()
        Me.pbUtilCon = New System.Windows.Forms.PictureBox()
        Me.pbUtilRep = New System.Windows.Forms.PictureBox()
        Me.pbUtilEma = New System.Windows.Forms.PictureBox()
        Me.pbPropGeneral = New System.Windows.Forms.PictureBox()
        Me.pbPropFixedFees = New System.Windows.Forms.PictureBox()
        Me.pbPropLetters = New System.Windows.Forms.PictureBox()
        Me.pbPropForms = New System.Windows.Forms.PictureBox()
        Me.pbPropParameters = New System.Windows.Forms.PictureBox()
        Me.pbPropTaxes = New System.Windows.Forms.PictureBox()
        Me.pbActivities = New System.Windows.Forms.PictureBox()
        Me.pbPropCurrency = New System.Windows.Forms.PictureBox()
        Me.pbAccCodes = New System.Windows.Forms.PictureBox()
        Me.pbAccSetup = New System.Windows.Forms.PictureBox()
        Me.pbAccGL = New System.Windows.Forms.PictureBox()
        Me.pbAccReport = New System.Windows.Forms.PictureBox()
        Me.pbRoomSetup = New System.Windows.Forms.PictureBox()
        Me.pbRoomQualifiers = New System.Windows.Forms.PictureBox()
        Me.pbRoomTypeConfig = New System.Windows.Forms.PictureBox()
        Me.pbRoomPhoneExt = New System.Windows.Forms.PictureBox()
        Me.pbRoomHouseAccounts = New System.Windows.Forms.PictureBox()
        Me.pbRateSeasons = New System.Windows.Forms.PictureBox()
        Me.pbRateRoom = New System.Windows.Forms.PictureBox()
        Me.pbRatePackage = New System.Windows.Forms.PictureBox()
        Me.pbRateRev = New System.Windows.Forms.PictureBox()
        Me.pbRateDiscount = New System.Windows.Forms.PictureBox()
        Me.pbPeakDates = New System.Windows.Forms.PictureBox()
        Me.pbRateMin = New System.Windows.Forms.PictureBox()
        Me.pbRateYield = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCS = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblSysdate = New System.Windows.Forms.Label()
        Me.lblGuestRequestsPending = New System.Windows.Forms.Label()
        Me.PbVMOnline = New System.Windows.Forms.PictureBox()
        Me.pbOnCall = New System.Windows.Forms.PictureBox()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.pbSetup = New System.Windows.Forms.PictureBox()
        Me.pbAdmin = New System.Windows.Forms.PictureBox()
        Me.pbInfo = New System.Windows.Forms.PictureBox()
        Me.btnQL_B = New System.Windows.Forms.PictureBox()
        Me.pAdmin_menu = New System.Windows.Forms.Panel()
        Me.pSetup_menu = New System.Windows.Forms.Panel()
        Me.pbForecast = New System.Windows.Forms.PictureBox()
        Me.pbReports = New System.Windows.Forms.PictureBox()
        Me.pbRepRep = New System.Windows.Forms.PictureBox()
        Me.pbSecurity = New System.Windows.Forms.PictureBox()
        Me.pbArchives = New System.Windows.Forms.PictureBox()
        Me.pbUtilities = New System.Windows.Forms.PictureBox()
        Me.pbPropEmail = New System.Windows.Forms.PictureBox()
        Me.pbHelp_admin = New System.Windows.Forms.PictureBox()
        Me.pbClose_admin = New System.Windows.Forms.PictureBox()
        Me.pbProperty = New System.Windows.Forms.PictureBox()
        Me.pbAccounting = New System.Windows.Forms.PictureBox()
        Me.pbRooms = New System.Windows.Forms.PictureBox()
        Me.pbRates = New System.Windows.Forms.PictureBox()
        Me.pbOwners = New System.Windows.Forms.PictureBox()
        Me.pbInterfaces = New System.Windows.Forms.PictureBox()
        Me.pbHelp = New System.Windows.Forms.PictureBox()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.PanelSub.SuspendLayout()
        Me.pAdmin_tabs.SuspendLayout()
        Me.fraSetupProperty.SuspendLayout()
        Me.fraSetupAccounting.SuspendLayout()
        Me.fraSetupRoom.SuspendLayout()
        Me.fraSetupRate.SuspendLayout()
        Me.fraSetupOwner.SuspendLayout()
        Me.fraSetupInterface.SuspendLayout()
        Me.subClose.SuspendLayout()
        CType(Me.pbSubClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubForecast.SuspendLayout()
        Me.subReports.SuspendLayout()
        Me.subUtilities.SuspendLayout()
        Me.SubBlank.SuspendLayout()
        CType(Me.pbHotelStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOccupancyForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMarketMixForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbYieldMgmtForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRevenueForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStatic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoomTypePop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCensus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOperDepSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbYieldMGT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDailyRecap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUtilCon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUtilRep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUtilEma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropFixedFees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropLetters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbActivities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAccCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAccSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAccGL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAccReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoomSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoomQualifiers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoomTypeConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoomPhoneExt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoomHouseAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRateSeasons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRateRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRatePackage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRateRev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRateDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPeakDates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRateMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRateYield, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAdmin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pAdmin_menu.SuspendLayout()
        Me.pSetup_menu.SuspendLayout()
        CType(Me.pbForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRepRep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSecurity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArchives, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUtilities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPropEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelp_admin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose_admin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProperty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAccounting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOwners, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInterfaces, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelSub
        '
        Me.PanelSub.Controls.Add(Me.pAdmin_tabs)
        Me.PanelSub.Controls.Add(Me.fraSetupProperty)
        Me.PanelSub.Controls.Add(Me.fraSetupAccounting)
        Me.PanelSub.Controls.Add(Me.fraSetupRoom)
        Me.PanelSub.Controls.Add(Me.fraSetupRate)
        Me.PanelSub.Controls.Add(Me.fraSetupOwner)
        Me.PanelSub.Controls.Add(Me.fraSetupInterface)
        Me.PanelSub.Controls.Add(Me.subClose)
        Me.PanelSub.Controls.Add(Me.pbSubClose)
        Me.PanelSub.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSub.Location = New System.Drawing.Point(0, 128)
        Me.PanelSub.Name = "PanelSub"
        Me.PanelSub.Size = New System.Drawing.Size(150, 640)
        Me.PanelSub.TabIndex = 0
        '
        'pAdmin_tabs
        '
        Me.pAdmin_tabs.Controls.Add(Me.SubForecast)
        Me.pAdmin_tabs.Controls.Add(Me.subReports)
        Me.pAdmin_tabs.Controls.Add(Me.subUtilities)
        Me.pAdmin_tabs.Controls.Add(Me.SubBlank)
        Me.pAdmin_tabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pAdmin_tabs.Location = New System.Drawing.Point(0, 0)
        Me.pAdmin_tabs.Name = "pAdmin_tabs"
        Me.pAdmin_tabs.Size = New System.Drawing.Size(150, 600)
        Me.pAdmin_tabs.TabIndex = 0
        '
        'fraSetupProperty
        '
        Me.fraSetupProperty.Controls.Add(Me.pbPropGeneral)
        Me.fraSetupProperty.Controls.Add(Me.pbPropFixedFees)
        Me.fraSetupProperty.Controls.Add(Me.pbPropLetters)
        Me.fraSetupProperty.Controls.Add(Me.pbPropForms)
        Me.fraSetupProperty.Controls.Add(Me.pbPropParameters)
        Me.fraSetupProperty.Controls.Add(Me.pbPropTaxes)
        Me.fraSetupProperty.Controls.Add(Me.pbActivities)
        Me.fraSetupProperty.Controls.Add(Me.pbPropCurrency)
        Me.fraSetupProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraSetupProperty.Location = New System.Drawing.Point(0, 0)
        Me.fraSetupProperty.Name = "fraSetupProperty"
        Me.fraSetupProperty.Size = New System.Drawing.Size(150, 600)
        Me.fraSetupProperty.TabIndex = 1
        Me.fraSetupProperty.Visible = False
        '
        'fraSetupAccounting
        '
        Me.fraSetupAccounting.Controls.Add(Me.pbAccCodes)
        Me.fraSetupAccounting.Controls.Add(Me.pbAccSetup)
        Me.fraSetupAccounting.Controls.Add(Me.pbAccGL)
        Me.fraSetupAccounting.Controls.Add(Me.pbAccReport)
        Me.fraSetupAccounting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraSetupAccounting.Location = New System.Drawing.Point(0, 0)
        Me.fraSetupAccounting.Name = "fraSetupAccounting"
        Me.fraSetupAccounting.Size = New System.Drawing.Size(150, 600)
        Me.fraSetupAccounting.TabIndex = 2
        Me.fraSetupAccounting.Visible = False
        '
        'fraSetupRoom
        '
        Me.fraSetupRoom.Controls.Add(Me.pbRoomSetup)
        Me.fraSetupRoom.Controls.Add(Me.pbRoomQualifiers)
        Me.fraSetupRoom.Controls.Add(Me.pbRoomTypeConfig)
        Me.fraSetupRoom.Controls.Add(Me.pbRoomPhoneExt)
        Me.fraSetupRoom.Controls.Add(Me.pbRoomHouseAccounts)
        Me.fraSetupRoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraSetupRoom.Location = New System.Drawing.Point(0, 0)
        Me.fraSetupRoom.Name = "fraSetupRoom"
        Me.fraSetupRoom.Size = New System.Drawing.Size(150, 600)
        Me.fraSetupRoom.TabIndex = 3
        Me.fraSetupRoom.Visible = False
        '
        'fraSetupRate
        '
        Me.fraSetupRate.Controls.Add(Me.pbRateSeasons)
        Me.fraSetupRate.Controls.Add(Me.pbRateRoom)
        Me.fraSetupRate.Controls.Add(Me.pbRatePackage)
        Me.fraSetupRate.Controls.Add(Me.pbRateRev)
        Me.fraSetupRate.Controls.Add(Me.pbRateDiscount)
        Me.fraSetupRate.Controls.Add(Me.pbPeakDates)
        Me.fraSetupRate.Controls.Add(Me.pbRateMin)
        Me.fraSetupRate.Controls.Add(Me.pbRateYield)
        Me.fraSetupRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraSetupRate.Location = New System.Drawing.Point(0, 0)
        Me.fraSetupRate.Name = "fraSetupRate"
        Me.fraSetupRate.Size = New System.Drawing.Size(150, 600)
        Me.fraSetupRate.TabIndex = 4
        Me.fraSetupRate.Visible = False
        '
        'fraSetupOwner
        '
        Me.fraSetupOwner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraSetupOwner.Location = New System.Drawing.Point(0, 0)
        Me.fraSetupOwner.Name = "fraSetupOwner"
        Me.fraSetupOwner.Size = New System.Drawing.Size(150, 600)
        Me.fraSetupOwner.TabIndex = 5
        Me.fraSetupOwner.Visible = False
        '
        'fraSetupInterface
        '
        Me.fraSetupInterface.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraSetupInterface.Location = New System.Drawing.Point(0, 0)
        Me.fraSetupInterface.Name = "fraSetupInterface"
        Me.fraSetupInterface.Size = New System.Drawing.Size(150, 600)
        Me.fraSetupInterface.TabIndex = 6
        Me.fraSetupInterface.Visible = False
        '
        'subClose
        '
        Me.subClose.Controls.Add(Me.btnSubClose)
        Me.subClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subClose.Location = New System.Drawing.Point(0, 0)
        Me.subClose.Name = "subClose"
        Me.subClose.Size = New System.Drawing.Size(150, 600)
        Me.subClose.TabIndex = 7
        '
        'btnSubClose
        '
        Me.btnSubClose.Location = New System.Drawing.Point(4, 4)
        Me.btnSubClose.Name = "btnSubClose"
        Me.btnSubClose.Size = New System.Drawing.Size(140, 32)
        Me.btnSubClose.TabIndex = 0
        Me.btnSubClose.Text = "CLOSE"
        Me.btnSubClose.Visible = False
        '
        'pbSubClose
        '
        Me.pbSubClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbSubClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSubClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbSubClose.Location = New System.Drawing.Point(0, 600)
        Me.pbSubClose.Name = "pbSubClose"
        Me.pbSubClose.Size = New System.Drawing.Size(150, 40)
        Me.pbSubClose.TabIndex = 8
        Me.pbSubClose.TabStop = False
        Me.pbSubClose.Visible = False
        '
        'SubForecast
        '
        Me.SubForecast.Controls.Add(Me.pbHotelStatus)
        Me.SubForecast.Controls.Add(Me.pbOccupancyForecast)
        Me.SubForecast.Controls.Add(Me.pbMarketMixForecast)
        Me.SubForecast.Controls.Add(Me.pbYieldMgmtForecast)
        Me.SubForecast.Controls.Add(Me.pbRevenueForecast)
        Me.SubForecast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubForecast.Location = New System.Drawing.Point(0, 0)
        Me.SubForecast.Name = "SubForecast"
        Me.SubForecast.Size = New System.Drawing.Size(150, 600)
        Me.SubForecast.TabIndex = 0
        '
        'subReports
        '
        Me.subReports.Controls.Add(Me.pbStatic)
        Me.subReports.Controls.Add(Me.pbRoomTypePop)
        Me.subReports.Controls.Add(Me.pbRevenue)
        Me.subReports.Controls.Add(Me.pbCensus)
        Me.subReports.Controls.Add(Me.pbOperDepSum)
        Me.subReports.Controls.Add(Me.pbYieldMGT)
        Me.subReports.Controls.Add(Me.pbDailyRecap)
        Me.subReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subReports.Location = New System.Drawing.Point(0, 0)
        Me.subReports.Name = "subReports"
        Me.subReports.Size = New System.Drawing.Size(150, 600)
        Me.subReports.TabIndex = 1
        '
        'subUtilities
        '
        Me.subUtilities.Controls.Add(Me.pbUtilCon)
        Me.subUtilities.Controls.Add(Me.pbUtilRep)
        Me.subUtilities.Controls.Add(Me.pbUtilEma)
        Me.subUtilities.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subUtilities.Location = New System.Drawing.Point(0, 0)
        Me.subUtilities.Name = "subUtilities"
        Me.subUtilities.Size = New System.Drawing.Size(150, 600)
        Me.subUtilities.TabIndex = 2
        '
        'SubBlank
        '
        Me.SubBlank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubBlank.Location = New System.Drawing.Point(0, 0)
        Me.SubBlank.Name = "SubBlank"
        Me.SubBlank.Size = New System.Drawing.Size(150, 600)
        Me.SubBlank.TabIndex = 3
        '
        'pbHotelStatus
        '
        Me.pbHotelStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbHotelStatus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbHotelStatus.Location = New System.Drawing.Point(4, 4)
        Me.pbHotelStatus.Name = "pbHotelStatus"
        Me.pbHotelStatus.Size = New System.Drawing.Size(140, 32)
        Me.pbHotelStatus.TabIndex = 0
        Me.pbHotelStatus.TabStop = False
        '
        'pbOccupancyForecast
        '
        Me.pbOccupancyForecast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOccupancyForecast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOccupancyForecast.Location = New System.Drawing.Point(4, 40)
        Me.pbOccupancyForecast.Name = "pbOccupancyForecast"
        Me.pbOccupancyForecast.Size = New System.Drawing.Size(140, 32)
        Me.pbOccupancyForecast.TabIndex = 1
        Me.pbOccupancyForecast.TabStop = False
        '
        'pbMarketMixForecast
        '
        Me.pbMarketMixForecast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbMarketMixForecast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbMarketMixForecast.Location = New System.Drawing.Point(4, 76)
        Me.pbMarketMixForecast.Name = "pbMarketMixForecast"
        Me.pbMarketMixForecast.Size = New System.Drawing.Size(140, 32)
        Me.pbMarketMixForecast.TabIndex = 2
        Me.pbMarketMixForecast.TabStop = False
        '
        'pbYieldMgmtForecast
        '
        Me.pbYieldMgmtForecast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbYieldMgmtForecast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbYieldMgmtForecast.Location = New System.Drawing.Point(4, 112)
        Me.pbYieldMgmtForecast.Name = "pbYieldMgmtForecast"
        Me.pbYieldMgmtForecast.Size = New System.Drawing.Size(140, 32)
        Me.pbYieldMgmtForecast.TabIndex = 3
        Me.pbYieldMgmtForecast.TabStop = False
        '
        'pbRevenueForecast
        '
        Me.pbRevenueForecast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRevenueForecast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRevenueForecast.Location = New System.Drawing.Point(4, 148)
        Me.pbRevenueForecast.Name = "pbRevenueForecast"
        Me.pbRevenueForecast.Size = New System.Drawing.Size(140, 32)
        Me.pbRevenueForecast.TabIndex = 4
        Me.pbRevenueForecast.TabStop = False
        '
        'pbStatic
        '
        Me.pbStatic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbStatic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbStatic.Location = New System.Drawing.Point(4, 4)
        Me.pbStatic.Name = "pbStatic"
        Me.pbStatic.Size = New System.Drawing.Size(140, 32)
        Me.pbStatic.TabIndex = 0
        Me.pbStatic.TabStop = False
        '
        'pbRoomTypePop
        '
        Me.pbRoomTypePop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRoomTypePop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRoomTypePop.Location = New System.Drawing.Point(4, 40)
        Me.pbRoomTypePop.Name = "pbRoomTypePop"
        Me.pbRoomTypePop.Size = New System.Drawing.Size(140, 32)
        Me.pbRoomTypePop.TabIndex = 1
        Me.pbRoomTypePop.TabStop = False
        '
        'pbRevenue
        '
        Me.pbRevenue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRevenue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRevenue.Location = New System.Drawing.Point(4, 76)
        Me.pbRevenue.Name = "pbRevenue"
        Me.pbRevenue.Size = New System.Drawing.Size(140, 32)
        Me.pbRevenue.TabIndex = 2
        Me.pbRevenue.TabStop = False
        '
        'pbCensus
        '
        Me.pbCensus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbCensus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCensus.Location = New System.Drawing.Point(4, 112)
        Me.pbCensus.Name = "pbCensus"
        Me.pbCensus.Size = New System.Drawing.Size(140, 32)
        Me.pbCensus.TabIndex = 3
        Me.pbCensus.TabStop = False
        '
        'pbOperDepSum
        '
        Me.pbOperDepSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOperDepSum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOperDepSum.Location = New System.Drawing.Point(4, 148)
        Me.pbOperDepSum.Name = "pbOperDepSum"
        Me.pbOperDepSum.Size = New System.Drawing.Size(140, 32)
        Me.pbOperDepSum.TabIndex = 4
        Me.pbOperDepSum.TabStop = False
        '
        'pbYieldMGT
        '
        Me.pbYieldMGT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbYieldMGT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbYieldMGT.Location = New System.Drawing.Point(4, 184)
        Me.pbYieldMGT.Name = "pbYieldMGT"
        Me.pbYieldMGT.Size = New System.Drawing.Size(140, 32)
        Me.pbYieldMGT.TabIndex = 5
        Me.pbYieldMGT.TabStop = False
        '
        'pbDailyRecap
        '
        Me.pbDailyRecap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDailyRecap.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbDailyRecap.Location = New System.Drawing.Point(4, 220)
        Me.pbDailyRecap.Name = "pbDailyRecap"
        Me.pbDailyRecap.Size = New System.Drawing.Size(140, 32)
        Me.pbDailyRecap.TabIndex = 6
        Me.pbDailyRecap.TabStop = False
        '
        'pbUtilCon
        '
        Me.pbUtilCon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbUtilCon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbUtilCon.Location = New System.Drawing.Point(4, 4)
        Me.pbUtilCon.Name = "pbUtilCon"
        Me.pbUtilCon.Size = New System.Drawing.Size(140, 32)
        Me.pbUtilCon.TabIndex = 0
        Me.pbUtilCon.TabStop = False
        '
        'pbUtilRep
        '
        Me.pbUtilRep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbUtilRep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbUtilRep.Location = New System.Drawing.Point(4, 40)
        Me.pbUtilRep.Name = "pbUtilRep"
        Me.pbUtilRep.Size = New System.Drawing.Size(140, 32)
        Me.pbUtilRep.TabIndex = 1
        Me.pbUtilRep.TabStop = False
        '
        'pbUtilEma
        '
        Me.pbUtilEma.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbUtilEma.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbUtilEma.Location = New System.Drawing.Point(4, 76)
        Me.pbUtilEma.Name = "pbUtilEma"
        Me.pbUtilEma.Size = New System.Drawing.Size(140, 32)
        Me.pbUtilEma.TabIndex = 2
        Me.pbUtilEma.TabStop = False
        '
        'pbPropGeneral
        '
        Me.pbPropGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropGeneral.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropGeneral.Location = New System.Drawing.Point(4, 4)
        Me.pbPropGeneral.Name = "pbPropGeneral"
        Me.pbPropGeneral.Size = New System.Drawing.Size(140, 32)
        Me.pbPropGeneral.TabIndex = 0
        Me.pbPropGeneral.TabStop = False
        '
        'pbPropFixedFees
        '
        Me.pbPropFixedFees.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropFixedFees.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropFixedFees.Location = New System.Drawing.Point(4, 40)
        Me.pbPropFixedFees.Name = "pbPropFixedFees"
        Me.pbPropFixedFees.Size = New System.Drawing.Size(140, 32)
        Me.pbPropFixedFees.TabIndex = 1
        Me.pbPropFixedFees.TabStop = False
        '
        'pbPropLetters
        '
        Me.pbPropLetters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropLetters.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropLetters.Location = New System.Drawing.Point(4, 76)
        Me.pbPropLetters.Name = "pbPropLetters"
        Me.pbPropLetters.Size = New System.Drawing.Size(140, 32)
        Me.pbPropLetters.TabIndex = 2
        Me.pbPropLetters.TabStop = False
        '
        'pbPropForms
        '
        Me.pbPropForms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropForms.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropForms.Location = New System.Drawing.Point(4, 112)
        Me.pbPropForms.Name = "pbPropForms"
        Me.pbPropForms.Size = New System.Drawing.Size(140, 32)
        Me.pbPropForms.TabIndex = 3
        Me.pbPropForms.TabStop = False
        '
        'pbPropParameters
        '
        Me.pbPropParameters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropParameters.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropParameters.Location = New System.Drawing.Point(4, 148)
        Me.pbPropParameters.Name = "pbPropParameters"
        Me.pbPropParameters.Size = New System.Drawing.Size(140, 32)
        Me.pbPropParameters.TabIndex = 4
        Me.pbPropParameters.TabStop = False
        '
        'pbPropTaxes
        '
        Me.pbPropTaxes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropTaxes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropTaxes.Location = New System.Drawing.Point(4, 184)
        Me.pbPropTaxes.Name = "pbPropTaxes"
        Me.pbPropTaxes.Size = New System.Drawing.Size(140, 32)
        Me.pbPropTaxes.TabIndex = 5
        Me.pbPropTaxes.TabStop = False
        '
        'pbActivities
        '
        Me.pbActivities.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbActivities.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbActivities.Location = New System.Drawing.Point(4, 220)
        Me.pbActivities.Name = "pbActivities"
        Me.pbActivities.Size = New System.Drawing.Size(140, 32)
        Me.pbActivities.TabIndex = 6
        Me.pbActivities.TabStop = False
        '
        'pbPropCurrency
        '
        Me.pbPropCurrency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropCurrency.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropCurrency.Location = New System.Drawing.Point(4, 256)
        Me.pbPropCurrency.Name = "pbPropCurrency"
        Me.pbPropCurrency.Size = New System.Drawing.Size(140, 32)
        Me.pbPropCurrency.TabIndex = 7
        Me.pbPropCurrency.TabStop = False
        '
        'pbAccCodes
        '
        Me.pbAccCodes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAccCodes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAccCodes.Location = New System.Drawing.Point(4, 4)
        Me.pbAccCodes.Name = "pbAccCodes"
        Me.pbAccCodes.Size = New System.Drawing.Size(140, 32)
        Me.pbAccCodes.TabIndex = 0
        Me.pbAccCodes.TabStop = False
        '
        'pbAccSetup
        '
        Me.pbAccSetup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAccSetup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAccSetup.Location = New System.Drawing.Point(4, 40)
        Me.pbAccSetup.Name = "pbAccSetup"
        Me.pbAccSetup.Size = New System.Drawing.Size(140, 32)
        Me.pbAccSetup.TabIndex = 1
        Me.pbAccSetup.TabStop = False
        '
        'pbAccGL
        '
        Me.pbAccGL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAccGL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAccGL.Location = New System.Drawing.Point(4, 76)
        Me.pbAccGL.Name = "pbAccGL"
        Me.pbAccGL.Size = New System.Drawing.Size(140, 32)
        Me.pbAccGL.TabIndex = 2
        Me.pbAccGL.TabStop = False
        '
        'pbAccReport
        '
        Me.pbAccReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAccReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAccReport.Location = New System.Drawing.Point(4, 112)
        Me.pbAccReport.Name = "pbAccReport"
        Me.pbAccReport.Size = New System.Drawing.Size(140, 32)
        Me.pbAccReport.TabIndex = 3
        Me.pbAccReport.TabStop = False
        '
        'pbRoomSetup
        '
        Me.pbRoomSetup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRoomSetup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRoomSetup.Location = New System.Drawing.Point(4, 4)
        Me.pbRoomSetup.Name = "pbRoomSetup"
        Me.pbRoomSetup.Size = New System.Drawing.Size(140, 32)
        Me.pbRoomSetup.TabIndex = 0
        Me.pbRoomSetup.TabStop = False
        '
        'pbRoomQualifiers
        '
        Me.pbRoomQualifiers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRoomQualifiers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRoomQualifiers.Location = New System.Drawing.Point(4, 40)
        Me.pbRoomQualifiers.Name = "pbRoomQualifiers"
        Me.pbRoomQualifiers.Size = New System.Drawing.Size(140, 32)
        Me.pbRoomQualifiers.TabIndex = 1
        Me.pbRoomQualifiers.TabStop = False
        '
        'pbRoomTypeConfig
        '
        Me.pbRoomTypeConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRoomTypeConfig.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRoomTypeConfig.Location = New System.Drawing.Point(4, 76)
        Me.pbRoomTypeConfig.Name = "pbRoomTypeConfig"
        Me.pbRoomTypeConfig.Size = New System.Drawing.Size(140, 32)
        Me.pbRoomTypeConfig.TabIndex = 2
        Me.pbRoomTypeConfig.TabStop = False
        '
        'pbRoomPhoneExt
        '
        Me.pbRoomPhoneExt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRoomPhoneExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRoomPhoneExt.Location = New System.Drawing.Point(4, 112)
        Me.pbRoomPhoneExt.Name = "pbRoomPhoneExt"
        Me.pbRoomPhoneExt.Size = New System.Drawing.Size(140, 32)
        Me.pbRoomPhoneExt.TabIndex = 3
        Me.pbRoomPhoneExt.TabStop = False
        '
        'pbRoomHouseAccounts
        '
        Me.pbRoomHouseAccounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRoomHouseAccounts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRoomHouseAccounts.Location = New System.Drawing.Point(4, 148)
        Me.pbRoomHouseAccounts.Name = "pbRoomHouseAccounts"
        Me.pbRoomHouseAccounts.Size = New System.Drawing.Size(140, 32)
        Me.pbRoomHouseAccounts.TabIndex = 4
        Me.pbRoomHouseAccounts.TabStop = False
        '
        'pbRateSeasons
        '
        Me.pbRateSeasons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRateSeasons.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRateSeasons.Location = New System.Drawing.Point(4, 4)
        Me.pbRateSeasons.Name = "pbRateSeasons"
        Me.pbRateSeasons.Size = New System.Drawing.Size(140, 32)
        Me.pbRateSeasons.TabIndex = 0
        Me.pbRateSeasons.TabStop = False
        '
        'pbRateRoom
        '
        Me.pbRateRoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRateRoom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRateRoom.Location = New System.Drawing.Point(4, 40)
        Me.pbRateRoom.Name = "pbRateRoom"
        Me.pbRateRoom.Size = New System.Drawing.Size(140, 32)
        Me.pbRateRoom.TabIndex = 1
        Me.pbRateRoom.TabStop = False
        '
        'pbRatePackage
        '
        Me.pbRatePackage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRatePackage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRatePackage.Location = New System.Drawing.Point(4, 76)
        Me.pbRatePackage.Name = "pbRatePackage"
        Me.pbRatePackage.Size = New System.Drawing.Size(140, 32)
        Me.pbRatePackage.TabIndex = 2
        Me.pbRatePackage.TabStop = False
        '
        'pbRateRev
        '
        Me.pbRateRev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRateRev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRateRev.Location = New System.Drawing.Point(4, 112)
        Me.pbRateRev.Name = "pbRateRev"
        Me.pbRateRev.Size = New System.Drawing.Size(140, 32)
        Me.pbRateRev.TabIndex = 3
        Me.pbRateRev.TabStop = False
        '
        'pbRateDiscount
        '
        Me.pbRateDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRateDiscount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRateDiscount.Location = New System.Drawing.Point(4, 148)
        Me.pbRateDiscount.Name = "pbRateDiscount"
        Me.pbRateDiscount.Size = New System.Drawing.Size(140, 32)
        Me.pbRateDiscount.TabIndex = 4
        Me.pbRateDiscount.TabStop = False
        '
        'pbPeakDates
        '
        Me.pbPeakDates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPeakDates.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPeakDates.Location = New System.Drawing.Point(4, 184)
        Me.pbPeakDates.Name = "pbPeakDates"
        Me.pbPeakDates.Size = New System.Drawing.Size(140, 32)
        Me.pbPeakDates.TabIndex = 5
        Me.pbPeakDates.TabStop = False
        '
        'pbRateMin
        '
        Me.pbRateMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRateMin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRateMin.Location = New System.Drawing.Point(4, 220)
        Me.pbRateMin.Name = "pbRateMin"
        Me.pbRateMin.Size = New System.Drawing.Size(140, 32)
        Me.pbRateMin.TabIndex = 6
        Me.pbRateMin.TabStop = False
        '
        'pbRateYield
        '
        Me.pbRateYield.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRateYield.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRateYield.Location = New System.Drawing.Point(4, 256)
        Me.pbRateYield.Name = "pbRateYield"
        Me.pbRateYield.Size = New System.Drawing.Size(140, 32)
        Me.pbRateYield.TabIndex = 7
        Me.pbRateYield.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblCS)
        Me.Panel1.Controls.Add(Me.lblUser)
        Me.Panel1.Controls.Add(Me.lblSysdate)
        Me.Panel1.Controls.Add(Me.lblGuestRequestsPending)
        Me.Panel1.Controls.Add(Me.PbVMOnline)
        Me.Panel1.Controls.Add(Me.pbOnCall)
        Me.Panel1.Controls.Add(Me.pbLogo)
        Me.Panel1.Controls.Add(Me.pbSetup)
        Me.Panel1.Controls.Add(Me.pbAdmin)
        Me.Panel1.Controls.Add(Me.pbInfo)
        Me.Panel1.Controls.Add(Me.btnQL_B)
        Me.Panel1.Controls.Add(Me.pAdmin_menu)
        Me.Panel1.Controls.Add(Me.pSetup_menu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 128)
        Me.Panel1.TabIndex = 1
        '
        'lblCS
        '
        Me.lblCS.Location = New System.Drawing.Point(14, 3)
        Me.lblCS.Name = "lblCS"
        Me.lblCS.Size = New System.Drawing.Size(300, 16)
        Me.lblCS.TabIndex = 0
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(320, 3)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(250, 16)
        Me.lblUser.TabIndex = 1
        '
        'lblSysdate
        '
        Me.lblSysdate.Location = New System.Drawing.Point(576, 3)
        Me.lblSysdate.Name = "lblSysdate"
        Me.lblSysdate.Size = New System.Drawing.Size(120, 16)
        Me.lblSysdate.TabIndex = 2
        '
        'lblGuestRequestsPending
        '
        Me.lblGuestRequestsPending.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGuestRequestsPending.ForeColor = System.Drawing.Color.Red
        Me.lblGuestRequestsPending.Location = New System.Drawing.Point(700, 3)
        Me.lblGuestRequestsPending.Name = "lblGuestRequestsPending"
        Me.lblGuestRequestsPending.Size = New System.Drawing.Size(200, 16)
        Me.lblGuestRequestsPending.TabIndex = 3
        Me.lblGuestRequestsPending.Text = "Guest Requests Pending"
        Me.lblGuestRequestsPending.Visible = False
        '
        'PbVMOnline
        '
        Me.PbVMOnline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PbVMOnline.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PbVMOnline.Location = New System.Drawing.Point(906, 1)
        Me.PbVMOnline.Name = "PbVMOnline"
        Me.PbVMOnline.Size = New System.Drawing.Size(30, 20)
        Me.PbVMOnline.TabIndex = 4
        Me.PbVMOnline.TabStop = False
        '
        'pbOnCall
        '
        Me.pbOnCall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOnCall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOnCall.Location = New System.Drawing.Point(940, 1)
        Me.pbOnCall.Name = "pbOnCall"
        Me.pbOnCall.Size = New System.Drawing.Size(30, 20)
        Me.pbOnCall.TabIndex = 5
        Me.pbOnCall.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbLogo.Location = New System.Drawing.Point(14, 25)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(80, 58)
        Me.pbLogo.TabIndex = 6
        Me.pbLogo.TabStop = False
        '
        'pbSetup
        '
        Me.pbSetup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbSetup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSetup.Location = New System.Drawing.Point(98, 25)
        Me.pbSetup.Name = "pbSetup"
        Me.pbSetup.Size = New System.Drawing.Size(80, 58)
        Me.pbSetup.TabIndex = 7
        Me.pbSetup.TabStop = False
        '
        'pbAdmin
        '
        Me.pbAdmin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAdmin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAdmin.Location = New System.Drawing.Point(182, 25)
        Me.pbAdmin.Name = "pbAdmin"
        Me.pbAdmin.Size = New System.Drawing.Size(80, 58)
        Me.pbAdmin.TabIndex = 8
        Me.pbAdmin.TabStop = False
        '
        'pbInfo
        '
        Me.pbInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbInfo.Location = New System.Drawing.Point(859, 20)
        Me.pbInfo.Name = "pbInfo"
        Me.pbInfo.Size = New System.Drawing.Size(80, 30)
        Me.pbInfo.TabIndex = 9
        Me.pbInfo.TabStop = False
        '
        'btnQL_B
        '
        Me.btnQL_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnQL_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQL_B.Location = New System.Drawing.Point(859, 53)
        Me.btnQL_B.Name = "btnQL_B"
        Me.btnQL_B.Size = New System.Drawing.Size(80, 30)
        Me.btnQL_B.TabIndex = 10
        Me.btnQL_B.TabStop = False
        '
        'pAdmin_menu
        '
        Me.pAdmin_menu.Controls.Add(Me.pbForecast)
        Me.pAdmin_menu.Controls.Add(Me.pbReports)
        Me.pAdmin_menu.Controls.Add(Me.pbRepRep)
        Me.pAdmin_menu.Controls.Add(Me.pbSecurity)
        Me.pAdmin_menu.Controls.Add(Me.pbArchives)
        Me.pAdmin_menu.Controls.Add(Me.pbUtilities)
        Me.pAdmin_menu.Controls.Add(Me.pbPropEmail)
        Me.pAdmin_menu.Controls.Add(Me.pbHelp_admin)
        Me.pAdmin_menu.Controls.Add(Me.pbClose_admin)
        Me.pAdmin_menu.Location = New System.Drawing.Point(0, 90)
        Me.pAdmin_menu.Name = "pAdmin_menu"
        Me.pAdmin_menu.Size = New System.Drawing.Size(1024, 34)
        Me.pAdmin_menu.TabIndex = 11
        '
        'pSetup_menu
        '
        Me.pSetup_menu.Controls.Add(Me.pbProperty)
        Me.pSetup_menu.Controls.Add(Me.pbAccounting)
        Me.pSetup_menu.Controls.Add(Me.pbRooms)
        Me.pSetup_menu.Controls.Add(Me.pbRates)
        Me.pSetup_menu.Controls.Add(Me.pbOwners)
        Me.pSetup_menu.Controls.Add(Me.pbInterfaces)
        Me.pSetup_menu.Controls.Add(Me.pbHelp)
        Me.pSetup_menu.Controls.Add(Me.pbClose)
        Me.pSetup_menu.Location = New System.Drawing.Point(0, 90)
        Me.pSetup_menu.Name = "pSetup_menu"
        Me.pSetup_menu.Size = New System.Drawing.Size(1024, 34)
        Me.pSetup_menu.TabIndex = 12
        '
        'pbForecast
        '
        Me.pbForecast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbForecast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbForecast.Location = New System.Drawing.Point(2, 2)
        Me.pbForecast.Name = "pbForecast"
        Me.pbForecast.Size = New System.Drawing.Size(100, 30)
        Me.pbForecast.TabIndex = 0
        Me.pbForecast.TabStop = False
        '
        'pbReports
        '
        Me.pbReports.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbReports.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbReports.Location = New System.Drawing.Point(106, 2)
        Me.pbReports.Name = "pbReports"
        Me.pbReports.Size = New System.Drawing.Size(100, 30)
        Me.pbReports.TabIndex = 1
        Me.pbReports.TabStop = False
        '
        'pbRepRep
        '
        Me.pbRepRep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRepRep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRepRep.Location = New System.Drawing.Point(210, 2)
        Me.pbRepRep.Name = "pbRepRep"
        Me.pbRepRep.Size = New System.Drawing.Size(100, 30)
        Me.pbRepRep.TabIndex = 2
        Me.pbRepRep.TabStop = False
        '
        'pbSecurity
        '
        Me.pbSecurity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbSecurity.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSecurity.Location = New System.Drawing.Point(314, 2)
        Me.pbSecurity.Name = "pbSecurity"
        Me.pbSecurity.Size = New System.Drawing.Size(100, 30)
        Me.pbSecurity.TabIndex = 3
        Me.pbSecurity.TabStop = False
        '
        'pbArchives
        '
        Me.pbArchives.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbArchives.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbArchives.Location = New System.Drawing.Point(418, 2)
        Me.pbArchives.Name = "pbArchives"
        Me.pbArchives.Size = New System.Drawing.Size(100, 30)
        Me.pbArchives.TabIndex = 4
        Me.pbArchives.TabStop = False
        '
        'pbUtilities
        '
        Me.pbUtilities.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbUtilities.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbUtilities.Location = New System.Drawing.Point(522, 2)
        Me.pbUtilities.Name = "pbUtilities"
        Me.pbUtilities.Size = New System.Drawing.Size(100, 30)
        Me.pbUtilities.TabIndex = 5
        Me.pbUtilities.TabStop = False
        '
        'pbPropEmail
        '
        Me.pbPropEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPropEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPropEmail.Location = New System.Drawing.Point(626, 2)
        Me.pbPropEmail.Name = "pbPropEmail"
        Me.pbPropEmail.Size = New System.Drawing.Size(100, 30)
        Me.pbPropEmail.TabIndex = 6
        Me.pbPropEmail.TabStop = False
        '
        'pbHelp_admin
        '
        Me.pbHelp_admin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbHelp_admin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbHelp_admin.Location = New System.Drawing.Point(730, 2)
        Me.pbHelp_admin.Name = "pbHelp_admin"
        Me.pbHelp_admin.Size = New System.Drawing.Size(100, 30)
        Me.pbHelp_admin.TabIndex = 7
        Me.pbHelp_admin.TabStop = False
        '
        'pbClose_admin
        '
        Me.pbClose_admin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClose_admin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbClose_admin.Location = New System.Drawing.Point(834, 2)
        Me.pbClose_admin.Name = "pbClose_admin"
        Me.pbClose_admin.Size = New System.Drawing.Size(100, 30)
        Me.pbClose_admin.TabIndex = 8
        Me.pbClose_admin.TabStop = False
        '
        'pbProperty
        '
        Me.pbProperty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbProperty.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbProperty.Location = New System.Drawing.Point(2, 2)
        Me.pbProperty.Name = "pbProperty"
        Me.pbProperty.Size = New System.Drawing.Size(100, 30)
        Me.pbProperty.TabIndex = 0
        Me.pbProperty.TabStop = False
        '
        'pbAccounting
        '
        Me.pbAccounting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAccounting.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAccounting.Location = New System.Drawing.Point(106, 2)
        Me.pbAccounting.Name = "pbAccounting"
        Me.pbAccounting.Size = New System.Drawing.Size(100, 30)
        Me.pbAccounting.TabIndex = 1
        Me.pbAccounting.TabStop = False
        '
        'pbRooms
        '
        Me.pbRooms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRooms.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRooms.Location = New System.Drawing.Point(210, 2)
        Me.pbRooms.Name = "pbRooms"
        Me.pbRooms.Size = New System.Drawing.Size(100, 30)
        Me.pbRooms.TabIndex = 2
        Me.pbRooms.TabStop = False
        '
        'pbRates
        '
        Me.pbRates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbRates.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbRates.Location = New System.Drawing.Point(314, 2)
        Me.pbRates.Name = "pbRates"
        Me.pbRates.Size = New System.Drawing.Size(100, 30)
        Me.pbRates.TabIndex = 3
        Me.pbRates.TabStop = False
        '
        'pbOwners
        '
        Me.pbOwners.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOwners.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOwners.Location = New System.Drawing.Point(418, 2)
        Me.pbOwners.Name = "pbOwners"
        Me.pbOwners.Size = New System.Drawing.Size(100, 30)
        Me.pbOwners.TabIndex = 4
        Me.pbOwners.TabStop = False
        '
        'pbInterfaces
        '
        Me.pbInterfaces.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbInterfaces.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbInterfaces.Location = New System.Drawing.Point(522, 2)
        Me.pbInterfaces.Name = "pbInterfaces"
        Me.pbInterfaces.Size = New System.Drawing.Size(100, 30)
        Me.pbInterfaces.TabIndex = 5
        Me.pbInterfaces.TabStop = False
        '
        'pbHelp
        '
        Me.pbHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbHelp.Location = New System.Drawing.Point(626, 2)
        Me.pbHelp.Name = "pbHelp"
        Me.pbHelp.Size = New System.Drawing.Size(100, 30)
        Me.pbHelp.TabIndex = 6
        Me.pbHelp.TabStop = False
        '
        'pbClose
        '
        Me.pbClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbClose.Location = New System.Drawing.Point(730, 2)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(100, 30)
        Me.pbClose.TabIndex = 7
        Me.pbClose.TabStop = False
        '
        'frmManagement
        '
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.IsMdiContainer = True
        Me.Controls.Add(Me.PanelSub)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Management"
        Me.Name = "frmManagement"
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInterfaces, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOwners, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRooms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAccounting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProperty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbClose_admin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelp_admin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUtilities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArchives, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSecurity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRepRep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAdmin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRateYield, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRateMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPeakDates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRateDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRateRev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRatePackage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRateRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRateSeasons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoomHouseAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoomPhoneExt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoomTypeConfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoomQualifiers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoomSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAccReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAccGL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAccSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAccCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbActivities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropLetters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropFixedFees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPropGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUtilEma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUtilRep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUtilCon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDailyRecap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbYieldMGT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOperDepSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCensus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoomTypePop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStatic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRevenueForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbYieldMgmtForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMarketMixForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOccupancyForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHotelStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSubClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pSetup_menu.ResumeLayout(False)
        Me.pAdmin_menu.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SubBlank.ResumeLayout(False)
        Me.subUtilities.ResumeLayout(False)
        Me.subReports.ResumeLayout(False)
        Me.SubForecast.ResumeLayout(False)
        Me.subClose.ResumeLayout(False)
        Me.fraSetupInterface.ResumeLayout(False)
        Me.fraSetupOwner.ResumeLayout(False)
        Me.fraSetupRate.ResumeLayout(False)
        Me.fraSetupRoom.ResumeLayout(False)
        Me.fraSetupAccounting.ResumeLayout(False)
        Me.fraSetupProperty.ResumeLayout(False)
        Me.pAdmin_tabs.ResumeLayout(False)
        Me.PanelSub.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
