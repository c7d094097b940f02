Option Compare Text
Imports BelroVan.Areas.Management.Setup.Interfaces.ElectronicLocks
Imports BelroVan.Business
Imports BelroVan.Container
Imports BelroVan.Controls
Imports BelroVan.Data
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports Autofac

Module modMain

    Public gfrmSubMain As Form
    Public gsaLanguage() As String, gsaMessage() As String
    Public NewMain As frmMain, NewParent As Form
    Public frmCA As frmSetIntAccCA
    Public frmCC As frmSetIntAccCC
    Public frmCR As frmSetIntAccCR
    Public frmEL As frmSetIntAccEL
    Public frmIC As frmSetIntAccIC
    Public frmICA As frmSetIntAccICA
    Public frmIRM As frmSetIntAccIRM
    Public frmPBX As frmSetIntAccPBX
    Public frmR As frmSetIntAccR
    Public frmVM As frmSetIntAccVM
    Public frmPop As frmPopUp
    Public frmChat As frmRemoteChat
    Public frmMB As frmSetIntAccMB
    Public KeyShortCut, KeyShortCutFlag As Integer
    Public LastParent As eMode, LastOption As Integer
    Public frmQuickLink As frmKeyPreview
    Friend gdatRoomChartBegin As Date, gdatExpireDate As Date
    Public dSign_Off_Timer As Date
    Public bIs_NightAudit_Form As Boolean
    Public bIs_POS_Monitor_Form As Boolean
    Public gbVM_Lite As Boolean = False


#Region "Forms Pic Viewing"

    ''' <summary>
    ''' The start's first step, before its first window (the forms below, which the module makes
    ''' when it initialises, before Main's first line): Xlib is made safe for threads.
    ''' </summary>
    Private ReadOnly mbXlibThreads As Boolean = InitXlibThreads()

    ''' <summary>
    ''' These forms are created when the module initialises, which happens before Main runs. Their
    ''' constructors therefore run before the TLS setting, the DI container and the database exist.
    ''' </summary>
    Public frmPic As New frmPics
    Public frmSAM_pic As New frmSAM_pics
    Public frmMaintenance_pic As New frmMaintenance_pics
    Public frmManagement_pic As New frmManagement_pics
    Public frmFrontOffice_pic As New frmFrontOffice_pics

#End Region '************************************************************************************
#Region "Routing"
    ' Used to route code to most recent form referencing an object
    Friend gResID As Integer = 0
    Friend gSubFolioID As Integer = 0
    Friend gGuestHistoryID As Integer = 0
    Friend gFolioNumber As String = ""
    Friend gFolioName As String = ""

    Public gstrRoomNum_1 As String = "", gstrRoomNum_2 As String = "", gstrRoomNum_3 As String = "", gstrRoomNum_4 As String = ""
    Public gintGroupID_1 As Integer = 0, gintGroupID_2 As Integer = 0, gintGroupID_3 As Integer = 0, gintGroupID_4 As Integer = 0
    Public gintHouseID_1 As Integer = 0, gintHouseID_2 As Integer = 0, gintHouseID_3 As Integer = 0, gintHouseID_4 As Integer = 0
    Public gstrFolioNum_1 As String = "", gstrFolioNum_2 As String = "", gstrFolioNum_3 As String = "", gstrFolioNum_4 As String = ""
    Public gstrGFolioNum_1 As String = "", gstrGFolioNum_2 As String = "", gstrGFolioNum_3 As String = "", gstrGFolioNum_4 As String = ""
    Public gbolIsNightAuditRunning As Boolean = False
    Friend gGroupID As Integer = 0
    Friend gResGroupID As Integer = 0
    Friend gCLID As Integer = 0
    Friend gPayID As Integer = 0
    Friend gTAID As Integer = 0
    Friend gOwnerID As Integer = 0 'For POS
    Friend gOwnerRoomID As Integer = 0 'For POS
    Friend gstrPrivateKEK As String = "" 'For PMS
    Friend gstrPrivateDEK As String = "" 'For PMS
    Friend gstrPublicDEK As String = "" 'For POS
#End Region

#Region "filter key"
    Public oWinMsgFilter As New clsWinMsgFilter
