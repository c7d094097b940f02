Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The city ledger (direct bill) accounts: the CityLedger rows (the account and its payment
''' terms), the postings moved to an account (CashieringTransLog rows with its CLID), its
''' invoices (CLInvoice, lines CLInvoiceDetail), the payments received (CLPayment) and how they
''' are applied to invoices (CLPayDis), and the log of changes to an account (CLModDetail).
''' </summary>
Public Class CityLedger

    Private Sub New()
    End Sub

    Private Shared Function DS(ByVal ParamArray dts() As DataTable) As DataSet
        Dim d As New DataSet
        For Each dt As DataTable In dts
            d.Tables.Add(dt)
        Next
        Return d
    End Function

    ''' <summary>A filter text the screens build ("WHERE ..." or a bare condition) as a WHERE clause.</summary>
    Private Shared Function AsWhere(ByVal sFilter As String) As String
        Dim s As String = Trim(sFilter & "")
        If s = "" Then Return ""
        If s.StartsWith("WHERE ", StringComparison.OrdinalIgnoreCase) OrElse s.StartsWith("ORDER ", StringComparison.OrdinalIgnoreCase) Then Return " " & s
        Return " WHERE " & s
    End Function

    ''' <summary>
    ''' The open balance of the accounts (their own postings not void, as the aging: a guest's or
    ''' group's folio posting billed to an account carries its CLID too), as a sub-query per CLID.
    ''' </summary>
    Private Const BALANCE_SQL As String = "(SELECT ISNULL(SUM(T.PostingAmount), 0) FROM CashieringTransLog T WHERE T.CLID = CityLedger.CLID AND T.Void = 0 AND T.ResSubFolioID IS NULL AND T.GroupSubFolioID IS NULL)"

#Region "Accounts"

    Public Shared Function GetCityledgerByCLID(ByVal iCLID As Integer) As DataTable
        Return QueryDT("SELECT * FROM CityLedger WHERE CLID = @ID", "CityLedger", P("@ID", iCLID))
    End Function

    Public Shared Function GetCityledgerByCLAcct(ByVal sCLAcct As String) As DataTable
        Return QueryDT("SELECT * FROM CityLedger WHERE CLAcct = @A", "CityLedger", P("@A", sCLAcct & ""))
    End Function

    ''' <summary>The account (table CityLedger) the invoice, payment and detail screens show.</summary>
    Public Shared Function GetPriInv_Acct(ByVal iCLID As Integer) As DataSet
        Return DS(GetCityledgerByCLID(iCLID))
    End Function

    ''' <summary>
    ''' The account (CityLedger) in the column order the account screen reads it by position:
    ''' the account, company and address, the billing address, contact, terms, discount, credit
    ''' limit, member code, telephone and fax, e-mail, billing, rate override and private rates,
    ''' tax status, status, who may book, remarks, e-mail invoices, language, the fixed fee
    ''' exemption, the phone types, the flat tax exemption, tax and VAT numbers, the exemption
    ''' codes, end of month, document type and split payment; then its country's name and the
    ''' table's other columns. With the tax exemptions of the account (RevTaxValue).
    ''' </summary>
    Public Shared Function dsCLHomeCountry(ByVal iCLID As Integer) As DataSet
        Dim dtCL As DataTable = QueryDT("SELECT L.CLID, L.CLAcct, L.Company, L.Addr1, L.Addr2, L.City, L.State, L.CountryID, L.Zip, L.BillAddr1, L.BillAddr2, L.BillCity, L.BillState, " &
                                        "L.BillCountryID, L.BillZip, L.ContactFName, L.ContactLName, L.TermTypeID, L.NetDiscount, L.DiscWithinDays, L.CreditLimit, L.MemberCodeID, L.CountryCode, " &
                                        "L.AreaCode, L.Telephone, L.TelExt, L.FaxAreaCode, L.Fax, L.FaxExt, L.Email, L.BillAll, L.AllowOverRide, L.OverrideRateWkEnd, L.OverrideRateWkday, " &
                                        "L.RatePrivate, L.TaxStatus, L.StatusActive, L.AllowedtoBook1, L.AllowedtoBook2, L.AllowedtoBook3, L.Remarks, L.EMailInvoices, L.CLLanguage, " &
                                        "L.ExemptFixedFee, L.PhoneTypeID1, L.PhoneTypeID2, L.ExemptFlatTax, L.TaxNumber, L.VATNumber, L.RevTaxExemptCodeID, L.SalesTaxExemptCodeID, " &
                                        "L.EndOfMonth, L.DocType, L.SplitPayment, ISNULL(C.CountryName, '') AS Country, L.PaymentTerms, L.IsEndOfMonth " &
                                        "FROM CityLedger L LEFT JOIN Country C ON C.CountryID = L.CountryID WHERE L.CLID = @ID", "CityLedger", P("@ID", iCLID))
        Dim dtTax As DataTable = QueryDT("SELECT * FROM RevTaxValue WHERE CLID = @ID", "RevTaxValue", P("@ID", iCLID))
        Return DS(dtCL, dtTax)
    End Function

    ''' <summary>An empty CityLedger table to add a new account to.</summary>
    Public Shared Function dsCitLed4New() As DataSet
        Return DS(QueryDT("SELECT * FROM CityLedger WHERE 1 = 0", "CityLedger"))
    End Function

    ''' <summary>The active accounts (CityLedger) with their member codes (CLMemberCode), for member billing.</summary>
    Public Shared Function dsCitLed() As DataSet
        Return DS(QueryDT("SELECT * FROM CityLedger WHERE StatusActive = 1 ORDER BY Company", "CityLedger"), QueryDT("SELECT * FROM CLMemberCode ORDER BY MemberCode", "CLMemberCode"))
    End Function

    ''' <summary>True when another account (not iExceptCLID) has the account number.</summary>
    Public Shared Function IsDupCLAcct(ByVal sCLAcct As String, ByVal iExceptCLID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CityLedger WHERE CLAcct = @A AND CLID <> @ID", P("@A", sCLAcct & ""), P("@ID", iExceptCLID)) > 0
    End Function

    ''' <summary>
    ''' The account listing: account number, member code, company, contact, city, telephone,
    ''' e-mail (the listing's columns), then the ID and open balance; sFilter is the listing
    ''' screen's clause (" WHERE ..." and/or " ORDER BY ..." on these names).
    ''' </summary>
    Public Shared Function dtAccLis(ByVal sFilter As String) As DataTable
        Return QueryDT("SELECT * FROM (SELECT CityLedger.CLAcct, ISNULL(M.MemberCode, '') AS MemberCode, CityLedger.Company, " &
                       "LTRIM(RTRIM(ISNULL(CityLedger.ContactFName, '') + ' ' + ISNULL(CityLedger.ContactLName, ''))) AS ContactName, CityLedger.City, " &
                       "LTRIM(RTRIM(ISNULL(CityLedger.AreaCode, '') + ' ' + ISNULL(CityLedger.Telephone, ''))) AS Telephone, CityLedger.Email, CityLedger.CLID, " & BALANCE_SQL & " AS Balance " &
                       "FROM CityLedger LEFT JOIN CLMemberCode M ON M.MemberCodeID = CityLedger.MemberCodeID) CityLedger" & AsWhere(sFilter), "CityLedger")
    End Function

    ''' <summary>
    ''' The accounts whose open balance is above their credit limit (0, no limit), in the report's
    ''' column order: account, member code, company, contact, telephone, credit limit, balance, ID.
    ''' </summary>
    Public Shared Function dtOveCre() As DataTable
        Return QueryDT("SELECT * FROM (SELECT CLAcct, ISNULL(M.MemberCode, '') AS MemberCode, Company, " &
                       "LTRIM(RTRIM(ISNULL(CityLedger.ContactFName, '') + ' ' + ISNULL(CityLedger.ContactLName, ''))) AS [Contact Name], " &
                       "ISNULL(CityLedger.AreaCode, '') + ISNULL(CityLedger.Telephone, '') AS [Phone Number], CreditLimit, " & BALANCE_SQL & " AS Balance, CityLedger.CLID " &
                       "FROM CityLedger LEFT JOIN CLMemberCode M ON M.MemberCodeID = CityLedger.MemberCodeID) X WHERE Balance > ISNULL(CreditLimit, 0) AND ISNULL(CreditLimit, 0) > 0 ORDER BY CLAcct", "OverCredit")
    End Function

    ''' <summary>True when postings were ever moved to the account (it cannot be deleted then).</summary>
    Public Shared Function HasCashTransLogEntries(ByVal iCLID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CashieringTransLog WHERE CLID = @ID", P("@ID", iCLID)) > 0
    End Function

    ''' <summary>The yearly statistics of an account (CLStatistic: nights this year and last year).</summary>
    Public Shared Function dsCLStatistic_Del(ByVal iCLID As Integer) As DataSet
        Return DS(QueryDT("SELECT * FROM CLStatistic WHERE CLID = @ID", "CLStatistic", P("@ID", iCLID)))
    End Function

    ''' <summary>Deletes an account with its statistics and change log.</summary>
    Public Shared Sub DeleteAccount(ByVal iCLID As Integer)
        FrontOfficeDb.Exec("DELETE FROM CLStatistic WHERE CLID = @ID", P("@ID", iCLID))
        FrontOfficeDb.Exec("DELETE FROM CLModDetail WHERE CLID = @ID", P("@ID", iCLID))
        FrontOfficeDb.Exec("DELETE FROM CityLedger WHERE CLID = @ID", P("@ID", iCLID))
    End Sub

    Public Shared Function EMailInvoices(ByVal iCLID As Integer) As Boolean
        Dim o As Object = Scalar("SELECT EMailInvoices FROM CityLedger WHERE CLID = @ID", P("@ID", iCLID))
        Return o IsNot Nothing AndAlso CBool(o)
    End Function

    ''' <summary>The accounts of a member code (CityLedger).</summary>
    Public Shared Function GetCLIDbyMemCoID(ByVal iMemberCodeID As Integer) As DataSet
        Return DS(QueryDT("SELECT CLID, CLAcct, Company FROM CityLedger WHERE MemberCodeID = @M AND StatusActive = 1", "CityLedger", P("@M", iMemberCodeID)))
    End Function

    ''' <summary>The house account the city ledger postings are made on (HouseAccount, the city ledger one first).</summary>
    Public Shared Function GetCLED() As DataSet
        Return DS(QueryDT("SELECT TOP 1 * FROM HouseAccount ORDER BY CASE WHEN Description LIKE '%CITY LEDGER%' THEN 0 ELSE 1 END, HouseAcctID", "HouseAccount"))
    End Function

    Public Shared Function GetCLPay_HouAcctID() As DataSet
        Return DS(QueryDT("SELECT TOP 1 HouseAcctID FROM HouseAccount ORDER BY CASE WHEN Description LIKE '%CITY LEDGER%' THEN 0 ELSE 1 END, HouseAcctID", "Pay_HouAcctID"))
    End Function

#End Region

#Region "Change log"

    ''' <summary>Records a change of an account (what changed, the old and the new value, when and by whom).</summary>
    Public Shared Sub AddModDetail(ByVal iCLID As Integer, ByVal sDescription As String, ByVal sOldValue As Object, ByVal sNewValue As Object, ByVal dDate As Date, ByVal iEmployeeID As Integer)
        FrontOfficeDb.Exec("INSERT INTO CLModDetail (CLID, FieldName, OldValue, NewValue, ModifiedDate, ModifiedByID) VALUES (@CL, @D, @O, @N, @Dt, @E)",
             P("@CL", iCLID), P("@D", sDescription & ""), P("@O", sOldValue & ""), P("@N", sNewValue & ""), P("@Dt", dDate), P("@E", iEmployeeID))
    End Sub

    ''' <summary>An empty change log table (CLModDetail) to add rows to.</summary>
    Public Shared Function dsModDetail() As DataSet
        Return DS(QueryDT("SELECT * FROM CLModDetail WHERE 1 = 0", "CLModDetail"))
    End Function

    ''' <summary>
    ''' The change log of an account, newest first (ModDetail), in the columns the modification
    ''' detail screen lays out by position: date, time, clerk, field, old and new value (the
    ''' order of the group's change log).
    ''' </summary>
    Public Shared Function GetCLModDetail(ByVal iCLID As Integer) As DataSet
        Return DS(QueryDT("SELECT M.ModifiedDate AS [Date], M.ModifiedDate AS [Time], ISNULL(E.EmpLogIn, '') AS Clerk, M.FieldName, M.OldValue, M.NewValue FROM CLModDetail M " &
                          "LEFT JOIN SecEmployee E ON E.EmployeeID = M.ModifiedByID WHERE M.CLID = @ID ORDER BY M.ModifiedDate DESC", "ModDetail", P("@ID", iCLID)))
    End Function

#End Region

#Region "Postings"

    ''' <summary>
    ''' The city ledger's log (TransLog), newest first, in the log screen's column order: date,
    ''' time, event, first and last account, first and last invoice, cut-off date, code, amount,
    ''' member code and clerk. Events: 4 invoices printed, 5 member billing.
    ''' </summary>
    Public Shared Function dsTransLog() As DataSet
        Return DS(QueryDT("SELECT L.PostingDate AS [Date], L.PostingDate AS [Time], CASE L.EventTypeID WHEN 4 THEN 'PRINT INVOICES' WHEN 5 THEN 'MEMBER BILLING' ELSE '' END AS Event, " &
                          "(SELECT A.CLAcct FROM CLInvoice I JOIN CityLedger A ON A.CLID = I.CLID WHERE I.CLInvoiceID = L.StartInvoiceID) AS StartCLAcct, " &
                          "(SELECT A.CLAcct FROM CLInvoice I JOIN CityLedger A ON A.CLID = I.CLID WHERE I.CLInvoiceID = L.EndInvoiceID) AS EndCLAcct, L.StartInvoiceID, L.EndInvoiceID, CAST(NULL AS datetime) AS CutOffDate, " &
                          "C.AcctCode, L.MemberAmount, M.MemberCode, E.EmpLogIn AS Clerk, L.CLTransactionLogID FROM CLTransactionLog L " &
                          "LEFT JOIN AccountingCode C ON C.AcctCodeID = L.AcctCodeID LEFT JOIN CLMemberCode M ON M.MemberCodeID = L.MemberCodeID " &
                          "LEFT JOIN SecEmployee E ON E.EmployeeID = L.PostedByID ORDER BY L.PostingDate DESC, L.CLTransactionLogID DESC", "TransLog"))
    End Function

    ''' <summary>
    ''' The account's own postings (not the folio postings billed to it) between two dates, newest first, in the adjust/void screen's
    ''' column order: posting, account, confirmation number, code, description, date, amount, the
    ''' adjusted amount (an override), void and clerk.
    ''' </summary>
    Public Shared Function GetVoidAjustTransLog(ByVal iCLID As Integer, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT T.CashTransLogID, T.CLID, S.ResID AS ConfNum, C.AcctCode, T.Description, T.PostedDate, T.PostingAmount AS Posted, T.OverrideAmt AS Adjusted, " &
                       "T.Void, E.EmpLogIn AS Clerk FROM CashieringTransLog T LEFT JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID " &
                       "LEFT JOIN CashieringTransLog F ON F.CashTransLogID = T.BillFromTransLogID LEFT JOIN ReservationSubFolio S ON S.ResSubFolioID = F.ResSubFolioID " &
                       "LEFT JOIN SecEmployee E ON E.EmployeeID = T.PostedByID " &
                       "WHERE T.CLID = @ID AND T.ResSubFolioID IS NULL AND T.GroupSubFolioID IS NULL AND CONVERT(date, T.PostedDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) ORDER BY T.PostedDate DESC, T.CashTransLogID DESC", "CityLedger",
                       P("@ID", iCLID), P("@S", dStart), P("@E", dEnd))
    End Function
    ''' <summary>The account a folio posting was moved to: the posting (CashieringTransLog) and its invoice line (CLInvoiceDetail).</summary>
    Public Shared Function GetChangeCLIDByTrans(ByVal iTransLogID As Integer) As DataSet
        Return DS(QueryDT("SELECT * FROM CashieringTransLog WHERE CashTransLogID = @ID", "CashieringTransLog", P("@ID", iTransLogID)),
                  QueryDT("SELECT * FROM CLInvoiceDetail WHERE CashTransLogID = @ID", "CLInvoiceDetail", P("@ID", iTransLogID)))
    End Function

    ''' <summary>Empty tables (CLInvoiceDetail, CashieringTransLog, CLPayDis) to add postings to and write back with UpdateDataset.</summary>
    Public Shared Function GetCLInvDet_CashTransLog_CLPayDis_daUp() As DataSet
        Return DS(QueryDT("SELECT * FROM CLInvoiceDetail WHERE 1 = 0", "CLInvoiceDetail"), QueryDT("SELECT * FROM CashieringTransLog WHERE 1 = 0", "CashieringTransLog"),
                  QueryDT("SELECT * FROM CLPayDis WHERE 1 = 0", "CLPayDis"))
    End Function

    ''' <summary>An empty CashieringTransLog table to add a payment posting to.</summary>
    Public Shared Function GetNewCashierTransLog() As DataSet
        Return DS(QueryDT("SELECT * FROM CashieringTransLog WHERE 1 = 0", "CashieringTransLog"))
    End Function

    ''' <summary>An empty CLTransactionLog table (member billing events).</summary>
    Public Shared Function dsUp_CLTransLog() As DataSet
        Return DS(QueryDT("SELECT * FROM CLTransactionLog WHERE 1 = 0", "CLTransactionLog"))
    End Function

    ''' <summary>The accounting code's debit kind (AccountingCode).</summary>
    Public Shared Function GetIsDebitStatus(ByVal iAcctCodeID As Integer) As DataSet
        Return DS(QueryDT("SELECT AcctCodeID, IsDebit FROM AccountingCode WHERE AcctCodeID = @ID", "AccountingCode", P("@ID", iAcctCodeID)))
    End Function

    Public Shared Function GetDescriptionByAcctCode(ByVal iAcctCodeID As Integer) As DataSet
        Return DS(QueryDT("SELECT AcctCodeID, AcctCode, Description FROM AccountingCode WHERE AcctCodeID = @ID", "AccountingCode", P("@ID", iAcctCodeID)))
    End Function

    ''' <summary>The member codes (CLMemberCode) and the codes member billing can post (AccountingCode).</summary>
    Public Shared Function dsMemBilling() As DataSet
        Return DS(QueryDT("SELECT * FROM CLMemberCode ORDER BY MemberCode", "CLMemberCode"),
                  QueryDT("SELECT AcctCodeID, AcctCode, Description, IsDebit FROM AccountingCode WHERE Active = 1 AND GuestLedger = 0 ORDER BY AcctCode", "AccountingCode"))
    End Function

#End Region

#Region "Invoices"

    ''' <summary>
    ''' An invoice's amount (its lines), what payments applied to it (CLPayDis amounts carry the
    ''' payment's sign, so a payment lowers the balance) and its balance, with the clerk of its
    ''' first line.
    ''' </summary>
    Private Const INVOICE_SQL As String = "SELECT I.CLInvoiceID, I.CLID, I.InvoiceNumber, I.InvoiceDate, " &
        "(SELECT ISNULL(SUM(D.InvoiceAmt), 0) FROM CLInvoiceDetail D WHERE D.CLInvoiceID = I.CLInvoiceID) AS InvoiceAmt, " &
        "(SELECT ISNULL(SUM(P.Amount), 0) FROM CLPayDis P WHERE P.CLInvoiceID = I.CLInvoiceID) AS Payments, " &
        "(SELECT TOP 1 E.EmpLogIn FROM CLInvoiceDetail D JOIN SecEmployee E ON E.EmployeeID = D.PostedByID WHERE D.CLInvoiceID = I.CLInvoiceID ORDER BY D.CLInvoiceDetailID) AS Clerk FROM CLInvoice I"

    ''' <summary>
    ''' The invoice lines (CLInvoiceDetail D) with the posting on the account (T), the folio posting
    ''' that moved the amount off a folio (F), its reservation (R), guest (G), room (Rm), group
    ''' (GA), house account (H) and the clerk (E).
    ''' </summary>
    Private Const LINE_FROM As String = " FROM CLInvoiceDetail D LEFT JOIN CashieringTransLog T ON T.CashTransLogID = D.CashTransLogID " &
        "LEFT JOIN CashieringTransLog F ON F.CashTransLogID = T.BillFromTransLogID " &
        "LEFT JOIN ReservationSubFolio S ON S.ResSubFolioID = F.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = S.ResID " &
        "LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN Room Rm ON Rm.RoomID = R.RoomID " &
        "LEFT JOIN GroupSubFolio GS ON GS.GroupSubFolioID = F.GroupSubFolioID LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = GS.GroupID " &
        "LEFT JOIN HouseAccount H ON H.HouseAcctID = ISNULL(F.HouseAcctID, T.HouseAcctID) LEFT JOIN SecEmployee E ON E.EmployeeID = D.PostedByID "

    Private Const LINE_GUEST As String = "ISNULL(ISNULL(G.LastName + ', ' + G.FirstName, GA.GroupName), ISNULL(H.Description, D.Description)) AS GuestName"
    Private Const LINE_FOLIO_STATUS As String = "ISNULL(ISNULL(S.ResStatusID, GS.ResStatusID), 1) AS FolioStatus"

    ''' <summary>
    ''' The invoices of an account, newest first, in the account detail grid's order: account,
    ''' date, invoice, document number, amount, payments, balance, clerk (CLInvoice).
    ''' </summary>
    Public Shared Function GetCLAccDetInvoice_sp(ByVal iCLID As Integer) As DataSet
        Return DS(QueryDT("SELECT X.CLID, X.InvoiceDate, X.CLInvoiceID, X.InvoiceNumber, X.InvoiceAmt, X.Payments, X.InvoiceAmt + X.Payments AS Balance, X.Clerk " &
                          "FROM (" & INVOICE_SQL & " WHERE I.CLID = @ID) X ORDER BY X.InvoiceDate DESC, X.CLInvoiceID DESC", "CLInvoice", P("@ID", iCLID)))
    End Function

    ''' <summary>The first (oldest) invoice of an account with the account number (1stCLInvoice).</summary>
    Public Shared Function GetCLAccDetInvoice_sp_first(ByVal iCLID As Integer) As DataSet
        Return DS(QueryDT("SELECT TOP 1 X.*, L.CLAcct FROM (" & INVOICE_SQL & ") X JOIN CityLedger L ON L.CLID = X.CLID WHERE X.CLID = @ID ORDER BY X.InvoiceDate, X.CLInvoiceID",
                          "1stCLInvoice", P("@ID", iCLID)))
    End Function

    ''' <summary>
    ''' The lines of an invoice of an account (InvDet) in the account detail grid's order: line,
    ''' date, confirmation number, room, guest, amount, reservation folio, posting, folio status,
    ''' group folio, house account.
    ''' </summary>
    Public Shared Function GetCLAccDetInvDet(ByVal iCLID As Integer, ByVal iInvoiceID As Integer) As DataSet
        Return DS(QueryDT("SELECT D.CLInvoiceDetailID, D.PostingDate, R.ResID AS ConfNum, Rm.RoomNumber, " & LINE_GUEST & ", D.InvoiceAmt, F.ResSubFolioID, D.CashTransLogID, " &
                          LINE_FOLIO_STATUS & ", F.GroupSubFolioID, ISNULL(F.HouseAcctID, T.HouseAcctID) AS HouseAcctID" & LINE_FROM &
                          "WHERE D.CLID = @CL AND D.CLInvoiceID = @I ORDER BY D.PostingDate, D.CLInvoiceDetailID", "InvDet", P("@CL", iCLID), P("@I", iInvoiceID)))
    End Function

    ''' <summary>The payments applied to an invoice of an account (InvPay): the distribution, date, method, account info, amount.</summary>
    Public Shared Function GetCLAccDetInvPay(ByVal iCLID As Integer, ByVal iInvoiceID As Integer) As DataSet
        Return DS(QueryDT("SELECT D.CLPayDisID, P.PaymentDate, C.Description AS PayType, P.AccountInfo, D.Amount FROM CLPayDis D JOIN CLPayment P ON P.CLPaymentID = D.CLPaymentID " &
                          "LEFT JOIN AccountingCode C ON C.AcctCodeID = P.AcctCodeID WHERE P.CLID = @CL AND D.CLInvoiceID = @I ORDER BY P.PaymentDate", "InvPay", P("@CL", iCLID), P("@I", iInvoiceID)))
    End Function

    ''' <summary>The invoice history of an account (InvHis: date, invoice, amount, clerk, invoice ID, payments, balance) and the account (CityLedger).</summary>
    Public Shared Function GetCLInvLisHis_Acct(ByVal iCLID As Integer) As DataSet
        Return DS(QueryDT("SELECT X.InvoiceDate AS [Date], X.InvoiceNumber, X.InvoiceAmt, X.Clerk, X.CLInvoiceID, X.Payments, X.InvoiceAmt + X.Payments AS Balance " &
                          "FROM (" & INVOICE_SQL & " WHERE I.CLID = @ID) X ORDER BY X.InvoiceDate DESC, X.CLInvoiceID DESC", "InvHis", P("@ID", iCLID)),
                  GetCityledgerByCLID(iCLID))
    End Function

    ''' <summary>
    ''' The lines of an invoice (InvLisHis_InvDet) in the history grid's order: date, confirmation
    ''' number, room, guest, amount, line, reservation folio, posting, folio status, group folio,
    ''' house account.
    ''' </summary>
    Public Shared Function GetCLInvLisHis_InvDet(ByVal iInvoiceID As Integer) As DataSet
        Return DS(QueryDT("SELECT D.PostingDate, R.ResID AS ConfNum, Rm.RoomNumber, " & LINE_GUEST & ", D.InvoiceAmt, D.CLInvoiceDetailID, F.ResSubFolioID, D.CashTransLogID, " &
                          LINE_FOLIO_STATUS & ", F.GroupSubFolioID, ISNULL(F.HouseAcctID, T.HouseAcctID) AS HouseAcctID" & LINE_FROM &
                          "WHERE D.CLInvoiceID = @I ORDER BY D.PostingDate, D.CLInvoiceDetailID", "InvLisHis_InvDet", P("@I", iInvoiceID)))
    End Function

    ''' <summary>The payments applied to an invoice (InvLisHis_PayApp): date, method, account info, amount.</summary>
    Public Shared Function GetCLInvLisHis_PayApplied(ByVal iInvoiceID As Integer) As DataSet
        Return DS(QueryDT("SELECT P.PaymentDate, C.Description AS PayType, P.AccountInfo, D.Amount, D.CLPayDisID FROM CLPayDis D JOIN CLPayment P ON P.CLPaymentID = D.CLPaymentID " &
                          "LEFT JOIN AccountingCode C ON C.AcctCodeID = P.AcctCodeID WHERE D.CLInvoiceID = @I ORDER BY P.PaymentDate", "InvLisHis_PayApp", P("@I", iInvoiceID)))
    End Function

    ''' <summary>
    ''' The invoice lines not yet on an invoice in the print-invoices grid's column order: account,
    ''' date, confirmation number, arrival, departure (for Italy the account's document type),
    ''' room, guest, amount, clerk, the Select tick, then the line, invoice, account, the folios the
    ''' posting came from (reservation, group), the posting, code, description, company, the
    ''' folio's status and the house account.
    ''' </summary>
    Private Shared Function PriInvDetail(ByVal sDeparture As String) As DataTable
        Return QueryDT("SELECT L.CLAcct, D.PostingDate AS [Date], R.ResID AS ConfNum, ISNULL(R.ArrivalDate, GA.ArrivalDate) AS ArrivalDate, " & sDeparture & ", " &
                       "Rm.RoomNumber, " & LINE_GUEST & ", D.InvoiceAmt AS Amount, E.EmpLogIn AS Clerk, 0 AS [Select], D.CLInvoiceDetailID, D.CLInvoiceID, D.CLID, " &
                       "F.ResSubFolioID, F.GroupSubFolioID, D.CashTransLogID, D.AcctCodeID, D.Description, L.Company, " & LINE_FOLIO_STATUS & ", " &
                       "ISNULL(F.HouseAcctID, T.HouseAcctID) AS HouseAcctID" & LINE_FROM & "JOIN CityLedger L ON L.CLID = D.CLID " &
                       "WHERE D.CLInvoiceID IS NULL ORDER BY L.CLAcct, D.PostingDate, D.CLInvoiceDetailID", "CLInvoiceDetail")
    End Function

    ''' <summary>The invoice lines not yet on an invoice (CLInvoiceDetail, see PriInvDetail) and the accounts (cityLedger), to print invoices.</summary>
    Public Shared Function dsPriInv() As DataSet
        Return DS(PriInvDetail("ISNULL(R.DepartureDate, GA.DepartureDate) AS DepartureDate"), QueryDT("SELECT * FROM CityLedger ORDER BY CLAcct", "cityLedger"))
    End Function

    ''' <summary>As dsPriInv, for the Italian invoices (each line with its account's document type in place of the departure).</summary>
    Public Shared Function DsPriInvItaly() As DataSet
        Return DS(PriInvDetail("L.DocType"), QueryDT("SELECT * FROM CityLedger ORDER BY CLAcct", "cityLedger"))
    End Function

    ''' <summary>Creates a new invoice (dated and posted the business date, numbered by its ID) and returns its ID.</summary>
    Public Shared Function AddANewToCLInvoiceTbl() As Integer
        Dim iID As Integer = InsertRow("INSERT INTO CLInvoice (CLID, InvoiceDate, PostingDate) VALUES (0, @D, @D)", P("@D", Utility.AccountingTimeStamp().Date))
        FrontOfficeDb.Exec("UPDATE CLInvoice SET InvoiceNumber = @N WHERE CLInvoiceID = @ID", P("@N", CStr(iID)), P("@ID", iID))
        Return iID
    End Function

    ''' <summary>Puts an invoice line on an invoice (the invoice takes the line's account).</summary>
    Public Shared Sub UpdateDetailWithInvoiceID(ByVal iInvoiceDetailID As Integer, ByVal iInvoiceID As Integer)
        FrontOfficeDb.Exec("UPDATE CLInvoiceDetail SET CLInvoiceID = @I WHERE CLInvoiceDetailID = @D", P("@I", iInvoiceID), P("@D", iInvoiceDetailID))
        FrontOfficeDb.Exec("UPDATE CLInvoice SET CLID = ISNULL((SELECT CLID FROM CLInvoiceDetail WHERE CLInvoiceDetailID = @D), 0) WHERE CLInvoiceID = @I AND CLID = 0", P("@I", iInvoiceID), P("@D", iInvoiceDetailID))
    End Sub

    ''' <summary>Records the printing of the invoices iStartID to iEndID in the account log (CLTransactionLog, event 4).</summary>
    Public Shared Sub AddToCLTansLog(ByVal iStartID As Integer, ByVal iEndID As Integer)
        FrontOfficeDb.Exec("INSERT INTO CLTransactionLog (PostingDate, PostedByID, EventTypeID, StartInvoiceID, EndInvoiceID) VALUES (@D, @E, 4, @S, @X)",
             P("@D", Utility.AccountingTimeStamp()), P("@E", VM_EmpLogIn.EmployeeID), P("@S", iStartID), P("@X", iEndID))
    End Sub

    ''' <summary>True when payments are applied to the invoice (which can then be unapplied).</summary>
    Public Shared Function CanUnapplyInvoices(ByVal iInvoiceID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CLPayDis WHERE CLInvoiceID = @I", P("@I", iInvoiceID)) > 0
    End Function

    ''' <summary>Takes the payments applied to an invoice off it (they become unapplied credit).</summary>
    Public Shared Sub UnApplyInvoice(ByVal iInvoiceID As Integer)
        FrontOfficeDb.Exec("DELETE FROM CLPayDis WHERE CLInvoiceID = @I", P("@I", iInvoiceID))
    End Sub

#End Region

#Region "Payments"

    ''' <summary>The payment methods of city ledger payments (payment accounting codes).</summary>
    Public Shared Function GetCLPayMethod() As DataTable
        Return QueryDT("SELECT AcctCodeID, AcctCode, Description, CreditCardTypeID, AcctPostingTypeID, IsDebit FROM AccountingCode WHERE AcctTypeID = 2 AND Active = 1 ORDER BY AcctCode", "AccountingCode")
    End Function

    ''' <summary>
    ''' A payment's amount carries its sign (a payment received is negative) and what it applied
    ''' to invoices (CLPayDis, same sign); the rest is unapplied.
    ''' </summary>
    Private Const APPLIED_SQL As String = "(SELECT ISNULL(SUM(D.Amount), 0) FROM CLPayDis D WHERE D.CLPaymentID = P.CLPaymentID)"

    ''' <summary>
    ''' The payments of an account (CLPayment) in the payment grid's order: account, date, method,
    ''' account info, amount, applied, remaining, clerk, payment, posted by, code, posting;
    ''' its invoices with a balance (CLInvoices_summary) and the account (CityLedger).
    ''' </summary>
    Public Shared Function GetCLPayments(ByVal iCLID As Integer) As DataSet
        Dim dtPay As DataTable = QueryDT("SELECT P.CLID, P.PaymentDate, C.Description AS PayType, P.AccountInfo, P.PaymentAmount, " & APPLIED_SQL & " AS Applied, " &
                                         "P.PaymentAmount - " & APPLIED_SQL & " AS Remaining, E.EmpLogIn AS Clerk, P.CLPaymentID, P.PostedByID, P.AcctCodeID, P.CashTransLogID " &
                                         "FROM CLPayment P LEFT JOIN AccountingCode C ON C.AcctCodeID = P.AcctCodeID LEFT JOIN SecEmployee E ON E.EmployeeID = P.PostedByID " &
                                         "WHERE P.CLID = @ID AND ISNULL(P.Void, 0) = 0 ORDER BY P.PaymentDate, P.CLPaymentID", "CLPayment", P("@ID", iCLID))
        Dim dtInv As DataTable = QueryDT("SELECT X.*, X.InvoiceAmt + X.Payments AS Balance FROM (" & INVOICE_SQL & " WHERE I.CLID = @ID) X WHERE X.InvoiceAmt + X.Payments <> 0 ORDER BY X.InvoiceDate",
                                         "CLInvoices_summary", P("@ID", iCLID))
        Return DS(dtPay, dtInv, GetCityledgerByCLID(iCLID))
    End Function

    ''' <summary>
    ''' The invoices of an account and what one payment applied to each (CLInvoices_summary) in the
    ''' payment screen's order: account, date, invoice, clerk, amount, payments, balance, the Apply tick,
    ''' the amount applied, invoice. Invoices paid in full by other payments are left out.
    ''' </summary>
    Public Shared Function GetCLPaymentsDetail_forPayGrd(ByVal iCLID As Integer, ByVal iPaymentID As Integer) As DataSet
        Return DS(QueryDT("SELECT Y.CLID, Y.InvoiceDate, Y.InvoiceNumber, Y.Clerk, Y.InvoiceAmt, Y.Payments, Y.InvoiceAmt + Y.Payments AS Balance, CASE WHEN Y.Applied <> 0 THEN 1 ELSE 0 END AS Apply, " &
                          "Y.Applied AS AmountApplied, Y.CLInvoiceID FROM (SELECT X.*, (SELECT ISNULL(SUM(D.Amount), 0) FROM CLPayDis D WHERE D.CLInvoiceID = X.CLInvoiceID AND D.CLPaymentID = @P) AS Applied " &
                          "FROM (" & INVOICE_SQL & " WHERE I.CLID = @ID) X) Y WHERE Y.InvoiceAmt + Y.Payments <> 0 OR Y.Applied <> 0 ORDER BY Y.InvoiceDate, Y.CLInvoiceID",
                          "CLInvoices_summary", P("@ID", iCLID), P("@P", iPaymentID)))
    End Function
    ''' <summary>Applies decAmount of a payment to an invoice (added to what it already applied there).</summary>
    Public Shared Sub DistributePayment(ByVal iPaymentID As Integer, ByVal iInvoiceID As Integer, ByVal decAmount As Decimal)
        If FrontOfficeDb.Exec("UPDATE CLPayDis SET Amount = Amount + @A WHERE CLPaymentID = @P AND CLInvoiceID = @I", P("@A", decAmount), P("@P", iPaymentID), P("@I", iInvoiceID)) = 0 Then
            FrontOfficeDb.Exec("INSERT INTO CLPayDis (CLPaymentID, CLInvoiceID, Amount) VALUES (@P, @I, @A)", P("@P", iPaymentID), P("@I", iInvoiceID), P("@A", decAmount))
        End If
    End Sub

    ''' <summary>Takes a payment off all invoices, or (iInvoiceID not 0) off one invoice.</summary>
    Public Shared Sub DelDistribution(ByVal iPaymentID As Integer, Optional ByVal iInvoiceID As Integer = 0)
        FrontOfficeDb.Exec("DELETE FROM CLPayDis WHERE CLPaymentID = @P AND (@I = 0 OR CLInvoiceID = @I)", P("@P", iPaymentID), P("@I", iInvoiceID))
    End Sub

    ''' <summary>Voids a payment (kept, marked void).</summary>
    Public Shared Sub DelPayment(ByVal iPaymentID As Integer)
        FrontOfficeDb.Exec("UPDATE CLPayment SET Void = 1 WHERE CLPaymentID = @P", P("@P", iPaymentID))
    End Sub

    Public Shared Function HasPaymentDistribution(ByVal iPaymentID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CLPayDis WHERE CLPaymentID = @P", P("@P", iPaymentID)) > 0
    End Function

#End Region

#Region "Aging"

    ''' <summary>What the aging counts from: 0 the invoice date, 1 the posting date (CLSettings).</summary>
    Public Shared Function GetAgingBase() As Integer
        Return ScalarInt("SELECT TOP 1 ISNULL(AgingBase, 0) FROM CLSettings")
    End Function

    Public Shared Sub SetAgingBase(ByVal iAgingBase As Integer)
        If FrontOfficeDb.Exec("UPDATE CLSettings SET AgingBase = @A", P("@A", iAgingBase)) = 0 Then FrontOfficeDb.Exec("INSERT INTO CLSettings (AgingBase) VALUES (@A)", P("@A", iAgingBase))
    End Sub

    ''' <summary>
    ''' The aging text of one open amount's date against dEnd, as the columns of the aging tables: the
    ''' account's own postings (a guest's or group's folio posting billed to it carries its CLID too).
    ''' </summary>
    Private Const AGE_SQL As String = "SELECT L.CLID, L.CLAcct, L.Company, L.CreditLimit, T.PostingAmount AS Amt, " &
        "DATEDIFF(day, CASE WHEN @Base = 0 THEN ISNULL(I.InvoiceDate, T.PostedDate) ELSE T.PostedDate END, @End) AS Age " &
        "FROM CashieringTransLog T JOIN CityLedger L ON L.CLID = T.CLID LEFT JOIN CLInvoiceDetail D ON D.CashTransLogID = T.CashTransLogID " &
        "LEFT JOIN CLInvoice I ON I.CLInvoiceID = D.CLInvoiceID WHERE T.Void = 0 AND T.ResSubFolioID IS NULL AND T.GroupSubFolioID IS NULL AND CONVERT(date, T.PostedDate) <= CONVERT(date, @End)"

    ''' <summary>The open amounts by age: up to 30 days, 31 to 60, 61 to 90 and over 90.</summary>
    Private Const AGE_COLUMNS As String = "SUM(Amt) AS BALANCE, SUM(CASE WHEN Age <= 30 THEN Amt ELSE 0 END) AS CurrentTo30, " &
        "SUM(CASE WHEN Age > 30 AND Age <= 60 THEN Amt ELSE 0 END) AS ThirtyToSixty, " &
        "SUM(CASE WHEN Age > 60 AND Age <= 90 THEN Amt ELSE 0 END) AS SixtyToNinety, SUM(CASE WHEN Age > 90 THEN Amt ELSE 0 END) AS NinetyPlus"

    ''' <summary>
    ''' The aging of every account at dEnd, one row per account in the aging report's column order:
    ''' account, member code, company, current (to 30 days), 30, 60 and 90+ days, balance, then the
    ''' account's ID.
    ''' </summary>
    Public Shared Function GetSpCLAgiRep(ByVal dEnd As Date, ByVal iAgingBase As Integer) As DataTable
        If dEnd = Date.MinValue OrElse dEnd = VM_Date.gdatDefaultDate Then dEnd = Utility.AccountingTimeStamp().Date
        Return QueryDT("SELECT L.CLAcct, ISNULL(M.MemberCode, '') AS MemberCode, L.Company, ISNULL(A.CurrentTo30, 0) AS [CURRENT], ISNULL(A.ThirtyToSixty, 0) AS [30 DAYS], " &
                       "ISNULL(A.SixtyToNinety, 0) AS [60 DAYS], ISNULL(A.NinetyPlus, 0) AS [90+ DAYS], ISNULL(A.BALANCE, 0) AS BALANCE, L.CLID " &
                       "FROM CityLedger L LEFT JOIN CLMemberCode M ON M.MemberCodeID = L.MemberCodeID " &
                       "LEFT JOIN (SELECT CLID, " & AGE_COLUMNS & " FROM (" & AGE_SQL & ") X GROUP BY CLID) A ON A.CLID = L.CLID ORDER BY L.CLAcct",
                       "AgingReport", P("@End", dEnd.Date), P("@Base", iAgingBase))
    End Function

    ''' <summary>The aging of every account today (CLPriSta_AccList), for the account detail screen.</summary>
    Public Shared Function GetCLPriSta_AccList_Aging() As DataSet
        Dim dt As DataTable = GetSpCLAgiRep(Utility.AccountingTimeStamp().Date, GetAgingBase())
        dt.TableName = "CLPriSta_AccList"
        Return DS(dt)
    End Function

    ''' <summary>
    ''' The accounts a statement is printed for (a member code, 0 all; a range of account numbers;
    ''' the postings between two dates), with their address, balance and aging.
    ''' </summary>
    Public Shared Function GetCLPriSta_AccList(ByVal iMemberCodeID As Integer, ByVal sStartAcct As String, ByVal sEndAcct As String, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return QueryDT("SELECT L.*, ISNULL(C.CountryName, '') AS Country, ISNULL(A.BALANCE, 0) AS Balance, ISNULL(A.CurrentTo30, 0) AS CurrentTo30, ISNULL(A.ThirtyToSixty, 0) AS ThirtyToSixty, " &
                       "ISNULL(A.SixtyToNinety, 0) AS SixtyToNinety, ISNULL(A.NinetyPlus, 0) AS NinetyPlus, " &
                       "(SELECT ISNULL(SUM(P.Amount), 0) - ISNULL((SELECT SUM(D.Amount) FROM CLPayDis D JOIN CLPayment Q ON Q.CLPaymentID = D.CLPaymentID WHERE Q.CLID = L.CLID), 0) FROM CLPayment P WHERE P.CLID = L.CLID AND ISNULL(P.Void, 0) = 0) AS UnappliedCredits " &
                       "FROM CityLedger L LEFT JOIN Country C ON C.CountryID = L.CountryID LEFT JOIN (SELECT CLID, " & AGE_COLUMNS & " FROM (" & AGE_SQL & ") X GROUP BY CLID) A ON A.CLID = L.CLID " &
                       "WHERE (@M = 0 OR L.MemberCodeID = @M) AND (@SA = '' OR L.CLAcct >= @SA) AND (@EA = '' OR L.CLAcct <= @EA) " &
                       "AND EXISTS (SELECT 1 FROM CashieringTransLog T WHERE T.CLID = L.CLID AND CONVERT(date, T.PostedDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @End)) ORDER BY L.CLAcct",
                       "CLPriSta_AccList", P("@M", iMemberCodeID), P("@SA", sStartAcct & ""), P("@EA", sEndAcct & ""), P("@S", dStart), P("@End", dEnd), P("@Base", GetAgingBase()))
    End Function

#End Region

End Class
