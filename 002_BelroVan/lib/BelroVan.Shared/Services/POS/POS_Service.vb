Imports System.Globalization
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.POS
Imports BelroVan.Shared.Services.Common

Namespace Services.POS

    ''' <summary>
    ''' The point of sale on the database. A ticket's items are postings of the cashiering log
    ''' (CashieringTransLog) with their POS data in POS_Item; payments are items with a negative
    ''' amount.
    ''' </summary>
    Public Class POS_Service
        Implements IPOSService

        Private Const MonitorEntered As Integer = 0
        Private Const MonitorPending As Integer = 1

        Private _config As POS_Config

        ''' <summary>
        ''' The forms pass their POS decryption; the service hands account numbers on as stored, and
        ''' the forms decrypt them.
        ''' </summary>
        Public Sub New(crypto As IPOS_Crypto)
        End Sub

        Private Shared ReadOnly Property Db As IDataAccess
            Get
                Return DataAccess.Current
            End Get
        End Property

#Region "Config"
        Public Sub LoadConfig() Implements IPOSService.LoadConfig
            _config = RowMapper.Map(Of POS_Config)(Db.Query("SELECT TOP 1 AllowCash, NumColumns, Refresh, WarnAfterMins FROM POS_Config")).FirstOrDefault()
            If _config Is Nothing Then _config = New POS_Config With {.NumColumns = 4, .Refresh = 30, .WarnAfterMins = 15}
        End Sub

        Public Function GetConfig() As POS_Config Implements IPOSService.GetConfig
            If _config Is Nothing Then LoadConfig()
            Return _config
        End Function

        Public Sub SaveConfig(config As POS_Config) Implements IPOSService.SaveConfig
            Db.Execute("DELETE FROM POS_Config")
            Db.Execute("INSERT INTO POS_Config (AllowCash, NumColumns, Refresh, WarnAfterMins) VALUES (@p0, @p1, @p2, @p3)",
                       config.AllowCash, config.NumColumns, config.Refresh, config.WarnAfterMins)
            config.IsDirty = False
            _config = config
        End Sub
#End Region

#Region "Revenue centers, locations, items, pay codes"
        Public Function GetRevenueCenters(revenueCenterID As Integer) As List(Of POS_RevenueCenter) Implements IPOSService.GetRevenueCenters
            Return RowMapper.Map(Of POS_RevenueCenter)(Db.Query("SELECT * FROM POS_RevenueCenter WHERE @p0 = 0 OR RevenueCenterID = @p0 ORDER BY RevenueCenterDescription", revenueCenterID))
        End Function

        Public Sub SaveRevenueCenters(revenueCenters As List(Of POS_RevenueCenter)) Implements IPOSService.SaveRevenueCenters
            If revenueCenters Is Nothing Then Return
            ' A new center without a description is the grid's empty new row, which is not kept.
            For Each rc As POS_RevenueCenter In revenueCenters.Where(Function(r) r.IsDirty OrElse (r.RevenueCenterID = 0 AndAlso Not String.IsNullOrEmpty(r.RevenueCenterDescription)))
                Dim values As Object() = {rc.RevenueCenterDescription, rc.HouseAcctID, rc.TipAcctCodeID, rc.TipPercent, rc.LocationRequired, rc.AllowMultipleTickets, rc.ReceiptFooter, rc.Active, rc.RevenueCenterID}
                If rc.RevenueCenterID = 0 Then
                    rc.RevenueCenterID = Db.Insert("INSERT INTO POS_RevenueCenter (RevenueCenterDescription, HouseAcctID, TipAcctCodeID, TipPercent, LocationRequired, AllowMultipleTickets, ReceiptFooter, Active) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", values)
                Else
                    Db.Execute("UPDATE POS_RevenueCenter SET RevenueCenterDescription = @p0, HouseAcctID = @p1, TipAcctCodeID = @p2, TipPercent = @p3, LocationRequired = @p4, AllowMultipleTickets = @p5, ReceiptFooter = @p6, Active = @p7 WHERE RevenueCenterID = @p8", values)
                End If
                rc.IsDirty = False
            Next
        End Sub

        Public Function HasOpenTickets(revenueCenterID As Integer) As Boolean Implements IPOSService.HasOpenTickets
            Return CInt(Db.Scalar("SELECT COUNT(*) FROM POS_Ticket WHERE RevenueCenterID = @p0 AND TicketStatus = 0", revenueCenterID)) > 0
        End Function

        Public Function GetLocations(revenueCenterID As Integer, locationID As Integer, activeOnly As Boolean) As List(Of POS_Location) Implements IPOSService.GetLocations
            Return RowMapper.Map(Of POS_Location)(Db.Query("SELECT * FROM POS_Location WHERE RevenueCenterID = @p0 AND (@p1 = 0 OR LocationID = @p1) AND (@p2 = 0 OR Active = 1) ORDER BY LocationDescription",
                                                           revenueCenterID, locationID, activeOnly))
        End Function

        Public Sub SaveLocations(locations As List(Of POS_Location)) Implements IPOSService.SaveLocations
            ' The set-up loads this list with a revenue center; before one is chosen there is none to save.
            If locations Is Nothing Then Return
            For Each l As POS_Location In locations.Where(Function(x) x.IsDirty OrElse (x.LocationID = 0 AndAlso Not String.IsNullOrEmpty(x.LocationDescription)))
                If l.LocationID = 0 Then
                    l.LocationID = Db.Insert("INSERT INTO POS_Location (RevenueCenterID, LocationDescription, Active, AllowMultipleTickets) VALUES (@p0, @p1, @p2, @p3)", l.RevenueCenterID, l.LocationDescription, l.Active, l.AllowMultipleTickets)
                Else
                    Db.Execute("UPDATE POS_Location SET RevenueCenterID = @p0, LocationDescription = @p1, Active = @p2, AllowMultipleTickets = @p3 WHERE LocationID = @p4", l.RevenueCenterID, l.LocationDescription, l.Active, l.AllowMultipleTickets, l.LocationID)
                End If
                l.IsDirty = False
            Next
        End Sub

        ''' <summary>The items of a revenue center: all, one (posAcctCodeID), or the one of a bar code or item code (the window's "Bar / Item Code" box).</summary>
        Public Function GetAcctCodes(revenueCenterID As Integer, posAcctCodeID As Integer, barCode As String) As List(Of POS_AcctCode) Implements IPOSService.GetAcctCodes
            Return RowMapper.Map(Of POS_AcctCode)(Db.Query("SELECT p.*, ISNULL(a.IsDebit, 0) AS IsDebit, a.AcctPostingTypeID FROM POS_AcctCode p LEFT JOIN AccountingCode a ON a.AcctCodeID = p.AcctCodeID " &
                                                           "WHERE p.RevenueCenterID = @p0 AND (@p1 = 0 OR p.POS_AcctCodeID = @p1) AND (@p2 = '' OR p.BarCode = @p2 OR p.POS_AcctCode = @p2) ORDER BY p.POS_AcctCode",
                                                           revenueCenterID, posAcctCodeID, If(barCode, "")))
        End Function

        Public Sub SaveAcctCodes(acctCodes As List(Of POS_AcctCode)) Implements IPOSService.SaveAcctCodes
            ' The set-up loads this list with a revenue center; before one is chosen there is none to save.
            If acctCodes Is Nothing Then Return
            For Each a As POS_AcctCode In acctCodes.Where(Function(x) x.IsDirty OrElse (x.POS_AcctCodeID = 0 AndAlso Not String.IsNullOrEmpty(x.POS_AcctCode)))
                Dim values As Object() = {a.RevenueCenterID, a.POS_AcctCode, a.POS_AcctCodeDescription, a.AcctCodeID, a.BarCode, a.Price, a.MonitorStatus, a.Active, a.POS_AcctCodeID}
                If a.POS_AcctCodeID = 0 Then
                    a.POS_AcctCodeID = Db.Insert("INSERT INTO POS_AcctCode (RevenueCenterID, POS_AcctCode, POS_AcctCodeDescription, AcctCodeID, BarCode, Price, MonitorStatus, Active) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", values)
                Else
                    Db.Execute("UPDATE POS_AcctCode SET RevenueCenterID = @p0, POS_AcctCode = @p1, POS_AcctCodeDescription = @p2, AcctCodeID = @p3, BarCode = @p4, Price = @p5, MonitorStatus = @p6, Active = @p7 WHERE POS_AcctCodeID = @p8", values)
                End If
                a.IsDirty = False
            Next
        End Sub

        ''' <summary>Whether another item of the revenue center already has the code.</summary>
        Public Function AcctCodeExists(revenueCenterID As Integer, posAcctCodeID As Integer, code As String) As Boolean Implements IPOSService.AcctCodeExists
            Return CInt(Db.Scalar("SELECT COUNT(*) FROM POS_AcctCode WHERE RevenueCenterID = @p0 AND POS_AcctCodeID <> @p1 AND UPPER(POS_AcctCode) = UPPER(@p2)", revenueCenterID, posAcctCodeID, If(code, "").Trim())) > 0
        End Function

        Public Function IsItemCodeUsed(posAcctCodeID As Integer) As Boolean Implements IPOSService.IsItemCodeUsed
            Return CInt(Db.Scalar("SELECT COUNT(*) FROM POS_Item WHERE POS_AcctCodeID = @p0", posAcctCodeID)) > 0
        End Function

        Public Sub DeleteItemCode(posAcctCodeID As Integer) Implements IPOSService.DeleteItemCode
            If IsItemCodeUsed(posAcctCodeID) Then Throw New InvalidOperationException("The item has been sold and cannot be deleted.")
            Db.Execute("DELETE FROM POS_AcctCode WHERE POS_AcctCodeID = @p0", posAcctCodeID)
        End Sub

        ''' <summary>
        ''' The pay types of a revenue center: every active payment code (AcctTypeID 2), Selected where the
        ''' center takes it (a POS_PayCode row, whose ID it carries; 0 for the others).
        ''' </summary>
        Public Function GetPayCodes(revenueCenterID As Integer) As List(Of POS_PayCode) Implements IPOSService.GetPayCodes
            Return RowMapper.Map(Of POS_PayCode)(Db.Query(
                "SELECT ISNULL(p.POS_PayCodeID, 0) AS POS_PayCodeID, @p0 AS RevenueCenterID, a.AcctCodeID, a.AcctPostingTypeID, a.Description AS AcctPostingType, ISNULL(a.IsDebit, 0) AS IsDebit, " &
                "CASE WHEN p.POS_PayCodeID IS NULL THEN 0 ELSE 1 END AS Selected " &
                "FROM AccountingCode a LEFT JOIN POS_PayCode p ON p.AcctCodeID = a.AcctCodeID AND p.RevenueCenterID = @p0 WHERE a.AcctTypeID = 2 AND a.Active = 1 ORDER BY a.Description", revenueCenterID))
        End Function

        ''' <summary>Stores the selected pay codes of each revenue center; unselected ones are removed.</summary>
        Public Sub SavePayCodes(payCodes As List(Of POS_PayCode)) Implements IPOSService.SavePayCodes
            ' The set-up loads this list with a revenue center; before one is chosen there is none to save.
            If payCodes Is Nothing Then Return
            For Each p As POS_PayCode In payCodes.Where(Function(x) x.IsDirty OrElse x.POS_PayCodeID = 0)
                If Not p.Selected Then
                    If p.POS_PayCodeID > 0 Then Db.Execute("DELETE FROM POS_PayCode WHERE POS_PayCodeID = @p0", p.POS_PayCodeID)
                    p.POS_PayCodeID = 0
                ElseIf p.POS_PayCodeID = 0 Then
                    p.POS_PayCodeID = Db.Insert("INSERT INTO POS_PayCode (RevenueCenterID, AcctCodeID) VALUES (@p0, @p1)", p.RevenueCenterID, p.AcctCodeID)
                Else
                    Db.Execute("UPDATE POS_PayCode SET RevenueCenterID = @p0, AcctCodeID = @p1 WHERE POS_PayCodeID = @p2", p.RevenueCenterID, p.AcctCodeID, p.POS_PayCodeID)
                End If
                p.IsDirty = False
            Next
        End Sub

        Public Function GetPaymentMethods(revenueCenterID As Integer) As List(Of POS_PaymentMethod) Implements IPOSService.GetPaymentMethods
            Return RowMapper.Map(Of POS_PaymentMethod)(Db.Query(
                "SELECT a.AcctCodeID AS PaymentMethodID, a.AcctCode + '-' + a.Description AS PaymentMethodDescription FROM POS_PayCode p INNER JOIN AccountingCode a ON a.AcctCodeID = p.AcctCodeID " &
                "WHERE p.RevenueCenterID = @p0 ORDER BY a.AcctCode", revenueCenterID))
        End Function

        Public Function GetAccountingCode(acctCodeID As Integer) As POS_AccountingCode Implements IPOSService.GetAccountingCode
            Return RowMapper.Map(Of POS_AccountingCode)(Db.Query(
                "SELECT AcctCodeID, AcctCode, Description AS AcctDescription, AcctPostingTypeID, AllowVoid, AllowVoidSup, CreditCardTypeID FROM AccountingCode WHERE AcctCodeID = @p0", acctCodeID)).FirstOrDefault()
        End Function

        ''' <summary>Tax accounting codes are those of revenue type 1.</summary>
        Public Function IsAcctCodeATax(acctCodeID As Integer?) As Boolean Implements IPOSService.IsAcctCodeATax
            If Not acctCodeID.HasValue Then Return False
            Return CInt(Db.Scalar("SELECT COUNT(*) FROM AccountingCode WHERE AcctCodeID = @p0 AND AcctRevTypeID = 1", acctCodeID.Value)) > 0
        End Function
#End Region

#Region "Tickets"
        Private Const TicketSelect As String =
            "SELECT t.TicketID, t.RevenueCenterID, t.LocationID, l.LocationDescription AS LocationDesc, t.TicketBy, " &
            "LTRIM(RTRIM(ISNULL(e.FirstName, '') + ' ' + ISNULL(e.LastName, ''))) AS TicketByDesc, t.TicketOpened, t.TicketStatus " &
            "FROM POS_Ticket t LEFT JOIN POS_Location l ON l.LocationID = t.LocationID LEFT JOIN SecEmployee e ON e.EmployeeID = t.TicketBy "

        ''' <summary>
        ''' The tickets of a revenue center: monitorOnly keeps those with items sent to the monitor;
        ''' ticketStatus -1 means any status; operatorID, ticketID 0 and the dates Nothing mean any.
        ''' </summary>
        Public Function GetTickets(revenueCenterID As Integer, monitorOnly As Boolean, ticketStatus As Integer, operatorID As Integer, ticketID As Integer, fromDate As Date?, toDate As Date?) As List(Of POS_Ticket) Implements IPOSService.GetTickets
            Return RowMapper.Map(Of POS_Ticket)(Db.Query(TicketSelect &
                "WHERE t.RevenueCenterID = @p0 AND (@p1 = 0 OR EXISTS (SELECT 1 FROM POS_Item i INNER JOIN CashieringTransLog c ON c.CashTransLogID = i.CashTransLogID WHERE i.TicketID = t.TicketID AND i.MonitorStatus = " & MonitorPending & " AND ISNULL(c.Void, 0) = 0)) " &
                "AND (@p2 = -1 OR t.TicketStatus = @p2) AND (@p3 = 0 OR t.TicketBy = @p3) AND (@p4 = 0 OR t.TicketID = @p4) " &
                "AND (@p5 IS NULL OR CONVERT(date, t.TicketOpened) >= CONVERT(date, @p5)) AND (@p6 IS NULL OR CONVERT(date, t.TicketOpened) <= CONVERT(date, @p6)) ORDER BY t.TicketID",
                revenueCenterID, monitorOnly, ticketStatus, operatorID, ticketID, fromDate, toDate))
        End Function

        Public Sub SaveTickets(tickets As List(Of POS_Ticket)) Implements IPOSService.SaveTickets
            ' The point of sale loads this list with a revenue center; before one is chosen there is none to save.
            If tickets Is Nothing Then Return
            For Each t As POS_Ticket In tickets.Where(Function(x) x.IsDirty OrElse x.TicketID = 0)
                If t.TicketID = 0 Then
                    If t.TicketOpened = Date.MinValue Then t.TicketOpened = Date.Now
                    t.TicketID = Db.Insert("INSERT INTO POS_Ticket (RevenueCenterID, LocationID, TicketBy, TicketOpened, TicketStatus) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                           t.RevenueCenterID, t.LocationID, t.TicketBy, t.TicketOpened, t.TicketStatus)
                Else
                    Db.Execute("UPDATE POS_Ticket SET RevenueCenterID = @p0, LocationID = @p1, TicketBy = @p2, TicketStatus = @p3 WHERE TicketID = @p4",
                               t.RevenueCenterID, t.LocationID, t.TicketBy, t.TicketStatus, t.TicketID)
                End If
                t.IsDirty = False
            Next
        End Sub

        Public Sub OpenTicket(ticketID As Integer) Implements IPOSService.OpenTicket
            Db.Execute("UPDATE POS_Ticket SET TicketStatus = 0 WHERE TicketID = @p0", ticketID)
        End Sub

        ''' <summary>Closes a ticket; one that still has a balance cannot be closed.</summary>
        Public Sub CloseTicket(ticketID As Integer) Implements IPOSService.CloseTicket
            Dim balance As Decimal = GetTicketBalance(ticketID)
            If balance <> 0D Then Throw New InvalidOperationException("The ticket still has a balance of " & balance.ToString("#,##0.00", CultureInfo.CurrentCulture) & ".")
            Db.Execute("UPDATE POS_Ticket SET TicketStatus = 1 WHERE TicketID = @p0", ticketID)
        End Sub

        ''' <summary>
        ''' The sum of the ticket's postings that are not voided (charges less payments). A charge to a guest's
        ''' or group's folio (a room charge's other side) is the folio's, not the ticket's.
        ''' </summary>
        Public Function GetTicketBalance(ticketID As Integer) As Decimal Implements IPOSService.GetTicketBalance
            Return Convert.ToDecimal(If(Db.Scalar("SELECT SUM(ISNULL(c.OverrideAmt, c.PostingAmount)) FROM POS_Item i INNER JOIN CashieringTransLog c ON c.CashTransLogID = i.CashTransLogID " &
                                                  "WHERE i.TicketID = @p0 AND ISNULL(c.Void, 0) = 0 AND c.ResSubFolioID IS NULL AND c.GroupSubFolioID IS NULL", ticketID), 0D), CultureInfo.InvariantCulture)
        End Function

        Public Function HasPendingItems(ticketID As Integer) As Boolean Implements IPOSService.HasPendingItems
            Return CInt(Db.Scalar("SELECT COUNT(*) FROM POS_Item i INNER JOIN CashieringTransLog c ON c.CashTransLogID = i.CashTransLogID WHERE i.TicketID = @p0 AND i.MonitorStatus = @p1 AND ISNULL(c.Void, 0) = 0", ticketID, MonitorPending)) > 0
        End Function

        ''' <summary>The other open tickets of the revenue center an item can be moved to.</summary>
        Public Function GetTransferToTickets(ticketID As Integer, revenueCenterID As Integer) As DataTable Implements IPOSService.GetTransferToTickets
            Return Db.Query("SELECT t.TicketID, '#' + t.TicketID + ISNULL(' - ' + l.LocationDescription, '') AS TransferToDescription FROM POS_Ticket t LEFT JOIN POS_Location l ON l.LocationID = t.LocationID " &
                            "WHERE t.RevenueCenterID = @p0 AND t.TicketStatus = 0 AND t.TicketID <> @p1 ORDER BY t.TicketID", revenueCenterID, ticketID)
        End Function

        Public Function GetOperators(employeeID As Integer) As List(Of POS_Operator) Implements IPOSService.GetOperators
            Return RowMapper.Map(Of POS_Operator)(Db.Query("SELECT EmployeeID, FirstName, LastName FROM SecEmployee WHERE @p0 = 0 OR EmployeeID = @p0 ORDER BY LastName, FirstName", employeeID))
        End Function
#End Region

#Region "Items"
        Private Const ItemSelect As String =
            "SELECT c.CashTransLogID, i.TicketID, i.POS_AcctCodeID, c.AcctCodeID, c.Description, c.Reference, c.PostingAmount, c.PostedDate, c.PostedByID, c.ParentTransLogID, " &
            "c.OriginalTransLogID, c.BillFromTransLogID, c.ResSubFolioID, c.GroupSubFolioID, c.HouseAcctID, c.CityLedgerID, c.TransferSubFolioID, c.OverrideAmt, c.OverrideBy, " &
            "c.OverrideDate, ISNULL(c.Void, 0) AS Void, i.Instructions, i.MonitorStatus, i.ItemSent, i.ItemComplete " &
            "FROM POS_Item i INNER JOIN CashieringTransLog c ON c.CashTransLogID = i.CashTransLogID "

        ''' <summary>The items of a ticket, or the one posting cashTransLogID of it (0 = all).</summary>
        Public Function GetItems(ticketID As Integer, cashTransLogID As Integer) As List(Of POS_Item) Implements IPOSService.GetItems
            Return RowMapper.Map(Of POS_Item)(Db.Query(ItemSelect & "WHERE i.TicketID = @p0 AND (@p1 = 0 OR c.CashTransLogID = @p1) ORDER BY c.CashTransLogID", ticketID, cashTransLogID))
        End Function

        ''' <summary>Posts the new items and writes the changes of the changed ones; new items get their CashTransLogID.</summary>
        Public Sub SaveItems(items As List(Of POS_Item)) Implements IPOSService.SaveItems
            ' The point of sale loads this list with a revenue center; before one is chosen there is none to save.
            If items Is Nothing Then Return
            For Each item As POS_Item In items.Where(Function(x) x.IsDirty OrElse x.CashTransLogID = 0)
                Dim values As Object() = {item.AcctCodeID, item.Description, item.Reference, item.PostingAmount, If(item.PostedDate, Date.Now), item.PostedByID, item.ParentTransLogID,
                                          item.OriginalTransLogID, item.BillFromTransLogID, item.ResSubFolioID, item.GroupSubFolioID, item.HouseAcctID, item.CityLedgerID,
                                          item.TransferSubFolioID, item.OverrideAmt, item.OverrideBy, item.OverrideDate, item.Void, item.CashTransLogID}
                If item.CashTransLogID = 0 Then
                    item.CashTransLogID = Db.Insert(
                        "INSERT INTO CashieringTransLog (AcctCodeID, Description, Reference, PostingAmount, PostedDate, PostedByID, ParentTransLogID, OriginalTransLogID, BillFromTransLogID, " &
                        "ResSubFolioID, GroupSubFolioID, HouseAcctID, CityLedgerID, TransferSubFolioID, OverrideAmt, OverrideBy, OverrideDate, Void) " &
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17)", values)
                    Db.Execute("INSERT INTO POS_Item (CashTransLogID, TicketID, POS_AcctCodeID, Instructions, MonitorStatus, ItemSent, ItemComplete) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                               item.CashTransLogID, item.TicketID, item.POS_AcctCodeID, item.Instructions, If(item.MonitorStatus, MonitorEntered), item.ItemSent, item.ItemComplete)
                Else
                    Db.Execute(
                        "UPDATE CashieringTransLog SET AcctCodeID = @p0, Description = @p1, Reference = @p2, PostingAmount = @p3, PostedDate = @p4, PostedByID = @p5, ParentTransLogID = @p6, " &
                        "OriginalTransLogID = @p7, BillFromTransLogID = @p8, ResSubFolioID = @p9, GroupSubFolioID = @p10, HouseAcctID = @p11, CityLedgerID = @p12, TransferSubFolioID = @p13, " &
                        "OverrideAmt = @p14, OverrideBy = @p15, OverrideDate = @p16, Void = @p17 WHERE CashTransLogID = @p18", values)
                    Db.Execute("UPDATE POS_Item SET TicketID = @p1, POS_AcctCodeID = @p2, Instructions = @p3, MonitorStatus = @p4, ItemSent = @p5, ItemComplete = @p6 WHERE CashTransLogID = @p0",
                               item.CashTransLogID, item.TicketID, item.POS_AcctCodeID, item.Instructions, item.MonitorStatus, item.ItemSent, item.ItemComplete)
                End If
                item.IsDirty = False
            Next
        End Sub

        ''' <summary>Voids the items: they stay in the log, marked void with when, by whom and why.</summary>
        Public Sub VoidItems(items As List(Of POS_Item), voidDate As Date, employeeID As Integer, reason As String) Implements IPOSService.VoidItems
            For Each item As POS_Item In items.Where(Function(x) x.CashTransLogID > 0 AndAlso Not x.Void)
                Db.Execute("UPDATE CashieringTransLog SET Void = 1, VoidDate = @p0, VoidByID = @p1, VoidReason = @p2 WHERE CashTransLogID = @p3", voidDate, employeeID, reason, item.CashTransLogID)
                item.Void = True
                item.Selected = False
                item.IsDirty = False
            Next
        End Sub

        ''' <summary>The posting on the folio that an item was billed to (0 when it was not billed).</summary>
        Public Function GetBillToFolioTransLogID(cashTransLogID As Integer) As Integer Implements IPOSService.GetBillToFolioTransLogID
            Return CInt(If(Db.Scalar("SELECT TOP 1 CashTransLogID FROM CashieringTransLog WHERE BillFromTransLogID = @p0 AND ISNULL(Void, 0) = 0 ORDER BY CashTransLogID DESC", cashTransLogID), 0))
        End Function

        ''' <summary>
        ''' The folios a ticket can be charged to: kind 1 the in-house reservations of a room
        ''' number, 2 a house account, 3 the folios of a group.
        ''' </summary>
        Public Function GetBillToFolios(kind As Integer, account As String, payment As String, allowCash As Boolean) As List(Of POS_BillToFolio) Implements IPOSService.GetBillToFolios
            Select Case kind
                Case 1
                    Return RowMapper.Map(Of POS_BillToFolio)(Db.Query(
                        "SELECT f.ResSubFolioID AS FolioID, rm.RoomNumber + ' - ' + ISNULL(g.LastName, '') + ' (' + f.ResSubFolioID + ')' AS FolioDescription " &
                        "FROM ReservationSubFolio f INNER JOIN Reservation r ON r.ResID = f.ResID INNER JOIN Room rm ON rm.RoomID = r.RoomID LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID " &
                        "WHERE rm.RoomNumber = @p0 AND r.ResStatusID = 1 ORDER BY f.ResSubFolioID", If(account, "").Trim()))
                Case 2
                    Return RowMapper.Map(Of POS_BillToFolio)(Db.Query(
                        "SELECT HouseAcctID AS FolioID, Description AS FolioDescription FROM HouseAccount WHERE HouseAcctID = @p0", Val(account)))
                Case 3
                    Return RowMapper.Map(Of POS_BillToFolio)(Db.Query(
                        "SELECT GroupSubFolioID AS FolioID, ISNULL(Description, '') + ' (' + GroupSubFolioID + ')' AS FolioDescription FROM GroupSubFolio WHERE GroupID = @p0 ORDER BY GroupSubFolioID", Val(account)))
                Case Else
                    Return New List(Of POS_BillToFolio)
            End Select
        End Function

        ''' <summary>
        ''' The ticket's payments (IsPayment 1), and the card authorisations taken for it and not yet
        ''' used by a payment (IsPayment 0, as a card payment, 16), which the card payment offers to
        ''' pick. The card columns are the card screens' (CCNum encrypted, NameOnCard, the approval
        ''' code of the authorisation's last answer).
        ''' </summary>
        Public Function GetTicketPayments(ticketID As Integer) As List(Of POS_Payment) Implements IPOSService.GetTicketPayments
            Const CardColumns As String = "au.CCAuthID, au.CCNum AS AccountNumber, (SELECT TOP 1 d.AuthCode FROM CCAuthDtl d WHERE d.CCAuthID = au.CCAuthID ORDER BY d.CCAuthDtlID DESC) AS AuthCode, " &
                                          "au.CreditCardTypeID, au.NameOnCard AS CardHolderName"
            Return RowMapper.Map(Of POS_Payment)(Db.Query(
                "SELECT c.CashTransLogID, a.AcctPostingTypeID, -c.PostingAmount AS PaymentAmount, 1 AS IsPayment, " & CardColumns & " " &
                "FROM POS_Item i INNER JOIN CashieringTransLog c ON c.CashTransLogID = i.CashTransLogID INNER JOIN AccountingCode a ON a.AcctCodeID = c.AcctCodeID " &
                "LEFT JOIN CCAuth au ON au.CashTransLogID = c.CashTransLogID WHERE i.TicketID = @p0 AND c.PostingAmount < 0 AND ISNULL(c.Void, 0) = 0 " &
                "UNION ALL SELECT 0, 16, ISNULL((SELECT SUM(d.AuthAmount) FROM CCAuthDtl d WHERE d.CCAuthID = au.CCAuthID), 0), 0, " & CardColumns & " " &
                "FROM CCAuth au WHERE au.TicketID = @p0 AND au.CashTransLogID IS NULL ORDER BY 1", ticketID))
        End Function

        ''' <summary>An authorisation's state (the card screens' CCAuthStatusID) and the payment that used it.</summary>
        Public Sub UpdateCCAuthStatus(ccAuthID As Integer, status As Integer, cashTransLogID As Integer) Implements IPOSService.UpdateCCAuthStatus
            Db.Execute("UPDATE CCAuth SET CCAuthStatusID = @p0, CashTransLogID = @p1 WHERE CCAuthID = @p2", status, cashTransLogID, ccAuthID)
        End Sub
