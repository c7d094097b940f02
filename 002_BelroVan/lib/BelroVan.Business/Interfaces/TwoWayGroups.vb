Imports System.Data.SqlClient
Imports System.Xml.Linq
Imports BelroVan.Business.Globals

''' <summary>
''' The TwoWay interface's groups (a group's plan code at the CRS is kept in TW_GroupPlanCode,
''' written from the adapter's answer), its logs and its loyalty (LORDATIX) web-service requests.
''' Messages go to the CR2 adapter through SendCommand and fail (False) without the licence or
''' when the adapter cannot be reached; the web-service requests are only built here, the screens
''' send them through LORDATIX_Interface.ProcessLORDATIX_WS.
''' </summary>
Partial Public NotInheritable Class TwoWay
    Private Const GroupPlanCodeTable As String = "TW_GroupPlanCode"
    Private Const LogFile As String = "TwoWay.log"

    Private Shared Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

#Region "Groups"
    ''' <summary>The plan code the CRS gave the group (TW_GroupPlanCode); "" while the group is not synced.</summary>
    Public Shared Function DisplayPlanCodeByGroupID(ByVal iGroupID As Integer) As String
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT PlanCode FROM TW_GroupPlanCode WHERE GroupID = @G ORDER BY TW_GroupPlanCodeID DESC",
                                                                                 {P("@G", iGroupID)}, GroupPlanCodeTable)
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>Whether the groups are synced again with the CRS after the night audit (GroupSyncAfterAudit).</summary>
    Public Shared Function RunGroupResync() As Boolean
        Return SettingFlag(AdapterType, "GroupSyncAfterAudit")
    End Function

    ''' <summary>Whether group reservations overlay the group's block at the CRS (GroupOverlay).</summary>
    Public Shared Function GroupOverlay() As Boolean
        Return SettingFlag(AdapterType, "GroupOverlay")
    End Function

    ''' <summary>Whether the group has allocation rows of the room type for every night dFrom..dTo (see CRSGroups.AllocationExists).</summary>
    Public Shared Function GroupAllocationExists(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As Boolean
        Return CRSGroups.AllocationExists(iGroupID, iRoomTypeID, dFrom, dTo)
    End Function

    ''' <summary>Adds one room of the room type to the group's allocation for each night dFrom..dTo.</summary>
    Public Shared Function IncGroupAllocation(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As Integer
        Return CRSGroups.IncAllocation(iGroupID, iRoomTypeID, dFrom, dTo)
    End Function

    ''' <summary>
    ''' Sends the group to the CRS: "GroupID~arrival~departure~room type~rooms~Y|N" (room type 0
    ''' and rooms 0 for the whole block; the flag marks a change of rooms). False when nothing was
    ''' sent (no licence, no hotel ID, adapter not reached).
    ''' </summary>
    Public Shared Function SyncNewGroup(ByVal iGroupID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iRoomTypeID As Integer, ByVal iRooms As Integer, ByVal bChange As Boolean) As Boolean
        If GetHotelID(AdapterType) = "" Then Return False
        Return SendCommand(enFNCodesToTW.GroupAllotSync, String.Join("~", {CStr(iGroupID), Format(dArrival, "MM/dd/yy"), Format(dDeparture, "MM/dd/yy"), CStr(iRoomTypeID), CStr(iRooms), If(bChange, "Y", "N")}))
    End Function

    ''' <summary>
    ''' Cancels the group's block at the CRS: "CXL~GroupID~room type~Y|N" (all of it when bAll). False
    ''' when nothing was sent.
    ''' </summary>
    Public Shared Function TW_GroupCancel(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal bAll As Boolean) As Boolean
        If DisplayPlanCodeByGroupID(iGroupID) = "" Then Return False
        Return SendCommand(enFNCodesToTW.GroupReqtSync, String.Join("~", {"CXL", CStr(iGroupID), CStr(iRoomTypeID), If(bAll, "Y", "N")}))
    End Function

    ''' <summary>
    ''' Sends the group's information (TW_GroupInfo) with its standing at the CRS (eTW_CRSGROUPSTATUS):
    ''' "GroupID~status". False when nothing was sent.
    ''' </summary>
    Public Shared Function UpdateBWGroupInfo(ByVal iGroupID As Integer, ByVal iStatus As eTW_CRSGROUPSTATUS) As Boolean
        If Not IsFall2013Groups() Then Return False
        Return SendCommand(enFNCodesToTW.GRPLINK_STATUS, CStr(iGroupID) & "~" & CStr(CInt(iStatus)))
    End Function

    ''' <summary>
    ''' Whether the plan codes the group's active reservations use (their weekday and weekend
    ''' discount codes) are offered for their room types on every night of dArrival..dDeparture
    ''' (see IsRoomDiscountMapped).
    ''' </summary>
    Public Shared Function IsGroupPlanCodeAvail(ByVal iGroupID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date) As Boolean
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT DISTINCT RoomTypeID, DiscountCodeDayID AS DCID FROM Reservation WHERE GroupID = @G AND ResStatusID IN (1, 3, 4) AND ISNULL(DiscountCodeDayID, 0) > 0 " &
            "UNION SELECT DISTINCT RoomTypeID, DiscountCodeWkndID FROM Reservation WHERE GroupID = @G AND ResStatusID IN (1, 3, 4) AND ISNULL(DiscountCodeWkndID, 0) > 0",
            {P("@G", iGroupID)}, "Reservation")
        Dim d As Date = dArrival.Date
        Do While d < dDeparture.Date
            Dim iSeasonID As Integer = VMSeasonIDFromDate(d)
            For Each dr As DataRow In dt.Rows
                If Not IsRoomDiscountMapped(CInt(dr("DCID")), iSeasonID, If(IsDBNull(dr("RoomTypeID")), 0, CInt(dr("RoomTypeID")))) Then Return False
            Next
            d = d.AddDays(1)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Sends the group's new dates for its plan code: "MOD~GroupID~plan code~arrival~departure~Y|N"
    ''' (Y: the allocation is dropped entirely). False when the group has no plan code or nothing
    ''' was sent.
    ''' </summary>
    Public Shared Function ModifyGroupPlanCode(ByVal iGroupID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date, ByVal bDropAll As Boolean) As Boolean
        Dim sPlanCode As String = DisplayPlanCodeByGroupID(iGroupID)
        If sPlanCode = "" Then Return False
        Return SendCommand(enFNCodesToTW.GroupReqtSync, String.Join("~", {"MOD", CStr(iGroupID), sPlanCode, Format(dArrival, "MM/dd/yy"), Format(dDeparture, "MM/dd/yy"), If(bDropAll, "Y", "N")}))
    End Function

    ''' <summary>Whether the group, its TwoWay information or its guest record changed from the rows kept before the edit.</summary>
    Public Shared Function HasGroupInfoChanged(ByVal ds As DataSet, ByVal dtGroupAllocationOrg As DataTable, ByVal dtGroupInfoOrg As DataTable, ByVal dtGuestHistoryOrg As DataTable) As Boolean
        Return CRSGroups.GroupInfoChanged(ds, {"GroupAllocation", "TW_GroupInfo", "GuestHistory"}, {dtGroupAllocationOrg, dtGroupInfoOrg, dtGuestHistoryOrg})
    End Function

    ''' <summary>The active groups arriving up to dEnd (default date: no end) that have no plan code at TwoWay yet.</summary>
    Public Shared Function GetNewGroups(ByVal dEnd As Date) As DataTable
        Return CRSGroups.NewGroups(dEnd, GroupPlanCodeTable)
    End Function

    ''' <summary>The active reservations arriving up to dEnd (default date: no end) without a central confirmation number, of a group (bGroup) or of none.</summary>
    Public Shared Function GetNewReservations(ByVal dEnd As Date, ByVal bGroup As Boolean) As DataTable
        Return CRSGroups.NewReservations(dEnd, bGroup)
    End Function

    ''' <summary>The groups whose allocation drops on the audit date.</summary>
    Public Shared Function GetGroupDrops() As DataTable
        Return CRSGroups.GroupDrops()
    End Function

    ''' <summary>The sync errors TwoWay logged for group reservations staying in dStart..dEnd (see CRSGroups.ResSyncGroupErrors).</summary>
    Public Shared Function TW_ResSyncGroupErrors(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return CRSGroups.ResSyncGroupErrors(AdapterType, dStart, dEnd)
    End Function

    ''' <summary>What the reservation screen tells TwoWay after a cancellation or no-show.</summary>
    Public Class TwoWayCancelRequest
        Public Property ResId As Integer
        Public Property GroupId As Integer
        Public Property IsNoShow As Boolean
        ''' <summary>Whether the reservation itself ended up cancelled (not only a folio).</summary>
        Public Property IsCanceled As Boolean
        Public Property RoomTypeId As Integer
        Public Property ArrivalDate As Date
        Public Property DepartureDate As Date
        Public Property AccountingDate As Date
    End Class

    ''' <summary>
    ''' Tells TwoWay that the reservation was cancelled (or is a no-show): the cancellation of the
    ''' reservation, and for a reservation of a group that has a plan code the group's rooms-sold
    ''' adjustment over its stay. Nothing is sent when only a folio was cancelled. Throws when the
    ''' adapter cannot be reached.
    ''' </summary>
    Public Shared Sub CancelSendTwoWayRequest(ByVal oRequest As TwoWayCancelRequest)
        If oRequest Is Nothing OrElse Not (oRequest.IsCanceled OrElse oRequest.IsNoShow) Then Return
        If Not DeviceServer.sbSend(enFNCodesToTW.TW_PRSCX_ACK, CStr(oRequest.ResId)) Then
            Throw New Exception("The Two Way interface could not be reached; the cancellation of reservation " & oRequest.ResId & " was not sent.")
        End If
        If oRequest.GroupId <= 0 Then Return
        Dim sPlanCode As String = DisplayPlanCodeByGroupID(oRequest.GroupId)
        If sPlanCode = "" Then Return
        Dim lArgs As New ArrayList
        If TW_PRSADJ(lArgs, oRequest.GroupId, oRequest.ArrivalDate, oRequest.DepartureDate.AddDays(-1), oRequest.RoomTypeId, Not GroupOverlay(), -1, sPlanCode, True) = TW_ErrorCode.TW_NO_ERROR AndAlso lArgs.Count > 0 Then
            If Not DeviceServer.sbSend(enFNCodesToTW.TW_PRSADJ_ACK, CStr(lArgs(0))) Then
                Throw New Exception("The Two Way interface could not be reached; the group adjustment of reservation " & oRequest.ResId & " was not sent.")
            End If
        End If
    End Sub
#End Region

#Region "Logs"
    ''' <summary>Adds a line to the interface's log (Logs\TwoWay.log).</summary>
    Public Shared Sub ScrapeLog(ByVal sText As String)
        UtilityLogger.TextLog(sText, LogFile)
    End Sub

    ''' <summary>
    ''' Mails the interface's log to EmailErrorsTo. False when the mail is off, there is no address
    ''' or log, or the mail could not be sent.
    ''' </summary>
    Public Shared Function EmailErrorLogs() As Boolean
        Dim sTo As String = SettingText(AdapterType, "EmailErrorsTo")
        Dim sLog As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs", LogFile)
        If Not EmailErrorLogEnabled() OrElse sTo = "" OrElse Not IO.File.Exists(sLog) Then Return False
        Return UtilityEmail.SendEmail(sTo, "Two Way error log " & Format(Utility.GetAuditDate(), "MM/dd/yyyy"), "The Two Way interface's log is attached.", sLog)
    End Function
