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
        Return QueryDT("SELECT date(O.ReasonDate) AS PostedDate, O.Reason, TRIM(IFNULL(G.FirstName, '') || ' ' || IFNULL(G.LastName, '')) AS GuestName, " &
                       "IFNULL(G.Telephone, '') AS Telephone, IFNULL(Room.RoomNumber, '') AS RoomNumber, O.EmployeeID AS CheckedOutByID, time(O.ReasonDate) AS PostedTime " &
                       "FROM ECOReason O LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = O.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = F.ResID " &
                       "LEFT JOIN Room ON Room.RoomID = IFNULL(F.RoomID, R.RoomID) LEFT JOIN GuestHistory G ON G.GuestHistoryID = IFNULL(F.GuestHistoryID, R.GuestHistoryID) " &
                       "WHERE date(O.ReasonDate) BETWEEN date(@S) AND date(@E) ORDER BY O.ReasonDate", "EarlyCO", P("@S", SqlDate(dStart)), P("@E", SqlDate(dEnd)))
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
        If dStart.Date <> VM_Date.gdatDefaultDate.Date Then sSQL &= " AND date(EnteredDate) >= date(@S)"
        If dEnd.Date <> VM_Date.gdatDefaultDate.Date Then sSQL &= " AND date(EnteredDate) <= date(@E)"
        Return QueryDT(sSQL & " ORDER BY EnteredDate, EnteredTime", "ResRegret", P("@Reason", iRegretReasonID), P("@S", SqlDate(dStart)), P("@E", SqlDate(dEnd)))
    End Function

    ''' <summary>
    ''' The reservations made between two dates with a reason for stay: date made, reason,
    ''' arrival, guest, phone, status, room and the clerk's EmployeeID (as text).
    ''' </summary>
    Public Shared Function GetResReasonForStay(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT date(R.DateMade) AS DateMade, IFNULL(S.Description, S.ReasonCode) AS Reason, date(R.ArrivalDate) AS ArrivalDate, " &
                       "TRIM(IFNULL(G.FirstName, '') || ' ' || IFNULL(G.LastName, '')) AS GuestName, IFNULL(G.Telephone, '') AS Telephone, " &
                       "IFNULL(T.ResStatus, '') AS Status, IFNULL(Room.RoomNumber, '') AS RoomNumber, CAST(R.MadeByID AS TEXT) AS MadeByID " &
                       "FROM Reservation R JOIN SalesReasonForStay S ON S.ReasonCodeID = R.ReasonForStayID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN ResStatus T ON T.ResStatusID = R.ResStatusID LEFT JOIN Room ON Room.RoomID = R.RoomID " &
                       "WHERE date(R.DateMade) BETWEEN date(@S) AND date(@E) ORDER BY R.DateMade, R.ResID", "ResReasonForStay", P("@S", SqlDate(dStart)), P("@E", SqlDate(dEnd)))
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
        Dim sSQL As String = "SELECT R.ResID, TRIM(IFNULL(G.LastName, '') || ', ' || IFNULL(G.FirstName, '')) AS GuestName, Room.RoomNumber, C.RoomType, " &
            "R.MultiRoomResID, R.GroupID, IFNULL(T.ResStatus, '') AS Status, R.ArrivalDate, R.DepartureDate, R.RoomTypeID, R.ResStatusID, R.GuestHistoryID, R.DoNotMove, " &
            "(SELECT IFNULL(X.OverrideRate, X.RoomRate) FROM ResRateTier X WHERE X.ResID = R.ResID ORDER BY X.TierDate LIMIT 1) AS Rate, " &
            "(SELECT D.DiscountCode FROM ResRateTier X JOIN DiscountCode D ON D.DiscountCodeID = X.DiscountCodeID WHERE X.ResID = R.ResID ORDER BY X.TierDate LIMIT 1) AS Discount " &
            "FROM Reservation R LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN Room ON Room.RoomID = R.RoomID " &
            "LEFT JOIN RoomTypeConfig C ON C.RoomTypeID = R.RoomTypeID LEFT JOIN ResStatus T ON T.ResStatusID = R.ResStatusID " &
            "LEFT JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID " &
            "WHERE date(R.ArrivalDate) = date(@D) AND R.ResStatusID IN (3, 4) AND (@RT = 0 OR R.RoomTypeID = @RT)"
        Dim sKey As String = Trim(sSearch & "")
        Select Case iListOption
            Case 1
                sSQL &= " AND IFNULL(R.GroupID, 0) = 0"
            Case 2
                If sKey <> "" Then sSQL &= " AND (CAST(R.ResID AS TEXT) = @Key OR UPPER(IFNULL(R.CentralConfNumber, '')) = UPPER(@Key))"
            Case 3
                If sKey <> "" Then sSQL &= " AND CAST(R.GroupID AS TEXT) = @Key"
            Case 4
                If sKey <> "" Then sSQL &= " AND UPPER(IFNULL(A.GroupName, '')) LIKE UPPER(@Key) || '%'"
            Case 5
                If sKey <> "" Then sSQL &= " AND CAST(R.MultiRoomResID AS TEXT) = @Key"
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
        ds.Tables.Add(QueryDT("SELECT R.ResID, TRIM(IFNULL(G.FirstName, '') || ' ' || IFNULL(G.LastName, '')) AS GuestName, IFNULL(A.GroupName, '') AS GroupName, " &
                              "R.DepartureDate, IFNULL(R.CentralConfNumber, '') AS CentralConfNumber, IFNULL(R.Comments, '') AS Comments, IFNULL(R.DateMade, R.ArrivalDate) AS DateMade, " &
                              "R.PreRegistered, IFNULL(R.FolioUUID, '') AS FolioUUID FROM Reservation R LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                              "LEFT JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID WHERE R.ResID = @ID", "ArrivalDetail", P("@ID", iResID)))
        ds.Tables.Add(QueryDT("SELECT IFNULL((SELECT IFNULL(X.OverrideRate, X.RoomRate) FROM ResRateTier X WHERE X.ResID = @ID ORDER BY X.TierDate LIMIT 1), 0) AS ActualRoomRate",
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
