Imports BelroVan.Business.Globals

''' <summary>Housekeeping's lost and found: the lots (HSKPLostFound), numbered from 1, and who claimed them.</summary>
Partial Public NotInheritable Class HSKP

    ''' <summary>The lots of sWhere (a "WHERE …" clause, "" all), to add to and write back with UpdateDT.</summary>
    Public Shared Function HSKPLostFound(ByVal sWhere As String) As DataTable
        Return QueryDT("SELECT * FROM HSKPLostFound " & sWhere & " ORDER BY LotNumberID", "HSKPLostFound")
    End Function

    ''' <summary>
    ''' The lots found between two dates (both days included) whose items, guest or location hold
    ''' sText ("" every lot): the lot with its room number and the finder's and claimer's logins.
    ''' </summary>
    Public Shared Function HSKPLostFoundSearch(ByVal dFrom As Date, ByVal dTo As Date, ByVal sText As String) As DataTable
        Dim sKey As String = Trim(sText & "")
        Return QueryDT("SELECT L.LotNumberID, L.FoundDate, ISNULL(Room.RoomNumber, L.PublicLocation) AS Location, L.LastName, L.FirstName, " &
                       "L.KeyItem1, L.KeyItem2, L.KeyItem3, L.KeyItem4, L.GeneralDescription, F.EmpLogIn AS FoundBy, L.ClaimedDate, C.EmpLogIn AS ClaimedBy " &
                       "FROM HSKPLostFound L LEFT JOIN Room ON Room.RoomID = L.RoomID LEFT JOIN SecEmployee F ON F.EmployeeID = L.ItemFoundByID " &
                       "LEFT JOIN SecEmployee C ON C.EmployeeID = L.ClaimedByID WHERE CONVERT(date, L.FoundDate) BETWEEN CONVERT(date, @From) AND CONVERT(date, @To) " &
                       "AND (@Key = '' OR ISNULL(L.KeyItem1, '') + ' ' + ISNULL(L.KeyItem2, '') + ' ' + ISNULL(L.KeyItem3, '') + ' ' + ISNULL(L.KeyItem4, '') + ' ' + " &
                       "ISNULL(L.GeneralDescription, '') + ' ' + ISNULL(L.LastName, '') + ' ' + ISNULL(L.FirstName, '') + ' ' + ISNULL(L.PublicLocation, '') LIKE '%' + @Key + '%') " &
                       "ORDER BY L.LotNumberID DESC", "HSKPLostFoundSearch", P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo)), P("@Key", sKey))
    End Function

    ''' <summary>The number the next lot gets: one past the highest.</summary>
    Public Shared Function HSKPNextLotNumber() As Integer
        Return ScalarInt("SELECT ISNULL(MAX(LotNumberID), 0) + 1 FROM HSKPLostFound")
    End Function

    ''' <summary>The guest who last stayed in the room (checked in or out): name, address, phone, fax and e-mail.</summary>
    Public Shared Function HSKPGrabLastGuest(ByVal iRoomID As Integer) As DataTable
        Return QueryDT("SELECT TOP 1 G.LastName, G.FirstName, G.Addr1, G.Addr2, G.City, G.State, G.Country, G.Zip, G.CountryCode, G.AreaCode, G.Telephone, " &
                       "NULL AS TelExt, G.Fax, NULL AS FaxExt, G.Email FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "WHERE R.RoomID = @Room AND R.ResStatusID IN (1, 2) ORDER BY R.ArrivalDate DESC, R.ResID DESC", "GuestHistory", P("@Room", iRoomID))
    End Function

End Class
