' Reads one city ledger invoice by its id through the shared data access and copies the three
' columns of the first row it finds into a new CityLedgerInvoice.
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

Namespace Accounting.City_Ledger

    Public Class CityLedgerInvoiceRepository

        Public Function GetCityLedgerInvoice(invoiceId As Integer) As CityLedgerInvoice
            Dim dt As DataTable = DataAccess.Current.Query("SELECT CLInvoiceID, CLID, InvoiceNumber FROM CLInvoice WHERE CLInvoiceID = @p0", invoiceId)
            ' An unknown id returns Nothing rather than raising an error.
            If dt.Rows.Count = 0 Then Return Nothing
            Return New CityLedgerInvoice With {
                .CLInvoiceID = DataAccess.Field(Of Integer)(dt.Rows(0), "CLInvoiceID"),
                .CLID = DataAccess.Field(Of Integer)(dt.Rows(0), "CLID"),
                .InvoiceNumber = DataAccess.Field(Of String)(dt.Rows(0), "InvoiceNumber")}
        End Function
    End Class

End Namespace
