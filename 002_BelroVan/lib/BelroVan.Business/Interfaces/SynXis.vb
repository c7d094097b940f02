Imports BelroVan.Business.Globals

''' <summary>
''' The SynXis interface (type CRY of DeviceInterface_CR; plan codes in SY_PlanCode);
''' its messages go through the device server's CRY adapter, and a send fails
''' (False) when that adapter cannot be reached.
''' </summary>
Public NotInheritable Class SynXis
    Private Const AdapterType As String = "CRY"
    Private Const PlanCodeTable As String = "SY_PlanCode"
    Private Const SeasonTable As String = "SY_Season"
    Private Const RoomTypeTable As String = "SY_RoomType"
    ''' <summary>The device server function that takes a built status message.</summary>
    Private Const StatusMessageCode As Integer = 6022

    Private Sub New()
    End Sub

    ''' <summary>The hotel's ID at SynXis (hotel_id).</summary>
    Public Shared Function GetHotelID() As String
        Return SettingText(AdapterType, "hotel_id")
    End Function

    ''' <summary>How many days ahead SynXis takes rates and availability (MaxGDSDays).</summary>
    Public Shared Function MaxGDSDays() As Integer
        Return SettingInt(AdapterType, "MaxGDSDays")
    End Function

    ''' <summary>Fills VM_SY from the settings.</summary>
    Public Shared Sub Load_VM_SY()
        VM_SY.URL_Request = SettingText(AdapterType, "URL_Request")
        VM_SY.HID = GetHotelID()
        VM_SY.CentralResTypeID = CentralResType.eSynXis
        VM_SY.CurrencyCode = TwoWay.GetCurrencyCode()
        VM_SY.MaxGDSDays = MaxGDSDays()
    End Sub

    ''' <summary>Whether the device server's CRY adapter answers within iWaitMs.</summary>
    Public Shared Function IsCRActive(ByVal iWaitMs As Integer) As Boolean
        Return DeviceServer.isDevActive(AdapterType, iWaitMs)
    End Function

    ''' <summary>Writes the changes of dt back to its table (TableName); Nothing writes nothing.</summary>
    Public Shared Function UpdateTable(ByVal dt As DataTable) As Integer
        Return CRSData.UpdateTable(dt)
    End Function

    ''' <summary>The plan codes; sWhere is a WHERE clause ("" for all).</summary>
    Public Shared Function GetPlanCodes(ByVal sWhere As String) As DataTable
        Return PlanCodes(PlanCodeTable, sWhere)
    End Function

    ''' <summary>Whether the status (open/closed) of the plan code sPlanCode is sent to SynXis.</summary>
    Public Shared Function UpdateCRSStatus(ByVal sPlanCode As String) As Boolean
        Return PlanCodeFlag(PlanCodeTable, "UpdateCRSStatus", sPlanCode)
    End Function

    ''' <summary>Whether the rates of the plan code sPlanCode are sent to SynXis.</summary>
    Public Shared Function UpdateCRSRates(ByVal sPlanCode As String) As Boolean
        Return PlanCodeFlag(PlanCodeTable, "UpdateCRSRates", sPlanCode)
    End Function

    ''' <summary>The plan code mapped to the discount code iDCID; "" when none is.</summary>
    Public Shared Function GetSYPlanCodeByDCID(ByVal iDCID As Integer) As String
        Return PlanCodeByDCID(PlanCodeTable, iDCID)
    End Function

    Public Shared Function GetDiscountCodeIDByPlanCodeID(ByVal iPlanCodeID As Integer) As Integer
        Return DiscountCodeIDByPlanCodeID(PlanCodeTable, iPlanCodeID)
    End Function

    Public Shared Function GetPlanCodeByPlanCodeID(ByVal iPlanCodeID As Integer) As String
        Return PlanCodeByPlanCodeID(PlanCodeTable, iPlanCodeID)
    End Function

    Public Shared Function GetSYPlanCodeID(ByVal sPlanCode As String) As Integer
        Return PlanCodeID(PlanCodeTable, sPlanCode)
    End Function

    ''' <summary>The sale statuses of a day, as CRS_AvailStatus keeps them.</summary>
    Public Enum eSY_STATUS
        OTA_OPEN = 0
        OTA_SOFT_CLOSE = 1
        OTA_CLOSE = 2
        OTA_MLOS = 4
        OTA_CTA = 5
    End Enum

    ''' <summary>
    ''' The message that sets sStatus (OPEN, SOFT_CLOSE, CLOSE, MLOS, CTA) with iNights for the room
    ''' type and plan code over dStart..dEnd; "" when there is nothing to send.
    ''' </summary>
    Public Shared Function SY_PSTATUS_1Up(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal sStatus As String, ByVal iNights As Integer) As String
        Return StatusMessage(AdapterType, dStart, dEnd, iRoomTypeID, sPlanCode, sStatus, iNights)
    End Function

    ''' <summary>
    ''' Sends the kept status of each day of dStart..dEnd (room type iRoomTypeID, 0 for all) to the
    ''' interface; bOpenOnly sends only the open days. False when a message could not be sent.
    ''' </summary>
    Public Shared Function PSTATUS(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal bOpenOnly As Boolean) As Boolean
        Return SendStatus(AdapterType, dStart, dEnd, iRoomTypeID, bOpenOnly, AddressOf SendStatusMessage)
    End Function

    ''' <summary>Sends one status message; False when the device server does not take it.</summary>
    Private Shared Function SendStatusMessage(ByVal sMessage As String) As Boolean
        Return DeviceServer.sbSendSY(StatusMessageCode, sMessage)
    End Function

    ''' <summary>Keeps iStatus (0 open ... 5 closed to arrival) for the day, room type and discount code (-1 the rack rate).</summary>
    Public Shared Sub UpdateSYAvailStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer)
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
    Public Shared Function RemoveSYAvailRecords(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatusID As Integer) As Integer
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

    ''' <summary>The hotel's room type mapped to the SynXis room type iSYRoomTypeID; 0 when none is.</summary>
    Public Shared Function GetVMRoomTypeID(ByVal iSYRoomTypeID As Integer) As Integer
        Return VMRoomTypeID(RoomTypeTable, iSYRoomTypeID)
    End Function

    ''' <summary>The SynXis room type code mapped to the hotel's room type; "" when none is.</summary>
    Public Shared Function GetSYRoomTypeByVMID(ByVal iVMRoomTypeID As Integer) As String
        Return RoomTypeCodeByVMID(RoomTypeTable, iVMRoomTypeID)
    End Function

    ''' <summary>
    ''' The SynXis room types with the hotel's room type, the number of its rooms and the cutoff and threshold
    ''' the season iSeasonID keeps for each.
    ''' </summary>
    Public Shared Function GetSYRoomTypes(ByVal iSeasonID As Integer) As DataTable
        Return RoomTypes(RoomTypeTable, iSeasonID)
    End Function

    ''' <summary>The room type rows to edit and hand to UpdateTable: the one with key iSYRoomTypeID, or all for 0.</summary>
    Public Shared Function GetSYRoomTypeUpdate(ByVal iSYRoomTypeID As Integer) As DataTable
        Return RoomTypeUpdate(RoomTypeTable, iSYRoomTypeID)
    End Function

    ''' <summary>The SynXis seasons with their dates (VMSeasonID, StartDate, EndDate); iSYSeasonID 0 for all.</summary>
    Public Shared Function GetSYSeasonView(ByVal iSYSeasonID As Integer) As DataTable
        Return SeasonView(SeasonTable, iSYSeasonID)
    End Function

    ''' <summary>The season rows to edit and hand to UpdateTable: the one with key iSYSeasonID, or all for 0.</summary>
    Public Shared Function GetSYSeasonUpdate(ByVal iSYSeasonID As Integer) As DataTable
        Return SeasonUpdate(SeasonTable, iSYSeasonID)
    End Function

    ''' <summary>Offers the discount code to SynXis for the hotel's season and room type (VM_YieldSeasonDisc).</summary>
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

    ''' <summary>Gives the hotel's season iDestSeasonID the SynXis season (and its policy codes) that iSourceSeasonID has.</summary>
    Public Shared Sub CopySeason(ByVal iSourceSeasonID As Integer, ByVal iDestSeasonID As Integer)
        CopyChannelSeason(SeasonTable, iSourceSeasonID, iDestSeasonID, 0, 0, 0, 0)
    End Sub

    ''' <summary>Gives the hotel's season iDestSeasonID the SynXis season that iSourceSeasonID has, with the four policy codes chosen.</summary>
    Public Shared Sub CopySYSeason(ByVal iSourceSeasonID As Integer, ByVal iDestSeasonID As Integer, ByVal iWDConfirmID As Integer, ByVal iWEConfirmID As Integer, ByVal iWDCXLID As Integer, ByVal iWECXLID As Integer)
        CopyChannelSeason(SeasonTable, iSourceSeasonID, iDestSeasonID, iWDConfirmID, iWEConfirmID, iWDCXLID, iWECXLID)
    End Sub

    ''' <summary>Whether the night audit sends the rates of the whole period every night (Sync_Rates_Nightly).</summary>
    Public Shared Function SyncRatesNightly() As Boolean
        Return SettingFlag(AdapterType, "Sync_Rates_Nightly")
    End Function

    ''' <summary>The cutoff and threshold rows (SY_Cutoff) of the SynXis season iSeasonID.</summary>
    Public Shared Function GetCutoffBySeason(ByVal iSeasonID As Integer) As DataTable
        Return CutoffBySeason("SY", iSeasonID)
    End Function

    ''' <summary>The allocation rows (SY_Discount) of the SynXis season: those of the room type (iKind 0) or of every other room type (iKind 1).</summary>
    Public Shared Function GetDiscount(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iKind As Integer) As DataTable
        Return SeasonDiscounts("SY", iSeasonID, iRoomTypeID, iKind)
    End Function

    ''' <summary>
    ''' Every active SynXis plan code with what the SynXis season iSeasonID offers for the room type
    ''' (allocation, rooms, policy codes). iMode is 0 at every caller and selects nothing else.
    ''' </summary>
    Public Shared Function GetPlanCodesBySeasonRT(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iMode As Integer) As DataTable
        Return PlanCodesBySeasonRT("SY", iSeasonID, iRoomTypeID)
    End Function

    ''' <summary>The active plan code of the discount code that the hotel's season iVMSeasonID offers SynXis for the room type; "" when none.</summary>
    Public Shared Function GetActiveSYPlanCodeByDCID(ByVal iDCID As Integer, ByVal iVMSeasonID As Integer, ByVal iRoomTypeID As Integer) As String
        Return ActivePlanCodeByDCID("SY", iDCID, iVMSeasonID, iRoomTypeID)
    End Function

    ''' <summary>Drops the allocations of the SynXis room type iSYRoomTypeID: those of the plan iPlanCodeID, or all for 0.</summary>
    Public Shared Function RemoveSYRoomTypeDependencies(ByVal iSYRoomTypeID As Integer, ByVal iPlanCodeID As Integer) As Integer
        Return RemoveRoomTypeAllocations("SY", RoomTypeTable, iSYRoomTypeID, iPlanCodeID)
    End Function

#Region "Set-up screens and messages"
    Private Const TablePrefix As String = "SY"

    ''' <summary>
    ''' The SynXis room types mapped to a hotel room type, with an unticked Selected column; with a
    ''' plan (iPlanCodeID above 0) only those the SynXis season holding dDate allocates to it.
    ''' </summary>
    Public Shared Function RoomTypeSelectGrid(Optional ByVal iPlanCodeID As Integer = -1, Optional ByVal dDate As Date = Nothing) As DataTable
        Return CRSSetup.RoomTypeSelectGrid(TablePrefix, iPlanCodeID, dDate)
    End Function

    ''' <summary>The rows of the plan code population screen for the plan iPlanCodeID (see CRSSetup.PCPopulateSelectGrid).</summary>
    Public Shared Function PCPopulateSelectGrid(ByVal iPlanCodeID As Integer) As DataTable
        Return CRSSetup.PCPopulateSelectGrid(TablePrefix, iPlanCodeID)
    End Function

    ''' <summary>
    ''' Populates the plan iPlanCodeID for the hotel room type in the SynXis season iSeasonID
    ''' (allocation, policy codes, and the rate of its discount code in the hotel's season), or
    ''' with bRemove drops its allocation (see CRSSetup.PCPopulateUpdate).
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

    ''' <summary>Drops repeated SynXis settings rows (DeviceInterface_CR), keeping the first; the number dropped.</summary>
    Public Shared Function RemoveSYDuplicateRecs() As Integer
        Return CRSSetup.RemoveDuplicateRecs(AdapterType)
    End Function

    ''' <summary>
    ''' Adds to lRates (made when Nothing) the rate message of each room type (iRoomTypeID, 0 for
    ''' every mapped one) over dStart..dEnd for the plan sPlanCode ("" or RACK: the rack rate); 0
    ''' when built, 1 when the hotel has no SynXis ID or the dates are reversed. The group and the
    ''' last flag change nothing in a rate message (every caller passes 0 and False).
    ''' </summary>
    Public Shared Function SY_PRATE(ByRef lRates As ArrayList, ByVal dStart As Date, ByVal dEnd As Date, Optional ByVal iRoomTypeID As Integer = 0,
                                  Optional ByVal sPlanCode As String = "", Optional ByVal iGroupID As Integer = 0, Optional ByVal bResend As Boolean = False) As Integer
        Return If(CRSSetup.RateMessages(TablePrefix, AdapterType, lRates, dStart, dEnd, iRoomTypeID, sPlanCode), 0, 1)
    End Function

    ''' <summary>The rooms left to sell each night of dStart..dEnd for the room type (0 for all mapped ones) under the plan (see CRSSetup.SpecificTable).</summary>
    Public Shared Function PSPECIFIC(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String) As DataTable
        Return CRSSetup.SpecificTable(TablePrefix, dStart, dEnd, iRoomTypeID, sPlanCode)
    End Function

    ''' <summary>The guarantee terms of the season holding dStart for each plan whose guarantee goes to the interface (see CRSSetup.GuaranteeTable); the flag changes nothing (every caller passes False).</summary>
    Public Shared Function PGUARANTEE(ByVal dStart As Date, ByVal dEnd As Date, Optional ByVal bFlag As Boolean = False) As DataTable
        Return CRSSetup.GuaranteeTable(TablePrefix, dStart, dEnd)
    End Function


    ''' <summary>The reservation sync errors SynXis logged for the reservations staying in dStart..dEnd (see CRSSetup.ResSyncErrorLogGrid).</summary>
    Public Shared Function SY_ResSyncErrorLogGrid(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return CRSSetup.ResSyncErrorLogGrid(AdapterType, dStart, dEnd)
    End Function

    ''' <summary>The sync errors SynXis logged for group reservations staying in dStart..dEnd (see CRSGroups.ResSyncGroupErrors).</summary>
    Public Shared Function SY_ResSyncGroupErrors(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return CRSGroups.ResSyncGroupErrors(AdapterType, dStart, dEnd)
    End Function
#End Region
End Class
