Imports BelroVan.Business.Globals

Partial Public NotInheritable Class RoomRack

    ''' <summary>The rooms with their housekeeping status (RoomID, RoomNumber, HskpStatus: 1 clean, 2 dirty, 3 inspected, 4 out of order).</summary>
    Public Shared Function GetRoomHSKPStatus() As DataTable
        Return QueryDT("SELECT RoomID, RoomNumber, HskpStatus FROM Room ORDER BY RoomNumber", "Room")
    End Function

    ''' <summary>
    ''' The reservations in the rooms on dDate: checked in, then those arriving that day with the
    ''' room blocked for them (RoomNumber, RoomID, ResID, ResSubFolioID of folio A, ArrivalDate,
    ''' DepartureDate, ResStatusID, GuestName, RoomBlock the name and arrival of the block).
    ''' </summary>
    Public Shared Function GetRoomGuestInfo(ByVal dDate As Date) As DataTable
        Return QueryDT("SELECT Room.RoomNumber, R.RoomID, R.ResID, (SELECT S.ResSubFolioID FROM ReservationSubFolio S WHERE S.ResID = R.ResID AND S.FolioNumber = 'A') AS ResSubFolioID, " &
                       "R.ArrivalDate, R.DepartureDate, R.ResStatusID, LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) AS GuestName, " &
                       "LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) + ' - ' + CONVERT(date, R.ArrivalDate) AS RoomBlock " &
                       "FROM Reservation R JOIN Room ON Room.RoomID = R.RoomID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "WHERE R.ResStatusID = 1 OR (R.ResStatusID IN (3, 4) AND CONVERT(date, R.ArrivalDate) = CONVERT(date, @D)) ORDER BY Room.RoomNumber, R.ResStatusID, R.ArrivalDate",
                       "RoomGuestInfo", P("@D", SqlDate(dDate)))
    End Function

End Class
