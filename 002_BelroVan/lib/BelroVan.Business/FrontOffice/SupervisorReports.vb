Imports BelroVan.Business.Globals

''' <summary>
''' The supervisor's lists of lost business (early check-outs, regrets), of the reasons for stay
''' and of the day's arrivals with their details.
''' </summary>
Partial Public NotInheritable Class Supervisor

    ''' <summary>
    ''' The early check-outs entered between two dates (ECOReason): posted date, reason, guest,
    ''' phone, room, CheckedOutByID and posted time, in the order of the early check-out grid.
    ''' </summary>
    Public Shared Function GetEarlyCO(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT CONVERT(date, O.ReasonDate) AS PostedDate, O.Reason, LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS GuestName, " &
                       "ISNULL(G.Telephone, '') AS Telephone, ISNULL(Room.RoomNumber, '') AS RoomNumber, O.EmployeeID AS CheckedOutByID, CONVERT(varchar(8), O.ReasonDate, 108) AS PostedTime " &
                       "FROM ECOReason O LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = O.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = F.ResID " &
                       "LEFT JOIN Room ON Room.RoomID = ISNULL(F.RoomID, R.RoomID) LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(F.GuestHistoryID, R.GuestHistoryID) " &
                       "WHERE CONVERT(date, O.ReasonDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) ORDER BY O.ReasonDate", "EarlyCO", P("@S", SqlDate(dStart)), P("@E", SqlDate(dEnd)))
    End Function

    ''' <summary>The regret reasons (RegretReason), to add to and save with UpdateDataTable.</summary>
    Public Shared Function GetRegretReason() As DataTable
        Return QueryDT("SELECT RegretReasonID, RegretReason FROM RegretReason ORDER BY RegretReason", "RegretReason")
    End Function

    ''' <summary>
    ''' The regrets (ResRegret) entered between two dates, of one reason (-1 all): EnteredDate,
    ''' EnteredTime, RegretReasonID, EnteredByID. A date left at the default date is no bound.
    ''' </summary>
    Public Shared Function GetResRegret(ByVal dStart As Date, ByVal dEnd As Date, ByVal iRegretReasonID As Integer) As DataTable
        Dim sSQL As String = "SELECT EnteredDate, EnteredTime, RegretReasonID, EnteredByID FROM ResRegret WHERE (@Reason = -1 OR RegretReasonID = @Reason)"
        If dStart.Date <> VM_Date.gdatDefaultDate.Date Then sSQL &= " AND CONVERT(date, EnteredDate) >= CONVERT(date, @S)"
        If dEnd.Date <> VM_Date.gdatDefaultDate.Date Then sSQL &= " AND CONVERT(date, EnteredDate) <= CONVERT(date, @E)"
        Return QueryDT(sSQL & " ORDER BY EnteredDate, EnteredTime", "ResRegret", P("@Reason", iRegretReasonID), P("@S", SqlDate(dStart)), P("@E", SqlDate(dEnd)))
    End Function

    ''' <summary>
    ''' The reservations made between two dates with a reason for stay: date made, reason,
    ''' arrival, guest, phone, status, room and the clerk's EmployeeID (as text).
    ''' </summary>
    Public Shared Function GetResReasonForStay(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT CONVERT(date, R.DateMade) AS DateMade, ISNULL(S.Description, S.ReasonCode) AS Reason, CONVERT(date, R.ArrivalDate) AS ArrivalDate, " &
                       "LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS GuestName, ISNULL(G.Telephone, '') AS Telephone, " &
                       "ISNULL(T.ResStatus, '') AS Status, ISNULL(Room.RoomNumber, '') AS RoomNumber, CAST(R.MadeByID AS nvarchar(50)) AS MadeByID " &
                       "FROM Reservation R JOIN SalesReasonForStay S ON S.ReasonCodeID = R.ReasonForStayID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN ResStatus T ON T.ResStatusID = R.ResStatusID LEFT JOIN Room ON Room.RoomID = R.RoomID " &
                       "WHERE CONVERT(date, R.DateMade) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) ORDER BY R.DateMade, R.ResID", "ResReasonForStay", P("@S", SqlDate(dStart)), P("@E", SqlDate(dEnd)))
    End Function

    ''' <summary>
    ''' The reservations arriving on dArrival that are not yet in the house (guaranteed or hold),
    ''' of a room type (0 all), listed by iListOption: 0 all, 1 individual (no group), 2 by
    ''' confirmation number, 3 by group ID, 4 by group name, 5 by multi-room reservation number
    ''' (2-5 match sSearch). Columns in the grid's order: ResID, GuestName, RoomNumber,
    ''' RoomType, MultiRoomResID, GroupID, Status, ArrivalDate, DepartureDate, RoomTypeID,
    ''' ResStatusID, GuestHistoryID, DoNotMove, Rate (first night), Discount code.
    ''' </summary>
    Public Shared Function GetArrivals(ByVal dArrival As Date, ByVal iRoomTypeID As Integer, ByVal iListOption As Integer, ByVal sSearch As String) As DataTable
        Dim sSQL As String = "SELECT R.ResID, LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) AS GuestName, Room.RoomNumber, C.RoomType, " &
            "R.MultiRoomResID, R.GroupID, ISNULL(T.ResStatus, '') AS Status, R.ArrivalDate, R.DepartureDate, R.RoomTypeID, R.ResStatusID, R.GuestHistoryID, R.DoNotMove, " &
            "(SELECT TOP 1 " & Reports.NightRate("X") & " FROM ResRateTier X WHERE X.ResID = R.ResID ORDER BY X.TierDate) AS Rate, " &
            "(SELECT TOP 1 D.DiscountCode FROM ResRateTier X JOIN DiscountCode D ON D.DiscountCodeID = X.DiscountCodeID WHERE X.ResID = R.ResID ORDER BY X.TierDate) AS Discount " &
            "FROM Reservation R LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN Room ON Room.RoomID = R.RoomID " &
            "LEFT JOIN RoomTypeConfig C ON C.RoomTypeID = R.RoomTypeID LEFT JOIN ResStatus T ON T.ResStatusID = R.ResStatusID " &
            "LEFT JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID " &
            "WHERE CONVERT(date, R.ArrivalDate) = CONVERT(date, @D) AND R.ResStatusID IN (3, 4) AND (@RT = 0 OR R.RoomTypeID = @RT)"
        Dim sKey As String = Trim(sSearch & "")
        Select Case iListOption
            Case 1
                sSQL &= " AND ISNULL(R.GroupID, 0) = 0"
            Case 2
                If sKey <> "" Then sSQL &= " AND (CAST(R.ResID AS nvarchar(50)) = @Key OR UPPER(ISNULL(R.CentralConfNumber, '')) = UPPER(@Key))"
            Case 3
                If sKey <> "" Then sSQL &= " AND CAST(R.GroupID AS nvarchar(50)) = @Key"
            Case 4
                If sKey <> "" Then sSQL &= " AND UPPER(ISNULL(A.GroupName, '')) LIKE UPPER(@Key) + '%'"
            Case 5
                If sKey <> "" Then sSQL &= " AND CAST(R.MultiRoomResID AS nvarchar(50)) = @Key"
        End Select
        Return QueryDT(sSQL & " ORDER BY GuestName", "Arrivals", P("@D", SqlDate(dArrival)), P("@RT", iRoomTypeID), P("@Key", sKey))
    End Function

    ''' <summary>
    ''' One arrival's details: "ArrivalDetail" (guest, group, departure, central number,
    ''' comments, date made, pre-registered, FolioUUID), "ArrivalRate" (ActualRoomRate of the
    ''' first night; 0 when it has no rate) and "ArrivalRequests" (its special requests).
    ''' </summary>
    Public Shared Function GetArrivalDetail(ByVal iResID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT R.ResID, LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS GuestName, ISNULL(A.GroupName, '') AS GroupName, " &
                              "R.DepartureDate, ISNULL(R.CentralConfNumber, '') AS CentralConfNumber, ISNULL(R.Comments, '') AS Comments, ISNULL(R.DateMade, R.ArrivalDate) AS DateMade, " &
                              "R.PreRegistered, ISNULL(R.FolioUUID, '') AS FolioUUID FROM Reservation R LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                              "LEFT JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID WHERE R.ResID = @ID", "ArrivalDetail", P("@ID", iResID)))
        ds.Tables.Add(QueryDT("SELECT ISNULL((SELECT TOP 1 " & Reports.NightRate("X") & " FROM ResRateTier X WHERE X.ResID = @ID ORDER BY X.TierDate), 0) AS ActualRoomRate",
                              "ArrivalRate", P("@ID", iResID)))
        ds.Tables.Add(QueryDT("SELECT RequestDate, Request FROM SpecialRequest WHERE ResID = @ID ORDER BY RequestDate", "ArrivalRequests", P("@ID", iResID)))
        Return ds
    End Function

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>The text of a regret reason ("" when there is none).</summary>
    Public Shared Function GetRegretReason(ByVal iRegretReasonID As Object) As String
        If iRegretReasonID Is Nothing OrElse IsDBNull(iRegretReasonID) Then Return ""
        Return ScalarStr("SELECT RegretReason FROM RegretReason WHERE RegretReasonID = @ID", P("@ID", iRegretReasonID))
    End Function

End Class
