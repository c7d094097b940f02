Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The group allocations the central reservation interfaces share: a group (GroupAllocation) and
''' its rooms by night and room type (GroupAllocationDetail), the groups and reservations still
''' to be sent, the groups whose allocation drops, and the sync errors of group reservations.
''' </summary>
Friend Module CRSGroups

    Private ReadOnly Property Db As BelroVan.Data.SQLServerDatabase
        Get
            Return BelroVan.Data.DataGlobals.SQLServer
        End Get
    End Property

    Private Function Param(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    ''' <summary>dEnd, or the far future when it is the program's default date (no end).</summary>
    Private Function EndOrOpen(ByVal dEnd As Date) As Date
        Return If(dEnd.Date <= VM_Date.gdatDefaultDate.Date, Date.MaxValue.Date, dEnd.Date)
    End Function

    ''' <summary>
    ''' The active groups (guaranteed or held) arriving from the audit date up to dEnd (the default
    ''' date: no end) that are not yet at the interface (sSentTable holds no row for them): GroupID,
    ''' ArrivalDate, DepartureDate. Without sSentTable every such group.
    ''' </summary>
    Friend Function NewGroups(ByVal dEnd As Date, ByVal sSentTable As String) As DataTable
        Dim sSent As String = If(sSentTable = "", "", " AND GroupAllocationID NOT IN (SELECT GroupID FROM " & sSentTable & ")")
        Return Db.ExecSQLReturnDT("SELECT GroupAllocationID AS GroupID, ArrivalDate, DepartureDate FROM GroupAllocation " &
                                  "WHERE ResStatusID IN (3, 4) AND CONVERT(date, ArrivalDate) >= CONVERT(date, @Audit) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @End)" & sSent & " ORDER BY ArrivalDate, GroupAllocationID",
                                  {Param("@Audit", Utility.GetAuditDate().Date), Param("@End", EndOrOpen(dEnd))}, "GroupAllocation")
    End Function

    ''' <summary>
    ''' The active reservations (guaranteed or held) arriving from the audit date up to dEnd (the
    ''' default date: no end) that have no central confirmation number yet: those of a group
    ''' (bGroup) or those of none. ResID, GroupID, ArrivalDate, DepartureDate.
    ''' </summary>
    Friend Function NewReservations(ByVal dEnd As Date, ByVal bGroup As Boolean) As DataTable
        Return Db.ExecSQLReturnDT("SELECT ResID, ISNULL(GroupID, 0) AS GroupID, ArrivalDate, DepartureDate FROM Reservation " &
                                  "WHERE ResStatusID IN (3, 4) AND LTRIM(RTRIM(ISNULL(CentralConfNumber, ''))) = '' AND CONVERT(date, ArrivalDate) >= CONVERT(date, @Audit) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @End) " &
                                  "AND (ISNULL(GroupID, 0) > 0) = @Group ORDER BY ArrivalDate, ResID",
                                  {Param("@Audit", Utility.GetAuditDate().Date), Param("@End", EndOrOpen(dEnd)), Param("@Group", If(bGroup, 1, 0))}, "Reservation")
    End Function

    ''' <summary>
    ''' The active groups whose allocation drops on the audit date (AllocationDropDate) and that
    ''' have not left: GroupID, ArrivalDate, DepartureDate.
    ''' </summary>
    Friend Function GroupDrops() As DataTable
        Return Db.ExecSQLReturnDT("SELECT GroupAllocationID AS GroupID, ArrivalDate, DepartureDate FROM GroupAllocation " &
                                  "WHERE ResStatusID IN (1, 3, 4) AND CONVERT(date, AllocationDropDate) = CONVERT(date, @Audit) AND CONVERT(date, DepartureDate) > CONVERT(date, @Audit) ORDER BY GroupAllocationID",
                                  {Param("@Audit", Utility.GetAuditDate().Date)}, "GroupAllocation")
    End Function

    ''' <summary>
    ''' Whether the group has allocation rows (GroupAllocationDetail) of the room type for every
    ''' night dFrom..dTo.
    ''' </summary>
    Friend Function AllocationExists(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As Boolean
        If dTo.Date < dFrom.Date Then Return False
        Dim iNights As Integer = CInt(DateDiff(DateInterval.Day, dFrom.Date, dTo.Date)) + 1
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT COUNT(DISTINCT CONVERT(date, DateReserved)) FROM GroupAllocationDetail WHERE GroupID = @G AND RoomTypeID = @RT AND CONVERT(date, DateReserved) >= CONVERT(date, @From) AND CONVERT(date, DateReserved) <= CONVERT(date, @To)",
                                                 {Param("@G", iGroupID), Param("@RT", iRoomTypeID), Param("@From", dFrom.Date), Param("@To", dTo.Date)}, "GroupAllocationDetail")
        Return CInt(dt.Rows(0)(0)) >= iNights
    End Function

    ''' <summary>
    ''' Adds one room of the room type to the group's allocation for each night dFrom..dTo; a night
    ''' without an allocation row gets one with that room. Returns the nights changed.
    ''' </summary>
    Friend Function IncAllocation(ByVal iGroupID As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As Integer
        Dim iChanged As Integer = 0
        Dim d As Date = dFrom.Date
        Do While d <= dTo.Date
            Dim p As SqlParameter() = {Param("@G", iGroupID), Param("@RT", iRoomTypeID), Param("@D", d)}
            If Db.ExecSQL("UPDATE GroupAllocationDetail SET NumberRoomsAllocated = NumberRoomsAllocated + 1 WHERE GroupDetailID = " &
                          "(SELECT MIN(GroupDetailID) FROM GroupAllocationDetail WHERE GroupID = @G AND RoomTypeID = @RT AND CONVERT(date, DateReserved) = CONVERT(date, @D))", p) = 0 Then
                Db.ExecSQL("INSERT INTO GroupAllocationDetail (GroupID, RoomTypeID, DateReserved, NumberRoomsAllocated, NumberRoomsReserved) VALUES (@G, @RT, @D, 1, 0)",
                           {Param("@G", iGroupID), Param("@RT", iRoomTypeID), Param("@D", d)})
            End If
            iChanged += 1
            d = d.AddDays(1)
        Loop
        Return iChanged
    End Function

    ''' <summary>
    ''' The sync errors the interface sType logged (CRS_ResSyncError) for group reservations staying
    ''' in dStart..dEnd, with the group's dates (GArrDate, GDepDate) and the group's rooms of the
    ''' reservation's room type on its arrival night (NumberRoomsReserved, NumberRoomsAllocated).
    ''' </summary>
    Friend Function ResSyncGroupErrors(ByVal sType As String, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return Db.ExecSQLReturnDT("SELECT e.ResID, r.CentralConfNumber, e.ErrorDesc, e.LogTime, r.ArrivalDate, r.DepartureDate, g.ArrivalDate AS GArrDate, g.DepartureDate AS GDepDate, " &
                                  "ISNULL(d.NumberRoomsReserved, 0) AS NumberRoomsReserved, ISNULL(d.NumberRoomsAllocated, 0) AS NumberRoomsAllocated, ISNULL(s.ResStatus, '') AS ResStatus, ISNULL(t.RoomType, '') AS RoomType " &
                                  "FROM CRS_ResSyncError e JOIN Reservation r ON r.ResID = e.ResID JOIN GroupAllocation g ON g.GroupAllocationID = r.GroupID " &
                                  "LEFT JOIN (SELECT GroupID, RoomTypeID, CONVERT(date, DateReserved) AS Night, SUM(NumberRoomsReserved) AS NumberRoomsReserved, SUM(NumberRoomsAllocated) AS NumberRoomsAllocated " &
                                  "FROM GroupAllocationDetail GROUP BY GroupID, RoomTypeID, CONVERT(date, DateReserved)) d ON d.GroupID = r.GroupID AND d.RoomTypeID = r.RoomTypeID AND d.Night = CONVERT(date, r.ArrivalDate) " &
                                  "LEFT JOIN ResStatus s ON s.ResStatusID = r.ResStatusID LEFT JOIN RoomTypeConfig t ON t.RoomTypeID = r.RoomTypeID " &
                                  "WHERE e.[TYPE] = @Type AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @End) AND CONVERT(date, r.DepartureDate) >= CONVERT(date, @Start) ORDER BY e.ResID, e.LogTime",
                                  {Param("@Type", sType), Param("@Start", dStart.Date), Param("@End", dEnd.Date)}, "CRS_ResSyncError")
    End Function

    ''' <summary>
    ''' Whether the first row of any of the group's tables in ds (GroupAllocation, TW_GroupInfo,
    ''' GuestHistory) differs from the row kept before the edit (dtOriginals, in that order; Nothing
    ''' skips a table) in a column both have. A table that gained or lost its row counts as changed.
    ''' </summary>
    Friend Function GroupInfoChanged(ByVal ds As DataSet, ByVal sTables As String(), ByVal dtOriginals As DataTable()) As Boolean
        For i As Integer = 0 To sTables.Length - 1
            Dim dtOrg As DataTable = dtOriginals(i)
            If dtOrg Is Nothing OrElse ds Is Nothing OrElse Not ds.Tables.Contains(sTables(i)) Then Continue For
            Dim dtNow As DataTable = ds.Tables(sTables(i))
            Dim drNow As DataRow = FirstRow(dtNow)
            Dim drOrg As DataRow = FirstRow(dtOrg)
            If drNow Is Nothing OrElse drOrg Is Nothing Then
                If (drNow Is Nothing) <> (drOrg Is Nothing) Then Return True
                Continue For
            End If
            For Each col As DataColumn In dtNow.Columns
                If Not dtOrg.Columns.Contains(col.ColumnName) Then Continue For
                If Not Object.Equals(drNow(col.ColumnName), drOrg(col.ColumnName)) AndAlso (drNow(col.ColumnName) & "") <> (drOrg(col.ColumnName) & "") Then Return True
            Next
        Next
        Return False
    End Function

    Private Function FirstRow(ByVal dt As DataTable) As DataRow
        For Each dr As DataRow In dt.Rows
            If dr.RowState <> DataRowState.Deleted Then Return dr
        Next
        Return Nothing
    End Function
End Module
