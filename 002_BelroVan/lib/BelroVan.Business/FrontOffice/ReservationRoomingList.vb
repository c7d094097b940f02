Imports BelroVan.Business.Globals

''' <summary>
''' A group's rooming list: its reservations' folios with their guests and rooms, to change,
''' export, check in or cancel together.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>The look-ups of the rooming list: Extras (AccountingCode of revenue type 5), Room, RoomTypeConfig, SubFolioType, RoomTypeFiltered (the group's room types) and RoomFiltered (the rooms in service).</summary>
    Private Shared Sub AddRoomingLookups(ByVal ds As DataSet, ByVal iGroupID As Integer)
        ds.Tables.Add(QueryDT("SELECT AcctCodeID, AcctCode FROM AccountingCode WHERE AcctRevTypeID = 5 ORDER BY AcctCode", "Extras"))
        ds.Tables.Add(QueryDT("SELECT RoomID, RoomNumber, RoomTypeID FROM Room ORDER BY RoomNumber", "Room"))
        ds.Tables.Add(QueryDT("SELECT RoomTypeID, RoomType FROM RoomTypeConfig ORDER BY RoomType", "RoomTypeConfig"))
        ds.Tables.Add(QueryDT("SELECT SubFolioTypeID, Description FROM SubFolioType ORDER BY SubFolioTypeID", "SubFolioType"))
        ds.Tables.Add(QueryDT("SELECT DISTINCT C.RoomTypeID, C.RoomType FROM GroupAllocationDetail D JOIN RoomTypeConfig C ON C.RoomTypeID = D.RoomTypeID WHERE D.GroupID = @G ORDER BY C.RoomType",
                              "RoomTypeFiltered", P("@G", iGroupID)))
        ds.Tables.Add(QueryDT("SELECT RoomID, RoomNumber, RoomTypeID FROM Room WHERE OutOfService = 0 ORDER BY RoomNumber", "RoomFiltered"))
    End Sub

    ''' <summary>
    ''' The rooming list of the group: "Reservation" a row a folio of its reservations, in the
    ''' list's column order (GroupID, GroupName, ArrivalDate, RoomTypeID, RoomID, ResID,
    ''' FolioNumber, SubFolioTypeID, LastName, FirstName, ResStatus, ExtraOneID, ExtraTwoID,
    ''' Comments, FolioStatusID, DepartureDate, GuaranteeType, ResSubFolioID, GuestHistoryID,
    ''' DNM (its DoNotMove), Modified), with the look-ups of the list.
    ''' </summary>
    Public Shared Function GetGroupRoomingList(ByVal iGroupID As Integer) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = QueryDT("SELECT R.GroupID, A.GroupName, R.ArrivalDate, R.RoomTypeID, ISNULL(S.RoomID, R.RoomID) AS RoomID, R.ResID, S.FolioNumber, S.SubFolioTypeID, " &
                                      "G.LastName, G.FirstName, T.ResStatus, R.ExtraOneID, R.ExtraTwoID, R.Comments, ISNULL(S.ResStatusID, R.ResStatusID) AS FolioStatusID, R.DepartureDate, " &
                                      "R.GuaranteeType, S.ResSubFolioID, ISNULL(S.GuestHistoryID, R.GuestHistoryID) AS GuestHistoryID, R.DoNotMove AS DNM " &
                                      "FROM Reservation R JOIN ReservationSubFolio S ON S.ResID = R.ResID LEFT JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID " &
                                      "LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(S.GuestHistoryID, R.GuestHistoryID) LEFT JOIN ResStatus T ON T.ResStatusID = R.ResStatusID " &
                                      "WHERE R.GroupID = @G AND R.ResStatusID <> 5 ORDER BY R.ResID, S.FolioNumber", "Reservation", P("@G", iGroupID))
        dt.Columns.Add("Modified", GetType(Boolean)).DefaultValue = False
        For Each r As DataRow In dt.Rows
            r("Modified") = False
        Next
        dt.AcceptChanges()
        ds.Tables.Add(dt)
        AddRoomingLookups(ds, iGroupID)
        Return ds
    End Function

    ''' <summary>
    ''' The group's reservations for checking in or canceling together: "Reservation" with the
    ''' mark sMark (CheckIn or Cancel, False), GroupID, GroupName, ResStatusID, ArrivalDate,
    ''' RoomTypeID, RoomID, ResID, GuestName, Comments, ExtraOneID, ExtraTwoID, DepartureDate,
    ''' whether it may be marked (sMark &amp; "Value"), GuestHistoryID and DoNotMove.
    ''' </summary>
    Private Shared Function GetGroupRoomingListFor(ByVal iGroupID As Integer, ByVal sMark As String, ByVal sAllowed As String) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = QueryDT("SELECT R.GroupID, A.GroupName, R.ResStatusID, R.ArrivalDate, R.RoomTypeID, R.RoomID, R.ResID, " &
                                      "LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) AS GuestName, R.Comments, R.ExtraOneID, R.ExtraTwoID, R.DepartureDate, " &
                                      "CASE WHEN " & sAllowed & " THEN 1 ELSE 0 END AS Allowed, R.GuestHistoryID, R.DoNotMove " &
                                      "FROM Reservation R LEFT JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                                      "WHERE R.GroupID = @G AND R.ResStatusID IN (1, 3, 4) ORDER BY R.ArrivalDate, R.ResID", "Reservation",
                                      P("@G", iGroupID), P("@Today", SqlDate(Utility.AccountingTimeStamp())))
        dt.Columns.Add(sMark, GetType(Boolean)).SetOrdinal(0)
        dt.Columns.Add(sMark & "Value", GetType(Boolean)).SetOrdinal(dt.Columns("Allowed").Ordinal)
        For Each r As DataRow In dt.Rows
            r(sMark) = False
            r(sMark & "Value") = CInt(r("Allowed")) = 1
        Next
        dt.Columns.Remove("Allowed")
        dt.AcceptChanges()
        ds.Tables.Add(dt)
        AddRoomingLookups(ds, iGroupID)
        Return ds
    End Function

    ''' <summary>The group's reservations to check in: those arriving today (or before), not yet in the house and with a room.</summary>
    Public Shared Function GetGroupRoomingListForCheckIn(ByVal iGroupID As Integer) As DataSet
        Return GetGroupRoomingListFor(iGroupID, "CheckIn", "R.ResStatusID IN (3, 4) AND R.RoomID IS NOT NULL AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, @Today)")
    End Function

    ''' <summary>The group's reservations to cancel: those not yet in the house.</summary>
    Public Shared Function GetGroupRoomingListForCancel(ByVal iGroupID As Integer) As DataSet
        Return GetGroupRoomingListFor(iGroupID, "Cancel", "R.ResStatusID IN (3, 4)")
    End Function

    ''' <summary>The rooming list to export: a row a folio with its guest, room, dates and status.</summary>
    Public Shared Function GetGroupRoomingListForExport(ByVal iGroupID As Integer) As DataTable
        Return QueryDT("SELECT A.GroupName, R.ResID, S.FolioNumber, G.LastName, G.FirstName, C.RoomType, Room.RoomNumber, CONVERT(date, R.ArrivalDate) AS ArrivalDate, " &
                       "CONVERT(date, R.DepartureDate) AS DepartureDate, T.ResStatus, R.Comments FROM Reservation R JOIN ReservationSubFolio S ON S.ResID = R.ResID " &
                       "LEFT JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(S.GuestHistoryID, R.GuestHistoryID) " &
                       "LEFT JOIN RoomTypeConfig C ON C.RoomTypeID = R.RoomTypeID LEFT JOIN Room ON Room.RoomID = ISNULL(S.RoomID, R.RoomID) LEFT JOIN ResStatus T ON T.ResStatusID = R.ResStatusID " &
                       "WHERE R.GroupID = @G AND R.ResStatusID <> 5 ORDER BY G.LastName, G.FirstName, R.ResID, S.FolioNumber", "RoomList", P("@G", iGroupID))
    End Function

    ''' <summary>Sets the status of the reservation and its folios, and keeps the change in its log.</summary>
    Private Shared Sub SetGroupResStatus(ByVal iResID As Integer, ByVal iStatus As Integer, ByVal sField As String, ByVal iEmployeeID As Integer)
        Dim sOld As String = ScalarStr("SELECT T.ResStatus FROM Reservation R JOIN ResStatus T ON T.ResStatusID = R.ResStatusID WHERE R.ResID = @ID", P("@ID", iResID))
        UpdateReservationResStatus(iResID, iStatus)
        Exec("UPDATE ReservationSubFolio SET ResStatusID = @Status WHERE ResID = @ID", P("@Status", iStatus), P("@ID", iResID))
        AddResModLog(iResID, sField, sOld, ScalarStr("SELECT ResStatus FROM ResStatus WHERE ResStatusID = @S", P("@S", iStatus)), iEmployeeID)
    End Sub

    ''' <summary>Cancels the reservations marked Cancel in the data set's Reservation table.</summary>
    Public Shared Sub CancelGroupReservations(ByVal ds As DataSet)
        For Each r As DataRow In ds.Tables("Reservation").Rows
            If r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r("Cancel")) AndAlso CBool(r("Cancel")) Then
                SetGroupResStatus(CInt(r("ResID")), enResStatus.Canceled, "Group Cancel", VM_EmpLogIn.EmployeeID)
            End If
        Next
        ds.Tables("Reservation").AcceptChanges()
    End Sub

    ''' <summary>Checks in the reservations marked CheckIn in the data set's Reservation table; the employee is kept in their logs.</summary>
    Public Shared Sub CheckInGroupReservations(ByVal ds As DataSet, ByVal iEmployeeID As Integer)
        For Each r As DataRow In ds.Tables("Reservation").Rows
            If r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r("CheckIn")) AndAlso CBool(r("CheckIn")) Then
                If IsDBNull(r("RoomID")) Then Throw New InvalidOperationException("Reservation " & CStr(r("ResID")) & " has no room.")
                SetGroupResStatus(CInt(r("ResID")), enResStatus.CheckedIn, "Group Check In", iEmployeeID)
            End If
        Next
        ds.Tables("Reservation").AcceptChanges()
    End Sub

    ''' <summary>
    ''' Writes a rooming list row (iResSubFolioID, the folio's row; 0 none yet): the folio's type,
    ''' its guest's name (a new guest when the folio has none) and the reservation's comments. The
    ''' room is written apart, by UpdateReservationRoomID.
    ''' </summary>
    Public Shared Sub UpdateResSubFolio(ByVal iResID As Integer, ByVal sFolioNumber As String, ByVal iResSubFolioID As Integer, ByVal iSubFolioTypeID As Integer,
                                        ByVal sLastName As String, ByVal sFirstName As String, ByVal sComments As String)
        Exec("UPDATE ReservationSubFolio SET SubFolioTypeID = @Type WHERE ResID = @ID AND FolioNumber = @F",
             P("@Type", If(iSubFolioTypeID > 0, iSubFolioTypeID, CInt(FolioTypes.REGULAR_FOLIO))), P("@ID", iResID), P("@F", sFolioNumber))
        Dim iGuest As Integer = ScalarInt("SELECT GuestHistoryID FROM ReservationSubFolio WHERE ResID = @ID AND FolioNumber = @F", P("@ID", iResID), P("@F", sFolioNumber))
        If iGuest > 0 Then
            Exec("UPDATE GuestHistory SET LastName = @L, FirstName = @N WHERE GuestHistoryID = @G", P("@L", sLastName), P("@N", sFirstName), P("@G", iGuest))
        ElseIf Trim(sLastName & sFirstName) <> "" Then
            Exec("INSERT INTO GuestHistory (LastName, FirstName) VALUES (@L, @N)", P("@L", sLastName), P("@N", sFirstName))
            iGuest = ScalarInt("SELECT MAX(GuestHistoryID) FROM GuestHistory")
            Exec("UPDATE ReservationSubFolio SET GuestHistoryID = @G WHERE ResID = @ID AND FolioNumber = @F", P("@G", iGuest), P("@ID", iResID), P("@F", sFolioNumber))
            If sFolioNumber = "A" Then Exec("UPDATE Reservation SET GuestHistoryID = @G WHERE ResID = @ID AND GuestHistoryID IS NULL", P("@G", iGuest), P("@ID", iResID))
        End If
        Exec("UPDATE Reservation SET Comments = @C WHERE ResID = @ID", P("@C", Strings.Left(sComments & "", 120)), P("@ID", iResID))
    End Sub

End Class
