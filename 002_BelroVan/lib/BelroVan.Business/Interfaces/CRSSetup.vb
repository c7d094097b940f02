Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' What the set-up screens of every central reservation channel share: the room type and plan
''' code grids, the availability display, the plan code population, and the rate, availability
''' and guarantee messages. A channel is named by its table prefix (TW, SY, IL, VM_RT, ...) and
''' its interface type (CR2, CRY, CRI, ...); its tables are sPrefix_RoomType, sPrefix_PlanCode,
''' sPrefix_Season and sPrefix_Discount, whose key columns are the table name followed by "ID".
''' Messages use the fields of the program's own room-status messages, separated by "~", with the
''' dates as MM/dd/yy.
''' </summary>
Friend Module CRSSetup

    Private ReadOnly Property Db As BelroVan.Data.SQLServerDatabase
        Get
            Return BelroVan.Data.DataGlobals.SQLServer
        End Get
    End Property

    Private Function Param(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    ''' <summary>Adds a Selected column (False) to dt, which the screens tick.</summary>
    Private Function WithSelected(ByVal dt As DataTable) As DataTable
        Dim dc As DataColumn = dt.Columns.Add("Selected", GetType(Boolean))
        dc.DefaultValue = False
        For Each dr As DataRow In dt.Rows
            dr("Selected") = False
        Next
        dt.AcceptChanges()
        Return dt
    End Function

