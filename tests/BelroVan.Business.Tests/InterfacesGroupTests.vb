' Checks TwoWay's group allocation calls on a new database. Group 7 has allocation rows for two
' consecutive dates, each with five rooms of type 1 allocated and two reserved. One test checks
' and extends the allocated dates. The other lists the interface's sync errors for group
' reservations.
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The group allocations of the central reservation interfaces (TwoWay): the allocation check of a
''' group reservation's nights and the sync errors of group reservations, each on a new database file.
''' </summary>
<Collection("Database")>
Public Class InterfacesGroupTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvgr" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType) VALUES (1, 'KING')")
        SQLServer.ExecSQL("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, ArrivalDate, DepartureDate, ResStatusID) VALUES (7, 'Wedding', '2026-12-20 00:00:00', '2026-12-23 00:00:00', 3)")
        SQLServer.ExecSQL("INSERT INTO GroupAllocationDetail (GroupID, RoomTypeID, DateReserved, NumberRoomsAllocated, NumberRoomsReserved) VALUES (7, 1, '2026-12-20 00:00:00', 5, 2), (7, 1, '2026-12-21 00:00:00', 5, 2)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    <Fact>
    Public Sub AllocationMustCoverEveryNightAndAddingARoomFillsAMissingNight()
        ' Both end dates count, as the results show. The rows cover the first two dates, so a
        ' range ending on the second passes and one ending on the third fails.
        Assert.True(TwoWay.GroupAllocationExists(7, 1, #12/20/2026#, #12/21/2026#))
        Assert.False(TwoWay.GroupAllocationExists(7, 1, #12/20/2026#, #12/22/2026#))

        ' Adding a room over the second and third dates raises the existing row from 5 to 6 and
        ' adds a row of 1 for the missing date.
        TwoWay.IncGroupAllocation(7, 1, #12/21/2026#, #12/22/2026#)

        Assert.True(TwoWay.GroupAllocationExists(7, 1, #12/20/2026#, #12/22/2026#))
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT NumberRoomsAllocated FROM GroupAllocationDetail WHERE GroupID = 7 ORDER BY DateReserved", "GroupAllocationDetail")
        Assert.Equal({5, 6, 1}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub GroupSyncErrorsListOnlyGroupReservationsOfTheInterfaceWithTheGroupsRooms()
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, RoomTypeID, ResStatusID, GroupID, CentralConfNumber) VALUES " &
                          "(100, '2026-12-20 00:00:00', '2026-12-22 00:00:00', 1, 3, 7, '12345'), (101, '2026-12-20 00:00:00', '2026-12-22 00:00:00', 1, 4, NULL, NULL)")
        ' Of the three error rows only the CR2 row of reservation 100, a group 7 reservation, is
        ' listed. Reservation 101 has no group, and the CRF row is of another type.
        SQLServer.ExecSQL("INSERT INTO CRS_ResSyncError ([TYPE], ResID, ErrorDesc, LogTime) VALUES ('CR2', 100, 'Block full', '2026-12-14 10:00:00'), " &
                          "('CR2', 101, 'Rate missing', '2026-12-14 10:00:00'), ('CRF', 100, 'Other interface', '2026-12-14 10:00:00')")

        Dim dt As DataTable = TwoWay.TW_ResSyncGroupErrors(#12/1/2026#, #12/31/2026#)

        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(100, CInt(dt.Rows(0)("ResID")))
        Assert.Equal("Block full", CStr(dt.Rows(0)("ErrorDesc")))
        ' Departure and room counts come from the group allocation, not the reservation, whose own
        ' departure is a day earlier.
        Assert.Equal(#12/23/2026#, CDate(dt.Rows(0)("GDepDate")))
        Assert.Equal(2, CInt(dt.Rows(0)("NumberRoomsReserved")))
        Assert.Equal(5, CInt(dt.Rows(0)("NumberRoomsAllocated")))
    End Sub
End Class
