' Checks that sorting through SortableBindingList's IBindingList reorders the wrapped List itself,
' with a Nothing RoomNumber before any text when ascending and after it when descending.
Imports System.ComponentModel
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks
Imports BelroVan.Shared.Services.UtilityServices.Grid
Imports Xunit

Public Class SortableBindingListTests
    <Fact>
    Public Sub SortingByAColumnOrdersTheWrappedListWithBlanksFirst()
        Dim rooms As New List(Of MiwaRoomMapping) From {
            New MiwaRoomMapping With {.RoomId = 1, .RoomNumber = "B"},
            New MiwaRoomMapping With {.RoomId = 2, .RoomNumber = Nothing},
            New MiwaRoomMapping With {.RoomId = 3, .RoomNumber = "A"}}
        Dim list As IBindingList = New SortableBindingList(Of MiwaRoomMapping)(rooms)
        list.ApplySort(TypeDescriptor.GetProperties(GetType(MiwaRoomMapping))("RoomNumber"), ListSortDirection.Ascending)
        ' The assertion reads rooms, not list, so the sort must rearrange the List passed in:
        ' Nothing (2), "A" (3), "B" (1).
        Assert.Equal({2, 3, 1}, rooms.Select(Function(r) r.RoomId).ToArray())
        list.ApplySort(TypeDescriptor.GetProperties(GetType(MiwaRoomMapping))("RoomNumber"), ListSortDirection.Descending)
        Assert.Equal({1, 3, 2}, rooms.Select(Function(r) r.RoomId).ToArray())
    End Sub
End Class
