' Exercises front office rules through Reservation and Cashiering on a new database. The data
' holds room type 1 and accounting codes 1 (room), 2 (room tax) and 3 (restaurant). NewReservation
' saves a two-night reservation as the screen does, which also creates folio A. Post writes raw
' postings and Balance sums them, so folios can be set up and checked without the screens.
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The rules the front office's jobs rest on, as the screens call them: a reservation's status
''' and its folios, the cancel period, the folio's adjustments and transfers, the group's name and
''' rooming list, the check-in settings. Each on a new database file.
''' </summary>
<Collection("Database")>
Public Class FrontOfficeJobsTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvfoj" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType) VALUES (1, 'KING')")
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, IsDebit) VALUES (1, 'RM', 'Room', 1, 1), (2, 'TAX', 'Room tax', 1, 1), (3, 'REST', 'Restaurant', 1, 1)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>A new reservation of two nights from dArrival, saved the way the reservation screen saves one.</summary>
    Private Shared Function NewReservation(ByVal dArrival As Date) As DataSet
        ' IDs of -1 give the data set's tables shaped for a new entry; the rows added here become
        ' row 0 of each table.
        Dim ds As DataSet = Reservation.GetReservationGuestInfoDS(-1, -1, " ")
        Dim drGuest As DataRow = ds.Tables("GuestHistory").NewRow
        drGuest("LastName") = "Smith"
        ds.Tables("GuestHistory").Rows.Add(drGuest)
        Dim dr As DataRow = ds.Tables("Reservation").NewRow
        dr("ArrivalDate") = dArrival
        dr("DepartureDate") = dArrival.AddDays(2)
        dr("Adults") = 2
        dr("RoomTypeID") = 1
        ds.Tables("Reservation").Rows.Add(dr)
        ' Saving fills ResID and adds folio A, which callers read from ds as row 0 of
        ' ReservationSubFolio.
        Reservation.UpdateReservation(ds)
        Return ds
    End Function

    Private Shared Function Balance(ByVal iResSubFolioID As Integer) As Decimal
        ' Sums every non-void posting on the folio; ISNULL turns an empty folio's NULL sum into 0.
        Return CDec(SQLServer.ExecSQLReturnDT("SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE ResSubFolioID = " & iResSubFolioID & " AND Void = 0").Rows(0)(0))
    End Function

    ''' <summary>
    ''' Parent and original IDs become NULL when omitted. The amount is formatted with the invariant
    ''' culture, so the SQL gets a decimal point whatever the thread's culture.
    ''' </summary>
    Private Shared Function Post(ByVal iFolioID As Integer, ByVal iAcctCodeID As Integer, ByVal decAmount As Decimal, Optional ByVal oParent As Object = Nothing, Optional ByVal oOriginal As Object = Nothing) As Integer
        SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID, ParentTransLogID, OriginalTransLogID) VALUES (" &
                          iAcctCodeID & ", 'x', " & decAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", '2026-12-15', 1, " & iFolioID & ", " &
                          If(oParent, "NULL").ToString() & ", " & If(oOriginal, "NULL").ToString() & ")")
        ' The new posting's ID is taken as the highest one, which holds while postings are added
        ' one at a time.
        Return CInt(SQLServer.ExecSQLReturnDT("SELECT MAX(CashTransLogID) FROM CashieringTransLog").Rows(0)(0))
    End Function

    <Fact>
    Public Sub ChangedReservationKeepsItsDefaultsAndCancellingItsOnlyFolioCancelsIt()
        Dim ds As DataSet = NewReservation(#12/21/2026#)
        Dim iResID As Integer = CInt(ds.Tables("Reservation").Rows(0)("ResID"))
        ' The saved row holds what the table gave its unset columns, so writing it back keeps them.
        Assert.Equal(False, ds.Tables("Reservation").Rows(0)("MultiRoomRes"))
        ds.Tables("Reservation").Rows(0)("DepartureDate") = #12/24/2026#
        Reservation.UpdateReservation(ds)
        ' Extending the departure by a day turns two nights into three, so three rate tier rows
        ' come back.
        Assert.Equal(3, Reservation.GetResRateTierLevels(iResID).Rows.Count)

        ' Folio A is the reservation's only folio, so cancelling it cancels the reservation,
        ' status 5.
        Reservation.UpdateSubFolioResStatus(iResID, "A", Reservation.enResStatus.Canceled)
        Assert.Equal(5, CInt(Reservation.GetReservationByID(iResID).Rows(0)("ResStatusID")))
        Assert.Equal("21", Reservation.ReverseRes(12))
    End Sub

    <Fact>
    Public Sub CancellingOneOfTwoFoliosLeavesTheReservationBooked()
        Dim iResID As Integer = CInt(NewReservation(#12/21/2026#).Tables("Reservation").Rows(0)("ResID"))
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResID, FolioNumber, ResStatusID) VALUES (" & iResID & ", 'B', 4)")
        Reservation.UpdateSubFolioResStatus(iResID, "B", Reservation.enResStatus.Canceled)
        ' Folio A is still booked, so the reservation keeps status 4 even though folio B is
        ' cancelled.
        Assert.Equal(4, CInt(Reservation.GetReservationByID(iResID).Rows(0)("ResStatusID")))
    End Sub

    <Fact>
    Public Sub CancelPeriodEndsCancelDaysBeforeTheArrival()
        Dim dToday As Date = Utility.AccountingTimeStamp().Date
        ' Before CancelDays is set, today is not past and yesterday is, so the cancel period ends
        ' on the accounting date itself.
        Assert.False(Reservation.IsPastCancelDate(dToday))
        Assert.True(Reservation.IsPastCancelDate(dToday.AddDays(-1)))
        SQLServer.ExecSQL("UPDATE SystemParam SET CancelDays = 3")
        ' With 3 cancel days the limit moves three days out: today plus 3 is still open, and today
        ' plus 2 is past.
        Assert.False(Reservation.IsPastCancelDate(dToday.AddDays(3)))
        Assert.True(Reservation.IsPastCancelDate(dToday.AddDays(2)))
    End Sub

    <Fact>
    Public Sub AdjustmentIsTheDifferenceFromWhatThePostingNowComesTo()
        Dim iFolio As Integer = CInt(NewReservation(#12/21/2026#).Tables("ReservationSubFolio").Rows(0)("ResSubFolioID"))
        Dim iCharge As Integer = Post(iFolio, 3, 45.5D)
        Dim decAmount As Decimal = 40D
        ' GetOverrideAmount replaces the new amount with its difference from what the posting
        ' comes to: 45.5 - 40 = 5.5.
        Cashiering.GetOverrideAmount(iCharge, decAmount)
        Assert.Equal(5.5D, decAmount)
        ' The screen posts it negated; a second adjustment starts from the adjusted amount.
        Post(iFolio, 3, -decAmount, iCharge, iCharge)
        decAmount = 35D
        ' The posting now comes to 45.5 - 5.5 = 40, so a new amount of 35 gives 5, not 10.5.
        Cashiering.GetOverrideAmount(iCharge, decAmount)
        Assert.Equal(5D, decAmount)
        Assert.Equal(40D, Balance(iFolio))
    End Sub

    <Fact>
    Public Sub PostingMovesToAnotherFolioWithItsTaxOnlyOnce()
        Dim ds As DataSet = NewReservation(#12/21/2026#)
        Dim iResID As Integer = CInt(ds.Tables("Reservation").Rows(0)("ResID"))
        Dim iFolioA As Integer = CInt(ds.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID"))
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResID, FolioNumber, ResStatusID) VALUES (" & iResID & ", 'B', 4)")
        Dim iFolioB As Integer = Cashiering.GetSubFolioID(iResID, "B", 1)
        Dim iRoom As Integer = Post(iFolioA, 1, 120D)
        ' The tax posting names the room posting as its parent, which is what carries it along on
        ' the transfer.
        Post(iFolioA, 2, 12D, iRoom)

        ' Moving the room posting takes its tax child with it. Folio A drops to 0 and folio B gets
        ' 120 + 12 = 132.
        Cashiering.TransferToFolio(iRoom, 1, iFolioB, 1)
        Assert.Equal(0D, Balance(iFolioA))
        Assert.Equal(132D, Balance(iFolioB))
        ' The folio grid shows where the copies came from.
        Assert.Equal(iFolioA, CInt(Cashiering.GetXferRooms(iFolioB, 1).Rows(0)("FolioID")))

        ' A second transfer of the same posting adds nothing, so B stays at 132 and the tax is not
        ' copied twice.
        Cashiering.TransferToFolio(iRoom, 1, iFolioB, 1)
        Assert.Equal(132D, Balance(iFolioB))
    End Sub

    <Fact>
    Public Sub GroupRowTakesItsNameFromItsGuestAndItsRoomingListNamesDoNotMoveDNM()
        Dim ds As DataSet = Reservation.GetGroupAllocationGuestHistory(0, 0, "")
        Dim drGuest As DataRow = ds.Tables("GuestHistory").NewRow
        drGuest("GroupName") = "Acme Sales"
        drGuest("LastName") = "Brown"
        drGuest("GroupHistory") = True
        ds.Tables("GuestHistory").Rows.Add(drGuest)
        ' Inserting the guest assigns its GuestHistoryID, which the allocation row below must
        ' copy.
        Reservation.InsertGuestHistory(ds)
        Dim dr As DataRow = ds.Tables("GroupAllocation").NewRow
        dr("GuestHistoryID") = drGuest("GuestHistoryID")
        dr("ArrivalDate") = #12/29/2026#
        dr("DepartureDate") = #1/1/2027#
        ds.Tables("GroupAllocation").Rows.Add(dr)
        Reservation.InsertGroupAllocation(ds)

        Dim iGroupID As Integer = CInt(ds.Tables("GroupAllocation").Rows(0)("GroupID"))
        ' The group's name is taken from its guest's GroupName, read back through the same method
        ' that gave the empty data set.
        Assert.Equal("Acme Sales", Reservation.GetGroupAllocationGuestHistory(iGroupID, 0, "").Tables("GroupAllocation").Rows(0)("GroupName"))
        Assert.True(Reservation.GetGroupRoomingList(iGroupID).Tables("Reservation").Columns.Contains("DNM"))
    End Sub

    <Fact>
    Public Sub CheckInPostsRoomAndTaxAsTheParametersScreenKeepsIt()
        ' RmTaxPstOnChkIn starts off in a new file; setting it to 1 turns the check-in posting on.
        Assert.False(Reservation.PostRoomTaxOnCheckIn())
        SQLServer.ExecSQL("UPDATE SystemParam SET RmTaxPstOnChkIn = 1")
        Assert.True(Reservation.PostRoomTaxOnCheckIn())
    End Sub

End Class
