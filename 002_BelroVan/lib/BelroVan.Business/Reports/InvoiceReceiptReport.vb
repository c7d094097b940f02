Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals
Imports BelroVan.Data.Accounting.Italy

''' <summary>
''' The Italian fiscal documents of a folio (reservation or group sub-folio) and of a city ledger
''' invoice. An electronic invoice or receipt issued for a folio is recorded in
''' ItalyFiscalDocument (EI / ER) with its number from the running numbers of
''' InvoiceReceiptRepository; the printed document shows the folio's postings with that number.
''' </summary>
Public Class InvoiceReceiptReport

    Private Const ELECTRONIC_INVOICE As String = "EI"
    Private Const ELECTRONIC_RECEIPT As String = "ER"
    Private Const CITY_LEDGER_INVOICE As String = "CL"

    ''' <summary>Folio types of ItalyFiscalDocument (as ItalyInvoice): 1 reservation, 2 group, 4 city ledger invoice.</summary>
    Private Shared Function FolioType(ByVal bGroup As Boolean) As Integer
        Return If(bGroup, BelroVan.Business.FolioType.Group, BelroVan.Business.FolioType.Reservation)
    End Function

    Private Shared ReadOnly Property Db As BelroVan.Data.SQLServerDatabase
        Get
            Return BelroVan.Data.DataGlobals.SQLServer
        End Get
    End Property

    Private Shared Function Document(ByVal iSubFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT * FROM ItalyFiscalDocument WHERE SubFolioID = @ID AND FolioType = @Type",
                                  {New SqlParameter("@ID", iSubFolioID), New SqlParameter("@Type", iFolioType)}, "ItalyFiscalDocument")
    End Function

    Private Shared Function HasDocument(ByVal iSubFolioID As Integer, ByVal bGroup As Boolean, ByVal sDocumentType As String) As Boolean
        Dim dt As DataTable = Document(iSubFolioID, FolioType(bGroup))
        Return dt.Rows.Count > 0 AndAlso CStr(dt.Rows(0)("DocumentType")) = sDocumentType
    End Function

    ''' <summary>True when an electronic invoice has been issued for the folio.</summary>
    Public Function IsElectronicInvoice(ByVal iSubFolioID As Integer, ByVal bGroup As Boolean) As Boolean
        Return HasDocument(iSubFolioID, bGroup, ELECTRONIC_INVOICE)
    End Function

    ''' <summary>True when an electronic receipt has been issued for the folio.</summary>
    Public Function IsElectronicReceipt(ByVal iSubFolioID As Integer, ByVal bGroup As Boolean) As Boolean
        Return HasDocument(iSubFolioID, bGroup, ELECTRONIC_RECEIPT)
    End Function

    ''' <summary>The folio's charges (postings of non-payment codes, not voided).</summary>
    Private Shared Function FolioCharges(ByVal iSubFolioID As Integer, ByVal bGroup As Boolean) As Decimal
        Dim oRepository As New InvoiceReceiptRepository()
        Return If(bGroup, oRepository.GetTotalGroupSubFolioCharges(iSubFolioID), oRepository.GetTotalResSubFolioCharges(iSubFolioID))
    End Function

    ''' <summary>Records (or issues again) the folio's document of the type with its number, the accounting date and its amount (none for a city ledger invoice).</summary>
    Private Shared Sub Issue(ByVal iSubFolioID As Integer, ByVal iFolioType As Integer, ByVal sDocumentType As String, ByVal iNumber As Integer, ByVal oAmount As Object)
        Db.ExecSQL("DELETE FROM ItalyFiscalDocument WHERE SubFolioID = @ID AND FolioType = @Type", {New SqlParameter("@ID", iSubFolioID), New SqlParameter("@Type", iFolioType)})
        Db.ExecSQL("INSERT INTO ItalyFiscalDocument (SubFolioID, FolioType, DocumentType, DocumentNumber, DocumentDate, Amount, IssuedByID) " &
                   "VALUES (@ID, @Type, @DocType, @Number, @Date, @Amount, @Emp)",
                   {New SqlParameter("@ID", iSubFolioID), New SqlParameter("@Type", iFolioType), New SqlParameter("@DocType", sDocumentType),
                    New SqlParameter("@Number", iNumber), New SqlParameter("@Date", Utility.AccountingTimeStamp().Date),
                    New SqlParameter("@Amount", If(oAmount, DBNull.Value)), New SqlParameter("@Emp", VM_EmpLogIn.EmployeeID)})
    End Sub

    ''' <summary>Issues the folio's electronic invoice with the next electronic number.</summary>
    Public Sub GenerateElectronicInvoice(ByVal iSubFolioID As Integer, ByVal bGroup As Boolean, ByVal bCheckOut As Boolean, ByVal iCashTransLogID As Integer, ByVal iTicketID As Integer)
        Dim oRepository As New InvoiceReceiptRepository()
        Dim iNumber As Integer = oRepository.GetCurrrentElectronicNumber() + 1
        oRepository.SetCurrentElectronicNumber(iNumber)
        Issue(iSubFolioID, FolioType(bGroup), ELECTRONIC_INVOICE, iNumber, FolioCharges(iSubFolioID, bGroup))
    End Sub

    ''' <summary>Issues the folio's electronic receipt with the next receipt number.</summary>
    Public Sub GenerateElectronicReceipt(ByVal iSubFolioID As Integer, ByVal bGroup As Boolean, ByVal bCheckOut As Boolean, ByVal iCashTransLogID As Integer)
        Dim oRepository As New InvoiceReceiptRepository()
        Dim iNumber As Integer = oRepository.GetCurrrentReceiptNumber() + 1
        oRepository.SetCurrentReceiptNumber(iNumber)
        Issue(iSubFolioID, FolioType(bGroup), ELECTRONIC_RECEIPT, iNumber, FolioCharges(iSubFolioID, bGroup))
    End Sub

    ''' <summary>
    ''' The folio's fiscal document to print: its postings (not voided) with the document's type,
    ''' number and date; an invoice or receipt not issued yet prints without a number.
    ''' </summary>
    Public Function GenerateInvoiceOrReceipt(ByVal iSubFolioID As Integer, ByVal bGroup As Boolean, ByVal bCheckOut As Boolean) As ReportDocument
        Dim sColumn As String = If(bGroup, "GroupSubFolioID", "ResSubFolioID")
        Dim dtLines As DataTable = Db.ExecSQLReturnDT("SELECT t.PostedDate, a.AcctCode, t.Description, t.Reference, t.PostingAmount FROM CashieringTransLog t " &
                                                      "LEFT JOIN AccountingCode a ON a.AcctCodeID = t.AcctCodeID WHERE t." & sColumn & " = @ID AND ISNULL(t.Void, 0) = 0 ORDER BY t.PostedDate, t.CashTransLogID",
                                                      {New SqlParameter("@ID", iSubFolioID)}, "InvoiceReceipt")
        Dim dtDoc As DataTable = Document(iSubFolioID, FolioType(bGroup))
        Return FiscalReport(dtLines, dtDoc, bCheckOut)
    End Function

    ''' <summary>The Italian invoice of a city ledger invoice, numbered with the next invoice number the first time it prints.</summary>
    Public Function GenerateCityLedgerInvoice(ByVal iInvoiceID As Integer) As ReportDocument
        Dim dtDoc As DataTable = Document(iInvoiceID, 4)
        If dtDoc.Rows.Count = 0 Then
            Dim oRepository As New InvoiceReceiptRepository()
            Dim iNumber As Integer = oRepository.GetCurrentInvoiceNumber() + 1
            oRepository.SetCurrentInvoiceNumber(iNumber)
            Issue(iInvoiceID, 4, CITY_LEDGER_INVOICE, iNumber, Nothing)
            dtDoc = Document(iInvoiceID, 4)
        End If
        Dim dtLines As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM CLInvoice WHERE CLInvoiceID = @ID", {New SqlParameter("@ID", iInvoiceID)}, "CLInvoice")
        Return FiscalReport(dtLines, dtDoc, False)
    End Function

    Private Shared Function FiscalReport(ByVal dtLines As DataTable, ByVal dtDoc As DataTable, ByVal bCheckOut As Boolean) As ReportDocument
        Dim rpt As ReportDocument = ReportFactory.Get("ItalyInvoiceReceipt", False, False)
        rpt.SetDataSource(dtLines)
        rpt.SetParameterValue("HotelName", Utility.GetHotelName())
        rpt.SetParameterValue("DocumentType", If(dtDoc.Rows.Count > 0, CStr(dtDoc.Rows(0)("DocumentType")), ""))
        rpt.SetParameterValue("DocumentNumber", If(dtDoc.Rows.Count > 0, CStr(dtDoc.Rows(0)("DocumentNumber")), ""))
        rpt.SetParameterValue("DocumentDate", If(dtDoc.Rows.Count > 0, CDate(dtDoc.Rows(0)("DocumentDate")), Utility.AccountingTimeStamp().Date))
        rpt.SetParameterValue("CheckOut", bCheckOut)
        rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
        rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
        Return rpt
    End Function

End Class
