Imports BelroVan.Business.Globals

''' <summary>
''' The supervisor's list of the reservations on hold (not guaranteed, ResStatusID 4) that arrive
''' in a period, which the supervisor may cancel.
''' </summary>
Partial Public NotInheritable Class Supervisor

    ''' <summary>The reservations on hold (ResID, ResStatusID), to set cancelled (5) and save with UpdateDataSet(ds, "Reservation").</summary>
    Public Shared Function GetRes() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT ResID, ResStatusID FROM Reservation WHERE ResStatusID = 4", "Reservation"))
        Return ds
    End Function

    ''' <summary>The seasons (SeasonID, Description, StartDate, EndDate), by start.</summary>
    Public Shared Function GetSeasons() As DataTable
        Return QueryDT("SELECT SeasonID, Description, StartDate, EndDate FROM Season ORDER BY StartDate", "Season")
    End Function

    ''' <summary>
    ''' The reservations on hold arriving from dFrom to dTo, all (iOption 0), individuals (1) or
    ''' group members (2): ResID, arrival, departure, guest, date made, payment method, payment
    ''' status (Deposit when a payment is posted to its folios), phone, a Select tick and GroupID.
    ''' </summary>
    Public Shared Function GetNonGtdRes(ByVal dFrom As Date, ByVal dTo As Date, ByVal iOption As Object) As DataTable
        Dim iOpt As Integer = If(iOption Is Nothing OrElse IsDBNull(iOption), 0, CInt(iOption))
        Dim dt As DataTable = QueryDT("SELECT R.ResID, R.ArrivalDate, R.DepartureDate, LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) AS GuestName, R.DateMade, " &
                       "ISNULL(M.PaymentMethod, '') AS PayMethod, " &
                       "CASE WHEN EXISTS (SELECT 1 FROM CashieringTransLog T JOIN ReservationSubFolio S ON S.ResSubFolioID = T.ResSubFolioID JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID " &
                       "WHERE S.ResID = R.ResID AND C.AcctTypeID = 2 AND T.Void = 0) THEN 'Deposit' ELSE '' END AS PaymentStatus, " &
                       "LTRIM(RTRIM(ISNULL(G.AreaCode, '') + ' ' + ISNULL(G.Telephone, ''))) AS Phone, R.GroupID " &
                       "FROM Reservation R LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN ReservationSubFolio F ON F.ResID = R.ResID AND F.FolioNumber = 'A' LEFT JOIN PaymentMethod M ON M.PaymentMethodID = F.PaymentMethodID " &
                       "WHERE R.ResStatusID = 4 AND CONVERT(date, R.ArrivalDate) BETWEEN CONVERT(date, @From) AND CONVERT(date, @To) " &
                       "AND (@Opt = 0 OR (@Opt = 1 AND ISNULL(R.GroupID, 0) = 0) OR (@Opt = 2 AND ISNULL(R.GroupID, 0) > 0)) ORDER BY R.ArrivalDate, GuestName", "NonGtdRes",
                       P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo)), P("@Opt", iOpt))
        ' The tick the supervisor sets on the reservations to cancel (column 8), before GroupID.
        Dim col As DataColumn = dt.Columns.Add("Select", GetType(Boolean))
        col.SetOrdinal(8)
        For Each dr As DataRow In dt.Rows
            dr("Select") = False
        Next
        dt.AcceptChanges()
        Return dt
    End Function

End Class
