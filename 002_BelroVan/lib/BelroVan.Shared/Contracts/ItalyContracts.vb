Namespace Contracts

    ''' <summary>The running numbers of the Italian fiscal documents.</summary>
    Public Interface IInvoiceReceiptRepository
        Function GetCurrentInvoiceNumber() As Integer
        Function GetCurrrentReceiptNumber() As Integer
        Function GetCurrrentElectronicNumber() As Integer
        Sub SetCurrentInvoiceNumber(invoiceNumber As Integer)
        Sub SetCurrentReceiptNumber(receiptNumber As Integer)
        Sub SetCurrentElectronicNumber(electronicNumber As Integer)
    End Interface

    ''' <summary>An invoice issued before to the same guest, that a credit can refer to.</summary>
    Public Class PreviousInvoice
        Public Property SubFolioID As Integer
        Public Property InvoiceNumber As Integer
        Public Property InvoiceDate As Date
        Public Property InvoiceCharges As Decimal
    End Class

    Public Class CityLedgerInvoice
        Public Property CLInvoiceID As Integer
        Public Property CLID As Integer
        Public Property InvoiceNumber As String
    End Class

    ''' <summary>The Spesometro (Italian VAT communication) settings.</summary>
    Public Interface ISpesometroRepository
        ''' <summary>The accounting code that split payments (scissione dei pagamenti) post to, or 0.</summary>
        Function GetSplitPaymentAcctCodeID() As Integer
    End Interface

End Namespace