#End Region

#Region "Look-ups"
    ''' <summary>The source (company) iSourceCodeID with its rate and tax settings (SalesSourceCode).</summary>
    Public Shared Function GetSourceCodeByID(ByVal iSourceCodeID As Integer) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM SalesSourceCode WHERE SourceCodeID = @ID", {P("@ID", iSourceCodeID)}, "SalesSourceCode")
    End Function

    ''' <summary>The employee's front desk ID at Best Western (SecEmployee.BW_FDI); "" when none.</summary>
    Public Shared Function GetBW_FDI(ByVal iEmployeeID As Integer) As String
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT BW_FDI FROM SecEmployee WHERE EmployeeID = @ID", {P("@ID", iEmployeeID)}, "SecEmployee")
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>The loyalty promotion of the program code (LORDATIX_PromotionCode.PromotionID); 0 when there is none.</summary>
    Public Shared Function GetLORDATIX_ProgramID(ByVal sProgramCode As String) As Integer
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT PromotionID FROM LORDATIX_PromotionCode WHERE PromotionCode = @Code",
                                                                                 {P("@Code", Trim(sProgramCode & ""))}, "LORDATIX_PromotionCode")
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The guest's loyalty profile as last stored (LORDATIX_GuestInfo); no row when there is none.</summary>
    Public Shared Function GetLORDATIXGuestInfoByID(ByVal iGuestHistoryID As Integer) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM LORDATIX_GuestInfo WHERE GuestHistoryID = @ID", {P("@ID", iGuestHistoryID)}, "LORDATIX_GuestInfo")
    End Function

    ''' <summary>
    ''' The loyalty members (GuestHistory.FMNum) arriving on the audit date (bArrivals) and in house
    ''' (bInHouse): LORDATIXNumber, VM_GuestHistoryID and their stored profile (LORDATIX_GuestInfo,
    ''' GuestHistoryID null when there is none yet), to refresh and hand to UpdateByDataTable.
    ''' </summary>
    Public Shared Function GetLORDATIXGuestUpdates(ByVal bArrivals As Boolean, ByVal bInHouse As Boolean) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
            "SELECT LTRIM(RTRIM(gh.FMNum)) AS LORDATIXNumber, gh.GuestHistoryID AS VM_GuestHistoryID, li.* FROM GuestHistory gh LEFT JOIN LORDATIX_GuestInfo li ON li.GuestHistoryID = gh.GuestHistoryID " &
            "WHERE LTRIM(RTRIM(ISNULL(gh.FMNum, ''))) <> '' AND gh.GuestHistoryID IN (SELECT r.GuestHistoryID FROM Reservation r WHERE " &
            "(@Arr = 1 AND r.ResStatusID IN (3, 4) AND CONVERT(date, r.ArrivalDate) = CONVERT(date, @Audit)) OR (@InHouse = 1 AND r.ResStatusID = 1)) ORDER BY gh.GuestHistoryID",
            {P("@Arr", If(bArrivals, 1, 0)), P("@InHouse", If(bInHouse, 1, 0)), P("@Audit", Utility.GetAuditDate().Date)}, "LORDATIX_GuestInfo")
    End Function
#End Region

#Region "Loyalty web service requests"
    ''' <summary>
    ''' A loyalty web-service request: the operation, the hotel, the client ID and the session token
    ''' (LORDATIX_Interface.SecurityToken), then the fields given.
    ''' </summary>
    Private Shared Function LordatixRequest(ByVal sOperation As String, ParamArray fields As XElement()) As String
        Dim x As New XElement("LORDATIX_WS_Request",
                              New XAttribute("Operation", sOperation),
                              New XElement("HotelID", GetHotelID(AdapterType)),
                              New XElement("ClientID", GetClientID()),
                              New XElement("SessionToken", LORDATIX_Interface.SecurityToken),
                              fields)
        Return x.ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>The request for a session token for the member.</summary>
    Public Shared Function TW_LORDATIX_WS_GetToken(ByVal sMemberNumber As String) As String
        Return LordatixRequest("GetToken", New XElement("MemberNumber", Trim(sMemberNumber & "")))
    End Function

    ''' <summary>The request for the member's profile.</summary>
    Public Shared Function TW_LORDATIX_WS_lordatixProfileDetailsGet(ByVal sMemberNumber As String) As String
        Return LordatixRequest("ProfileDetailsGet", New XElement("MemberNumber", Trim(sMemberNumber & "")))
    End Function

    ''' <summary>The request for the promotions the member may register to.</summary>
    Public Shared Function TW_LORDATIX_WS_GetPromotions(ByVal sMemberNumber As String) As String
        Return LordatixRequest("GetPromotions", New XElement("MemberNumber", Trim(sMemberNumber & "")))
    End Function

    ''' <summary>The request registering the member to the promotions of aPromotions (each with its value in aValues).</summary>
    Public Shared Function TW_LORDATIX_WS_RegisterPromotions(ByVal sMemberNumber As String, ByVal aPromotions As Object, ByVal aValues As Object) As String
        Dim lPromos As New List(Of XElement)
        Dim lValues As New List(Of Object)
        If aValues IsNot Nothing Then
            For Each o As Object In CType(aValues, IEnumerable)
                lValues.Add(o)
            Next
        End If
        If aPromotions IsNot Nothing Then
            Dim i As Integer = 0
            For Each o As Object In CType(aPromotions, IEnumerable)
                lPromos.Add(New XElement("Promotion", New XAttribute("Code", o & ""), New XAttribute("Value", If(i < lValues.Count, lValues(i) & "", ""))))
                i += 1
            Next
        End If
        Return LordatixRequest("RegisterPromotions", New XElement("MemberNumber", Trim(sMemberNumber & "")), New XElement("Promotions", lPromos))
    End Function

    ''' <summary>The request setting the member's earning preference: the partner, the partner account, and the e-mail and mail opt-ins.</summary>
    Public Shared Function TW_LORDATIX_WS_lordatixProfileEarningPrefSet(ByVal oPartnerID As Object, ByVal sPartnerAccount As String, ByVal sEMailPromoOpt As String, ByVal sReceiveMailOpt As String) As String
        Return LordatixRequest("ProfileEarningPrefSet", New XElement("MemberNumber", LORDATIX_Interface.MemberNumber),
                               New XElement("PartnerID", oPartnerID & ""), New XElement("PartnerAccount", Trim(sPartnerAccount & "")),
                               New XElement("EMailPromotions", sEMailPromoOpt & ""), New XElement("ReceiveMail", sReceiveMailOpt & ""))
    End Function

    ''' <summary>The request setting the member's communication preferences (each Y or N) and language.</summary>
    Public Shared Function TW_LORDATIX_WS_lordatixProfileCommPrefSet(ByVal sEMailOpt As String, ByVal sReceiveMailOpt As String, ByVal sEMailOptAll As String, ByVal sEMailPromoOpt As String,
                                                                     ByVal sTextMsgOpt As String, ByVal sVoiceMailOpt As String, ByVal sFaxAutoOpt As String, ByVal sLanguage As String) As String
        Return LordatixRequest("ProfileCommPrefSet", New XElement("MemberNumber", LORDATIX_Interface.MemberNumber),
                               New XElement("EMail", sEMailOpt & ""), New XElement("ReceiveMail", sReceiveMailOpt & ""), New XElement("EMailAll", sEMailOptAll & ""),
                               New XElement("EMailPromotions", sEMailPromoOpt & ""), New XElement("TextMessage", sTextMsgOpt & ""), New XElement("VoiceMail", sVoiceMailOpt & ""),
                               New XElement("FaxAuto", sFaxAutoOpt & ""), New XElement("Language", sLanguage & ""))
    End Function
#End Region
End Class
