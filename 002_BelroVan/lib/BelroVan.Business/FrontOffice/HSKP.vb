Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' Housekeeping: the rooms' status (Room.HskpStatus), its history, the maids' rooms of the day
''' (HSKPMaidAssignment) and the alerts sent to housekeeping (HSKPAlert).
''' </summary>
Partial Public NotInheritable Class HSKP

    Private Sub New()
    End Sub

    ''' <summary>Room.HskpStatus; the status screens show them as C, D, I and O.</summary>
    Public Enum eCleanStatus
        Clean = 1
        Dirty = 2
        CleanAndInspected = 3
        OutOfOrder = 4
    End Enum

    ''' <summary>The status letter of Room.HskpStatus.</summary>
    Private Const STATUS_LETTER As String = "CASE Room.HskpStatus WHEN 1 THEN 'C' WHEN 2 THEN 'D' WHEN 3 THEN 'I' WHEN 4 THEN 'O' ELSE '' END"

    ''' <summary>Housekeeping's day: the accounting date of the property.</summary>
    Private Shared Function Today() As Date
        Return Utility.AccountingTimeStamp().Date
    End Function

    ''' <summary>
    ''' Starts the housekeeping module: rooms without a status are set clean, and the rooms whose
    ''' guests stayed over last night (still checked in) turn dirty once a day.
    ''' </summary>
    Public Shared Sub InitHSKP()
        Exec("UPDATE Room SET HskpStatus = 1 WHERE HskpStatus IS NULL OR HskpStatus = 0")
        Dim sDay As String = SqlDate(Today())
        For Each r As DataRow In QueryDT("SELECT DISTINCT R.RoomID FROM Reservation R JOIN Room ON Room.RoomID = R.RoomID WHERE R.ResStatusID = 1 " &
                                         "AND CONVERT(date, R.ArrivalDate) < CONVERT(date, @D) AND Room.HskpStatus IN (1, 3) AND NOT EXISTS (SELECT 1 FROM RoomStatusHistory H " &
                                         "WHERE H.RoomID = R.RoomID AND CONVERT(date, H.ChangedDate) = CONVERT(date, @D))", "Room", P("@D", sDay)).Rows
            HSKPUpdateCleanStatus(CInt(r("RoomID")), eCleanStatus.Dirty)
        Next
    End Sub

    ''' <summary>Sets the room's status and keeps it in the room's history.</summary>
    Public Shared Sub HSKPUpdateCleanStatus(ByVal iRoomID As Integer, ByVal iStatus As Integer)
        Exec("UPDATE Room SET HskpStatus = @Status WHERE RoomID = @Room", P("@Status", iStatus), P("@Room", iRoomID))
        RoomStatusHistory_Insert(iRoomID, iStatus)
    End Sub

    ''' <summary>Keeps a change of the room's status, with who made it and when.</summary>
    Public Shared Sub RoomStatusHistory_Insert(ByVal iRoomID As Integer, ByVal iStatus As Integer)
        Exec("INSERT INTO RoomStatusHistory (RoomID, HskpStatus, ChangedDate, ChangedByID) VALUES (@Room, @Status, @Date, @Emp)",
             P("@Room", iRoomID), P("@Status", iStatus), P("@Date", Utility.ServerTimeStamp()), P("@Emp", VM_EmpLogIn.EmployeeID))
    End Sub

    ''' <summary>The rooms ("Room"), to change HskpStatus and write back with UpdateDT.</summary>
    Public Shared Function HSKPRooms() As DataTable
        Return QueryDT("SELECT * FROM Room ORDER BY RoomNumber", "Room")
    End Function

    ''' <summary>
    ''' The rooms' status for the status board: RoomID, Room, CleanStatus (C, D, I, O),
    ''' StayOverFlag (1 a guest is checked in), DueOutFlag (1 the guest leaves today) and the
    ''' maid the room is given to today; iMaidID above 0 lists only that maid's rooms.
    ''' </summary>
    Public Shared Function HSKPRoomStatus(ByVal iMaidID As Integer) As DataTable
        Dim sSQL As String =
            "SELECT Room.RoomID, Room.RoomNumber AS Room, " & STATUS_LETTER & " AS CleanStatus, " &
            "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1) THEN 1 ELSE 0 END AS StayOverFlag, " &
            "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1 AND CONVERT(date, R.DepartureDate) <= CONVERT(date, @D)) THEN 1 ELSE 0 END AS DueOutFlag, " &
            "ISNULL((SELECT TOP 1 A.MaidID FROM HSKPMaidAssignment A WHERE A.RoomID = Room.RoomID AND CONVERT(date, A.AssignDate) = CONVERT(date, @D)), 0) AS MaidID, " &
            "Room.RoomTypeID, Room.SectionID FROM Room"
        If iMaidID > 0 Then sSQL = "SELECT * FROM (" & sSQL & ") WHERE MaidID = @Maid"
        Return QueryDT(sSQL & " ORDER BY Room", "HSKPRoomStatus", P("@D", SqlDate(Today())), P("@Maid", iMaidID))
    End Function

    ''' <summary>As HSKPRoomStatus for every room (iMaidID 0) or one maid's.</summary>
    Public Shared Function HSKPRoomStatusAllRooms(ByVal iMaidID As Integer) As DataTable
        Return HSKPRoomStatus(iMaidID)
    End Function

    ''' <summary>The reservation checked in to the room (0 when it is vacant).</summary>
    Public Shared Function ResIDFromRoomID(ByVal iRoomID As Integer) As Integer
        Return ScalarInt("SELECT TOP 1 ResID FROM Reservation WHERE RoomID = @Room AND ResStatusID = 1 ORDER BY ArrivalDate DESC", P("@Room", iRoomID))
    End Function

    ''' <summary>The reservation that arrives in the room today and is not checked in yet (0 when none).</summary>
    Public Shared Function ArrivingResIDFromRoomID(ByVal iRoomID As Integer) As Integer
        Return ScalarInt("SELECT TOP 1 ResID FROM Reservation WHERE RoomID = @Room AND ResStatusID IN (3, 4) AND CONVERT(date, ArrivalDate) = CONVERT(date, @D)",
                         P("@Room", iRoomID), P("@D", SqlDate(Today())))
    End Function

    Public Shared Function HSKP_GetRoomType(ByVal iResID As Integer) As Integer
        Return ScalarInt("SELECT RoomTypeID FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID))
    End Function

    Public Shared Function HSKP_GetRateType(ByVal iResID As Integer) As Integer
        Return ScalarInt("SELECT RateTypeID FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID))
    End Function

    ''' <summary>Whether a maid has the room today.</summary>
    Public Shared Function HSKPIsMaidAssignedToday(ByVal iRoomID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM HSKPMaidAssignment WHERE RoomID = @Room AND CONVERT(date, AssignDate) = CONVERT(date, @D)",
                         P("@Room", iRoomID), P("@D", SqlDate(Today()))) > 0
    End Function

    ''' <summary>The assignment of the room to the maid today (0 when there is none).</summary>
    Public Shared Function HSKPMaidAssignmentID(ByVal iRoomID As Integer, ByVal iMaidID As Integer) As Integer
        Return ScalarInt("SELECT MaidAssignmentID FROM HSKPMaidAssignment WHERE RoomID = @Room AND MaidID = @Maid AND CONVERT(date, AssignDate) = CONVERT(date, @D)",
                         P("@Room", iRoomID), P("@Maid", iMaidID), P("@D", SqlDate(Today())))
    End Function

    Public Shared Sub HSKPMaidAssignmentDelete(ByVal iMaidAssignmentID As Integer)
        Exec("DELETE FROM HSKPMaidAssignment WHERE MaidAssignmentID = @ID", P("@ID", iMaidAssignmentID))
    End Sub

    ''' <summary>Tells housekeeping of a change to a reservation's room (a move, an early departure).</summary>
    Public Shared Sub HSKPAlert_Update(ByVal iResID As Object, ByVal sAlertType As String, ByVal sRoomFrom As String, ByVal sRoomTo As String)
        Exec("INSERT INTO HSKPAlert (ResID, AlertDate, AlertType, RoomFrom, RoomTo, EnteredByID) VALUES (@ResID, @Date, @Type, @From, @To, @Emp)",
             P("@ResID", iResID), P("@Date", Utility.ServerTimeStamp()), P("@Type", sAlertType), P("@From", Trim(sRoomFrom & "")),
             P("@To", Trim(sRoomTo & "")), P("@Emp", VM_EmpLogIn.EmployeeID))
    End Sub

    ''' <summary>Writes the changes of a housekeeping table to the table of its TableName.</summary>
    Public Shared Function UpdateDT(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SaveTable(dt, dt.TableName, KeyColumn(dt.TableName))
    End Function

    ''' <summary>Writes the changes of the data set's table sTableName.</summary>
    Public Shared Function UpdateDs(ByVal ds As DataSet, ByVal sTableName As String) As Integer
        If ds Is Nothing OrElse Not ds.Tables.Contains(sTableName) Then Return 0
        Return SaveTable(ds.Tables(sTableName), sTableName, KeyColumn(sTableName))
    End Function

End Class