#Region "Grids of the set-up screens"
    ''' <summary>
    ''' The channel room types mapped to a hotel room type (key, code, RoomQualifier,
    ''' VM_RoomTypeID) with an unticked Selected column. With a plan (iPlanCodeID &gt; 0) and a date,
    ''' only the room types the channel season holding dDate allocates to that plan.
    ''' </summary>
    Friend Function RoomTypeSelectGrid(ByVal sPrefix As String, ByVal iPlanCodeID As Integer, ByVal dDate As Date) As DataTable
        Dim sRT As String = sPrefix & "_RoomType"
        Dim sSQL As String = "SELECT t.[" & sRT & "ID], t.[" & sRT & "], ISNULL(t.RoomQualifier, '') AS RoomQualifier, t.VM_RoomTypeID FROM [" & sRT & "] t WHERE t.VM_RoomTypeID IS NOT NULL"
        If iPlanCodeID > 0 Then
            sSQL &= " AND EXISTS (SELECT 1 FROM [" & sPrefix & "_Discount] d JOIN [" & sPrefix & "_Season] x ON x.[" & sPrefix & "_SeasonID] = d.[" & sPrefix & "_SeasonID] " &
                    "JOIN Season s ON s.SeasonID = x.SeasonID WHERE d.PlanCodeID = @Plan AND d.RoomTypeID = t.VM_RoomTypeID AND CONVERT(date, s.StartDate) <= CONVERT(date, @Date) AND CONVERT(date, s.EndDate) >= CONVERT(date, @Date))"
        End If
        sSQL &= " ORDER BY t.[" & sRT & "]"
        Return WithSelected(Db.ExecSQLReturnDT(sSQL, {Param("@Plan", iPlanCodeID), Param("@Date", dDate.Date)}, sRT))
    End Function

    ''' <summary>
    ''' The rows of the plan code population screen: each mapped channel room type with the number of
    ''' the hotel's rooms of its type (NumRooms), whether any channel season allocates it to the plan
    ''' iPlanCodeID (Assigned), the most rooms allocated (Allocated) and an unticked Selected column.
    ''' </summary>
    Friend Function PCPopulateSelectGrid(ByVal sPrefix As String, ByVal iPlanCodeID As Integer) As DataTable
        Dim sRT As String = sPrefix & "_RoomType"
        Dim sDisc As String = "FROM [" & sPrefix & "_Discount] d WHERE d.RoomTypeID = t.VM_RoomTypeID AND d.PlanCodeID = @Plan"
        Return WithSelected(Db.ExecSQLReturnDT("SELECT t.[" & sRT & "ID], t.[" & sRT & "], ISNULL(t.RoomQualifier, '') AS RoomQualifier, t.VM_RoomTypeID, " &
                                               "(SELECT COUNT(*) FROM Room r WHERE r.RoomTypeID = t.VM_RoomTypeID) AS NumRooms, " &
                                               "CASE WHEN EXISTS (SELECT 1 " & sDisc & ") THEN 1 ELSE 0 END AS Assigned, " &
                                               "ISNULL((SELECT MAX(d.Allocated) " & sDisc & "), 0) AS Allocated " &
                                               "FROM [" & sRT & "] t WHERE t.VM_RoomTypeID IS NOT NULL ORDER BY t.[" & sRT & "]",
                                               {Param("@Plan", iPlanCodeID)}, sRT))
    End Function

    ''' <summary>
    ''' Populates (or with bRemove drops) the plan iPlanCodeID for the hotel room type in the channel
    ''' season iSeasonID: its allocation row (rooms and the four policy codes). A populated plan's
    ''' discount code iDCID is offered for the hotel's season iVMSeasonID and room type; a rate
    ''' above 0 becomes its rate for one to iGuests persons, each further person adding decAddl.
    ''' </summary>
    Friend Sub PCPopulateUpdate(ByVal sPrefix As String, ByVal iPlanCodeID As Integer, ByVal iDCID As Integer, ByVal iSeasonID As Integer, ByVal iVMSeasonID As Integer,
                                ByVal iVMRoomTypeID As Integer, ByVal iAllocated As Integer, ByVal iWDConfirmID As Integer, ByVal iWEConfirmID As Integer,
                                ByVal iWDCXLID As Integer, ByVal iWECXLID As Integer, ByVal decRate As Decimal, ByVal iGuests As Integer, ByVal decAddl As Decimal, ByVal bRemove As Boolean)
        Dim sDisc As String = sPrefix & "_Discount"
        Dim sKey As String = "[" & sPrefix & "_SeasonID] = @Season AND RoomTypeID = @RT AND PlanCodeID = @Plan"
        Dim aKey() As SqlParameter = {Param("@Season", iSeasonID), Param("@RT", iVMRoomTypeID), Param("@Plan", iPlanCodeID)}
        If bRemove Then
            Db.ExecSQL("DELETE FROM [" & sDisc & "] WHERE " & sKey, aKey)
            Exit Sub
        End If
        Dim aAll() As SqlParameter = {Param("@Season", iSeasonID), Param("@RT", iVMRoomTypeID), Param("@Plan", iPlanCodeID), Param("@Alloc", iAllocated),
                                      Param("@WDC", iWDConfirmID), Param("@WEC", iWEConfirmID), Param("@WDX", iWDCXLID), Param("@WEX", iWECXLID)}
        If Db.ExecSQL("UPDATE [" & sDisc & "] SET Allocated = @Alloc, WD_ConfirmCodeID = @WDC, WE_ConfirmCodeID = @WEC, WD_CXLCodeID = @WDX, WE_CXLCodeID = @WEX WHERE " & sKey, aAll) = 0 Then
            Db.ExecSQL("INSERT INTO [" & sDisc & "] ([" & sPrefix & "_SeasonID], RoomTypeID, PlanCodeID, Allocated, WD_ConfirmCodeID, WE_ConfirmCodeID, WD_CXLCodeID, WE_CXLCodeID) " &
                       "VALUES (@Season, @RT, @Plan, @Alloc, @WDC, @WEC, @WDX, @WEX)",
                       {Param("@Season", iSeasonID), Param("@RT", iVMRoomTypeID), Param("@Plan", iPlanCodeID), Param("@Alloc", iAllocated),
                        Param("@WDC", iWDConfirmID), Param("@WEC", iWEConfirmID), Param("@WDX", iWDCXLID), Param("@WEX", iWECXLID)})
        End If
        If iDCID <= 0 Then Exit Sub
        AddSeasonDiscount(iVMSeasonID, iVMRoomTypeID, iDCID)
        If decRate <= 0 Then Exit Sub
        Dim sSet As String = ""
        Dim lParams As New List(Of SqlParameter) From {Param("@Season", iVMSeasonID), Param("@RT", iVMRoomTypeID), Param("@DC", iDCID)}
        For n As Integer = 1 To 6
            lParams.Add(Param("@R" & n, decRate + Math.Max(0, n - Math.Max(iGuests, 1)) * decAddl))
            sSet &= If(sSet = "", "", ", ") & "RatePer" & PersonWords(n - 1) & "_WD = @R" & n & ", RatePer" & PersonWords(n - 1) & "_WE = @R" & n
        Next
        Db.ExecSQL("UPDATE VM_YieldSeasonDisc SET " & sSet & " WHERE SeasonID = @Season AND RoomTypeID = @RT AND DiscountCodeID = @DC", lParams.ToArray())
    End Sub

    ''' <summary>
    ''' The availability display of the channel sType for 14 nights from dBegin: each mapped channel
    ''' room type (its key, VM_RoomTypeID, its code as RoomType) with the status kept for each night
    ''' (Day1 to Day14) for the rack rate, or with iPlanCodeID &gt; 0 for that plan's discount code
    ''' (DiscountCodeID), and a Changed column the screen sets.
    ''' </summary>
    Friend Function GetAvailDisplay(ByVal sPrefix As String, ByVal sType As String, ByVal dBegin As Date, ByVal iPlanCodeID As Integer) As DataTable
        Dim iDCID As Integer = -1
        If iPlanCodeID > 0 Then
            iDCID = DiscountCodeIDByPlanCodeID(sPrefix & "_PlanCode", iPlanCodeID)
            If iDCID = 0 Then iDCID = -1
        End If
        Return AvailDisplayByKey(sPrefix, sType, dBegin, iDCID)
    End Function

    ''' <summary>The availability display of GetAvailDisplay for the key iDCID that sType keeps its statuses under (-1 for all).</summary>
    Friend Function AvailDisplayByKey(ByVal sPrefix As String, ByVal sType As String, ByVal dBegin As Date, ByVal iDCID As Integer) As DataTable
        Dim sRT As String = sPrefix & "_RoomType"
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT t.[" & sRT & "ID], t.VM_RoomTypeID, t.[" & sRT & "] AS RoomType FROM [" & sRT & "] t WHERE t.VM_RoomTypeID IS NOT NULL ORDER BY t.[" & sRT & "]", Nothing, sRT)
        dt.Columns.Add("DiscountCodeID", GetType(Integer)).DefaultValue = iDCID
        For i As Integer = 1 To 14
            dt.Columns.Add("Day" & i, GetType(Integer))
        Next
        dt.Columns.Add("Changed", GetType(Boolean)).DefaultValue = False
        For Each dr As DataRow In dt.Rows
            dr("DiscountCodeID") = iDCID
            dr("Changed") = False
            For i As Integer = 1 To 14
                dr("Day" & i) = AvailStatus(sType, dBegin.Date.AddDays(i - 1), CInt(dr("VM_RoomTypeID")), iDCID)
            Next
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>Drops repeated settings rows of the interface type sType (DeviceInterface_CR), keeping the first.</summary>
    Friend Function RemoveDuplicateRecs(ByVal sType As String) As Integer
        Return Db.ExecSQL("DELETE FROM DeviceInterface_CR WHERE [TYPE] = @Type AND DEVID <> (SELECT MIN(DEVID) FROM DeviceInterface_CR WHERE [TYPE] = @Type)", {Param("@Type", sType)})
    End Function
#End Region

#Region "Rate, availability and guarantee messages"
    ''' <summary>The mapped hotel room types: iRoomTypeID alone when it is above 0, else every one the channel maps.</summary>
    Private Function RoomTypeList(ByVal sPrefix As String, ByVal iRoomTypeID As Integer) As List(Of Integer)
        Dim l As New List(Of Integer)
        If iRoomTypeID > 0 Then
            l.Add(iRoomTypeID)
            Return l
        End If
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT DISTINCT VM_RoomTypeID FROM [" & sPrefix & "_RoomType] WHERE VM_RoomTypeID IS NOT NULL ORDER BY VM_RoomTypeID", Nothing, sPrefix & "_RoomType")
        For Each dr As DataRow In dt.Rows
            l.Add(CInt(dr(0)))
        Next
        Return l
    End Function

    ''' <summary>The plan code as the messages name it ("RACK" for none) and its discount code (-1 for the rack rate).</summary>
    Private Function PlanOf(ByVal sPrefix As String, ByVal sPlanCode As String, ByRef iDCID As Integer) As String
        Dim sPlan As String = UCase(Trim(sPlanCode & ""))
        iDCID = -1
        If sPlan = "" OrElse sPlan = "RACK" Then Return "RACK"
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT DiscountCodeID FROM [" & sPrefix & "_PlanCode] WHERE PlanCode = @Plan", {Param("@Plan", Trim(sPlanCode))}, sPrefix & "_PlanCode")
        If dt.Rows.Count > 0 AndAlso IsNumeric(dt.Rows(0)(0)) AndAlso CInt(dt.Rows(0)(0)) > 0 Then iDCID = CInt(dt.Rows(0)(0))
        Return Trim(sPlanCode)
    End Function

    Private ReadOnly PersonWords() As String = {"One", "Two", "Three", "Four", "Five", "Six"}

    ''' <summary>
    ''' The rack rate of a night for the room type and iPersons persons, as a reservation's nights
    ''' take it: the night's rate of the lowest tier (RoomRate, with its extra person charge for
    ''' each person above two), else the rate of the season holding the night for that many persons
    ''' at its lowest tier (SeasonRate); 0 when neither has one.
    ''' </summary>
    Friend Function RackRate(ByVal dNight As Date, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer) As Decimal
        Dim iP As Integer = Math.Min(6, Math.Max(1, iPersons))
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT TOP 1 Rate, ISNULL(ExtraPerson, 0) FROM RoomRate WHERE RoomTypeID = @RT AND CONVERT(date, RateDate) = CONVERT(date, @D) ORDER BY TierLevel",
                                                 {Param("@RT", iRoomTypeID), Param("@D", dNight.Date)}, "RoomRate")
        If dt.Rows.Count > 0 Then Return CDec(dt.Rows(0)(0)) + CDec(dt.Rows(0)(1)) * Math.Max(0, iP - 2)
        Dim sCol As String = "RatePer" & PersonWords(iP - 1)
        dt = Db.ExecSQLReturnDT("SELECT TOP 1 R." & sCol & " FROM SeasonRate R JOIN Season S ON S.SeasonID = R.SeasonID " &
                                "WHERE R.RoomTypeID = @RT AND CONVERT(date, S.StartDate) <= CONVERT(date, @D) AND CONVERT(date, S.EndDate) >= CONVERT(date, @D) AND R." & sCol & " IS NOT NULL ORDER BY R.TierLevel",
                                {Param("@RT", iRoomTypeID), Param("@D", dNight.Date)}, "SeasonRate")
        If dt.Rows.Count = 0 Then Return 0D
        Return CDec(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' The rate of a night for the room type and iPersons persons: the rack rate (RackRate); for a
    ''' discount code, the rate the hotel's season holding the night gives it for that many persons
    ''' (VM_YieldSeasonDisc), else the rack rate less the season's or else the code's own
    ''' discount percentage or amount.
    ''' </summary>
    Friend Function NightRate(ByVal dNight As Date, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer, ByVal iDCID As Integer) As Decimal
        Dim decRack As Decimal = RackRate(dNight, iRoomTypeID, iPersons)
        If iDCID <= 0 Then Return decRack
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT * FROM VM_YieldSeasonDisc WHERE SeasonID = @Season AND RoomTypeID = @RT AND DiscountCodeID = @DC",
                                                 {Param("@Season", VMSeasonIDFromDate(dNight)), Param("@RT", iRoomTypeID), Param("@DC", iDCID)}, "VM_YieldSeasonDisc")
        If dt.Rows.Count > 0 Then
            Dim sCol As String = "RatePer" & PersonWords(Math.Min(Math.Max(iPersons, 1), 6) - 1) & If(Utility.IsWeekEnd(dNight), "_WE", "_WD")
            If IsNumeric(dt.Rows(0)(sCol)) AndAlso CDec(dt.Rows(0)(sCol)) > 0 Then Return CDec(dt.Rows(0)(sCol))
        End If
        If dt.Rows.Count = 0 OrElse (Not IsNumeric(dt.Rows(0)("DiscountPercentage")) AndAlso Not IsNumeric(dt.Rows(0)("DiscountAmount"))) Then
            dt = Db.ExecSQLReturnDT("SELECT DiscountPercentage, DiscountAmount FROM DiscountCode WHERE DiscountCodeID = @DC", {Param("@DC", iDCID)}, "DiscountCode")
            If dt.Rows.Count = 0 Then Return decRack
        End If
        Dim dr As DataRow = dt.Rows(0)
        If IsNumeric(dr("DiscountPercentage")) AndAlso CDec(dr("DiscountPercentage")) <> 0 Then Return Math.Round(decRack * (1D - CDec(dr("DiscountPercentage")) / 100D), 2)
        If IsNumeric(dr("DiscountAmount")) Then Return Math.Max(0D, decRack - CDec(dr("DiscountAmount")))
        Return decRack
    End Function

    ''' <summary>The head of a message: start, end, room type and plan.</summary>
    Private Function Head(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlan As String) As String
        Return Format(dStart, "MM/dd/yy") & "~" & Format(dEnd, "MM/dd/yy") & "~" & CStr(iRoomTypeID) & "~" & sPlan
    End Function

    ''' <summary>Whether a message can be built: the hotel has an ID at the channel and the dates are in order.</summary>
    Private Function CanBuild(ByVal sType As String, ByVal dStart As Date, ByVal dEnd As Date) As Boolean
        Return SettingText(sType, "hotel_id") <> "" AndAlso dEnd.Date >= dStart.Date
    End Function

    ''' <summary>
    ''' Adds to lMessages one rate message for each room type (iRoomTypeID, 0 for every mapped one)
    ''' over dStart..dEnd for the plan: the head, then for each night the rates for one to four
    ''' persons ("r1,r2,r3,r4", nights separated by "|"). False (nothing added) when the hotel has
    ''' no ID at the channel or the dates are reversed.
    ''' </summary>
    Friend Function RateMessages(ByVal sPrefix As String, ByVal sType As String, ByRef lMessages As ArrayList, ByVal dStart As Date, ByVal dEnd As Date,
                                 ByVal iRoomTypeID As Integer, ByVal sPlanCode As String) As Boolean
        If lMessages Is Nothing Then lMessages = New ArrayList
        If Not CanBuild(sType, dStart, dEnd) Then Return False
        Dim iDCID As Integer
        Dim sPlan As String = PlanOf(sPrefix, sPlanCode, iDCID)
        For Each iRT As Integer In RoomTypeList(sPrefix, iRoomTypeID)
            Dim lNights As New List(Of String)
            Dim d As Date = dStart.Date
            While d <= dEnd.Date
                Dim aRates(3) As String
                For p As Integer = 1 To 4
                    aRates(p - 1) = NightRate(d, iRT, p, iDCID).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                Next
                lNights.Add(String.Join(",", aRates))
                d = d.AddDays(1)
            End While
            lMessages.Add(Head(dStart, dEnd, iRT, sPlan) & "~" & String.Join("|", lNights))
        Next
        Return True
    End Function

    ''' <summary>
    ''' Adds to lMessages one availability message for each room type (iRoomTypeID, 0 for every
    ''' mapped one) over dStart..dEnd for the plan: the head, then the rooms still to sell each night
    ''' (Reservation.GetNumRoomsAvail; for the group iGroupID its own), separated by "|"; with
    ''' bClosed every night has 0. False when the message cannot be built.
    ''' </summary>
    Friend Function SpecificMessages(ByVal sPrefix As String, ByVal sType As String, ByRef lMessages As ArrayList, ByVal dStart As Date, ByVal dEnd As Date,
                                     ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal bClosed As Boolean, ByVal iGroupID As Integer) As Boolean
        If lMessages Is Nothing Then lMessages = New ArrayList
        If Not CanBuild(sType, dStart, dEnd) Then Return False
        Dim iDCID As Integer
        Dim sPlan As String = PlanOf(sPrefix, sPlanCode, iDCID)
        For Each iRT As Integer In RoomTypeList(sPrefix, iRoomTypeID)
            Dim lNights As New List(Of String)
            Dim d As Date = dStart.Date
            While d <= dEnd.Date
                lNights.Add(CStr(If(bClosed, 0, Reservation.GetNumRoomsAvail(d, d.AddDays(1), iRT, iGroupID))))
                d = d.AddDays(1)
            End While
            lMessages.Add(Head(dStart, dEnd, iRT, sPlan) & "~" & String.Join("|", lNights))
        Next
        Return True
    End Function

    ''' <summary>
    ''' The rooms left to sell each night of dStart..dEnd for each room type (iRoomTypeID, 0 for
    ''' every mapped one) under the plan (RACK for none): AvailDate, RoomTypeID, PlanCode, RoomsAvail
    ''' (Reservation.GetNumRoomsAvail). No rows when the dates are reversed.
    ''' </summary>
    Friend Function SpecificTable(ByVal sPrefix As String, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String) As DataTable
        Dim dt As New DataTable("PSPECIFIC")
        dt.Columns.Add("AvailDate", GetType(Date))
        dt.Columns.Add("RoomTypeID", GetType(Integer))
        dt.Columns.Add("PlanCode", GetType(String))
        dt.Columns.Add("RoomsAvail", GetType(Integer))
        Dim iDCID As Integer
        Dim sPlan As String = PlanOf(sPrefix, sPlanCode, iDCID)
        For Each iRT As Integer In RoomTypeList(sPrefix, iRoomTypeID)
            Dim d As Date = dStart.Date
            While d <= dEnd.Date
                dt.Rows.Add(d, iRT, sPlan, Reservation.GetNumRoomsAvail(d, d.AddDays(1), iRT, 0))
                d = d.AddDays(1)
            End While
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The guarantee terms of each active plan code whose guarantee goes to the channel
    ''' (UpdateCRSGuarantee): PlanCode, then the weekday and weekend confirmation codes (WD_Confirm,
    ''' WE_Confirm) and cancellation policies (WD_CXL, WE_CXL) of the channel season holding dStart
    ''' ("" where it sets none), with the period (StartDate, EndDate).
    ''' </summary>
    Friend Function GuaranteeTable(ByVal sPrefix As String, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Dim dt As New DataTable("PGUARANTEE")
        For Each sCol As String In {"PlanCode", "WD_Confirm", "WE_Confirm", "WD_CXL", "WE_CXL"}
            dt.Columns.Add(sCol, GetType(String))
        Next
        dt.Columns.Add("StartDate", GetType(Date))
        dt.Columns.Add("EndDate", GetType(Date))
        Dim sSeason As String = sPrefix & "_Season"
        Dim aCodes() As String = {PolicyCodeText(sPrefix, SeasonPolicyCodeID(sSeason, dStart, False, False), False),
                                  PolicyCodeText(sPrefix, SeasonPolicyCodeID(sSeason, dStart, True, False), False),
                                  PolicyCodeText(sPrefix, SeasonPolicyCodeID(sSeason, dStart, False, True), True),
                                  PolicyCodeText(sPrefix, SeasonPolicyCodeID(sSeason, dStart, True, True), True)}
        Dim dtPlans As DataTable = Db.ExecSQLReturnDT("SELECT PlanCode FROM [" & sPrefix & "_PlanCode] WHERE Active = 1 AND UpdateCRSGuarantee = 1 ORDER BY PlanCode", Nothing, sPrefix & "_PlanCode")
        For Each dr As DataRow In dtPlans.Rows
            dt.Rows.Add(Trim(dr(0) & ""), aCodes(0), aCodes(1), aCodes(2), aCodes(3), dStart.Date, dEnd.Date)
        Next
        Return dt
    End Function
#End Region

#Region "Reservation sync errors"
    ''' <summary>
    ''' The reservation sync errors the interface sType logged (CRS_ResSyncError) for the
    ''' reservations staying in dStart..dEnd, by reservation: ResID, ErrorDesc, LogTime, the stay,
    ''' its status (ResStatus) and room type (RoomType).
    ''' </summary>
    Friend Function ResSyncErrorLogGrid(ByVal sType As String, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return Db.ExecSQLReturnDT("SELECT e.ResID, e.ErrorDesc, e.LogTime, r.ArrivalDate, r.DepartureDate, ISNULL(s.ResStatus, '') AS ResStatus, ISNULL(t.RoomType, '') AS RoomType " &
                                  "FROM CRS_ResSyncError e JOIN Reservation r ON r.ResID = e.ResID LEFT JOIN ResStatus s ON s.ResStatusID = r.ResStatusID " &
                                  "LEFT JOIN RoomTypeConfig t ON t.RoomTypeID = r.RoomTypeID " &
                                  "WHERE e.[TYPE] = @Type AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @End) AND CONVERT(date, r.DepartureDate) >= CONVERT(date, @Start) ORDER BY e.ResID, e.LogTime",
                                  {Param("@Type", sType), Param("@Start", dStart.Date), Param("@End", dEnd.Date)}, "CRS_ResSyncError")
    End Function
#End Region

End Module
