''' <summary>
''' Accounting: the card receipt and the cards to tokenize, the merchant and terminal IDs, the CRS
''' prepaid deposits of a day, the Italian fiscal documents of a day, a city ledger account's
''' listing and the stamped Mexican receipts. Postings (CashieringTransLog): a charge is above 0,
''' a payment (accounting code of AcctTypeID 2) below; the taxes of a revenue code are its RevTax
''' rows, posted as children of the charge (ParentTransLogID) or included (CashTransLogDtl).
''' </summary>
Partial Friend NotInheritable Class DatabaseObjects

    Private Shared Sub RegisterAccounting(ByVal lst As List(Of DbObject))
        lst.Add(New DbObject("usp_VM_CC_GetReceipt", {"@intCCAuthDtlID", "@intLanguageID"}, AddressOf CCGetReceipt))
        lst.Add(New DbObject("usp_VM_CC_GetForTokenize", {}, AddressOf CCGetForTokenize))
        lst.Add(New DbObject("usp_VM_UpdateSystemParamMidTid", {"@MerchId", "@TermId"}, AddressOf UpdateSystemParamMidTid))
        lst.Add(New DbObject("usp_VM_CRSPrepaidDeposit", {"@ReportDate"}, AddressOf CRSPrepaidDeposit))
        lst.Add(New DbObject("udf_VM_ItalyFiscalDocuments", {"@DocDate"}, AddressOf ItalyFiscalDocuments))
        lst.Add(New DbObject("udf_VM_ItalyFiscalDocSummary", {"@DocDate"}, AddressOf ItalyFiscalDocSummary))
        lst.Add(New DbObject("udf_VM_ItalyFiscalDocTotal", {"@DocDate"}, AddressOf ItalyFiscalDocTotal))
        lst.Add(New DbObject("usp_VM_AcctListing", {"@CLID", "@StartDate", "@EndDate", "@Details"}, AddressOf AcctListing))
        lst.Add(New DbObject("usp_VM_MexGetStampedFolios", {"@startDate", "@endDate"}, AddressOf MexGetStampedFolios))
    End Sub

    ''' <summary>A phrase in the language (Translation), else as it is.</summary>
    Private Shared Function Phrase(ByVal db As SQLServerDatabase, ByVal sPhrase As String, ByVal iLanguageID As Integer) As String
        Dim o As Object = Scalar(db, "SELECT TranslatedText FROM Translation WHERE LanguageID = @L AND Phrase = @P", P("@L", iLanguageID), P("@P", sPhrase))
        Return If(o Is Nothing, sPhrase, Str(o))
    End Function

    ''' <summary>
    ''' The receipt of one card transaction (CCAuthDtl) with its authorization (card number as
    ''' stored, type, holder), who it was for (guest and room, group or house account), the
    ''' transaction type and the receipt text (FormText "CCReceipt") in the language.
    ''' </summary>
    Private Shared Function CCGetReceipt(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim iLanguageID As Integer = a.Int("@intLanguageID", 1)
        Dim dt As DataTable = Query(db, "SELECT D.CCAuthDtlID, A.CCAuthID, A.CCNum, A.ExpDate, A.NameOnCard, " &
                                    "(SELECT MIN(C.Description) FROM AccountingCode C WHERE C.CreditCardTypeID = A.CreditCardTypeID AND C.AcctTypeID = 2) AS CardType, " &
                                    "D.AuthAmount, D.ChargeAmount, D.AuthCode, D.ResponseCode, D.ResponseText, D.TxnNumber, D.RetrievalRefNum, D.MLTranID, " &
                                    "D.VoiceAuth, D.Offline, D.DatePosted, E.EmpLogIn AS Clerk, R.ResID, RM.RoomNumber, H.LastName, H.FirstName, " &
                                    "G.GroupName, HA.Description AS HouseAccount FROM CCAuthDtl D INNER JOIN CCAuth A ON A.CCAuthID = D.CCAuthID " &
                                    "LEFT JOIN SecEmployee E ON E.EmployeeID = D.EmployeeID LEFT JOIN ReservationSubFolio F ON F.ResSubFolioID = A.ResSubFolioID " &
                                    "LEFT JOIN Reservation R ON R.ResID = F.ResID LEFT JOIN Room RM ON RM.RoomID = COALESCE(F.RoomID, R.RoomID) " &
                                    "LEFT JOIN GuestHistory H ON H.GuestHistoryID = COALESCE(F.GuestHistoryID, R.GuestHistoryID) " &
                                    "LEFT JOIN GroupSubFolio GS ON GS.GroupSubFolioID = A.GroupSubFolioID LEFT JOIN GroupAllocation G ON G.GroupAllocationID = GS.GroupID " &
                                    "LEFT JOIN HouseAccount HA ON HA.HouseAcctID = A.HouseAcctID WHERE D.CCAuthDtlID = @ID", "Table", P("@ID", a.Int("@intCCAuthDtlID")))
        If dt.Rows.Count = 0 Then Return dt
        Dim oText As Object = Scalar(db, "SELECT Text FROM FormText WHERE Form = 'CCReceipt' AND LanguageID = @L", P("@L", iLanguageID))
        If oText Is Nothing Then oText = Scalar(db, "SELECT Text FROM FormText WHERE Form = 'CCReceipt' AND LanguageID = 1")
        dt.Columns.Add("TransType", GetType(String))
        dt.Columns.Add("Amount", GetType(Decimal))
        dt.Columns.Add("GuestName", GetType(String))
        dt.Columns.Add("ReceiptText", GetType(String))
        For Each dr As DataRow In dt.Rows
            Dim dCharge As Decimal = Dec(dr("ChargeAmount"))
            Dim sType As String = If(dCharge < 0, "REFUND", If(dCharge > 0, "PURCHASE", "PRE-AUTHORIZATION"))
            dr("TransType") = Phrase(db, sType, iLanguageID)
            dr("Amount") = If(dCharge <> 0, Math.Abs(dCharge), Dec(dr("AuthAmount")))
            Dim sGuest As String = FullName(dr("LastName"), dr("FirstName"))
            If sGuest = "" Then sGuest = Str(dr("GroupName"))
            If sGuest = "" Then sGuest = Str(dr("HouseAccount"))
            If sGuest = "" Then sGuest = Str(dr("NameOnCard"))
            dr("GuestName") = sGuest
            dr("ReceiptText") = Str(oText)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The card authorizations that hold a card number, for (de)tokenizing: IsFutureTransaction
    ''' when the authorization can still be charged (pending, approved, authorized or awaiting a
    ''' voice approval) for a folio that is not closed.
    ''' </summary>
    Private Shared Function CCGetForTokenize(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT A.CCAuthID, A.CCNum, A.ExpDate, A.NameOnCard, A.ResSubFolioID, A.GroupSubFolioID, A.CashTransLogID, A.CreditCardTypeID, A.CCAuthStatusID, " &
                     "CASE WHEN A.CCAuthStatusID IN (1, 2, 3, 14) AND (A.ResSubFolioID IS NULL OR EXISTS (SELECT 1 FROM ReservationSubFolio F " &
                     "INNER JOIN Reservation R ON R.ResID = F.ResID WHERE F.ResSubFolioID = A.ResSubFolioID AND R.ResStatusID IN (1, 3, 4))) THEN 1 ELSE 0 END AS IsFutureTransaction " &
                     "FROM CCAuth A WHERE A.CCNum IS NOT NULL AND A.CCNum <> '' ORDER BY A.CCAuthID", "CCAuth")
    End Function

    ''' <summary>Sets the merchant and terminal IDs of the card processor (SystemParam merch_id, term_id).</summary>
    Private Shared Function UpdateSystemParamMidTid(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Exec(db, "UPDATE SystemParam SET merch_id = @Mid, term_id = @Tid", P("@Mid", a.Value("@MerchId")), P("@Tid", a.Value("@TermId")))
    End Function

    ''' <summary>The payments posted on the day to the folios of reservations prepaid through the central reservation system.</summary>
    Private Shared Function CRSPrepaidDeposit(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim d As Date = a.Day("@ReportDate").Date
        Dim dt As DataTable = Query(db, "SELECT R.ResID, R.CentralConfNumber, H.LastName, H.FirstName, R.ArrivalDate, R.DepartureDate, RM.RoomNumber, " &
                                    "C.AcctCode, T.Description, T.Reference, T.PostingAmount, T.PostedDate, T.CashTransLogID FROM CashieringTransLog T " &
                                    "INNER JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID INNER JOIN ReservationSubFolio F ON F.ResSubFolioID = T.ResSubFolioID " &
                                    "INNER JOIN Reservation R ON R.ResID = F.ResID LEFT JOIN GuestHistory H ON H.GuestHistoryID = COALESCE(F.GuestHistoryID, R.GuestHistoryID) " &
                                    "LEFT JOIN Room RM ON RM.RoomID = COALESCE(F.RoomID, R.RoomID) " &
                                    "WHERE R.CRS_PREPAID = 1 AND C.AcctTypeID = 2 AND T.Void = 0 AND T.PostedDate >= @Day AND T.PostedDate < @Next " &
                                    "ORDER BY R.ResID, T.CashTransLogID", "vw_VM_CRSPrepaidDeposit", P("@Day", DayKey(d)), P("@Next", DayKey(d.AddDays(1))))
        dt.Columns.Add("GuestName", GetType(String))
        For Each dr As DataRow In dt.Rows
            dr("GuestName") = FullName(dr("LastName"), dr("FirstName"))
        Next
        Return dt
    End Function

#Region "Italy"
    ''' <summary>
    ''' The Italian fiscal documents dated on the day, one row for each tax rate of each: the
    ''' electronic invoices and receipts of folios and the city ledger invoices
    ''' (ItalyFiscalDocument: EI, ER, CL) and the invoices printed for folios (ItalyInvoice: FT).
    ''' The folio's charges (not voided, payments left out) are split by the rate of their taxes:
    ''' Taxable the charges less their included taxes, Tax the taxes, Total both; a document with
    ''' no charges has one row at rate 0.
    ''' </summary>
    Private Shared Function ItalyFiscalDocuments(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim d As Date = a.Day("@DocDate").Date
        Dim dt As DataTable = NewTable("ItalyFiscalDocuments", "InvoiceType", GetType(String), "InvoiceNumber", GetType(Integer), "InvoiceDate", GetType(Date),
                                       "FolioType", GetType(Integer), "SubFolioID", GetType(Integer), "Name", GetType(String), "TaxRate", GetType(Decimal),
                                       "Taxable", GetType(Decimal), "Tax", GetType(Decimal), "Total", GetType(Decimal))
        Dim dtDocs As DataTable = Query(db, "SELECT DocumentType, DocumentNumber, DocumentDate, FolioType, SubFolioID FROM ItalyFiscalDocument " &
                                        "WHERE DocumentDate >= @Day AND DocumentDate < @Next UNION ALL " &
                                        "SELECT 'FT', InvoiceNumber, InvoiceDate, FolioType, SubFolioID FROM ItalyInvoice WHERE InvoiceDate >= @Day AND InvoiceDate < @Next",
                                        "Documents", P("@Day", DayKey(d)), P("@Next", DayKey(d.AddDays(1))))
        For Each drDoc As DataRow In dtDocs.Rows
            Dim iFolioType As Integer = Int(drDoc("FolioType")), iSubFolioID As Integer = Int(drDoc("SubFolioID"))
            Dim sName As String = FolioName(db, iFolioType, iSubFolioID)
            Dim oRates As SortedDictionary(Of Decimal, Decimal()) = FolioTaxRates(db, iFolioType, iSubFolioID)
            If oRates.Count = 0 Then oRates.Add(0D, {0D, 0D})
            For Each kv As KeyValuePair(Of Decimal, Decimal()) In oRates
                dt.Rows.Add(Str(drDoc("DocumentType")), Int(drDoc("DocumentNumber")), CDate(drDoc("DocumentDate")), iFolioType, iSubFolioID, sName,
                            kv.Key, kv.Value(0), kv.Value(1), kv.Value(0) + kv.Value(1))
            Next
        Next
        Return dt
    End Function

    ''' <summary>The fiscal documents of the day summed by document type and tax rate (Documents: how many).</summary>
    Private Shared Function ItalyFiscalDocSummary(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return SumFiscal(CType(ItalyFiscalDocuments(db, a), DataTable), "ItalyFiscalDocSummary", True)
    End Function

    ''' <summary>The fiscal documents of the day summed by tax rate.</summary>
    Private Shared Function ItalyFiscalDocTotal(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return SumFiscal(CType(ItalyFiscalDocuments(db, a), DataTable), "ItalyFiscalDocTotal", False)
    End Function

    Private Shared Function SumFiscal(ByVal dtDocs As DataTable, ByVal sName As String, ByVal bByType As Boolean) As DataTable
        Dim dt As New DataTable(sName)
        If bByType Then dt.Columns.Add("InvoiceType", GetType(String))
        dt.Columns.Add("TaxRate", GetType(Decimal))
        dt.Columns.Add("Documents", GetType(Integer))
        dt.Columns.Add("Taxable", GetType(Decimal))
        dt.Columns.Add("Tax", GetType(Decimal))
        dt.Columns.Add("Total", GetType(Decimal))
        Dim oSeen As New Dictionary(Of String, HashSet(Of String))
        For Each dr As DataRow In dtDocs.Rows
            Dim sType As String = CStr(dr("InvoiceType"))
            Dim sKey As String = If(bByType, sType & "|", "") & CDec(dr("TaxRate")).ToString(Globalization.CultureInfo.InvariantCulture)
            Dim rows() As DataRow = dt.Select(If(bByType, "InvoiceType = '" & sType.Replace("'", "''") & "' AND ", "") & "TaxRate = " & CDec(dr("TaxRate")).ToString(Globalization.CultureInfo.InvariantCulture))
            Dim drSum As DataRow
            If rows.Length = 0 Then
                drSum = dt.NewRow()
                If bByType Then drSum("InvoiceType") = sType
                drSum("TaxRate") = dr("TaxRate")
                drSum("Documents") = 0
                drSum("Taxable") = 0D
                drSum("Tax") = 0D
                drSum("Total") = 0D
                dt.Rows.Add(drSum)
                oSeen(sKey) = New HashSet(Of String)
            Else
                drSum = rows(0)
            End If
            If oSeen(sKey).Add(sType & "|" & CStr(dr("InvoiceNumber"))) Then drSum("Documents") = CInt(drSum("Documents")) + 1
            drSum("Taxable") = CDec(drSum("Taxable")) + CDec(dr("Taxable"))
            drSum("Tax") = CDec(drSum("Tax")) + CDec(dr("Tax"))
            drSum("Total") = CDec(drSum("Total")) + CDec(dr("Total"))
        Next
        Return dt
    End Function

    ''' <summary>Who a folio's document is made out to: the guest, the group or the city ledger company.</summary>
    Private Shared Function FolioName(ByVal db As SQLServerDatabase, ByVal iFolioType As Integer, ByVal iSubFolioID As Integer) As String
        Select Case iFolioType
            Case 1
                Dim dt As DataTable = Query(db, "SELECT H.LastName, H.FirstName, H.Company FROM ReservationSubFolio F INNER JOIN Reservation R ON R.ResID = F.ResID " &
                                            "LEFT JOIN GuestHistory H ON H.GuestHistoryID = COALESCE(F.GuestHistoryID, R.GuestHistoryID) WHERE F.ResSubFolioID = @ID", "Guest", P("@ID", iSubFolioID))
                If dt.Rows.Count = 0 Then Return ""
                Dim sName As String = FullName(dt.Rows(0)("LastName"), dt.Rows(0)("FirstName"))
                Return If(sName = "", Str(dt.Rows(0)("Company")), sName)
            Case 2
                Return Str(Scalar(db, "SELECT G.GroupName FROM GroupSubFolio S INNER JOIN GroupAllocation G ON G.GroupAllocationID = S.GroupID WHERE S.GroupSubFolioID = @ID", P("@ID", iSubFolioID)))
            Case 4
                Return Str(Scalar(db, "SELECT L.Company FROM CLInvoice I INNER JOIN CityLedger L ON L.CLID = I.CLID WHERE I.CLInvoiceID = @ID", P("@ID", iSubFolioID)))
        End Select
        Return ""
    End Function

    ''' <summary>The charges of a folio (or city ledger invoice) by tax rate: {taxable, tax}.</summary>
    Private Shared Function FolioTaxRates(ByVal db As SQLServerDatabase, ByVal iFolioType As Integer, ByVal iSubFolioID As Integer) As SortedDictionary(Of Decimal, Decimal())
        Dim sFolio As String
        Select Case iFolioType
            Case 1 : sFolio = "T.ResSubFolioID = @ID"
            Case 2 : sFolio = "T.GroupSubFolioID = @ID"
            Case Else : sFolio = "(T.CLInvoiceID = @ID OR T.CashTransLogID IN (SELECT CashTransLogID FROM CLInvoiceDetail WHERE CLInvoiceID = @ID))"
        End Select
        Dim dtPost As DataTable = Query(db, "SELECT T.CashTransLogID, T.ParentTransLogID, T.PostingAmount, C.AcctTypeID, " &
                                        "(SELECT MAX(R.TaxPercent) FROM RevTax R WHERE R.AcctCodeID = T.AcctCodeID) AS TaxPercent " &
                                        "FROM CashieringTransLog T INNER JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID WHERE " & sFolio & " AND T.Void = 0",
                                        "Postings", P("@ID", iSubFolioID))
        Dim dtIncl As DataTable = Query(db, "SELECT D.CashTransLogID, D.Amount, (SELECT MAX(R.TaxPercent) FROM RevTax R WHERE R.AcctCodeID = D.AcctCodeID) AS TaxPercent " &
                                        "FROM CashTransLogDtl D INNER JOIN CashieringTransLog T ON T.CashTransLogID = D.CashTransLogID WHERE " & sFolio & " AND T.Void = 0",
                                        "Included", P("@ID", iSubFolioID))
        Dim oRates As New SortedDictionary(Of Decimal, Decimal())
        Dim Add = Sub(dRate As Decimal, dTaxable As Decimal, dTax As Decimal)
                      If Not oRates.ContainsKey(dRate) Then oRates.Add(dRate, {0D, 0D})
                      oRates(dRate)(0) += dTaxable
                      oRates(dRate)(1) += dTax
                  End Sub
        For Each dr As DataRow In dtPost.Rows
            If Int(dr("AcctTypeID")) = 2 Then Continue For
            Dim dAmount As Decimal = Dec(dr("PostingAmount"))
            If Not IsDBNull(dr("TaxPercent")) Then
                Add(Dec(dr("TaxPercent")), 0D, dAmount)
                Continue For
            End If
            Dim iID As Integer = Int(dr("CashTransLogID"))
            Dim drIncl() As DataRow = dtIncl.Select("CashTransLogID = " & iID)
            Dim dRate As Decimal = 0D
            Dim drTax() As DataRow = dtPost.Select("ParentTransLogID = " & iID & " AND TaxPercent IS NOT NULL")
            If drTax.Length > 0 Then
                dRate = Dec(drTax(0)("TaxPercent"))
            ElseIf drIncl.Length > 0 Then
                dRate = Dec(drIncl(0)("TaxPercent"))
            End If
            For Each di As DataRow In drIncl
                Add(Dec(di("TaxPercent")), 0D, Dec(di("Amount")))
                dAmount -= Dec(di("Amount"))
            Next
            Add(dRate, dAmount, 0D)
        Next
        Return oRates
    End Function
#End Region

    ''' <summary>
    ''' A city ledger account's invoices dated in the range with their totals, payments applied (a
    ''' payment's distribution carries the payment's sign, a payment is negative; Paid is positive)
    ''' and balances; with @Details, one row for each line of each invoice (Amount the line's).
    ''' </summary>
    Private Shared Function AcctListing(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim dtInv As DataTable = Query(db, "SELECT I.CLID, I.CLInvoiceID, I.InvoiceNumber, I.InvoiceDate, " &
                                       "(SELECT SUM(D.InvoiceAmt) FROM CLInvoiceDetail D WHERE D.CLInvoiceID = I.CLInvoiceID) AS InvoiceTotal, " &
                                       "(SELECT -SUM(PD.Amount) FROM CLPayDis PD INNER JOIN CLPayment PY ON PY.CLPaymentID = PD.CLPaymentID " &
                                       "WHERE PD.CLInvoiceID = I.CLInvoiceID AND PY.Void = 0) AS Paid " &
                                       "FROM CLInvoice I WHERE I.CLID = @CLID AND I.InvoiceDate >= @From AND I.InvoiceDate < @To ORDER BY I.InvoiceDate, I.CLInvoiceID",
                                       "CLInvoice", P("@CLID", a.Int("@CLID")), P("@From", DayKey(a.Day("@StartDate"))), P("@To", DayKey(a.Day("@EndDate").Date.AddDays(1))))
        Dim dt As DataTable = NewTable("usp_VM_AcctListing", "CLID", GetType(Integer), "CLInvoiceID", GetType(Integer), "InvoiceNumber", GetType(String),
                                       "InvoiceDate", GetType(Date), "PostingDate", GetType(Date), "Description", GetType(String), "Amount", GetType(Decimal),
                                       "InvoiceTotal", GetType(Decimal), "Paid", GetType(Decimal), "Balance", GetType(Decimal))
        Dim bDetails As Boolean = a.Flag("@Details")
        For Each dr As DataRow In dtInv.Rows
            Dim dTotal As Decimal = Dec(dr("InvoiceTotal")), dPaid As Decimal = Dec(dr("Paid"))
            If bDetails Then
                For Each dl As DataRow In Query(db, "SELECT PostingDate, Description, InvoiceAmt FROM CLInvoiceDetail WHERE CLInvoiceID = @ID ORDER BY PostingDate, CLInvoiceDetailID",
                                                "CLInvoiceDetail", P("@ID", dr("CLInvoiceID"))).Rows
                    dt.Rows.Add(dr("CLID"), dr("CLInvoiceID"), dr("InvoiceNumber"), dr("InvoiceDate"), dl("PostingDate"), dl("Description"), Dec(dl("InvoiceAmt")), dTotal, dPaid, dTotal - dPaid)
                Next
            Else
                dt.Rows.Add(dr("CLID"), dr("CLInvoiceID"), dr("InvoiceNumber"), dr("InvoiceDate"), dr("InvoiceDate"), "", dTotal, dTotal, dPaid, dTotal - dPaid)
            End If
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The Mexican receipts stamped in the range: those of reservation and group folios
    ''' (MexTaxCfdi, SubFolioTypeID the folio type) and the general receipts of the days
    ''' (MexTaxGenInfo, SubFolioTypeID 0, IsPartOfGeneral 1), by stamp time.
    ''' </summary>
    Private Shared Function MexGetStampedFolios(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Return Query(db, "SELECT C.SubFolioID, C.FolioType AS SubFolioTypeID, C.Uuid AS UUID, C.Created AS StampCreated, C.CfdiXml AS CFDIXml, 0 AS IsPartOfGeneral " &
                     "FROM MexTaxCfdi C WHERE C.FolioType IN (1, 2) AND C.Created >= @From AND C.Created < @To UNION ALL " &
                     "SELECT 0, 0, G.Uuid, G.Created, G.CfdiXml, 1 FROM MexTaxGenInfo G WHERE G.Created >= @From AND G.Created < @To ORDER BY 4",
                     "Table", P("@From", DayKey(a.Day("@startDate"))), P("@To", DayKey(a.Day("@endDate").Date.AddDays(1))))
    End Function

End Class
