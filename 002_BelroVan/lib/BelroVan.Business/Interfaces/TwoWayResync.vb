Imports BelroVan.Business.Globals

''' <summary>
''' The TwoWay interface's group resync (the night audit's and the group upload screen's), its
''' central reservations, the set-up comparison with the CRS and the mobile app's folio. Messages go
''' to the CR2 adapter through the device server, as the group screens send theirs.
''' </summary>
Partial Public NotInheritable Class TwoWay

    ''' <summary>Raised while groups are resynced: the group code and its first night, "" when done.</summary>
    Public Shared Event ProgressEvent(ByVal sProgress As String)

    Private Shared Function Query(ByVal sSQL As String, ByVal sTable As String, ParamArray oParams() As SqlClient.SqlParameter) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, oParams, sTable)
    End Function

    ''' <summary>The latest TwoWay group code row of each group (TW_GroupPlanCode).</summary>
    Private Const LatestGroupCode As String =
        "TW_GroupPlanCode pc ON pc.GroupID = g.GroupAllocationID AND pc.TW_GroupPlanCodeID = (SELECT MAX(x.TW_GroupPlanCodeID) FROM TW_GroupPlanCode x WHERE x.GroupID = g.GroupAllocationID)"

#Region "Group resync"
    ''' <summary>The group whose TwoWay group code is sGroupCode (its latest one); 0 when none.</summary>
    Public Shared Function GetGroupIDByGroupCode(ByVal sGroupCode As String) As Integer
        Dim dt As DataTable = Query("SELECT GroupID FROM TW_GroupPlanCode WHERE PlanCode = @Code ORDER BY TW_GroupPlanCodeID DESC", GroupPlanCodeTable, P("@Code", Trim(sGroupCode & "")))
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' The groups a resync takes, with their TwoWay group code (PlanCode): iMode 0 the group
    ''' iGroupID; 1 every group, 2 the active ones (in house, guaranteed, held), 3 the cancelled
    ''' ones, each staying after dFrom and arriving by dTo (no end when dTo is not after dFrom).
    ''' </summary>
    Private Shared Function ResyncGroups(ByVal dFrom As Date, ByVal dTo As Date, ByVal iMode As Integer, ByVal iGroupID As Integer) As DataTable
        Return Query("SELECT g.GroupAllocationID AS GroupID, g.ArrivalDate, g.DepartureDate, g.ResStatusID, pc.PlanCode FROM GroupAllocation g JOIN " & LatestGroupCode & " " &
                     "WHERE (@Mode = 0 AND g.GroupAllocationID = @G) OR (@Mode <> 0 AND g.DepartureDate > @From AND (@NoEnd = 1 OR g.ArrivalDate <= @To) " &
                     "AND (@Mode = 1 OR (@Mode = 2 AND g.ResStatusID IN (1, 3, 4)) OR (@Mode = 3 AND g.ResStatusID = 5))) ORDER BY g.ArrivalDate, g.GroupAllocationID",
                     "GroupAllocation", P("@Mode", iMode), P("@G", iGroupID), P("@From", dFrom.Date), P("@To", dTo.Date), P("@NoEnd", If(dTo.Date > dFrom.Date, 0, 1)))
    End Function

    ''' <summary>The hotel's room types the group holds rooms of (GroupAllocationDetail).</summary>
    Private Shared Function GroupRoomTypes(ByVal iGroupID As Integer) As List(Of Integer)
        Dim lst As New List(Of Integer)
        For Each dr As DataRow In Query("SELECT DISTINCT RoomTypeID FROM GroupAllocationDetail WHERE GroupID = @G ORDER BY RoomTypeID", "GroupAllocationDetail", P("@G", iGroupID)).Rows
            lst.Add(CInt(dr(0)))
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Sends the groups of the resync (see ResyncGroups) to the CRS again, each over its nights from
    ''' dFrom: for each room type it holds, the rooms the group still holds each night (TW_PSPECIFIC)
    ''' and its rooms sold (TW_PRSADJ, no change); a cancelled group's nights go as closed and
    ''' cancelled. The number of groups sent.
    ''' </summary>
    Public Shared Function ResyncGroupsNEW(ByVal dFrom As Date, ByVal dTo As Date, ByVal iMode As Integer, ByVal iGroupID As Integer) As Integer
        Dim iCount As Integer = 0
        For Each dr As DataRow In ResyncGroups(dFrom, dTo, iMode, iGroupID).Rows
            Dim iGroup As Integer = CInt(dr("GroupID"))
            Dim sCode As String = Trim(dr("PlanCode") & "")
            Dim bCancel As Boolean = CInt(dr("ResStatusID")) = ReservationStatus.Canceled
            Dim dStart As Date = If(CDate(dr("ArrivalDate")).Date < dFrom.Date, dFrom.Date, CDate(dr("ArrivalDate")).Date)
            Dim dEnd As Date = CDate(dr("DepartureDate")).Date.AddDays(-1)
            RaiseEvent ProgressEvent(sCode & " - " & Format(dStart, VM_Date.VM_DateInfo.dtShortFormat))
            For Each iRT As Integer In GroupRoomTypes(iGroup)
                Dim lArgs As New ArrayList
                If TW_PSPECIFIC(lArgs, dStart, dEnd, iRT, sCode, bCancel, bCancel, iGroup) = TW_ErrorCode.TW_NO_ERROR AndAlso lArgs.Count > 0 Then
                    DeviceServer.sbSend(enFNCodesToTW.eFN_DATACALL, CStr(lArgs(0)))
                End If
                lArgs.Clear()
                If TW_PRSADJ(lArgs, iGroup, dStart, dEnd, iRT, False, 0, sCode, bCancel) = TW_ErrorCode.TW_NO_ERROR AndAlso lArgs.Count > 0 Then
                    DeviceServer.sbSend(enFNCodesToTW.eFN_DATACALL, CStr(lArgs(0)))
                End If
            Next
            iCount += 1
        Next
        RaiseEvent ProgressEvent("")
        Return iCount
    End Function

    ''' <summary>
    ''' The resync where group reservations overlay the group's block at the CRS: each group of the
    ''' resync sends its block again ("start~end~0~code~GroupID~", GroupAllotSync) and then each of
    ''' its active reservations (GroupReservationSync); a cancelled group's block is cancelled
    ''' (TW_GroupCancel). The number of groups sent.
    ''' </summary>
    Public Shared Function ResyncGroupsOverlay(ByVal dFrom As Date, ByVal dTo As Date, ByVal iMode As Integer, ByVal iGroupID As Integer) As Integer
        Dim iCount As Integer = 0
        For Each dr As DataRow In ResyncGroups(dFrom, dTo, iMode, iGroupID).Rows
            Dim iGroup As Integer = CInt(dr("GroupID"))
            Dim sCode As String = Trim(dr("PlanCode") & "")
            Dim dStart As Date = If(CDate(dr("ArrivalDate")).Date < dFrom.Date, dFrom.Date, CDate(dr("ArrivalDate")).Date)
            RaiseEvent ProgressEvent(sCode & " - " & Format(dStart, VM_Date.VM_DateInfo.dtShortFormat))
            If CInt(dr("ResStatusID")) = ReservationStatus.Canceled Then
                TW_GroupCancel(iGroup, 0, True)
            Else
                DeviceServer.sbSend(enFNCodesToTW.GroupAllotSync, String.Join("~", {Format(dStart, "MM/dd/yy"), Format(CDate(dr("DepartureDate")).Date.AddDays(-1), "MM/dd/yy"), "0", sCode, CStr(iGroup), ""}))
                For Each drRes As DataRow In Query("SELECT ResID FROM Reservation WHERE GroupID = @G AND ResStatusID IN (1, 3, 4) ORDER BY ResID", "Reservation", P("@G", iGroup)).Rows
                    DeviceServer.sbSend(enFNCodesToTW.GroupReservationSync, CStr(drRes("ResID")))
                Next
            End If
            iCount += 1
        Next
        RaiseEvent ProgressEvent("")
        Return iCount
    End Function

    ''' <summary>
    ''' The blocks the group upload screen checks with the CRS: for each group with a TwoWay group
    ''' code (GroupCode) and each TwoWay room type (BWRoomType, BWRoomQual) it holds rooms of from the
    ''' audit date to dEnd, its first and last night (StartDate, EndDate); by group and first night.
    ''' </summary>
    Public Shared Function GetGroupResyncs(ByVal dEnd As Date) As DataTable
        Return Query("SELECT g.GroupAllocationID AS GroupID, pc.PlanCode AS GroupCode, MIN(d.DateReserved) AS StartDate, MAX(d.DateReserved) AS EndDate, " &
                     "t.TW_RoomType AS BWRoomType, COALESCE(t.RoomQualifier, '') AS BWRoomQual FROM GroupAllocation g JOIN " & LatestGroupCode & " " &
                     "JOIN GroupAllocationDetail d ON d.GroupID = g.GroupAllocationID JOIN TW_RoomType t ON t.VM_RoomTypeID = d.RoomTypeID " &
                     "WHERE g.ResStatusID IN (1, 3, 4) AND d.NumberRoomsAllocated > 0 AND d.DateReserved >= @Audit AND d.DateReserved < @EndNext " &
                     "GROUP BY g.GroupAllocationID, pc.PlanCode, t.TW_RoomType, t.RoomQualifier ORDER BY g.GroupAllocationID, MIN(d.DateReserved), t.TW_RoomType",
                     "GroupResync", P("@Audit", Utility.GetAuditDate().Date), P("@EndNext", dEnd.Date.AddDays(1)))
    End Function

    ''' <summary>The hotel's room type of the TwoWay room type and qualifier given as "type|qualifier"; 0 when none is mapped.</summary>
    Public Shared Function GetVMRoomTypeIDByRmNQual(ByVal sRoomAndQual As String) As Integer
        Dim aParts() As String = Split(If(sRoomAndQual, ""), "|")
        Dim dt As DataTable = Query("SELECT VM_RoomTypeID FROM TW_RoomType WHERE TW_RoomType = @RT AND COALESCE(RoomQualifier, '') = @Qual AND VM_RoomTypeID IS NOT NULL ORDER BY TW_RoomTypeID",
                                    RoomTypeTable, P("@RT", Trim(aParts(0))), P("@Qual", If(aParts.Length > 1, Trim(aParts(1)), "")))
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' Adds to lArgs the availability message (TW_PSPECIFIC) of the room type over dStart..dEnd for
    ''' a group code passed through as it is: the rooms the group iGroupID (0: the group of that
    ''' code) still holds each night.
    ''' </summary>
    Public Shared Function TW_PSPECIFIC_PassThru(ByRef lArgs As ArrayList, ByVal dStart As Date, ByVal dEnd As Date, ByVal sGroupCode As String, ByVal iRoomTypeID As Integer, ByVal iGroupID As Integer) As TW_ErrorCode
        If iGroupID <= 0 Then iGroupID = GetGroupIDByGroupCode(sGroupCode)
        Return TW_PSPECIFIC(lArgs, dStart, dEnd, iRoomTypeID, Trim(sGroupCode & ""), False, False, iGroupID)
    End Function

    ''' <summary>
    ''' Adds to lArgs the rooms-sold adjustment (TW_PRSADJ) of one room type over dStart..dEnd for the
    ''' group of the group code, by sAdjust rooms. When it cannot be built lArgs(0) tells why.
    ''' </summary>
    Public Shared Function TW_PRSADJ_1UP(ByRef lArgs As ArrayList, ByVal sGroupCode As String, ByVal iRoomTypeID As Integer, ByVal dStart As Date, ByVal dEnd As Date, ByVal bFlag As Boolean, ByVal sAdjust As String) As TW_ErrorCode
        If lArgs Is Nothing Then lArgs = New ArrayList
        Dim iGroupID As Integer = GetGroupIDByGroupCode(sGroupCode)
        Dim eResult As TW_ErrorCode = TW_ErrorCode.TW_NOT_BUILT
        If iGroupID > 0 AndAlso IsNumeric(sAdjust) Then eResult = TW_PRSADJ(lArgs, iGroupID, dStart, dEnd, iRoomTypeID, bFlag, CInt(Val(sAdjust)), sGroupCode, False)
        If eResult <> TW_ErrorCode.TW_NO_ERROR Then
            lArgs.Clear()
            lArgs.Add(If(iGroupID > 0, "adjustment '" & sAdjust & "' of group " & sGroupCode & " not built", "group code " & sGroupCode & " not found"))
        End If
        Return eResult
    End Function
#End Region

#Region "Central reservations"
    ''' <summary>Asks the CR2 adapter to copy the reservations it received from the CRS and has not processed yet into the hotel's reservations. False when nothing was sent.</summary>
    Public Shared Function ProcessCentralRes() As Boolean
        Return SendCommand(enFNCodesToTW.ProcessCentralRes, Format(Utility.GetAuditDate(), "MM/dd/yy"))
    End Function

    ''' <summary>
    ''' When the hotel has just been put on the TwoWay CRS: the reservations in the house or coming
    ''' that carry a central confirmation number of no central reservation system become TwoWay's
    ''' (CentralResTypeID BestWestern), and each is sent to the adapter ("ResID~number"). The number
    ''' of reservations changed.
    ''' </summary>
    Public Shared Function UpdateCentralConfNumToBWTW() As Integer
        Dim dt As DataTable = Query("SELECT ResID, CentralConfNumber FROM Reservation WHERE ResStatusID IN (1, 3, 4) AND COALESCE(CentralResTypeID, 0) = 0 " &
                                    "AND COALESCE(CentralConfNumber, '') <> '' AND DepartureDate >= @Audit ORDER BY ResID", "Reservation", P("@Audit", Utility.GetAuditDate().Date))
        For Each dr As DataRow In dt.Rows
            BelroVan.Data.DataGlobals.SQLServer.ExecSQL("UPDATE Reservation SET CentralResTypeID = @Type WHERE ResID = @ResID", {P("@Type", CInt(CentralResType.BestWestern)), P("@ResID", dr("ResID"))})
            SendCommand(enFNCodesToTW.UpdateCentralConfNum, CStr(dr("ResID")) & "~" & Trim(dr("CentralConfNumber") & ""))
        Next
        Return dt.Rows.Count
    End Function