#End Region

#Region "Receipt"
        ''' <summary>
        ''' Prints the ticket's receipt on the default printer as the program prints its reports: the report
        ''' POS_TicketReceipt with the ticket's items, its revenue center, number and balance and the center's footer.
        ''' </summary>
        Public Sub PrintTicket(revenueCenterID As Integer, ticketID As Integer) Implements IPOSService.PrintTicket
            Dim rc As POS_RevenueCenter = GetRevenueCenters(revenueCenterID).FirstOrDefault()
            Using rpt As New ReportDocument()
                rpt.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "POS_TicketReceipt.rpt"))
                rpt.SetDataSource(Db.Query("SELECT c.Description, ISNULL(c.OverrideAmt, c.PostingAmount) AS Amount FROM POS_Item i INNER JOIN CashieringTransLog c ON c.CashTransLogID = i.CashTransLogID " &
                                           "WHERE i.TicketID = @p0 AND ISNULL(c.Void, 0) = 0 ORDER BY c.CashTransLogID", ticketID))
                rpt.SetParameterValue("RevenueCenter", rc?.RevenueCenterDescription)
                rpt.SetParameterValue("TicketID", ticketID)
                rpt.SetParameterValue("Balance", GetTicketBalance(ticketID))
                rpt.SetParameterValue("ReceiptFooter", rc?.ReceiptFooter)
                rpt.PrintToPrinter(1, True, 1, 999)
            End Using
        End Sub

        ''' <summary>
        ''' The link to the device server (a function code and a message; False when the server cannot
        ''' be reached), which BelroVan.Business's BusinessModule hands on when the container is built.
        ''' </summary>
        Public Shared Property DeviceServerSend As Func(Of Integer, String, Boolean)

        ''' <summary>
        ''' Opens the workstation's cash drawer, a device of the device server as the front desk's is:
        ''' its message to the server (function 5, MsgToMiniPMS_Service) with the drawer's action, no room
        ''' and no guest. With no device server nothing is sent, as at the front desk.
        ''' </summary>
        Public Sub OpenCashDrawer() Implements IPOSService.OpenCashDrawer
            DeviceServerSend?.Invoke(5, "PBX~CreditChangeCashDrawer~~0~")
        End Sub
#End Region

    End Class

End Namespace
