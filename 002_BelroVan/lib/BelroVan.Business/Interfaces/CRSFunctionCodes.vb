''' <summary>
''' The function codes of the messages the program sends through the device server (see
''' Globals.DeviceServer): one enum for each adapter. A member whose name carries a four-digit
''' message number has that number as its value; the others are numbered in order.
''' </summary>

''' <summary>Function codes of messages to the Best Western TwoWay adapter (CR2).</summary>
Public Enum enFNCodesToTW
    ''' <summary>
    ''' Values run from 1 to 75 in list order, except for three members that carry their four-digit
    ''' message numbers (3500, 6027 and 6021). No value repeats in this enum. Every value is written
    ''' out, so moving a member does not change its number.
    ''' </summary>
    NTW_RESOVERLAIDSENT = 1
    NTW_SENDDATERATES = 2
    NTW_SENDGROUPNUM = 3
    NTW_SENDAVAIL = 4
    NTW_SENDAVAILRATES = 5
    NTW_SENDSTOPS = 6
    NTW_REQUESTDATE = 7
    LORDATIX_WebServiceCall = 8
    SMITH_TRAVEL_TOTALS = 9
    eFN_DATACALL = 10
    SendTWRoomInventoryOpenCLose = 11
    SetRoomAvailability = 12
    SendTWRoomInventoryCloseOneDay = 13
    SendReservation = 14
    SendAvailability = 15
    TW_PTAR = 16
    CMD_PSTATUS = 17
    ''' <summary>
    ''' This member sits between 17 and 18. The members after it keep their small numbers only
    ''' because each has an explicit "= n". A new member added here without a value would take the
    ''' previous value plus one, which is 3501, not the next number of the 1..75 run.
    ''' </summary>
    sbNewResToCR3500 = 3500
    twpsponse = 18
    TW_PSPECIFIC_ACK = 19
    TW_PRATE_ACK = 20
    TW_PRSADJ_ACK = 21
    TW_PRST_RES_ACK = 22
    TW_PRSCX_ACK = 23
    UpdateRate1Day = 24
    TWGuestArrivals = 25
    ''' <summary>
    ''' 6027 stands apart from the 1..75 run like 3500. The next member (ROOM_STATUS = 26) goes back
    ''' to the run only through its explicit value.
    ''' </summary>
    BestWstrn3CORP_RATE_LOOKUP_REQ_6027 = 6027
    ROOM_STATUS = 26
    GRPLINK_STATUS = 27
    fnCRR = 28
    GetConf = 29
    CancelConf = 30
    eCRS_PlanCode_Status = 31
    FN_LORDATIX_WS_StatusQuery = 32
    fcnLORDATIX_Lookup_WS = 33
    fcnLORDATIX_Lookup = 34
    Fn6021_LORDATIX_guest_Enrollment_request = 6021
    fnLORDATIX_TW_LORDATIX_WS = 35
    fnLORDATIX_TW_LORDATIX_WS_OTA_NameAddressChg = 36
    POVERALL = 37
    PSPECIFIC = 38
    R224_GetCRSRLCheckData = 39
    fn_TW_Guarantee = 40
    fn_TW_Overall = 41
    fn_TW_Rate = 42
    fn_TW_Specific = 43
    fn_TW_Status = 44
    SetPGuaranteeInfo = 45
    SetPOverallInfo = 46
    SetPRateInfo = 47
    SetPSpecificInfo = 48
    SetPStatusInfo = 49
    PRATE = 50
    FN_TW_PEAKDATES_NEW = 51
    RateSeasonGuarantee = 52
    RateSeasonOverall = 53
    RateSeasonDefine = 54
    RateSeasonSpecific = 55
    RateSeasonStatus = 56
    BestWestern_Net_Sync_Rate = 57
    UpdCRS_PPlanAvailClosed = 58
    UpdCRS_PPlanAvailOpen = 59
    UpdCRS_PPlanRates = 60
    UpdCRS_Nights = 61
    RegisterPromotionsToTW = 62
    PSTATUS = 63
    PCLOSE = 64
    GroupReservationSync = 65
    TW_GROUPRESVERIFY = 66
    GroupReqtSync = 67
    GroupAllotSync = 68
    TW_PRSADJ = 69
    PC_GuestReservationInfoAdded = 70
    RESERVED_ACK = 71
    UPDGNRResNo = 72
    FolioDetail2MobileApp = 73
    ProcessCentralRes = 74
    UpdateCentralConfNum = 75
End Enum

''' <summary>Function codes of messages to the device server itself.</summary>
Public Enum enFNCodesToSRV
    ''' <summary>
    ''' Values are 1 to 53 in list order plus FN1004 = 1004, and none repeats. They are codes for
    ''' the device server itself, so the same number here and in an adapter enum names different
    ''' messages.
    ''' </summary>
    fncAutoUpgrade = 1
    DB_RESTART = 2
    PanicAlarmEvent = 3
    SendFeature = 4
    MsgToMiniPMS_Service = 5
    PBX = 6
    SRV_GEN = 7
    SendCommands = 8
    GuestTextAction = 9
    SEND_PBXLIGHTS = 10
    frmFroRooWak = 11
    Server = 12
    REQ_SES_DATA = 13
    vmCSS_SendEventST = 14
    FN_SERVER_RUN_UPGRADE_PROGRAM = 15
    showDevSrv = 16
    fnActive = 17
    FN_HOUSEKEEPING_STATUS = 18
    Schedule = 19
    RegisterDevice = 20
    LockNo_UpdateScreenStatus = 21
    FNSetNumberOfMsgSelectedByRegNewServer = 22
    DS_Shutdown = 23
    Assist_Chat = 24
    m_iTrackCustomerLogin = 25
    SRV_View_DeviceStatus = 26
    fn_CR2_Save_General_Parameters = 27
    prSDRst = 28
    fnDeviceReload = 29
    DeviceRestart = 30
    ICA_UPDATE = 31
    VM_TRANS_DEVICE_IF_UPDATE = 32
    UpdateFormat = 33
    enFNCodeDeviceUpdate = 34
    enFNCodeReservationAction = 35
    DeviceInt_DoChange = 36
    DevUpdate = 37
    UpdateRMS = 38
    Reload = 39
    FN_TWCMD = 40
    msgSendToBrdGrp_wSvr = 41
    eGetRatePlanInfo = 42
    fnFroSysInterfaceUpdae = 43
    TASK_UPD_GENARES_INTERFACES_SET = 44
    pcSrvUpdDevice_IL = 45
    Recycle = 46
    CRTEXT = 47
    ''' <summary>
    ''' After 1004, Con_Update_PG returns to 48 only because its value is explicit. Without it, the
    ''' member would become 1005.
    ''' </summary>
    FN1004 = 1004
    Con_Update_PG = 48
    enActivateFro = 49
    fnInterfaceToCallBWSDataFromFile = 50
    CRTr = 51
    UPDATECR = 52
    ResetSurfer = 53
End Enum

''' <summary>Function codes of messages to the WindSurfer adapter (CRF).</summary>
Public Enum enFNCodesToWI
    ''' <summary>
    ''' This adapter does not follow the layout most other adapter enums share. Here ROOM_STATUS is
    ''' 14, GRPLINK_STATUS 15, POVERALL 16, PSPECIFIC 17, PRATE 18 and peak dates 19, where most
    ''' others use 4 to 9. A number is therefore only meaningful within its own enum.
    ''' </summary>
    WI_SEND_AVAIL_RATES = 1
    WI_PURGE_RATE_HISTORY = 2
    WI_SENDRATE = 3
    WI_RESOVERLAIDSENT = 4
    WI_GROUPRESPONSE = 5
    UPDCRS3 = 6
    SendReservation = 7
    COMPLETEDREQ = 8
    WI_PGROUP = 9
    sbNewResToWindSurfer = 10
    UpdateWYPRate = 11
    WI_GuestArrivals = 12
    ReservationCancel = 13
    ROOM_STATUS = 14
    GRPLINK_STATUS = 15
    POVERALL = 16
    PSPECIFIC = 17
    PRATE = 18
    FN_WI_PEAKDATES_NEW = 19
    ''' <summary>
    ''' The 6004, 6005 and 6007 trio carries the same numbers in every adapter enum that has it. The
    ''' small codes around it vary from adapter to adapter.
    ''' </summary>
    _6004_WINDSURFER_COPY_SEND_CHECK_RSPN = 6004
    _6005_WINDSURFER_COPY_SEND_SMART_PRICE = 6005
    _6007_WINDSURFER_COPY_SEND_ROOM_OFFSET = 6007
    ''' <summary>
    ''' This code is 20 here. It is 57 in enFNCodesToTW, 7 in enFNCodesToIP and 10 in most of the
    ''' other adapter enums.
    ''' </summary>
    BestWestern_Net_Sync_Rate = 20
    WisM_PSTATUS = 21
    CRS_WS = 22
    PGUARANTEE = 23
    PSTATUS = 24
    WI_SET_RES_REQUEST_ACTIVITY = 25
    WI_SET_RES_REQUEST_RATE = 26
    WI_SET_RES_REQUEST_ONHOLD = 27
End Enum

''' <summary>Function codes of messages to the Travel Click adapter (CRT).</summary>
Public Enum enFNCodesToTC
    ''' <summary>
    ''' Codes 1 to 10 follow the layout shared with EY, IL, MR, SY, GR, PG, EX, SM and VM:
    ''' ROOM_STATUS 4, GRPLINK_STATUS 5, POVERALL 6, PSPECIFIC 7, PRATE 8, peak dates 9,
    ''' BestWestern_Net_Sync_Rate 10. Only the names of codes 1 to 3 differ between them.
    ''' </summary>
    TC_SEND_AVAIL_RATES = 1
    TC_PURGE_RATE_HISTORY = 2
    TC_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_TC_PEAKDATES_NEW = 9
    _6004_TRAVELCLICK_COPY_SEND_CHECK_RSPN = 6004
    _6005_TRAVELCLICK_COPY_SEND_SMART_PRICE = 6005
    _6007_TRAVELCLICK_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    TC_PostGua = 11
    TC_PostOver = 12
    TC_PostRate = 13
    TC_PostStat = 14
    TC_CreateIntergrationAccount = 15
    TC_CreateRate = 16
    TC_CreateRoomType = 17
    TC_CreatePackage = 18
    enAddPolicyGuarantee = 19
    enAddPolicy = 20
    enAddRatePlan = 21
    enUpdateRatePlanStatus = 22
    TCAVAILUPDATE = 23
    PGuarantee = 24
    ABSinglePerson = 25
    PStatus = 26
    ''' <summary>
    ''' This member has the same value, 6004, as _6004_TRAVELCLICK_COPY_SEND_CHECK_RSPN. A
    ''' comparison against either name matches both. Turning 6004 back into a name (ToString,
    ''' Enum.GetName) gives only one of the two, and .NET does not say which.
    ''' </summary>
    _6004_Change_in_inventory_for_roomtype_and_dates = 6004
    ''' <summary>
    ''' Shares 6007 with _6007_TRAVELCLICK_COPY_SEND_ROOM_OFFSET, so the two names cannot be told
    ''' apart at run time.
    ''' </summary>
    _6007_Change_in_additional_room_inventory = 6007
    ''' <summary>
    ''' Shares 6005 with _6005_TRAVELCLICK_COPY_SEND_SMART_PRICE. A Select Case may list only one of
    ''' the two names for a given branch.
    ''' </summary>
    _6005_Change_in_rates_for_roomtype_and_dates = 6005
    ''' <summary>
    ''' 6006 appears nowhere else in this enum, so this is the only four-digit code here with a
    ''' single name.
    ''' </summary>
    _6006_Change_in_additional_room_inventory = 6006
End Enum

''' <summary>Function codes of messages to the EZ Yield adapter (CRZ).</summary>
Public Enum enFNCodesToEY
    ''' <summary>
    ''' No value repeats in this enum. The codes from 11 upward are specific to this adapter and
    ''' share no numbers with similarly named codes elsewhere.
    ''' </summary>
    EY_SEND_AVAIL_RATES = 1
    EY_PURGE_RATE_HISTORY = 2
    EY_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_EY_PEAKDATES_NEW = 9
    _6004_EZ_YIELD_COPY_SEND_CHECK_RSPN = 6004
    _6005_EZ_YIELD_COPY_SEND_SMART_PRICE = 6005
    _6007_EZ_YIELD_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    enEY_PSTATUS = 11
    VM_EY_COP_UPDATE = 12
    _EYSetGuaranteeValues = 13
    _EYSetOverallValues = 14
    _EYSetRateValues = 15
    _EYSetStatusValues = 16
    _EYSetSpecificValues = 17
    CRS_UpdateRooms = 18
    CRS_POP_UpdateRO = 19
    CRS_UpdateRates = 20
    CRS_POP_UpdateRateAvailability = 21
