Imports BelroVan.Business.Globals

''' <summary>
''' The hotel status lists of the supervisor and administration screens for a day: voids,
''' adjustments (amount overrides), the cash each clerk took, housekeeping's discrepancies, the
''' rooms out of service, regrets, early check-outs and reasons for stay.
''' </summary>
Partial Public NotInheritable Class Supervisor

    ''' <summary>The room of a posting's folio (reservation folio), "" for other folios.</summary>
    Private Const POSTING_ROOM As String =
        "IFNULL((SELECT Room.RoomNumber FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID JOIN Room ON Room.RoomID = IFNULL(F.RoomID, R.RoomID) " &
        "WHERE F.ResSubFolioID = T.ResSubFolioID), '')"

    ''' <summary>The postings voided on the day: room, description, amount, ID, status (the void reason).</summary>
    Public Shared Function Get_HS_Voids(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT " & POSTING_ROOM & " AS Room, T.Description, T.PostingAmount AS Amount, T.CashTransLogID AS ID, IFNULL(T.VoidReason, '') AS Status " &
                       "FROM CashieringTransLog T WHERE T.Void = 1 AND date(T.VoidDate) = date(@D) ORDER BY T.VoidDate", "Voids", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The postings whose amount was overridden on the day: room, description, new amount, ID, status (who overrode it).</summary>
    Public Shared Function Get_HS_Adjustments(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT " & POSTING_ROOM & " AS Room, T.Description, T.OverrideAmt AS Amount, T.CashTransLogID AS ID, " &
                       "IFNULL((SELECT E.EmpLogIn FROM SecEmployee E WHERE E.EmployeeID = T.OverrideBy), '') AS Status " &
                       "FROM CashieringTransLog T WHERE T.OverrideDate IS NOT NULL AND date(T.OverrideDate) = date(@D) ORDER BY T.OverrideDate", "Adjustments", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>
    ''' The payments each clerk took on the day: EmployeeID and the day (hidden), the clerk's login
    ''' and name, cash, checks, cards (a payment code with a card type) and the total.
    ''' </summary>
    Public Shared Function Get_HS_CashOnHand(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT T.PostedByID AS EmployeeID, date(@D) AS CashDate, E.EmpLogIn AS Clerk, TRIM(IFNULL(E.FirstName, '') || ' ' || IFNULL(E.LastName, '')) AS Name, " &
                       "-SUM(CASE WHEN C.CreditCardTypeID IS NULL AND IFNULL(T.CheckNumber, '') = '' THEN T.PostingAmount ELSE 0 END) AS Cash, " &
                       "-SUM(CASE WHEN C.CreditCardTypeID IS NULL AND IFNULL(T.CheckNumber, '') <> '' THEN T.PostingAmount ELSE 0 END) AS Checks, " &
                       "-SUM(CASE WHEN C.CreditCardTypeID IS NOT NULL THEN T.PostingAmount ELSE 0 END) AS Cards, -SUM(T.PostingAmount) AS Total " &
                       "FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID LEFT JOIN SecEmployee E ON E.EmployeeID = T.PostedByID " &
                       "WHERE C.AcctTypeID = 2 AND T.Void = 0 AND date(T.PostedDate) = date(@D) GROUP BY T.PostedByID, E.EmpLogIn, E.FirstName, E.LastName ORDER BY E.EmpLogIn",
                       "CashOnHand", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>Housekeeping's discrepancies of the day: room, reported by, time, front desk's and housekeeping's status, comment.</summary>
    Public Shared Function Get_HS_HK_Discrep(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT Room.RoomNumber AS Room, IFNULL(E.EmpLogIn, '') AS ReportedBy, D.PostedDate AS Time, " &
                       "IFNULL(FR.Description, '') || ' ' || IFNULL(FC.Description, '') AS FrontDesk, IFNULL(HR.Description, '') || ' ' || IFNULL(HC.Description, '') AS Housekeeping, D.Comment " &
                       "FROM HSKPDiscrepancy D JOIN Room ON Room.RoomID = D.RoomID LEFT JOIN SecEmployee E ON E.EmployeeID = D.ReportedByID " &
                       "LEFT JOIN HSKPRoomStatus FR ON FR.HSKPRoomStatusID = D.FDRoomStatusID LEFT JOIN HSKPRoomStatus HR ON HR.HSKPRoomStatusID = D.HSKPRoomStatusID " &
                       "LEFT JOIN HSKPCleanSatus FC ON FC.HSKPCleanStatusID = D.FDCleanStatusID LEFT JOIN HSKPCleanSatus HC ON HC.HSKPCleanStatusID = D.HSKPCleanStatusID " &
                       "WHERE date(D.PostedDate) = date(@D) ORDER BY D.PostedDate", "HKDiscrepancies", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The rooms out of service now: room, since (the open work order's out-of-service date), back in service, description.</summary>
    Public Shared Function Get_HS_OutOfService() As DataTable
        Return QueryDT("SELECT Room.RoomNumber AS Room, W.OutOfServiceDate AS OutOfService, W.BackInServiceDate AS BackInService, IFNULL(W.WorkOrderDetail, Room.Description) AS Description " &
                       "FROM Room LEFT JOIN MaintWorkOrder W ON W.MaintWorkOrderID = (SELECT W2.MaintWorkOrderID FROM MaintWorkOrder W2 WHERE W2.RoomID = Room.RoomID " &
                       "AND W2.OutOfServiceDate IS NOT NULL AND date(W2.OutOfServiceDate) <= date(@D) AND (W2.BackInServiceDate IS NULL OR date(W2.BackInServiceDate) > date(@D)) " &
                       "ORDER BY W2.OutOfServiceDate DESC LIMIT 1) WHERE Room.OutOfService = 1 OR W.MaintWorkOrderID IS NOT NULL ORDER BY Room.RoomNumber", "OutOfService",
                       P("@D", SqlDate(Utility.AccountingTimeStamp().Date)))
    End Function

    ''' <summary>The regrets (stays that could not be sold) entered on the day: time, reason, entered by.</summary>
    Public Shared Function Get_HS_Regrets(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT datetime(date(G.EnteredDate) || ' ' || IFNULL(G.EnteredTime, time(G.EnteredDate))) AS Time, R.RegretReason AS Reason, IFNULL(E.EmpLogIn, '') AS EnteredBy " &
                       "FROM ResRegret G LEFT JOIN RegretReason R ON R.RegretReasonID = G.RegretReasonID LEFT JOIN SecEmployee E ON E.EmployeeID = G.EnteredByID " &
                       "WHERE date(G.EnteredDate) = date(@D)", "Regrets", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The early check-outs of the day: room, time, guest, reason, entered by.</summary>
    Public Shared Function Get_HS_ECOReasons(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT IFNULL(Room.RoomNumber, '') AS Room, O.ReasonDate AS Time, TRIM(IFNULL(G.FirstName, '') || ' ' || IFNULL(G.LastName, '')) AS Guest, O.Reason, IFNULL(E.EmpLogIn, '') AS EnteredBy " &
                       "FROM ECOReason O LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = O.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = F.ResID " &
                       "LEFT JOIN Room ON Room.RoomID = IFNULL(F.RoomID, R.RoomID) LEFT JOIN GuestHistory G ON G.GuestHistoryID = IFNULL(F.GuestHistoryID, R.GuestHistoryID) " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = O.EmployeeID WHERE date(O.ReasonDate) = date(@D)", "ECOReasons", P("@D", SqlDate(dDate)))
    End Function

    ''' <summary>The reservations made on the day with a reason for stay: time made, reason, guest, made by.</summary>
    Public Shared Function Get_HS_Reasons(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT R.DateMade AS Time, S.ReasonCode AS Reason, TRIM(IFNULL(G.FirstName, '') || ' ' || IFNULL(G.LastName, '')) AS Guest, IFNULL(E.EmpLogIn, '') AS MadeBy " &
                       "FROM Reservation R JOIN SalesReasonForStay S ON S.ReasonCodeID = R.ReasonForStayID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = R.MadeByID WHERE date(R.DateMade) = date(@D)", "Reasons", P("@D", SqlDate(dDate)))
    End Function

End Class
