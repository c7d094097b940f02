''' <summary>
''' The card kinds, processors, screen modes and states of the card authorizations. The numbers
''' are those the screens compare with (a CCAuth row's CreditCardTypeID, CCAuthStatusID and a
''' CCAuthDtl row's CCTransReqID hold them).
''' </summary>
Partial Public Module CreditCard

    ''' <summary>The card processor (the DeviceInterface_CC row that is in use; its INTID is the value).</summary>
    Public Enum CCProcessor
        Elavon = 1
        TransactionLink = 2
        LinkPoint = 3
        Shift4 = 4
        MerchantLink = 5
        EVO_Prism = 6
        Tranzware = 7
        Onity = 8
        Chase_Tandem = 9
        Xpert = 10
        TransFirst = 11
        Shift4Hybrid = 12
        Shift4EMV = 13
        Planetpayment = 14
        IFC8 = 15
        Heartland = 16
        Fidelio = 17
        Element = 18
        Datacap = 19
        CyberSource = 20
        TDEAmex = 21
        PayPoint = 22
        MultiLink = 23
        Elavon_EMV = 24
        ECNSC3 = 25
        Chase = 26
        CSI_Gold = 27
        AMEX = 28
        enCCP_TOTAL_LINK = 29
        enCCP_GLOBAL_COMM = 30
        enCCP_FDMS_NORTH = 31
        enCCP_CONTINUUM = 32
        WorldPayUS = 33
        Vital = 34
        Vantiv_TSYS = 35
        VantivFDMS = 36
        Vantiv = 37
        TransNational = 38
        TokenEx = 39
        TLINK = 40
        Sixpayment = 41
        Sigm_Vnet = 42
        STIS = 43
        RTLS = 44
        OrbitalParadise = 45
        NetVu = 46
        Moneris = 47
        MercuryLite = 48
        MercuryDirect = 49
        Mercury = 50
        Ingenico = 51
        FDMS = 52
        ElavonM7 = 53
        Chase_Paymentech = 54
        Cayan = 55
        iPCharge = 56
        enCCP_FDMS_SOUTH = 57
        ccTransactionLink = TransactionLink
        ccMerchantLink = MerchantLink
        ccElavonEMV = Elavon_EMV
        ccElavon = Elavon
        USBankZions = 58
        SmartPay = 59
        SloansWinDirect = 60
        SecureNetProForward = 61
        PaymentechEMV = 62
        Paradise = 63
        OpenTravel = 64
        OmniToken = 65
        MerchantLinkEMV = 66
        Kount = 67
        EPADQ = 68
        EMV_PC = 69
        EMV_Express_Cloud = 70
        EMV = 71
        ClubNet = 72
        CX_Pay = 73
        Bambora = 74
        AmericanExpress = AMEX
        eVoucher = 75
        [Global] = 76
        OracleSim = 77
    End Enum

    ''' <summary>What a card screen (frmFroCC, frmFroCC_EMV) is opened for.</summary>
    Public Enum CCFormMode
        NONE = 0
        Void
        Refund
        Charge
        Auth
        Authorize
        WebForm
        UnAuthorizeVoid
        PostingSplitTender
        PostingSplitFolio
        PostingSplitCharge
        Posting
        Override
        NoTickCre
        NoTickChg
        Extend
        ExpiredCard
        Credit
        Verify
        Save
        [Return]
        RefundPartial
        RefundFull
        NoCharge
        Modify
        FolioCharge
        FolioAuth
        ECHECK
        Deposit
        ChargeNew
        ChargeExisting
        ChargeBalance
        Capture
        frmSaleCharge
        StoreCard
        SecurityDeposit
        PreAuth
        CheckIn
        ChargeBack
        CCSwipeForm
        CCHouseTransFER
        CCAuth
        AddCreditCharge
        AddCCPreAuth
        AddCC
        frmSaveInfo
        frmRefund
        frmDeposit
        frmCheckIn
        frmCharge
        frmAuthorize
        VoiceAuth
        Tokenize
        PreAuthorize
        Normal
        FolioAuthOnly
        Edit_AddCharges
        CreditRefund
        CashOn
        CashOff
        CCInfo
        AdjustmentCharge
        AdjustmentAuth
        Adjustment
        Adjust
        ' The folio's card payment (its caller marks it "4 CHARGE") is a charge.
        CCChargeNoDepDiff = Charge
        ' The point of sale opens the card screen to authorise a ticket (AuthOnly) and to pay one (Pay), which the card screen
        ' carries out as its Authorize and Charge.
        AuthOnly = Authorize
        Pay = Charge
    End Enum

    ''' <summary>How an amount is asked of the processor.</summary>
    Public Enum CCAuthMode
        DontChange = 0
        VoiceAuth
        Reauth
        Reversal
        Incremental
        Credit
        Authorization
        Charge
        Tokenize
        Reverse
        Reve
        PreCharge
        NoCharge
        Mode_Validate
        Mode_Unknown
        Mode_AuthOnly
        Initialize
        InfoOnly
        Increment
        Incr
        ForceAuth
        Capture
        BelroVan
        Auth
        Advice
        Accept
        ' The card screens set a request by what the amount does to the card's hold (frmFroCC: InitialCharge, SubsequentCharge,
        ' PartialRefund, PartialCredit; frmFroCC_EMV: Sale, AdditionalCharge, ChargeReversal) and send it by the processor's
        ' request (Authorization, Incremental, Reversal, Credit): the same requests under two names.
        InitialCharge = Authorization
        Sale = Authorization
        SubsequentCharge = Incremental
        AdditionalCharge = Incremental
        PartialRefund = Reversal
        ChargeReversal = Reversal
        PartialCredit = Credit
    End Enum

    ''' <summary>
    ''' The card kind (CreditCardTypeID). NONE (0) is "any kind" where an ID filters, Unknown
    ''' leaves the stored kind as it is.
    ''' </summary>
    Public Enum CCType
        NotSet = -2
        Unknown = -1
        NONE = 0
        VISA = 1
        MASTERCARD = 2
        DISC = 3
        AMEX = 4
        RIU = 5
        Cash = 7
        PaymentType = 8
        ''' <summary>No particular kind: the point of sale's ticket authorisation asks for it, and the card screen takes
        ''' any card for it, as for PaymentType.</summary>
        NotACard = PaymentType
        PrimaryTerminal = DISC
    End Enum

    ''' <summary>The state of an authorization (CCAuth.CCAuthStatusID).</summary>
    Public Enum CCAuthStatus
        Pending = 1
        Approved = 2
        Authorized = 3
        Charged = 4
        Completed = 5
        Complete = 5
        Finished = 6
        Ended = 7
        Voided = 8
        Cancelled = 9
        Reversed = 10
        Capture = 11
        PreSettle = 12
        NoCharge = 13
        VoicePending = 14
        Tokenized = 15
        AuthorizationCash = 16
        Approved_CashedOut = 17
        CCVoided = Voided
    End Enum

    ''' <summary>The kind of request one detail row of an authorization is (CCAuthDtl.CCTransReqID).</summary>
    Public Enum CCTransReq
        Original = 0
        Authorization = 1
        Authorize = 1
        Auth = 1
        CCAuth = 1
        Incremental = 2
        Reversal = 3
        Charge = 4
        CREDIT = 5
        Refund = 6
        VOID = 7
        VoidAuth = 8
        VoidSaleHold = 9
        VoidSaleRelease = 10
        Release = 11
        PREAUTH = 12
        CCPreAuth = 12
        InPreAuth = 12
        PREAUTHCOMP = 13
        Authorize_Complete = 13
        CCSettle = 14
        Capture = 15
        CCCapture = 15
        Tip = 16
        [Return] = 17
        Credit_Refund = 17
        Resubmit = 18
        Recache = 19
        ModifyAdd = 20
        InCheckReversal = 21
        InCheck = 22
        InAuthOnly = 23
        Force = 24
        EndAuthInCheck = 25
        EndAuth = 26
        Deposit = 27
        Collection = 28
        AUTHORIZED = 29
        AUTHENTICATED = 30
        Sale = Charge
        Hold = Authorization
        Settlement = CCSettle
    End Enum

    ''' <summary>The sequence a transaction number is drawn from (GetNextTransSeqNum).</summary>
    Public Enum eSequenceType
        TransactionLink = 1
    End Enum

    Public Enum ccTransSeq
        TranType = 1
    End Enum

    Public Enum enTransSeqNumType
        enTransSeqNum_CreditCard = 1
    End Enum

    ''' <summary>What an authorization belongs to (GetCCAuth): 1 to 4 as the screens pass them.</summary>
    Public Enum CCAuthScopeType
        ResSubFolio = 1
        GroupSubFolio = 2
        CashTransLog = 3
        HouseAccount = 4
    End Enum

    Public Enum CreditCardNoteType
        ResSubFolio = 1
        GroupSubFolio = 2
        POS = 3
    End Enum

    ''' <summary>How the first authorization of a stay is sized (DeviceInterface_CC.authtype).</summary>
    Public Enum PreAuthMethod
        SwipeOnDotNet = 0
        FirstNight = 1
        EntireStay = 2
        Days = 3
        Both = 4
        AMS = 5
    End Enum

    Public Enum enCardType
        Amex = CCType.AMEX
    End Enum

    Public Enum CCAuthType
        PostAuth = CCAuthStatus.Pending
    End Enum

    ''' <summary>The kind of card payment a screen records (CCPayTypeID).</summary>
    Public Enum CCPayType
        Credit = CCType.PaymentType
    End Enum

    ''' <summary>The request a pin pad transaction is recorded as (stored as its CCTransReq).</summary>
    Public Enum CCTranType
        Sale = CCTransReq.Charge
        bplus_charge = CCTransReq.Charge
        Ret = CCTransReq.Refund
        bplus_credit = CCTransReq.CREDIT
    End Enum

    ''' <summary>
    ''' What the ID given to the card search (frmGenSearch) is: the search reads 1 as a request
    ''' (CCAuthDtlID) and 2 as a batch, any other value as the folio or posting of the cards.
    ''' </summary>
    Public Enum SearchType
        Reservation = 0
        Group = 3
        Customer = 4
    End Enum

    ''' <summary>
    ''' The parts of the processor's answer (CC_RawData): the response code ("AA" approved), one
    ''' status character (":"), then the approval code.
    ''' </summary>
    Public Const m_intRespCodeLen As Integer = 2
    Public Const m_intStatusCodeLen As Integer = 1
    Public Const m_intAuthCodeLen As Integer = 6

    ''' <summary>Raised when a card payment to be voided was already settled with the processor.</summary>
    Public Class AlreadySettledException
        Inherits Exception

        Public Sub New(ByVal sMessage As String)
            MyBase.New(sMessage)
        End Sub
    End Class

End Module