End Enum

''' <summary>Function codes of messages to the InnLink adapter (CRI).</summary>
Public Enum enFNCodesToIL
    ''' <summary>
    ''' PSTATUS is 11 here, while it is 24 in WI, 18 in EX and SM, 13 in VM and 63 in TW.
    ''' </summary>
    IL_SEND_AVAIL_RATES = 1
    IL_PURGE_RATE_HISTORY = 2
    IL_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_IL_PEAKDATES_NEW = 9
    _6004_INNLINK_COPY_SEND_CHECK_RSPN = 6004
    _6005_INNLINK_COPY_SEND_SMART_PRICE = 6005
    _6007_INNLINK_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    PSTATUS = 11
    InnLink_CMD = 12
    PGUARANTEE = 13
    UploadRateMatrix = 14
    UploadAvailability = 15
    UploadRates = 16
    UploadRatePlan = 17
End Enum

''' <summary>Function codes of messages to the MakeRes adapter (CRM).</summary>
Public Enum enFNCodesToMR
    ''' <summary>
    ''' Codes 1 and 3 both send rates, one for the rack rate and one for negotiated rates. The other
    ''' adapters use code 3 alone for sending rates.
    ''' </summary>
    MR_SENDRATE_RACK = 1
    MR_PURGE_RATE_HISTORY = 2
    MR_SENDRATE_NEG = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_MR_PEAKDATES_NEW = 9
    _6004_MAKERES_COPY_SEND_CHECK_RSPN = 6004
    _6005_MAKERES_COPY_SEND_SMART_PRICE = 6005
    _6007_MAKERES_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    ksiResType = 11
    ''' <summary>
    ''' 6006 and 6003 are unique in this enum. F6005, F6007 and F6004 below repeat the values of the
    ''' three _MAKERES_COPY members above, so each of those numbers has two names and a round trip
    ''' through a name may return the other one.
    ''' </summary>
    F6006_Send_Guarantee_Flag = 6006
    F6003_Send_Overall_Discount = 6003
    F6005_Send_Rate_Code = 6005
    F6007_Send_Status_Flag = 6007
    F6004_Send_Specified_Plan_Code = 6004
    MR_PGUARANTEE = 12
    MR_POVERALL = 13
    MR_PRATE = 14
    MR_PSPECIFIC = 15
    MR_PALL = 16
    MRS_Restriction = 17
    MRS_Season = 18
    MRS_RatePlan = 19
    MRS_CRSInfo = 20
