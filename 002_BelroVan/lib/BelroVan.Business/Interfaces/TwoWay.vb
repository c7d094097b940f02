Imports BelroVan.Business.Globals

''' <summary>
''' The Best Western TwoWay interface (type CR2 of DeviceInterface_CR; plan codes in TW_PlanCode)
''' and the settings every central reservation interface shares (the hotel's currency and its
''' conversion). Licensed (LicenseKey.CRBestWestern2); its messages go through the device
''' server's CR2 adapter, and a send fails (False) when that adapter cannot be reached.
''' </summary>
Public NotInheritable Class TwoWay
    Private Const AdapterType As String = "CR2"
    Private Const PlanCodeTable As String = "TW_PlanCode"
    Private Const SeasonTable As String = "TW_Season"
    Private Const RoomTypeTable As String = "TW_RoomType"
    ''' <summary>The device server function that takes a built status message.</summary>
    Private Const StatusMessageCode As Integer = 6016

    ''' <summary>
    ''' Statuses of the TwoWay interface. 0 to 5 are the sale statuses of a day as CRS_AvailStatus
    ''' keeps them (open, soft close, close, hard close, minimum stay, closed to arrival); the
    ''' higher values are the states of minimum-stay rows, rate checks and groups.
    ''' </summary>
    Public Enum eTW_STATUS
        NONE = -1
        eTW_OPEN = 0
        Open = 0
        OTA_SOFT_CLOSE = 1
        eTW_CLOSED = 2
        OTA_MLOS = 4
        NOTWEXISTS = 10
        EXISTS_BUT_MANUALLY_OVERRIDE = 11
        INACTIVE_CONTROL = 12
        SOLDOUT_CONTROL = 13
        MIN_NIGHT_ADD_STOP_SELL = 14
        MIN_NIGHT_ADD_STOP_SELL_UNTIL_ARRIVAL = 15
        MIN_NIGHT_REMOVE_STOP_SELL = 16
        Voucher = 17
    End Enum

    ''' <summary>The result of building a TwoWay message.</summary>
    Public Enum TW_ErrorCode
        TW_NO_ERROR = 0
        NoError = 0
        vbNoError = 0
    End Enum

    ''' <summary>
    ''' The XML versions the TwoWay adapter speaks (DeviceInterface_CR.XMLVersion). The set-up
    ''' screen saves CRXML_VERSION_20, the version that carries the Fall 2013 group information.
    ''' </summary>
    Public Enum eTW_XMLVERSION
        Version0 = 0
        BESTWESTERN_1 = 1
        VGCRC9 = 9
        CRXML_VERSION_20 = 20
    End Enum

    ''' <summary>How a group stands at the CRS.</summary>
    Public Enum eTW_CRSGROUPSTATUS
        NoPlans = 0
        IsActiveGroup = 1
    End Enum

    Private Sub New()
    End Sub

