' Tests the POS service on a new database from TestDatabase. A ticket's saved items become
' postings, voids and payments change its balance, and only a ticket with a zero balance can
' close. Item codes are checked for uniqueness within each revenue center.
Imports BelroVan.Shared.Contracts.Models.POS
Imports BelroVan.Shared.Services.Common
Imports BelroVan.Shared.Services.POS
Imports Xunit

<Collection("Database")>
Public Class PosTests
    Implements IDisposable

    Private ReadOnly _db As New TestDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        _db.Dispose()
    End Sub

    <Fact>
    Public Sub TicketBalanceCountsPaymentsAndVoidsAndOnlyAPaidTicketCloses()
        Dim pos As New POS_Service(Nothing)
        Dim tickets As New List(Of POS_Ticket) From {New POS_Ticket With {.RevenueCenterID = 1, .TicketBy = 1}}
        pos.SaveTickets(tickets)
        ' SaveTickets writes the new TicketID back into the object in the list.
        Dim ticketId As Integer = tickets(0).TicketID
        Dim items As New List(Of POS_Item) From {
            New POS_Item With {.TicketID = ticketId, .Description = "Pizza", .PostingAmount = 12D, .IsDirty = True},
            New POS_Item With {.TicketID = ticketId, .Description = "Wine", .PostingAmount = 8D, .IsDirty = True}}
        pos.SaveItems(items)
        ' Every saved item gets its posting ID written back.
        Assert.True(items.All(Function(i) i.CashTransLogID > 0))

        pos.VoidItems(items.Where(Function(i) i.Description = "Wine").ToList(), Date.Now, 1, "POS Void")
        ' Voiding the 8 wine leaves 12 + 8 − 8 = 12.
        Assert.Equal(12D, pos.GetTicketBalance(ticketId))
        ' A ticket with a balance left cannot close.
        Assert.Throws(Of InvalidOperationException)(Sub() pos.CloseTicket(ticketId))

        ' A −12 item acts as the payment and brings the balance to 0.
        pos.SaveItems(New List(Of POS_Item) From {New POS_Item With {.TicketID = ticketId, .Description = "Cash", .PostingAmount = -12D}})
        pos.CloseTicket(ticketId)
        ' A closed ticket reads back with status 1.
        Assert.Equal(1, pos.GetTickets(1, False, -1, 0, ticketId, Nothing, Nothing).Single().TicketStatus)
    End Sub

    <Fact>
    Public Sub AnItemCodeIsUniqueWithinItsRevenueCenter()
        Dim pos As New POS_Service(Nothing)
        Dim codes As New List(Of POS_AcctCode) From {New POS_AcctCode With {.RevenueCenterID = 1, .POS_AcctCode = "PZ1", .Active = True}}
        pos.SaveAcctCodes(codes)
        ' The check ignores case, and with ID 0 it finds the saved code.
        Assert.True(pos.AcctCodeExists(1, 0, "pz1"))
        ' Passing the code's own ID leaves that code out, so a record is not a duplicate of
        ' itself.
        Assert.False(pos.AcctCodeExists(1, codes(0).POS_AcctCodeID, "PZ1"))
        ' Another revenue center may reuse the same code.
        Assert.False(pos.AcctCodeExists(2, 0, "PZ1"))
    End Sub
End Class
