' Each test gets a fresh database in its own temporary folder: the constructor points the program
' at that file, runs the program's start-up steps, copies in a small hotel and adds guests 7 and
' 8. Each test then inserts its own rows, opens a screen, calls Application.DoEvents and reads the
' grid cells. Dispose closes every open form, releases the database and deletes the folder. The
' Database collection keeps xUnit from running these tests in parallel with others in that
' collection.
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' Screens whose grids' layouts the resources lack (the designers read them and the .resx hold
''' empty values), opened on a new database after the program's own start-up steps (its container
''' and database) and filled as the program fills them.
''' </summary>
<Collection("Database")>
Public Class GridScreensTests
    Implements IDisposable

    ''' <summary>
    ''' A GUID makes the folder name unique, so no two runs share a database file.
    ''' </summary>
    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = IO.Path.Combine(IO.Path.GetTempPath(), "bvgrd" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(mFolder)
        ' Points the program at this test's database file; Dispose clears the variable again.
        Environment.SetEnvironmentVariable("BELROVAN_DB", IO.Path.Combine(mFolder, "BelroVan.db"))
        ' SetUpDi is non-public and static, so it can only be reached by reflection; if the flags
        ' don't match, GetMethod returns Nothing and Invoke throws.
        GetType(frmFroPBXGue).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        ' A small hotel set up on the program's screens (HotelSetup.SmallHotel): room type KING, rooms 101 and 102.
        HotelSetup.CopyTo(IO.Path.Combine(mFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        ' Guests 7 and 8 appear in the grids as "Lee, Ann" and "Berg, Ola".
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, City) VALUES (7, 'Lee', 'Ann', 'Austin'), (8, 'Berg', 'Ola', 'Oslo')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies OpenForms first, because disposing a form removes it from the collection
        ' being enumerated.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        ' The folder is deleted last, after the forms and the database have been released.
        IO.Directory.Delete(mFolder, True)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
        ' Find searches nested containers. Single throws on zero or several matches, so a renamed
        ' or duplicated control fails the test.
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    <Fact>
    Public Sub PbxScreenListsTheReservationsGuestWithItsRoomAndFolio()
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, ArrivalDate, DepartureDate, ResStatusID, CentralConfNumber, Comments, InternalComment) " &
                          "VALUES (3, 7, 1, '2026-12-10', '2026-12-16', 1, 'C-77', 'quiet room', 'late arrival')")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, GuestHistoryID, RoomID, ResStatusID) VALUES (11, 3, 'A', 7, 1, 1)")

        ' As the front office's menu opens it: shown, then given the reservation.
        Using frm As New frmFroPBXGue
            frm.Show()
            ' The reservation is set after Show, in the menu's order; DoEvents then lets queued
            ' work run before the grid is read.
            frm.RequestedResID = 3
            Application.DoEvents()

            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGuestInfo")
            ' Row 0 is the header row, so the reservation is row 1.
            Assert.Equal("Lee, Ann", grd(1, 0))
            Assert.Equal("C-77", grd(1, 1))
            ' ResStatusID 1 shows as "IN" and RoomID 1 as room "101".
            Assert.Equal("IN", grd(1, 5))
            Assert.Equal("101", grd(1, 6))
            ' Hidden ID columns: 10 holds guest 7, 13 holds sub-folio 11 and 14 holds reservation
            ' 3.
            Assert.Equal(7, CInt(grd(1, 10)))
            Assert.Equal(11, CInt(grd(1, 13)))
            Assert.Equal(3, CInt(grd(1, 14)))
            Assert.Equal("late arrival", grd(1, 15))
            ' The columns after the room hold the IDs the screen reads and are hidden.
            Assert.True(grd.Cols(6).Visible)
            Assert.False(grd.Cols(10).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub GuestProfilerOpensWithItsIncentiveGridsDateCommentsAndClerkColumns()
        Using frm As New frmSAMGuestP
            frm.Show()
            Application.DoEvents()

            Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdIncentive")
            Assert.Equal({"DATE", "COMMENTS", "CLERK"}, Enumerable.Range(0, grd.Columns.Count).Select(Function(i) grd.Columns(i).Caption).ToArray())
            ' The widths of the first three display columns in split 0 are checked.
            Assert.Equal({80, 240, 70}, Enumerable.Range(0, 3).Select(Function(i) grd.Splits(0).DisplayColumns(i).Width).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub GroupCheckInListsEachReservationUnderTheColumnsTheScreenNames()
        SQLServer.ExecSQL("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, ArrivalDate, DepartureDate) VALUES (4, 'Choir', '2026-12-10', '2026-12-12')")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, RoomTypeID, ArrivalDate, DepartureDate, ResStatusID, GroupID, Comments) VALUES " &
                          "(5, 7, 1, 1, '2026-12-10', '2026-12-12', 4, 4, 'alto'), (6, 8, 2, 1, '2026-12-11', '2026-12-12', 4, 4, 'bass')")

        ' As the group screen's Check In opens it (mode 1).
        Using frm As New frmFroGroRoo(4, 1)
            frm.Show()
            Application.DoEvents()

            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomList")
            ' The header plus group 4's two reservations.
            Assert.Equal(3, grd.Rows.Count)
            Assert.Equal(False, grd(1, 0))
            Assert.Equal(New Date(2026, 12, 10), CDate(grd(1, 4)))
            Assert.Equal(5, CInt(grd(1, 7)))
            Assert.Equal("Lee, Ann", grd(1, 8))
            Assert.Equal("alto", grd(1, 9))
            Assert.Equal("Berg, Ola", grd(2, 8))
            ' Columns 1 to 3 are hidden, while 4 (the arrival date) and 5 are shown.
            Assert.Equal({False, False, False, True, True}, Enumerable.Range(1, 5).Select(Function(c) grd.Cols(c).Visible).ToArray())
        End Using
    End Sub

End Class
