Imports BelroVan.Business.Globals

Partial Public NotInheritable Class HSKP

    ''' <summary>
    ''' The alerts sent to housekeeping between two dates (both days included) of a type ("ALL",
    ''' "Room Move", "Early Check Out") and a room number ("ALL" every room): date, type, rooms
    ''' from and to, reservation, guest and who entered it.
    ''' </summary>
    Public Shared Function HSKP_AlertReport(ByVal sStart As String, ByVal sEnd As String, ByVal sType As String, ByVal sRoom As String) As DataTable
        Return QueryDT("SELECT A.AlertDate, A.AlertType, A.RoomFrom, A.RoomTo, A.ResID, LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) AS GuestName, " &
                       "ISNULL(E.EmpLogIn, '') AS EnteredBy FROM HSKPAlert A LEFT JOIN Reservation R ON R.ResID = A.ResID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = A.EnteredByID WHERE CONVERT(date, A.AlertDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) " &
                       "AND (@Type = 'ALL' OR A.AlertType = @Type) AND (@Room = 'ALL' OR A.RoomFrom = @Room OR A.RoomTo = @Room) ORDER BY A.AlertDate",
                       "HSKPAlertReport", P("@S", SqlDate(CDate(sStart))), P("@E", SqlDate(CDate(sEnd))), P("@Type", Trim(sType & "")), P("@Room", Trim(sRoom & "")))
    End Function

End Class
