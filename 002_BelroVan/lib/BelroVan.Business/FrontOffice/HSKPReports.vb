Imports BelroVan.Business.Globals

''' <summary>
''' Housekeeping's reports and records: the discrepancies between the front desk's and
''' housekeeping's view of a room (HSKPDiscrepancy), the maids' instructions, the service and the
''' room status history and the day's room status report.
''' </summary>
Partial Public NotInheritable Class HSKP

    ''' <summary>
    ''' The recorded discrepancies ("HSKPDiscrepancy": the front desk's and housekeeping's
    ''' occupancy, 1 vacant 2 occupied, and clean status, 1 clean 2 dirty 3 inspected), to add to
    ''' and save with UpdateDT.
    ''' </summary>
    Public Shared Function HSKPMaidDiscrep() As DataTable
        Return QueryDT("SELECT * FROM HSKPDiscrepancy ORDER BY PostedDate", "HSKPDiscrepancy")
    End Function

    ''' <summary>
    ''' The maids' rooms of each day from dBegin to dEnd (HSKPMaidAssignment) that a reservation in
    ''' the house or checked out stayed in that night, for the discrepancy screen's history: the day
    ''' (rmTaxDate), RoomID, ResID, Adults, Kids, the FolioNumber of its folio A and how the night was
    ''' charged (AutoPostType: Room and Tax when a room charge (a room type's room code) was posted to that folio on
    ''' the day, else No Room Charge), and the guest's LastName and FirstName.
    ''' </summary>
    Public Shared Function HSKP_Maid_NARTList(ByVal dBegin As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT M.AssignDate AS rmTaxDate, M.RoomID, R.ResID, COALESCE(R.Adults, 0) AS Adults, COALESCE(R.Kids, 0) AS Kids, COALESCE(F.FolioNumber, 'A') AS FolioNumber, " &
                       "CASE WHEN EXISTS (SELECT 1 FROM CashieringTransLog T WHERE T.ResSubFolioID = F.ResSubFolioID AND T.Void = 0 AND T.AcctCodeID IN (SELECT AcctCodeID FROM RoomTypeConfig) " &
                       "AND T.PostedDate >= M.AssignDate AND T.PostedDate < DATEADD(day, 1, M.AssignDate)) THEN 'Room and Tax' ELSE 'No Room Charge' END AS AutoPostType, " &
                       "COALESCE(GH.LastName, '') AS LastName, COALESCE(GH.FirstName, '') AS FirstName FROM HSKPMaidAssignment M " &
                       "JOIN Reservation R ON R.RoomID = M.RoomID AND R.ResStatusID IN (1, 2) AND R.ArrivalDate < DATEADD(day, 1, M.AssignDate) AND R.DepartureDate > M.AssignDate " &
                       "LEFT JOIN ReservationSubFolio F ON F.ResID = R.ResID AND F.FolioNumber = 'A' LEFT JOIN GuestHistory GH ON GH.GuestHistoryID = R.GuestHistoryID " &
                       "WHERE M.AssignDate >= @Begin AND M.AssignDate < @EndNext ORDER BY M.RoomID, M.AssignDate",
                       "HSKP_Maid_NART", P("@Begin", dBegin.Date), P("@EndNext", dEnd.Date.AddDays(1)))
    End Function

    ''' <summary>
    ''' The rooms given to the maids on the day (iMaidID 0 all maids) with what the maid needs to
    ''' know: the room's status, the service, the special instructions (SpecialInst, saved back
    ''' with UpdateDT), the rate, adults/children, the stay and the reservation's extras.
    ''' </summary>
    Public Shared Function HSKPMaidInstructions(ByVal iMaidID As Integer) As DataTable
        Return HSKPMaidInstToPrint(Today(), iMaidID)
    End Function

    ''' <summary>The maids' instructions (as HSKPMaidInstructions) of the day dDate, for one maid or all (0 or less).</summary>
    Public Shared Function HSKPMaidInstToPrint(ByVal dDate As Date, ByVal iMaidID As Object) As DataTable
        Dim iMaid As Integer = If(iMaidID Is Nothing OrElse IsDBNull(iMaidID) OrElse Not IsNumeric(iMaidID), 0, Math.Max(0, CInt(iMaidID)))
        Return QueryDT("SELECT A.MaidAssignmentID, A.MaidAssignmentID AS HSKPMaidAssignmentID, A.SpecialInst, Room.RoomNumber AS Room, " & STATUS_LETTER & " AS Status, " &
                       "LTRIM(RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, ''))) AS Maid, " &
                       "CASE WHEN R.ResID IS NULL THEN '' WHEN CONVERT(date, R.DepartureDate) <= CONVERT(date, @D) THEN 'Check Out' ELSE 'Stay Over' END AS Service, " &
                       "(SELECT " & Reports.NightRate("T") & " FROM ResRateTier T WHERE T.ResID = R.ResID AND CONVERT(date, T.TierDate) = CONVERT(date, @D)) AS Rate, " &
                       "CASE WHEN R.ResID IS NULL THEN '' ELSE CONVERT(varchar(5), ISNULL(R.Adults, 0)) + '/' + CONVERT(varchar(5), ISNULL(R.Kids, 0)) END AS AC, " &
                       "R.ArrivalDate, R.DepartureDate, X1.Description AS ExtraOne, X2.Description AS ExtraTwo " &
                       "FROM HSKPMaidAssignment A JOIN Room ON Room.RoomID = A.RoomID LEFT JOIN SecEmployee E ON E.EmployeeID = A.MaidID " &
                       "LEFT JOIN Reservation R ON R.ResID = (SELECT TOP 1 R2.ResID FROM Reservation R2 WHERE R2.RoomID = A.RoomID AND R2.ResStatusID = 1 ORDER BY R2.ArrivalDate DESC) " &
                       "LEFT JOIN AccountingCode X1 ON X1.AcctCodeID = R.ExtraOneID LEFT JOIN AccountingCode X2 ON X2.AcctCodeID = R.ExtraTwoID " &
                       "WHERE CONVERT(date, A.AssignDate) = CONVERT(date, @D) AND (@Maid = 0 OR A.MaidID = @Maid) ORDER BY Room.RoomNumber", "HSKPMaidAssignment",
                       P("@D", SqlDate(dDate)), P("@Maid", iMaid))
    End Function

    ''' <summary>The rooms the maids were given from sStart to sEnd (one maid, one room, or 0 for all), by date and room.</summary>
    Public Shared Function HSKP_ServiceHistoryReport(ByVal sStart As String, ByVal sEnd As String, ByVal iMaidID As Integer, ByVal iRoomID As Integer) As DataTable
        Return QueryDT("SELECT A.AssignDate, Room.RoomNumber, LTRIM(RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, ''))) AS Maid, A.SpecialInst " &
                       "FROM HSKPMaidAssignment A JOIN Room ON Room.RoomID = A.RoomID LEFT JOIN SecEmployee E ON E.EmployeeID = A.MaidID " &
                       "WHERE CONVERT(date, A.AssignDate) BETWEEN CONVERT(date, @From) AND CONVERT(date, @To) AND (@Maid = 0 OR A.MaidID = @Maid) AND (@Room = 0 OR A.RoomID = @Room) " &
                       "ORDER BY A.AssignDate, Room.RoomNumber", "HSKPServiceHistory",
                       P("@From", SqlDate(CDate(sStart))), P("@To", SqlDate(CDate(sEnd))), P("@Maid", iMaidID), P("@Room", iRoomID))
    End Function

    ''' <summary>The changes of the rooms' status from sStart to sEnd (one status, one room, or 0 for all), with who made them.</summary>
    Public Shared Function HSKP_RoomStatusHistoryReport(ByVal sStart As String, ByVal sEnd As String, ByVal iStatusID As Integer, ByVal iRoomID As Integer) As DataTable
        Return QueryDT("SELECT H.ChangedDate, Room.RoomNumber, S.Description AS Status, E.EmpLogIn AS ChangedBy " &
                       "FROM RoomStatusHistory H JOIN Room ON Room.RoomID = H.RoomID LEFT JOIN RoomStatus S ON S.RoomStatusID = H.HskpStatus " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = H.ChangedByID " &
                       "WHERE CONVERT(date, H.ChangedDate) BETWEEN CONVERT(date, @From) AND CONVERT(date, @To) AND (@Status = 0 OR H.HskpStatus = @Status) AND (@Room = 0 OR H.RoomID = @Room) " &
                       "ORDER BY H.ChangedDate, Room.RoomNumber", "HSKPRoomStatusHistory",
                       P("@From", SqlDate(CDate(sStart))), P("@To", SqlDate(CDate(sEnd)).Substring(0, 10) & " 23:59:59"), P("@Status", iStatusID), P("@Room", iRoomID))
    End Function

    ''' <summary>
    ''' The rooms' status on the day for the status report: room, type, clean status, occupied,
    ''' due out, arriving, and the maid (iMaidID 0 all rooms, else that maid's).
    ''' </summary>
    Public Shared Function HSKPRoomStatusReport(ByVal dDate As Date, ByVal iMaidID As Integer) As DataTable
        Return QueryDT("SELECT Room.RoomNumber AS Room, T.RoomType, " & STATUS_LETTER & " AS CleanStatus, " &
                       "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1 AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, R.DepartureDate) > CONVERT(date, @D)) THEN 'O' ELSE 'V' END AS Occupancy, " &
                       "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID = 1 AND CONVERT(date, R.DepartureDate) = CONVERT(date, @D)) THEN 1 ELSE 0 END AS DueOut, " &
                       "CASE WHEN EXISTS (SELECT 1 FROM Reservation R WHERE R.RoomID = Room.RoomID AND R.ResStatusID IN (3, 4) AND CONVERT(date, R.ArrivalDate) = CONVERT(date, @D)) THEN 1 ELSE 0 END AS Arriving, " &
                       "LTRIM(RTRIM(ISNULL(E.FirstName, '') + ' ' + ISNULL(E.LastName, ''))) AS Maid " &
                       "FROM Room LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = Room.RoomTypeID " &
                       "LEFT JOIN HSKPMaidAssignment A ON A.RoomID = Room.RoomID AND CONVERT(date, A.AssignDate) = CONVERT(date, @D) LEFT JOIN SecEmployee E ON E.EmployeeID = A.MaidID " &
                       "WHERE (@Maid = 0 OR A.MaidID = @Maid) ORDER BY Room.RoomNumber", "HSKPRoomStatus", P("@D", SqlDate(dDate)), P("@Maid", iMaidID))
    End Function

End Class
