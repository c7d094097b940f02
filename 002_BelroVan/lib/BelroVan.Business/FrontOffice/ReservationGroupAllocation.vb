Imports BelroVan.Business.Globals

''' <summary>
''' The rooms a group holds by night and room type (GroupAllocationDetail) as the reservation
''' screens check and change them, its pickup, and the group's status for the front office.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>Whether a reservation may change its group's allocation (SystemParam.RsToAlterGrpAlloc).</summary>
    Public Shared Function AllowResAlterGroupAlloc() As Boolean
        Return CBool(SystemParamValue("RsToAlterGrpAlloc", False))
    End Function

    ''' <summary>The nights of a stay: dFrom to the night before dTo (the night dFrom alone when dTo is not later).</summary>
    Private Shared Function StayNights(ByVal dFrom As Date, ByVal dTo As Date) As List(Of Date)
        Dim lst As New List(Of Date)
        Dim d As Date = dFrom.Date
        Do
            lst.Add(d)
            d = d.AddDays(1)
        Loop While d < dTo.Date
        Return lst
    End Function

    ''' <summary>The group's rooms of the type on a night that are not taken by its reservations (in the house or coming).</summary>
    Private Shared Function GroupRoomsLeft(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal d As Date) As Integer
        Dim iAllocated As Integer = ScalarInt("SELECT ISNULL(SUM(NumberRoomsAllocated), 0) FROM GroupAllocationDetail WHERE GroupID = @G AND RoomTypeID = @RT AND CONVERT(date, DateReserved) = CONVERT(date, @D)",
                                              P("@G", iGroupID), P("@RT", iRoomTypeID), P("@D", SqlDate(d)))
        Dim iPickedUp As Integer = ScalarInt("SELECT ISNULL(SUM(ISNULL(NoRoomResvd, 1)), 0) FROM Reservation WHERE GroupID = @G AND RoomTypeID = @RT AND ResStatusID IN (1, 3, 4) " &
                                             "AND CONVERT(date, ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, DepartureDate) > CONVERT(date, @D)", P("@G", iGroupID), P("@RT", iRoomTypeID), P("@D", SqlDate(d)))
        Return iAllocated - iPickedUp
    End Function

    ''' <summary>Whether the group's allocation of the room type has iNumRooms rooms left on every night from dArrival to the night before dDeparture.</summary>
    Public Shared Function CheckAvailabilityGroup(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iNumRooms As Integer) As Boolean
        For Each d As Date In StayNights(dArrival, dDeparture)
            If GroupRoomsLeft(iGroupID, iRoomTypeID, d) < iNumRooms Then Return False
        Next
        Return True
    End Function

    ''' <summary>Whether the group's allocation of the room type has iNumRooms rooms left on every night from dFrom to the night before dTo.</summary>
    Public Shared Function GetGroupAllocationAvailabilityStatus(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iNumRooms As Integer) As Boolean
        Return CheckAvailabilityGroup(iGroupID, iRoomTypeID, dFrom, dTo, iNumRooms)
    End Function

    ''' <summary>Whether the reservation's group has a room of another room type left for each night of the reservation's stay.</summary>
    Public Shared Function GetGroupAllocationAvailabilityStatus(ByVal iResID As Integer, ByVal iRoomTypeID As Integer) As Boolean
        Dim dt As DataTable = QueryDT("SELECT GroupID, ArrivalDate, DepartureDate FROM Reservation WHERE ResID = @ID", "Reservation", P("@ID", iResID))
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("GroupID")) Then Return False
        Return CheckAvailabilityGroup(CInt(dt.Rows(0)("GroupID")), iRoomTypeID, CDate(dt.Rows(0)("ArrivalDate")), CDate(dt.Rows(0)("DepartureDate")), 1)
    End Function

    ''' <summary>
    ''' Adds the room type to the group's allocation with one room a night from dFrom to dTo (both
    ''' included) at the rate; the adults the rate is for and the extra per adult are taken from
    ''' the night's allocation of iOldRoomTypeID (the reservation's former room type; 0 none).
    ''' </summary>
    Public Shared Sub AddGroupAllocation(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal dRoomRate As Decimal, ByVal iOldRoomTypeID As Integer)
        Dim d As Date = dFrom.Date
        Do While d <= dTo.Date
            Dim dtOld As DataTable = QueryDT("SELECT TOP 1 RateNumberAdults, ExtraPerAdult FROM GroupAllocationDetail WHERE GroupID = @G AND RoomTypeID = @RT AND CONVERT(date, DateReserved) = CONVERT(date, @D)",
                                             "GroupAllocationDetail", P("@G", iGroupID), P("@RT", iOldRoomTypeID), P("@D", SqlDate(d)))
            Exec("INSERT INTO GroupAllocationDetail (GroupID, RoomTypeID, DateReserved, RoomRate, RateNumberAdults, ExtraPerAdult, NumberRoomsAllocated, NumberRoomsReserved) " &
                 "VALUES (@G, @RT, @D, @Rate, @Adults, @Extra, 1, 0)", P("@G", iGroupID), P("@RT", iRoomTypeID), P("@D", SqlDate(d)), P("@Rate", dRoomRate),
                 P("@Adults", If(dtOld.Rows.Count > 0, dtOld.Rows(0)("RateNumberAdults"), DBNull.Value)), P("@Extra", If(dtOld.Rows.Count > 0, dtOld.Rows(0)("ExtraPerAdult"), DBNull.Value)))
            d = d.AddDays(1)
        Loop
    End Sub

    ''' <summary>The group's status (GroupAllocation.ResStatusID: 1 in, 2 out, 3 guaranteed, 4 hold, 5 canceled; 0 no such group).</summary>
    Public Shared Function CheckGroupResStatus(ByVal iGroupID As Integer) As Integer
        Return ScalarInt("SELECT ResStatusID FROM GroupAllocation WHERE GroupAllocationID = @G", P("@G", iGroupID))
    End Function

    ''' <summary>
    ''' Whether the group can be canceled: 2 its folios' balance is not zero, 1 it still has
    ''' reservations in the house or coming (they are canceled on the cancel screen), 0 it can be
    ''' canceled at once.
    ''' </summary>
    Public Shared Function CheckGroupCancel(ByVal iGroupID As Integer) As Integer
        If CDec(GetAccountBalance(0, iGroupID).Rows(0)("AccountBalance")) <> 0D Then Return 2
        If ScalarInt("SELECT COUNT(*) FROM Reservation WHERE GroupID = @G AND ResStatusID IN (1, 3, 4)", P("@G", iGroupID)) > 0 Then Return 1
        Return 0
    End Function

    ''' <summary>The rooms of the type still free on the night d (as the group screen's tooltip asks).</summary>
    Public Shared Function GetRoomsAvail(ByVal iRoomTypeID As Integer, ByVal d As Date) As Integer
        Return GetNumRoomsAvail(d.Date, d.Date.AddDays(1), iRoomTypeID, 0)
    End Function

    ''' <summary>
    ''' The group's pickup: "RoomPickup" a row a room type and night (GroupName, EventName, the
    ''' group's ArrivalDate and DepartureDate, RoomTypeID, RoomType, DateReserved, Allocation, Pickup
    ''' the rooms its reservations take, Remaining), by room type and night; "RoomTypes" its room types.
    ''' </summary>
    Public Shared Function GetRoomPickUp(ByVal iGroupID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT A.GroupName, ISNULL(A.EventName, '') AS EventName, A.ArrivalDate, A.DepartureDate, D.RoomTypeID, C.RoomType, CONVERT(date, D.DateReserved) AS DateReserved, " &
                              "SUM(D.NumberRoomsAllocated) AS Allocation, " &
                              "(SELECT ISNULL(SUM(ISNULL(R.NoRoomResvd, 1)), 0) FROM Reservation R WHERE R.GroupID = D.GroupID AND R.RoomTypeID = D.RoomTypeID AND R.ResStatusID IN (1, 2, 3, 4) " &
                              "AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, D.DateReserved) AND CONVERT(date, R.DepartureDate) > CONVERT(date, D.DateReserved)) AS Pickup, 0 AS Remaining " &
                              "FROM GroupAllocationDetail D JOIN GroupAllocation A ON A.GroupAllocationID = D.GroupID JOIN RoomTypeConfig C ON C.RoomTypeID = D.RoomTypeID " &
                              "WHERE D.GroupID = @G GROUP BY D.RoomTypeID, CONVERT(date, D.DateReserved) ORDER BY C.RoomType, CONVERT(date, D.DateReserved)", "RoomPickup", P("@G", iGroupID)))
        Dim dt As DataTable = ds.Tables("RoomPickup")
        ' The night is a date (the screens filter on it as one), Remaining the rooms not picked up.
        dt.Columns("DateReserved").ColumnName = "Night"
        dt.Columns.Add("DateReserved", GetType(Date)).SetOrdinal(dt.Columns("Night").Ordinal)
        For Each r As DataRow In dt.Rows
            r("DateReserved") = CDate(r("Night"))
            r("Remaining") = CInt(r("Allocation")) - CInt(r("Pickup"))
        Next
        dt.Columns.Remove("Night")
        dt.AcceptChanges()
        ds.Tables.Add(QueryDT("SELECT DISTINCT D.RoomTypeID, C.RoomType FROM GroupAllocationDetail D JOIN RoomTypeConfig C ON C.RoomTypeID = D.RoomTypeID WHERE D.GroupID = @G ORDER BY C.RoomType",
                              "RoomTypes", P("@G", iGroupID)))
        Return ds
    End Function

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>Whether the room type is still sold (RoomTypeConfig.Active).</summary>
    Public Shared Function IsRoomTypeActive(ByVal iRoomTypeID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM RoomTypeConfig WHERE RoomTypeID = @RT AND Active = 1", P("@RT", iRoomTypeID)) > 0
    End Function

    ''' <summary>Whether the front desk may pick up the group's rooms for a reservation (GroupAllocation.AllowFDPickUp).</summary>
    Public Shared Function CheckGroupAllowFDPickUp(ByVal iGroupID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM GroupAllocation WHERE GroupAllocationID = @G AND AllowFDPickUp = 1", P("@G", iGroupID)) > 0
    End Function

    ''' <summary>The group's name ("" when there is no such group).</summary>
    Public Shared Function GetGroupName(ByVal iGroupID As Integer) As String
        Return ScalarStr("SELECT GroupName FROM GroupAllocation WHERE GroupAllocationID = @G", P("@G", iGroupID))
    End Function

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>The group's packages ("GroupPackage": GroupPackageID, GroupID, PackageID, PackageDate the first night, Duration the last), by date.</summary>
    Public Shared Function GetGroupPackages(ByVal iGroupID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT GroupPackageID, GroupID, PackageID, PackageDate, ISNULL(Duration, PackageDate) AS Duration FROM GroupPackage WHERE GroupID = @G ORDER BY PackageDate, GroupPackageID",
                              "GroupPackage", P("@G", iGroupID)))
        Return ds
    End Function

    ''' <summary>
    ''' The guests (contacts) of the earlier groups whose name starts with sGroupName, to start a
    ''' new group from ("GuestHistory": GuestHistoryID, GroupName, LastName, FirstName, Company,
    ''' Addr1, City, State, Zip), the latest group first.
    ''' </summary>
    Public Shared Function GetGroupHistoryByGroupName(ByVal sGroupName As String) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT("SELECT G.GuestHistoryID, MAX(A.GroupName) AS GroupName, G.LastName, G.FirstName, G.Company, G.Addr1, G.City, G.State, G.Zip " &
                              "FROM GroupAllocation A JOIN GuestHistory G ON G.GuestHistoryID = A.GuestHistoryID WHERE UPPER(A.GroupName) LIKE UPPER(@Name) + '%' " &
                              "GROUP BY G.GuestHistoryID ORDER BY MAX(A.ArrivalDate) DESC", "GuestHistory", P("@Name", Trim(sGroupName & ""))))
        Return ds
    End Function

End Class
