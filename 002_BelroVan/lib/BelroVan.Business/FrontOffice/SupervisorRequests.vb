Imports BelroVan.Business.Globals

''' <summary>
''' The supervisor's list of the special requests (SpecialRequest; RequestStatus 1 pending,
''' 2 filled) of the reservations and groups, by the date they are wanted for, the status and the
''' department; guest requests (GuestRequest) are listed apart.
''' </summary>
Partial Public NotInheritable Class Supervisor

    ''' <summary>The filters both lists share; sFrom/sTo are the dates the requests are wanted for ("" open).</summary>
    Private Shared Function RequestFilter(ByVal sFrom As String, ByVal sTo As String, ByVal iStatus As Integer, ByVal iDeptID As Integer,
                                          ByVal bGuestRequest As Boolean, ByVal lst As List(Of SqlClient.SqlParameter)) As String
        Dim sWhere As String = "ISNULL(S.GuestRequest, 0) = @Guest"
        lst.Add(P("@Guest", bGuestRequest))
        If IsDate(sFrom) Then sWhere &= " AND CONVERT(date, ISNULL(S.RequestedByDate, S.RequestDate)) >= CONVERT(date, @From)" : lst.Add(P("@From", SqlDate(CDate(sFrom))))
        If IsDate(sTo) Then sWhere &= " AND CONVERT(date, ISNULL(S.RequestedByDate, S.RequestDate)) <= CONVERT(date, @To)" : lst.Add(P("@To", SqlDate(CDate(sTo))))
        If iStatus > 0 Then sWhere &= " AND S.RequestStatus = @Status" : lst.Add(P("@Status", iStatus))
        If iDeptID > 0 Then sWhere &= " AND S.DeptID = @Dept" : lst.Add(P("@Dept", iDeptID))
        Return sWhere
    End Function

    ''' <summary>
    ''' The requests for the list: SpRequestID, the date wanted, RequestStatus, the clerk who filled
    ''' it, filled date and time, guest, reservation status, room, request, the clerk who entered
    ''' it, the date entered, then ResID, GroupID, DeptID, FilledByID, RequestedByID, GroupName and
    ''' DeptCode. sSearch narrows by the guest's last name (iListOption 1), the group's name (2) or
    ''' the group's event (3).
    ''' </summary>
    Public Shared Function GetRequests(ByVal sFrom As String, ByVal sTo As String, ByVal sSearch As String, ByVal iStatus As Integer,
                                       ByVal iListOption As Integer, ByVal iDeptID As Integer, ByVal bGuestRequest As Boolean) As DataTable
        Dim lst As New List(Of SqlClient.SqlParameter)
        Dim sWhere As String = RequestFilter(sFrom, sTo, iStatus, iDeptID, bGuestRequest, lst)
        If Trim(sSearch & "") <> "" Then
            Select Case iListOption
                Case 1 : sWhere &= " AND G.LastName LIKE @Search"
                Case 2 : sWhere &= " AND A.GroupName LIKE @Search"
                Case 3 : sWhere &= " AND A.EventName LIKE @Search"
            End Select
            lst.Add(P("@Search", Trim(sSearch) & "%"))
        End If
        Return QueryDT("SELECT S.SpRequestID, ISNULL(S.RequestedByDate, S.RequestDate) AS RequestedByDate, S.RequestStatus, ISNULL(EF.EmpLogIn, '') AS FilledBy, " &
                       "S.FilledDate, S.FilledDate AS FilledTime, LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) AS GuestName, ISNULL(RS.Description, '') AS ResStatus, " &
                       "ISNULL(Room.RoomNumber, '') AS RoomNumber, S.Request, ISNULL(ER.EmpLogIn, '') AS EnteredBy, S.RequestDate, " &
                       "S.ResID, S.GroupID, S.DeptID, S.FilledByID, S.RequestedByID, ISNULL(A.GroupName, '') AS GroupName, ISNULL(D.DeptCode, '') AS DeptCode " &
                       "FROM SpecialRequest S LEFT JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN Room ON Room.RoomID = R.RoomID LEFT JOIN ResStatus RS ON RS.ResStatusID = R.ResStatusID " &
                       "LEFT JOIN GroupAllocation A ON A.GroupAllocationID = ISNULL(S.GroupID, R.GroupID) LEFT JOIN Department D ON D.DeptID = S.DeptID " &
                       "LEFT JOIN SecEmployee EF ON EF.EmployeeID = S.FilledByID LEFT JOIN SecEmployee ER ON ER.EmployeeID = S.RequestedByID " &
                       "WHERE " & sWhere & " ORDER BY ISNULL(S.RequestedByDate, S.RequestDate), S.SpRequestID", "SpecialRequests", lst.ToArray())
    End Function

    ''' <summary>
    ''' The same requests as rows of SpecialRequest, to mark filled or pending and save with
    ''' UpdateDataTable: SpRequestID, ResID, GroupID, DeptID, RequestStatus, Request, RequestDate,
    ''' RequestedByID, FilledDate, FilledByID, RequestedByDate.
    ''' </summary>
    Public Shared Function GetSpecialRequestStatus(ByVal sFrom As String, ByVal sTo As String, ByVal iStatus As Integer, ByVal iDeptID As Integer,
                                                   ByVal bGuestRequest As Boolean) As DataTable
        Dim lst As New List(Of SqlClient.SqlParameter)
        Dim sWhere As String = RequestFilter(sFrom, sTo, iStatus, iDeptID, bGuestRequest, lst)
        Return QueryDT("SELECT S.SpRequestID, S.ResID, S.GroupID, S.DeptID, S.RequestStatus, S.Request, S.RequestDate, S.RequestedByID, S.FilledDate, S.FilledByID, " &
                       "S.RequestedByDate FROM SpecialRequest S WHERE " & sWhere, "SpecialRequest", lst.ToArray())
    End Function

End Class
