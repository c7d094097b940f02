Imports BelroVan.Business.Globals

''' <summary>
''' The Best Western TwoWay interface (type CR2 of DeviceInterface_CR; plan codes in TW_PlanCode)
''' and the settings every central reservation interface shares (the hotel's currency and its
''' conversion); its messages go through the device server's CR2 adapter, and a send fails
''' (False) when that adapter cannot be reached.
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
        ''' <summary>Nothing was built: the hotel has no ID at TwoWay, the dates are reversed or no plan code is given.</summary>
        TW_NOT_BUILT = 1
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
        Return GetXMLVersion() >= eTW_XMLVERSION.CRXML_VERSION_20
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
            "ISNULL(c.RTCutoff, 0) AS Cutoff, ISNULL(c.TW_CutoffID, -1) AS CutoffID " &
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

    ''' <summary>Sends one status message; False when the device server does not take it.</summary>
    Private Shared Function SendStatusMessage(ByVal sMessage As String) As Boolean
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

    ''' <summary>The same for the night dDate, in its season (the peak dates screen's order: night, room type, discount code).</summary>
    Public Shared Function IsRoomDiscountMapped(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Boolean
        Return IsRoomDiscountMapped(iDCID, CRSData.VMSeasonIDFromDate(dDate), iRoomTypeID)
    End Function

    ''' <summary>Whether the discount code iDCID is offered for the room type in the season that holds the arrival.</summary>
    Public Shared Function IsValidDiscount(ByVal iDCID As Integer, ByVal iRoomTypeID As Integer, ByVal dArrival As Date) As Boolean
        Return ActivePlanCodeByDCID("TW", iDCID, CRSData.VMSeasonIDFromDate(dArrival), iRoomTypeID) <> ""
    End Function

    ''' <summary>The rooms the TW season holding dDate allocates to the plan iTWPlanCodeID for the room type; 0 when it offers none.</summary>
    Public Shared Function TWPlanCodeAllocated(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iTWPlanCodeID As Integer) As Integer
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT SUM(d.Allocated) FROM TW_Discount d JOIN TW_Season x ON x.TW_SeasonID = d.TW_SeasonID JOIN Season s ON s.SeasonID = x.SeasonID " &
            "WHERE CONVERT(date, s.StartDate) <= CONVERT(date, @Date) AND CONVERT(date, s.EndDate) >= CONVERT(date, @Date) AND d.RoomTypeID = @RT AND d.PlanCodeID = @Plan",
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
#Region "Set-up screens and messages"
    Private Const TablePrefix As String = "TW"

    ''' <summary>The TwoWay room types mapped to a hotel room type, with an unticked Selected column (see CRSSetup.RoomTypeSelectGrid).</summary>
    Public Shared Function RoomTypeSelectGrid() As DataTable
        Return CRSSetup.RoomTypeSelectGrid(TablePrefix, -1, Nothing)
    End Function

    ''' <summary>The rows of the plan code population screen for the plan iPlanCodeID (see CRSSetup.PCPopulateSelectGrid).</summary>
    Public Shared Function PCPopulateSelectGrid(ByVal iPlanCodeID As Integer) As DataTable
        Return CRSSetup.PCPopulateSelectGrid(TablePrefix, iPlanCodeID)
    End Function

    ''' <summary>
    ''' Populates the plan iPlanCodeID for the hotel room type in the TwoWay season iSeasonID
    ''' (allocation, policy codes, and the rate of its discount code in the hotel's season), or with
    ''' bRemove drops its allocation (see CRSSetup.PCPopulateUpdate).
    ''' </summary>
    Public Shared Sub PCPopulateUpdate(ByVal iPlanCodeID As Integer, ByVal iDCID As Integer, ByVal iSeasonID As Integer, ByVal iVMSeasonID As Integer, ByVal iVMRoomTypeID As Integer,
                                       ByVal iAllocated As Integer, ByVal iWDConfirmID As Integer, ByVal iWEConfirmID As Integer, ByVal iWDCXLID As Integer, ByVal iWECXLID As Integer,
                                       ByVal decRate As Decimal, ByVal iGuests As Integer, ByVal decAddl As Decimal, ByVal bRemove As Boolean)
        CRSSetup.PCPopulateUpdate(TablePrefix, iPlanCodeID, iDCID, iSeasonID, iVMSeasonID, iVMRoomTypeID, iAllocated, iWDConfirmID, iWEConfirmID, iWDCXLID, iWECXLID, decRate, iGuests, decAddl, bRemove)
    End Sub

    ''' <summary>The statuses kept for the rack rate of each mapped room type over 14 nights from dBegin (Day1 to Day14).</summary>
    Public Shared Function GetAvailDisplay(ByVal dBegin As Date) As DataTable
        Return CRSSetup.GetAvailDisplay(TablePrefix, AdapterType, dBegin, -1)
    End Function

    ''' <summary>The statuses kept for the discount code of the plan iPlanCodeID of each mapped room type over 14 nights from dBegin.</summary>
    Public Shared Function GetAvailDisplayPlanCode(ByVal dBegin As Date, ByVal iPlanCodeID As Integer) As DataTable
        Return CRSSetup.GetAvailDisplay(TablePrefix, AdapterType, dBegin, iPlanCodeID)
    End Function

    ''' <summary>Drops repeated TwoWay settings rows (DeviceInterface_CR), keeping the first; the number dropped.</summary>
    Public Shared Function RemoveBWTWDuplicateRecs() As Integer
        Return CRSSetup.RemoveDuplicateRecs(AdapterType)
    End Function

    ''' <summary>The room type rows (TW_RoomType) to edit and hand to UpdateTable: the one with key iTWRoomTypeID, or all for 0; sWhere and the flag select nothing more (every caller passes "" and False).</summary>
    Public Shared Function GetTWRoomTypeUpdate(ByVal iTWRoomTypeID As Integer, Optional ByVal sWhere As String = "", Optional ByVal bFlag As Boolean = False) As DataTable
        Return RoomTypeUpdate(RoomTypeTable, iTWRoomTypeID)
    End Function

    ''' <summary>Whether the hotel's room type is mapped to a TwoWay room type.</summary>
    Public Shared Function IsTWRoomType(ByVal iVMRoomTypeID As Integer) As Boolean
        Return RoomTypeCodeByVMID(RoomTypeTable, iVMRoomTypeID) <> ""
    End Function

    ''' <summary>
    ''' The TwoWay plan code (promotion) of the reservation: the one mapped to its weekday discount
    ''' code, else to its weekend one; "" when neither is mapped.
    ''' </summary>
    Public Shared Function GetTWPromoCode(ByVal iResID As Integer) As String
        Return ResPlanCode(PlanCodeTable, iResID)
    End Function

    ''' <summary>The plan code of sTable mapped to the reservation's weekday (else weekend) discount code; "" when none is.</summary>
    Friend Shared Function ResPlanCode(ByVal sTable As String, ByVal iResID As Integer) As String
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT DiscountCodeDayID, DiscountCodeWkndID FROM Reservation WHERE ResID = @ResID",
                                                                                 {New SqlClient.SqlParameter("@ResID", iResID)}, "Reservation")
        If dt.Rows.Count = 0 Then Return ""
        For Each oDC As Object In {dt.Rows(0)(0), dt.Rows(0)(1)}
            If IsNumeric(oDC) AndAlso CInt(oDC) > 0 Then
                Dim sPlan As String = PlanCodeByDCID(sTable, CInt(oDC))
                If sPlan <> "" Then Return sPlan
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Adds to lRates (made when Nothing) the rate message of each room type (iRoomTypeID, 0 for
    ''' every mapped one) over dStart..dEnd for the plan sPlanCode ("" or RACK: the rack rate).
    ''' The group changes nothing in a rate message.
    ''' </summary>
    Public Shared Function TW_PRATE(ByRef lRates As ArrayList, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal iGroupID As Integer) As TW_ErrorCode
        Return If(CRSSetup.RateMessages(TablePrefix, AdapterType, lRates, dStart, dEnd, iRoomTypeID, sPlanCode), TW_ErrorCode.TW_NO_ERROR, TW_ErrorCode.TW_NOT_BUILT)
    End Function

    ''' <summary>
    ''' Adds to lArgs the availability message of each room type over dStart..dEnd for the plan (a
    ''' group's plan code for iGroupID): the rooms left to sell each night, or none when the group
    ''' is cancelled (bCancel or bCancelAll).
    ''' </summary>
    Public Shared Function TW_PSPECIFIC(ByRef lArgs As ArrayList, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String,
                                        ByVal bCancel As Boolean, ByVal bCancelAll As Boolean, ByVal iGroupID As Integer) As TW_ErrorCode
        Return If(CRSSetup.SpecificMessages(TablePrefix, AdapterType, lArgs, dStart, dEnd, iRoomTypeID, sPlanCode, bCancel OrElse bCancelAll, iGroupID), TW_ErrorCode.TW_NO_ERROR, TW_ErrorCode.TW_NOT_BUILT)
    End Function

    ''' <summary>
    ''' Adds to lArgs the rooms-sold adjustment of the group iGroupID over dStart..dEnd for the room
    ''' type (0 for all) and plan: the message head, then the adjustment iAdjust and the two flags the
    ''' caller gives (bFlag, bCancel) as Y or N.
    ''' </summary>
    Public Shared Function TW_PRSADJ(ByRef lArgs As ArrayList, ByVal iGroupID As Integer, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal bFlag As Boolean,
                                     ByVal iAdjust As Integer, ByVal sPlanCode As String, ByVal bCancel As Boolean) As TW_ErrorCode
        If lArgs Is Nothing Then lArgs = New ArrayList
        If GetHotelID(AdapterType) = "" OrElse dEnd.Date < dStart.Date OrElse Trim(sPlanCode & "") = "" Then Return TW_ErrorCode.TW_NOT_BUILT
        lArgs.Add(String.Join("~", {Format(dStart, "MM/dd/yy"), Format(dEnd, "MM/dd/yy"), CStr(iRoomTypeID), Trim(sPlanCode), CStr(iGroupID), CStr(iAdjust), If(bFlag, "Y", "N"), If(bCancel, "Y", "N")}))
        Return TW_ErrorCode.TW_NO_ERROR
    End Function

    ''' <summary>Adds to lArgs the status message of the plan over dStart..dEnd: the status kept for the first night (open when none), for that many nights.</summary>
    Public Shared Function TW_PSTATUS(ByRef lArgs As ArrayList, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String) As TW_ErrorCode
        If lArgs Is Nothing Then lArgs = New ArrayList
        Dim iDCID As Integer = DiscountCodeIDByPlanCodeID(PlanCodeTable, PlanCodeID(PlanCodeTable, sPlanCode))
        Dim sMsg As String = StatusMessage(AdapterType, dStart, dEnd, iRoomTypeID, sPlanCode, StatusName(AvailStatus(AdapterType, dStart, iRoomTypeID, If(iDCID > 0, iDCID, -1))),
                                           CInt(DateDiff(DateInterval.Day, dStart.Date, dEnd.Date)) + 1)
        If sMsg = "" Then Return TW_ErrorCode.TW_NOT_BUILT
        lArgs.Add(sMsg)
        Return TW_ErrorCode.TW_NO_ERROR
    End Function

    ''' <summary>
    ''' The rates of dStart..dEnd for the room type (0 for all mapped ones) and plan: one row a night
    ''' and room type (RateDate, RoomTypeID, PlanCode, Rate1 to Rate4 for one to four persons). The
    ''' flag changes nothing (every caller passes False).
    ''' </summary>
    Public Shared Function PRATE(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, Optional ByVal bFlag As Boolean = False) As DataTable
        Dim dt As New DataTable("PRATE")
        dt.Columns.Add("RateDate", GetType(Date))
        dt.Columns.Add("RoomTypeID", GetType(Integer))
        dt.Columns.Add("PlanCode", GetType(String))
        For p As Integer = 1 To 4
            dt.Columns.Add("Rate" & p, GetType(Decimal))
        Next
        Dim iDCID As Integer = DiscountCodeIDByPlanCodeID(PlanCodeTable, PlanCodeID(PlanCodeTable, sPlanCode))
        Dim lRoomTypes As New List(Of Integer)
        If iRoomTypeID > 0 Then
            lRoomTypes.Add(iRoomTypeID)
        Else
            For Each dr As DataRow In RoomTypes(RoomTypeTable).Rows
                If IsNumeric(dr("VM_RoomTypeID")) Then lRoomTypes.Add(CInt(dr("VM_RoomTypeID")))
            Next
        End If
        For Each iRT As Integer In lRoomTypes
            Dim d As Date = dStart.Date
            While d <= dEnd.Date
                Dim dr As DataRow = dt.NewRow()
                dr("RateDate") = d
                dr("RoomTypeID") = iRT
                dr("PlanCode") = Trim(sPlanCode & "")
                For p As Integer = 1 To 4
                    dr("Rate" & p) = CRSSetup.NightRate(d, iRT, p, If(iDCID > 0, iDCID, -1))
                Next
                dt.Rows.Add(dr)
                d = d.AddDays(1)
            End While
        Next
        Return dt
    End Function

    ''' <summary>The rooms left to sell each night of dStart..dEnd for the room type (0 for all mapped ones) under the plan (see CRSSetup.SpecificTable).</summary>
    Public Shared Function PSPECIFIC(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String) As DataTable
        Return CRSSetup.SpecificTable(TablePrefix, dStart, dEnd, iRoomTypeID, sPlanCode)
    End Function

    ''' <summary>The guarantee terms of the season holding dStart for each plan whose guarantee goes to the interface (see CRSSetup.GuaranteeTable); the flag changes nothing (every caller passes False).</summary>
    Public Shared Function PGUARANTEE(ByVal dStart As Date, ByVal dEnd As Date, Optional ByVal bFlag As Boolean = False) As DataTable
        Return CRSSetup.GuaranteeTable(TablePrefix, dStart, dEnd)
    End Function

    ''' <summary>Sends one command to the CR2 adapter; False when the device server does not take it.</summary>
    Private Shared Function SendCommand(ByVal iCommand As Integer, ByVal sMessage As String) As Boolean
        Return DeviceServer.sbSendBW(enFNCodesToSRV.FN_TWCMD, iCommand, sMessage)
    End Function
#End Region

#Region "Mobile check-in"
    ''' <summary>
    ''' Whether the room iRoomID is vacant: no reservation but iResID is checked in to it.
    ''' iCleanStatus gets the room's housekeeping status (HSKP.eCleanStatus; 0 when there is no
    ''' such room, which is never vacant).
    ''' </summary>
    Public Shared Function MCI_IsRoomVacant(ByVal iRoomID As Integer, ByVal iResID As Integer, ByRef iCleanStatus As Integer) As Boolean
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT HskpStatus, (SELECT COUNT(*) FROM Reservation r WHERE r.RoomID = Room.RoomID AND r.ResStatusID = 1 AND r.ResID <> @ResID) AS InHouse FROM Room WHERE RoomID = @RoomID",
            {New SqlClient.SqlParameter("@RoomID", iRoomID), New SqlClient.SqlParameter("@ResID", iResID)}, "Room")
        iCleanStatus = 0
        If dt.Rows.Count = 0 Then Return False
        iCleanStatus = CInt(dt.Rows(0)("HskpStatus"))
        Return CInt(dt.Rows(0)("InHouse")) = 0
    End Function

    ''' <summary>
    ''' Tells the CRS's mobile check-in that the room iRoomID is ready for the reservation iResID
    ''' (0: the guaranteed or held reservation assigned to the room with the earliest arrival on or
    ''' before the audit date): "ResID~central confirmation~room number", sent only with the mobile
    ''' check-in on (an MCI interval) when the room is vacant and clean. False when nothing
    ''' was sent.
    ''' </summary>
    Public Shared Function MCI_SendRoomAssignment(ByVal iRoomID As Integer, ByVal iResID As Integer) As Boolean
        If Not IsMCIEnabled() Then Return False
        Dim iClean As Integer
        If Not MCI_IsRoomVacant(iRoomID, iResID, iClean) OrElse Not (iClean = HSKP.eCleanStatus.Clean OrElse iClean = HSKP.eCleanStatus.CleanAndInspected) Then Return False
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT r.ResID, ISNULL(r.CentralConfNumber, '') AS CentralConfNumber, m.RoomNumber FROM Reservation r JOIN Room m ON m.RoomID = r.RoomID " &
            "WHERE r.RoomID = @RoomID AND ((@ResID > 0 AND r.ResID = @ResID) OR (@ResID <= 0 AND r.ResStatusID IN (3, 4) AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @Audit))) ORDER BY r.ArrivalDate",
            {New SqlClient.SqlParameter("@RoomID", iRoomID), New SqlClient.SqlParameter("@ResID", iResID), New SqlClient.SqlParameter("@Audit", Utility.GetAuditDate().Date)}, "Reservation")
        If dt.Rows.Count = 0 OrElse Trim(dt.Rows(0)("CentralConfNumber") & "") = "" Then Return False
        Return SendCommand(enFNCodesToTW.ROOM_STATUS, CStr(dt.Rows(0)("ResID")) & "~" & Trim(dt.Rows(0)("CentralConfNumber") & "") & "~" & Trim(dt.Rows(0)("RoomNumber") & ""))
    End Function

    ''' <summary>The reservation sync errors TwoWay logged for the reservations staying in dStart..dEnd (see CRSSetup.ResSyncErrorLogGrid).</summary>
    Public Shared Function TW_ResSyncErrorLogGrid(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return CRSSetup.ResSyncErrorLogGrid(AdapterType, dStart, dEnd)
    End Function
#End Region
#Region "Plan codes, allocations and stay rules"
    ''' <summary>The rack rate (TW_PlanCodeID -1, RACK) and the active plan codes whose status goes to TwoWay, with an unticked Selected column.</summary>
    Public Shared Function PlanCodeSelectGrid() As DataTable
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT -1 AS TW_PlanCodeID, 'RACK' AS PlanCode UNION ALL " &
                                                        "SELECT TW_PlanCodeID, PlanCode FROM TW_PlanCode WHERE Active = 1 AND UpdateCRSStatus = 1", PlanCodeTable)
        dt.Columns.Add("Selected", GetType(Boolean)).DefaultValue = False
        For Each dr As DataRow In dt.Rows
            dr("Selected") = False
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The most guests the hotel's room type takes at TwoWay (MaxAdults of its TwoWay room type); 0 for no limit.</summary>
    Public Shared Function GetMaxGuestsByRoomTypeID(ByVal iVMRoomTypeID As Integer) As Integer
        Return MaxAdults(iVMRoomTypeID)
    End Function

    ''' <summary>The Best Western room type code of the hotel's room type; "" when none is mapped.</summary>
    Public Shared Function GetBWRoomType(ByVal iVMRoomTypeID As Integer) As String
        Return RoomTypeCodeByVMID(RoomTypeTable, iVMRoomTypeID)
    End Function

    ''' <summary>The Best Western amenity code (RoomQualifier) of the hotel's room type; "" when none is mapped.</summary>
    Public Shared Function GetBWAmenityCode(ByVal iVMRoomTypeID As Integer) As String
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT RoomQualifier FROM TW_RoomType WHERE VM_RoomTypeID = @RT ORDER BY TW_RoomTypeID",
                                                                                 {New SqlClient.SqlParameter("@RT", iVMRoomTypeID)}, RoomTypeTable)
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    Private Const DiscountOverrideJoin As String = "FROM TW_PCOverrideAlloc o JOIN TW_Discount d ON d.PlanCodeID = o.TW_PlanCodeID AND d.RoomTypeID = o.VM_RoomTypeID WHERE d.TW_DiscountID = @ID"

    ''' <summary>How many night overrides (TW_PCOverrideAlloc) the plan and room type of the allocation row iTWDiscountID have.</summary>
    Public Shared Function PCOverrideAllocsExist(ByVal iTWDiscountID As Integer) As Integer
        Return CInt(BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT COUNT(*) " & DiscountOverrideJoin,
                                                                        {New SqlClient.SqlParameter("@ID", iTWDiscountID)}, "TW_PCOverrideAlloc").Rows(0)(0))
    End Function

    ''' <summary>Drops the night overrides of the plan and room type of the allocation row iTWDiscountID.</summary>
    Public Shared Function RemovePCOverrideAllocs(ByVal iTWDiscountID As Integer) As Integer
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQL("DELETE FROM TW_PCOverrideAlloc WHERE TW_PCOverrideAllocID IN (SELECT o.TW_PCOverrideAllocID " & DiscountOverrideJoin & ")",
                                                           {New SqlClient.SqlParameter("@ID", iTWDiscountID)})
    End Function

    Private Const RateLevelOverrideJoin As String = "FROM TW_RLOverrideAlloc o JOIN TW_RateLevel l ON l.RateLevelID = o.RateLevelID AND l.RoomTypeID = o.VM_RoomTypeID WHERE l.TW_RateLevelID = @ID"

    ''' <summary>How many night overrides (TW_RLOverrideAlloc) the rate level and room type of the allocation row iTWRateLevelID have.</summary>
    Public Shared Function RLOverrideAllocsExist(ByVal iTWRateLevelID As Integer) As Integer
        Return CInt(BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT COUNT(*) " & RateLevelOverrideJoin,
                                                                        {New SqlClient.SqlParameter("@ID", iTWRateLevelID)}, "TW_RLOverrideAlloc").Rows(0)(0))
    End Function

    ''' <summary>Drops the night overrides of the rate level and room type of the allocation row iTWRateLevelID.</summary>
    Public Shared Function RemoveRLOverrideAllocs(ByVal iTWRateLevelID As Integer) As Integer
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQL("DELETE FROM TW_RLOverrideAlloc WHERE TW_RLOverrideAllocID IN (SELECT o.TW_RLOverrideAllocID " & RateLevelOverrideJoin & ")",
                                                           {New SqlClient.SqlParameter("@ID", iTWRateLevelID)})
    End Function

    ''' <summary>
    ''' The rate level allocations (TW_RateLevel) of the TwoWay season iSeasonID for the hotel's room
    ''' type, with each rate level's TwoWay code (CodeTW).
    ''' </summary>
    Public Shared Function GetRateLevelBySeasonRT(ByVal iSeasonID As Integer, ByVal iVMRoomTypeID As Integer) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT l.*, ISNULL(r.CodeTW, '') AS CodeTW FROM TW_RateLevel l LEFT JOIN RateLevel r ON r.RateLevelID = l.RateLevelID " &
                                                                   "WHERE l.TW_SeasonID = @Season AND l.RoomTypeID = @RT ORDER BY r.RateLevel",
                                                                   {New SqlClient.SqlParameter("@Season", iSeasonID), New SqlClient.SqlParameter("@RT", iVMRoomTypeID)}, "TW_RateLevel")
    End Function

    ''' <summary>
    ''' Every active discount code with what the hotel's season iSeasonID offers it for the room type
    ''' (VM_YieldSeasonDisc: discount, rates, minimum stay, 0 where none is kept); YSDSeasonID is null where it is not
    ''' offered. Modified (0) is where the discounts screen marks the rows it changed.
    ''' </summary>
    Public Shared Function YieldSeasonalDiscountView(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer) As DataTable
        Dim sRates As String = ""
        For Each sN As String In {"One", "Two", "Three", "Four", "Five", "Six"}
            sRates &= "y.RatePer" & sN & "_WD, y.RatePer" & sN & "_WE, "
        Next
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT @Season AS SeasonID, y.SeasonID AS YSDSeasonID, dc.DiscountCodeID, dc.DiscountCode, @RT AS RoomTypeID, " &
                                                                   "y.DiscountPercentage, y.DiscountAmount, " & sRates & "ISNULL(y.MinNightStay, 0) AS MinNightStay, 0 AS Modified FROM DiscountCode dc " &
                                                                   "LEFT JOIN VM_YieldSeasonDisc y ON y.DiscountCodeID = dc.DiscountCodeID AND y.SeasonID = @Season AND y.RoomTypeID = @RT " &
                                                                   "WHERE dc.Active = 1 ORDER BY dc.DiscountCode",
                                                                   {New SqlClient.SqlParameter("@Season", iSeasonID), New SqlClient.SqlParameter("@RT", iRoomTypeID)}, "VM_YieldSeasonDisc")
    End Function

    ''' <summary>
    ''' The minimum stay (MinNightStay) the arrival dArrival must keep for the room type and the
    ''' discount code iDCID: the longest rule kept for that night that applies to them (a rule with
    ''' no room type or discount code applies to all); 0 when none does. The flag changes nothing
    ''' (every caller passes False).
    ''' </summary>
    Public Shared Function GetMinNightStay(ByVal dArrival As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, Optional ByVal bFlag As Boolean = False) As Integer
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT MAX(MinNumberNights) FROM MinNightStay WHERE CONVERT(date, MinNightStayDate) = CONVERT(date, @D) AND ISNULL(RoomTypeID, -1) IN (-1, @RT) AND ISNULL(DiscountCodeID, -1) IN (-1, @DC)",
            {New SqlClient.SqlParameter("@D", dArrival.Date), New SqlClient.SqlParameter("@RT", iRoomTypeID), New SqlClient.SqlParameter("@DC", iDCID)}, "MinNightStay")
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region
#Region "Rate overrides of a night"
    ''' <summary>Adds the column AvailDate holding dDate to every row of dt.</summary>
    Private Shared Function WithAvailDate(ByVal dt As DataTable, ByVal dDate As Date) As DataTable
        dt.Columns.Add("AvailDate", GetType(Date)).DefaultValue = dDate.Date
        For Each dr As DataRow In dt.Rows
            dr("AvailDate") = dDate.Date
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Each hotel room type with its rack rate change of the night (TWRateChange without a discount
    ''' code): TW_RateChangeID (-1 when none), Status (USER for a user override, SYSTEM, N/A when
    ''' none), TierLevelID (N/A when none), its discount, the rates for one to six persons (the change's,
    ''' else the night's rack rates) and Modified (False), which the override screen sets on an edit.
    ''' </summary>
    Public Shared Function RateOverrideRoomTypeList(ByVal dDate As Date) As DataTable
        ' The screen keeps a room type's override as its weekday (and same weekend) rates.
        Dim sRates As String = ""
        For Each sN As String In {"One", "Two", "Three", "Four", "Five", "Six"}
            sRates &= ", ISNULL(c.RatePer" & sN & "_WD, c.RatePer" & sN & ") AS RatePer" & sN
        Next
        Dim dt As DataTable = WithAvailDate(BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT rtc.RoomTypeID, rtc.RoomType, ISNULL(rtc.Description, '') AS Description, ISNULL(c.TW_RateChangeID, -1) AS TW_RateChangeID, " &
            "CASE WHEN c.TW_RateChangeID IS NULL THEN 'N/A' WHEN c.UserOverride = 1 THEN 'USER' ELSE 'SYSTEM' END AS Status, " &
            "ISNULL(CAST(c.TierLevelID AS nvarchar(50)), 'N/A') AS TierLevelID, c.DiscountPercentage, c.DiscountAmount" & sRates & " " &
            "FROM RoomTypeConfig rtc LEFT JOIN TWRateChange c ON c.RoomTypeID = rtc.RoomTypeID AND CONVERT(date, c.AvailDate) = CONVERT(date, @D) AND ISNULL(c.DiscountCodeID, -1) = -1 " &
            "ORDER BY rtc.RoomType", {New SqlClient.SqlParameter("@D", dDate.Date)}, "TWRateChange"), dDate)
        Dim aWords() As String = {"One", "Two", "Three", "Four", "Five", "Six"}
        For Each dr As DataRow In dt.Rows
            For p As Integer = 1 To 6
                If IsDBNull(dr("RatePer" & aWords(p - 1))) Then dr("RatePer" & aWords(p - 1)) = CRSSetup.RackRate(dDate, CInt(dr("RoomTypeID")), p)
            Next
        Next
        dt.Columns.Add(New DataColumn("Modified", GetType(Boolean)) With {.DefaultValue = False})
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Each active discount code with its rate change of the night for the room type (TWRateChange):
    ''' TW_RateChangeID (-1 when none), the discount and the weekday and weekend rates for one to six
    ''' persons (null where it sets none), and what the override screen edits: Active (a change is kept)
    ''' and Modified (False).
    ''' </summary>
    Public Shared Function TWPlanCodeSelect(ByVal dDate As Date, ByVal iRoomTypeID As Integer) As DataTable
        Dim sRates As String = ""
        For Each sN As String In {"One", "Two", "Three", "Four", "Five", "Six"}
            sRates &= ", c.RatePer" & sN & "_WD, c.RatePer" & sN & "_WE"
        Next
        Dim dt As DataTable = WithAvailDate(BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT ISNULL(c.TW_RateChangeID, -1) AS TW_RateChangeID, dc.DiscountCodeID, dc.DiscountCode, @RT AS RoomTypeID, c.DiscountPercentage, c.DiscountAmount" & sRates & " " &
            "FROM DiscountCode dc LEFT JOIN TWRateChange c ON c.DiscountCodeID = dc.DiscountCodeID AND c.RoomTypeID = @RT AND CONVERT(date, c.AvailDate) = CONVERT(date, @D) " &
            "WHERE dc.Active = 1 ORDER BY dc.DiscountCode", {New SqlClient.SqlParameter("@D", dDate.Date), New SqlClient.SqlParameter("@RT", iRoomTypeID)}, "TWRateChange"), dDate)
        dt.Columns.Add(New DataColumn("Active", GetType(Boolean)) With {.DefaultValue = False})
        dt.Columns.Add(New DataColumn("Modified", GetType(Boolean)) With {.DefaultValue = False})
        For Each dr As DataRow In dt.Rows
            dr("Active") = CInt(dr("TW_RateChangeID")) <> -1
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The weekdays, Sunday to Saturday, as seven characters: 1 for a week night, 0 for a weekend night (Utility.IsWeekEnd).</summary>
    Public Shared Function GetWeekDays() As String
        Dim dSunday As Date = Date.Today.AddDays(-CInt(Date.Today.DayOfWeek))
        Dim s As String = ""
        For i As Integer = 0 To 6
            s &= If(Utility.IsWeekEnd(dSunday.AddDays(i)), "0", "1")
        Next
        Return s
    End Function

    ''' <summary>Clears the central confirmation numbers of the reservations that left before dBefore; the number cleared.</summary>
    Public Shared Function RemoveOldConfNums(ByVal dBefore As Date) As Integer
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQL("UPDATE Reservation SET CentralConfNumber = NULL WHERE CentralConfNumber IS NOT NULL AND CONVERT(date, DepartureDate) < CONVERT(date, @D)",
                                                           {New SqlClient.SqlParameter("@D", dBefore.Date)})
    End Function
#End Region
#Region "Sale status by rate level"
    ''' <summary>
    ''' The interface type under which CRS_AvailStatus keeps the statuses of rate levels: its
    ''' DiscountCodeID column holds the rate level (RateLevelID; -1 for all), so the rate levels'
    ''' statuses stay apart from those of the discount codes.
    ''' </summary>
    Private Const RateLevelType As String = "CR2RL"

    ''' <summary>The TwoWay room types mapped to a hotel room type, with an unticked Selected column, for the rate level status screen.</summary>
    Public Shared Function RoomTypeSelectGridRL() As DataTable
        Return CRSSetup.RoomTypeSelectGrid(TablePrefix, -1, Nothing)
    End Function

    ''' <summary>The status kept for the night, room type and rate level; 0 (open) when none is kept.</summary>
    Public Shared Function GetAvailStatusByDateRL(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateLevelID As Integer) As Integer
        Return AvailStatus(RateLevelType, dDate, iRoomTypeID, iRateLevelID)
    End Function

    ''' <summary>Keeps iStatus (0 open ... 5 closed to arrival) with its minimum nights for the night, room type and rate level.</summary>
    Public Shared Sub UpdateTWAvailStatusRL(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateLevelID As Integer, ByVal iStatus As Integer, Optional ByVal iNights As Integer = 0)
        CRSData.SetAvailStatus(RateLevelType, dDate, iRoomTypeID, iRateLevelID, iStatus, iNights)
    End Sub

    ''' <summary>How many nights in a row from dDate the rate level is closed (close, hard close or minimum stay) for the room type.</summary>
    Public Shared Function GetNumNightsCloseRL(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateLevelID As Integer) As Integer
        Return NightsInStatus(RateLevelType, dDate, iRoomTypeID, iRateLevelID, False, 2, 3, 4)
    End Function

    ''' <summary>The statuses kept for all rate levels (-1) of each mapped room type over 14 nights from dBegin (Day1 to Day14).</summary>
    Public Shared Function GetAvailDisplayRL(ByVal dBegin As Date) As DataTable
        Return CRSSetup.GetAvailDisplay(TablePrefix, RateLevelType, dBegin, -1)
    End Function

    ''' <summary>The statuses kept for the rate level iRateLevelID of each mapped room type over 14 nights from dBegin (Day1 to Day14).</summary>
    Public Shared Function GetAvailDisplayRateLevel(ByVal dBegin As Date, ByVal iRateLevelID As Integer) As DataTable
        Return CRSSetup.AvailDisplayByKey(TablePrefix, RateLevelType, dBegin, iRateLevelID)
    End Function
#End Region
#Region "Set-up checks"
    ''' <summary>
    ''' Whether the overbooking allocation iAllocated of the TwoWay season and room type is above the
    ''' most rooms that may be overbooked (OB_MaxRooms, 0 when overbooking is off). Every caller
    ''' passes no date (DateTime.MinValue), so the season's allocation alone is checked.
    ''' </summary>
    Public Shared Function IsOverOBMaxRooms(ByVal iSeasonID As Integer, ByVal iVMRoomTypeID As Integer, ByVal iAllocated As Integer, ByVal dDate As Date) As Boolean
        Dim iMax As Integer = If(GetEnableOverBooking(), SettingInt(AdapterType, "OB_MaxRooms"), 0)
        Return iAllocated > iMax
    End Function

    ''' <summary>
    ''' What is missing in the TwoWay set-up, one line a finding: the hotel room types not mapped to
    ''' a TwoWay room type, the active plan codes without a discount code and the hotel's seasons
    ''' (from the audit date on) without a TwoWay season. "" when nothing is missing or TwoWay is not
    ''' set up (no hotel ID).
    ''' </summary>
    Public Shared Function TwoWayChecks() As String
        If GetHotelID(AdapterType) = "" Then Return ""
        Dim lFindings As New List(Of String)
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT RoomType FROM RoomTypeConfig WHERE RoomTypeID NOT IN (SELECT VM_RoomTypeID FROM TW_RoomType WHERE VM_RoomTypeID IS NOT NULL) ORDER BY RoomType", "RoomTypeConfig")
        For Each dr As DataRow In dt.Rows
            lFindings.Add("Room type " & Trim(dr(0) & "") & " is not mapped to a Two Way room type.")
        Next
        dt = SQLServer.ExecSQLReturnDT("SELECT PlanCode FROM TW_PlanCode WHERE Active = 1 AND ISNULL(DiscountCodeID, 0) <= 0 ORDER BY PlanCode", PlanCodeTable)
        For Each dr As DataRow In dt.Rows
            lFindings.Add("Plan code " & Trim(dr(0) & "") & " has no discount code.")
        Next
        dt = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT StartDate, EndDate FROM Season WHERE CONVERT(date, EndDate) >= CONVERT(date, @Audit) AND SeasonID NOT IN (SELECT SeasonID FROM TW_Season) ORDER BY StartDate",
                                                                 {New SqlClient.SqlParameter("@Audit", Utility.GetAuditDate().Date)}, "Season")
        For Each dr As DataRow In dt.Rows
            lFindings.Add("The season " & Format(CDate(dr(0)), "MM/dd/yy") & " - " & Format(CDate(dr(1)), "MM/dd/yy") & " has no Two Way season.")
        Next
        Return String.Join(vbCrLf, lFindings)
    End Function
#End Region
End Class
