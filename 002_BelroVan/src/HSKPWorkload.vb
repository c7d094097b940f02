Imports System.Data.SqlClient

''' <summary>
''' Housekeeping's work of a date range by room type, from the stays that are not canceled: the
''' stay-over services (each night between arrival and departure day) and the check-out
''' services (each departure day). The supply and time analysis reports multiply them by the
''' setup's quantities and minutes a service.
''' </summary>
Module HSKPWorkload

    Private Const STAYS_SQL As String =
        "SELECT RoomTypeID, ArrivalDate, DepartureDate FROM Reservation " &
        "WHERE ResStatusID <> @Canceled AND RoomTypeID IS NOT NULL AND CONVERT(date, ArrivalDate) <= CONVERT(date, @E) AND CONVERT(date, DepartureDate) >= CONVERT(date, @S)"

    ''' <summary>A table RoomTypeID, StayOvers, CheckOuts for the days dStart to dEnd.</summary>
    Friend Function ServicesByRoomType(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Dim dtStays As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(STAYS_SQL,
            {New SqlParameter("@Canceled", CInt(ReservationStatus.Canceled)), New SqlParameter("@S", dStart.Date), New SqlParameter("@E", dEnd.Date)}, "Stays")
        Dim dt As New DataTable("Services")
        dt.Columns.Add("RoomTypeID", GetType(Integer))
        dt.Columns.Add("StayOvers", GetType(Integer))
        dt.Columns.Add("CheckOuts", GetType(Integer))
        dt.PrimaryKey = {dt.Columns("RoomTypeID")}
        For Each drStay As DataRow In dtStays.Rows
            Dim dArrival As Date = CDate(drStay("ArrivalDate")).Date
            Dim dDeparture As Date = CDate(drStay("DepartureDate")).Date
            Dim dr As DataRow = dt.Rows.Find(CInt(drStay("RoomTypeID")))
            If dr Is Nothing Then
                dr = dt.Rows.Add(CInt(drStay("RoomTypeID")), 0, 0)
            End If
            Dim dFirst As Date = If(dArrival.AddDays(1) > dStart.Date, dArrival.AddDays(1), dStart.Date)
            Dim dLast As Date = If(dDeparture.AddDays(-1) < dEnd.Date, dDeparture.AddDays(-1), dEnd.Date)
            If dLast >= dFirst Then dr("StayOvers") = CInt(dr("StayOvers")) + CInt((dLast - dFirst).TotalDays) + 1
            If dDeparture >= dStart.Date AndAlso dDeparture <= dEnd.Date Then dr("CheckOuts") = CInt(dr("CheckOuts")) + 1
        Next
        Return dt
    End Function

End Module
