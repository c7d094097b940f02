' Checks how Reservation saves a new reservation and rates room availability. The new database
' holds room type 1 with one room, 101, and an overbook count of 1. SaveNewReservation saves a
' guaranteed two-night reservation the way the reservation screen does. Each test counts how saved
' reservations change what is free.
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The reservation screen's saving and availability rules (Business.Reservation), each on a new
''' database file.
''' </summary>
<Collection("Database")>
Public Class FrontOfficeTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvfo" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        ' With one room and OverbookCount 1, the type can take one reservation beyond its rooms
        ' before it counts as oversold.
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, OverbookCount) VALUES (1, 'KING', 1)")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>A new reservation for two week nights of a room type, made the way the reservation screen saves one.</summary>
    Private Shared Function SaveNewReservation(ByVal sLastName As String) As Integer
        Dim ds As DataSet = Reservation.GetReservationGuestInfoDS(-1, -1, " ")
        Dim drGuest As DataRow = ds.Tables("GuestHistory").NewRow
        drGuest("LastName") = sLastName
        drGuest("FirstName") = "Ann"
        ds.Tables("GuestHistory").Rows.Add(drGuest)
        ' The guest is inserted first so its new GuestHistoryID can be copied into the reservation
        ' row.
        Reservation.InsertGuestHistory(ds)
        Dim dr As DataRow = ds.Tables("Reservation").NewRow
        dr("GuestHistoryID") = drGuest("GuestHistoryID")
        dr("ArrivalDate") = #12/21/2026#
        dr("DepartureDate") = #12/23/2026#
        dr("Adults") = 2
        dr("RoomTypeID") = 1
        dr("DiscountCodeDayID") = 1
        dr("ResStatusID") = ReservationStatus.Guaranteed
        ds.Tables("Reservation").Rows.Add(dr)
        Reservation.UpdateReservation(ds)
        Return CInt(ds.Tables("Reservation").Rows(0)("ResID"))
    End Function

    <Fact>
    Public Sub NewReservationIsSavedWithItsFolioAndDiscountedRateNights()
        SQLServer.ExecSQL("INSERT INTO RoomRate (RoomTypeID, RateDate, TierLevel, Rate) VALUES (1, '2026-12-21 00:00:00', 1, 100), (1, '2026-12-22 00:00:00', 1, 120)")
        ' Discount code 1, type 1 with 10 percent, is the code the saved reservation's
        ' DiscountCodeDayID points at.
        SQLServer.ExecSQL("INSERT INTO DiscountCode (DiscountCodeID, DiscountCode, DiscountType, DiscountPercentage) VALUES (1, 'AAA', 1, 10)")

        Dim iResID As Integer = SaveNewReservation("Smith")

        Dim ds As DataSet = Reservation.GetReservationGuestInfoDS(iResID, 0, "A")
        Assert.Equal(#12/21/2026#, CDate(ds.Tables("Reservation").Rows(0)("ArrivalDate")))
        Assert.Equal("Smith", ds.Tables("GuestHistory").Rows(0)("LastName"))
        Assert.Equal("A", ds.Tables("ReservationSubFolio").Rows(0)("FolioNumber"))
        ' Two nights give two rate tier rows, one per night.
        Assert.Equal(2, Reservation.GetResRateTierLevels(iResID).Rows.Count)
        ' 100 and 120 less the plan code's 10 %.
        Assert.Equal(198D, CDec(Reservation.GetResRates(iResID).Rows(0)("Total")))
        ' A prefix of the last name finds the reservation among those whose status is in the given
        ' list.
        Assert.Equal(1, Reservation.GetGuestReservationsByLName("Smi", "WHERE STATUS IN ('IN','GTD','HLD')").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub RoomTypeIsOverbookedOnlyWithinItsOverbookCount()
        ' Status 0: the type's one room is free for both nights.
        Assert.Equal(0, Reservation.GetRoomAvailabilityStatus(#12/21/2026#, #12/23/2026#, 1, 0, 1))
        SaveNewReservation("Smith")
        ' Its one room is sold: one more is an overbooking the override password allows.
        Assert.Equal(4, Reservation.GetRoomAvailabilityStatus(#12/21/2026#, #12/23/2026#, 1, 0, 1))
        SaveNewReservation("Jones")
        ' Beyond the one room it may be overbooked by, it is oversold.
        Assert.Equal(1, Reservation.GetRoomAvailabilityStatus(#12/22/2026#, #12/24/2026#, 1, 0, 1))
        ' A range starting on the departure night is free again, since a stay does not hold its
        ' departure night.
        Assert.Equal(0, Reservation.GetRoomAvailabilityStatus(#12/23/2026#, #12/24/2026#, 1, 0, 1))
        ' An arrival equal to the departure, zero nights, gets status 3.
        Assert.Equal(3, Reservation.GetRoomAvailabilityStatus(#12/23/2026#, #12/23/2026#, 1, 0, 1))
    End Sub

End Class