End Enum

''' <summary>
''' The card processing client's message numbers are a block base (FNCodesToCLI) plus the host
''' operation (DCtoHOSTOprCd): the data-capture block starts at 5000, so ending an authorization
''' is message 5011 and reversing one 5020 (enFNCodesToCLI.Msg_5011, Msg_5020).
''' </summary>
Public Enum FNCodesToCLI
    ''' <summary>
    ''' This is the base of the data-capture block. A message number is this base plus a
    ''' DCtoHOSTOprCd value.
    ''' </summary>
    DCnn_Begin = 5000
End Enum

''' <summary>The host operations of the card processing client's data-capture block (added to FNCodesToCLI.DCnn_Begin).</summary>
Public Enum DCtoHOSTOprCd
    ''' <summary>
    ''' 5000 + 11 = 5011, which is the value of enFNCodesToCLI.Msg_5011.
    ''' </summary>
    DCtoHOST_EndAuth = 11
    ''' <summary>
    ''' 5000 + 20 = 5020, which is the value of enFNCodesToCLI.Msg_5020.
    ''' </summary>
    DCtoHOST_ReverseChargeAuth = 20
End Enum

''' <summary>Function codes of messages to the card processing client (CC).</summary>
Public Enum enFNCodesToCLI
    ''' <summary>
    ''' The literal does not follow FNCodesToCLI.DCnn_Begin or DCtoHOSTOprCd. If either of those
    ''' changes, this value and Msg_5020 must be changed with it to keep the sum.
    ''' </summary>
    Msg_5011 = 5011
    Msg_5020 = 5020
    ''' <summary>
    ''' From here the codes run 1 to 39 in list order, apart from v_FN4020TOKVOID = 4020. None of
    ''' them meets 5011 or 5020, so no value repeats in this enum.
    ''' </summary>
    CLI_Auth = 1
    CLI_Incremental = 2
    CLI_Reversal = 3
    CLI_Offline_Credit = 4
    CLI_Tokenize = 5
    CLIENT_Activate_incTrack = 6
    CC_Authorization = 7
    CC_Incremental = 8
    CC_Reversal = 9
    CC_ProcessToken = 10
    v_FNTCCREDIT = 11
    ''' <summary>
    ''' After 4020, CC_Auth continues at 12 only because its value is explicit. Without it, the
    ''' member would become 4021.
    ''' </summary>
    v_FN4020TOKVOID = 4020
    CC_Auth = 12
    CC_Void = 13
    Refund = 14
    CybsCCVoid = 15
    FN_CC_RELEASE = 16
    FN_CC_REVEAL = 17
    GetTokenCC = 18
    eDeTokenizeCC = 19
    Init = 20
    EVO_AddMerchant = 21
    ServerIDStringRequest = 22
    EVO_ResetPinPad = 23
    EVO_ExecuteDiagnostics = 24
    EVO_RebootPerifs = 25
    EVO_ResetLane = 26
    EVO_GetVersion = 27
    enFN_FDMS_modem_test = 28
    enFN_FDMS_tokenize = 29
    enFN_FDMS_swipe_auth = 30
    enFN_FDMS_inc_auth = 31
    enFN_FDMS_reversal = 32
    enFN_FDMS_sum_totals = 33
    enFN_FDMS_det_totals = 34
    enFN_Totals = 35
    enFN_FDMS_finished = 36
    CCOnReleasePendAuth = 37
    CCOnVoidPending = 38
    fnSwitchCCS = 39
End Enum

''' <summary>Function codes of messages to the SynXis adapter (CRY).</summary>
Public Enum enFNCodesToSY
    ''' <summary>
    ''' Codes 1 to 10 use the shared adapter layout, with code 1 sending rack rates.
    ''' </summary>
    SY_SEND_RACK_RATES = 1
    SY_PURGERATEHISTORY = 2
    SY_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_SY_PEAKDATES_NEW = 9
    _6004_SYNXIS_COPY_SEND_CHECK_RSPN = 6004
    _6005_SYNXIS_COPY_SEND_SMART_PRICE = 6005
    _6007_SYNXIS_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    WB_Command = 11
    SelectSysOverallDis = 12
    SelectSysRates = 13
    SelectSysSpecificDis = 14
    SelectSysStatus = 15
    SelectSysGuarantee = 16
    ''' <summary>
    ''' This member repeats 6004 from _6004_SYNXIS_COPY_SEND_CHECK_RSPN. The two lines after it
    ''' likewise repeat 6007 and 6005. Each of those three numbers therefore has two names in this
    ''' enum.
    ''' </summary>
    FnSY6004UpdateHotelPub = 6004
    FnSY6007UpdateHotelPackRatePub = 6007
    FnSY6005UpdateHotelRates = 6005
    ''' <summary>
    ''' 6006 is unique in this enum.
    ''' </summary>
    FnSY6006UpdateHotelRInfLastUpDate = 6006
End Enum

''' <summary>Function codes of messages to the GenaRes adapter (CRG).</summary>
Public Enum enFNCodesToGR
    GR_SEND_AVAIL_RATES = 1
    GR_PURGE_RATE_HISTORY = 2
    GR_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_GR_PEAKDATES_NEW = 9
    _6004_GENARES_COPY_SEND_CHECK_RSPN = 6004
    _6005_GENARES_COPY_SEND_SMART_PRICE = 6005
    _6007_GENARES_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    ''' <summary>
    ''' 6022 appears only in this enum. The next member goes back to 11 through its explicit value.
    ''' </summary>
    fn6022AVAIL_STATUS = 6022
    GR_PostGua = 11
    GR_PostOver = 12
    GR_PostRate = 13
    GR_PostStat = 14
    GR_PostSpec = 15
    cSendGR_UpdateCRSStatus = 16
    cSendGR_CheckAvailability = 17
    cSendGR_CheckRates = 18
    cSendGR_UpdateAllCRSStatus = 19
End Enum

''' <summary>Function codes of messages to the Pegasus adapter (CRP).</summary>
Public Enum enFNCodesToPG
    ''' <summary>
    ''' Code 3 has a different name prefix from codes 1 and 2, but its number matches the other
    ''' adapters' rate code.
    ''' </summary>
    PG_SEND_AVAIL_RATES = 1
    PG_PURGE_RATE_HISTORY = 2
    PEGASUS_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_PG_PEAKDATES_NEW = 9
    _6004_PEGASUS_COPY_SEND_CHECK_RSPN = 6004
    _6005_PEGASUS_COPY_SEND_SMART_PRICE = 6005
    _6007_PEGASUS_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    OverBook = 11
    PG_CreateIntergrationAccount = 12
    PG_CreateRate = 13
    PG_CreateRoomType = 14
    PG_CreatePackage = 15
    PG_CreateRoomSpecific = 16
    _COMAVAIL = 17
    _HCCHECKIN = 18
    _RATEMANAGE = 19
    _AVAILMASTER = 20
