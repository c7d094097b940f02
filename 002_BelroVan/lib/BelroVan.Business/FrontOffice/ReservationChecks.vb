Imports System.IO
Imports BelroVan.Business.Globals

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' Whether one more of the extra (an AccountingCode with ExtraQty in stock) is left for every
    ''' night of the stay, beside the other reservations (not iResID) in the house or coming that
    ''' hold it; iCurrentExtra 1 when the reservation's other extra is the same item and takes one more.
    ''' </summary>
    Public Shared Function ValidateExtras(ByVal iExtraID As Integer, ByVal iResID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iCurrentExtra As Integer) As Boolean
        If iExtraID <= 0 Then Return True
        Dim iQty As Integer = ScalarInt("SELECT ISNULL(ExtraQty, 0) FROM AccountingCode WHERE AcctCodeID = @ID", P("@ID", iExtraID))
        For Each d As Date In StayNights(dArrival, dDeparture)
            Dim iUsed As Integer = ScalarInt("SELECT ISNULL(SUM(CASE WHEN ExtraOneID = @X THEN 1 ELSE 0 END + CASE WHEN ExtraTwoID = @X THEN 1 ELSE 0 END), 0) FROM Reservation " &
                                             "WHERE ResID <> @ResID AND ResStatusID IN (1, 3, 4) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @D) AND CONVERT(date, DepartureDate) > CONVERT(date, @D)",
                                             P("@X", iExtraID), P("@ResID", iResID), P("@D", SqlDate(d)))
            If iQty - iUsed - iCurrentExtra < 1 Then Return False
        Next
        Return True
    End Function

    ''' <summary>The rate changes of the day (TWRateChange): AvailDate, Description, RoomTypeID, those with a description first.</summary>
    Public Shared Function GetPeakDate(ByVal sDate As String) As DataTable
        Return QueryDT("SELECT AvailDate, Description, RoomTypeID FROM TWRateChange WHERE CONVERT(date, AvailDate) = CONVERT(date, @D) ORDER BY CASE WHEN ISNULL(Description, '') = '' THEN 1 ELSE 0 END, RoomTypeID",
                       "TWRateChange", P("@D", SqlDate(CDate(sDate))))
    End Function

    ''' <summary>Whether the city ledger account takes all charges (CityLedger.BillAll); False when it takes only room and tax.</summary>
    Public Shared Function CLAllowToBillValidate(ByVal iCLID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CityLedger WHERE CLID = @ID AND BillAll = 1", P("@ID", iCLID)) > 0
    End Function

    ''' <summary>
    ''' Rebuilds the reservation matrix: each group's rooms taken by night and room type
    ''' (GroupAllocationDetail.NumberRoomsReserved) are counted again from its reservations in the
    ''' house or coming. The rows corrected are written to RebuildResMatrix.log in sLogFolder.
    ''' </summary>
    Public Shared Sub RebuildResMatrix(ByVal sLogFolder As String)
        Dim dt As DataTable = QueryDT("SELECT D.GroupDetailID, D.GroupID, D.RoomTypeID, CONVERT(date, D.DateReserved) AS Night, D.NumberRoomsReserved, " &
                                      "(SELECT ISNULL(SUM(ISNULL(R.NoRoomResvd, 1)), 0) FROM Reservation R WHERE R.GroupID = D.GroupID AND R.RoomTypeID = D.RoomTypeID AND R.ResStatusID IN (1, 3, 4) " &
                                      "AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, D.DateReserved) AND CONVERT(date, R.DepartureDate) > CONVERT(date, D.DateReserved)) AS Counted FROM GroupAllocationDetail D", "GroupAllocationDetail")
        Dim lstLog As New List(Of String)
        For Each r As DataRow In dt.Rows
            If CInt(r("NumberRoomsReserved")) <> CInt(r("Counted")) Then
                Exec("UPDATE GroupAllocationDetail SET NumberRoomsReserved = @N WHERE GroupDetailID = @ID", P("@N", CInt(r("Counted"))), P("@ID", r("GroupDetailID")))
                lstLog.Add(String.Format("Group {0} room type {1} night {2}: {3} -> {4}", r("GroupID"), r("RoomTypeID"), r("Night"), r("NumberRoomsReserved"), r("Counted")))
            End If
        Next
        If Trim(sLogFolder & "") = "" Then Return
        Directory.CreateDirectory(sLogFolder)
        lstLog.Insert(0, Utility.ServerTimeStamp().ToString("yyyy-MM-dd HH:mm:ss") & " RebuildResMatrix by " & VM_EmpLogIn.EmployeeID & ": " & lstLog.Count & " corrected")
        File.AppendAllLines(Path.Combine(sLogFolder, "RebuildResMatrix.log"), lstLog)
    End Sub

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' As GetNonBlockedRooms, the least used rooms first: ordered by the nights the room has been
    ''' stayed in (reservations checked in or out), then by number ("Rooms": RoomID, RoomNumber,
    ''' RoomStatus, NightCount).
    ''' </summary>
    Public Shared Function GetNonBlockedRooms_NigCounter(ByVal dArrival As Date, ByVal dDeparture As Date, ByVal iRoomTypeID As Integer, ByVal iResID As Integer) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(QueryDT(
            "SELECT R.RoomID, R.RoomNumber, CASE R.HskpStatus WHEN 1 THEN 'C' WHEN 2 THEN 'D' WHEN 3 THEN 'I' WHEN 4 THEN 'OOO' ELSE '' END AS RoomStatus, " &
            "(SELECT ISNULL(SUM(DATEDIFF(day, U.ArrivalDate, U.DepartureDate)), 0) FROM Reservation U WHERE U.RoomID = R.RoomID AND U.ResStatusID IN (1, 2)) AS NightCount " &
            "FROM Room R WHERE R.RoomTypeID = @RT AND R.OutOfService = 0 AND NOT EXISTS (SELECT 1 FROM Reservation X WHERE X.RoomID = R.RoomID AND X.ResID <> @ResID " &
            "AND X.ResStatusID IN (1, 3, 4) AND CONVERT(date, X.ArrivalDate) < CONVERT(date, @To) AND CONVERT(date, X.DepartureDate) > CONVERT(date, @From)) " &
            "AND NOT EXISTS (SELECT 1 FROM MaintRoomBlock B WHERE B.RoomID = R.RoomID AND CONVERT(date, B.BlockDate) >= CONVERT(date, @From) AND CONVERT(date, B.BlockDate) < CONVERT(date, @To)) ORDER BY NightCount, R.RoomNumber",
            "Rooms", P("@RT", iRoomTypeID), P("@ResID", iResID), P("@From", SqlDate(dArrival)),
            P("@To", SqlDate(If(dDeparture.Date > dArrival.Date, dDeparture, dArrival.AddDays(1))))))
        Return ds
    End Function

End Class
