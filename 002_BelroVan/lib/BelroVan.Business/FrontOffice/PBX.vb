Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The telephone desk: guests' messages (ResMessages, read once ReadDate and ReadByID are set),
''' wake-up calls (PBXWakeupCalls), do-not-disturb, and the lists of arrivals, departures and
''' groups. sWhere arguments are the callers' filters (given SQL) on the lists' columns.
''' </summary>
Public NotInheritable Class PBX

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The messages of a reservation folio, filtered by sWhere ("WHERE ReadDate IS NULL …"):
    ''' ResMsgID, ResFolioID, Message, MsgDate, Time, EnteredBy (the clerk), MarkAsRead, ReadDate, ReadBy, then
    ''' ResID, EnteredByID, ReadByID. Named ResMessages, so new rows are written with Tables.Update.
    ''' </summary>
    Public Shared Function PBXMessages(ByVal sResFolioID As Object, ByVal sWhere As String) As DataTable
        Dim sSQL As String =
            "SELECT * FROM (SELECT M.ResMsgID, M.ResFolioID, M.Message, M.MsgDate, CONVERT(varchar(5), M.MsgDate, 108) AS [Time], E.EmpLogIn AS EnteredBy, " &
            "CAST(0 AS bit) AS MarkAsRead, M.ReadDate, R.EmpLogIn AS ReadBy, M.ResID, M.EnteredByID, M.ReadByID FROM ResMessages M " &
            "LEFT JOIN SecEmployee E ON E.EmployeeID = M.EnteredByID LEFT JOIN SecEmployee R ON R.EmployeeID = M.ReadByID) " &
            If(Trim(sWhere & "") = "", "WHERE", Trim(sWhere) & " AND") & " ResFolioID = @RSF ORDER BY MsgDate"
        Return QueryDT(sSQL, "ResMessages", P("@RSF", CInt(sResFolioID)))
    End Function

    ''' <summary>Marks a message read at dReadDate by the employee.</summary>
    Public Shared Sub UpdateMessageStatus(ByVal iResMsgID As Object, ByVal dReadDate As Date, ByVal iEmployeeID As Integer)
        Exec("UPDATE ResMessages SET ReadDate = @Date, ReadByID = @Emp WHERE ResMsgID = @ID", P("@Date", dReadDate), P("@Emp", iEmployeeID), P("@ID", iResMsgID))
    End Sub

    Private Const WAKEUP_SELECT As String =
        "SELECT W.WakeUpCallID, W.RoomID, W.ResID, W.WakeUpDate, CONVERT(varchar(5), W.WakeUpDate, 108) AS WakeUpTime, R.RoomNumber, W.EnteredBy, " &
        "E.EmpLogIn AS EnteredByName, W.EnteredDate FROM PBXWakeupCalls W LEFT JOIN Room R ON R.RoomID = W.RoomID LEFT JOIN SecEmployee E ON E.EmployeeID = W.EnteredBy"

    ''' <summary>
    ''' The wake-up calls of a room (iRoomID 0: all rooms) filtered and ordered by sWhere. Named
    ''' PBXWakeupCalls, so added and deleted rows are written with Tables.Update.
    ''' </summary>
    Public Shared Function PBXWakeUpCalls(ByVal iRoomID As Integer, ByVal sWhere As String) As DataTable
        Return QueryDT(WakeUpSQL(WAKEUP_SELECT, iRoomID, sWhere), "PBXWakeupCalls", P("@Room", iRoomID))
    End Function

    ''' <summary>The wake-up calls for the summary list: date, time, room, who entered them and when, then the IDs.</summary>
    Public Shared Function PBXWakeUpCallsFormatted(ByVal iRoomID As Integer, ByVal sWhere As String) As DataTable
        Dim sSelect As String =
            "SELECT CONVERT(date, W.WakeUpDate) AS WakeUpDay, CONVERT(varchar(5), W.WakeUpDate, 108) AS WakeUpTime, R.RoomNumber, CONVERT(date, W.EnteredDate) AS EnteredDate, CONVERT(varchar(5), W.EnteredDate, 108) AS EnteredTime, E.EmpLogIn AS EnteredByName, " &
            "W.WakeUpCallID, W.RoomID, W.ResID, W.WakeUpDate FROM PBXWakeupCalls W LEFT JOIN Room R ON R.RoomID = W.RoomID LEFT JOIN SecEmployee E ON E.EmployeeID = W.EnteredBy"
        Return QueryDT(WakeUpSQL(sSelect, iRoomID, sWhere), "PBXWakeUpCalls", P("@Room", iRoomID))
    End Function

    ''' <summary>sWhere (with its ORDER BY) applied to the calls, and the room's filter when a room is given.</summary>
    Private Shared Function WakeUpSQL(ByVal sSelect As String, ByVal iRoomID As Integer, ByVal sWhere As String) As String
        Dim sSQL As String = "SELECT * FROM (" & sSelect & ") " & sWhere
        If iRoomID > 0 Then sSQL = "SELECT * FROM (" & sSelect & " WHERE W.RoomID = @Room) " & sWhere
        Return sSQL
    End Function

    ''' <summary>Removes the wake-up calls that have no time or no room.</summary>
    Public Shared Sub RemoveEmptyPBXWakeupcalls()
        Exec("DELETE FROM PBXWakeupCalls WHERE WakeUpDate IS NULL OR RoomID IS NULL OR RoomID = 0")
    End Sub

    ''' <summary>Adds a wake-up call; returns its WakeUpCallID (0 when it was not written).</summary>
    Public Shared Function AddNewWakeUpCall(ByVal dWakeUp As Date, ByVal iRoomID As Integer, ByVal iEmployeeID As Integer, ByVal dEntered As Date, ByVal iResID As Integer) As Integer
        If Exec("INSERT INTO PBXWakeupCalls (WakeUpDate, RoomID, EnteredBy, EnteredDate, ResID) VALUES (@Wake, @Room, @Emp, @Entered, @ResID)",
                P("@Wake", dWakeUp), P("@Room", iRoomID), P("@Emp", iEmployeeID), P("@Entered", dEntered), P("@ResID", iResID)) = 0 Then Return 0
        Return ScalarInt("SELECT @@IDENTITY")
    End Function

    ''' <summary>Whether the guest checked in to the room asked not to be disturbed.</summary>
    Public Shared Function GetDNDStatusByRoomNumber(ByVal sRoomNumber As String) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM Reservation R JOIN Room ON Room.RoomID = R.RoomID WHERE Room.RoomNumber = @Num AND R.ResStatusID = 1 AND R.DoNotDisturb = 1",
                         P("@Num", Trim(sRoomNumber))) > 0
    End Function

    ''' <summary>Sets do-not-disturb for the reservations checked in to the room.</summary>
    Public Shared Sub UpdateDNDStatusByRoomNumber(ByVal sRoomNumber As String, ByVal bDND As Boolean)
        Exec("UPDATE Reservation SET DoNotDisturb = @DND WHERE ResStatusID = 1 AND RoomID IN (SELECT RoomID FROM Room WHERE RoomNumber = @Num)",
             P("@DND", bDND), P("@Num", Trim(sRoomNumber)))
    End Sub

    Public Shared Function GetArriveDate(ByVal iResID As Integer) As Date
        Return CDate(Scalar("SELECT ArrivalDate FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID)))
    End Function

    Public Shared Function GetDepartureDate(ByVal iResID As Integer) As Date
        Return CDate(Scalar("SELECT DepartureDate FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID)))
    End Function

    ''' <summary>The guests' folios with the columns the filters name (LastName, ConfirmationNumber, GroupName, GroupID).</summary>
    Private Const FOLIO_SOURCE As String =
        "SELECT G.LastName + ', ' + ISNULL(G.FirstName, '') AS [Name], R.ArrivalDate, R.DepartureDate, R.ResID AS ConfirmationNumber, R.GroupID, GA.GroupName, " &
        "R.MultiRoomRes, CASE WHEN S.FolioNumber = 'A' THEN 0 ELSE 1 END AS Share, R.Comments, RT.RoomType, Room.RoomNumber, S.FolioNumber, ST.ResStatus AS Status, " &
        "R.ResID, G.LastName, S.ResStatusID FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN GuestHistory G ON G.GuestHistoryID = S.GuestHistoryID " &
        "LEFT JOIN Room ON Room.RoomID = R.RoomID LEFT JOIN RoomTypeConfig RT ON RT.RoomTypeID = R.RoomTypeID LEFT JOIN ResStatus ST ON ST.ResStatusID = S.ResStatusID " &
        "LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = R.GroupID"

    Private Shared Function FolioList(ByVal sColumns As String, ByVal sDateFilter As String, ByVal dFrom As Date, ByVal dTo As Date, ByVal sFilter As String, ByVal sOrder As String) As DataTable
        Dim sExtra As String = Trim(sFilter & "")
        If sExtra.StartsWith("WHERE", StringComparison.OrdinalIgnoreCase) Then sExtra = Trim(sExtra.Substring(5))
        Dim sSQL As String = "SELECT " & sColumns & " FROM (" & FOLIO_SOURCE & ") WHERE " & sDateFilter & If(sExtra <> "", " AND (" & sExtra & ")", "") & " ORDER BY " & sOrder
        Return QueryDT(sSQL, "PBX", P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo)))
    End Function

    ''' <summary>The folios arriving from dFrom to dTo that are not canceled.</summary>
    Public Shared Function PBXArrivalInfobyDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sFilter As String) As DataTable
        Return FolioList("[Name], ArrivalDate AS Arriving, ConfirmationNumber, GroupID, MultiRoomRes AS Multi, Share, Comments, RoomType, RoomNumber AS Room, FolioNumber AS Folio, Status, ResID",
                         "CONVERT(date, ArrivalDate) >= CONVERT(date, @From) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @To) AND ResStatusID <> 5", dFrom, dTo, sFilter, "LastName, ArrivalDate")
    End Function

    ''' <summary>The folios departing from dFrom to dTo that are in the house or still to come.</summary>
    Public Shared Function PBXDepartureInfobyDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sFilter As String) As DataTable
        Return FolioList("[Name], DepartureDate AS Departing, GroupID, MultiRoomRes AS Multi, Share, Comments, RoomType, RoomNumber AS Room, FolioNumber AS Folio, Status, ResID",
                         "CONVERT(date, DepartureDate) >= CONVERT(date, @From) AND CONVERT(date, DepartureDate) <= CONVERT(date, @To) AND ResStatusID IN (1, 3, 4)", dFrom, dTo, sFilter, "LastName, DepartureDate")
    End Function

    ''' <summary>The folios of the groups staying from dFrom to dTo.</summary>
    Public Shared Function PBXGroupInfobyDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sFilter As String) As DataTable
        Return FolioList("[Name], ArrivalDate AS Arriving, DepartureDate AS Departing, ConfirmationNumber, GroupID, Comments, Status, RoomNumber AS Room, FolioNumber AS Folio, ResID",
                         "GroupID IS NOT NULL AND CONVERT(date, ArrivalDate) <= CONVERT(date, @To) AND CONVERT(date, DepartureDate) >= CONVERT(date, @From) AND ResStatusID <> 5", dFrom, dTo, sFilter, "GroupName, LastName")
    End Function

End Class