End Enum

''' <summary>Function codes of messages to the Expedia adapter (CRE).</summary>
Public Enum enFNCodesToEX
    ''' <summary>
    ''' Codes 1 and 3 differ by the RACK part of their names and are distinct values.
    ''' </summary>
    EAV_SEND_RACK_AVAIL_RATES = 1
    EAV_PURGE_RATE_HISTORY = 2
    EAV_SEND_AVAIL_RATES = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_EX_PEAKDATES_NEW = 9
    _6004_EXPEDIA_COPY_SEND_CHECK_RSPN = 6004
    _6005_EXPEDIA_COPY_SEND_SMART_PRICE = 6005
    _6007_EXPEDIA_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    facQueue = 11
    eRPGUARANTEE = 12
    eRPOVERALL = 13
    eRPRATE = 14
    eRPSTATUS = 15
    eRPSPECOFFER = 16
    ''' <summary>
    ''' PGuarantee (17) and eRPGUARANTEE (12) are separate numbers despite the similar names. The
    ''' same holds for PSTATUS (18) and eRPSTATUS (15).
    ''' </summary>
    PGuarantee = 17
    PSTATUS = 18
    EX_CRS_CLOSEOUT = 19
    EX_CRS_ENABLE = 20
    EX_CRS_RATE = 21
    EX_CRS_RESET_RATE_CHANGES = 22
