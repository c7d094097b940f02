Imports BelroVan.Business.Globals

''' <summary>
''' A group's folios (GroupSubFolio, GroupID the GroupAllocationID), its reservations and
''' status, and its balance.
''' </summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>The group's folios, by folio letter, to change and save with UpdateDataTable.</summary>
    Public Shared Function GetGroupSubFolios(ByVal iGroupID As Integer) As DataTable
        Return QueryDT("SELECT * FROM GroupSubFolio WHERE GroupID = @G ORDER BY FolioNumber", "GroupSubFolio", P("@G", iGroupID))
    End Function

    ''' <summary>The group's folio with this letter ("A" its own folio).</summary>
    Public Shared Function GetGroupSubFolio(ByVal iGroupID As Integer, ByVal sFolioNumber As String) As DataTable
        Return QueryDT("SELECT * FROM GroupSubFolio WHERE GroupID = @G AND FolioNumber = @F", "GroupSubFolio", P("@G", iGroupID), P("@F", Trim(sFolioNumber & "")))
    End Function

    ''' <summary>
    ''' Whether a reservation of the group that holds a room (checked in, guaranteed or on hold)
    ''' stays a night from dFrom to dTo: the nights a change of the group's dates would drop.
    ''' </summary>
    Public Shared Function CheckActiveReservation(ByVal iGroupID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM Reservation WHERE GroupID = @G AND ResStatusID IN " & ACTIVE_STATUS &
                         " AND CONVERT(date, ArrivalDate) <= CONVERT(date, @To) AND CONVERT(date, DepartureDate) > CONVERT(date, @From)",
                         P("@G", iGroupID), P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo))) > 0
    End Function

    ''' <summary>The group's reservations that hold a room, of one room type (0 all), by arrival.</summary>
    Public Shared Function GetGroupResByRoomType(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer) As DataTable
        Return QueryDT("SELECT * FROM Reservation WHERE GroupID = @G AND ResStatusID IN " & ACTIVE_STATUS & " AND (@RT = 0 OR RoomTypeID = @RT) ORDER BY ArrivalDate, ResID",
                       "Reservation", P("@G", iGroupID), P("@RT", iRoomTypeID))
    End Function

    ''' <summary>Sets the group's status (and that of its folios still open, for a cancellation).</summary>
    Public Shared Sub UpdateGroupStatus(ByVal iGroupID As Integer, ByVal iStatus As Integer)
        Exec("UPDATE GroupAllocation SET ResStatusID = @S WHERE GroupAllocationID = @G", P("@S", iStatus), P("@G", iGroupID))
        Exec("UPDATE GroupSubFolio SET ResStatusID = @S WHERE GroupID = @G AND ISNULL(ResStatusID, 0) NOT IN (2, 5)", P("@S", iStatus), P("@G", iGroupID))
    End Sub

    ''' <summary>
    ''' The balance (AccountBalance) of a reservation's folios, or of the group's when iResID is 0:
    ''' the sum of the postings not voided (payments count negative).
    ''' </summary>
    Public Shared Function GetAccountBalance(ByVal iResID As Integer, ByVal iGroupID As Integer) As DataTable
        If iResID > 0 Then
            Return QueryDT("SELECT ISNULL(SUM(T.PostingAmount), 0) AS AccountBalance FROM CashieringTransLog T JOIN ReservationSubFolio S ON S.ResSubFolioID = T.ResSubFolioID " &
                           "WHERE S.ResID = @R AND T.Void = 0", "AccountBalance", P("@R", iResID))
        End If
        Return QueryDT("SELECT ISNULL(SUM(T.PostingAmount), 0) AS AccountBalance FROM CashieringTransLog T JOIN GroupSubFolio S ON S.GroupSubFolioID = T.GroupSubFolioID " &
                       "WHERE S.GroupID = @G AND T.Void = 0", "AccountBalance", P("@G", iGroupID))
    End Function

End Class
