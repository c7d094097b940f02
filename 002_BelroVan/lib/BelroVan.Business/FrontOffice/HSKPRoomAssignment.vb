Imports BelroVan.Business.Globals

''' <summary>
''' The room assignment screen's data: the housekeepers (vw_VM_HSKPMaid) with their stored pick
''' criteria (HSKPMaidDefault) and the day's counts by service (1 Change, 2 Make, 3 No Serv, as the
''' service schedule setup numbers them), the rooms with the maid each is given to, and the day's
''' assignments in the screen's own column names (HSKPMaidAssignmentPrimary, a view of
''' HSKPMaidAssignment: AssignmentDate is AssignDate, AssignedToID is MaidID).
''' </summary>
Partial Public NotInheritable Class HSKP

    ''' <summary>The day's assignments (HSKPMaidAssignmentPrimary), to add to and write back with UpdateDT.</summary>
    Public Shared Function HSKPMaidAssignmentPrimary() As DataTable
        Return QueryDT("SELECT * FROM HSKPMaidAssignmentPrimary WHERE CONVERT(date, AssignmentDate) = CONVERT(date, @D)", "HSKPMaidAssignmentPrimary",
                       P("@D", SqlDate(Utility.AccountingTimeStamp())))
    End Function

    ''' <summary>
    ''' The active housekeepers (iMaidID 0) or one: AssignedToID, Maid, the stored criteria NumRooms,
    ''' SectionID, RoomTypeID, RmFrom, RmThru, Seq (null when none) and the day's Change, Make and
    ''' NoService counts.
    ''' </summary>
    Public Shared Function HSKPRooAss_maid(ByVal iMaidID As Integer) As DataTable
        Return QueryDT("SELECT M.EmployeeID AS AssignedToID, M.Name AS Maid, D.NumRooms, D.SectionID, D.RoomTypeID, D.RmFrom, D.RmThru, D.Seq, " &
                       "(SELECT COUNT(*) FROM HSKPMaidAssignment A WHERE A.MaidID = M.EmployeeID AND CONVERT(date, A.AssignDate) = CONVERT(date, @D) AND A.ServiceTypeID = 1) AS Change, " &
                       "(SELECT COUNT(*) FROM HSKPMaidAssignment A WHERE A.MaidID = M.EmployeeID AND CONVERT(date, A.AssignDate) = CONVERT(date, @D) AND A.ServiceTypeID = 2) AS Make, " &
                       "(SELECT COUNT(*) FROM HSKPMaidAssignment A WHERE A.MaidID = M.EmployeeID AND CONVERT(date, A.AssignDate) = CONVERT(date, @D) AND A.ServiceTypeID = 3) AS NoService " &
                       "FROM vw_VM_HSKPMaid M LEFT JOIN HSKPMaidDefault D ON D.EmployeeID = M.EmployeeID " &
                       "WHERE M.StatusActive = 1 AND (@Maid = 0 OR M.EmployeeID = @Maid) ORDER BY M.Name", "HSKPRooAss_maid",
                       P("@D", SqlDate(Utility.AccountingTimeStamp())), P("@Maid", iMaidID))
    End Function

    ''' <summary>Keeps a housekeeper's pick criteria as the defaults shown next time.</summary>
    Public Shared Sub HSKPStoreMaidDefaults(ByVal iMaidID As Integer, ByVal iNumRooms As Integer, ByVal iSectionID As Integer, ByVal iRoomTypeID As Integer,
                                            ByVal sRmFrom As String, ByVal sRmThru As String, ByVal sSeq As String)
        Exec("DELETE FROM HSKPMaidDefault WHERE EmployeeID = @Maid INSERT INTO HSKPMaidDefault (EmployeeID, NumRooms, SectionID, RoomTypeID, RmFrom, RmThru, Seq) VALUES (@Maid, @Num, @Sec, @RT, @From, @Thru, @Seq)",
             P("@Maid", iMaidID), P("@Num", iNumRooms), P("@Sec", iSectionID), P("@RT", iRoomTypeID), P("@From", sRmFrom), P("@Thru", sRmThru), P("@Seq", sSeq))
    End Sub

    ''' <summary>
    ''' Every room: RoomID, Room, MaidID (the maid it is given to today, 0 none), SectionID,
    ''' RoomTypeID, ServiceType (C, M or N of today's service; null when not given), StayOverFlag
    ''' and DueOutFlag.
    ''' </summary>
    Public Shared Function HSKPRoomAss() As DataTable
        Return QueryDT("SELECT Room.RoomID, Room.RoomNumber AS Room, ISNULL(A.MaidID, 0) AS MaidID, Room.SectionID, Room.RoomTypeID, " &
                       "CASE A.ServiceTypeID WHEN 1 THEN 'C' WHEN 2 THEN 'M' WHEN 3 THEN 'N' END AS ServiceType, " &
                       "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1) THEN 1 ELSE 0 END AS StayOverFlag, " &
                       "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1 AND CONVERT(date, R.DepartureDate) <= CONVERT(date, @D)) THEN 1 ELSE 0 END AS DueOutFlag " &
                       "FROM Room LEFT JOIN HSKPMaidAssignment A ON A.MaidAssignmentID = (SELECT MIN(X.MaidAssignmentID) FROM HSKPMaidAssignment X WHERE X.RoomID = Room.RoomID AND CONVERT(date, X.AssignDate) = CONVERT(date, @D)) " &
                       "ORDER BY Room.RoomNumber", "HSKPRoomAss", P("@D", SqlDate(Utility.AccountingTimeStamp())))
    End Function

    ''' <summary>
    ''' How the room stands today for the maid: bAssignedToOthers when another maid has it,
    ''' bHasOtherServices when this maid already has it (the screen then releases it).
    ''' </summary>
    Public Shared Sub HSKPRoomAssignment(ByVal iRoomID As Integer, ByVal iMaidID As Integer, ByRef bAssignedToOthers As Boolean, ByRef bHasOtherServices As Boolean)
        Dim dt As DataTable = QueryDT("SELECT MaidID FROM HSKPMaidAssignment WHERE RoomID = @Room AND CONVERT(date, AssignDate) = CONVERT(date, @D)", "HSKPMaidAssignment",
                                      P("@Room", iRoomID), P("@D", SqlDate(Utility.AccountingTimeStamp())))
        bAssignedToOthers = False
        bHasOtherServices = False
        For Each r As DataRow In dt.Rows
            If CInt(r("MaidID")) = iMaidID Then bHasOtherServices = True Else bAssignedToOthers = True
        Next
    End Sub

    ''' <summary>
    ''' The service a room gets on dDate (1 Change, 2 Make, 3 No Serv; 0 when the setup does not say):
    ''' a room with no guest in it (iResID 0) or whose guest leaves that day gets a Change; a
    ''' stay-over follows its room type's service schedule: a Change every DailyDaysChange nights of
    ''' the stay, else the service set for the weekday (WeekDayOneID Sunday … WeekDaySevenID
    ''' Saturday). The schedule is kept by room type only, so iRateTypeID does not change it.
    ''' </summary>
    Public Shared Function HSKP_GetServiceType(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateTypeID As Integer, ByVal iResID As Integer) As Integer
        If iResID <= 0 Then Return 1
        Dim dtRes As DataTable = QueryDT("SELECT ArrivalDate, DepartureDate FROM Reservation WHERE ResID = @ResID", "Reservation", P("@ResID", iResID))
        If dtRes.Rows.Count = 0 Then Return 1
        If CDate(dtRes.Rows(0)("DepartureDate")).Date <= dDate.Date Then Return 1
        Dim dtSched As DataTable = QueryDT("SELECT TOP 1 * FROM HSKPServiceSchedule WHERE RoomTypeID = @RT", "HSKPServiceSchedule", P("@RT", iRoomTypeID))
        If dtSched.Rows.Count = 0 Then Return 0
        Dim r As DataRow = dtSched.Rows(0)
        Dim iNights As Integer = CInt((dDate.Date - CDate(dtRes.Rows(0)("ArrivalDate")).Date).TotalDays)
        If Not IsDBNull(r("DailyDaysChange")) AndAlso CInt(r("DailyDaysChange")) > 0 AndAlso iNights > 0 AndAlso iNights Mod CInt(r("DailyDaysChange")) = 0 Then Return 1
        Dim sDay As String = {"One", "Two", "Three", "Four", "Five", "Six", "Seven"}(Weekday(dDate) - 1)
        If IsDBNull(r("WeekDay" & sDay & "ID")) Then Return 0
        Return CInt(r("WeekDay" & sDay & "ID"))
    End Function

End Class