End Enum

''' <summary>Function codes of messages to the SiteMinder adapter (CRS).</summary>
Public Enum enFNCodesToSM
    ''' <summary>
    ''' Most names from 11 upward reappear in other enums with other numbers. For example,
    ''' enAddPolicyGuarantee is 12 here and 19 in enFNCodesToTC.
    ''' </summary>
    SM_SEND_AVAIL_RATES = 1
    SM_PURGE_RATE_HISTORY = 2
    SM_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_SM_PEAKDATES_NEW = 9
    _6004_SITEMINDER_COPY_SEND_CHECK_RSPN = 6004
    _6005_SITEMINDER_COPY_SEND_SMART_PRICE = 6005
    _6007_SITEMINDER_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    SM_BLOCKAVAIL = 11
    enAddPolicyGuarantee = 12
    enAddPolicy = 13
    enAddRatePlan = 14
    enUpdateRatePlanStatus = 15
    enAddSpecificRP = 16
    PGUARANTEE = 17
    PSTATUS = 18
    SendCRS_Rates_Avalibility_Request = 19
    Process_CRS_Receive_Coverage_Decision = 20
    Process_CRS_Receive_Rate = 21
    Process_CRS_Receive_Coverage_Decision_All = 22
End Enum

''' <summary>Function codes of messages to the RateTiger channel adapter (CRV).</summary>
Public Enum enFNCodesToVM
    ''' <summary>
    ''' The shared layout holds for codes 1 to 10. The copy codes use this program's own name
    ''' instead of an outside adapter's.
    ''' </summary>
    VM_SEND_AVAIL_RATES = 1
    VM_PURGE_RATE_HISTORY = 2
    VM_SENDRATE = 3
    ROOM_STATUS = 4
    GRPLINK_STATUS = 5
    POVERALL = 6
    PSPECIFIC = 7
    PRATE = 8
    FN_VM_PEAKDATES_NEW = 9
    _6004_BELROVAN_COPY_SEND_CHECK_RSPN = 6004
    _6005_BELROVAN_COPY_SEND_SMART_PRICE = 6005
    _6007_BELROVAN_COPY_SEND_ROOM_OFFSET = 6007
    BestWestern_Net_Sync_Rate = 10
    InboundInventory = 11
    PGUARANTEE = 12
    PSTATUS = 13
    CRSEnable = 14
    CRSGetRTStatus = 15
    CRSGetRate = 16
    CRSGetRatePlan = 17
