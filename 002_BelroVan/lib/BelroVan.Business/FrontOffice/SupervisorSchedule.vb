Imports BelroVan.Business.Globals

''' <summary>
''' The staff schedule: the shifts of each department (Shift: up to two periods a day) and the
''' shift each employee works on a day (StaffSchedule).
''' </summary>
Partial Public NotInheritable Class Supervisor

    ''' <summary>The shift text shown in the schedule: "9:00AM-5:00PM", or its two periods' start and last end.</summary>
    Private Const SHIFT_TEXT As String = "ISNULL(S.StartTime1, '') + '-' + CASE WHEN ISNULL(S.EndTime2, '') = '' THEN ISNULL(S.EndTime1, '') ELSE S.EndTime2 END"

    ''' <summary>The shifts of a department (0 all): ShiftID, ShiftCode, DeptID, StartTime1, EndTime1, StartTime2, EndTime2, to edit and save with UpdateDataTable.</summary>
    Public Shared Function GetShifts(ByVal iDeptID As Integer) As DataTable
        Return QueryDT("SELECT ShiftID, ShiftCode, DeptID, StartTime1, EndTime1, StartTime2, EndTime2 FROM Shift WHERE @Dept = 0 OR DeptID = @Dept ORDER BY ShiftCode",
                       "Shift", P("@Dept", iDeptID))
    End Function

    ''' <summary>The shifts of a department, for the schedule's shift buttons.</summary>
    Public Shared Function GetDeptShifts(ByVal iDeptID As Integer) As DataTable
        Return GetShifts(iDeptID)
    End Function

    ''' <summary>
    ''' The week from dWeekStart of the department's active employees: DeptID, EmployeeID, the
    ''' name, then for each of the seven days the ShiftID and the shift's times.
    ''' </summary>
    Public Shared Function GetStaffSchedule(ByVal iDeptID As Integer, ByVal dWeekStart As Date) As DataTable
        Dim sCols As New Text.StringBuilder
        Dim lst As New List(Of SqlClient.SqlParameter) From {P("@Dept", iDeptID)}
        For i As Integer = 0 To 6
            sCols.Append(", (SELECT C.ShiftID FROM StaffSchedule C WHERE C.EmployeeID = E.EmployeeID AND CONVERT(date, C.ShiftDate) = CONVERT(date, @D" & i & ")) AS ShiftID" & i)
            sCols.Append(", (SELECT " & SHIFT_TEXT & " FROM StaffSchedule C JOIN Shift S ON S.ShiftID = C.ShiftID WHERE C.EmployeeID = E.EmployeeID AND CONVERT(date, C.ShiftDate) = CONVERT(date, @D" & i & ")) AS Day" & i)
            lst.Add(P("@D" & i, SqlDate(dWeekStart.Date.AddDays(i))))
        Next
        Return QueryDT("SELECT E.DeptID, E.EmployeeID, LTRIM(RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, ''))) AS FullName" & sCols.ToString() &
                       " FROM SecEmployee E WHERE E.StatusActive = 1 AND E.DeptID = @Dept ORDER BY E.LastName, E.FirstName", "StaffSchedule", lst.ToArray())
    End Function

    ''' <summary>Gives the employee the shift on the day (iShiftID 0 takes the day's shift away).</summary>
    Public Shared Sub UpdateSchedShift(ByVal iShiftID As Integer, ByVal dDate As Date, ByVal iEmployeeID As Integer)
        Exec("DELETE FROM StaffSchedule WHERE EmployeeID = @E AND CONVERT(date, ShiftDate) = CONVERT(date, @D)", P("@E", iEmployeeID), P("@D", SqlDate(dDate.Date)))
        If iShiftID <> 0 Then
            Exec("INSERT INTO StaffSchedule (EmployeeID, ShiftDate, ShiftID) VALUES (@E, @D, @S)", P("@E", iEmployeeID), P("@D", SqlDate(dDate.Date)), P("@S", iShiftID))
        End If
    End Sub

    ''' <summary>
    ''' Copies the department's schedule of the week from dFromWeekStart to the week iToWeek weeks
    ''' later, replacing what that week held for the department's employees.
    ''' </summary>
    Public Shared Sub SchedCopyWeek(ByVal iDeptID As Integer, ByVal dFromWeekStart As Date, ByVal iToWeek As Integer)
        Dim dFrom As Date = dFromWeekStart.Date
        Dim dTo As Date = dFrom.AddDays(7 * iToWeek)
        Dim sEmp As String = "EmployeeID IN (SELECT EmployeeID FROM SecEmployee WHERE DeptID = @Dept)"
        Exec("DELETE FROM StaffSchedule WHERE " & sEmp & " AND CONVERT(date, ShiftDate) >= CONVERT(date, @T1) AND CONVERT(date, ShiftDate) < CONVERT(date, @T2)",
             P("@Dept", iDeptID), P("@T1", SqlDate(dTo)), P("@T2", SqlDate(dTo.AddDays(7))))
        Dim dt As DataTable = QueryDT("SELECT EmployeeID, ShiftDate, ShiftID FROM StaffSchedule WHERE " & sEmp & " AND CONVERT(date, ShiftDate) >= CONVERT(date, @F1) AND CONVERT(date, ShiftDate) < CONVERT(date, @F2)",
                                      "StaffSchedule", P("@Dept", iDeptID), P("@F1", SqlDate(dFrom)), P("@F2", SqlDate(dFrom.AddDays(7))))
        For Each dr As DataRow In dt.Rows
            UpdateSchedShift(CInt(dr("ShiftID")), CDate(dr("ShiftDate")).Date.AddDays(7 * iToWeek), CInt(dr("EmployeeID")))
        Next
    End Sub

    ''' <summary>The employee's shifts from dFrom to dTo: ShiftDate and the periods' times.</summary>
    Public Shared Function GetSupervisorSchedule(ByVal iEmployeeID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return QueryDT("SELECT CONVERT(date, C.ShiftDate) AS ShiftDate, S.StartTime1, S.EndTime1, S.StartTime2, S.EndTime2 FROM StaffSchedule C JOIN Shift S ON S.ShiftID = C.ShiftID " &
                       "WHERE C.EmployeeID = @E AND CONVERT(date, C.ShiftDate) BETWEEN CONVERT(date, @F) AND CONVERT(date, @T) ORDER BY C.ShiftDate", "StaffSchedule",
                       P("@E", iEmployeeID), P("@F", SqlDate(dFrom)), P("@T", SqlDate(dTo)))
    End Function

    ''' <summary>The arrivals and departures of the reservations holding rooms on each of iDays days from dStart (StatDate, Arrivals, Departures).</summary>
    Public Shared Function GetDayStats(ByVal dStart As Date, ByVal iDays As Integer) As DataTable
        Dim dt As New DataTable("DayStats")
        dt.Columns.Add("StatDate", GetType(Date))
        dt.Columns.Add("Arrivals", GetType(Integer))
        dt.Columns.Add("Departures", GetType(Integer))
        For i As Integer = 0 To iDays - 1
            Dim d As Date = dStart.Date.AddDays(i)
            dt.Rows.Add(d, ScalarInt("SELECT COUNT(*) FROM Reservation WHERE ResStatusID IN (1, 3, 4) AND CONVERT(date, ArrivalDate) = CONVERT(date, @D)", P("@D", SqlDate(d))),
                        ScalarInt("SELECT COUNT(*) FROM Reservation WHERE ResStatusID IN (1, 3, 4, 2) AND CONVERT(date, DepartureDate) = CONVERT(date, @D)", P("@D", SqlDate(d))))
        Next
        Return dt
    End Function

End Class
