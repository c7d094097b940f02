Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Interfaces

''' <summary>
''' The data of the program's reports: the listings, folios, statistics and forecasts are read
''' from the program's tables, each by a query (or a few) whose rows and columns the report's
''' screen binds; the result keeps the name of the report's data set (usp_VM_&lt;report&gt;). A
''' reservation stays the nights from its arrival up to the night before its departure; it holds
''' its room while checked in (1), guaranteed (3) or on hold (4) and has stayed when checked out
''' (2); a canceled one (5) or a no-show counts nowhere. A night's rate is its ResRateTier row's
''' override, else the tier's rate less the plan code's discount.
''' </summary>
Partial Public Module Reports

    ''' <summary>A report's rows: the query sSQL with its parameters, in a table named sName.</summary>
    Private Function Query(ByVal sName As String, ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As DataTable
        Return Db.ExecSQLReturnDT(sSQL, oParams, sName)
    End Function

    ''' <summary>The first value of the query's first row; 0 when there is none.</summary>
    Private Function QueryDecimal(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Decimal
        Dim dt As DataTable = Db.ExecSQLReturnDT(sSQL, oParams, "Value")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0D
        Return CDec(dt.Rows(0)(0))
    End Function

    ''' <summary>The first value of the query's first row as text; "" when there is none.</summary>
    Private Function QueryText(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As String
        Dim dt As DataTable = Db.ExecSQLReturnDT(sSQL, oParams, "Value")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return Trim(Convert.ToString(dt.Rows(0)(0)))
    End Function

    ''' <summary>
    ''' The rows of sSelect that the caller's condition on the report's columns keeps (written with
    ''' or without its WHERE, or after an AND), in the order sOrderBy.
    ''' </summary>
    Private Function Filtered(ByVal sSelect As String, ByVal sCriteria As String, Optional ByVal sOrderBy As String = "") As String
        Dim sCond As String = Regex.Replace(Trim(sCriteria & ""), "^(WHERE|AND)\s+", "", RegexOptions.IgnoreCase).Trim
        Return "SELECT * FROM (" & sSelect & ") AS X" & If(sCond = "", "", " WHERE (" & sCond & ")") & If(Trim(sOrderBy & "") = "", "", " ORDER BY " & sOrderBy)
    End Function

    ''' <summary>The order of a guest listing as the screens name it: Name, ROOM, MarketSegment, or the columns given.</summary>
    Private Function SortOrder(ByVal sSortBy As String) As String
        Select Case Trim(sSortBy & "").ToUpper
            Case "", "ROOM", "ROOMNUMBER"
                Return "RoomNumber, LastName, FirstName"
            Case "NAME", "GUESTNAME"
                Return "LastName, FirstName, RoomNumber"
            Case "MARKETSEGMENT"
                Return "MarketSegment, RoomNumber"
            Case Else
                Return sSortBy
        End Select
    End Function

    ''' <summary>The rate of the night of ResRateTier row t.</summary>
    Friend Function NightRate(ByVal t As String) As String
        Return String.Format("CASE WHEN ISNULL({0}.OverrideRate, 0) <> 0 THEN {0}.OverrideRate " &
                             "WHEN ISNULL({0}.DiscountPercentage, 0) <> 0 THEN ROUND(ISNULL({0}.RoomRate, 0) * (100 - {0}.DiscountPercentage) / 100.0, 2) " &
                             "WHEN ISNULL({0}.DiscountAmount, 0) <> 0 THEN ISNULL({0}.RoomRate, 0) - {0}.DiscountAmount ELSE ISNULL({0}.RoomRate, 0) END", t)
    End Function

    ''' <summary>The rate of reservation R's first night (NULL without rate nights).</summary>
    Private Function FirstNightRate() As String
        Return "(SELECT TOP 1 " & NightRate("T") & " FROM ResRateTier T WHERE T.ResID = R.ResID ORDER BY T.TierDate)"
    End Function

    ''' <summary>The rate of reservation R on the night @AsOf (its first night's when it has none that night).</summary>
    Private Function AsOfRate() As String
        Return "ISNULL((SELECT TOP 1 " & NightRate("T") & " FROM ResRateTier T WHERE T.ResID = R.ResID AND CAST(T.TierDate AS date) = CAST(@AsOf AS date)), " & FirstNightRate() & ")"
    End Function

    ''' <summary>The balance of reservation R's folios: its postings that are not void.</summary>
    Private Const RES_BALANCE As String =
        "(SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID WHERE F.ResID = R.ResID AND C.Void = 0)"

    Private Const GUEST_NAME As String = "RTRIM(ISNULL(G.LastName, '')) + ', ' + RTRIM(ISNULL(G.FirstName, ''))"

    ''' <summary>The columns of reservation R that the listings share, with its guest G, room Rm, room type RT, status S and group GA.</summary>
    Private Const RES_COLUMNS As String =
        "R.ResID, R.GuestHistoryID, RTRIM(ISNULL(G.LastName, '')) AS LastName, RTRIM(ISNULL(G.FirstName, '')) AS FirstName, " & GUEST_NAME & " AS GuestName, " &
        "G.Company, Rm.RoomNumber, RT.RoomType, R.RoomTypeID, R.ArrivalDate, R.DepartureDate, DATEDIFF(day, R.ArrivalDate, R.DepartureDate) AS Nights, " &
        "R.Adults AS Adults, ISNULL(R.Kids, 0) AS Kids, S.ResStatus AS Status, R.ResStatusID, R.GroupID, GA.GroupName, R.CentralConfNumber, R.Comments"

    Private Const RES_FROM As String =
        " FROM Reservation R LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN Room Rm ON Rm.RoomID = R.RoomID " &
        "LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = R.RoomTypeID LEFT JOIN ResStatus S ON S.ResStatusID = R.ResStatusID " &
        "LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = R.GroupID"

    ''' <summary>
    ''' Reservation R is in the house on the night @AsOf: checked in and arrived, or checked out
    ''' after that night (its early check-out date where it left early; bWithCheckOuts: or on that day).
    ''' </summary>
    Private Function InHouse(ByVal bWithCheckOuts As Boolean) As String
        Return "((R.ResStatusID = 1 AND CAST(R.ArrivalDate AS date) <= CAST(@AsOf AS date)) OR (R.ResStatusID = 2 AND CAST(R.ArrivalDate AS date) <= CAST(@AsOf AS date) AND " &
               "CAST(ISNULL(R.EarlyCheckOutDate, R.DepartureDate) AS date) " & If(bWithCheckOuts, ">=", ">") & " CAST(@AsOf AS date)))"
    End Function

    ''' <summary>Reservation R stays the night @D (arrived on or before it, departs after it).</summary>
    Private Const STAYS_NIGHT As String = "CAST(R.ArrivalDate AS date) <= CAST(@D AS date) AND CAST(R.DepartureDate AS date) > CAST(@D AS date)"

#Region "Front office"
    ''' <summary>
    ''' The reservations arriving from dFrom to dTo (canceled ones and no-shows aside) that the
    ''' screen's condition on their columns keeps (Status IN, OUT, GTD, HLD; GroupID, GroupName,
    ''' Package), pre-registered ones only with bPreRegOnly; Rate is the first night's.
    ''' </summary>
    Public Function GetArrivalInfobyDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, Optional ByVal bPreRegOnly As Boolean = False) As DataTable
        Return Arrivals("usp_VM_GetArrivalInfobyDate", dFrom, dTo, sCriteria, bPreRegOnly, False)
    End Function

    ''' <summary>As GetArrivalInfobyDate, the central reservation system's bookings only (those with a central confirmation number).</summary>
    Public Function GetArrivalInfobyDate_CConfNum(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, ByVal bPreRegOnly As Boolean) As DataTable
        Return Arrivals("usp_VM_GetArrivalInfobyDate_CConfNum", dFrom, dTo, sCriteria, bPreRegOnly, True)
    End Function

    Private Function Arrivals(ByVal sName As String, ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, ByVal bPreRegOnly As Boolean, ByVal bCentralOnly As Boolean) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & FirstNightRate() & " AS Rate, " &
            "(SELECT TOP 1 D.DiscountCode FROM DiscountCode D WHERE D.DiscountCodeID = R.DiscountCodeDayID) AS DiscountCode, " &
            "(SELECT TOP 1 P.PackageCode FROM Package P WHERE P.PackageID = R.PackageID OR P.PackageID IN (SELECT RP.PackageID FROM ReservationPackage RP WHERE RP.ResID = R.ResID)) AS Package, " &
            "R.GuaranteeType, R.PreRegistered, R.MultiRoomResID, R.DateMade, G.Email, G.Telephone" & RES_FROM &
            " WHERE CAST(R.ArrivalDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date) AND R.ResStatusID <> 5 AND R.NoShow = 0"
        If bPreRegOnly Then sSQL &= " AND R.PreRegistered = 1"
        If bCentralOnly Then sSQL &= " AND ISNULL(R.CentralConfNumber, '') <> ''"
        Return Query(sName, Filtered(sSQL, sCriteria, "ArrivalDate, LastName, FirstName"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
    End Function

    ''' <summary>
    ''' The reservations departing from dFrom to dTo (canceled ones and no-shows aside) that the
    ''' screen's condition keeps, with the balance of their folios.
    ''' </summary>
    Public Function GetDeparturesInfobyDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sSelection As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & FirstNightRate() & " AS Rate, " & RES_BALANCE & " AS Balance, " &
            "(SELECT TOP 1 M.PaymentMethod FROM PaymentMethod M JOIN ReservationSubFolio F ON F.PaymentMethodID = M.PaymentMethodID WHERE F.ResID = R.ResID ORDER BY F.FolioNumber) AS PaymentMethod" & RES_FROM &
            " WHERE CAST(R.DepartureDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date) AND R.ResStatusID <> 5 AND R.NoShow = 0"
        Return Query("usp_VM_GetDeparturesInfobyDate", Filtered(sSQL, sSelection, "DepartureDate, RoomNumber, LastName"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
    End Function

    ''' <summary>
    ''' The groups arriving (bArrivals) or departing from dFrom to dTo that the screen's condition
    ''' keeps: GroupID, GroupName, its dates and status, the rooms allocated on its first night
    ''' and its reservations (canceled ones aside).
    ''' </summary>
    Private Function Groups(ByVal sName As String, ByVal bArrivals As Boolean, ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String) As DataTable
        Const sMembers As String = " FROM Reservation R WHERE R.GroupID = GA.GroupAllocationID AND R.ResStatusID <> 5)"
        Dim sSQL As String = "SELECT GA.GroupAllocationID AS GroupID, GA.GroupName, GA.ArrivalDate, GA.DepartureDate, DATEDIFF(day, GA.ArrivalDate, GA.DepartureDate) AS Nights, " &
            "S.ResStatus AS Status, " & GUEST_NAME & " AS Contact, G.Company, " &
            "(SELECT ISNULL(SUM(D.NumberRoomsAllocated), 0) FROM GroupAllocationDetail D WHERE D.GroupID = GA.GroupAllocationID AND CAST(D.DateReserved AS date) = CAST(GA.ArrivalDate AS date)) AS RoomsAllocated, " &
            "(SELECT COUNT(*)" & sMembers & " AS RoomsReserved, (SELECT ISNULL(SUM(R.Adults), 0)" & sMembers & " AS Adults, " &
            "(SELECT ISNULL(SUM(ISNULL(R.Kids, 0)), 0)" & sMembers & " AS Kids, GA.InternalComment AS Comments " &
            "FROM GroupAllocation GA LEFT JOIN GuestHistory G ON G.GuestHistoryID = GA.GuestHistoryID LEFT JOIN ResStatus S ON S.ResStatusID = GA.ResStatusID " &
            "WHERE ISNULL(GA.ResStatusID, 0) <> 5 AND CAST(GA." & If(bArrivals, "ArrivalDate", "DepartureDate") & " AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date)"
        Return Query(sName, Filtered(sSQL, sCriteria, "GroupName"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
    End Function

    Public Function GroupArrivals(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String) As DataTable
        Return Groups("usp_VM_GroupArrivals", True, dFrom, dTo, sCriteria)
    End Function

    Public Function GroupDepartures(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String) As DataTable
        Return Groups("usp_VM_GroupDepartures", False, dFrom, dTo, sCriteria)
    End Function

    ''' <summary>
    ''' The airport pick-ups and drop-offs (AirportSchedule) that the screen's WHERE clause on
    ''' IsPickUp (1 pick-up, 0 drop-off) and FlightDate keeps, with the reservation's guest and room.
    ''' </summary>
    Public Function GetAirportSchedule(ByVal sWhere As String) As DataTable
        Dim sSQL As String = "SELECT A.ResSubFolioID, CASE WHEN ISNULL(A.IsPickUp, 0) <> 0 THEN 1 ELSE 0 END AS IsPickUp, CAST(A.FlightDate AS date) AS FlightDate, A.FlightTime, " &
            "A.Airline, A.FlightNo, A.Airport, " & RES_COLUMNS & RES_FROM & " JOIN ReservationSubFolio F ON F.ResID = R.ResID JOIN AirportSchedule A ON A.ResSubFolioID = F.ResSubFolioID"
        Return Query("usp_VM_GetAirportSchedule", Filtered(sSQL, sWhere, "FlightDate, FlightTime, LastName"))
    End Function

    ''' <summary>The rooms of the group (its reservations, canceled ones aside) in the order sOrderBy (RoomNumber, GuestName).</summary>
    Public Function GetGroRoomList(ByVal sGroupID As String, ByVal sOrderBy As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & FirstNightRate() & " AS Rate, GA.ArrivalDate AS GroupArrival, GA.DepartureDate AS GroupDeparture" & RES_FROM &
            " WHERE R.GroupID = @GroupID AND R.ResStatusID <> 5"
        Return Query("usp_VM_GetGroRoomList", Filtered(sSQL, "", If(Trim(sOrderBy & "") = "", "RoomNumber, GuestName", sOrderBy)), Param("@GroupID", CInt(Val(sGroupID))))
    End Function

    ''' <summary>The group's first sub-folio (the lowest GroupSubFolioID); 0 when it has none.</summary>
    Public Function FirstGroupSubFolioID(ByVal iGroupAllocationID As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT MIN(GroupSubFolioID) FROM GroupSubFolio WHERE GroupID = @Group", {Param("@Group", iGroupAllocationID)}, "GroupSubFolio")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' The figures of each night from dFrom to dTo: ForecastDate, its rooms (TotalRooms, those
    ''' out of order, Available), the reservations with a status of sStatuses that stay that
    ''' night (RoomsOccupied, of them GroupRooms and HoldRooms, Adults, Kids, RoomRevenue) and
    ''' arrive or depart that day, Vacant, ADR and OccPercent (of the available rooms).
    ''' </summary>
    Private Function NightFigures(ByVal sName As String, ByVal dFrom As Date, ByVal dTo As Date, ByVal sStatuses As String) As DataTable
        Dim dt As New DataTable(sName)
        For Each c As String In {"ForecastDate:DateTime", "DayOfWeek:String", "TotalRooms:Int32", "OutOfOrder:Int32", "Available:Int32", "RoomsOccupied:Int32", "GroupRooms:Int32",
                                 "HoldRooms:Int32", "Vacant:Int32", "Arrivals:Int32", "Departures:Int32", "Adults:Int32", "Kids:Int32", "RoomRevenue:Decimal", "ADR:Decimal", "OccPercent:Decimal"}
            dt.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
        Next
        Dim sStatus As String = "R.ResStatusID IN " & sStatuses & " AND R.NoShow = 0"
        Dim iRooms As Integer = CInt(QueryDecimal("SELECT COUNT(*) FROM Room"))
        Dim d As Date = dFrom.Date
        While d <= dTo.Date
            Dim r As DataRow = Query("Night",
                "SELECT COUNT(*) AS Rooms, ISNULL(SUM(R.Adults), 0) AS Adults, ISNULL(SUM(ISNULL(R.Kids, 0)), 0) AS Kids, " &
                "ISNULL(SUM(CASE WHEN ISNULL(R.GroupID, 0) = 0 THEN 0 ELSE 1 END), 0) AS GroupRooms, ISNULL(SUM(CASE WHEN R.ResStatusID = 4 THEN 1 ELSE 0 END), 0) AS HoldRooms, " &
                "ISNULL(SUM(" & NightRate("T") & "), 0) AS Revenue FROM Reservation R LEFT JOIN ResRateTier T ON T.ResID = R.ResID AND CAST(T.TierDate AS date) = CAST(@D AS date) " &
                "WHERE " & sStatus & " AND " & STAYS_NIGHT, Param("@D", d)).Rows(0)
            Dim iOOO As Integer = CInt(QueryDecimal("SELECT COUNT(*) FROM Room Rm WHERE Rm.OutOfService = 1 OR EXISTS (SELECT 1 FROM MaintRoomBlock B WHERE B.RoomID = Rm.RoomID AND CAST(B.BlockDate AS date) = CAST(@D AS date))", Param("@D", d)))
            Dim iArr As Integer = CInt(QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE " & sStatus & " AND CAST(R.ArrivalDate AS date) = CAST(@D AS date)", Param("@D", d)))
            Dim iDep As Integer = CInt(QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE " & sStatus & " AND CAST(R.DepartureDate AS date) = CAST(@D AS date)", Param("@D", d)))
            Dim iOcc As Integer = CInt(r("Rooms"))
            Dim decRev As Decimal = CDec(r("Revenue"))
            Dim iAvail As Integer = iRooms - iOOO
            dt.Rows.Add(d, d.ToString("ddd", Globalization.CultureInfo.InvariantCulture), iRooms, iOOO, iAvail, iOcc, CInt(r("GroupRooms")), CInt(r("HoldRooms")),
                        Math.Max(0, iAvail - iOcc), iArr, iDep, CInt(r("Adults")), CInt(r("Kids")), decRev,
                        If(iOcc = 0, 0D, Math.Round(decRev / iOcc, 2)), If(iAvail <= 0, 0D, Math.Round(100D * iOcc / iAvail, 2)))
            d = d.AddDays(1)
        End While
        Return dt
    End Function

    ''' <summary>The fourteen nights from dStart: the rooms to be occupied (checked in, guaranteed, on hold), arrivals, departures and revenue.</summary>
    Public Function TwoWeekForecast(ByVal dStart As Date) As DataTable
        Return NightFigures("usp_VM_TwoWeekForecast", dStart, dStart.AddDays(13), "(1, 3, 4)")
    End Function

    ''' <summary>
    ''' The checked-out guest folios that still have a balance (not 0): ResSubFolioID,
    ''' FolioNumber, the guest, room, departure and Balance. sOption "1" leaves out the guests who
    ''' checked out on the accounting date, "0" includes them.
    ''' </summary>
    Public Function GetGuestChkOutWithBal(ByVal sOption As String) As DataTable
        Dim sSQL As String = "SELECT F.ResSubFolioID, F.FolioNumber, " & RES_COLUMNS & ", " &
            "(SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C WHERE C.ResSubFolioID = F.ResSubFolioID AND C.Void = 0) AS Balance" & RES_FROM &
            " JOIN ReservationSubFolio F ON F.ResID = R.ResID WHERE R.ResStatusID = 2" & If(Trim(sOption & "") = "1", " AND CAST(R.DepartureDate AS date) < CAST(@Today AS date)", "")
        Return Query("usp_VM_GetGuestChkOutWithBal", Filtered(sSQL, "Balance <> 0", "DepartureDate, RoomNumber"), Param("@Today", Utility.AccountingTimeStamp().Date))
    End Function

    ''' <summary>
    ''' The guest ledger on dAsOf: what the guests in the house owe (their folios' postings up to
    ''' that day); iOption 0 also counts those who checked out that day.
    ''' </summary>
    Public Function GuestLedgerTotal(ByVal dAsOf As Date, ByVal iOption As Integer) As Decimal
        Return QueryDecimal("SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID " &
                            "JOIN Reservation R ON R.ResID = F.ResID WHERE C.Void = 0 AND CAST(C.PostedDate AS date) <= CAST(@AsOf AS date) AND " & InHouse(iOption = 0),
                            Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>
    ''' The guests in the house on dAsOf that the screen's WHERE clause (on GroupName) keeps, with
    ''' the night's rate, the room charge posted for that day (PostedRoom: the room revenue code of
    ''' the reservation's room type) and the Difference, in the order sSortBy.
    ''' </summary>
    Public Function ChargeVerification(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Dim sPosted As String = "(SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID " &
            "WHERE F.ResID = R.ResID AND C.Void = 0 AND C.AcctCodeID = (SELECT RT.AcctCodeID FROM RoomTypeConfig RT WHERE RT.RoomTypeID = R.RoomTypeID) AND CAST(C.PostedDate AS date) = CAST(@AsOf AS date))"
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & AsOfRate() & " AS Rate, " & sPosted & " AS PostedRoom, " & AsOfRate() & " - " & sPosted & " AS Difference" &
            RES_FROM & " WHERE " & InHouse(False)
        Return Query("usp_VM_ChargeVerification", Filtered(sSQL, sWhere, SortOrder(sSortBy)), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>
    ''' The guests in the house on dAsOf that the screen's WHERE clause (on GroupName) keeps, in
    ''' the order sSortBy (Name, ROOM, MarketSegment): the night's rate, the folios' balance, the
    ''' market segment, payment method and the reservation's comments.
    ''' </summary>
    Public Function InHouseList(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & AsOfRate() & " AS Rate, " & RES_BALANCE & " AS Balance, " &
            "(SELECT TOP 1 M.MarketSegment FROM SalesMarketSegment M WHERE M.MarketSegID = R.MarketSegmentID) AS MarketSegment, " &
            "(SELECT TOP 1 M.PaymentMethod FROM PaymentMethod M JOIN ReservationSubFolio F ON F.PaymentMethodID = M.PaymentMethodID WHERE F.ResID = R.ResID ORDER BY F.FolioNumber) AS PaymentMethod, " &
            "R.InternalComment, R.HSKPInstructions" & RES_FROM & " WHERE " & InHouse(False)
        Return Query("usp_VM_InHouseList", Filtered(sSQL, sWhere, SortOrder(sSortBy)), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>The guests in the house on dAsOf with extras (Extra1, Extra2: the accounting codes' descriptions) that the WHERE clause keeps.</summary>
    Public Function InHouseExtras(ByVal dAsOf As Date, ByVal sWhere As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", E1.Description AS Extra1, E2.Description AS Extra2" & RES_FROM &
            " LEFT JOIN AccountingCode E1 ON E1.AcctCodeID = R.ExtraOneID LEFT JOIN AccountingCode E2 ON E2.AcctCodeID = R.ExtraTwoID WHERE " & InHouse(False) &
            " AND (R.ExtraOneID IS NOT NULL OR R.ExtraTwoID IS NOT NULL)"
        Return Query("usp_VM_InHouseExtras", Filtered(sSQL, sWhere, "RoomNumber"), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>
    ''' The guests in the house on dAsOf with their history: Stays (their checked-out stays before
    ''' this one), StayNights, FirstStay and LastStay.
    ''' </summary>
    Public Function InHouseHistoryFrequency(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Dim sPrev As String = " FROM Reservation P WHERE P.GuestHistoryID = R.GuestHistoryID AND P.ResStatusID = 2 AND P.ResID <> R.ResID AND CAST(P.DepartureDate AS date) <= CAST(R.ArrivalDate AS date))"
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", (SELECT COUNT(*)" & sPrev & " AS Stays, (SELECT ISNULL(SUM(DATEDIFF(day, P.ArrivalDate, P.DepartureDate)), 0)" & sPrev & " AS StayNights, " &
            "(SELECT MIN(P.ArrivalDate)" & sPrev & " AS FirstStay, (SELECT MAX(P.DepartureDate)" & sPrev & " AS LastStay" & RES_FROM & " WHERE " & InHouse(False)
        Return Query("usp_VM_InHouseHistoryFrequency", Filtered(sSQL, sWhere, SortOrder(sSortBy)), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>The guests in the house on dAsOf who came through a source (SalesSourceCode) or travel agent, with both.</summary>
    Public Function InHouseSourceList(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & AsOfRate() & " AS Rate, SC.SourceCode, SC.Description AS SourceDescription, TA.AgencyName AS TravelAgent, TA.IATA" & RES_FROM &
            " LEFT JOIN SalesSourceCode SC ON SC.SourceCodeID = R.SourceCodeID LEFT JOIN TravelAgent TA ON TA.TravelAgentID = R.TravelAgentID WHERE " & InHouse(False) &
            " AND (R.SourceCodeID IS NOT NULL OR R.TravelAgentID IS NOT NULL)"
        Return Query("usp_VM_InHouseSourceList", Filtered(sSQL, sWhere, SortOrder(sSortBy)), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>The guests in the house on dAsOf who have a driver's licence on file, by room.</summary>
    Public Function InHouseListDL(ByVal dAsOf As Date) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", G.DriverLicense, G.DriverLicenseState" & RES_FROM & " WHERE " & InHouse(False) & " AND ISNULL(G.DriverLicense, '') <> ''"
        Return Query("usp_VM_InHouseListDL", Filtered(sSQL, "", "RoomNumber"), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>The guests in the house on dAsOf who have a car (the parking lot), by room.</summary>
    Public Function InHouseListPL(ByVal dAsOf As Date) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", R.CarMake, R.CarYear, R.CarLicense, R.CarState" & RES_FROM & " WHERE " & InHouse(False) &
            " AND (ISNULL(R.CarLicense, '') <> '' OR ISNULL(R.CarMake, '') <> '')"
        Return Query("usp_VM_InHouseListPL", Filtered(sSQL, "", "RoomNumber"), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>
    ''' The groups in the house on dAsOf: their rooms, guests and the balance of their rooms'
    ''' folios. sOption "1" leaves out checked-out guests, "0" includes those who checked out that day.
    ''' </summary>
    Public Function InHouseListGrps(ByVal dAsOf As Date, Optional ByVal sOption As String = "1") As DataTable
        Dim sSQL As String = "SELECT GA.GroupAllocationID AS GroupID, GA.GroupName, GA.ArrivalDate, GA.DepartureDate, COUNT(*) AS Rooms, SUM(R.Adults) AS Adults, " &
            "SUM(ISNULL(R.Kids, 0)) AS Kids, (SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID " &
            "JOIN Reservation M ON M.ResID = F.ResID WHERE M.GroupID = GA.GroupAllocationID AND M.ResStatusID = 1 AND C.Void = 0) AS Balance " &
            "FROM Reservation R JOIN GroupAllocation GA ON GA.GroupAllocationID = R.GroupID WHERE " & InHouse(Trim(sOption & "") = "0") &
            " GROUP BY GA.GroupAllocationID, GA.GroupName, GA.ArrivalDate, GA.DepartureDate"
        Return Query("usp_VM_InHouseListGrps", Filtered(sSQL, "", "GroupName"), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>The reservations of the room-member listings: in the house on @AsOf, or (not bOnlyCheckedIn) also arriving that day.</summary>
    Private Function MemberRooms(ByVal bOnlyCheckedIn As Boolean) As String
        Return "(" & InHouse(False) & If(bOnlyCheckedIn, "", " OR (R.ResStatusID IN (3, 4) AND R.NoShow = 0 AND CAST(R.ArrivalDate AS date) = CAST(@AsOf AS date))") & ")"
    End Function

    ''' <summary>
    ''' The room members (RoomMember through ResRoomMember) of the rooms in the house on dAsOf
    ''' (with bOnlyCheckedIn only those checked in, else also the day's arrivals): the room's
    ''' guest and each member's name, birth date, gender, address and country, in the order sSortBy.
    ''' </summary>
    Public Function InHouseListRoomMembers(ByVal dAsOf As Date, ByVal bOnlyCheckedIn As Boolean, ByVal sSortBy As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", M.RoomMemberID, M.LastName AS MemberLastName, M.FirstName AS MemberFirstName, M.DateOfBirth, M.Gender, " &
            "M.Address1 AS MemberAddress, M.City AS MemberCity, M.ZipCode AS MemberZip, M.Country AS MemberCountry" & RES_FROM &
            " JOIN ResRoomMember RM ON RM.ResID = R.ResID JOIN RoomMember M ON M.RoomMemberID = RM.RoomMemberID WHERE " & MemberRooms(bOnlyCheckedIn)
        Return Query("usp_VM_InHouseListRoomMembers", Filtered(sSQL, "", SortOrder(sSortBy) & ", MemberLastName, MemberFirstName"), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>The rooms in the house on dAsOf with their guests (Adults, Kids) and the room members entered (Members, Missing), in the order sSortBy.</summary>
    Public Function InHouseListRoomMemberCount(ByVal dAsOf As Date, ByVal sSortBy As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", (SELECT COUNT(*) FROM ResRoomMember RM WHERE RM.ResID = R.ResID) AS Members, " &
            "R.Adults + ISNULL(R.Kids, 0) - (SELECT COUNT(*) FROM ResRoomMember RM WHERE RM.ResID = R.ResID) AS Missing" & RES_FROM & " WHERE " & InHouse(False)
        Return Query("usp_VM_InHouseListRoomMemberCount", Filtered(sSQL, "", SortOrder(sSortBy)), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>One row: TotalRooms, TotalAdults and TotalKids of the room members' listing (the same rooms as InHouseListRoomMembers).</summary>
    Public Function InHouseListRoomMemberTotals(ByVal dAsOf As Date, ByVal bOnlyCheckedIn As Boolean) As DataTable
        Return Query("usp_VM_InHouseListRoomMemberTotals", "SELECT COUNT(*) AS TotalRooms, ISNULL(SUM(R.Adults), 0) AS TotalAdults, ISNULL(SUM(ISNULL(R.Kids, 0)), 0) AS TotalKids " &
                     "FROM Reservation R WHERE " & MemberRooms(bOnlyCheckedIn), Param("@AsOf", dAsOf.Date))
    End Function

    ''' <summary>
    ''' The guests in the house on dAsOf whose balance is over the amount their card authorised
    ''' (CreditLimit: the approved authorisations on their folios), with bIncludeCBO also those
    ''' with no authorisation whose balance is over 0; in the order sSortBy.
    ''' </summary>
    Public Function InHouseOCLR(ByVal dAsOf As Date, ByVal sSortBy As String, ByVal bIncludeCBO As Boolean) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & RES_BALANCE & " AS Balance, " &
            "(SELECT ISNULL(SUM(D.AuthAmount), 0) FROM CCAuthDtl D JOIN CCAuth A ON A.CCAuthID = D.CCAuthID JOIN ReservationSubFolio F ON F.ResSubFolioID = A.ResSubFolioID " &
            "WHERE F.ResID = R.ResID AND A.CCAuthStatusID IN (2, 3)) AS CreditLimit, " &
            "(SELECT COUNT(*) FROM CCAuth A JOIN ReservationSubFolio F ON F.ResSubFolioID = A.ResSubFolioID WHERE F.ResID = R.ResID AND A.CCAuthStatusID IN (2, 3)) AS Authorisations" &
            RES_FROM & " WHERE " & InHouse(False)
        Dim sCond As String = "Balance > CreditLimit AND (Authorisations > 0" & If(bIncludeCBO, " OR Balance > 0", "") & ")"
        Return Query("usp_VM_InHouseOCLR", Filtered("SELECT Y.*, Y.Balance - Y.CreditLimit AS OverLimit FROM (" & sSQL & ") AS Y", sCond, SortOrder(sSortBy)), Param("@AsOf", dAsOf.Date))
    End Function
    ''' <summary>The payments (deposits) taken on reservation R's folios before it arrived, as a positive amount.</summary>
    Private Const RES_DEPOSITS As String =
        " FROM CashieringTransLog C JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
        "WHERE F.ResID = R.ResID AND C.Void = 0 AND AC.AcctTypeID = 2 AND (R.ResStatusID IN (3, 4) OR CAST(C.PostedDate AS date) < CAST(R.ArrivalDate AS date))"

    ''' <summary>
    ''' The reservations arriving from dFrom to dTo (canceled ones aside) that hold advance
    ''' deposits (Deposit, FirstDepositDate), kept by the screen's condition on GroupName and
    ''' DateMade; iCRSPrepaid 0 keeps only those the central reservation system prepaid, -1 all.
    ''' </summary>
    Public Function AdvDeposits(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDateRange As String, ByVal iCRSPrepaid As Integer) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", R.DateMade, ISNULL(R.CRS_PREPAID, 0) AS CRSPrepaid, " & FirstNightRate() & " AS Rate, " &
            "(SELECT ISNULL(-SUM(C.PostingAmount), 0)" & RES_DEPOSITS & ") AS Deposit, (SELECT MIN(C.PostedDate)" & RES_DEPOSITS & ") AS FirstDepositDate" & RES_FROM &
            " WHERE R.ResStatusID <> 5 AND CAST(R.ArrivalDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date) AND EXISTS (SELECT 1" & RES_DEPOSITS & ")"
        If iCRSPrepaid = 0 Then sSQL &= " AND ISNULL(R.CRS_PREPAID, 0) = 1"
        Return Query("usp_VM_AdvDeposits", Filtered(sSQL, sDateRange, "ArrivalDate, LastName"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
    End Function

    ''' <summary>
    ''' The guaranteed and held reservations arriving from dFrom to dTo that have no deposit yet,
    ''' kept by the screen's condition on GroupName and DateMade.
    ''' </summary>
    Public Function DelinquentDeposits(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDateRange As String) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", R.DateMade, R.GuaranteeType, " & FirstNightRate() & " AS Rate, G.Telephone, G.Email" & RES_FROM &
            " WHERE R.ResStatusID IN (3, 4) AND CAST(R.ArrivalDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date) AND NOT EXISTS (SELECT 1" & RES_DEPOSITS & ")"
        Return Query("usp_VM_DelinquentDeposits", Filtered(sSQL, sDateRange, "ArrivalDate, LastName"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
    End Function

    ''' <summary>
    ''' For each night from dFrom to dTo and room type: its rooms (out of service ones aside), the
    ''' rooms sold (checked in, guaranteed, on hold), Available and SoldOut (none left).
    ''' </summary>
    Public Function AdvanceSelloutReport(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Dim dt As DataTable = Nothing
        Dim d As Date = dFrom.Date
        While d <= dTo.Date
            Dim dtNight As DataTable = Query("usp_VM_AdvanceSelloutReport",
                "SELECT CAST(@D AS date) AS SelloutDate, RT.RoomTypeID, RT.RoomType, RT.Description, " &
                "(SELECT COUNT(*) FROM Room Rm WHERE Rm.RoomTypeID = RT.RoomTypeID AND Rm.OutOfService = 0) AS Rooms, " &
                "(SELECT COUNT(*) FROM Reservation R WHERE R.RoomTypeID = RT.RoomTypeID AND R.ResStatusID IN (1, 3, 4) AND R.NoShow = 0 AND " & STAYS_NIGHT & ") AS Sold " &
                "FROM RoomTypeConfig RT ORDER BY RT.RoomType", Param("@D", d))
            If dt Is Nothing Then
                dt = dtNight.Clone
                dt.Columns.Add("Available", GetType(Integer))
                dt.Columns.Add("SoldOut", GetType(Boolean))
            End If
            For Each r As DataRow In dtNight.Rows
                Dim iLeft As Integer = CInt(r("Rooms")) - CInt(r("Sold"))
                dt.Rows.Add(r.ItemArray.Concat({CObj(iLeft), CObj(iLeft <= 0)}).ToArray())
            Next
            d = d.AddDays(1)
        End While
        Return If(dt, New DataTable("usp_VM_AdvanceSelloutReport"))
    End Function

    ''' <summary>The reservations arriving from dArrFrom to dArrTo and made from dMadeFrom to dMadeTo (by iOperatorID, 0 all) of a type (cboResType: 0 all, 1 canceled, 2 guaranteed, 3 held, 4 walk-ins).</summary>
    Private Function ByOperator(ByVal iOperatorID As Integer, ByVal dArrFrom As Date, ByVal dArrTo As Date, ByVal dMadeFrom As Date, ByVal dMadeTo As Date, ByVal iResType As Integer) As String
        Dim sSQL As String = " WHERE CAST(R.ArrivalDate AS date) BETWEEN CAST(@ArrivalFrom AS date) AND CAST(@ArrivalTo AS date) AND CAST(R.DateMade AS date) BETWEEN CAST(@MadeFrom AS date) AND CAST(@MadeTo AS date)" &
            If(iOperatorID > 0, " AND R.MadeByID = @OperatorID", "")
        Select Case iResType
            Case 1 : sSQL &= " AND R.ResStatusID = 5"
            Case 2 : sSQL &= " AND R.ResStatusID = 3"
            Case 3 : sSQL &= " AND R.ResStatusID = 4"
            Case 4 : sSQL &= " AND R.ResStatusID <> 5 AND CAST(R.DateMade AS date) = CAST(R.ArrivalDate AS date)"
        End Select
        Return sSQL
    End Function

    ''' <summary>Who made reservation R and when, and the room revenue of its stay (its rate nights).</summary>
    Private Function MadeBy() As String
        Return "R.DateMade, R.MadeByID, (SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = R.MadeByID) AS MadeBy, " &
               "(SELECT ISNULL(SUM(" & NightRate("T") & "), 0) FROM ResRateTier T WHERE T.ResID = R.ResID) AS RoomRevenue"
    End Function

    ''' <summary>
    ''' The reservations an operator made (iOperatorID, 0 all) arriving and made in the ranges, of
    ''' the type chosen; iPackageOnly 1 keeps those with a package. With the first night's rate and
    ''' the stay's room revenue.
    ''' </summary>
    Public Function GetResByOperator(ByVal iOperatorID As Integer, ByVal dArrFrom As Date, ByVal dArrTo As Date, ByVal dMadeFrom As Date, ByVal dMadeTo As Date, ByVal iResType As Integer, ByVal iPackageOnly As Integer) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & MadeBy() & ", " & FirstNightRate() & " AS Rate, " &
            "(SELECT TOP 1 P.PackageCode FROM Package P WHERE P.PackageID = R.PackageID OR P.PackageID IN (SELECT RP.PackageID FROM ReservationPackage RP WHERE RP.ResID = R.ResID)) AS Package" &
            RES_FROM & ByOperator(iOperatorID, dArrFrom, dArrTo, dMadeFrom, dMadeTo, iResType)
        Return Query("usp_VM_GetResByOperator", Filtered(sSQL, If(iPackageOnly = 1, "Package IS NOT NULL", ""), "MadeBy, ArrivalDate, LastName"),
                     Param("@OperatorID", iOperatorID), Param("@ArrivalFrom", dArrFrom.Date), Param("@ArrivalTo", dArrTo.Date), Param("@MadeFrom", dMadeFrom), Param("@MadeTo", dMadeTo))
    End Function

    ''' <summary>
    ''' As GetResByOperator, the reservations whose rate was overridden: the first overridden
    ''' night (OverrideDate), its OverrideRate, the rate it replaced (RackRate) and the Nights overridden.
    ''' </summary>
    Public Function GetResByOperOver(ByVal iOperatorID As Integer, ByVal dArrFrom As Date, ByVal dArrTo As Date, ByVal dMadeFrom As Date, ByVal dMadeTo As Date, ByVal iResType As Integer) As DataTable
        Const sOver As String = " FROM ResRateTier T WHERE T.ResID = R.ResID AND ISNULL(T.OverrideRate, 0) <> 0"
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & MadeBy() & ", (SELECT TOP 1 T.TierDate" & sOver & " ORDER BY T.TierDate) AS OverrideDate, " &
            "(SELECT TOP 1 T.OverrideRate" & sOver & " ORDER BY T.TierDate) AS OverrideRate, (SELECT TOP 1 T.RoomRate" & sOver & " ORDER BY T.TierDate) AS RackRate, " &
            "(SELECT COUNT(*)" & sOver & ") AS OverrideNights" & RES_FROM & ByOperator(iOperatorID, dArrFrom, dArrTo, dMadeFrom, dMadeTo, iResType) & " AND EXISTS (SELECT 1" & sOver & ")"
        Return Query("usp_VM_GetResByOperOver", Filtered(sSQL, "", "MadeBy, ArrivalDate, LastName"),
                     Param("@OperatorID", iOperatorID), Param("@ArrivalFrom", dArrFrom.Date), Param("@ArrivalTo", dArrTo.Date), Param("@MadeFrom", dMadeFrom), Param("@MadeTo", dMadeTo))
    End Function

    ''' <summary>
    ''' The reservations arriving from dFrom to dTo (canceled ones aside) of a market segment,
    ''' referral and reason for stay (each -1 or 0 for all), with their names and the stay's revenue.
    ''' </summary>
    Public Function GetResByOperatorSAM(ByVal dFrom As Date, ByVal dTo As Date, ByVal iMarketID As Integer, ByVal iReferralID As Integer, ByVal iReasonID As Integer) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", " & MadeBy() & ", MS.MarketSegment, RC.ReferralCode, RS.ReasonCode AS ReasonForStay" & RES_FROM &
            " LEFT JOIN SalesMarketSegment MS ON MS.MarketSegID = R.MarketSegmentID LEFT JOIN SalesReferralCode RC ON RC.ReferralCodeID = R.ReferralMethodID " &
            "LEFT JOIN SalesReasonForStay RS ON RS.ReasonCodeID = R.ReasonForStayID WHERE R.ResStatusID <> 5 AND CAST(R.ArrivalDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date)" &
            If(iMarketID > 0, " AND R.MarketSegmentID = @Market", "") & If(iReferralID > 0, " AND R.ReferralMethodID = @Referral", "") & If(iReasonID > 0, " AND R.ReasonForStayID = @Reason", "")
        Return Query("usp_VM_GetResByOperatorSAM", Filtered(sSQL, "", "MarketSegment, ArrivalDate, LastName"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date),
                     Param("@Market", iMarketID), Param("@Referral", iReferralID), Param("@Reason", iReasonID))
    End Function

    ''' <summary>
    ''' The changes made to reservations (ResModLog) from dFrom to dTo by an operator (-1 or 0
    ''' all), of the field sField ("ALL" every one), whose old or new value or guest name holds
    ''' sValue ("ALL" any).
    ''' </summary>
    Public Function ReservationActivityReport(ByVal iOperatorID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal sField As String, ByVal sValue As String) As DataTable
        Dim sSQL As String = "SELECT L.ResModLogID, L.ModDate, L.FieldName, L.OldValue, L.NewValue, L.ModByID, (SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = L.ModByID) AS Operator, " &
            RES_COLUMNS & RES_FROM & " JOIN ResModLog L ON L.ResID = R.ResID WHERE CAST(L.ModDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date)"
        If iOperatorID > 0 Then sSQL &= " AND L.ModByID = @OperatorID"
        If Trim(sField & "").ToUpper <> "ALL" AndAlso Trim(sField & "") <> "" Then sSQL &= " AND L.FieldName = @Field"
        If Trim(sValue & "").ToUpper <> "ALL" AndAlso Trim(sValue & "") <> "" Then
            sSQL &= " AND (UPPER(ISNULL(L.NewValue, '')) LIKE @Value OR UPPER(ISNULL(L.OldValue, '')) LIKE @Value OR UPPER(" & GUEST_NAME & ") LIKE @Value)"
        End If
        Return Query("usp_VM_ReservationActivityReport", Filtered(sSQL, "", "ModDate, ResID"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date),
                     Param("@OperatorID", iOperatorID), Param("@Field", Trim(sField & "")), Param("@Value", "%" & Trim(sValue & "").ToUpper & "%"))
    End Function

    ''' <summary>
    ''' The postings on the rooms' guest folios from dFrom to dTo that the screen's condition on
    ''' Type (how it was posted, AutoPostType) and RoomNumber keeps, by room and date.
    ''' </summary>
    Public Function RoomHistoryPosting(ByVal dFrom As Date, ByVal dTo As Date, ByVal sFormula As String) As DataTable
        Dim sSQL As String = "SELECT C.CashTransLogID, C.PostedDate, AC.AcctCode, ISNULL(C.Description, AC.Description) AS Description, C.Reference, C.PostingAmount AS Amount, " &
            "AP.Description AS Type, F.FolioNumber, (SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = C.PostedByID) AS PostedBy, " & RES_COLUMNS & RES_FROM &
            " JOIN ReservationSubFolio F ON F.ResID = R.ResID JOIN CashieringTransLog C ON C.ResSubFolioID = F.ResSubFolioID LEFT JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
            "LEFT JOIN AutoPostType AP ON AP.AutoPostTypeID = ISNULL(C.AutoPostType, 0) WHERE C.Void = 0 AND CAST(C.PostedDate AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date)"
        Return Query("usp_VM_RoomHistoryPosting", Filtered(sSQL, sFormula, "RoomNumber, PostedDate, CashTransLogID"), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
    End Function

    ''' <summary>The main folios of the guaranteed and held reservations of sCondition, with how each guest wants the confirmation sent.</summary>
    Private Function ConfirmationFolios(ByVal sName As String, ByVal sCondition As String, ByVal ParamArray oParams() As SqlParameter) As DataTable
        Dim sSQL As String = "SELECT F.ResSubFolioID, F.FolioNumber, " & RES_COLUMNS & ", R.DateMade, ISNULL(R.ConPrefID, G.ConPrefID) AS ConPrefID, G.Email, " &
            "ISNULL(R.ResLanguage, 1) AS ResLanguage, R.Confletter" & RES_FROM & " JOIN ReservationSubFolio F ON F.ResID = R.ResID AND F.FolioNumber = 'A' " &
            "WHERE R.ResStatusID IN (3, 4) AND " & sCondition
        Return Query(sName, Filtered(sSQL, "", "ArrivalDate, LastName"), oParams)
    End Function

    ''' <summary>The confirmation letters to send: the guaranteed and held reservations arriving (bByArrival) or made from dFrom to dTo.</summary>
    Public Function BatchConfList(ByVal dFrom As Date, ByVal dTo As Date, ByVal bByArrival As Boolean) As DataTable
        Return ConfirmationFolios("usp_VM_BatchConfList", "CAST(R." & If(bByArrival, "ArrivalDate", "DateMade") & " AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date)",
                                  Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
    End Function

    ''' <summary>The guests of the reservations arriving, departing or made (sDateColumn) in the range who get the promotional letter, with its text.</summary>
    Private Function PromoLetters(ByVal sName As String, ByVal sDateColumn As String, ByVal dFrom As Date, ByVal dTo As Date, ByVal iPromoLetterID As Integer, ByVal bOptInOnly As Boolean, ByVal bSummary As Boolean) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", R.DateMade, ISNULL(R.ConPrefID, G.ConPrefID) AS ConPrefID, G.Email, ISNULL(G.Addr1, G.Address1) AS Addr1, G.Addr2, G.City, G.State, G.Zip, " &
            "G.Country, G.EMailOptIn, ISNULL(R.ResLanguage, 1) AS ResLanguage, L.FormTextID AS PromoLetterID, L.Description, L.Text" & RES_FROM &
            " JOIN FormText L ON L.FormTextID = @Letter WHERE R.ResStatusID <> 5 AND CAST(R." & sDateColumn & " AS date) BETWEEN CAST(@StartDate AS date) AND CAST(@EndDate AS date)" &
            If(bOptInOnly, " AND G.EMailOptIn = 1", "")
        Dim dt As DataTable = Query(sName, Filtered(sSQL, "", "LastName, FirstName, ArrivalDate"), Param("@Letter", iPromoLetterID), Param("@StartDate", dFrom.Date), Param("@EndDate", dTo.Date))
        If bSummary Then
            ' One letter a guest: the first of his reservations.
            Dim lstSeen As New List(Of Object)
            For Each r As DataRow In dt.Select()
                If lstSeen.Contains(r("GuestHistoryID")) Then r.Delete() Else lstSeen.Add(r("GuestHistoryID"))
            Next
            dt.AcceptChanges()
        End If
        Return dt
    End Function

    Public Function PromoLetters_Arrival(ByVal dFrom As Date, ByVal dTo As Date, ByVal iPromoLetterID As Integer, ByVal bOptInOnly As Boolean, ByVal bSummary As Boolean) As DataTable
        Return PromoLetters("usp_VM_PromoLetters_Arrival", "ArrivalDate", dFrom, dTo, iPromoLetterID, bOptInOnly, bSummary)
    End Function

    Public Function PromoLetters_Departure(ByVal dFrom As Date, ByVal dTo As Date, ByVal iPromoLetterID As Integer, ByVal bOptInOnly As Boolean, ByVal bSummary As Boolean) As DataTable
        Return PromoLetters("usp_VM_PromoLetters_Departure", "DepartureDate", dFrom, dTo, iPromoLetterID, bOptInOnly, bSummary)
    End Function

    Public Function PromoLetters_DateMade(ByVal dFrom As Date, ByVal dTo As Date, ByVal iPromoLetterID As Integer, ByVal bOptInOnly As Boolean, ByVal bSummary As Boolean) As DataTable
        Return PromoLetters("usp_VM_PromoLetters_DateMade", "DateMade", dFrom, dTo, iPromoLetterID, bOptInOnly, bSummary)
    End Function

    ''' <summary>
    ''' The printed rate sheet of the room type for iPersons persons, the thirteen nights from
    ''' dBegin: "RoomRate" (a row a night: its tier level, rack rate, Closed) and "Discounts" (a row
    ''' a night and active plan code: its rate, Status "N/A" without a rate or on a weekend night
    ''' the code is not offered, "Blocked" on a closed night). iOption changes nothing.
    ''' </summary>
    Public Function GetRoomRateFormatted(ByVal dBegin As Date, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer, ByVal iOption As Integer) As DataSet
        Dim ds As New DataSet("RoomRates")
        Dim dtRate As New DataTable("RoomRate")
        dtRate.Columns.Add("RateDate", GetType(Date))
        dtRate.Columns.Add("DayOfWeek", GetType(String))
        dtRate.Columns.Add("RoomType", GetType(String))
        dtRate.Columns.Add("TierLevel", GetType(Integer))
        dtRate.Columns.Add("RoomRate", GetType(Decimal))
        dtRate.Columns.Add("Closed", GetType(Boolean))
        Dim dtDisc As New DataTable("Discounts")
        dtDisc.Columns.Add("RateDate", GetType(Date))
        dtDisc.Columns.Add("DiscountCodeID", GetType(Integer))
        dtDisc.Columns.Add("DiscountCode", GetType(String))
        dtDisc.Columns.Add("Description", GetType(String))
        dtDisc.Columns.Add("Rate", GetType(Decimal))
        dtDisc.Columns.Add("Status", GetType(String))
        Dim sRoomType As String = QueryText("SELECT RoomType FROM RoomTypeConfig WHERE RoomTypeID = @RT", Param("@RT", iRoomTypeID))
        Dim dtCodes As DataTable = Query("DiscountCode", "SELECT DiscountCodeID, DiscountCode, Description, AllowWeekEnd FROM DiscountCode WHERE Active = 1 ORDER BY DiscountCode")
        For i As Integer = 0 To 12
            Dim d As Date = dBegin.Date.AddDays(i)
            Dim dtTier As DataTable = Query("RoomRate", "SELECT TOP 1 TierLevel, Closed FROM RoomRate WHERE RoomTypeID = @RT AND CAST(RateDate AS date) = CAST(@D AS date) ORDER BY TierLevel",
                                            Param("@RT", iRoomTypeID), Param("@D", d))
            Dim decRack As Decimal = CRSSetup.RackRate(d, iRoomTypeID, iPersons)
            Dim bClosed As Boolean = dtTier.Rows.Count > 0 AndAlso CBool(dtTier.Rows(0)("Closed"))
            dtRate.Rows.Add(d, d.ToString("ddd", Globalization.CultureInfo.InvariantCulture), sRoomType, If(dtTier.Rows.Count > 0, dtTier.Rows(0)("TierLevel"), DBNull.Value), decRack, bClosed)
            For Each rCode As DataRow In dtCodes.Rows
                Dim sStatus As String = ""
                Dim decRate As Decimal = 0D
                If decRack <= 0 OrElse (Utility.IsWeekEnd(d) AndAlso Not CBool(rCode("AllowWeekEnd"))) Then
                    sStatus = "N/A"
                ElseIf bClosed Then
                    sStatus = "Blocked"
                Else
                    decRate = CRSSetup.NightRate(d, iRoomTypeID, iPersons, CInt(rCode("DiscountCodeID")))
                End If
                dtDisc.Rows.Add(d, rCode("DiscountCodeID"), rCode("DiscountCode"), If(IsDBNull(rCode("Description")), rCode("DiscountCode"), rCode("Description")), decRate, sStatus)
            Next
        Next
        ds.Tables.Add(dtRate)
        ds.Tables.Add(dtDisc)
        Return ds
    End Function
#End Region

#Region "Registration cards and confirmation letters"
    ''' <summary>The registration cards to print: the main folios of the guaranteed and held reservations arriving on dStart, individuals and/or group members (of one group when iGroupID is given).</summary>
    Public Function RegCardList(ByVal dStart As Date, ByVal bIncludeGroups As Boolean, ByVal bIncludeIndividuals As Boolean, ByVal iGroupID As Integer) As DataTable
        Return Query("usp_VM_RegCardList", BatchFolios("R.ResStatusID IN (3, 4) AND R.NoShow = 0 AND CAST(R.ArrivalDate AS date) = CAST(@StartDate AS date)", bIncludeGroups, bIncludeIndividuals, iGroupID),
                     Param("@StartDate", dStart.Date), Param("@GroupID", iGroupID))
    End Function

    ''' <summary>The form text sForm of the language @Lang (else the first language's), column sColumn.</summary>
    Private Function FormTextColumn(ByVal sForm As String, ByVal sColumn As String) As String
        Return "(SELECT TOP 1 FT." & sColumn & " FROM FormText FT WHERE FT.Form = '" & sForm & "' AND FT.LanguageID IN (@Lang, 1) ORDER BY CASE WHEN FT.LanguageID = @Lang THEN 0 ELSE 1 END)"
    End Function

    ''' <summary>The registration card's header: the folio's header with the card's form text in the language (Text, IncludeDriverLic).</summary>
    Public Function RegCardHeader(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Return ReservationHeader("usp_VM_RegCardHeader", iResSubFolioID, ", " & FormTextColumn("Registration Card", "IncludeDriverLic") & " AS IncludeDriverLic, " &
                                 FormTextColumn("Registration Card", "Text") & " AS Text", "", Param("@Lang", If(iLanguageID > 0, iLanguageID, 1)))
    End Function

    ''' <summary>
    ''' The nights of the sub-folio's reservation (its rate nights within the stay): RateDate, the
    ''' day's name, room type, tier, RoomRate (the tier's rate), DiscountCode and Rate (the night's rate).
    ''' </summary>
    Public Function RegCardRates(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Dim dt As DataTable = Query("usp_VM_RegCardRates", "SELECT T.TierDate AS RateDate, RT.RoomType, T.TierLevel, T.RoomRate, D.DiscountCode, " & NightRate("T") & " AS Rate, " &
            "R.Adults AS Adults, ISNULL(R.Kids, 0) AS Kids FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID JOIN ResRateTier T ON T.ResID = R.ResID " &
            "LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = R.RoomTypeID LEFT JOIN DiscountCode D ON D.DiscountCodeID = T.DiscountCodeID WHERE F.ResSubFolioID = @ResSubFolioID " &
            "AND CAST(T.TierDate AS date) >= CAST(R.ArrivalDate AS date) AND CAST(T.TierDate AS date) < CAST(R.DepartureDate AS date) ORDER BY T.TierDate", Param("@ResSubFolioID", iResSubFolioID))
        dt.Columns.Add("DayOfWeek", GetType(String))
        Dim oCulture As Globalization.CultureInfo = If(iLanguageID = CInt(Enumerations.Language.French), New Globalization.CultureInfo("fr-CA"), Globalization.CultureInfo.InvariantCulture)
        For Each r As DataRow In dt.Rows
            r("DayOfWeek") = CDate(r("RateDate")).ToString("ddd", oCulture)
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The nights' rates of the sub-folio's reservation within its stay (ResRateTier T of reservation R).</summary>
    Private Const FOLIO_NIGHTS As String = " FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID JOIN ResRateTier T ON T.ResID = R.ResID WHERE F.ResSubFolioID = @ResSubFolioID " &
        "AND CAST(T.TierDate AS date) >= CAST(R.ArrivalDate AS date) AND CAST(T.TierDate AS date) < CAST(R.DepartureDate AS date)"

    ''' <summary>The average rate of the nights of the sub-folio's reservation; 0 without rate nights.</summary>
    Public Function RegCardAvgRate(ByVal iResSubFolioID As Integer) As Decimal
        Return Math.Round(QueryDecimal("SELECT AVG(" & NightRate("T") & ")" & FOLIO_NIGHTS, Param("@ResSubFolioID", iResSubFolioID)), 2)
    End Function

    ''' <summary>The average rate of the nights with the reservation's packages (their details' amounts, charged each night) added.</summary>
    Public Function RegCardAvgRate_IncludingPkg(ByVal iResSubFolioID As Integer) As Decimal
        Return Math.Round(QueryDecimal("SELECT AVG(" & NightRate("T") & " + (SELECT ISNULL(SUM(PD.Amount), 0) FROM PackageDetail PD WHERE PD.PackageID = R.PackageID " &
                                       "OR PD.PackageID IN (SELECT RP.PackageID FROM ReservationPackage RP WHERE RP.ResID = R.ResID)))" & FOLIO_NIGHTS, Param("@ResSubFolioID", iResSubFolioID)), 2)
    End Function

    ''' <summary>What was paid on the folio up to check-in: its payments posted on or before the arrival date, as a positive amount.</summary>
    Public Function RegCard_AmtPaidOnCI(ByVal iResSubFolioID As Integer) As Decimal
        Return -QueryDecimal("SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID " &
                             "JOIN Reservation R ON R.ResID = F.ResID WHERE C.ResSubFolioID = @ResSubFolioID AND C.Void = 0 AND AC.AcctTypeID = 2 AND CAST(C.PostedDate AS date) <= CAST(R.ArrivalDate AS date)",
                             Param("@ResSubFolioID", iResSubFolioID))
    End Function

    ''' <summary>The name of the operator who checked the reservation in (the last check-in in its log); "" when none is recorded.</summary>
    Public Function RegCard_CheckInBy(ByVal iResSubFolioID As Integer) As String
        Return OperatorOf("FROM ResModLog L JOIN ReservationSubFolio F ON F.ResID = L.ResID JOIN SecEmployee E ON E.EmployeeID = L.ModByID WHERE F.ResSubFolioID = @ID " &
                          "AND (L.NewValue = 'IN' OR REPLACE(UPPER(L.FieldName), ' ', '') IN ('CHECKIN', 'CHECKEDIN')) ORDER BY L.ModDate DESC, L.ResModLogID DESC", iResSubFolioID)
    End Function

    ''' <summary>Adds the letter's text (Text, LetterID): the confirmation letter the reservation's status and deposit call for (GetConfLetterID), else the form sForm, in the language.</summary>
    Private Function WithLetterText(ByVal dt As DataTable, ByVal iLanguageID As Integer, Optional ByVal sForm As String = "") As DataTable
        dt.Columns.Add("LetterID", GetType(Integer))
        dt.Columns.Add("Text", GetType(String))
        Dim iLang As Integer = If(iLanguageID > 0, iLanguageID, 1)
        For Each r As DataRow In dt.Rows
            Dim dtText As DataTable
            If sForm = "" Then
                Dim iLetter As Integer = GetConfLetterID(CInt(r("ResStatusID")), iLang, CDec(r("AdvDeposit")), CInt(r("ResID")))
                If iLetter = 0 Then iLetter = GetConfLetterID(CInt(r("ResStatusID")), 1, CDec(r("AdvDeposit")), CInt(r("ResID")))
                dtText = Db.ExecSQLReturnDT("SELECT FormTextID, Text FROM FormText WHERE FormTextID = @ID", {Param("@ID", iLetter)}, "FormText")
            Else
                dtText = FormTextLetter(sForm, iLang)
                If dtText.Rows.Count = 0 Then dtText = FormTextLetter(sForm, 1)
            End If
            If dtText.Rows.Count > 0 Then
                r("LetterID") = dtText.Rows(0)("FormTextID")
                r("Text") = dtText.Rows(0)("Text")
            End If
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The confirmation letter's header: the folio's header with the letter's text in the language.</summary>
    Public Function RegConfirmHeader(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Return WithLetterText(ReservationHeader("usp_VM_RegConfirmHeader", iResSubFolioID, "", ""), iLanguageID)
    End Function

    ''' <summary>The travel agent's confirmation letter's header: the folio's header with the reservation's travel agent (TA…) and commission.</summary>
    Public Function RegConfirmHeaderTA(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Return WithLetterText(ReservationHeader("usp_VM_RegConfirmHeaderTA", iResSubFolioID,
            ", TA.AgencyName, TA.IATA, TA.Addr1 AS TAAddr1, TA.Addr2 AS TAAddr2, TA.City AS TACity, TA.State AS TAState, TA.Zip AS TAZip, " & CountryName("TA.CountryID", "NULL") & " AS TACountry, " &
            "RTRIM(ISNULL(TA.ContactFName, '') + ' ' + ISNULL(TA.ContactLName, '')) AS TAContact, ISNULL(TA.AreaCode, '') + ISNULL(TA.Telephone, '') AS TAPhone, " &
            "ISNULL(R.TACommission, TA.Commission) AS TACommission", " LEFT JOIN TravelAgent TA ON TA.TravelAgentID = R.TravelAgentID"), iLanguageID)
    End Function

    ''' <summary>The advance deposit letter's header: the folio's header (AdvDeposit) with the deposit letter's text (FormText ADV).</summary>
    Public Function RegConfirmDeposit(ByVal iResSubFolioID As Integer) As DataTable
        Return WithLetterText(ReservationHeader("usp_VM_RegConfirmDeposit", iResSubFolioID, "", ""), 1, "ADV")
    End Function
    ''' <summary>
    ''' The credit card authorisation of a folio (reservation sub-folio, group sub-folio or house
    ''' account): the one of the posting iCashTransLogID when given, else the latest taken on the
    ''' folio's postings; 0 when there is none. iTicketID (a point-of-sale ticket) does not narrow it.
    ''' </summary>
    Public Function GetLatestCCAuthID(ByVal iFolioID As Integer, ByVal eFolioType As SubFolioTypePreference, ByVal iCashTransLogID As Integer, ByVal iTicketID As Integer) As Integer
        Dim dt As DataTable
        If iCashTransLogID > 0 Then
            dt = Db.ExecSQLReturnDT("SELECT MAX(CCAuthID) FROM CCAuth WHERE CashTransLogID = @CTL", {Param("@CTL", iCashTransLogID)}, "CCAuth")
        Else
            Dim sColumn As String
            Select Case eFolioType
                Case SubFolioTypePreference.GroupSubFolio
                    sColumn = "GroupSubFolioID"
                Case SubFolioTypePreference.HouseAccount
                    sColumn = "HouseAcctID"
                Case Else
                    sColumn = "ResSubFolioID"
            End Select
            dt = Db.ExecSQLReturnDT("SELECT MAX(a.CCAuthID) FROM CCAuth a INNER JOIN CashieringTransLog t ON t.CashTransLogID = a.CashTransLogID WHERE t." & sColumn & " = @Folio",
                                    {Param("@Folio", iFolioID)}, "CCAuth")
        End If
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region

#Region "City ledger and checks"
    ''' <summary>
    ''' The city ledger account (CityLedger) with the names of its countries (GuestCountry, and
    ''' GuestBillCountry of its billing address), EMail and FormText (empty; the caller sets the
    ''' heading).
    ''' </summary>
    Public Function CityLedgerAcctInfo(ByVal iCLID As Integer) As DataTable
        Return Query("usp_VM_CityLedgerAcctInfo", "SELECT CL.*, " & CountryName("CL.CountryID", "''") & " AS GuestCountry, " &
                     CountryName("ISNULL(CL.BillCountryID, CL.CountryID)", "''") & " AS GuestBillCountry, CL.Email AS EMail, CAST('' AS nvarchar(4000)) AS FormText " &
                     "FROM CityLedger CL WHERE CL.CLID = @CLID", Param("@CLID", iCLID))
    End Function

    ''' <summary>The account's invoices in the period (the program's usp_VM_AcctListing).</summary>
    Public Function CityLedgerInvoiceListing(ByVal iCLID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal bDetails As Boolean) As DataTable
        Return SQLServer.ExecSPReturnDT("usp_VM_AcctListing", {Param("@CLID", iCLID), Param("@StartDate", dFrom), Param("@EndDate", dTo), Param("@Details", bDetails)}, "usp_VM_AcctListing")
    End Function

    ''' <summary>
    ''' One row: the account's Balance at dTo (its own postings up to then, not the folio postings
    ''' billed to it), aged against dTo by the invoice date (iAgingBase 0) or the posting date:
    ''' CurrentTo30, ThirtyToSixty, SixtyToNinety, NinetyPlus, and its UnappliedCredits (payments not
    ''' distributed to invoices; a payment and its distributions are stored negative).
    ''' </summary>
    Public Function CityLedgerInvoiceSummary(ByVal iCLID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iAgingBase As Integer) As DataTable
        Dim sAge As String = "SELECT T.PostingAmount AS Amt, DATEDIFF(day, CASE WHEN @Base = 0 THEN ISNULL(I.InvoiceDate, T.PostedDate) ELSE T.PostedDate END, @EndDate) AS Age " &
            "FROM CashieringTransLog T LEFT JOIN CLInvoiceDetail D ON D.CashTransLogID = T.CashTransLogID LEFT JOIN CLInvoice I ON I.CLInvoiceID = D.CLInvoiceID " &
            "WHERE T.CLID = @CLID AND T.Void = 0 AND T.ResSubFolioID IS NULL AND T.GroupSubFolioID IS NULL AND CAST(T.PostedDate AS date) <= CAST(@EndDate AS date)"
        Return Query("usp_VM_CityLedgerInvoiceSummary", "SELECT @CLID AS CLID, ISNULL(SUM(A.Amt), 0) AS Balance, ISNULL(SUM(CASE WHEN A.Age <= 30 THEN A.Amt ELSE 0 END), 0) AS CurrentTo30, " &
            "ISNULL(SUM(CASE WHEN A.Age > 30 AND A.Age <= 60 THEN A.Amt ELSE 0 END), 0) AS ThirtyToSixty, ISNULL(SUM(CASE WHEN A.Age > 60 AND A.Age <= 90 THEN A.Amt ELSE 0 END), 0) AS SixtyToNinety, " &
            "ISNULL(SUM(CASE WHEN A.Age > 90 THEN A.Amt ELSE 0 END), 0) AS NinetyPlus, " &
            "(SELECT ISNULL(-SUM(P.PaymentAmount), 0) FROM CLPayment P WHERE P.CLID = @CLID AND P.Void = 0 AND CAST(P.PaymentDate AS date) <= CAST(@EndDate AS date)) - " &
            "(SELECT ISNULL(-SUM(PD.Amount), 0) FROM CLPayDis PD JOIN CLPayment P ON P.CLPaymentID = PD.CLPaymentID WHERE P.CLID = @CLID AND P.Void = 0 " &
            "AND CAST(P.PaymentDate AS date) <= CAST(@EndDate AS date)) AS UnappliedCredits FROM (" & sAge & ") AS A",
            Param("@CLID", iCLID), Param("@EndDate", dTo.Date), Param("@Base", iAgingBase))
    End Function

    ''' <summary>
    ''' The invoice lines that the caller's WHERE clause (on CLInvoiceID, CLID) selects: the
    ''' invoice, its account, each line's posting, the guest and room it was posted from.
    ''' </summary>
    Public Function CLInvoicePrint(ByVal sWhere As String) As DataTable
        Dim sSQL As String = "SELECT I.CLInvoiceID, I.CLID, I.InvoiceNumber, I.InvoiceDate, CL.CLAcct, CL.Company, D.CLInvoiceDetailID, D.CashTransLogID, D.PostingDate, " &
            "ISNULL(D.Description, AC.Description) AS Description, AC.AcctCode, D.InvoiceAmt, F.ResID, F.FolioNumber, Rm.RoomNumber, " & GUEST_NAME & " AS GuestName, " &
            "R.ArrivalDate, R.DepartureDate FROM CLInvoice I JOIN CLInvoiceDetail D ON D.CLInvoiceID = I.CLInvoiceID LEFT JOIN CityLedger CL ON CL.CLID = I.CLID " &
            "LEFT JOIN AccountingCode AC ON AC.AcctCodeID = D.AcctCodeID LEFT JOIN CashieringTransLog C ON C.CashTransLogID = D.CashTransLogID " &
            "LEFT JOIN CashieringTransLog X ON X.CashTransLogID = C.BillFromTransLogID " &
            "LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = ISNULL(C.ResSubFolioID, X.ResSubFolioID) LEFT JOIN Reservation R ON R.ResID = F.ResID " &
            "LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(F.GuestHistoryID, R.GuestHistoryID) LEFT JOIN Room Rm ON Rm.RoomID = ISNULL(F.RoomID, R.RoomID)"
        Return Query("vw_VM_CLInvoicePrint", Filtered(sSQL, sWhere, "PostingDate, CLInvoiceDetailID"))
    End Function

    ''' <summary>The payments distributed to the invoice (CLPayDis of payments that are not void, stored negative).</summary>
    Public Function CLTotalPaymentDist(ByVal iInvoiceID As Integer) As Decimal
        Return QueryDecimal("SELECT ISNULL(-SUM(PD.Amount), 0) FROM CLPayDis PD JOIN CLPayment P ON P.CLPaymentID = PD.CLPaymentID WHERE PD.CLInvoiceID = @CLInvoiceID AND P.Void = 0",
                            Param("@CLInvoiceID", iInvoiceID))
    End Function
    Private Function FormTextValue(ByVal sForm As String, ByVal iLanguageID As Integer) As String
        Dim dt As DataTable = FormTextLetter(sForm, iLanguageID)
        If dt.Rows.Count = 0 Then dt = FormTextLetter(sForm, 1)
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)("Text"))
    End Function

    ''' <summary>The text printed on city ledger invoices in the language (FormText CLInvoice, as frmAdmCLInvText writes it).</summary>
    Public Function CLInvoiceText(ByVal iLanguageID As Integer) As String
        Return FormTextValue("CLInvoice", iLanguageID)
    End Function

    ''' <summary>The text printed on city ledger statements in the language (FormText CLStatement, as frmAdmCLStmtText writes it).</summary>
    Public Function CLStatementText(ByVal iLanguageID As Integer) As String
        Return FormTextValue("CLStatement", iLanguageID)
    End Function

    ''' <summary>The text printed on travel agent commission statements (FormText CLTAStatement, as frmAdmTAStmtText writes it).</summary>
    Public Function CLTAStatementText() As String
        Return FormTextValue("CLTAStatement", 1)
    End Function

    ''' <summary>The text printed on owner statements (FormText OWNERSTATEMENT).</summary>
    Public Function CLOwnerStatementText() As String
        Return FormTextValue("OWNERSTATEMENT", 1)
    End Function

    ''' <summary>The next free commission check number: one above the highest used (CheckLog), 1 when none.</summary>
    Public Function GetNextCheckNumber() As Integer
        Return NextCheckNumber("TA")
    End Function

    Public Function GetNextCheckNumberOwner() As Integer
        Return NextCheckNumber("OWNER")
    End Function

    Public Function CheckNumberUsed(ByVal iCheckNumber As Integer) As Boolean
        Return CheckUsed("TA", iCheckNumber)
    End Function

    Public Function CheckNumberUsedOwner(ByVal iCheckNumber As Integer) As Boolean
        Return CheckUsed("OWNER", iCheckNumber)
    End Function

    Private Function NextCheckNumber(ByVal sPayee As String) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT MAX(CheckNumber) FROM CheckLog WHERE PayeeType = @Payee", {Param("@Payee", sPayee)}, "CheckLog")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 1
        Return CInt(dt.Rows(0)(0)) + 1
    End Function

    Private Function CheckUsed(ByVal sPayee As String, ByVal iCheckNumber As Integer) As Boolean
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT COUNT(*) FROM CheckLog WHERE PayeeType = @Payee AND CheckNumber = @Num", {Param("@Payee", sPayee), Param("@Num", iCheckNumber)}, "CheckLog")
        Return CInt(dt.Rows(0)(0)) > 0
    End Function

    ''' <summary>
    ''' Gives the check number to the travel agent's commission details, recording it in CheckLog
    ''' (one row a detail, with the clerk and time), so that the check prints and the number counts
    ''' as used; each detail is paid (TACurrentDetail.CheckNumber, CheckDate).
    ''' </summary>
    Public Sub AssignCheckNumToTA(ByVal iCheckNumber As Integer, ByVal iClerkID As Integer, ByVal dUpdateTime As Date, ByVal aTADetailIDs() As Integer)
        For Each iDetailID As Integer In aTADetailIDs
            Db.ExecSQL("DELETE FROM CheckLog WHERE PayeeType = 'TA' AND DetailID = @Detail", {Param("@Detail", iDetailID)})
            Db.ExecSQL("INSERT INTO CheckLog (PayeeType, DetailID, CheckNumber, ClerkID, UpdateTime) VALUES ('TA', @Detail, @Num, @Clerk, @Time)",
                       {Param("@Detail", iDetailID), Param("@Num", iCheckNumber), Param("@Clerk", iClerkID), Param("@Time", dUpdateTime)})
            ' The commission is paid with the check (a void check opens it again).
            Db.ExecSQL("UPDATE TACurrentDetail SET CheckNumber = @Num, CheckDate = @Time, ModifiedByID = @Clerk, ModifiedDate = @Time WHERE TACurrentDetailID = @Detail",
                       {Param("@Detail", iDetailID), Param("@Num", CStr(iCheckNumber)), Param("@Clerk", iClerkID), Param("@Time", dUpdateTime)})
        Next
    End Sub

    ''' <summary>The check number given to a travel agent commission detail; -1 when it has none.</summary>
    Public Function GetCheckNumber(ByVal iTACurrentDetailID As Integer) As Integer
        Return CheckNumberOf("TA", iTACurrentDetailID)
    End Function

    ''' <summary>The check number given to an owner detail; -1 when it has none.</summary>
    Public Function GetCheckNumberOwner(ByVal iDetailID As Integer) As Integer
        Return CheckNumberOf("OWNER", iDetailID)
    End Function

    Private Function CheckNumberOf(ByVal sPayee As String, ByVal iDetailID As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT TOP 1 CheckNumber FROM CheckLog WHERE PayeeType = @Payee AND DetailID = @Detail ORDER BY CheckLogID DESC",
                                                 {Param("@Payee", sPayee), Param("@Detail", iDetailID)}, "CheckLog")
        If dt.Rows.Count = 0 Then Return -1
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region

#Region "Night audit reports"
    ''' <summary>The first day of dDate's month and year.</summary>
    Private Function MonthStart(ByVal dDate As Date) As Date
        Return New Date(dDate.Year, dDate.Month, 1)
    End Function

    Private Function YearStart(ByVal dDate As Date) As Date
        Return New Date(dDate.Year, 1, 1)
    End Function

    ''' <summary>The nights reservation R stayed from @A to @B (both included).</summary>
    Private Const STAY_OVERLAP As String =
        "DATEDIFF(day, CASE WHEN CAST(R.ArrivalDate AS date) > CAST(@A AS date) THEN CAST(R.ArrivalDate AS date) ELSE CAST(@A AS date) END, " &
        "CASE WHEN CAST(R.DepartureDate AS date) < CAST(@B1 AS date) THEN CAST(R.DepartureDate AS date) ELSE CAST(@B1 AS date) END)"

    ''' <summary>Reservation R stayed (checked in or out, not a no-show) a night from @A to @B.</summary>
    Private Const STAYED As String = "R.ResStatusID IN (1, 2) AND R.NoShow = 0 AND CAST(R.ArrivalDate AS date) < CAST(@B1 AS date) AND CAST(R.DepartureDate AS date) > CAST(@A AS date)"

    ''' <summary>The postings C of the room charge codes (the room types' room revenue codes) that are not void.</summary>
    Private Const ROOM_CHARGE As String = "C.Void = 0 AND C.AcctCodeID IN (SELECT AcctCodeID FROM RoomTypeConfig)"

    ''' <summary>
    ''' The figures of the nights from dFrom to dTo as the reservations and postings give them:
    ''' TotalRooms (room nights), OOORooms (out of service or blocked), RoomsOcc (nights stayed),
    ''' CompRooms (nights at rate 0), Adults, Kids, RoomRevenue (the room charges posted),
    ''' Arrivals, Departures, NoShows.
    ''' </summary>
    Private Function BookedStats(ByVal dFrom As Date, ByVal dTo As Date) As Dictionary(Of String, Decimal)
        Dim p() As SqlParameter = {Param("@A", dFrom.Date), Param("@B", dTo.Date), Param("@B1", dTo.Date.AddDays(1))}
        Dim s As New Dictionary(Of String, Decimal)
        Dim iDays As Integer = CInt((dTo.Date - dFrom.Date).TotalDays) + 1
        s("TotalRooms") = QueryDecimal("SELECT COUNT(*) FROM Room") * iDays
        s("OOORooms") = QueryDecimal("SELECT (SELECT COUNT(*) FROM Room WHERE OutOfService = 1) * @Days + (SELECT COUNT(*) FROM MaintRoomBlock B JOIN Room Rm ON Rm.RoomID = B.RoomID " &
                                     "WHERE Rm.OutOfService = 0 AND CAST(B.BlockDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date))", p.Concat({Param("@Days", iDays)}).ToArray())
        Dim r As DataRow = Query("Stats", "SELECT ISNULL(SUM(" & STAY_OVERLAP & "), 0) AS RoomsOcc, ISNULL(SUM(" & STAY_OVERLAP & " * R.Adults), 0) AS Adults, " &
                                 "ISNULL(SUM(" & STAY_OVERLAP & " * ISNULL(R.Kids, 0)), 0) AS Kids FROM Reservation R WHERE " & STAYED, p).Rows(0)
        s("RoomsOcc") = CDec(r("RoomsOcc"))
        s("Adults") = CDec(r("Adults"))
        s("Kids") = CDec(r("Kids"))
        s("CompRooms") = QueryDecimal("SELECT COUNT(*) FROM ResRateTier T JOIN Reservation R ON R.ResID = T.ResID WHERE " & STAYED & " AND CAST(T.TierDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date) " &
                                      "AND CAST(T.TierDate AS date) >= CAST(R.ArrivalDate AS date) AND CAST(T.TierDate AS date) < CAST(R.DepartureDate AS date) AND " & NightRate("T") & " = 0", p)
        s("RoomRevenue") = QueryDecimal("SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C WHERE " & ROOM_CHARGE & " AND CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)", p)
        Const sIn As String = " AND CAST(R.{0} AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)"
        s("Arrivals") = QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE R.ResStatusID IN (1, 2) AND R.NoShow = 0" & String.Format(sIn, "ArrivalDate"), p)
        s("Departures") = QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE R.ResStatusID = 2" & String.Format(sIn, "DepartureDate"), p)
        s("NoShows") = QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE R.NoShow = 1" & String.Format(sIn, "ArrivalDate"), p)
        Return s
    End Function

    ''' <summary>The columns of NightAuditStatistics (the night audit's figures of a closed day) of the figures of BookedStats.</summary>
    Private ReadOnly AUDIT_STATISTICS As New Dictionary(Of String, String) From {{"TotalRooms", "TotalRooms"}, {"OOORooms", "OutOfOrderRooms"}, {"RoomsOcc", "OccupiedRooms"},
        {"CompRooms", "CompRooms"}, {"Adults", "Adults"}, {"Kids", "Kids"}, {"RoomRevenue", "RoomRevenue"}, {"Arrivals", "Arrivals"}, {"Departures", "Departures"}, {"NoShows", "NoShows"}}

    ''' <summary>
    ''' The statistics of the nights from dFrom to dTo: of each day the night audit closed, its
    ''' figures (NightAuditStatistics), of the others what the reservations and postings give
    ''' (BookedStats); RoomsAvail, OccPercent, ADR, RevPar from them, and the Cancels (logged
    ''' cancellations) and WalkIns of the dates.
    ''' </summary>
    Private Function RangeStats(ByVal dFrom As Date, ByVal dTo As Date) As Dictionary(Of String, Decimal)
        Dim p() As SqlParameter = {Param("@A", dFrom.Date), Param("@B", dTo.Date)}
        Dim s As New Dictionary(Of String, Decimal)
        For Each k As String In AUDIT_STATISTICS.Keys
            s(k) = 0D
        Next
        Dim lstClosed As New List(Of Date)
        For Each r As DataRow In Query("NightAuditStatistics", "SELECT * FROM NightAuditStatistics WHERE CAST(AuditDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)", p).Rows
            If lstClosed.Contains(CDate(r("AuditDate")).Date) Then Continue For
            lstClosed.Add(CDate(r("AuditDate")).Date)
            For Each kv As KeyValuePair(Of String, String) In AUDIT_STATISTICS
                s(kv.Key) += CDec(r(kv.Value))
            Next
        Next
        ' The days the audit has not closed, a run of them at a time.
        Dim d As Date = dFrom.Date
        While d <= dTo.Date
            If lstClosed.Contains(d) Then
                d = d.AddDays(1)
                Continue While
            End If
            Dim dEnd As Date = d
            While dEnd < dTo.Date AndAlso Not lstClosed.Contains(dEnd.AddDays(1))
                dEnd = dEnd.AddDays(1)
            End While
            For Each kv As KeyValuePair(Of String, Decimal) In BookedStats(d, dEnd)
                s(kv.Key) += kv.Value
            Next
            d = dEnd.AddDays(1)
        End While
        s("RoomsAvail") = s("TotalRooms") - s("OOORooms")
        s("OccPercent") = If(s("RoomsAvail") <= 0, 0D, Math.Round(100D * s("RoomsOcc") / s("RoomsAvail"), 2))
        s("ADR") = If(s("RoomsOcc") - s("CompRooms") <= 0, 0D, Math.Round(s("RoomRevenue") / (s("RoomsOcc") - s("CompRooms")), 2))
        s("RevPar") = If(s("RoomsAvail") <= 0, 0D, Math.Round(s("RoomRevenue") / s("RoomsAvail"), 2))
        s("Cancels") = QueryDecimal("SELECT COUNT(DISTINCT L.ResID) FROM ResModLog L WHERE (L.NewValue = 'CXL' OR UPPER(L.FieldName) LIKE 'CANCEL%') AND CAST(L.ModDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)", p)
        s("WalkIns") = QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE R.ResStatusID IN (1, 2) AND CAST(R.DateMade AS date) = CAST(R.ArrivalDate AS date) AND " &
                                    "CAST(R.ArrivalDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)", p)
        Return s
    End Function

    ''' <summary>
    ''' One row: the statistics (RangeStats) of the day (Daily…), month to date (MTD…) and year
    ''' to date (YTD…), each also a year before (…LY), with ADR the day's; VarFormat is the
    ''' variance format the report shows them in.
    ''' </summary>
    Public Function DailyReportStatRecap(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Dim dt As New DataTable("usp_VM_DailyReportStatRecap")
        dt.Columns.Add("ReportDate", GetType(Date))
        dt.Columns.Add("VarFormat", GetType(Integer))
        Dim lstValues As New List(Of Object) From {dDate.Date, iVarFmt}
        Dim dLY As Date = dDate.Date.AddYears(-1)
        For Each oPeriod In {New With {.Name = "Daily", .From = dDate.Date, .To = dDate.Date}, New With {.Name = "MTD", .From = MonthStart(dDate), .To = dDate.Date},
                             New With {.Name = "YTD", .From = YearStart(dDate), .To = dDate.Date}, New With {.Name = "DailyLY", .From = dLY, .To = dLY},
                             New With {.Name = "MTDLY", .From = MonthStart(dLY), .To = dLY}, New With {.Name = "YTDLY", .From = YearStart(dLY), .To = dLY}}
            For Each kv As KeyValuePair(Of String, Decimal) In RangeStats(oPeriod.From, oPeriod.To)
                Dim sName As String = If(oPeriod.Name.EndsWith("LY"), oPeriod.Name.Substring(0, oPeriod.Name.Length - 2) & kv.Key & "LY", oPeriod.Name & kv.Key)
                dt.Columns.Add(sName, GetType(Decimal))
                lstValues.Add(kv.Value)
            Next
        Next
        dt.Columns.Add("ADR", GetType(Decimal))
        lstValues.Add(lstValues(dt.Columns.IndexOf("DailyADR")))
        dt.Rows.Add(lstValues.ToArray())
        Return dt
    End Function

    ''' <summary>The day, month to date and year to date of dDate (and a year before) as parameters @D, @M, @Y, @DLY, @MLY, @YLY.</summary>
    Private Function PeriodParams(ByVal dDate As Date) As SqlParameter()
        Dim dLY As Date = dDate.Date.AddYears(-1)
        Return {Param("@D", dDate.Date), Param("@M", MonthStart(dDate)), Param("@Y", YearStart(dDate)), Param("@DLY", dLY), Param("@MLY", MonthStart(dLY)), Param("@YLY", YearStart(dLY))}
    End Function

    ''' <summary>The sums of sAmount over the day (…Today), month (…MTD) and year to date (…YTD) of the date column sDate, and a year before (…LY), as columns sPrefix….</summary>
    Private Function PeriodSums(ByVal sAmount As String, ByVal sDate As String, ByVal sPrefix As String) As String
        Dim s As String = ""
        For Each a In {New With {.Col = "Today", .From = "@D", .To = "@D"}, New With {.Col = "MTD", .From = "@M", .To = "@D"}, New With {.Col = "YTD", .From = "@Y", .To = "@D"},
                       New With {.Col = "TodayLY", .From = "@DLY", .To = "@DLY"}, New With {.Col = "MTDLY", .From = "@MLY", .To = "@DLY"}, New With {.Col = "YTDLY", .From = "@YLY", .To = "@DLY"}}
            s &= If(s = "", "", ", ") & "ISNULL(SUM(CASE WHEN CAST(" & sDate & " AS date) BETWEEN CAST(" & a.From & " AS date) AND CAST(" & a.To & " AS date) THEN " & sAmount &
                 " ELSE 0 END), 0) AS " & sPrefix & a.Col
        Next
        Return s
    End Function

    ''' <summary>
    ''' The postings C (not void) of the year to date of @D and of a year before; a folio's posting
    ''' billed to a city ledger account counts on the folio, not again as the account's charge of it
    ''' (on no folio, BillFromTransLogID the folio's posting), which is the city ledger's.
    ''' </summary>
    Private Const YEAR_POSTINGS As String = " C.Void = 0 AND NOT (C.CLID IS NOT NULL AND C.BillFromTransLogID IS NOT NULL AND C.ResSubFolioID IS NULL AND C.GroupSubFolioID IS NULL) AND (CAST(C.PostedDate AS date) BETWEEN CAST(@Y AS date) AND CAST(@D AS date) OR CAST(C.PostedDate AS date) BETWEEN CAST(@YLY AS date) AND CAST(@DLY AS date))"

    ''' <summary>The postings of the day, month and year to date (and a year before) by accounting code: Amt…, with its type and posting type.</summary>
    Public Function DailyReportDetailListing(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Return Query("usp_VM_DailyReportDetailListing", "SELECT AC.AcctCodeID, AC.AcctCode, AC.Description, AC.AcctTypeID, AT.Description AS AcctType, AC.AcctPostingTypeID, " &
            "PT.Description AS AcctPostingType, " & PeriodSums("C.PostingAmount", "C.PostedDate", "Amt") & " FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
            "LEFT JOIN AcctType AT ON AT.AcctTypeID = AC.AcctTypeID LEFT JOIN AcctPostingType PT ON PT.AcctPostingTypeID = AC.AcctPostingTypeID WHERE" & YEAR_POSTINGS &
            " GROUP BY AC.AcctCodeID, AC.AcctCode, AC.Description, AC.AcctTypeID, AT.Description, AC.AcctPostingTypeID, PT.Description ORDER BY AC.AcctTypeID, AC.AcctCode", PeriodParams(dDate))
    End Function

    ''' <summary>The same postings summed by account type and posting type.</summary>
    Public Function DailyReportDetailListingSummary(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Return Query("usp_VM_DailyReportDetailListingSummary", "SELECT AC.AcctTypeID, AT.Description AS AcctType, AC.AcctPostingTypeID, PT.Description AS AcctPostingType, " &
            PeriodSums("C.PostingAmount", "C.PostedDate", "Amt") & " FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
            "LEFT JOIN AcctType AT ON AT.AcctTypeID = AC.AcctTypeID LEFT JOIN AcctPostingType PT ON PT.AcctPostingTypeID = AC.AcctPostingTypeID WHERE" & YEAR_POSTINGS &
            " GROUP BY AC.AcctTypeID, AT.Description, AC.AcctPostingTypeID, PT.Description ORDER BY AC.AcctTypeID, AC.AcctPostingTypeID", PeriodParams(dDate))
    End Function

    ''' <summary>
    ''' One row: the revenue earned (postings of revenue codes that are not taxes) of the day,
    ''' month and year to date (…Rev), and of it the revenue of tax-exempt reservations (…ExemptRev).
    ''' </summary>
    Public Function DailyReportExemptRevenueSummary(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Const sExempt As String = "CASE WHEN ISNULL(R.TaxStatus, 0) <> 0 THEN C.PostingAmount ELSE 0 END"
        Dim sSums As String = PeriodSums("C.PostingAmount", "C.PostedDate", "Rev") & ", " & PeriodSums(sExempt, "C.PostedDate", "ExemptRev")
        sSums = sSums.Replace("AS RevToday", "AS DailyRev").Replace("AS ExemptRevToday", "AS DailyExemptRev").Replace("AS RevMTD", "AS MTDRev").Replace("AS RevYTD", "AS YTDRev") _
                     .Replace("AS ExemptRevMTD", "AS MTDExemptRev").Replace("AS ExemptRevYTD", "AS YTDExemptRev")
        Return Query("usp_VM_DailyReportExemptRevenueSummary", "SELECT " & sSums & " FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
            "LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = F.ResID " &
            "WHERE AC.AcctTypeID = 1 AND ISNULL(AC.AcctRevTypeID, 0) <> 1 AND" & YEAR_POSTINGS, PeriodParams(dDate))
    End Function

    ''' <summary>The payments taken (as positive amounts) by posting type (AcctPostingType): AmtToday, AmtMTD, AmtYTD and a year before.</summary>
    Public Function DailyReportDepositTotals(ByVal dDate As Date) As DataTable
        Return Query("usp_VM_DailyReportDepositTotals", "SELECT AC.AcctPostingTypeID, ISNULL(PT.Description, '') AS AcctPostingType, " & PeriodSums("-C.PostingAmount", "C.PostedDate", "Amt") &
            " FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID LEFT JOIN AcctPostingType PT ON PT.AcctPostingTypeID = AC.AcctPostingTypeID " &
            "WHERE AC.AcctTypeID = 2 AND" & YEAR_POSTINGS & " GROUP BY AC.AcctPostingTypeID, PT.Description ORDER BY AC.AcctPostingTypeID", PeriodParams(dDate))
    End Function

    ''' <summary>
    ''' The ledgers' postings C, as the night audit keeps their balances: the guests' (guest and
    ''' group folios, a payment billed to a city ledger account too, and the house accounts kept on
    ''' it, not moved to the city ledger), the city ledger's (its accounts' own) and the other house
    ''' accounts'.
    ''' </summary>
    Private ReadOnly LEDGERS()() As String = {New String() {"GUEST LEDGER", "(C.ResSubFolioID IS NOT NULL OR C.GroupSubFolioID IS NOT NULL OR (C.CLID IS NULL AND C.HouseAcctID IN (SELECT H.HouseAcctID FROM HouseAccount H WHERE H.GuestLedger = 1)))"},
                                               New String() {"CITY LEDGER", "C.CLID IS NOT NULL AND C.ResSubFolioID IS NULL AND C.GroupSubFolioID IS NULL"},
                                               New String() {"HOUSE ACCOUNTS", "C.CLID IS NULL AND C.HouseAcctID IN (SELECT H.HouseAcctID FROM HouseAccount H WHERE H.GuestLedger = 0)"}}

    ''' <summary>
    ''' A ledger's balance (sColumn OpeningBalance or ClosingBalance) of dDate: what the night
    ''' audit recorded when it closed the day (NightAuditLedgerBalance, Ledger sAuditLedger), else
    ''' the postings of sFilter before the day (or to its end).
    ''' </summary>
    Private Function LedgerBalance(ByVal sAuditLedger As String, ByVal sFilter As String, ByVal dDate As Date, ByVal sColumn As String) As Decimal
        Dim dt As DataTable = Query("NightAuditLedgerBalance", "SELECT TOP 1 " & sColumn & " FROM NightAuditLedgerBalance WHERE Ledger = @Ledger AND CLID IS NULL AND " &
                                    "CAST(AuditDate AS date) = CAST(@D AS date) ORDER BY NightAuditLedgerBalanceID DESC", Param("@Ledger", sAuditLedger), Param("@D", dDate.Date))
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then Return CDec(dt.Rows(0)(0))
        Return QueryDecimal("SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C WHERE C.Void = 0 AND CAST(C.PostedDate AS date) " &
                            If(sColumn = "OpeningBalance", "<", "<=") & " CAST(@D AS date) AND " & sFilter, Param("@D", dDate.Date))
    End Function

    ''' <summary>Each ledger's OpeningBalance (postings before the day), the day's Charges and Payments, and its ClosingBalance.</summary>
    Public Function DailyReportLedgerSummary(ByVal dDate As Date) As DataTable
        Dim dt As DataTable = Nothing
        For Each aLedger As String() In LEDGERS
            Dim dtOne As DataTable = Query("usp_VM_DailyReportLedgerSummary", "SELECT @Ledger AS Ledger, " &
                "ISNULL(SUM(CASE WHEN CAST(C.PostedDate AS date) < CAST(@D AS date) THEN C.PostingAmount ELSE 0 END), 0) AS OpeningBalance, " &
                "ISNULL(SUM(CASE WHEN CAST(C.PostedDate AS date) = CAST(@D AS date) AND C.PostingAmount > 0 THEN C.PostingAmount ELSE 0 END), 0) AS Charges, " &
                "ISNULL(SUM(CASE WHEN CAST(C.PostedDate AS date) = CAST(@D AS date) AND C.PostingAmount < 0 THEN -C.PostingAmount ELSE 0 END), 0) AS Payments, " &
                "ISNULL(SUM(C.PostingAmount), 0) AS ClosingBalance FROM CashieringTransLog C WHERE C.Void = 0 AND CAST(C.PostedDate AS date) <= CAST(@D AS date) AND " & aLedger(1),
                Param("@Ledger", aLedger(0)), Param("@D", dDate.Date))
            If dt Is Nothing Then dt = dtOne Else dt.Merge(dtOne)
        Next
        Return dt
    End Function

    ''' <summary>The guest ledger's balance at the start of dDate.</summary>
    Public Function DailyReportDetailGuestLedOpeningBalance(ByVal dDate As Date) As Decimal
        Return LedgerBalance("GUEST", LEDGERS(0)(1), dDate, "OpeningBalance")
    End Function

    ''' <summary>The guest ledger's balance at the end of dDate.</summary>
    Public Function DailyReportDetailGuestLedClosingBalance(ByVal dDate As Date) As Decimal
        Return LedgerBalance("GUEST", LEDGERS(0)(1), dDate, "ClosingBalance")
    End Function

    ''' <summary>
    ''' The city ledger's balance at the start of dDate: of the accounts of the member code sLedger
    ''' (CLMemberCode), of all accounts (as the night audit recorded it) when no member code is so named.
    ''' </summary>
    Public Function DailyReportCityLedOpenBal(ByVal dDate As Date, ByVal sLedger As String) As Decimal
        If CInt(QueryDecimal("SELECT COUNT(*) FROM CLMemberCode WHERE MemberCode = @Ledger", Param("@Ledger", Trim(sLedger & "")))) = 0 Then
            Return LedgerBalance("CITY", LEDGERS(1)(1), dDate, "OpeningBalance")
        End If
        Return QueryDecimal("SELECT ISNULL(SUM(C.PostingAmount), 0) FROM CashieringTransLog C WHERE C.Void = 0 AND CAST(C.PostedDate AS date) < CAST(@D AS date) AND C.ResSubFolioID IS NULL AND C.GroupSubFolioID IS NULL AND C.CLID IN " &
                            "(SELECT CL.CLID FROM CityLedger CL JOIN CLMemberCode M ON M.MemberCodeID = CL.MemberCodeID WHERE M.MemberCode = @Ledger)", Param("@D", dDate.Date), Param("@Ledger", Trim(sLedger & "")))
    End Function

    ''' <summary>The card payments C (codes with a card type) that are not void, with their authorisation, operator and folio.</summary>
    Private Function CardPostings() As String
        Return " FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID LEFT JOIN CCAuth A ON A.CCAuthID = (SELECT MAX(X.CCAuthID) FROM CCAuth X WHERE X.CashTransLogID = C.CashTransLogID) " &
               "LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = F.ResID LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(F.GuestHistoryID, R.GuestHistoryID) " &
               "LEFT JOIN Room Rm ON Rm.RoomID = ISNULL(F.RoomID, R.RoomID) WHERE C.Void = 0 AND AC.AcctTypeID = 2 AND AC.CreditCardTypeID IS NOT NULL AND CAST(C.PostedDate AS date) = CAST(@D AS date)"
    End Function

    ''' <summary>The card payments of the day: the posting, card code, Amount (positive for a payment), its authorisation code, operator, room and guest.</summary>
    Public Function DailyReportCCTrans(ByVal dDate As Date) As DataTable
        Return Query("usp_VM_DailyReportCCTrans", "SELECT C.CashTransLogID, C.PostedDate, AC.AcctCode, AC.Description, AC.CreditCardTypeID, -C.PostingAmount AS Amount, C.Reference, A.AuthCode, " &
            "ISNULL(A.NameOnCard, A.CardHolderName) AS CardHolder, (SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = C.PostedByID) AS Operator, Rm.RoomNumber, F.ResID, " &
            GUEST_NAME & " AS GuestName" & CardPostings() & " ORDER BY AC.AcctCode, C.PostedDate", Param("@D", dDate.Date))
    End Function

    ''' <summary>The day's card payments by card code: Items and Amount.</summary>
    Public Function DailyReportCCTransSummary(ByVal dDate As Date) As DataTable
        Return Query("usp_VM_DailyReportCCTransSummary", "SELECT AC.AcctCode, AC.Description, COUNT(*) AS Items, -SUM(C.PostingAmount) AS Amount" & CardPostings() &
                     " GROUP BY AC.AcctCode, AC.Description ORDER BY AC.AcctCode", Param("@D", dDate.Date))
    End Function

    ''' <summary>The room charges C of reservation folios posted from @A to @B, with the taxes posted on them, the reservation, room and guest.</summary>
    Private Function RoomCharges(ByVal sExtra As String) As String
        Return "SELECT C.CashTransLogID, C.PostedDate, F.FolioNumber, " & RES_COLUMNS & ", R.TaxStatus, R.ExemptTaxReason, C.PostingAmount AS RoomCharge, " &
               "(SELECT ISNULL(SUM(X.PostingAmount), 0) FROM CashieringTransLog X WHERE X.ParentTransLogID = C.CashTransLogID AND X.Void = 0) + " &
               "(SELECT ISNULL(SUM(D.Amount), 0) FROM CashTransLogDtl D WHERE D.CashTransLogID = C.CashTransLogID) AS Tax" & sExtra & RES_FROM &
               " JOIN ReservationSubFolio F ON F.ResID = R.ResID JOIN CashieringTransLog C ON C.ResSubFolioID = F.ResSubFolioID WHERE " & ROOM_CHARGE &
               " AND CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)"
    End Function

    ''' <summary>The room and tax posted on dDate for each room: the night's rate, RoomCharge, Tax and Total.</summary>
    Public Function DailyReportRmTaxListing(ByVal dDate As Date) As DataTable
        Return Query("usp_VM_DailyReportRmTaxListing", Filtered("SELECT Y.*, Y.RoomCharge + Y.Tax AS Total FROM (" & RoomCharges(", (SELECT TOP 1 " & NightRate("T") &
            " FROM ResRateTier T WHERE T.ResID = R.ResID AND CAST(T.TierDate AS date) = CAST(C.PostedDate AS date)) AS Rate") & ") AS Y", "", "RoomNumber, CashTransLogID"),
            Param("@A", dDate.Date), Param("@B", dDate.Date))
    End Function

    ''' <summary>The room charges from dFrom to dTo of tax-exempt reservations, with the exemption and the room tax not charged (the room code's tax rates, RevTax).</summary>
    Public Function DailyReportRmTaxExempt(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Query("usp_VM_DailyReportRmTaxExempt", Filtered(RoomCharges(", ROUND(C.PostingAmount * (SELECT ISNULL(SUM(RX.TaxPercent), 0) FROM RevTax RX WHERE RX.RevAcctCodeID = C.AcctCodeID) / 100.0, 2) AS TaxExempted") &
            " AND (ISNULL(R.TaxStatus, 0) <> 0 OR ISNULL(R.ExemptTaxReason, '') <> '')", "", "PostedDate, RoomNumber"), Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>The rooms occupied on the night dDate by one guest.</summary>
    Public Function DailyReportRTSingleOcc(ByVal dDate As Date) As Decimal
        Return QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE " & STAYED & " AND R.Adults + ISNULL(R.Kids, 0) <= 1", Param("@A", dDate.Date), Param("@B1", dDate.Date.AddDays(1)))
    End Function

    ''' <summary>The rooms occupied on the night dDate by two guests or more.</summary>
    Public Function DailyReportRTDoubleOcc(ByVal dDate As Date) As Decimal
        Return QueryDecimal("SELECT COUNT(*) FROM Reservation R WHERE " & STAYED & " AND R.Adults + ISNULL(R.Kids, 0) >= 2", Param("@A", dDate.Date), Param("@B1", dDate.Date.AddDays(1)))
    End Function

    ''' <summary>
    ''' The postings from dFrom to dTo by day and accounting code with its general ledger accounts
    ''' (GL1 debited, GL2 credited for a charge; the other way for a credit): Debit, Credit.
    ''' </summary>
    Private Function LedgerLines() As String
        Return "SELECT CAST(C.PostedDate AS date) AS PostingDate, AC.AcctCode, AC.Description, G1.GLAcctNumber AS DebitAccount, G1.Description AS DebitDescription, " &
               "G2.GLAcctNumber AS CreditAccount, G2.Description AS CreditDescription, SUM(C.PostingAmount) AS Amount FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
               "LEFT JOIN GLAccount G1 ON G1.GLAccountID = AC.GL1 LEFT JOIN GLAccount G2 ON G2.GLAccountID = AC.GL2 WHERE C.Void = 0 AND CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date) " &
               "GROUP BY CAST(C.PostedDate AS date), AC.AcctCode, AC.Description, G1.GLAcctNumber, G1.Description, G2.GLAcctNumber, G2.Description"
    End Function

    ''' <summary>The general ledger's lines from dFrom to dTo: each day's postings by accounting code with the accounts it debits and credits.</summary>
    Public Function DailyReportGeneralLedger(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Query("usp_VM_DailyReportGeneralLedger", Filtered(LedgerLines(), "", "PostingDate, AcctCode"), Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>The general ledger accounts' Debit and Credit from dFrom to dTo (lines of no account under an empty one).</summary>
    Private Function LedgerEntries(ByVal bByDate As Boolean) As String
        Dim sDay As String = If(bByDate, "L.PostingDate, ", "")
        Dim sEntries As String = "SELECT L.PostingDate, L.DebitAccount AS GLAcctNumber, L.DebitDescription AS Description, CASE WHEN L.Amount > 0 THEN L.Amount ELSE 0 END AS Debit, " &
            "CASE WHEN L.Amount < 0 THEN -L.Amount ELSE 0 END AS Credit FROM (" & LedgerLines() & ") AS L UNION ALL SELECT L.PostingDate, L.CreditAccount, L.CreditDescription, " &
            "CASE WHEN L.Amount < 0 THEN -L.Amount ELSE 0 END, CASE WHEN L.Amount > 0 THEN L.Amount ELSE 0 END FROM (" & LedgerLines() & ") AS L"
        Return "SELECT " & sDay.Replace("L.", "E.") & "ISNULL(E.GLAcctNumber, '') AS GLAcctNumber, MIN(E.Description) AS Description, SUM(E.Debit) AS Debit, SUM(E.Credit) AS Credit, " &
               "SUM(E.Debit) - SUM(E.Credit) AS Net FROM (" & sEntries & ") AS E GROUP BY " & sDay.Replace("L.", "E.") & "ISNULL(E.GLAcctNumber, '') ORDER BY " & sDay.Replace("L.", "E.") & "ISNULL(E.GLAcctNumber, '')"
    End Function

    Public Function DailyReportGeneralLedgerSummary(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Query("usp_VM_DailyReportGeneralLedgerSummary", LedgerEntries(False), Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>The general ledger's entries to export: by day and account, Debit and Credit.</summary>
    Public Function DailyReportGeneralLedgerToExport(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Query("usp_VM_DailyReportGeneralLedgerToExport", LedgerEntries(True), Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>The postings C from @A to @B with the operator who posted them (OperatorID), their code, type and category (posting type), folio, room and guest.</summary>
    Private Function OperatorPostings() As String
        Return "SELECT C.CashTransLogID, C.ParentTransLogID, C.PostedDate, C.PostedByID AS OperatorID, E.EmpLogIn AS Operator, RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, '')) AS OperatorName, " &
               "C.AcctCodeID, AC.AcctCode, ISNULL(C.Description, AC.Description) AS Description, AC.AcctTypeID, AC.AcctPostingTypeID AS CategoryID, AC.AcctPostingTypeID AS PostingTypeID, " &
               "PT.Description AS Category, C.PostingAmount AS Amount, C.Reference, C.CheckNumber, C.Void, C.VoidReason, AC.CreditCardTypeID, F.ResID, F.FolioNumber, Rm.RoomNumber, " &
               GUEST_NAME & " AS GuestName, C.GroupSubFolioID, C.HouseAcctID, C.CLID FROM CashieringTransLog C LEFT JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
               "LEFT JOIN AcctPostingType PT ON PT.AcctPostingTypeID = AC.AcctPostingTypeID LEFT JOIN SecEmployee E ON E.EmployeeID = C.PostedByID " &
               "LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = F.ResID " &
               "LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(F.GuestHistoryID, R.GuestHistoryID) LEFT JOIN Room Rm ON Rm.RoomID = ISNULL(F.RoomID, R.RoomID) " &
               "WHERE CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)"
    End Function

    ''' <summary>The day's postings by operator that the screen's WHERE clause (OperatorID, AcctTypeID, CategoryID, AcctCodeID) keeps.</summary>
    Public Function DailyReportOperatorTrans(ByVal dDate As Date, ByVal sWhere As String) As DataTable
        Return Query("usp_VM_DailyReportOperatorTrans", Filtered(OperatorPostings(), sWhere, "Operator, PostedDate, CashTransLogID"), Param("@A", dDate.Date), Param("@B", dDate.Date))
    End Function

    ''' <summary>The day's postings (not void) that the WHERE clause keeps, summed by operator and accounting code: Items, Amount.</summary>
    Public Function DailyReportOperatorTransSummary(ByVal dDate As Date, ByVal sWhere As String) As DataTable
        Return Query("usp_VM_DailyReportOperatorTransSummary", "SELECT X.OperatorID, X.Operator, X.OperatorName, X.AcctCodeID, X.AcctCode, MIN(X.Description) AS Description, X.AcctTypeID, X.CategoryID, " &
            "COUNT(*) AS Items, SUM(X.Amount) AS Amount FROM (" & Filtered(OperatorPostings() & " AND C.Void = 0", sWhere) & ") AS X " &
            "GROUP BY X.OperatorID, X.Operator, X.OperatorName, X.AcctCodeID, X.AcctCode, X.AcctTypeID, X.CategoryID ORDER BY X.Operator, X.AcctCode", Param("@A", dDate.Date), Param("@B", dDate.Date))
    End Function

    ''' <summary>
    ''' The postings from dFrom to dTo (dTo on or before the default date: dFrom alone) that the
    ''' WHERE clause keeps; bExcludeDetail leaves out the taxes posted on them.
    ''' </summary>
    Public Function DailyReportOperatorTransAll(ByVal dFrom As Date, ByVal dTo As Date, ByVal sWhere As String, ByVal bExcludeDetail As Boolean) As DataTable
        Dim dEnd As Date = If(dTo.Date <= VM_Date.gdatDefaultDate.Date, dFrom.Date, dTo.Date)
        Return Query("usp_VM_DailyReportOperatorTransAll", Filtered(OperatorPostings() & If(bExcludeDetail, " AND C.ParentTransLogID IS NULL", ""), sWhere, "PostedDate, CashTransLogID"),
                     Param("@A", dFrom.Date), Param("@B", dEnd))
    End Function

    ''' <summary>The day's payments (not void) that the WHERE clause keeps, by operator and payment code: Items and Amount taken (positive).</summary>
    Public Function DailyReportOperatorCashOut(ByVal dDate As Date, ByVal sWhere As String) As DataTable
        Return Query("usp_VM_DailyReportOperatorCashOut", "SELECT X.OperatorID, X.Operator, X.OperatorName, X.AcctCodeID, X.AcctCode, MIN(X.Description) AS Description, X.AcctTypeID, X.CategoryID, " &
            "MIN(X.Category) AS Category, COUNT(*) AS Items, -SUM(X.Amount) AS Amount FROM (" & Filtered(OperatorPostings() & " AND C.Void = 0 AND AC.AcctTypeID = 2", sWhere) & ") AS X " &
            "GROUP BY X.OperatorID, X.Operator, X.OperatorName, X.AcctCodeID, X.AcctCode, X.AcctTypeID, X.CategoryID ORDER BY X.Operator, X.AcctCode", Param("@A", dDate.Date), Param("@B", dDate.Date))
    End Function

    ''' <summary>
    ''' For each operator of sOperatorIDs (a comma-separated list; empty all) who took payments on
    ''' dDate: the system's cash, checks (a check number) and cards taken, what the operator
    ''' reported at the cash-out (OperatorCashOut) and the Over/Short.
    ''' </summary>
    Public Function DailyReportOperatorCashOutTotals(ByVal dDate As Date, ByVal sOperatorIDs As String) As DataTable
        Dim lstIDs As New List(Of String)
        For Each s As String In Split(sOperatorIDs & "", ",")
            If IsNumeric(Trim(s)) Then lstIDs.Add(CStr(CInt(Trim(s))))
        Next
        Dim sPay As String = "FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID WHERE C.PostedByID = E.EmployeeID AND C.Void = 0 AND AC.AcctTypeID = 2 " &
                             "AND CAST(C.PostedDate AS date) = CAST(@D AS date) AND "
        Dim dt As DataTable = Query("usp_VM_DailyReportOperatorCashOutTotals", "SELECT E.EmployeeID AS OperatorID, E.EmpLogIn AS Operator, RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, '')) AS OperatorName, " &
            "(SELECT ISNULL(-SUM(C.PostingAmount), 0) " & sPay & "AC.CreditCardTypeID IS NULL AND ISNULL(C.CheckNumber, '') = '') AS SysCash, " &
            "(SELECT ISNULL(-SUM(C.PostingAmount), 0) " & sPay & "AC.CreditCardTypeID IS NULL AND ISNULL(C.CheckNumber, '') <> '') AS SysChecks, " &
            "(SELECT ISNULL(-SUM(C.PostingAmount), 0) " & sPay & "AC.CreditCardTypeID IS NOT NULL) AS SysCards, " &
            "O.RepCash, O.RepChecks, O.RepCards FROM SecEmployee E LEFT JOIN OperatorCashOut O ON O.OperatorCashOutID = (SELECT MAX(Y.OperatorCashOutID) FROM OperatorCashOut Y " &
            "WHERE Y.EmployeeID = E.EmployeeID AND CAST(Y.AuditDate AS date) = CAST(@D AS date)) WHERE " & If(lstIDs.Count > 0, "E.EmployeeID IN (" & String.Join(", ", lstIDs) & ") AND ", "") &
            "EXISTS (SELECT 1 " & sPay.Substring(0, sPay.Length - 5) & ") ORDER BY E.EmpLogIn", Param("@D", dDate.Date))
        dt.Columns.Add("OverShort", GetType(Decimal))
        For Each r As DataRow In dt.Rows
            Dim decRep As Decimal = 0D
            For Each c As String In {"RepCash", "RepChecks", "RepCards"}
                If Not IsDBNull(r(c)) Then decRep += CDec(r(c))
            Next
            r("OverShort") = decRep - CDec(r("SysCash")) - CDec(r("SysChecks")) - CDec(r("SysCards"))
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' The room nights stayed and their revenue by each row of the sales table sTable (its key
    ''' sKey, code sCode) that the reservations' column sResColumn names, for the day, month and
    ''' year to date of dDate (…Today, …MTD, …YTD, and a year before), taxes out with iExcludeTax 1.
    ''' </summary>
    Private Function SalesBy(ByVal sName As String, ByVal sTable As String, ByVal sKey As String, ByVal sCode As String, ByVal sResColumn As String, ByVal dDate As Date, ByVal iExcludeTax As Integer) As DataTable
        Dim sRate As String = "ROUND((" & NightRate("T") & ") / @Divisor, 2)"
        Return Query(sName, "SELECT S." & sKey & " AS ID, S." & sCode & " AS Code, S.Description, " & PeriodSums("CASE WHEN T.ResRateTierID IS NULL THEN 0 ELSE 1 END", "T.TierDate", "Nights") & ", " &
            PeriodSums("CASE WHEN T.ResRateTierID IS NULL THEN 0 ELSE " & sRate & " END", "T.TierDate", "Revenue") & " FROM " & sTable & " S LEFT JOIN Reservation R ON R." & sResColumn & " = S." & sKey &
            " AND R.ResStatusID IN (1, 2) AND R.NoShow = 0 LEFT JOIN ResRateTier T ON T.ResID = R.ResID AND CAST(T.TierDate AS date) >= CAST(R.ArrivalDate AS date) AND CAST(T.TierDate AS date) < CAST(R.DepartureDate AS date) " &
            "AND (CAST(T.TierDate AS date) BETWEEN CAST(@Y AS date) AND CAST(@D AS date) OR CAST(T.TierDate AS date) BETWEEN CAST(@YLY AS date) AND CAST(@DLY AS date)) " &
            "GROUP BY S." & sKey & ", S." & sCode & ", S.Description ORDER BY S." & sCode, PeriodParams(dDate).Concat({Param("@Divisor", RoomTaxDivisor(iExcludeTax))}).ToArray())
    End Function

    Public Function DailyReportSalesMktSeg(ByVal dDate As Date, ByVal iExcludeTax As Integer) As DataTable
        Return SalesBy("usp_VM_DailyReportSalesMktSeg", "SalesMarketSegment", "MarketSegID", "MarketSegment", "MarketSegmentID", dDate, iExcludeTax)
    End Function

    Public Function DailyReportSalesReasonForStay(ByVal dDate As Date, ByVal iExcludeTax As Integer) As DataTable
        Return SalesBy("usp_VM_DailyReportSalesReasonForStay", "SalesReasonForStay", "ReasonCodeID", "ReasonCode", "ReasonForStayID", dDate, iExcludeTax)
    End Function

    Public Function DailyReportSalesReferral(ByVal dDate As Date, ByVal iExcludeTax As Integer) As DataTable
        Return SalesBy("usp_VM_DailyReportSalesReferral", "SalesReferralCode", "ReferralCodeID", "ReferralCode", "ReferralMethodID", dDate, iExcludeTax)
    End Function

    ''' <summary>
    ''' The revenue postings from dFrom to dTo that carry taxes (posted on them or included in
    ''' them), with each of the first five tax codes (revenue type 1, in the order of
    ''' RevTaxReportOrder) as Tax1 to Tax5, TotalTax and Total. aTaxList gets those five codes ("" for none).
    ''' </summary>
    Private Function TaxedRevenue(ByVal dFrom As Date, ByVal dTo As Date, ByVal aTaxList As ArrayList) As String
        Dim dtTaxes As DataTable = Query("Taxes", "SELECT TOP 5 AC.AcctCodeID, AC.AcctCode FROM AccountingCode AC LEFT JOIN RevTaxReportOrder O ON O.AcctCodeID = AC.AcctCodeID " &
                                         "WHERE AC.AcctRevTypeID = 1 ORDER BY CASE WHEN O.RTOrderID IS NULL THEN 1 ELSE 0 END, O.RTOrderID, AC.AcctCode")
        If aTaxList Is Nothing Then aTaxList = New ArrayList(5)
        aTaxList.Clear()
        Dim sTaxes As String = ""
        For i As Integer = 0 To 4
            Dim sCode As String = If(i < dtTaxes.Rows.Count, CStr(dtTaxes.Rows(i)("AcctCodeID")), "0")
            aTaxList.Add(If(i < dtTaxes.Rows.Count, Trim(CStr(dtTaxes.Rows(i)("AcctCode"))), ""))
            sTaxes &= ", (SELECT ISNULL(SUM(X.PostingAmount), 0) FROM CashieringTransLog X WHERE X.ParentTransLogID = C.CashTransLogID AND X.Void = 0 AND X.AcctCodeID = " & sCode & ") + " &
                      "(SELECT ISNULL(SUM(D.Amount), 0) FROM CashTransLogDtl D WHERE D.CashTransLogID = C.CashTransLogID AND D.AcctCodeID = " & sCode & ") AS Tax" & (i + 1)
        Next
        Return "SELECT Y.*, Y.Tax1 + Y.Tax2 + Y.Tax3 + Y.Tax4 + Y.Tax5 AS TotalTax, Y.Revenue + Y.Tax1 + Y.Tax2 + Y.Tax3 + Y.Tax4 + Y.Tax5 AS Total FROM (" &
               "SELECT C.CashTransLogID, CAST(C.PostedDate AS date) AS PostingDate, AC.AcctCode, AC.Description, C.PostingAmount AS Revenue, Rm.RoomNumber, F.ResID, " & GUEST_NAME & " AS GuestName" & sTaxes &
               " FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = C.ResSubFolioID " &
               "LEFT JOIN Reservation R ON R.ResID = F.ResID LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(F.GuestHistoryID, R.GuestHistoryID) LEFT JOIN Room Rm ON Rm.RoomID = ISNULL(F.RoomID, R.RoomID) " &
               "WHERE C.Void = 0 AND C.ParentTransLogID IS NULL AND AC.AcctTypeID = 1 AND ISNULL(AC.AcctRevTypeID, 0) <> 1 AND CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date) " &
               "AND (EXISTS (SELECT 1 FROM CashieringTransLog X WHERE X.ParentTransLogID = C.CashTransLogID AND X.Void = 0) OR EXISTS (SELECT 1 FROM CashTransLogDtl D WHERE D.CashTransLogID = C.CashTransLogID))) AS Y"
    End Function

    ''' <summary>The taxed revenue from dFrom to dTo summed by revenue code (see RevTaxDetailReport); aTaxList gets the five tax codes.</summary>
    Public Function CreateRevTaxSummary(ByVal dFrom As Date, ByVal dTo As Date, ByVal aTaxList As ArrayList) As DataTable
        Return Query("usp_VM_CreateRevTaxSummary", "SELECT Z.AcctCode, MIN(Z.Description) AS Description, COUNT(*) AS Items, SUM(Z.Revenue) AS Revenue, SUM(Z.Tax1) AS Tax1, SUM(Z.Tax2) AS Tax2, " &
            "SUM(Z.Tax3) AS Tax3, SUM(Z.Tax4) AS Tax4, SUM(Z.Tax5) AS Tax5, SUM(Z.TotalTax) AS TotalTax, SUM(Z.Total) AS Total FROM (" & TaxedRevenue(dFrom, dTo, aTaxList) & ") AS Z " &
            "GROUP BY Z.AcctCode ORDER BY Z.AcctCode", Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>The revenue postings from dFrom to dTo with their taxes, one a posting; aTaxList gets the five tax codes.</summary>
    Public Function RevTaxDetailReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal aTaxList As ArrayList) As DataTable
        Return Query("usp_VM_RevTaxDetailReport", Filtered(TaxedRevenue(dFrom, dTo, aTaxList), "", "PostingDate, AcctCode, CashTransLogID"), Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>
    ''' The rooms out of service on dDate (RoomState OOS: out of service, or blocked by a work
    ''' order, with its item and dates) and the complimentary rooms that night (COMP: in the house
    ''' at rate 0, with the guest).
    ''' </summary>
    Public Function OutofServiceRooms(ByVal dDate As Date) As DataTable
        Dim sWO As String = " FROM MaintWorkOrder W WHERE W.RoomID = Rm.RoomID AND CAST(W.OutOfServiceDate AS date) <= CAST(@D AS date) AND CAST(W.BackInServiceDate AS date) > CAST(@D AS date) ORDER BY W.MaintWorkOrderID DESC)"
        Return Query("usp_VM_OutofServiceRooms", "SELECT 'OOS' AS RoomState, Rm.RoomID, Rm.RoomNumber, RT.RoomType, " &
            "(SELECT TOP 1 ISNULL(MI.Description, W.WorkOrderDetail) FROM MaintWorkOrder W LEFT JOIN MaintItem MI ON MI.MaintItemID = W.MaintItemID WHERE W.RoomID = Rm.RoomID " &
            "AND CAST(W.OutOfServiceDate AS date) <= CAST(@D AS date) AND CAST(W.BackInServiceDate AS date) > CAST(@D AS date) ORDER BY W.MaintWorkOrderID DESC) AS Reason, " &
            "(SELECT TOP 1 W.OutOfServiceDate" & sWO & " AS OutOfServiceDate, (SELECT TOP 1 W.BackInServiceDate" & sWO & " AS BackInServiceDate, NULL AS ResID, NULL AS GuestName, NULL AS Rate " &
            "FROM Room Rm LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = Rm.RoomTypeID WHERE Rm.OutOfService = 1 OR EXISTS (SELECT 1 FROM MaintRoomBlock B WHERE B.RoomID = Rm.RoomID " &
            "AND CAST(B.BlockDate AS date) = CAST(@D AS date)) UNION ALL SELECT 'COMP', Rm.RoomID, Rm.RoomNumber, RT.RoomType, NULL, R.ArrivalDate, R.DepartureDate, R.ResID, " & GUEST_NAME & ", 0 " &
            "FROM Reservation R JOIN ResRateTier T ON T.ResID = R.ResID AND CAST(T.TierDate AS date) = CAST(@D AS date) LEFT JOIN Room Rm ON Rm.RoomID = R.RoomID " &
            "LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = R.RoomTypeID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
            "WHERE " & STAYED & " AND " & NightRate("T") & " = 0 ORDER BY RoomState, RoomNumber", Param("@D", dDate.Date), Param("@A", dDate.Date), Param("@B1", dDate.Date.AddDays(1)))
    End Function

    ''' <summary>The Italian statistics of dDate by the guests' country: the guests who arrived, left and stayed (Presences) that night.</summary>
    Public Function ItalyStatReport(ByVal dDate As Date) As DataTable
        Return Query("usp_VM_ItalyStatReport", "SELECT X.Country, SUM(CASE WHEN CAST(X.ArrivalDate AS date) = CAST(@A AS date) THEN X.Guests ELSE 0 END) AS Arrivals, " &
            "SUM(CASE WHEN CAST(X.DepartureDate AS date) = CAST(@A AS date) THEN X.Guests ELSE 0 END) AS Departures, " &
            "SUM(CASE WHEN CAST(X.ArrivalDate AS date) <= CAST(@A AS date) AND CAST(X.DepartureDate AS date) > CAST(@A AS date) THEN X.Guests ELSE 0 END) AS Presences " &
            "FROM (SELECT ISNULL(" & CountryName("G.CountryID", "G.Country") & ", '') AS Country, R.ArrivalDate, R.DepartureDate, R.Adults + ISNULL(R.Kids, 0) AS Guests " &
            "FROM Reservation R LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID WHERE R.ResStatusID IN (1, 2) AND R.NoShow = 0 " &
            "AND CAST(R.ArrivalDate AS date) <= CAST(@A AS date) AND CAST(R.DepartureDate AS date) >= CAST(@A AS date)) AS X GROUP BY X.Country ORDER BY X.Country", Param("@A", dDate.Date))
    End Function

    ''' <summary>The guests in the house or arriving on dDate who chose their elite recognition (LORDATIXEliteRecognition: Choice Snacks or Points), with their tier.</summary>
    Public Function LORDATIXEliteRecognition(ByVal dDate As Date) As DataTable
        Dim sSQL As String = "SELECT " & RES_COLUMNS & ", R.LORDATIXEliteRecognition, CASE R.LORDATIXEliteRecognition WHEN '0' THEN 'Snacks' WHEN '1' THEN 'Points' ELSE '' END AS Choice, " &
            "G.GCCITier AS Tier, G.FranchiseMemberCode" & RES_FROM & " WHERE ISNULL(R.LORDATIXEliteRecognition, '') <> '' AND (" & InHouse(False) &
            " OR (R.ResStatusID IN (3, 4) AND CAST(R.ArrivalDate AS date) = CAST(@AsOf AS date)))"
        Return Query("usp_VM_LORDATIXEliteRecognition", Filtered(sSQL, "", "RoomNumber, LastName"), Param("@AsOf", dDate.Date))
    End Function

    ''' <summary>
    ''' The history report of the accounting period iNumberAcctPeriods (AccountingPeriod; the
    ''' current one when there is none) by the report type's entity (iType: 0 source, 1 travel
    ''' agent, 2 city ledger, 3 market segment, 4 referral, 5 reason for stay, 6 guest incentive,
    ''' 7 room type, 8 discount code): AcctID, AcctDesc and the nights stayed and revenue of the
    ''' period (MTD…) and of the year to its end (YTD…), Current and LastYear, kept by sWhere
    ''' (on those columns); taxes out with iTaxID 1. bDateDefined changes nothing.
    ''' </summary>
    Public Function GetHistoryReports(ByVal iNumberAcctPeriods As Integer, ByVal iType As Integer, ByVal bDateDefined As Boolean, ByVal sWhere As String, ByVal iTaxID As Integer) As DataTable
        Dim dtPeriod As DataTable = Query("AccountingPeriod", "SELECT StartDate, EndDate FROM AccountingPeriod WHERE AcctPeriodID = @P", Param("@P", iNumberAcctPeriods))
        Dim dEnd As Date = Utility.AccountingTimeStamp().Date
        Dim dStart As Date = MonthStart(dEnd)
        If dtPeriod.Rows.Count > 0 AndAlso Not IsDBNull(dtPeriod.Rows(0)("StartDate")) AndAlso Not IsDBNull(dtPeriod.Rows(0)("EndDate")) Then
            dStart = CDate(dtPeriod.Rows(0)("StartDate")).Date
            dEnd = CDate(dtPeriod.Rows(0)("EndDate")).Date
        End If
        Dim aEntity() As String
        Select Case iType
            Case 0 : aEntity = {"SELECT SourceCodeID AS ID, SourceCode AS AcctID, ISNULL(CompanyName, Description) AS AcctDesc FROM SalesSourceCode", "R.SourceCodeID"}
            Case 1 : aEntity = {"SELECT TravelAgentID AS ID, IATA AS AcctID, AgencyName AS AcctDesc FROM TravelAgent", "R.TravelAgentID"}
            Case 2 : aEntity = {"SELECT CLID AS ID, CLAcct AS AcctID, Company AS AcctDesc FROM CityLedger", "(SELECT MIN(F.CLID) FROM ReservationSubFolio F WHERE F.ResID = R.ResID)"}
            Case 3 : aEntity = {"SELECT MarketSegID AS ID, MarketSegment AS AcctID, Description AS AcctDesc FROM SalesMarketSegment", "R.MarketSegmentID"}
            Case 4 : aEntity = {"SELECT ReferralCodeID AS ID, ReferralCode AS AcctID, Description AS AcctDesc FROM SalesReferralCode", "R.ReferralMethodID"}
            Case 5 : aEntity = {"SELECT ReasonCodeID AS ID, ReasonCode AS AcctID, Description AS AcctDesc FROM SalesReasonForStay", "R.ReasonForStayID"}
            Case 6 : aEntity = {"SELECT DISTINCT GuestIncentiveCode AS ID, GuestIncentiveCode AS AcctID, GuestIncentiveCode AS AcctDesc FROM GuestHistory WHERE ISNULL(GuestIncentiveCode, '') <> ''",
                                "(SELECT G.GuestIncentiveCode FROM GuestHistory G WHERE G.GuestHistoryID = R.GuestHistoryID)"}
            Case 7 : aEntity = {"SELECT RoomTypeID AS ID, RoomType AS AcctID, Description AS AcctDesc FROM RoomTypeConfig", "R.RoomTypeID"}
            Case Else : aEntity = {"SELECT DiscountCodeID AS ID, DiscountCode AS AcctID, Description AS AcctDesc FROM DiscountCode", "T.DiscountCodeID"}
        End Select
        Dim sRate As String = "ROUND((" & NightRate("N") & ") / @Divisor, 2)"
        Dim sSums As String = ""
        For Each a In {New With {.Col = "MTDCurrent", .From = "@MS", .To = "@ME"}, New With {.Col = "YTDCurrent", .From = "@YS", .To = "@ME"},
                       New With {.Col = "MTDLastYear", .From = "@MSLY", .To = "@MELY"}, New With {.Col = "YTDLastYear", .From = "@YSLY", .To = "@MELY"}}
            Dim sIn As String = "CAST(N.TierDate AS date) BETWEEN CAST(" & a.From & " AS date) AND CAST(" & a.To & " AS date)"
            sSums &= ", ISNULL(SUM(CASE WHEN " & sIn & " THEN 1 ELSE 0 END), 0) AS " & a.Col & "Nights, ISNULL(SUM(CASE WHEN " & sIn & " THEN " & sRate & " ELSE 0 END), 0) AS " & a.Col & "Rev"
        Next
        Dim sNights As String = "SELECT " & aEntity(1) & " AS EntityID, T.* FROM ResRateTier T JOIN Reservation R ON R.ResID = T.ResID WHERE R.ResStatusID IN (1, 2) AND R.NoShow = 0 " &
            "AND CAST(T.TierDate AS date) >= CAST(R.ArrivalDate AS date) AND CAST(T.TierDate AS date) < CAST(R.DepartureDate AS date) AND CAST(T.TierDate AS date) >= CAST(@YSLY AS date) AND CAST(T.TierDate AS date) <= CAST(@ME AS date)"
        Dim sSQL As String = "SELECT E.ID, E.AcctID, E.AcctDesc" & sSums & " FROM (" & aEntity(0) & ") AS E LEFT JOIN (" & sNights & ") AS N ON N.EntityID = E.ID GROUP BY E.ID, E.AcctID, E.AcctDesc"
        Dim dYear As Date = YearStart(dStart)
        Return Query("usp_VM_GetHistoryReports", Filtered(sSQL, sWhere, "AcctID"), Param("@MS", dStart), Param("@ME", dEnd), Param("@YS", dYear), Param("@MSLY", dStart.AddYears(-1)),
                     Param("@MELY", dEnd.AddYears(-1)), Param("@YSLY", dYear.AddYears(-1)), Param("@Divisor", RoomTaxDivisor(iTaxID)))
    End Function
    ''' <summary>Whether the night audit reports leave out the month- and year-to-date columns (SystemParam.SuppressMtdYtd).</summary>
    Public Function GetSysParameterSuppressMtdYtd() As Boolean
        Dim o As Object = SQLServer.ExecSQLReturnDT("SELECT SuppressMtdYtd FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)(0)
        Return Not IsDBNull(o) AndAlso CBool(o)
    End Function
#End Region

#Region "Management, sales and revenue"
    ''' <summary>
    ''' What room revenue is divided by to take its taxes out: with iExcludeTax 1 and taxes
    ''' included in the rates (PostFlags.RevTaxInclusive), 1 plus the tax rates (RevTax) of the first room type's room code; else 1.
    ''' </summary>
    Private Function RoomTaxDivisor(ByVal iExcludeTax As Integer) As Decimal
        If iExcludeTax <> 1 OrElse Not Cashiering.IsRevTaxInclusive() Then Return 1D
        Return 1D + QueryDecimal("SELECT ISNULL(SUM(TaxPercent), 0) FROM RevTax WHERE RevAcctCodeID = (SELECT TOP 1 AcctCodeID FROM RoomTypeConfig WHERE AcctCodeID IS NOT NULL ORDER BY RoomTypeID)") / 100D
    End Function

    ''' <summary>The rows of a nightly table (ForecastDate) whose Day ('Sun' … 'Sat') sDayFilter keeps: a day's name, a condition on Day, or ALL/"" for every night.</summary>
    Private Function ByDay(ByVal dt As DataTable, ByVal sDayFilter As String) As DataTable
        If Not dt.Columns.Contains("Day") Then
            dt.Columns.Add("Day", GetType(String))
            For Each r As DataRow In dt.Rows
                r("Day") = CDate(r("ForecastDate")).ToString("ddd", Globalization.CultureInfo.InvariantCulture)
            Next
        End If
        Dim sFilter As String = Trim(sDayFilter & "")
        If sFilter <> "" AndAlso sFilter.ToUpper <> "ALL" Then
            If Not sFilter.Contains("=") Then sFilter = "Day = '" & sFilter.Replace("'", "''") & "'"
            For Each r As DataRow In dt.Select("NOT (" & sFilter & ")")
                r.Delete()
            Next
        End If
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>Divides the revenue columns of a table by the tax divisor.</summary>
    Private Function WithoutTax(ByVal dt As DataTable, ByVal decDivisor As Decimal, ByVal ParamArray sColumns() As String) As DataTable
        If decDivisor = 1D Then Return dt
        For Each r As DataRow In dt.Rows
            For Each c As String In sColumns
                If Not IsDBNull(r(c)) Then r(c) = Math.Round(CDec(r(c)) / decDivisor, 2)
            Next
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' The statistics of each night from dFrom to dTo (those of the day sDayOfWeek, 'Sun' …,
    ''' when bByDayOfWeek): the rooms and guests of the reservations that stay, revenue and ADR
    ''' (taxes out with iExcludeTax 1); with bIncLastYear also the same night a year before (…LY).
    ''' </summary>
    Public Function GetStatisticsRecap(ByVal dFrom As Date, ByVal dTo As Date, ByVal bIncLastYear As Boolean, ByVal bByDayOfWeek As Boolean, ByVal sDayOfWeek As String, ByVal iExcludeTax As Integer) As DataTable
        Dim decDivisor As Decimal = RoomTaxDivisor(iExcludeTax)
        Dim dt As DataTable = WithoutTax(NightFigures("usp_VM_GetStatisticsRecap", dFrom, dTo, "(1, 2, 3, 4)"), decDivisor, "RoomRevenue", "ADR")
        If bIncLastYear Then
            Dim dtLY As DataTable = WithoutTax(NightFigures("LY", dFrom.AddYears(-1), dTo.AddYears(-1), "(1, 2, 3, 4)"), decDivisor, "RoomRevenue", "ADR")
            For Each c As String In {"RoomsOccupied", "OccPercent", "RoomRevenue", "ADR", "Adults", "Kids"}
                dt.Columns.Add(c & "LY", dtLY.Columns(c).DataType)
                For i As Integer = 0 To dt.Rows.Count - 1
                    dt.Rows(i)(c & "LY") = dtLY.Rows(i)(c)
                Next
            Next
        End If
        Return ByDay(dt, If(bByDayOfWeek, sDayOfWeek, ""))
    End Function

    ''' <summary>The weekday name ('Sun' … 'Sat') of the date expression sDate.</summary>
    Private Function DayName(ByVal sDate As String) As String
        Return "CASE DATEPART(weekday, " & sDate & ") WHEN 1 THEN 'Sun' WHEN 2 THEN 'Mon' WHEN 3 THEN 'Tue' WHEN 4 THEN 'Wed' WHEN 5 THEN 'Thu' WHEN 6 THEN 'Fri' ELSE 'Sat' END"
    End Function

    ''' <summary>
    ''' The revenue posted from dFrom to dTo (revenue codes; taxes left out with iExcludeTax 1 when
    ''' the screen offers it, bTaxOption) by day and accounting code, with its Day and department
    ''' (posting type), kept by sSelRule (a condition on Day when bByDayOfWeek).
    ''' </summary>
    Public Function GetRevenueSummary(ByVal dFrom As Date, ByVal dTo As Date, ByVal bByDayOfWeek As Boolean, ByVal sSelRule As String, ByVal iExcludeTax As Integer, ByVal bTaxOption As Boolean) As DataTable
        Dim sSQL As String = "SELECT CAST(C.PostedDate AS date) AS PostingDate, " & DayName("C.PostedDate") & " AS Day, AC.AcctCode, AC.Description, AC.AcctPostingTypeID, " &
            "PT.Description AS Department, COUNT(*) AS Items, SUM(C.PostingAmount) AS Amount FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID " &
            "LEFT JOIN AcctPostingType PT ON PT.AcctPostingTypeID = AC.AcctPostingTypeID WHERE C.Void = 0 AND AC.AcctTypeID = 1 AND CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)" &
            If(bTaxOption AndAlso iExcludeTax = 1, " AND ISNULL(AC.AcctRevTypeID, 0) <> 1", "") &
            " GROUP BY CAST(C.PostedDate AS date), " & DayName("C.PostedDate") & ", AC.AcctCode, AC.Description, AC.AcctPostingTypeID, PT.Description"
        Return Query("usp_VM_GetRevenueSummary", Filtered(sSQL, If(bByDayOfWeek, sSelRule, ""), "PostingDate, AcctCode"), Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>The revenue posted from dFrom to dTo by department (posting type) and accounting code: Items, Amount, and its share of the department (taxes left out with iExcludeTax 1).</summary>
    Public Function GetOperDepSum(ByVal dFrom As Date, ByVal dTo As Date, ByVal iExcludeTax As Integer) As DataTable
        Dim dt As DataTable = Query("usp_VM_GetOperDepSum", "SELECT AC.AcctPostingTypeID, ISNULL(PT.Description, '') AS Department, AC.AcctCode, AC.Description, COUNT(*) AS Items, SUM(C.PostingAmount) AS Amount " &
            "FROM CashieringTransLog C JOIN AccountingCode AC ON AC.AcctCodeID = C.AcctCodeID LEFT JOIN AcctPostingType PT ON PT.AcctPostingTypeID = AC.AcctPostingTypeID " &
            "WHERE C.Void = 0 AND AC.AcctTypeID = 1 AND CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)" & If(iExcludeTax = 1, " AND ISNULL(AC.AcctRevTypeID, 0) <> 1", "") &
            " GROUP BY AC.AcctPostingTypeID, PT.Description, AC.AcctCode, AC.Description ORDER BY AC.AcctPostingTypeID, AC.AcctCode", Param("@A", dFrom.Date), Param("@B", dTo.Date))
        dt.Columns.Add("PercentOfDepartment", GetType(Decimal))
        For Each r As DataRow In dt.Rows
            Dim decDept As Decimal = 0D
            For Each r2 As DataRow In dt.Select("Department = '" & CStr(r("Department")).Replace("'", "''") & "'")
                decDept += CDec(r2("Amount"))
            Next
            r("PercentOfDepartment") = If(decDept = 0, 0D, Math.Round(100D * CDec(r("Amount")) / decDept, 2))
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The census from dFrom to dTo by month: the nights stayed (RoomNights), guest nights, arrivals, room revenue, ADR and occupancy.</summary>
    Public Function GetCensus(ByVal dFrom As Date, ByVal dTo As Date, ByVal iExcludeTax As Integer) As DataTable
        Dim dtNights As DataTable = WithoutTax(NightFigures("Nights", dFrom, dTo, "(1, 2, 3, 4)"), RoomTaxDivisor(iExcludeTax), "RoomRevenue")
        Dim dt As New DataTable("usp_VM_GetCensus")
        For Each c As String In {"Month:DateTime", "RoomsAvailable:Int32", "RoomNights:Int32", "GuestNights:Int32", "Adults:Int32", "Kids:Int32", "Arrivals:Int32", "RoomRevenue:Decimal", "ADR:Decimal", "OccPercent:Decimal"}
            dt.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
        Next
        For Each r As DataRow In dtNights.Rows
            Dim dMonth As Date = MonthStart(CDate(r("ForecastDate")))
            Dim rMonth As DataRow = dt.Rows.Cast(Of DataRow).FirstOrDefault(Function(x) CDate(x("Month")) = dMonth)
            If rMonth Is Nothing Then rMonth = dt.Rows.Add(dMonth, 0, 0, 0, 0, 0, 0, 0D, 0D, 0D)
            rMonth("RoomsAvailable") = CInt(rMonth("RoomsAvailable")) + CInt(r("Available"))
            rMonth("RoomNights") = CInt(rMonth("RoomNights")) + CInt(r("RoomsOccupied"))
            rMonth("Adults") = CInt(rMonth("Adults")) + CInt(r("Adults"))
            rMonth("Kids") = CInt(rMonth("Kids")) + CInt(r("Kids"))
            rMonth("GuestNights") = CInt(rMonth("Adults")) + CInt(rMonth("Kids"))
            rMonth("Arrivals") = CInt(rMonth("Arrivals")) + CInt(r("Arrivals"))
            rMonth("RoomRevenue") = CDec(rMonth("RoomRevenue")) + CDec(r("RoomRevenue"))
        Next
        For Each r As DataRow In dt.Rows
            r("ADR") = If(CInt(r("RoomNights")) = 0, 0D, Math.Round(CDec(r("RoomRevenue")) / CInt(r("RoomNights")), 2))
            r("OccPercent") = If(CInt(r("RoomsAvailable")) = 0, 0D, Math.Round(100D * CInt(r("RoomNights")) / CInt(r("RoomsAvailable")), 2))
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The rooms of groups allocated on the night @D and not yet picked up by their reservations (of the room type @RT; 0 all).</summary>
    Private Const GROUP_NOT_PICKED_UP As String =
        "SELECT ISNULL(SUM(CASE WHEN X.Allocated > X.PickedUp THEN X.Allocated - X.PickedUp ELSE 0 END), 0) FROM (SELECT D.NumberRoomsAllocated AS Allocated, " &
        "(SELECT COUNT(*) FROM Reservation R WHERE R.GroupID = D.GroupID AND R.RoomTypeID = D.RoomTypeID AND R.ResStatusID IN (1, 3, 4) " &
        "AND CAST(R.ArrivalDate AS date) <= CAST(@D AS date) AND CAST(R.DepartureDate AS date) > CAST(@D AS date)) AS PickedUp " &
        "FROM GroupAllocationDetail D JOIN GroupAllocation GA ON GA.GroupAllocationID = D.GroupID WHERE ISNULL(GA.ResStatusID, 0) <> 5 AND CAST(D.DateReserved AS date) = CAST(@D AS date) AND (@RT = 0 OR D.RoomTypeID = @RT)) AS X"

    ''' <summary>
    ''' The occupancy forecast of each night from dFrom to dTo (the day sDayOfWeek, 'Sun' …, or
    ''' ALL): the rooms sold (checked in, guaranteed, on hold), with iGAOption 1 also the group
    ''' rooms allocated and not picked up (GroupNotPickedUp), occupancy and revenue (taxes left out
    ''' with iIncludeTax 0); bDetail adds a row a room type and night (RoomType).
    ''' </summary>
    Public Function OccupancyForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDayOfWeek As String, ByVal bDetail As Boolean, ByVal iGAOption As Integer, ByVal iIncludeTax As Integer) As DataTable
        Dim dt As DataTable = WithoutTax(NightFigures("usp_VM_OccupancyForecast", dFrom, dTo, "(1, 3, 4)"), RoomTaxDivisor(If(iIncludeTax = 1, 0, 1)), "RoomRevenue", "ADR")
        dt.Columns.Add("RoomType", GetType(String))
        dt.Columns.Add("GroupNotPickedUp", GetType(Integer))
        dt.Columns.Add("ProjectedOccupied", GetType(Integer))
        dt.Columns.Add("ProjectedOccPercent", GetType(Decimal))
        For Each r As DataRow In dt.Select()
            r("RoomType") = "ALL"
            ProjectNight(r, If(iGAOption = 1, CInt(QueryDecimal(GROUP_NOT_PICKED_UP, Param("@D", CDate(r("ForecastDate"))), Param("@RT", 0))), 0))
            If bDetail Then
                For Each rType As DataRow In Query("RoomTypes", "SELECT RT.RoomTypeID, RT.RoomType, (SELECT COUNT(*) FROM Room Rm WHERE Rm.RoomTypeID = RT.RoomTypeID AND Rm.OutOfService = 0) AS Rooms, " &
                        "(SELECT COUNT(*) FROM Reservation R WHERE R.RoomTypeID = RT.RoomTypeID AND R.ResStatusID IN (1, 3, 4) AND R.NoShow = 0 AND " & STAYS_NIGHT & ") AS Sold FROM RoomTypeConfig RT ORDER BY RT.RoomType",
                        Param("@D", CDate(r("ForecastDate")))).Rows
                    Dim rDetail As DataRow = dt.NewRow
                    rDetail("ForecastDate") = r("ForecastDate")
                    rDetail("DayOfWeek") = r("DayOfWeek")
                    rDetail("RoomType") = rType("RoomType")
                    rDetail("TotalRooms") = rType("Rooms")
                    rDetail("Available") = rType("Rooms")
                    rDetail("RoomsOccupied") = rType("Sold")
                    rDetail("Vacant") = Math.Max(0, CInt(rType("Rooms")) - CInt(rType("Sold")))
                    rDetail("OccPercent") = If(CInt(rType("Rooms")) = 0, 0D, Math.Round(100D * CInt(rType("Sold")) / CInt(rType("Rooms")), 2))
                    ProjectNight(rDetail, If(iGAOption = 1, CInt(QueryDecimal(GROUP_NOT_PICKED_UP, Param("@D", CDate(r("ForecastDate"))), Param("@RT", rType("RoomTypeID")))), 0))
                    dt.Rows.Add(rDetail)
                Next
            End If
        Next
        Dim dv As New DataView(dt, "", "ForecastDate, RoomType", DataViewRowState.CurrentRows)
        Dim dtSorted As DataTable = dv.ToTable("usp_VM_OccupancyForecast")
        Return ByDay(dtSorted, sDayOfWeek)
    End Function

    Private Sub ProjectNight(ByVal r As DataRow, ByVal iNotPickedUp As Integer)
        r("GroupNotPickedUp") = iNotPickedUp
        r("ProjectedOccupied") = CInt(r("RoomsOccupied")) + iNotPickedUp
        r("ProjectedOccPercent") = If(CInt(r("Available")) <= 0, 0D, Math.Round(100D * CInt(r("ProjectedOccupied")) / CInt(r("Available")), 2))
    End Sub

    ''' <summary>The revenue forecast of each night from dFrom to dTo: the rooms sold (on hold too with iIncludeHLD 1) and their revenue and ADR (taxes left out with iIncludeTax 0), kept by sDayOfWeek (a condition on Day).</summary>
    Public Function RevenueForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal iIncludeHLD As Integer, ByVal sDayOfWeek As String, ByVal iIncludeTax As Integer) As DataTable
        Return ByDay(WithoutTax(NightFigures("usp_VM_RevenueForecast", dFrom, dTo, If(iIncludeHLD = 1, "(1, 3, 4)", "(1, 3)")), RoomTaxDivisor(If(iIncludeTax = 1, 0, 1)), "RoomRevenue", "ADR"), sDayOfWeek)
    End Function

    ''' <summary>
    ''' The yield forecast of each night from dFrom to dTo: the occupancy forecast with the night's
    ''' rate tier (RateTierByDate, the lowest set for the night; else 1) and the rack rate of each
    ''' room type at it (RackRate of the first room type), kept by sDayOfWeek.
    ''' </summary>
    Public Function YieldMgtForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDayOfWeek As String, ByVal iIncludeTax As Integer) As DataTable
        Dim dt As DataTable = WithoutTax(NightFigures("usp_VM_YieldMgtForecast", dFrom, dTo, "(1, 3, 4)"), RoomTaxDivisor(If(iIncludeTax = 1, 0, 1)), "RoomRevenue", "ADR")
        dt.Columns.Add("TierLevel", GetType(Integer))
        dt.Columns.Add("TierRate", GetType(Decimal))
        For Each r As DataRow In dt.Rows
            Dim d As Date = CDate(r("ForecastDate"))
            Dim decTier As Decimal = QueryDecimal("SELECT MIN(TierLevel) FROM RateTierByDate WHERE CAST(TierDate AS date) = CAST(@D AS date)", Param("@D", d))
            r("TierLevel") = If(decTier = 0, 1, CInt(decTier))
            r("TierRate") = QueryDecimal("SELECT TOP 1 RR.Rate FROM RoomRate RR JOIN RoomTypeConfig RT ON RT.RoomTypeID = RR.RoomTypeID WHERE CAST(RR.RateDate AS date) = CAST(@D AS date) " &
                                         "AND RR.TierLevel = @Tier ORDER BY RT.RoomType", Param("@D", d), Param("@Tier", r("TierLevel")))
        Next
        dt.AcceptChanges()
        Return ByDay(dt, sDayOfWeek)
    End Function

    ''' <summary>The nights from @A to @B of the reservations to come or in the house (checked in, guaranteed, on hold), with their rate (ResRateTier T of reservation R).</summary>
    Private Function ForecastNights(ByVal sExtraColumns As String, ByVal sJoins As String) As String
        Return "SELECT CAST(T.TierDate AS date) AS ForecastDate, " & DayName("T.TierDate") & " AS Day, " & NightRate("T") & " AS Revenue" & sExtraColumns &
               " FROM ResRateTier T JOIN Reservation R ON R.ResID = T.ResID" & sJoins & " WHERE R.ResStatusID IN (1, 3, 4) AND R.NoShow = 0 AND CAST(T.TierDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date) " &
               "AND CAST(T.TierDate AS date) >= CAST(R.ArrivalDate AS date) AND CAST(T.TierDate AS date) < CAST(R.DepartureDate AS date)"
    End Function

    ''' <summary>The market mix forecast: the rooms and revenue of each night from dFrom to dTo by market segment, kept by sCriteria (on ForecastDate, Day, MarketSegment).</summary>
    Public Function MarketMixForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, ByVal iIncludeTax As Integer) As DataTable
        Dim sNights As String = ForecastNights(", ISNULL(MS.MarketSegment, '') AS MarketSegment, MS.Description AS MarketDescription", " LEFT JOIN SalesMarketSegment MS ON MS.MarketSegID = R.MarketSegmentID")
        Return WithoutTax(Query("usp_VM_MarketMixForecast", "SELECT X.ForecastDate, X.Day, X.MarketSegment, MIN(X.MarketDescription) AS MarketDescription, COUNT(*) AS Rooms, SUM(X.Revenue) AS Revenue FROM (" &
            Filtered(sNights, sCriteria) & ") AS X GROUP BY X.ForecastDate, X.Day, X.MarketSegment ORDER BY X.ForecastDate, X.MarketSegment", Param("@A", dFrom.Date), Param("@B", dTo.Date)),
            RoomTaxDivisor(If(iIncludeTax = 1, 0, 1)), "Revenue")
    End Function

    ''' <summary>The market mix forecast's totals by market segment over the dates (for its graph), with each segment's share of the rooms.</summary>
    Public Function MarketMixForecastGraph(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, ByVal iIncludeTax As Integer) As DataTable
        Dim dt As DataTable = MarketMixForecast(dFrom, dTo, sCriteria, iIncludeTax)
        Dim dtGraph As New DataTable("usp_VM_MarketMixForecastGraph")
        dtGraph.Columns.Add("MarketSegment", GetType(String))
        dtGraph.Columns.Add("Rooms", GetType(Integer))
        dtGraph.Columns.Add("Revenue", GetType(Decimal))
        dtGraph.Columns.Add("PercentOfRooms", GetType(Decimal))
        Dim iAll As Integer = 0
        For Each r As DataRow In dt.Rows
            Dim rSeg As DataRow = dtGraph.Rows.Cast(Of DataRow).FirstOrDefault(Function(x) CStr(x("MarketSegment")) = CStr(r("MarketSegment")))
            If rSeg Is Nothing Then rSeg = dtGraph.Rows.Add(r("MarketSegment"), 0, 0D, 0D)
            rSeg("Rooms") = CInt(rSeg("Rooms")) + CInt(r("Rooms"))
            rSeg("Revenue") = CDec(rSeg("Revenue")) + CDec(r("Revenue"))
            iAll += CInt(r("Rooms"))
        Next
        For Each r As DataRow In dtGraph.Rows
            r("PercentOfRooms") = If(iAll = 0, 0D, Math.Round(100D * CInt(r("Rooms")) / iAll, 2))
        Next
        dtGraph.AcceptChanges()
        Return dtGraph
    End Function

    ''' <summary>
    ''' The groups' rooms of each night from dFrom to dTo by room type: Allocated, PickedUp (their
    ''' reservations staying), Remaining, the allocation's rate and the revenue picked up, kept by
    ''' sWhere (on GroupID, GroupName); taxes left out with iIncludeTax 0.
    ''' </summary>
    Private Function GroupNights(ByVal dFrom As Date, ByVal dTo As Date, ByVal sWhere As String, ByVal iIncludeTax As Integer) As DataTable
        Const sPicked As String = " FROM Reservation R WHERE R.GroupID = D.GroupID AND R.RoomTypeID = D.RoomTypeID AND R.ResStatusID IN (1, 2, 3, 4) AND R.NoShow = 0 " &
            "AND CAST(R.ArrivalDate AS date) <= CAST(D.DateReserved AS date) AND CAST(R.DepartureDate AS date) > CAST(D.DateReserved AS date)"
        Dim sSQL As String = "SELECT GA.GroupAllocationID AS GroupID, GA.GroupName, GA.ArrivalDate, GA.DepartureDate, S.ResStatus AS Status, CAST(D.DateReserved AS date) AS ForecastDate, RT.RoomType, " &
            "D.NumberRoomsAllocated AS Allocated, (SELECT COUNT(*)" & sPicked & ") AS PickedUp, D.RoomRate AS Rate, " &
            "(SELECT ISNULL(SUM(" & NightRate("T") & "), 0) FROM ResRateTier T WHERE CAST(T.TierDate AS date) = CAST(D.DateReserved AS date) AND T.ResID IN (SELECT R.ResID" & sPicked & ")) AS Revenue " &
            "FROM GroupAllocationDetail D JOIN GroupAllocation GA ON GA.GroupAllocationID = D.GroupID LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = D.RoomTypeID " &
            "LEFT JOIN ResStatus S ON S.ResStatusID = GA.ResStatusID WHERE ISNULL(GA.ResStatusID, 0) <> 5 AND CAST(D.DateReserved AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date)"
        Dim dt As DataTable = Query("GroupNights", Filtered(sSQL, sWhere, "GroupName, ForecastDate, RoomType"), Param("@A", dFrom.Date), Param("@B", dTo.Date))
        dt.Columns.Add("Remaining", GetType(Integer))
        For Each r As DataRow In dt.Rows
            r("Remaining") = Math.Max(0, CInt(r("Allocated")) - CInt(r("PickedUp")))
        Next
        dt.AcceptChanges()
        Return WithoutTax(dt, RoomTaxDivisor(If(iIncludeTax = 1, 0, 1)), "Revenue")
    End Function

    ''' <summary>The group forecast by group, night and room type (GroupNights).</summary>
    Public Function GetGroupForeCast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sWhere As String, ByVal iIncludeTax As Integer) As DataTable
        Dim dt As DataTable = GroupNights(dFrom, dTo, sWhere, iIncludeTax)
        dt.TableName = "usp_VM_GetGroupForeCast"
        Return dt
    End Function

    ''' <summary>The group forecast over more than two weeks: each group's and room type's totals over the dates (Nights, Allocated, PickedUp, Remaining, Revenue).</summary>
    Public Function GetGroupForeCastMoreThan2Wk(ByVal dFrom As Date, ByVal dTo As Date, ByVal sWhere As String, ByVal iIncludeTax As Integer) As DataTable
        Dim dtNights As DataTable = GroupNights(dFrom, dTo, sWhere, iIncludeTax)
        Dim dt As New DataTable("usp_VM_GetGroupForeCastMoreThan2Wk")
        For Each c As String In {"GroupID:Int32", "GroupName:String", "ArrivalDate:DateTime", "DepartureDate:DateTime", "Status:String", "RoomType:String", "Nights:Int32",
                                 "Allocated:Int32", "PickedUp:Int32", "Remaining:Int32", "Revenue:Decimal"}
            dt.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
        Next
        For Each r As DataRow In dtNights.Rows
            Dim rSum As DataRow = dt.Rows.Cast(Of DataRow).FirstOrDefault(Function(x) CInt(x("GroupID")) = CInt(r("GroupID")) AndAlso CStr(x("RoomType") & "") = CStr(r("RoomType") & ""))
            If rSum Is Nothing Then rSum = dt.Rows.Add(r("GroupID"), r("GroupName"), r("ArrivalDate"), r("DepartureDate"), r("Status"), r("RoomType"), 0, 0, 0, 0, 0D)
            rSum("Nights") = CInt(rSum("Nights")) + 1
            For Each c As String In {"Allocated", "PickedUp", "Remaining"}
                rSum(c) = CInt(rSum(c)) + CInt(r(c))
            Next
            rSum("Revenue") = CDec(rSum("Revenue")) + CDec(r("Revenue"))
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' The forecast from dFrom to dTo by the report type's entity (iType as GetHistoryReports:
    ''' 0 source … 8 discount code): AcctID, AcctDesc, the rooms (nights) and revenue of each night
    ''' (ForecastDate), or with iMoreThan2Wk 1 their totals over the dates; taxes left out with
    ''' iIncludeTax 0. sSummary changes nothing.
    ''' </summary>
    Public Function GetForecastOtherReports(ByVal dFrom As Date, ByVal dTo As Date, ByVal iType As Integer, ByVal sSummary As String, ByVal iIncludeTax As Integer, ByVal iMoreThan2Wk As Integer) As DataTable
        Dim aKey() As String
        Select Case iType
            Case 0 : aKey = {"R.SourceCodeID", "SalesSourceCode", "SourceCodeID", "SourceCode", "ISNULL(E.CompanyName, E.Description)"}
            Case 1 : aKey = {"R.TravelAgentID", "TravelAgent", "TravelAgentID", "IATA", "E.AgencyName"}
            Case 2 : aKey = {"(SELECT MIN(F.CLID) FROM ReservationSubFolio F WHERE F.ResID = R.ResID)", "CityLedger", "CLID", "CLAcct", "E.Company"}
            Case 3 : aKey = {"R.MarketSegmentID", "SalesMarketSegment", "MarketSegID", "MarketSegment", "E.Description"}
            Case 4 : aKey = {"R.ReferralMethodID", "SalesReferralCode", "ReferralCodeID", "ReferralCode", "E.Description"}
            Case 5 : aKey = {"R.ReasonForStayID", "SalesReasonForStay", "ReasonCodeID", "ReasonCode", "E.Description"}
            Case 7 : aKey = {"R.RoomTypeID", "RoomTypeConfig", "RoomTypeID", "RoomType", "E.Description"}
            Case 8 : aKey = {"T.DiscountCodeID", "DiscountCode", "DiscountCodeID", "DiscountCode", "E.Description"}
            Case Else : aKey = {"(SELECT G.GuestIncentiveCode FROM GuestHistory G WHERE G.GuestHistoryID = R.GuestHistoryID)", "", "", "", ""}
        End Select
        Dim sNights As String
        If aKey(1) = "" Then
            sNights = ForecastNights(", " & aKey(0) & " AS AcctID, " & aKey(0) & " AS AcctDesc", "") & " AND " & aKey(0) & " IS NOT NULL"
        Else
            sNights = ForecastNights(", E." & aKey(3) & " AS AcctID, " & aKey(4) & " AS AcctDesc", " JOIN " & aKey(1) & " E ON E." & aKey(2) & " = " & aKey(0))
        End If
        Dim sGroup As String = If(iMoreThan2Wk = 1, "", "X.ForecastDate, X.Day, ")
        Return WithoutTax(Query("usp_VM_GetForecastOtherReports", "SELECT " & sGroup & "X.AcctID, MIN(X.AcctDesc) AS AcctDesc, COUNT(*) AS Rooms, SUM(X.Revenue) AS Revenue FROM (" & sNights &
            ") AS X GROUP BY " & sGroup & "X.AcctID ORDER BY X.AcctID" & If(sGroup = "", "", ", X.ForecastDate"), Param("@A", dFrom.Date), Param("@B", dTo.Date)),
            RoomTaxDivisor(If(iIncludeTax = 1, 0, 1)), "Revenue")
    End Function

    ''' <summary>The nights from dFrom to dTo by the reservations' origin (CentralResType: the central reservation interface they came through, LOC Local without one).</summary>
    Private Function OriginNights(ByVal dFrom As Date, ByVal dTo As Date, ByVal iIncludeTax As Integer, ByVal bByNight As Boolean, ByVal aOrigins As List(Of Integer)) As DataTable
        Dim sNights As String = ForecastNights(", ISNULL(R.CentralResTypeID, 0) AS CentralResTypeID, ISNULL(CRT.CentralResType, 'LOC') AS CentralResType, ISNULL(CRT.Description, 'Local') AS OriginDescription",
                                               " LEFT JOIN CentralResType CRT ON CRT.CentralResTypeID = R.CentralResTypeID").Replace("R.ResStatusID IN (1, 3, 4)", "R.ResStatusID IN (1, 2, 3, 4)")
        If aOrigins IsNot Nothing AndAlso aOrigins.Count > 0 Then sNights &= " AND ISNULL(R.CentralResTypeID, 0) IN (" & String.Join(", ", aOrigins) & ")"
        Dim sGroup As String = If(bByNight, "X.ForecastDate, ", "")
        Return WithoutTax(Query("Reservations", "SELECT " & sGroup & "X.CentralResTypeID, X.CentralResType, MIN(X.OriginDescription) AS Description, COUNT(*) AS Rooms, SUM(X.Revenue) AS Revenue FROM (" &
            sNights & ") AS X GROUP BY " & sGroup & "X.CentralResTypeID, X.CentralResType ORDER BY " & sGroup & "X.CentralResTypeID", Param("@A", dFrom.Date), Param("@B", dTo.Date)),
            RoomTaxDivisor(If(iIncludeTax = 1, 0, 1)), "Revenue")
    End Function

    ''' <summary>
    ''' The reservations' origin of each night from dFrom to dTo ("Reservations": ForecastDate,
    ''' CentralResTypeID, CentralResType, Rooms, Revenue) for the origins iCR0 … iCR3 chosen (-1
    ''' none chosen; all when none is).
    ''' </summary>
    Public Function ReservationOrigination(ByVal dFrom As Date, ByVal dTo As Date, ByVal iIncludeTax As Integer, ByVal iCR0 As Integer, ByVal iCR1 As Integer, ByVal iCR2 As Integer, ByVal iCR3 As Integer) As DataSet
        Dim ds As New DataSet("Reservations")
        ds.Tables.Add(OriginNights(dFrom, dTo, iIncludeTax, True, {iCR0, iCR1, iCR2, iCR3}.Where(Function(i) i >= 0).ToList()))
        Return ds
    End Function

    ''' <summary>The reservations' origin over the dates, for the graph ("Reservations": each origin's Rooms and Revenue).</summary>
    Public Function ReservationOriginationGraph(ByVal dFrom As Date, ByVal dTo As Date, ByVal iIncludeTax As Integer) As DataSet
        Dim ds As New DataSet("Reservations")
        ds.Tables.Add(OriginNights(dFrom, dTo, iIncludeTax, False, Nothing))
        Return ds
    End Function

    ''' <summary>
    ''' The projected occupancy of each night from dFrom to dTo whose weekday sDOWFilter keeps
    ''' (seven 0/1 digits, Sunday first; all 0 or empty: every day): the rooms on the books,
    ''' capacity, occupancy, and the comparison (iComparison 0 historicals: the occupancy of the
    ''' same night a year before; 1 budgets: RevMgmtBudget's weekday or weekend occupancy).
    ''' </summary>
    Public Function RevMngProjOcc(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDOWFilter As String, ByVal iComparison As Integer) As DataTable
        Dim dt As DataTable = NightFigures("usp_VM_RevMngProjOcc", dFrom, dTo, "(1, 3, 4)")
        dt.Columns.Add("Day", GetType(String))
        dt.Columns.Add("ComparisonOcc", GetType(Decimal))
        dt.Columns.Add("Variance", GetType(Decimal))
        Dim sDOW As String = Trim(sDOWFilter & "")
        For Each r As DataRow In dt.Select()
            Dim d As Date = CDate(r("ForecastDate"))
            If sDOW.Length = 7 AndAlso sDOW.Contains("1") AndAlso sDOW(CInt(d.DayOfWeek)) <> "1"c Then
                r.Delete()
                Continue For
            End If
            r("Day") = d.ToString("ddd", Globalization.CultureInfo.InvariantCulture)
            Dim decComp As Decimal
            If iComparison = 1 Then
                decComp = QueryDecimal("SELECT TOP 1 CASE WHEN @Weekend = 1 THEN WeekendOcc ELSE WeekdayOcc END FROM RevMgmtBudget WHERE CAST(BudgetDate AS date) = CAST(@D AS date)",
                                       Param("@D", d), Param("@Weekend", If(Utility.IsWeekEnd(d), 1, 0)))
            Else
                decComp = CDec(NightFigures("LY", d.AddYears(-1), d.AddYears(-1), "(1, 2)").Rows(0)("OccPercent"))
            End If
            r("ComparisonOcc") = decComp
            r("Variance") = CDec(r("OccPercent")) - decComp
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>The rate tier changes made from dFrom to dTo (RevMgmtRateTierHistory) with who made them; iRoomTypeID changes nothing (the history is kept for all room types).</summary>
    Public Function RevMngRateHistory(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer) As DataTable
        Return Query("usp_VM_RevMngRateHistory", "SELECT H.*, (SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = H.EmployeeID) AS ChangedBy FROM RevMgmtRateTierHistory H " &
                     "WHERE CAST(H.RateTieringHistoryDateTime AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date) ORDER BY H.RateTieringHistoryDateTime, H.ProjectedDate", Param("@A", dFrom.Date), Param("@B", dTo.Date))
    End Function

    ''' <summary>The point-of-sale items (POS_Item) posted from @A to @B in the revenue center @RC (0 or less all), with their posting, ticket and item code.</summary>
    Private Const POS_ITEMS As String =
        " FROM POS_Item I JOIN POS_Ticket K ON K.TicketID = I.TicketID JOIN CashieringTransLog C ON C.CashTransLogID = I.CashTransLogID LEFT JOIN POS_RevenueCenter RC ON RC.RevenueCenterID = K.RevenueCenterID " &
        "LEFT JOIN POS_AcctCode PA ON PA.POS_AcctCodeID = I.POS_AcctCodeID WHERE C.Void = 0 AND CAST(C.PostedDate AS date) BETWEEN CAST(@A AS date) AND CAST(@B AS date) AND (@RC <= 0 OR K.RevenueCenterID = @RC)"

    ''' <summary>
    ''' The point-of-sale sales from dFrom to dTo by day and revenue center: Tickets, Items and Amount
    ''' of the items sold (those of an item code, as the close-ticket screen counts them; a ticket's
    ''' tips, taxes and payments are postings of it too, but no items).
    ''' </summary>
    Public Function GetPOS_SalesReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRevenueCenterID As Integer) As DataTable
        Return Query("usp_VM_GetPOS_SalesReport", "SELECT CAST(C.PostedDate AS date) AS SaleDate, RC.RevenueCenterDescription AS RevenueCenter, COUNT(DISTINCT I.TicketID) AS Tickets, COUNT(*) AS Items, " &
            "SUM(C.PostingAmount) AS Amount" & POS_ITEMS & " AND I.POS_AcctCodeID IS NOT NULL GROUP BY CAST(C.PostedDate AS date), RC.RevenueCenterDescription " &
            "ORDER BY SaleDate, RevenueCenter", Param("@A", dFrom.Date), Param("@B", dTo.Date), Param("@RC", iRevenueCenterID))
    End Function

    ''' <summary>The point-of-sale items sold (those of an item code) from dFrom to dTo by item code: Quantity and Amount.</summary>
    Public Function GetPOS_ItemsReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRevenueCenterID As Integer) As DataTable
        Return Query("usp_VM_GetPOS_ItemsReport", "SELECT RC.RevenueCenterDescription AS RevenueCenter, PA.POS_AcctCode, ISNULL(PA.POS_AcctCodeDescription, C.Description) AS Description, " &
            "COUNT(*) AS Quantity, SUM(C.PostingAmount) AS Amount" & POS_ITEMS & " AND I.POS_AcctCodeID IS NOT NULL GROUP BY RC.RevenueCenterDescription, PA.POS_AcctCode, ISNULL(PA.POS_AcctCodeDescription, C.Description) " &
            "ORDER BY RevenueCenter, POS_AcctCode", Param("@A", dFrom.Date), Param("@B", dTo.Date), Param("@RC", iRevenueCenterID))
    End Function

    ''' <summary>The tips posted from dFrom to dTo (the revenue center's tip code) by ticket, with the server who opened it.</summary>
    Public Function GetPOS_TipsReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRevenueCenterID As Integer) As DataTable
        Return Query("usp_VM_GetPOS_TipsReport", "SELECT CAST(C.PostedDate AS date) AS TipDate, RC.RevenueCenterDescription AS RevenueCenter, K.TicketID, K.TicketBy, " &
            "(SELECT TOP 1 E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = K.TicketBy) AS Server, SUM(C.PostingAmount) AS Tip" & POS_ITEMS & " AND C.AcctCodeID = RC.TipAcctCodeID " &
            "GROUP BY CAST(C.PostedDate AS date), RC.RevenueCenterDescription, K.TicketID, K.TicketBy ORDER BY TipDate, K.TicketID", Param("@A", dFrom.Date), Param("@B", dTo.Date), Param("@RC", iRevenueCenterID))
    End Function

    ''' <summary>The warranty records (the items in the rooms and common areas) that the search screen's filter keeps (on RoomNumber, Area, Description, SerialNumber).</summary>
    Public Function MaintWarrantyListReport(ByVal sFilter As String) As DataTable
        Return Query("usp_VM_MaintWarrantyListReport", Filtered(Maintenance.WarrantyRecords(), sFilter, "RoomNumber, Area, Description"))
    End Function

    ''' <summary>The work order's lines (the program's table function udf_VM_MaintWorkOrder), with the caller's extra WHERE clause.</summary>
    Public Function MaintWorkOrderReport(ByVal iMaintWorkOrderID As Integer, ByVal sWhere As String) As DataTable
        Dim p() As SqlParameter = {New SqlParameter("@ID", iMaintWorkOrderID)}
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM udf_VM_MaintWorkOrder(@ID) " & sWhere, p, "udf_VM_MaintWorkOrder")
    End Function
#End Region

End Module