End Enum

''' <summary>Function codes of messages to the ReservIT adapter (CRN).</summary>
Public Enum enFNCodesToIP
    ''' <summary>
    ''' This enum is shorter than the shared layout: it has no ROOM_STATUS, POVERALL or 6007.
    ''' GRPLINK_STATUS is 3, PSPECIFIC 4, PRATE 5, peak dates 6 and BestWestern_Net_Sync_Rate 7, so
    ''' numbers from other adapters do not carry over.
    ''' </summary>
    IP_SETMULTIRATES = 1
    IP_SENDRATE = 2
    GRPLINK_STATUS = 3
    PSPECIFIC = 4
    PRATE = 5
    FN_IP_PEAKDATES_NEW = 6
    _6004_RESERVIT_COPY_SEND_CHECK_RSPN = 6004
    _6005_RESERVIT_COPY_SEND_SMART_PRICE = 6005
    BestWestern_Net_Sync_Rate = 7
    CSDKRoomAvailability = 8
    SPECIFIC = 9
    GUARANTEE = 10
    UpdateStatusAllFutureDays = 11
    UpdateRatesAllFutureDays = 12
    RequestUpdateOfBookingEngine = 13
End Enum

''' <summary>Function codes of messages to the Digital Alchemy adapter (DA).</summary>
Public Enum enFNCodesToDA
    ''' <summary>
    ''' Values run from 1 to 7 with no four-digit codes. SendReservation is 2 here, as in
    ''' enFNCodesToCD, but 7 in enFNCodesToWI and 14 in enFNCodesToTW.
    ''' </summary>
    SendChargeCheckOut = 1
    SendReservation = 2
    sbNewResToDigitalAlchemy = 3
    DA_SaveReservationChangeForGroupSend = 4
    sbSendResDt1_Fro = 5
    DA_GuestArrivals = 6
    ReservationCancel = 7
End Enum

''' <summary>Function codes of messages to the Cendyn adapter (CD).</summary>
Public Enum enFNCodesToCD
    ''' <summary>
    ''' The layout matches enFNCodesToDA for codes 2 to 7 (SendReservation 2, ReservationCancel 7).
    ''' Code 8 exists only here.
    ''' </summary>
    SendWakeUpCheckOut = 1
    SendReservation = 2
    sbNewResToCendyn = 3
    Cendyn_SaveReservationChangeForGroupSend = 4
    FRO_RES = 5
    CD_GuestArrivals = 6
    ReservationCancel = 7
    cdCheckinBlocking = 8
End Enum
