Imports BelroVan.Business.Globals

''' <summary>
''' The hotel status lists of the supervisor and administration screens for a day: voids,
''' adjustments (amount overrides), the cash each clerk took, housekeeping's discrepancies, the
''' rooms out of service, regrets, early check-outs and reasons for stay.
''' </summary>
Partial Public NotInheritable Class Supervisor

    ''' <summary>The room of a posting's folio (reservation folio), "" for other folios.</summary>
    Private Const POSTING_ROOM As String =
        "ISNULL((SELECT Room.RoomNumber FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID JOIN Room ON Room.RoomID = ISNULL(F.RoomID, R.RoomID) " &
        "WHERE F.ResSubFolioID = T.ResSubFolioID), '')"

    ''' <summary>The postings voided on the day: room, description, amount, ID, status (the void reason).</summary>
    Public Shared Function Get_HS_Voids(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT " & POSTING_ROOM & " AS Room, T.Description, T.PostingAmount AS Amount, T.CashTransLogID AS ID, ISNULL(T.VoidReason, '') AS Status " &
                       "FROM CashieringTransLog T WHERE T.Void = 1 AND CONVERT(date, T.VoidDate) = CONVERT(date, @D) ORDER BY T.VoidDate", "Voids", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The postings whose amount was overridden on the day: room, description, new amount, ID, status (who overrode it).</summary>
    Public Shared Function Get_HS_Adjustments(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT " & POSTING_ROOM & " AS Room, T.Description, T.OverrideAmt AS Amount, T.CashTransLogID AS ID, " &
                       "ISNULL((SELECT E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = T.OverrideBy), '') AS Status " &
                       "FROM CashieringTransLog T WHERE T.OverrideDate IS NOT NULL AND CONVERT(date, T.OverrideDate) = CONVERT(date, @D) ORDER BY T.OverrideDate", "Adjustments", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>
    ''' The payments each clerk took on the day: EmployeeID and the day (hidden), the clerk's login
    ''' and name, cash, checks, cards (a payment code with a card type) and the total.
    ''' </summary>
    Public Shared Function Get_HS_CashOnHand(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT T.PostedByID AS EmployeeID, CONVERT(date, @D) AS CashDate, E.EmpLogIn AS Clerk, LTRIM(RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, ''))) AS Name, " &
                       "-SUM(CASE WHEN C.CreditCardTypeID IS NULL AND ISNULL(T.CheckNumber, '') = '' THEN T.PostingAmount ELSE 0 END) AS Cash, " &
                       "-SUM(CASE WHEN C.CreditCardTypeID IS NULL AND ISNULL(T.CheckNumber, '') <> '' THEN T.PostingAmount ELSE 0 END) AS Checks, " &
                       "-SUM(CASE WHEN C.CreditCardTypeID IS NOT NULL THEN T.PostingAmount ELSE 0 END) AS Cards, -SUM(T.PostingAmount) AS Total " &
                       "FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID LEFT JOIN SecEmployee E ON E.EmployeeID = T.PostedByID " &
                       "WHERE C.AcctTypeID = 2 AND T.Void = 0 AND CONVERT(date, T.PostedDate) = CONVERT(date, @D) GROUP BY T.PostedByID, E.EmpLogIn, E.FirstName, E.LastName ORDER BY E.EmpLogIn",
                       "CashOnHand", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>Housekeeping's discrepancies of the day: room, reported by, time, front desk's and housekeeping's status, comment.</summary>
    Public Shared Function Get_HS_HK_Discrep(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT Room.RoomNumber AS Room, ISNULL(E.EmpLogIn, '') AS ReportedBy, D.PostedDate AS Time, " &
                       "ISNULL(FR.Description, '') + ' ' + ISNULL(FC.Description, '') AS FrontDesk, ISNULL(HR.Description, '') + ' ' + ISNULL(HC.Description, '') AS Housekeeping, D.Comment " &
                       "FROM HSKPDiscrepancy D JOIN Room ON Room.RoomID = D.RoomID LEFT JOIN SecEmployee E ON E.EmployeeID = D.ReportedByID " &
                       "LEFT JOIN HSKPRoomStatus FR ON FR.HSKPRoomStatusID = D.FDRoomStatusID LEFT JOIN HSKPRoomStatus HR ON HR.HSKPRoomStatusID = D.HSKPRoomStatusID " &
                       "LEFT JOIN HSKPCleanSatus FC ON FC.HSKPCleanStatusID = D.FDCleanStatusID LEFT JOIN HSKPCleanSatus HC ON HC.HSKPCleanStatusID = D.HSKPCleanStatusID " &
                       "WHERE CONVERT(date, D.PostedDate) = CONVERT(date, @D) ORDER BY D.PostedDate", "HKDiscrepancies", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The rooms out of service now: room, since (the open work order's out-of-service date), back in service, description.</summary>
    Public Shared Function Get_HS_OutOfService() As DataTable
        Return QueryDT("SELECT Room.RoomNumber AS Room, W.OutOfServiceDate AS OutOfService, W.BackInServiceDate AS BackInService, ISNULL(W.WorkOrderDetail, Room.Description) AS Description " &
                       "FROM Room LEFT JOIN MaintWorkOrder W ON W.MaintWorkOrderID = (SELECT TOP 1 W2.MaintWorkOrderID FROM MaintWorkOrder W2 WHERE W2.RoomID = Room.RoomID " &
                       "AND W2.OutOfServiceDate IS NOT NULL AND CONVERT(date, W2.OutOfServiceDate) <= CONVERT(date, @D) AND (W2.BackInServiceDate IS NULL OR CONVERT(date, W2.BackInServiceDate) > CONVERT(date, @D)) " &
                       "ORDER BY W2.OutOfServiceDate DESC) WHERE Room.OutOfService = 1 OR W.MaintWorkOrderID IS NOT NULL ORDER BY Room.RoomNumber", "OutOfService",
                       P("@D", SqlDate(Utility.AccountingTimeStamp().Date)))
    End Function

    ''' <summary>The regrets (stays that could not be sold) entered on the day: time, reason, entered by.</summary>
    Public Shared Function Get_HS_Regrets(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT CONVERT(datetime, CONVERT(varchar(10), G.EnteredDate, 120) + ' ' + CONVERT(varchar(8), ISNULL(G.EnteredTime, G.EnteredDate), 108)) AS Time, R.RegretReason AS Reason, ISNULL(E.EmpLogIn, '') AS EnteredBy " &
                       "FROM ResRegret G LEFT JOIN RegretReason R ON R.RegretReasonID = G.RegretReasonID LEFT JOIN SecEmployee E ON E.EmployeeID = G.EnteredByID " &
                       "WHERE CONVERT(date, G.EnteredDate) = CONVERT(date, @D)", "Regrets", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The early check-outs of the day: room, time, guest, reason, entered by.</summary>
    Public Shared Function Get_HS_ECOReasons(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT ISNULL(Room.RoomNumber, '') AS Room, O.ReasonDate AS Time, LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS Guest, O.Reason, ISNULL(E.EmpLogIn, '') AS EnteredBy " &
                       "FROM ECOReason O LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = O.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = F.ResID " &
                       "LEFT JOIN Room ON Room.RoomID = ISNULL(F.RoomID, R.RoomID) LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(F.GuestHistoryID, R.GuestHistoryID) " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = O.EmployeeID WHERE CONVERT(date, O.ReasonDate) = CONVERT(date, @D)", "ECOReasons", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The reservations made on the day with a reason for stay: time made, reason, guest, made by.</summary>
    Public Shared Function Get_HS_Reasons(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT R.DateMade AS Time, S.ReasonCode AS Reason, LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS Guest, ISNULL(E.EmpLogIn, '') AS MadeBy " &
                       "FROM Reservation R JOIN SalesReasonForStay S ON S.ReasonCodeID = R.ReasonForStayID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = R.MadeByID WHERE CONVERT(date, R.DateMade) = CONVERT(date, @D)", "Reasons", P("@D", SqlDate(dDate)))
    End Function

End Class
