Namespace Contracts.Models.POS

    ''' <summary>The POS settings of the property.</summary>
    Public Class POS_Config
        Public Property AllowCash As Boolean
        Public Property NumColumns As Integer
        ''' <summary>Seconds between refreshes of the monitor.</summary>
        Public Property Refresh As Integer
        Public Property WarnAfterMins As Integer
        Public Property IsDirty As Boolean
    End Class

    ''' <summary>An outlet (restaurant, bar, ...) whose tickets post to a house account.</summary>
    Public Class POS_RevenueCenter
        Public Property RevenueCenterID As Integer
        Public Property RevenueCenterDescription As String
        Public Property HouseAcctID As Integer?
        Public Property TipAcctCodeID As Integer?
        Public Property TipPercent As Decimal?
        Public Property LocationRequired As Boolean
        Public Property AllowMultipleTickets As Boolean
        ''' <summary>In this place among the set-up grid's columns: its eighth (Cells(7)), after the tip account, is Active.</summary>
        Public Property Active As Boolean
        Public Property ReceiptFooter As String
        Public Property IsDirty As Boolean
    End Class

    ''' <summary>A table or place of a revenue center.</summary>
    Public Class POS_Location
        Public Property LocationID As Integer
        Public Property RevenueCenterID As Integer
        Public Property LocationDescription As String
        Public Property Active As Boolean
        ''' <summary>Whether the location may have more than one open ticket.</summary>
        Public Property AllowMultipleTickets As Boolean
        Public Property IsDirty As Boolean
    End Class

    ''' <summary>An item a revenue center sells, posted to an accounting code.</summary>
    Public Class POS_AcctCode
        Public Property POS_AcctCodeID As Integer
        Public Property RevenueCenterID As Integer
        Public Property POS_AcctCode As String
        Public Property POS_AcctCodeDescription As String
        Public Property AcctCodeID As Integer?
        Public Property BarCode As String
        Public Property Price As Decimal
        ''' <summary>Whether the item goes to the kitchen monitor.</summary>
        Public Property MonitorStatus As Boolean
        Public Property Active As Boolean
        ''' <summary>Whether its accounting code is a charge, and that code's posting type (the set-up's hidden columns).</summary>
        Public Property IsDebit As Boolean
        Public Property AcctPostingTypeID As Integer?
        Public Property IsDirty As Boolean
    End Class

    ''' <summary>A way of paying a revenue center takes (an accounting code).</summary>
    Public Class POS_PayCode
        Public Property POS_PayCodeID As Integer
        Public Property RevenueCenterID As Integer
        Public Property AcctCodeID As Integer?
        Public Property AcctPostingTypeID As Integer?
        Public Property AcctPostingType As String
        Public Property IsDebit As Boolean
        Public Property Selected As Boolean
        Public Property IsDirty As Boolean
    End Class

    Public Class POS_PaymentMethod
        ''' <summary>The accounting code of the payment.</summary>
        Public Property PaymentMethodID As Integer
        Public Property PaymentMethodDescription As String
    End Class

    ''' <summary>An accounting code as the POS posts with it.</summary>
    Public Class POS_AccountingCode
        Public Property AcctCodeID As Integer
        Public Property AcctCode As String
        Public Property AcctDescription As String
        Public Property AcctPostingTypeID As Integer?
        Public Property AllowVoid As Boolean
        Public Property AllowVoidSup As Boolean
        ''' <summary>The card type of a credit card payment code.</summary>
        Public Property CreditCardTypeID As Integer
    End Class

    ''' <summary>A ticket (check) of a revenue center; TicketStatus 0 open, 1 closed.</summary>
    Public Class POS_Ticket
        Public Property TicketID As Integer
        Public Property RevenueCenterID As Integer
        Public Property LocationID As Integer?
        Public Property LocationDesc As String
        Public Property TicketBy As Integer
        Public Property TicketByDesc As String
        Public Property TicketOpened As Date
        Public Property TicketStatus As Integer
        Public Property IsDirty As Boolean
    End Class

    ''' <summary>
    ''' A posting of a ticket (a charge, or a payment with a negative amount); MonitorStatus
    ''' 0 entered, 1 pending (sent to the monitor), 2 complete.
    ''' </summary>
    Public Class POS_Item
        Public Property CashTransLogID As Integer
        Public Property TicketID As Integer?
        Public Property POS_AcctCodeID As Integer?
        Public Property AcctCodeID As Integer?
        Public Property Description As String
        Public Property Reference As String
        Public Property PostingAmount As Decimal?
        Public Property PostedDate As Date?
        Public Property PostedByID As Integer?
        Public Property ParentTransLogID As Integer?
        Public Property OriginalTransLogID As Integer?
        Public Property BillFromTransLogID As Integer?
        Public Property ResSubFolioID As Integer?
        Public Property GroupSubFolioID As Integer?
        Public Property HouseAcctID As Integer?
        Public Property CityLedgerID As Integer?
        Public Property TransferSubFolioID As Integer?
        Public Property OverrideAmt As Decimal?
        Public Property OverrideBy As Integer?
        Public Property OverrideDate As Date?
        Public Property Void As Boolean
        Public Property Instructions As String
        Public Property MonitorStatus As Integer?
        Public Property ItemSent As Date?
        Public Property ItemComplete As Date?
        Public Property Selected As Boolean
        Public Property IsDirty As Boolean
    End Class

    ''' <summary>A payment of a ticket with its card authorization.</summary>
    Public Class POS_Payment
        Public Property CashTransLogID As Integer
        Public Property AcctPostingTypeID As Integer
        ''' <summary>The amount paid (positive).</summary>
        Public Property PaymentAmount As Decimal
        Public Property IsPayment As Boolean
        Public Property CCAuthID As Integer?
        Public Property AccountNumber As String
        Public Property AuthCode As String
        Public Property CreditCardTypeID As Integer?
        Public Property CardHolderName As String
    End Class

    ''' <summary>A folio a ticket can be charged to.</summary>
    Public Class POS_BillToFolio
        Public Property FolioID As Integer
        Public Property FolioDescription As String
    End Class

    Public Class POS_Operator
        Public Property EmployeeID As Integer
        Public Property FirstName As String
        Public Property LastName As String
    End Class

End Namespace