#End Region

    Private Declare Function XInitThreads Lib "libX11.so.6" () As Integer

    ''' <summary>
    ''' Makes Xlib safe for threads where the windows are X11's (Mono on Unix): Mono's X11 driver
    ''' leaves a Graphics of its hidden window to the finalizer thread for each new form, and that
    ''' thread's Xlib calls then run beside the program's own; without XInitThreads the program dies
    ''' some seconds after a dialog closes. True when Xlib is safe for threads.
    ''' </summary>
    Friend Function InitXlibThreads() As Boolean
        Return Environment.OSVersion.Platform <> PlatformID.Unix OrElse XInitThreads() <> 0
    End Function

    ''' <summary>The forms open at the window thread's last idle, and the closed ones a screen still holds.</summary>
    Private ReadOnly mFormsOpen As New HashSet(Of Form), mFormsClosed As New HashSet(Of Form)

    ''' <summary>
    ''' Application.Idle: the window thread holds every form it has seen open; at its first idle after
    ''' one has closed it lets go of the closed ones and collects, so that what no screen holds any more
    ''' is finalized while it waits. The dialogs that the screens show and never dispose were finalized
    ''' by the finalizer thread at whatever collection came while the screens drew, and Mono's
    ''' finalizers free GDI+ and X11 resources (their Graphics, back-buffer pixmaps, fonts, pictures)
    ''' beside the window thread's own calls into libgdiplus, cairo and Xlib.
    ''' </summary>
    Friend Sub ReleaseClosedForms(sender As Object, e As EventArgs)
        Dim open As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        mFormsOpen.ExceptWith(open)
        If mFormsOpen.Count > 0 Then
            Dim closed As List(Of WeakReference) = Nothing
            ' Let go on a thread of its own: no reference to them stays on this thread's stack, which
            ' Mono's collector scans, to keep them alive.
            Dim t As New Threading.Thread(Sub()
                                              closed = mFormsOpen.Concat(mFormsClosed).Select(Function(f) New WeakReference(f)).ToList()
                                              mFormsOpen.Clear()
                                              mFormsClosed.Clear()
                                          End Sub)
            t.Start()
            t.Join()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            mFormsClosed.UnionWith(closed.Select(Function(w) CType(w.Target, Form)).Where(Function(f) f IsNot Nothing))
        End If
        mFormsClosed.ExceptWith(open)
        mFormsOpen.UnionWith(open)
    End Sub

    <STAThread>
    Sub Main()
        ' Support tls1.2 with weak default systems
        Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False

        SetUpDi()

        Dim NewDomain As AppDomain = AppDomain.CurrentDomain
        Dim sLine, sDatabaseExt As String
        Dim saInt() As String
        sDatabaseExt = ""
        sLine = ""
        'Add Application Message Filter
        Application.AddMessageFilter(CType(oWinMsgFilter, IMessageFilter))

        ' Add a call back when ANY unhandled exception is encountered
        AddHandler NewDomain.UnhandledException, New UnhandledExceptionEventHandler(AddressOf FatalErrorHandler)
        ' An exception a screen leaves unhandled on the window thread gets the same error window and the
        ' program goes on, as under .NET; Mono otherwise lets it end the open windows' message loops.
        AddHandler Application.ThreadException, Sub(sender, e) FatalErrorHandler(sender, New UnhandledExceptionEventArgs(e.Exception, False))
        ' Forms are let go of, and finalized, on this thread (see ReleaseClosedForms).
        AddHandler Application.Idle, AddressOf ReleaseClosedForms

        gdatExpireDate = VM_Date.ParseUS("8/11/2009")
        ' The text after the first "-" anywhere in the full command line is compared, including
        ' the executable path. It must equal "t" exactly, case-insensitively under Option Compare
        ' Text, so "-t" followed by further arguments does not switch on training mode.
        saInt = Split(Environment.CommandLine, "-", , vbTextCompare)
        If saInt.Length > 1 Then
            If saInt(1) = "t" Then
                VM_App.bTrainingMode = True
                sDatabaseExt = "VM_Train"
            End If
        End If
        ' Init must come after the command line check, because training mode changes the database
        ' extension passed here.
        SQLServer.Init(0, sDatabaseExt)


        VM_Date.VM_InitDates()
        ' SystemParam must have at least one row; only the first row is read.
        Dim tblMain As DataTable = SQLServer.ExecSQLReturnDT("SELECT [CurrencySymbol], [TimeFormat], [DateFormat], [HomeCurrencyID], [LangID], [ReportsCurrencySymbol], [PaperSizeID] FROM SystemParam", "NewTable")
        ' LangID, CurrencySymbol and PaperSizeID are assigned without a DBNull check, so those
        ' columns must hold values or startup fails here.
        VM_EmpLogIn.LangID = tblMain.Rows(0).Item("LangID")
        Translate.LanguageID = tblMain.Rows(0).Item("LangID")
        Culture.CurrencySymbol = tblMain.Rows(0).Item("CurrencySymbol")

        ' IIf evaluates both branches, so ToString also runs on a DBNull value; DBNull.ToString
        ' returns an empty string, so this does not throw.
        Culture.ReportsCurrencySymbol = IIf(IsDBNull(tblMain.Rows(0).Item("ReportsCurrencySymbol")), "", tblMain.Rows(0).Item("ReportsCurrencySymbol").ToString())
        ReportFactory.PaperSize = tblMain.Rows(0).Item("PaperSizeID")

        ' The main form is built after language and currency are set, but before the licence is
        ' parsed and the interfaces below are configured.
        NewMain = New frmMain()

#Region "Licensing Keys"
        'Use "Application Settings" at startup to determine what license keys are listed then parse and help danage..
        LicenseKey.sbParseLicKey()
        gbVM_Lite = LicenseKey.VM_Lite
        If gbVM_Lite Then
            'Check for Device Server Running on stand alone system
            If Utility.GetDeviceServer <> "" AndAlso Utility.GetDeviceServer <> Environment.MachineName Then
                MsgBox(Translate.Translate_sStr("BelroVan Lite is a Stand Alone System and requires a running Device Server!"))
                Exit Sub
            End If
        End If

        ' Each licensed interface below is configured independently, so several can be active
        ' together, each filling its own VM_ holder.
        If LicenseKey.CRBestWestern2 = True Then
            'Determine Hotel manually used for AddressOf Post Shipping Info (via TwoWay Class...)
            'HotelID: passed along with "Password" for credientials to verify account user.
            '--This is a temp Version of VM that supports multi Instance  of VM to support Multi Companies of Hotels.
            '--In future will create New Wizard setup for VM and login setup for TWDesktop without having to manually
            '-- hard code HID for each property. FOR NOW (As of 03/12/2013)
            VM_TW.HID = TwoWay.GetHotelID("CR2")
            ' Every interface block takes its currency code from TwoWay.GetCurrencyCode, not from
            ' its own interface class.
            VM_TW.CentralResTypeID = CentralResType.eCR2
            VM_TW.CurrencyCode = TwoWay.GetCurrencyCode()
            VM_TW.XMLVersion = TwoWay.GetXMLVersion()
            VM_TW.ClientID = TwoWay.GetClientID()
            VM_TW.Fall2013Groups = TwoWay.IsFall2013Groups()

            VM_TW.ConvertCurrency = TwoWay.IsCurrencyConversion()    'Convert foreign currency to US$
            VM_TW.CurrencyFactor = TwoWay.GetCurrencyFactor()         'Get current rate of exchange for foreign currencies

            VM_TW.IsSureStay = TwoWay.IsSureStay()
            VM_TW.MaxGDSDays = TwoWay.GetMaxGDSDays()
            VM_TW.MaxRateDays = TwoWay.GetMaxRateDays()
            VM_TW.IsJSONEnabled = TwoWay.IsJsonEnabled()
        End If
        If LicenseKey.CRExpedia Then
            'FS#182 expedia properites
            Call Expedia.Load_VM_EX()
        End If
        If LicenseKey.CRSynXis Then
            'FS#593 SynXis interface
            VM_SY.HID = SynXis.GetHotelID()
            VM_SY.CentralResTypeID = CentralResType.eSynXis 'SynXis
            VM_SY.CurrencyCode = TwoWay.GetCurrencyCode()
            VM_SY.MaxGDSDays = SynXis.MaxGDSDays()
        End If
        If LicenseKey.CRTravelClick Then
            'FS#783 Travel Click interface
            VM_TC.HID = TravelClick.GetHotelID()
            VM_TC.CentralResTypeID = CentralResType.eTravelClick
            VM_TC.CurrencyCode = TwoWay.GetCurrencyCode()
            VM_TC.MaxGDSDays = TravelClick.TC_MaxGDSDays()
        End If

        If LicenseKey.CRGenaRes Then
            'FS#494 Gena-Res interface
            VM_GR.HID = GenaRes.GetHotelID()
            VM_GR.CentralResTypeID = CentralResType.eGenaRes
            VM_GR.CurrencyCode = TwoWay.GetCurrencyCode()
            VM_GR.XMLVersion = GenaRes.GetXMLVersion()
            VM_GR.MaxGDSDays = GenaRes.GR_MaxGDSDays
        End If
        If LicenseKey.CRInnLink Then
            VM_IL.HID = InnLink.GetHotelID()
            VM_IL.CentralResTypeID = CentralResType.eInnLink
            VM_IL.CurrencyCode = TwoWay.GetCurrencyCode()
            VM_IL.XMLVersion = InnLink.GetXMLVersion()
            VM_IL.MaxGDSDays = InnLink.MaxGDSDays
        End If
        If LicenseKey.CRWindSurfer Then
            'FS#430
            Call WindSurfer.Load_VM_WI()
        End If
        ' Either SiteMinder licence loads the same settings.
        If LicenseKey.CRSiteMinder OrElse LicenseKey.CRSiteMinder2 Then
            'FS#411
            Call SiteMinder.Load_VM_SM()
        End If
        If LicenseKey.CREZ_Yield Then
            VM_EY.HID = EZ_Yield.GetHotelID
            VM_EY.CentralResTypeID = CentralResType.eEZYield 'EZYield
            VM_EY.CurrencyCode = TwoWay.GetCurrencyCode()
            VM_EY.MaxGDSDays = EZ_Yield.MaxGDSDays
        End If
        If LicenseKey.CRPegasus Then
            VM_PG.HID = Pegasus.GetHotelID
            VM_PG.CentralResTypeID = CentralResType.ePegasus
            VM_PG.CurrencyCode = TwoWay.GetCurrencyCode()
            VM_PG.MaxGDSDays = Pegasus.MaxGDSDays
        End If
        If LicenseKey.CRMakeRes Then
            VM_MR.HID = MakeRes.GetHotelID
            VM_MR.CentralResTypeID = CentralResType.eMakeRes
            VM_MR.CurrencyCode = TwoWay.GetCurrencyCode()
            Call MakeRes.Load_VM_MR()
        End If
        If LicenseKey.CRReservIT Then
            VM_IP.HID = InnPoints.GetHotelID
            VM_IP.CentralResTypeID = CentralResType.eInnPoints
            VM_IP.CurrencyCode = TwoWay.GetCurrencyCode()
            Call InnPoints.Load_VM_IP()
        End If
        ' This licence fills VM_VM from RateTiger and tags it eRateTiger.
        If LicenseKey.CRBelroVan Then
            VM_VM.HID = RateTiger.GetHotelID
            VM_VM.CentralResTypeID = CentralResType.eRateTiger
            VM_VM.CurrencyCode = TwoWay.GetCurrencyCode()
            Call RateTiger.Load_VM_VM()
        End If
#End Region
        ' ShowDialog runs the main window's message loop until it closes. Exceptions that escape
        ' it on this thread are shown here; those on other threads reach FatalErrorHandler
        ' instead.
        Try
            NewMain.ShowDialog()
        Catch ex As Exception
            Dim frmErrLog As New frmErrorLog
            frmErrorLog.mException = ex
            frmErrLog.ShowDialog()
        Finally
            ' Runs whether the window closed normally or an error dialog was shown.
            NewMain.Close()
        End Try
    End Sub

    Public Sub FatalErrorHandler(sender As Object, args As UnhandledExceptionEventArgs)
        Dim Ex As Exception = DirectCast(args.ExceptionObject, Exception)
        Dim frmErrLog As New frmErrorLog
        frmErrorLog.mException = Ex
        frmErrLog.ShowDialog()
    End Sub

    Private _container As IContainer

    ''' <summary>
    ''' Must run before any form that resolves services is constructed; Main calls it before the
    ''' main form is built.
    ''' </summary>
    Private Sub SetUpDi()
        Dim containerBuilder = New ContainerBuilder()
        containerBuilder.RegisterModule(New BusinessModule())
        containerBuilder.RegisterModule(New DataModule())
        containerBuilder.RegisterModule(New SharedServicesModule())
        containerBuilder.RegisterModule(New ControlsModule())
        ' These map specific implementations to the interfaces the modules above do not bind here.
        containerBuilder.RegisterType(Of Business.Sweden.Export.SwedishAccomodationGenerator)().As(Of ISwedishAccomodationGenerator)()
        containerBuilder.RegisterType(Of [Shared].Services.Mexico.InvoiceOne.InvoiceOneWebservices)().As(Of IMexTaxWebService)()
        containerBuilder.RegisterType(Of [Shared].Services.Mexico.InvoiceOne.InvoiceOneWebserviceSettings)().As(Of IMexTaxWebserviceSettingsProvider)()
        ' Registers every concrete type in this assembly as itself, so forms and classes here can
        ' be resolved without explicit registration.
        containerBuilder.RegisterAssemblyTypes(System.Reflection.Assembly.GetExecutingAssembly())
        _container = containerBuilder.Build()
        ' The container is handed over only after Build; it cannot take further registrations
        ' after this.
        FormsHelper.SetupDi(_container)
    End Sub

    ''' <summary>
    ''' Numbered implicitly from 0 in member order. Group headers such as TravelAgents and
    ''' NightAudit take values in the same sequence as their items.
    ''' </summary>
    Public Enum Accounting
        CityLedger = 0
        clsSearchCL
        clsAccListing
        clsPriInvoices
        clsPriStatements
        clsAgiReport
        clsOverCredit
        clsMemBilling
        clsTransLog
        clAccountDetail
        clPayments
        clHisPayListing
        clHisInvListing
        clTraLogAjustVoid
        TravelAgents
        tasTAListing
        tasComPayable
        tasAgiReport
        tasVoidChecks
        tas1009WorkSheet
        tasSetup
        tasTransLog
        taAccountDetail
        taHistory
        tacheckReconcilation
        OwnerStatement
        ossPostCharges
        ossOwnListing
        ossOwnRevReport
        ossOwnPaybles
        ossVoidChecks
        oss1099WorkSheet
        ossSetup
        ossTransLog
        osAccountDetail
        osHistroy
        NightAudit
        nasGuestsDueOut
        nasNoShow
        nasPreAuditReport
        nasOpeCashOut
        nasOpeTransaction
        nasTACommissions
        nasCR2ErrorLog
        nasOneButtonAudit
        naNAonly
        naReprintReports
        naDefRepSettings
        naNADRCCTRans
        naNADRDailyTransLog
        naNADRDetailListing
        naNADRGenLedger
        naNADROperTrans
        naNADRRoomTax
        naNADRSalesReferral
        naNADRSalesRsForStay
        naNADRSalesMktSeg
        naNADRStaticRecap
        naNADRTaxExemptReps
        naItalyStatistics
        naLordatixElite
    End Enum

    ''' <summary>
    ''' Numbered implicitly from 0 in member order; reordering changes the value of every later
    ''' member.
    ''' </summary>
    Public Enum Management
        ForecastHotelStatus = 0
        ForecastOccupancy
        ForecastRevenue
        ForecastMarket
        ForecastRoomType
        ForecastMarketMix
        ForecastYield
        ReportsStatistic
        ReportsRoomType
        ReportsYield
        ReportsRevenue
        ReportsOperDeps
        ReportsDailyRecap
        ReprintReports
        Security
        Archives
        UtilityEmail
        UtilityReprint
        UtilityConfigure
        PropertyGeneral
        PropertyFixedFees
        PropertyEmail
        PropertyLetters
        PropertyForms
        PropertyParameters
        PropertyCurrency
        PropertyTaxes
        PropertyTouristTaxes
        PropertyElectronicInvoice
        AccountingReportHeadings
        AccountingCodes
        AccountingCodeSetup
        AccountingCodeSetupMode
        AccountingDefinitions
        RoomSetup
        RoomQualifiers
        RoomTypeConfig
        RoomPhones
        RoomHouseAccount
        RateSeasons
        RateRoomRates
        RatePackage
        RateRevDistribution
        RateDiscounts
        RateDiscountSetup
        RateYieldMgmt
        TWOverrideRates
        RateMinNightStay
        Owner
        Interfaces
        Help_admin
        Help_setup
        Close_admin
        Close_setup
        ReportsCensus
        Activities
        Spesometro
        Info
    End Enum

#Region "enum used in several forms"
    Public Enum Acc_Btn
        btnCitLed
        btnTraAge
        btnOwnSta
    End Enum
    ''' <summary>
    ''' Values start at 1, so a default eMode of 0, such as LastParent before it is assigned,
    ''' matches no mode.
    ''' </summary>
    Public Enum eMode : NA = 0 : FrontOffice = 1 : Accounting = 2 : Housekeeping = 3 : Maintenance = 4 : SalesMarket = 5 : Management = 6 : RevManagement = 7 : POS = 8 : Source = 9 : Close = 10
    End Enum
    ''' <summary>
    ''' Values are implicit from 0 and follow member order. The trailing numbers only mirror that
    ''' order, so inserting a member shifts every later value and its comment.
    ''' </summary>
    Public Enum FrontOffice
        Reservation = 0     '0
        GuestAccount        '1
        Rate                '2
        Deposit             '3
        Activities          '4
        History             '5
        ModDetail           '6
        Search              '7
        Availability        '8
        RoomChart           '9
        WaitList            '10
        WaitListVer         '11
        Regrets             '12
        PrePrint            '13
        Group               '14
        GroupActivities     '15
        GroSearch           '16
        GroAvailable        '17
        GroHotList          '18
        GroCheckIn          '19
        GroCancel           '20
        GroupAccount        '21
        GroupRoom           '22
        GroupPickUps        '23
        GroupDeposit        '24
        GroupModDetail      '25
        GroRepRoomList      '26
        GroRepForecast      '27
        GroReportsHistory   '28
        Cashiering          '29
        CashGroup           '30
        CashHouse           '31
        CashSearch          '32
        PBX                 '33
        PBXGroup            '34
        PBXArrival          '35
        PBXDeparture        '36
        RoomRack            '37
        SupResPre           '38
        SupResSpe           '39
        SupResNon           '40
        SupResHot           '41
        SupResLos           '42
        SupResRea           '43
        SupResInf           '44
        SupStaSch           '45
        SupStaShf           '46
        SupGuestServices    '47
        SupOpeDepUnv        '48
        SupOpeDepVer        '49
        SupOpeBnk           '50
        SupReports          '51
        SupReport2          '52
        SupReport3          '53
        SupReport4          '54
        SupReport5          '55
        SupReport6          '56
        SupReport7          '57
        SupReport8          '58
        SupReport9          '59
        SubReport10         '60
        SupSystemMaint      '61
        SupSysInt           '62
        SupSysIntCC         '63
        Reports             '64
        Report2             '65
        Report3             '66
        Report4             '67
        Report5             '68
        Report6             '69
        Report7             '70
        Report8             '71
        Report9             '72
        ReportAirport       '73
        ReportActivity      '74
        Utility             '75
        Help                '76
        Close               '77
        GroRepRoomListLabel '78
        ResRoomMember       '79
        ResBook             '80
        SupGueReq           '81
        Person              '82
        Account             '83
    End Enum
    ''' <summary>
    ''' Numbered implicitly from 0 in member order; new members belong at the end to keep existing
    ''' values.
    ''' </summary>
    Public Enum HouseKeeping
        RoomAssignment          '0
        MaidInstructions        '1
        AssignmentReport        '2
        RoomStatus              '3
        RoomDiscrepancy         '4
        RoomAlert               '5
        StatusReport            '6
        DiscrepancyReport       '7
        LostFound               '8
        LostFoundSearch         '9
        ReportSupply            '10
        ReportTimeAllotment     '11
        ReportServiceHistory    '12
        SetupHouseKeeping       '13
        SetupSuppyUsage         '14
        SetupTimeAllotment      '15
        Help                    '16
        Close                   '17
        Arrivals                '18
        RoomStatusHistory       '19
    End Enum
    Public Enum Maintenance
        WorkOrder                    '0
        WorkOrderSearch              '1
        PreventativeMaintenance      '2
        PreventativeMaintenanceSearch '3
        Warranty                     '4
        WarrantySearch               '5
        WorkOrderAnalysis            '6
        PreventativeMaintenanceAnalysis  '7
        SetupMaintenance             '8
        SetupPreventativeItems       '9
        SetupWarrantyItems           '10
        Help                         '11
        Close                        '12
        Info                         '13
    End Enum
    Public Enum SAM
        Source                      '0
        SourceListing               '1
        TravelAgent                 '2
        TravelAgentListing          '3
        CityLedger                  '4
        CityLedgerListing           '5
        GuestProfiler               '6
        MarketingGuest              '7
        MarketingSource             '8
        MarketingTravel             '9
        MarketingCity               '10
        Import                      '11
        Export                      '12
        ReportsMarketing            '13
        ReportsHotelStatus          '14
        ReportsForecastGroups       '15
        ReportsForecastSource       '16
        ReportsForecastTravel       '17
        ReportsForecastCity         '18
        ReportsForecastMarket       '19
        ReportsForecastReferal      '20
        ReportsForecastReason       '21
        ReportsForecastGuest        '22
        ReportsForecastFCO          '23
        ReportsForecastMarketMix    '24
        ReportsForecastYieldMgt     '25
        ReportsHistoryGroups        '26
        ReportsHistorySource        '27
        ReportsHistoryTravel        '28
        ReportsHistoryCity          '29
        ReportsHistoryMarket        '30
        ReportsHistoryReferal       '31
        ReportsHistoryReason        '32
        ReportsHistoryRoomType      '33
        ReportsHistoryYieldMgt      '34
        ReportsHistoryDiscount      '35
        Setup                       '36
        Help                        '37
        Close                       '38
        ReportsForecastDiscountCode '39
        ReportsForecastReservationOrigination '40
        ReportsHistoryReservationOrigination  '41
        ReportsDemographicForecast  '42
        ReportsDemographicHistory   '43
        SourceOfBusiness            '44
        Info                        '45
    End Enum
    ''' <summary>
    ''' Starts at 1, so 0 is not a valid status.
    ''' </summary>
    Public Enum ReservationStatus
        'for edterWHY_STATUS
        CheckedIn = 1
        CheckedOut = 2
        Guaranteed = 3
        Hold = 4
        Canceled = 5
        'names other forms use for the same statuses: a new reservation starts at Hold, a deposit makes it Guaranteed
        Reserved = Hold
        Confirmed = Guaranteed
        New_ = Hold
        Checked_In = CheckedIn
        Cancelled = Canceled
        'no ResStatus row carries these
        Waitlisted = 6
        RoomConvert = 7
        ConfirmedNotIn = 8
    End Enum
    'a group's status: a saved group is held, a pre-registered one guaranteed
    Public Enum ResStatus
        CheckedIn = ReservationStatus.CheckedIn
        PreRegistered = ReservationStatus.Guaranteed
        Saved = ReservationStatus.Hold
    End Enum
    ''' <summary>
    ''' Values are explicit, so reordering the lines does not change them.
    ''' </summary>
    Public Enum ReservationMode
        NewReservation = 0
        Guest = 1
        GuestAccount = 2
        Deposit = 3  'not used for now
        Activity = 4
        History = 5
        ModDetail = 6   'not used for now
    End Enum
    Public Enum SAMReportsMode
        GroupsForecast = 0
        GroupsHistory = 1
        Source = 2
        TravelAgents = 3
        CityLedger = 4
        MarketSegment = 5
        ReferalCode = 6
        Reason4Stay = 7
        GuestIncentive = 8
    End Enum
    Public Enum GroupMode
        NewGroup = 0
        Group = 1
        GroupAccount = 2
        RoomingList = 3
        DepositDetail = 4
        ModDetail = 5
        Activities = 6
    End Enum

    ''' <summary>
    ''' Implicit values 0 to 3 in the order written.
    ''' </summary>
    Public Enum PBXMode : Guest : Group : Arrival : Departure : End Enum
    'frmFroGro.Mode: the values frmFrontOffice sets for a new group, a group, its deposits, its changes and its activities
    Public Enum ObjMode : AddMode = 0 : EditMode = 1 : GuestTrackingMode = 4 : ChangeMode = 5 : GroupActivation = 6 : End Enum
    'LastOption when a module closes to the main window (-1, as the other close paths write)
    Public Enum Parent_Options : CloseSystem_Menu = -1 : End Enum
    'frmFroGro: where the pointer is taken to be when the group's activities open (the activity grid's header row
    'and its internal comments column), so the next move over a grid cell builds a new tooltip
    Public Enum ActivestateColumns : ActvYear = 0 : ActvNotes = 16 : End Enum
#End Region

End Module
