' Declares the point-of-sale operations callers use: configuration, revenue centers, locations,
' item and account codes, pay codes, tickets, the items and payments on those tickets, and the
' ticket printer and cash drawer. Reads take integer IDs as filters, and ticket reads also take a
' status, an operator and an optional date range. Most reads return lists of the POS model types,
' and saves take whole lists back.
Imports BelroVan.Shared.Contracts.Models.POS

Namespace Contracts.Interfaces

    ''' <summary>The point of sale: revenue centers, their items, tickets and the postings of the tickets.</summary>
    Public Interface IPOSService
        Sub LoadConfig()
        Function GetConfig() As POS_Config
        Sub SaveConfig(config As POS_Config)

        Function GetRevenueCenters(revenueCenterID As Integer) As List(Of POS_RevenueCenter)
        Sub SaveRevenueCenters(revenueCenters As List(Of POS_RevenueCenter))
        ''' <summary>
        ''' Answers yes or no for one revenue center, so a caller can check for open tickets before
        ''' it changes that center.
        ''' </summary>
        Function HasOpenTickets(revenueCenterID As Integer) As Boolean

        Function GetLocations(revenueCenterID As Integer, locationID As Integer, activeOnly As Boolean) As List(Of POS_Location)
        Sub SaveLocations(locations As List(Of POS_Location))

        Function GetAcctCodes(revenueCenterID As Integer, posAcctCodeID As Integer, barCode As String) As List(Of POS_AcctCode)
        Sub SaveAcctCodes(acctCodes As List(Of POS_AcctCode))
        Function AcctCodeExists(revenueCenterID As Integer, posAcctCodeID As Integer, code As String) As Boolean
        ''' <summary>
        ''' IsItemCodeUsed and DeleteItemCode take the same posAcctCodeID, so a caller can ask
        ''' whether a code is in use before deleting it.
        ''' </summary>
        Function IsItemCodeUsed(posAcctCodeID As Integer) As Boolean
        Sub DeleteItemCode(posAcctCodeID As Integer)

        Function GetPayCodes(revenueCenterID As Integer) As List(Of POS_PayCode)
        Sub SavePayCodes(payCodes As List(Of POS_PayCode))
        Function GetPaymentMethods(revenueCenterID As Integer) As List(Of POS_PaymentMethod)
        Function GetAccountingCode(acctCodeID As Integer) As POS_AccountingCode
        Function IsAcctCodeATax(acctCodeID As Integer?) As Boolean

        ''' <summary>
        ''' fromDate and toDate are nullable, so a caller can pass Nothing for either bound.
        ''' </summary>
        Function GetTickets(revenueCenterID As Integer, monitorOnly As Boolean, ticketStatus As Integer, operatorID As Integer, ticketID As Integer, fromDate As Date?, toDate As Date?) As List(Of POS_Ticket)
        Sub SaveTickets(tickets As List(Of POS_Ticket))
        Sub OpenTicket(ticketID As Integer)
        Sub CloseTicket(ticketID As Integer)
        Function GetTicketBalance(ticketID As Integer) As Decimal
        Function HasPendingItems(ticketID As Integer) As Boolean
        ''' <summary>
        ''' Unlike the other lookups, this returns a DataTable rather than a list of models.
        ''' </summary>
        Function GetTransferToTickets(ticketID As Integer, revenueCenterID As Integer) As DataTable
        Function GetOperators(employeeID As Integer) As List(Of POS_Operator)

        Function GetItems(ticketID As Integer, cashTransLogID As Integer) As List(Of POS_Item)
        Sub SaveItems(items As List(Of POS_Item))
        ''' <summary>
        ''' One void date, employee and reason are passed for the whole list of items.
        ''' </summary>
        Sub VoidItems(items As List(Of POS_Item), voidDate As Date, employeeID As Integer, reason As String)
        Function GetBillToFolioTransLogID(cashTransLogID As Integer) As Integer
        Function GetBillToFolios(kind As Integer, account As String, payment As String, allowCash As Boolean) As List(Of POS_BillToFolio)
        Function GetTicketPayments(ticketID As Integer) As List(Of POS_Payment)
        Sub UpdateCCAuthStatus(ccAuthID As Integer, status As Integer, cashTransLogID As Integer)

        Sub PrintTicket(revenueCenterID As Integer, ticketID As Integer)
        Sub OpenCashDrawer()
    End Interface

End Namespace
