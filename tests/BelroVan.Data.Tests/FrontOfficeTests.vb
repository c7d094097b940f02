' Tests the room-member service and repository against a new database from TestDatabase. It covers
' trimming a reservation's members to its guest count, and the night-audit check that in-house
' stays have all their members registered. AddReservation makes a reservation with the given adult
' and kid counts and links that many new members to it.
Imports BelroVan.Data.Front_Office.RoomMember
Imports BelroVan.Shared.Services.Common
Imports Xunit

<Collection("Database")>
Public Class FrontOfficeTests
    Implements IDisposable

    Private ReadOnly _db As New TestDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        _db.Dispose()
    End Sub

    Private Shared Sub AddReservation(resId As Integer, adults As Integer, kids As Integer, members As Integer)
        DataAccess.Current.Execute("INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, Adults, Kids, ResStatusID) VALUES (@p0, '2026-03-01', '2026-03-04', @p1, @p2, 1)", resId, adults, kids)
        For i As Integer = 1 To members
            ' Members are inserted as Guest1, Guest2 and so on, so their IDs grow in that order.
            Dim memberId As Integer = DataAccess.Current.Insert("INSERT INTO RoomMember (FirstName, LastName) VALUES (@p0, 'Bianchi')", "Guest" & i)
            DataAccess.Current.Execute("INSERT INTO ResRoomMember (ResID, RoomMemberID) VALUES (@p0, @p1)", resId, memberId)
        Next
    End Sub

    <Fact>
    Public Sub ExtraRoomMembersBeyondTheGuestCountAreRemoved()
        AddReservation(1, 1, 1, 3)
        Dim service As New RoomMemberService()
        ' The guest count is 1 + 1 = 2 against 3 members, so one member is removed, the last one
        ' added.
        service.RemoveExtraGuests(1)
        Dim members = service.GetRoomMembers(1)
        Assert.Equal(2, members.Count)
        Assert.Equal({"Guest1", "Guest2"}, members.Select(Function(m) m.FirstName).ToArray())
    End Sub

    <Fact>
    Public Sub NightAuditCheckFindsInHouseStaysWithMissingRoomMembers()
        AddReservation(1, 2, 0, 2)
        Dim repo As New RoomMemberRepository()
        Assert.True(repo.AreAllRoomMembersRegistered(#3/2/2026#))
        AddReservation(2, 2, 1, 1)
        ' Reservation 2 has 3 guests but only 1 member, so the check fails.
        Assert.False(repo.AreAllRoomMembersRegistered(#3/2/2026#))
        ' On the departure day the stays are no longer in house.
        Assert.True(repo.AreAllRoomMembersRegistered(#3/4/2026#))
    End Sub
End Class