#End Region

#Region "Set-up comparison with the CRS"
    Private Const FlatOrPercent As String = "CASE WHEN dc.DiscountType IS NULL THEN '' WHEN dc.DiscountType = 1 THEN 'P' ELSE 'F' END"

    ''' <summary>
    ''' The hotel's side of the CRS rate headers, one row a TwoWay plan code, written as the CRS
    ''' writes them: PlanCode, DiscountCodeID, DiscountType (P a percentage, F an amount or fixed
    ''' rates), RateLevel (the level of the discount code's rate level code LVLx), and
    ''' UpdateCRSRates, UpdateCRSStatus, UpdateCRSGuarantee as Y or N.
    ''' </summary>
    Public Shared Function GetTWRateHeaderData() As DataTable
        Return Query("SELECT p.PlanCode, p.DiscountCodeID, " & FlatOrPercent & " AS DiscountType, COALESCE(SUBSTRING(rl.CodeVM, 4, 10), '') AS RateLevel, " &
                     "CASE WHEN p.UpdateCRSRates = 1 THEN 'Y' ELSE 'N' END AS UpdateCRSRates, CASE WHEN p.UpdateCRSStatus = 1 THEN 'Y' ELSE 'N' END AS UpdateCRSStatus, " &
                     "CASE WHEN p.UpdateCRSGuarantee = 1 THEN 'Y' ELSE 'N' END AS UpdateCRSGuarantee FROM TW_PlanCode p " &
                     "LEFT JOIN DiscountCode dc ON dc.DiscountCodeID = p.DiscountCodeID LEFT JOIN RateLevel rl ON rl.RateLevelID = dc.RateLevelID ORDER BY p.PlanCode", PlanCodeTable)
    End Function

    ''' <summary>
    ''' The hotel's side of the CRS rate plan and room type combinations: each TwoWay plan code and
    ''' TwoWay room type a season offers together (TW_Discount): PlanCode, DiscountType (P or F),
    ''' TW_RoomType, RoomQualifier and MealCode.
    ''' </summary>
    Public Shared Function GetTWRatePlanRoomTypeCombosData() As DataTable
        Return Query("SELECT DISTINCT p.PlanCode, " & FlatOrPercent & " AS DiscountType, t.TW_RoomType, COALESCE(t.RoomQualifier, '') AS RoomQualifier, COALESCE(t.MealCode, '') AS MealCode " &
                     "FROM TW_Discount d JOIN TW_PlanCode p ON p.TW_PlanCodeID = d.PlanCodeID JOIN TW_RoomType t ON t.VM_RoomTypeID = d.RoomTypeID " &
                     "LEFT JOIN DiscountCode dc ON dc.DiscountCodeID = p.DiscountCodeID ORDER BY p.PlanCode, t.TW_RoomType", "TW_Discount")
    End Function
#End Region

#Region "Mobile app and loyalty enrolment"
    ''' <summary>
    ''' Sends the reservation folio iResSubFolioID to the guest's mobile app (with the mobile
    ''' check-in on, for a reservation with a central confirmation number):
    ''' "ResSubFolioID~ResID~confirmation~balance~" and its postings that are not void as
    ''' "date,description,amount" separated by "|". False when nothing was sent.
    ''' </summary>
    Public Shared Function SendFolioDetail2MobileApp(ByVal iResSubFolioID As Integer) As Boolean
        If Not IsMCIEnabled() Then Return False
        Dim dtRes As DataTable = Query("SELECT r.ResID, r.CentralConfNumber FROM ReservationSubFolio f JOIN Reservation r ON r.ResID = f.ResID WHERE f.ResSubFolioID = @F",
                                       "Reservation", P("@F", iResSubFolioID))
        If dtRes.Rows.Count = 0 OrElse Trim(dtRes.Rows(0)("CentralConfNumber") & "") = "" Then Return False
        Dim lLines As New List(Of String)
        Dim decBalance As Decimal = 0
        For Each dr As DataRow In Query("SELECT PostedDate, Description, PostingAmount FROM CashieringTransLog WHERE ResSubFolioID = @F AND Void = 0 ORDER BY PostedDate, CashTransLogID",
                                        "CashieringTransLog", P("@F", iResSubFolioID)).Rows
            Dim decAmount As Decimal = If(IsDBNull(dr("PostingAmount")), 0D, CDec(dr("PostingAmount")))
            decBalance += decAmount
            lLines.Add(Format(CDate(dr("PostedDate")), "MM/dd/yy") & "," & Replace(Replace(Trim(dr("Description") & ""), ",", " "), "|", " ") & "," & decAmount.ToString("0.00", Globalization.CultureInfo.InvariantCulture))
        Next
        Return SendCommand(enFNCodesToTW.FolioDetail2MobileApp, String.Join("~", {CStr(iResSubFolioID), CStr(dtRes.Rows(0)("ResID")), Trim(dtRes.Rows(0)("CentralConfNumber") & ""),
                                                                                 decBalance.ToString("0.00", Globalization.CultureInfo.InvariantCulture), String.Join("|", lLines)}))
    End Function

    Private Shared ReadOnly AustralianStates As String(,) = {{"AUSTRALIAN CAPITAL TERRITORY", "ACT"}, {"NEW SOUTH WALES", "NSW"}, {"NORTHERN TERRITORY", "NT"}, {"QUEENSLAND", "QLD"},
                                                            {"SOUTH AUSTRALIA", "SA"}, {"TASMANIA", "TAS"}, {"VICTORIA", "VIC"}, {"WESTERN AUSTRALIA", "WA"}}

    ''' <summary>
    ''' The state as the enrolment screen keeps it: an Australian state or territory that the loyalty
    ''' service gives by its name becomes its abbreviation (see Utility.IsValidAustralianState); any
    ''' other state is kept as given.
    ''' </summary>
    Public Shared Function BWEnrollToAusState(ByVal sState As String) As String
        Dim s As String = Trim(If(sState, ""))
        For i As Integer = 0 To AustralianStates.GetUpperBound(0)
            If String.Equals(s, AustralianStates(i, 0), StringComparison.OrdinalIgnoreCase) Then Return AustralianStates(i, 1)
        Next
        Return s
    End Function
#End Region

End Class