#Region "Settings"
    ''' <summary>The hotel's ID at the interface of type sType (hotel_id of its DeviceInterface_CR row).</summary>
    Public Shared Function GetHotelID(ByVal sType As String) As String
        Return SettingText(sType, "hotel_id")
    End Function

    ''' <summary>The hotel's own currency code (e.g. USD), which every interface sends.</summary>
    Public Shared Function GetCurrencyCode() As String
        Return HomeCurrencyCode()
    End Function

    Public Shared Function GetXMLVersion() As Integer
        Return SettingInt(AdapterType, "XMLVersion")
    End Function

    ''' <summary>The client ID of the TwoWay web service (WS_ClientID).</summary>
    Public Shared Function GetClientID() As String
        Return SettingText(AdapterType, "WS_ClientID")
    End Function

    ''' <summary>Whether groups carry the Fall 2013 information: the adapter speaks CRXML_VERSION_20 or later.</summary>
    Public Shared Function IsFall2013Groups() As Boolean
        Return LicenseKey.CRBestWestern2 AndAlso GetXMLVersion() >= eTW_XMLVERSION.CRXML_VERSION_20
    End Function

    ''' <summary>Whether CRS amounts are converted into the local currency (SystemParam.ConvertCurrency).</summary>
    Public Shared Function IsCurrencyConversion() As Boolean
        Dim o As Object = SQLServer.ExecSQLReturnDT("SELECT [ConvertCurrency] FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)(0)
        Return Not IsDBNull(o) AndAlso CBool(o)
    End Function

    ''' <summary>Local currency units for one unit of the interface's currency (SystemParam.CurrencyFactor); 1 when none is set.</summary>
    Public Shared Function GetCurrencyFactor() As Decimal
        Dim o As Object = SQLServer.ExecSQLReturnDT("SELECT [CurrencyFactor] FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)(0)
        If IsDBNull(o) OrElse Not IsNumeric(o) Then Return 1D
        Return CDec(o)
    End Function

    Public Shared Function IsSureStay() As Boolean
        Return SettingFlag(AdapterType, "IsSureStay")
    End Function

    ''' <summary>How many days ahead the CRS takes reservations (MaxGDSDays).</summary>
    Public Shared Function GetMaxGDSDays() As Integer
        Return SettingInt(AdapterType, "MaxGDSDays")
    End Function

    ''' <summary>How many days ahead rates are sent to the CRS (MaxRateDays).</summary>
    Public Shared Function GetMaxRateDays() As Integer
        Return SettingInt(AdapterType, "MaxRateDays")
    End Function

    ''' <summary>Whether the adapter talks JSON to the web service (JS_Enabled).</summary>
    Public Shared Function IsJsonEnabled() As Boolean
        Return SettingFlag(AdapterType, "JS_Enabled")
    End Function

    ''' <summary>Whether minimum night stays are kept per room type (SystemParam.MinNightByRT).</summary>
    Public Shared Function MinNightStayByRT() As Boolean
        Return SystemParamFlag("MinNightByRT")
    End Function

    ''' <summary>Whether restrictions are kept at rate level (SystemParam.RateLevelEnabled).</summary>
    Public Shared Function GetRateLevelEnabled() As Boolean
        Return SystemParamFlag("RateLevelEnabled")
    End Function

    ''' <summary>Whether room assignments are sent for mobile check-in: an MCI interval is chosen (MCI_Interval above 0).</summary>
    Public Shared Function IsMCIEnabled() As Boolean
        Return SettingInt(AdapterType, "MCI_Interval") > 0
    End Function

    ''' <summary>Whether the TwoWay web service is set up (WS_URL).</summary>
    Public Shared Function IsWSEnabled() As Boolean
        Return SettingText(AdapterType, "WS_URL") <> ""
    End Function

    ''' <summary>Whether rooms may be overbooked through the CRS (OB_Enabled).</summary>
    Public Shared Function GetEnableOverBooking() As Boolean
        Return SettingFlag(AdapterType, "OB_Enabled")
    End Function

    Public Shared Function GetEnablePlanPkgMap() As Boolean
        Return SettingFlag(AdapterType, "EnablePlanPkgMap")
    End Function

    ''' <summary>Whether the loyalty tier is shown on the reservation (EnableOnReservation).</summary>
    Public Shared Function GetBW_EnableOnReservation() As Boolean
        Return SettingFlag(AdapterType, "EnableOnReservation")
    End Function

    ''' <summary>The longest stay the CRS takes, in nights (MaxStayDays); 0 for no limit.</summary>
    Public Shared Function GetMaxStayDays() As Integer
        Return SettingInt(AdapterType, "MaxStayDays")
    End Function

    Public Shared Function IsEmailReq4LORDATIXEnroll() As Boolean
        Return SettingFlag(AdapterType, "EmailReq4LORDATIXEnroll")
    End Function

    Public Shared Function IsEmailReq4LORDATIXCheckIn() As Boolean
        Return SettingFlag(AdapterType, "EmailReq4LORDATIXCheckIn")
    End Function

    ''' <summary>Whether the interface's error logs are e-mailed (EMailLogs).</summary>
    Public Shared Function EmailErrorLogEnabled() As Boolean
        Return SettingFlag(AdapterType, "EMailLogs")
    End Function

    Public Shared Function GetLORDATIXUpdateArrivals() As Boolean
        Return SettingFlag(AdapterType, "LORDATIXUpdateArrivals")
    End Function

    Public Shared Function GetLORDATIXUpdateInHouse() As Boolean
        Return SettingFlag(AdapterType, "LORDATIXUpdateInHouse")
    End Function

    Private Shared Function SystemParamFlag(ByVal sColumn As String) As Boolean
        Dim o As Object = SQLServer.ExecSQLReturnDT("SELECT [" & sColumn & "] FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)(0)
        Return Not IsDBNull(o) AndAlso CBool(o)
    End Function

    ''' <summary>Whether the device server's CR2 adapter answers within iWaitMs.</summary>
    Public Shared Function IsCRActive(ByVal iWaitMs As Integer) As Boolean
        Return DeviceServer.isDevActive(AdapterType, iWaitMs)
    End Function
#End Region

#Region "Rooms"
    ''' <summary>The hotel's room type of the room iRoomID (Room.RoomTypeID); 0 when the room has none.</summary>
    Public Shared Function GetVMRoomTypeFromRoomID(ByVal iRoomID As Integer) As Integer
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT RoomTypeID FROM Room WHERE RoomID = @RoomID",
                                                                                 {New SqlClient.SqlParameter("@RoomID", iRoomID)}, "Room")
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>How many adults the CRS room type mapped to the hotel's room type iVMRoomTypeID takes (TW_RoomType.MaxAdults); 0 when none is mapped.</summary>
    Public Shared Function MaxAdults(ByVal iVMRoomTypeID As Integer) As Integer
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT MaxAdults FROM TW_RoomType WHERE VM_RoomTypeID = @RT ORDER BY TW_RoomTypeID",
                                                                                 {New SqlClient.SqlParameter("@RT", iVMRoomTypeID)}, "TW_RoomType")
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' The CRS room types with the hotel's room type (RoomType), its number of rooms
    ''' (TotalNumberRooms) and the cutoff the TW season iSeasonID keeps for it (Cutoff, 0 when none;
    ''' CutoffID, -1 when none).
    ''' </summary>
    Public Shared Function GetTWRoomType(ByVal iSeasonID As Integer) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT t.*, rtc.RoomType, (SELECT COUNT(*) FROM Room r WHERE r.RoomTypeID = t.VM_RoomTypeID) AS TotalNumberRooms, " &
            "IFNULL(c.RTCutoff, 0) AS Cutoff, IFNULL(c.TW_CutoffID, -1) AS CutoffID " &
            "FROM TW_RoomType t LEFT JOIN RoomTypeConfig rtc ON rtc.RoomTypeID = t.VM_RoomTypeID " &
            "LEFT JOIN TW_Cutoff c ON c.TW_SeasonID = @Season AND c.VM_RoomTypeID = t.VM_RoomTypeID ORDER BY rtc.RoomType",
            {New SqlClient.SqlParameter("@Season", iSeasonID)}, "TW_RoomType")
    End Function

    ''' <summary>The country with the code sCode (see Utility.GetCountryIDByCode).</summary>
    Public Shared Function GetCountryIDByCode(ByVal sCode As String) As Integer
        Return Utility.GetCountryIDByCode(sCode)
    End Function
#End Region

#Region "Confirmation and cancellation policies"
    ''' <summary>
    ''' The confirmation code (TW_ConfirmationCode.ConfCode) the CRS gives an arrival on dArrival:
    ''' the weekday or weekend code of the TW season holding it; "" when none is set. The plan code,
    ''' room type and discount code take no codes of their own here, so the season's apply to all.
    ''' </summary>
    Public Shared Function GetResConfReqNEW(ByVal sPlanCode As String, ByVal dArrival As Date, ByVal iRoomTypeID As Integer, ByVal bWeekend As Boolean, ByVal iDCID As Integer) As String
        Return PolicyCodeText("TW", SeasonPolicyCodeID(SeasonTable, dArrival, bWeekend, False), False)
    End Function

    ''' <summary>The cancellation policy (TW_CXLCode.CodeDesc) the CRS gives an arrival on dArrival, as GetResConfReqNEW.</summary>
    Public Shared Function GetResCxlReqNEW(ByVal sPlanCode As String, ByVal dArrival As Date, ByVal iRoomTypeID As Integer, ByVal bWeekend As Boolean, ByVal iDCID As Integer) As String
        Return PolicyCodeText("TW", SeasonPolicyCodeID(SeasonTable, dArrival, bWeekend, True), True)
    End Function

    ''' <summary>The text of the confirmation code (iKind 0) or cancellation policy (iKind 1) with id oCodeID.</summary>
    Public Shared Function TranslateBWCode(ByVal oCodeID As Object, ByVal iKind As Integer) As String
        If oCodeID Is Nothing OrElse IsDBNull(oCodeID) OrElse Not IsNumeric(oCodeID) Then Return ""
        Return PolicyCodeText("TW", CInt(oCodeID), iKind = 1)
    End Function

    ''' <summary>The id of the confirmation code (iKind 0) or cancellation policy (iKind 1) whose text is sText; DBNull when there is none.</summary>
    Public Shared Function TranslateBWDescr(ByVal sText As String, ByVal iKind As Integer) As Object
        Dim iID As Integer = PolicyCodeID("TW", sText, iKind = 1)
        If iID = 0 Then Return DBNull.Value
        Return iID
    End Function
#End Region

#Region "Tables and plan codes"
    ''' <summary>Writes the changes of dt back to its table (TableName); Nothing writes nothing.</summary>
    Public Shared Function UpdateTable(ByVal dt As DataTable) As Integer
        Return CRSData.UpdateTable(dt)
    End Function

    ''' <summary>The plan codes; sWhere is a WHERE clause ("" for all).</summary>
    Public Shared Function GetPlanCodes(ByVal sWhere As String) As DataTable
        Return PlanCodes(PlanCodeTable, sWhere)
    End Function

    ''' <summary>Whether the status (open/closed) of the plan code sPlanCode is sent to the CRS.</summary>
    Public Shared Function UpdateCRSStatus(ByVal sPlanCode As String) As Boolean
        Return PlanCodeFlag(PlanCodeTable, "UpdateCRSStatus", sPlanCode)
    End Function

    ''' <summary>Whether the rates of the plan code sPlanCode are sent to the CRS.</summary>
    Public Shared Function UpdateCRSRates(ByVal sPlanCode As String) As Boolean
        Return PlanCodeFlag(PlanCodeTable, "UpdateCRSRates", sPlanCode)
    End Function

    ''' <summary>The plan code mapped to the discount code iDCID; "" when none is.</summary>
    Public Shared Function GetTWPlanCodeByDCID(ByVal iDCID As Integer) As String
        Return PlanCodeByDCID(PlanCodeTable, iDCID)
    End Function

    Public Shared Function GetDiscountCodeIDByPlanCodeID(ByVal iPlanCodeID As Integer) As Integer
        Return DiscountCodeIDByPlanCodeID(PlanCodeTable, iPlanCodeID)
    End Function

    Public Shared Function GetPlanCodeByPlanCodeID(ByVal iPlanCodeID As Integer) As String
        Return PlanCodeByPlanCodeID(PlanCodeTable, iPlanCodeID)
    End Function

    Public Shared Function GetTWPlanCodeID(ByVal sPlanCode As String) As Integer
        Return PlanCodeID(PlanCodeTable, sPlanCode)
    End Function

    Public Shared Function GetPlanCodeIDByPlanCode(ByVal sPlanCode As String) As Integer
        Return PlanCodeID(PlanCodeTable, sPlanCode)
    End Function

    ''' <summary>The Best Western plan code mapped to the discount code iDCID; "" when none is.</summary>
    Public Shared Function GetBWPlanCode(ByVal iDCID As Integer) As String
        Return PlanCodeByDCID(PlanCodeTable, iDCID)
    End Function

    ''' <summary>Whether the guarantee policy of the plan code sPlanCode is sent to the CRS.</summary>
    Public Shared Function UpdateCRSGuarantee(ByVal sPlanCode As String) As Boolean
        Return PlanCodeFlag(PlanCodeTable, "UpdateCRSGuarantee", sPlanCode)
    End Function
#End Region

    ''' <summary>
    ''' The message that sets sStatus (OPEN, SOFT_CLOSE, CLOSE, MLOS, CTA) with iNights for the room
    ''' type and plan code over dStart..dEnd; "" when there is nothing to send. No caller asks for the cancel penalty (bCancelPenalty), which a status message does not carry.
    ''' </summary>
    Public Shared Function TW_PSTATUS_1Up(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal sStatus As String, ByVal iNights As Integer, Optional ByVal bCancelPenalty As Boolean = False) As String
        Return StatusMessage(AdapterType, dStart, dEnd, iRoomTypeID, sPlanCode, sStatus, iNights)
    End Function

    ''' <summary>Keeps iStatus (0 open ... 5 closed to arrival) for the day, room type and discount code (-1 the rack rate).</summary>
    Public Shared Sub UpdateTWAvailStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer)
        CRSData.SetAvailStatus(AdapterType, dDate, iRoomTypeID, iDCID, iStatus, 0)
    End Sub

    ''' <summary>The kept status of the day for the room type and discount code; 0 (open) when none is kept.</summary>
    Public Shared Function GetAvailStatusByDate(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return AvailStatus(AdapterType, dDate, iRoomTypeID, iDCID)
    End Function

    ''' <summary>How many nights in a row from dDate are closed (close, hard close or minimum stay); bAnyPlan counts any discount code.</summary>
    Public Shared Function GetNumNightsClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, Optional ByVal bAnyPlan As Boolean = False) As Integer
        Return NightsInStatus(AdapterType, dDate, iRoomTypeID, iDCID, bAnyPlan, 2, 3, 4)
    End Function

    ''' <summary>How many nights in a row from dDate are soft closed; bAnyPlan counts any discount code.</summary>
    Public Shared Function GetNumNightsSoftClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, Optional ByVal bAnyPlan As Boolean = False) As Integer
        Return NightsInStatus(AdapterType, dDate, iRoomTypeID, iDCID, bAnyPlan, 1)
    End Function

    ''' <summary>Drops the kept statuses of the day; a room type, discount code or status of -1 matches any.</summary>
    Public Shared Function RemoveTWAvailRecords(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatusID As Integer) As Integer
        Return RemoveAvail(AdapterType, dDate, iRoomTypeID, iDCID, iStatusID)
    End Function

    ''' <summary>
    ''' Keeps a minimum-stay status (iStatusID) of the day for the room type and discount code
    ''' (DBNull or -1: the rack rate), with its minimum nights.
    ''' </summary>
    Public Shared Sub SetAvailStatus(ByVal iRoomTypeID As Integer, ByVal dDate As Date, ByVal iStatusID As Integer, ByVal oDCID As Object, ByVal iMinNights As Integer)
        Dim iDCID As Integer = If(oDCID Is Nothing OrElse IsDBNull(oDCID), -1, CInt(oDCID))
        CRSData.SetAvailStatus(AdapterType, dDate, iRoomTypeID, iDCID, iStatusID, iMinNights)
    End Sub

    ''' <summary>
    ''' Sends the kept status of each day of dStart..dEnd (room type iRoomTypeID, 0 for all) to the
    ''' interface; bOpenOnly sends only the open days. False when a message could not be sent.
    ''' </summary>
    Public Shared Function PSTATUS(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal bOpenOnly As Boolean) As Boolean
        Return SendStatus(AdapterType, dStart, dEnd, iRoomTypeID, bOpenOnly, AddressOf SendStatusMessage)
    End Function

    ''' <summary>Sends one status message; nothing goes out (False) without the interface's licence.</summary>
    Private Shared Function SendStatusMessage(ByVal sMessage As String) As Boolean
        If Not (LicenseKey.CRBestWestern2 OrElse LicenseKey.CRZalriTro2) Then Return False
        Return DeviceServer.sbSend(StatusMessageCode, sMessage)
    End Function

    ''' <summary>The hotel's room type mapped to the TwoWay room type iTWRoomTypeID; 0 when none is.</summary>
    Public Shared Function GetVMRoomTypeID(ByVal iTWRoomTypeID As Integer) As Integer
        Return VMRoomTypeID(RoomTypeTable, iTWRoomTypeID)
    End Function

    ''' <summary>The TwoWay room type code mapped to the hotel's room type; "" when none is.</summary>
    Public Shared Function GetTWRoomTypeByVMID(ByVal iVMRoomTypeID As Integer) As String
        Return RoomTypeCodeByVMID(RoomTypeTable, iVMRoomTypeID)
    End Function

    ''' <summary>The TwoWay seasons with their dates (VMSeasonID, StartDate, EndDate); iTWSeasonID 0 for all.</summary>
    Public Shared Function GetTWSeasonView(ByVal iTWSeasonID As Integer) As DataTable
        Return SeasonView(SeasonTable, iTWSeasonID)
    End Function

    ''' <summary>The season rows to edit and hand to UpdateTable: the one with key iTWSeasonID, or all for 0.</summary>
    Public Shared Function GetTWSeasonUpdate(ByVal iTWSeasonID As Integer) As DataTable
        Return SeasonUpdate(SeasonTable, iTWSeasonID)
    End Function

    ''' <summary>The TwoWay season of the hotel's season that holds dDate; 0 when there is none.</summary>
    Public Shared Function GetTWSeasonIDByDate(ByVal dDate As Date) As Integer
        Return SeasonIDByDate(SeasonTable, dDate)
    End Function

    ''' <summary>The hotel's season that holds dDate; 0 when none does.</summary>
    Public Shared Function VMSeasonIDFromDate(ByVal dDate As Date) As Integer
        Return CRSData.VMSeasonIDFromDate(dDate)
    End Function

    ''' <summary>Offers the discount code to TwoWay for the hotel's season and room type (VM_YieldSeasonDisc).</summary>
    Public Shared Sub AddYieldSeasonalDiscount(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer)
        AddSeasonDiscount(iSeasonID, iRoomTypeID, iDCID)
    End Sub

    ''' <summary>Stops offering the discount code for the hotel's season and room type.</summary>
    Public Shared Sub DeleteYieldSeasonalDiscount(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer)
        DeleteSeasonDiscount(iSeasonID, iRoomTypeID, iDCID)
    End Sub

    ''' <summary>Gives the destination season the discount codes and rates the source season offers.</summary>
    Public Shared Sub CopyYieldSeasonalRates(ByVal iSourceSeasonID As Integer, ByVal iDestSeasonID As Integer)
        CopySeasonDiscounts(iSourceSeasonID, iDestSeasonID)
    End Sub

    ''' <summary>The VM_YieldSeasonDisc rows of the caller's condition sWhere (without WHERE), to edit and hand to UpdateTable.</summary>
    Public Shared Function YieldSeasonalDiscountUpdate(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM VM_YieldSeasonDisc WHERE " & sWhere, "VM_YieldSeasonDisc")
    End Function

    ''' <summary>Gives the hotel's season iDestSeasonID the TwoWay season that iSourceSeasonID has, with the four policy codes chosen.</summary>
    Public Shared Sub CopyBWSeason(ByVal iSourceSeasonID As Integer, ByVal iDestSeasonID As Integer, ByVal iWDConfirmID As Integer, ByVal iWEConfirmID As Integer, ByVal iWDCXLID As Integer, ByVal iWECXLID As Integer)
        CopyChannelSeason(SeasonTable, iSourceSeasonID, iDestSeasonID, iWDConfirmID, iWEConfirmID, iWDCXLID, iWECXLID)
    End Sub

    ''' <summary>The cutoff and threshold rows (TW_Cutoff) of the TwoWay season iSeasonID.</summary>
    Public Shared Function GetCutoffBySeason(ByVal iSeasonID As Integer) As DataTable
        Return CutoffBySeason("TW", iSeasonID)
    End Function

    ''' <summary>The allocation rows (TW_Discount) of the caller's condition sWhere ("WHERE ..."), to edit and hand to UpdateTable.</summary>
    Public Shared Function GetDiscount(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM TW_Discount " & sWhere, "TW_Discount")
    End Function

    ''' <summary>
    ''' Every active TwoWay plan code with what the TwoWay season iSeasonID offers for the room type
    ''' (allocation, rooms, policy codes). iMode is 0 at every caller and selects nothing else.
    ''' </summary>
    Public Shared Function GetPlanCodesBySeasonRT(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iMode As Integer) As DataTable
        Return PlanCodesBySeasonRT("TW", iSeasonID, iRoomTypeID)
    End Function

    ''' <summary>The active plan code of the discount code that the hotel's season iVMSeasonID offers TwoWay for the room type; "" when none.</summary>
    Public Shared Function GetActiveTWPlanCodeByDCID(ByVal iDCID As Integer, ByVal iVMSeasonID As Integer, ByVal iRoomTypeID As Integer) As String
        Return ActivePlanCodeByDCID("TW", iDCID, iVMSeasonID, iRoomTypeID)
    End Function

    ''' <summary>Drops the allocations of the TwoWay room type iTWRoomTypeID: those of the plan iPlanCodeID, or all for 0.</summary>
    Public Shared Function RemoveTWRoomTypeDependencies(ByVal iTWRoomTypeID As Integer, ByVal iPlanCodeID As Integer) As Integer
        Return RemoveRoomTypeAllocations("TW", RoomTypeTable, iTWRoomTypeID, iPlanCodeID)
    End Function

    ''' <summary>Whether the TW season of the hotel's season iVMSeasonID offers the plan code of the discount code iDCID for the room type.</summary>
    Public Shared Function IsRoomDiscountMapped(ByVal iDCID As Integer, ByVal iVMSeasonID As Integer, ByVal iRoomTypeID As Integer) As Boolean
        Return ActivePlanCodeByDCID("TW", iDCID, iVMSeasonID, iRoomTypeID) <> ""
    End Function

    ''' <summary>Whether the discount code iDCID is offered for the room type in the season that holds the arrival.</summary>
    Public Shared Function IsValidDiscount(ByVal iDCID As Integer, ByVal iRoomTypeID As Integer, ByVal dArrival As Date) As Boolean
        Return ActivePlanCodeByDCID("TW", iDCID, CRSData.VMSeasonIDFromDate(dArrival), iRoomTypeID) <> ""
    End Function

    ''' <summary>The rooms the TW season holding dDate allocates to the plan iTWPlanCodeID for the room type; 0 when it offers none.</summary>
    Public Shared Function TWPlanCodeAllocated(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iTWPlanCodeID As Integer) As Integer
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT SUM(d.Allocated) FROM TW_Discount d JOIN TW_Season x ON x.TW_SeasonID = d.TW_SeasonID JOIN Season s ON s.SeasonID = x.SeasonID " &
            "WHERE date(s.StartDate) <= date(@Date) AND date(s.EndDate) >= date(@Date) AND d.RoomTypeID = @RT AND d.PlanCodeID = @Plan",
            {New SqlClient.SqlParameter("@Date", dDate.Date), New SqlClient.SqlParameter("@RT", iRoomTypeID), New SqlClient.SqlParameter("@Plan", iTWPlanCodeID)}, "TW_Discount")
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The description of the loyalty tier sTier (LORDATIX_Tier); the tier code itself when it has none.</summary>
    Public Shared Function GetBW_TierCodeDescription(ByVal sTier As String) As String
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT Description FROM LORDATIX_Tier WHERE Tier = @Tier",
                                                                                 {New SqlClient.SqlParameter("@Tier", Trim(sTier & ""))}, "LORDATIX_Tier")
        If dt.Rows.Count = 0 OrElse Trim(dt.Rows(0)(0) & "") = "" Then Return sTier
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>The rate levels TW seasons offer (TW_RateLevel); sWhere is the caller's WHERE clause.</summary>
    Public Shared Function GetRateLevel(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM TW_RateLevel " & sWhere, "TW_RateLevel")
    End Function
End Class
