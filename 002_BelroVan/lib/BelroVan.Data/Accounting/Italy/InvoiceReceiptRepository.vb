Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

Namespace Accounting.Italy

    ''' <summary>
    ''' The running numbers of the Italian invoices, receipts and electronic invoices
    ''' (table ItalyDocumentNumber) and the group folio totals the numbering checks.
    ''' Payments are the postings whose accounting code has AcctTypeID 2.
    ''' </summary>
    Public Class InvoiceReceiptRepository
        Implements IInvoiceReceiptRepository

        Private Const Invoice As String = "Invoice"
        Private Const Receipt As String = "Receipt"
        Private Const Electronic As String = "Electronic"

        Private Shared Function GetNumber(documentType As String) As Integer
            Return CInt(If(DataAccess.Current.Scalar("SELECT CurrentNumber FROM ItalyDocumentNumber WHERE DocumentType = @p0", documentType), 0))
        End Function

        Private Shared Sub SetNumber(documentType As String, number As Integer)
            If number < 0 Then Throw New ArgumentOutOfRangeException(NameOf(number), "A document number cannot be negative.")
            DataAccess.Current.Execute("IF EXISTS (SELECT 1 FROM ItalyDocumentNumber WHERE DocumentType = @p0) UPDATE ItalyDocumentNumber SET CurrentNumber = @p1 WHERE DocumentType = @p0 " &
                                       "ELSE INSERT INTO ItalyDocumentNumber (DocumentType, CurrentNumber) VALUES (@p0, @p1)", documentType, number)
        End Sub

        Public Function GetCurrentInvoiceNumber() As Integer Implements IInvoiceReceiptRepository.GetCurrentInvoiceNumber
            Return GetNumber(Invoice)
        End Function

        Public Function GetCurrrentReceiptNumber() As Integer Implements IInvoiceReceiptRepository.GetCurrrentReceiptNumber
            Return GetNumber(Receipt)
        End Function

        Public Function GetCurrrentElectronicNumber() As Integer Implements IInvoiceReceiptRepository.GetCurrrentElectronicNumber
            Return GetNumber(Electronic)
        End Function

        Public Sub SetCurrentInvoiceNumber(invoiceNumber As Integer) Implements IInvoiceReceiptRepository.SetCurrentInvoiceNumber
            SetNumber(Invoice, invoiceNumber)
        End Sub

        Public Sub SetCurrentReceiptNumber(receiptNumber As Integer) Implements IInvoiceReceiptRepository.SetCurrentReceiptNumber
            SetNumber(Receipt, receiptNumber)
        End Sub

        Public Sub SetCurrentElectronicNumber(electronicNumber As Integer) Implements IInvoiceReceiptRepository.SetCurrentElectronicNumber
            SetNumber(Electronic, electronicNumber)
        End Sub

        ''' <summary>The numbering starts again each year: invoices and receipts go back to 0.</summary>
        Public Sub ResetInvoiceReceiptNumbers()
            SetNumber(Invoice, 0)
            SetNumber(Receipt, 0)
        End Sub

        Private Shared Function FolioTotal(folioColumn As String, subFolioId As Integer, payments As Boolean, throughDate As Date?, excludeCashTransLogId As Integer, acctCodeId As Integer) As Decimal
            Return Convert.ToDecimal(If(DataAccess.Current.Scalar(
                "SELECT SUM(t.PostingAmount) FROM CashieringTransLog t INNER JOIN AccountingCode a ON a.AcctCodeID = t.AcctCodeID " &
                "WHERE t." & folioColumn & " = @p0 AND ISNULL(t.Void, 0) = 0 AND (a.AcctTypeID = 2) = @p1 " &
                "AND (@p2 IS NULL OR CONVERT(date, t.PostedDate) <= CONVERT(date, @p2)) AND t.CashTransLogID <> @p3 AND (@p4 = 0 OR t.AcctCodeID = @p4)",
                subFolioId, payments, throughDate, excludeCashTransLogId, acctCodeId), 0D))
        End Function

        ''' <summary>The charges of a reservation folio (all, or posted up to throughDate).</summary>
        Public Function GetTotalResSubFolioCharges(resSubFolioId As Integer, Optional throughDate As Date? = Nothing) As Decimal
            Return FolioTotal("ResSubFolioID", resSubFolioId, False, throughDate, 0, 0)
        End Function

        ''' <summary>The payments of a reservation folio, without one posting and for one accounting code when given (0 = none).</summary>
        Public Function GetTotalResSubFolioPayments(resSubFolioId As Integer, Optional throughDate As Date? = Nothing, Optional excludeCashTransLogId As Integer = 0, Optional acctCodeId As Integer = 0) As Decimal
            Return FolioTotal("ResSubFolioID", resSubFolioId, True, throughDate, excludeCashTransLogId, acctCodeId)
        End Function

        ''' <summary>The charges of a group folio (all, or posted up to throughDate).</summary>
        Public Function GetTotalGroupSubFolioCharges(groupSubFolioId As Integer, Optional throughDate As Date? = Nothing) As Decimal
            Return FolioTotal("GroupSubFolioID", groupSubFolioId, False, throughDate, 0, 0)
        End Function

        ''' <summary>The payments of a group folio, without one posting and for one accounting code when given (0 = none).</summary>
        Public Function GetTotalGroupSubFolioPayments(groupSubFolioId As Integer, Optional throughDate As Date? = Nothing, Optional excludeCashTransLogId As Integer = 0, Optional acctCodeId As Integer = 0) As Decimal
            Return FolioTotal("GroupSubFolioID", groupSubFolioId, True, throughDate, excludeCashTransLogId, acctCodeId)
        End Function

        Private Shared Function PreviousInvoices(folioType As Integer, subFolioId As Integer, guestHistoryId As Integer) As List(Of PreviousInvoice)
            Return DataAccess.Current.Query(
                "SELECT SubFolioID, InvoiceNumber, InvoiceDate, InvoiceCharges FROM ItalyInvoice WHERE FolioType = @p0 AND GuestHistoryID = @p1 AND SubFolioID <> @p2 ORDER BY InvoiceDate DESC, InvoiceNumber DESC",
                folioType, guestHistoryId, subFolioId).Rows.Cast(Of DataRow)().Select(Function(dr) New PreviousInvoice With {
                    .SubFolioID = DataAccess.Field(Of Integer)(dr, "SubFolioID"),
                    .InvoiceNumber = DataAccess.Field(Of Integer)(dr, "InvoiceNumber"),
                    .InvoiceDate = DataAccess.Field(Of Date)(dr, "InvoiceDate"),
                    .InvoiceCharges = DataAccess.Field(Of Decimal)(dr, "InvoiceCharges")}).ToList()
        End Function

        ''' <summary>The invoices issued to the guest for other reservation folios, newest first.</summary>
        Public Function GetPreviousResInvoices(resSubFolioId As Integer, guestHistoryId As Integer) As List(Of PreviousInvoice)
            Return PreviousInvoices(1, resSubFolioId, guestHistoryId)
        End Function

        ''' <summary>The invoices issued to the guest for other group folios, newest first.</summary>
        Public Function GetPreviousGroupInvoices(groupSubFolioId As Integer, guestHistoryId As Integer) As List(Of PreviousInvoice)
            Return PreviousInvoices(2, groupSubFolioId, guestHistoryId)
        End Function

        ''' <summary>Records the earlier invoice (its sub-folio) that a reservation folio's credit refers to.</summary>
        Public Sub UpdateRefSubFolioIDByResSubFolioID(resSubFolioId As Integer, refSubFolioId As Integer)
            DataAccess.Current.Execute("IF EXISTS (SELECT 1 FROM ItalyInvoiceReference WHERE SubFolioID = @p0 AND FolioType = 1) UPDATE ItalyInvoiceReference SET RefSubFolioID = @p1 WHERE SubFolioID = @p0 AND FolioType = 1 " &
                                       "ELSE INSERT INTO ItalyInvoiceReference (SubFolioID, FolioType, RefSubFolioID) VALUES (@p0, 1, @p1)", resSubFolioId, refSubFolioId)
        End Sub

        ''' <summary>Records the earlier invoice (its sub-folio) that a group folio's credit refers to.</summary>
        Public Sub UpdateRefSubFolioIDByGroupSubFolioID(groupSubFolioId As Integer, refSubFolioId As Integer)
            DataAccess.Current.Execute("IF EXISTS (SELECT 1 FROM ItalyInvoiceReference WHERE SubFolioID = @p0 AND FolioType = 2) UPDATE ItalyInvoiceReference SET RefSubFolioID = @p1 WHERE SubFolioID = @p0 AND FolioType = 2 " &
                                       "ELSE INSERT INTO ItalyInvoiceReference (SubFolioID, FolioType, RefSubFolioID) VALUES (@p0, 2, @p1)", groupSubFolioId, refSubFolioId)
        End Sub
    End Class

End Namespace
