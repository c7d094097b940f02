Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The postings of the folios (CashieringTransLog rows: a charge is above 0, a payment below)
''' and what the cashiering screens read about folios, taxes and discounts. A folio is a guest
''' folio (ReservationSubFolio, type 1), a group folio (GroupSubFolio, 2) or a house account
''' (HouseAccount, 3/4). Taxes are the RevTax rows of a revenue accounting code; a room charge
''' is posted with its room type's room revenue code; PostFlags holds the tax exemption days.
''' </summary>
Public Class Cashiering

    Private Sub New()
    End Sub

    ''' <summary>Flags PostRoomAndTax returns (the screen shows one message for each bit).</summary>
    Private Const POST_NO_FLAGS As Long = 1
    Private Const POST_NO_RATE As Long = 2
    Private Const POST_ALREADY As Long = 8
    Private Const POST_ERROR As Long = 16

#Region "Rounding, dates, codes"

    ''' <summary>Rounds half away from zero (2.345 gives 2.35), as amounts are rounded on folios.</summary>
    Public Shared Function VM_Round(ByVal decValue As Decimal, ByVal iDecimals As Integer) As Decimal
        Return Math.Round(decValue, iDecimals, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>Whether a night is a weekend night (the property's weekend days, SystemParam).</summary>
    Public Shared Function IsWeekEnd(ByVal dDate As Date) As Boolean
        Return Utility.IsWeekEnd(dDate)
    End Function

    ''' <summary>The discount code's row, with its kind (DiscountType) also as DiscountTypeID, the name the rate screens read it by.</summary>
    Public Shared Function GetDiscountCode(ByVal iDiscountCodeID As Integer) As DataTable
        Return QueryDT("SELECT *, DiscountType AS DiscountTypeID FROM DiscountCode WHERE DiscountCodeID = @ID", "DiscountCode", P("@ID", iDiscountCodeID))
    End Function

    ''' <summary>
    ''' The yield (seasonal) discount of a plan code for a night and room type: the discount and rates the
    ''' discount rates screen keeps for the season of the night (VM_YieldSeasonDisc), RatePerOne to RatePerSix
    ''' being the night's weekday or weekend rates (0 where none is set).
    ''' </summary>
    Public Shared Function GetYieldSeasonalDiscount(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDiscountCodeID As Integer) As DataTable
        Dim sRates As String = ""
        For Each sN As String In {"One", "Two", "Three", "Four", "Five", "Six"}
            sRates &= ", ISNULL(y.RatePer" & sN & If(IsWeekEnd(dDate), "_WE", "_WD") & ", 0) AS RatePer" & sN
        Next
        Return QueryDT("SELECT y.SeasonID, y.RoomTypeID, y.DiscountCodeID, y.DiscountPercentage, y.DiscountAmount" & sRates & " FROM VM_YieldSeasonDisc y JOIN Season s ON s.SeasonID = y.SeasonID " &
                       "WHERE y.DiscountCodeID = @DC AND y.RoomTypeID = @RT AND CONVERT(date, @D) BETWEEN CONVERT(date, s.StartDate) AND CONVERT(date, s.EndDate)", "VM_YieldSeasonDisc",
                       P("@DC", iDiscountCodeID), P("@RT", iRoomTypeID), P("@D", dDate.Date))
    End Function

    ''' <summary>True when a plan code's rate was overridden for a night and room type.</summary>
    Public Shared Function IsDiscountOverride(ByVal iDiscountCodeID As Integer, ByVal dDate As Date, ByVal iRoomTypeID As Integer) As Boolean
        Return GetYieldSeasonalDiscount(dDate, iRoomTypeID, iDiscountCodeID).Rows.Count > 0
    End Function

    ''' <summary>
    ''' The posting (accounting) codes that can be posted by hand, by code (PostingCodes; ComboDesc
    ''' is "code - description", RevTaxOrder a revenue tax's place in the tax screen's report order,
    ''' 0 for none). SalesTaxID is 0 where the code has no sales tax (the accounting code screen
    ''' stores none as NULL; the folio's posting reads it as a number).
    ''' </summary>
    Public Shared Function GetPostingCodes() As DataTable
        Dim dt As DataTable = QueryDT("SELECT C.*, C.AcctCode + ' - ' + ISNULL(C.Description, '') AS ComboDesc, " &
                                      "ISNULL((SELECT MIN(O.RTOrderID) FROM RevTaxReportOrder O WHERE O.AcctCodeID = C.AcctCodeID), 0) AS RevTaxOrder " &
                                      "FROM AccountingCode C WHERE C.Active = 1 ORDER BY C.AcctCode", "PostingCodes")
        For Each dr As DataRow In dt.Select("SalesTaxID IS NULL")
            dr("SalesTaxID") = 0
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    Public Shared Function GetDetailCategoryIDByAcctCode(ByVal sAcctCode As String) As Integer
        Return ScalarInt("SELECT ISNULL(DetailDailyCategory, 0) FROM AccountingCode WHERE AcctCode = @Code", P("@Code", sAcctCode))
    End Function

    ''' <summary>
    ''' The payment codes of a payment method and card kind (the card kind's own codes first), of
    ''' the guest ledger (iGuestLedger 1) or the others (0), active ones only when iActive is 1.
    ''' </summary>
    Public Shared Function GetAccountingCode(ByVal iPaymentMethodID As Integer, ByVal iCreditCardTypeID As Integer, ByVal iGuestLedger As Integer, ByVal iActive As Integer) As DataTable
        Return QueryDT("SELECT * FROM AccountingCode WHERE AcctTypeID = 2 AND GuestLedger = @GL AND (@Act = 0 OR Active = 1) AND (PaymentMethodID = @PM OR (@CC <> 0 AND CreditCardTypeID = @CC)) " &
                       "ORDER BY CASE WHEN CreditCardTypeID = @CC THEN 0 ELSE 1 END, AcctCode", "AccountingCode",
                       P("@GL", If(iGuestLedger <> 0, 1, 0)), P("@Act", iActive), P("@PM", iPaymentMethodID), P("@CC", iCreditCardTypeID))
    End Function

    Public Shared Function GetSecEmployees() As DataTable
        Return QueryDT("SELECT EmployeeID, EmpLogIn, FirstName, LastName FROM SecEmployee WHERE StatusActive = 1 ORDER BY EmpLogIn", "SecEmployee")
    End Function

    ''' <summary>The posting settings (PostFlags: tax exemption days).</summary>
    Public Shared Function GetPostFlags() As DataTable
        Return QueryDT("SELECT * FROM PostFlags", "PostFlags")
    End Function

#End Region

#Region "Taxes"

    ''' <summary>True when the revenue taxes are included in the posted amounts (PostFlags).</summary>
    Public Shared Function IsRevTaxInclusive() As Boolean
        Dim o As Object = Scalar("SELECT TOP 1 RevTaxInclusive FROM PostFlags")
        Return o IsNot Nothing AndAlso CBool(o)
    End Function

    Public Shared Function IsSalesTaxInclusive() As Boolean
        Dim o As Object = Scalar("SELECT TOP 1 SalesTaxInclusive FROM PostFlags")
        Return o IsNot Nothing AndAlso CBool(o)
    End Function

    ''' <summary>The taxes (AcctCodeID of the tax, TaxPercent) charged on a revenue code.</summary>
    Public Shared Function GetRevTaxCode(ByVal iAcctCodeID As Integer) As DataTable
        Return QueryDT("SELECT T.AcctCodeID, T.TaxPercent, T.RevAcctCodeID, C.Description FROM RevTax T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID " &
                       "WHERE T.RevAcctCodeID = @ID OR (T.AcctCodeID = @ID AND T.RevAcctCodeID IS NULL)", "RevTax", P("@ID", iAcctCodeID))
    End Function

    ''' <summary>All taxes of all revenue codes.</summary>
    Public Shared Function GetRevenueTaxes() As DataTable
        Return QueryDT("SELECT T.*, C.AcctCode, C.Description FROM RevTax T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID ORDER BY T.RevAcctCodeID", "RevTax")
    End Function

    ''' <summary>The taxes of a revenue code (0: all).</summary>
    Public Shared Function GetRevTax(ByVal iRevAcctCodeID As Integer) As DataTable
        Return If(iRevAcctCodeID = 0, GetRevenueTaxes(), GetRevTaxCode(iRevAcctCodeID))
    End Function

    ''' <summary>The tax postings (children) of a posting.</summary>
    Public Shared Function GetChildTaxes(ByVal iTransLogID As Integer) As DataTable
        Return QueryDT("SELECT * FROM vw_VM_UpdChildTaxes WHERE ParentTransLogID = @ID",
                       "vw_VM_UpdChildTaxes", P("@ID", iTransLogID))
    End Function

    ''' <summary>The postings that hang on a posting and are not taxes.</summary>
    Public Shared Function GetChildNonTaxes(ByVal iTransLogID As Integer) As DataTable
        Return QueryDT("SELECT T.* FROM CashieringTransLog T WHERE T.ParentTransLogID = @ID AND T.Void = 0 AND T.AcctCodeID NOT IN (SELECT AcctCodeID FROM RevTax)",
                       "CashieringTransLog", P("@ID", iTransLogID))
    End Function

    ''' <summary>The included taxes of a folio, summed by tax.</summary>
    Public Shared Function GetIncTaxSummary(ByVal iFolioID As Integer, ByVal eType As Object, ByVal iTicketID As Integer) As DataTable
        Dim sCol As String = FolioColumnOfPreference(CInt(eType))
        Return QueryDT("SELECT C.AcctCode, C.Description, SUM(D.Amount) AS TaxAmount FROM CashTransLogDtl D JOIN CashieringTransLog T ON T.CashTransLogID = D.CashTransLogID " &
                       "JOIN AccountingCode C ON C.AcctCodeID = D.AcctCodeID WHERE T." & sCol & " = @ID AND T.Void = 0 GROUP BY C.AcctCode, C.Description", "TaxSummary", P("@ID", iFolioID))
    End Function

    ''' <summary>The included taxes of a folio by tax rate (as Italian invoices show them).</summary>
    Public Shared Function GetItalyIncTaxSum(ByVal iFolioID As Integer, ByVal eType As Object) As DataTable
        Dim sCol As String = FolioColumnOfPreference(CInt(eType))
        Return QueryDT("SELECT R.TaxPercent, SUM(D.Amount) AS TaxAmount FROM CashTransLogDtl D JOIN CashieringTransLog T ON T.CashTransLogID = D.CashTransLogID " &
                       "JOIN RevTax R ON R.AcctCodeID = D.AcctCodeID WHERE T." & sCol & " = @ID AND T.Void = 0 GROUP BY R.TaxPercent", "TaxSummary", P("@ID", iFolioID))
    End Function

    ''' <summary>The included taxes of a city ledger invoice, summed by tax.</summary>
    Public Shared Function GetIncTaxInvSum(ByVal iInvoiceID As Integer) As DataTable
        Return QueryDT("SELECT C.AcctCode, C.Description, SUM(D.Amount) AS TaxAmount FROM CashTransLogDtl D JOIN CashieringTransLog T ON T.CashTransLogID = D.CashTransLogID " &
                       "JOIN AccountingCode C ON C.AcctCodeID = D.AcctCodeID WHERE T.CLInvoiceID = @ID AND T.Void = 0 GROUP BY C.AcctCode, C.Description", "TaxSummary", P("@ID", iInvoiceID))
    End Function

    ''' <summary>SubFolioTypePreference: 1 guest folio, 2 group folio, else house account.</summary>
    Private Shared Function FolioColumnOfPreference(ByVal i As Integer) As String
        Return FolioColumn(i)
    End Function

#End Region

#Region "Postings"

    Public Shared Function GetTransLog(ByVal iTransLogID As Integer) As DataTable
        Return QueryDT("SELECT * FROM CashieringTransLog WHERE CashTransLogID = @ID OR (ParentTransLogID = @ID AND Void = 0) ORDER BY CashTransLogID", "CashieringTransLog", P("@ID", iTransLogID))
    End Function

    ''' <summary>The included-tax lines (CashTransLogDtl) of a posting.</summary>
    Public Shared Function GetTransLogDtl(ByVal iTransLogID As Integer) As DataTable
        Return QueryDT("SELECT * FROM CashTransLogDtl WHERE CashTransLogID = @ID", "CashTransLogDtl", P("@ID", iTransLogID))
    End Function

    ''' <summary>Records an included tax (or base) line of a posting.</summary>
    Public Shared Sub PostCashTransLogDtl(ByVal iTransLogID As Integer, ByVal iAcctCodeID As Integer, ByVal decAmount As Decimal, ByVal dDate As Date)
        FrontOfficeDb.Exec("INSERT INTO CashTransLogDtl (CashTransLogID, AcctCodeID, Amount, PostedDate) VALUES (@T, @A, @Amt, @D)",
             P("@T", iTransLogID), P("@A", iAcctCodeID), P("@Amt", decAmount), P("@D", dDate))
    End Sub

    Public Shared Function TransLogHasDetail(ByVal iTransLogID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CashTransLogDtl WHERE CashTransLogID = @ID", P("@ID", iTransLogID)) > 0
    End Function

    ''' <summary>True when other postings hang on the posting (its taxes or splits).</summary>
    Public Shared Function TransLogHasTrans(ByVal iTransLogID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CashieringTransLog WHERE ParentTransLogID = @ID AND Void = 0", P("@ID", iTransLogID)) > 0
    End Function

    Public Shared Function SubFolioHasTransLogs(ByVal iFolioID As Integer, ByVal iFolioType As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CashieringTransLog WHERE " & FolioColumn(iFolioType) & " = @ID AND Void = 0", P("@ID", iFolioID)) > 0
    End Function

    ''' <summary>
    ''' Voids a posting and the postings that hang on it (its taxes), with the date, employee and
    ''' reason; an owner's statement line of it is voided too.
    ''' </summary>
    Public Shared Sub VoidTransLog(ByVal iTransLogID As Integer, ByVal dVoidDate As Date, ByVal iEmployeeID As Integer, ByVal sReason As String)
        FrontOfficeDb.Exec("UPDATE CashieringTransLog SET Void = 1, VoidDate = @D, VoidByID = @E, VoidReason = @R WHERE (CashTransLogID = @ID OR ParentTransLogID = @ID) AND Void = 0",
             P("@D", dVoidDate), P("@E", iEmployeeID), P("@R", sReason & ""), P("@ID", iTransLogID))
    End Sub

    ''' <summary>
    ''' Overrides (lowers) the owner's share of a posting: the owner's statement line of the
    ''' posting gets the amount and the reason code.
    ''' </summary>
    Public Shared Sub OverrideOnOwnerHistoryDetail(ByVal iTransLogID As Integer, ByVal decAmount As Decimal, ByVal iReasonCode As Integer)
        FrontOfficeDb.Exec("UPDATE OwnerHistoryDetail SET OverrideAmt = @Amt, OverrideReason = @R WHERE CashTransLogID = @ID",
             P("@Amt", decAmount), P("@R", iReasonCode), P("@ID", iTransLogID))
    End Sub

    ''' <summary>
    ''' The adjustment that brings a posting to decOverrideAmt (the new amount, with its code's
    ''' sign): what the posting now comes to, with the adjustments already made to it, less the new
    ''' amount. The folio screen posts it negated, e.g. a 45.50 charge brought to 40.00 gives 5.50
    ''' and a -5.50 adjustment.
    ''' </summary>
    Public Shared Sub GetOverrideAmount(ByVal iTransLogID As Integer, ByRef decOverrideAmt As Decimal)
        decOverrideAmt = ScalarDec("SELECT T.PostingAmount + ISNULL((SELECT SUM(A.PostingAmount) FROM CashieringTransLog A WHERE A.OriginalTransLogID = T.CashTransLogID AND A.Void = 0), 0) " &
                                   "FROM CashieringTransLog T WHERE T.CashTransLogID = @ID", P("@ID", iTransLogID)) - decOverrideAmt
    End Sub

    ''' <summary>True when a check number was recorded for the posting (a printed check cannot be voided here).</summary>
    Public Shared Function NumberCheckExistsByTransLogID(ByVal iTransLogID As Integer) As Boolean
        Return ScalarStr("SELECT ISNULL(CheckNumber, '') FROM CashieringTransLog WHERE CashTransLogID = @ID", P("@ID", iTransLogID)) <> ""
    End Function

    ''' <summary>True when a deposit was refunded (a refund posting refers to it).</summary>
    Public Shared Function WasRefundGiven(ByVal iTransLogID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CashieringTransLog WHERE OriginalTransLogID = @ID AND Void = 0 AND PostingAmount > 0", P("@ID", iTransLogID)) > 0
    End Function

    ''' <summary>
    ''' Splits a posting into 2 to 4 equal parts (sHow "EVEN") or into the given percentages: the
    ''' posting takes the first part and a new posting on the same folio each further one.
    ''' </summary>
    Public Shared Sub SplitTransLog(ByVal iTransLogID As Integer, ByVal sHow As Object, ByVal dFirst As Double, ByVal dSecond As Double, ByVal dThird As Double, ByVal dFourth As Double)
        Dim dt As DataTable = QueryDT("SELECT * FROM CashieringTransLog WHERE CashTransLogID = @ID", "CashieringTransLog", P("@ID", iTransLogID))
        If dt.Rows.Count = 0 Then Throw New InvalidOperationException("Posting " & iTransLogID & " was not found.")
        Dim dr As DataRow = dt.Rows(0)
        Dim decTotal As Decimal = Dec(dr("PostingAmount"))
        Dim lstPct As New List(Of Double)
        For Each d As Double In {dFirst, dSecond, dThird, dFourth}
            If d > 0 Then lstPct.Add(d)
        Next
        If lstPct.Count < 2 Then
            Dim iParts As Integer = Math.Max(2, CInt(Val(sHow & "")))
            lstPct.Clear()
            For i As Integer = 1 To iParts
                lstPct.Add(100.0 / iParts)
            Next
        End If
        Dim decRest As Decimal = decTotal
        For i As Integer = 1 To lstPct.Count - 1
            Dim decPart As Decimal = VM_Round(decTotal * CDec(lstPct(i)) / 100D, 2)
            decRest -= decPart
            InsertRow("INSERT INTO CashieringTransLog (AcctCodeID, Description, Reference, PostingAmount, PostedDate, PostedByID, ResSubFolioID, GroupSubFolioID, HouseAcctID, OriginalTransLogID) " &
                      "SELECT AcctCodeID, Description, Reference, @Amt, PostedDate, PostedByID, ResSubFolioID, GroupSubFolioID, HouseAcctID, CashTransLogID FROM CashieringTransLog WHERE CashTransLogID = @ID",
                      P("@Amt", decPart), P("@ID", iTransLogID))
        Next
        FrontOfficeDb.Exec("UPDATE CashieringTransLog SET PostingAmount = @Amt WHERE CashTransLogID = @ID", P("@Amt", decRest), P("@ID", iTransLogID))
    End Sub

    ''' <summary>
    ''' Moves a posting (with the taxes posted with it) to another folio (column sToColumn =
    ''' iToFolioID): the other folio gets a copy from the posting's folio (TransferSubFolioID, which
    ''' the folio screen shows as "From", with BillFromTransLogID the posting), and the posting's
    ''' folio a reversal to the other folio; the posting is marked as transferred there. So the
    ''' posting's folio no longer owes it and the other folio does.
    ''' </summary>
    Friend Shared Sub TransferPosting(ByVal iTransLogID As Integer, ByVal sToColumn As String, ByVal iToFolioID As Integer, ByVal dDate As Date, ByVal iEmployeeID As Integer)
        Dim lstIDs As New List(Of Integer) From {iTransLogID}
        For Each dr As DataRow In QueryDT("SELECT CashTransLogID FROM CashieringTransLog WHERE ParentTransLogID = @ID AND OriginalTransLogID IS NULL AND Void = 0 AND TransferSubFolioID IS NULL",
                                          "TransLog", P("@ID", iTransLogID)).Rows
            lstIDs.Add(CInt(dr("CashTransLogID")))
        Next
        For Each iID As Integer In lstIDs
            InsertRow("INSERT INTO CashieringTransLog (AcctCodeID, Description, Reference, PostingAmount, PostedDate, PostedByID, " & sToColumn & ", TransferSubFolioID, BillFromTransLogID, CLID) " &
                      "SELECT AcctCodeID, Description, Reference, PostingAmount, @D, @E, @To, COALESCE(ResSubFolioID, GroupSubFolioID, HouseAcctID), CashTransLogID, CLID FROM CashieringTransLog WHERE CashTransLogID = @ID",
                      P("@D", dDate), P("@E", iEmployeeID), P("@To", iToFolioID), P("@ID", iID))
            InsertRow("INSERT INTO CashieringTransLog (AcctCodeID, Description, Reference, PostingAmount, PostedDate, PostedByID, ResSubFolioID, GroupSubFolioID, HouseAcctID, TransferSubFolioID, OriginalTransLogID, CLID) " &
                      "SELECT AcctCodeID, Description, Reference, -PostingAmount, @D, @E, ResSubFolioID, GroupSubFolioID, HouseAcctID, @To, CashTransLogID, CLID FROM CashieringTransLog WHERE CashTransLogID = @ID",
                      P("@D", dDate), P("@E", iEmployeeID), P("@To", iToFolioID), P("@ID", iID))
            FrontOfficeDb.Exec("UPDATE CashieringTransLog SET TransferSubFolioID = @To WHERE CashTransLogID = @ID", P("@To", iToFolioID), P("@ID", iID))
        Next
    End Sub

    ''' <summary>
    ''' Moves a posting to the folio iToFolioID of kind iFolioType (1 guest, 2 group, 3 house
    ''' account), as a posting dragged onto another folio of the cashiering screen; one already
    ''' moved, or dropped on its own folio, stays.
    ''' </summary>
    Public Shared Sub TransferToFolio(ByVal iTransLogID As Integer, ByVal iFolioType As Integer, ByVal iToFolioID As Integer, ByVal iEmployeeID As Integer)
        Dim dt As DataTable = GetTransLog(iTransLogID)
        If dt.Rows.Count = 0 OrElse Not IsDBNull(dt.Rows(0)("TransferSubFolioID")) OrElse Dec(dt.Rows(0)(FolioColumn(iFolioType))) = iToFolioID Then Return
        TransferPosting(iTransLogID, FolioColumn(iFolioType), iToFolioID, Utility.AccountingTimeStamp(), iEmployeeID)
    End Sub

    ''' <summary>Removes the transfers of a group's folios (the copies on the bill folio are voided, the originals freed).</summary>
    Public Shared Sub GroupRemoveXfers(ByVal iGroupID As Integer, ByVal iGuaranteeType As Integer)
        Dim dt As DataTable = QueryDT("SELECT T.CashTransLogID, T.TransferSubFolioID FROM CashieringTransLog T JOIN GroupSubFolio S ON S.GroupSubFolioID = T.GroupSubFolioID " &
                                      "WHERE S.GroupID = @G AND T.TransferSubFolioID IS NOT NULL AND T.Void = 0", "TransLog", P("@G", iGroupID))
        For Each dr As DataRow In dt.Rows
            VoidTransLog(CInt(dr("TransferSubFolioID")), Utility.AccountingTimeStamp(), VM_EmpLogIn.EmployeeID, "Transfer removed")
            FrontOfficeDb.Exec("UPDATE CashieringTransLog SET TransferSubFolioID = NULL WHERE CashTransLogID = @ID", P("@ID", dr("CashTransLogID")))
        Next
    End Sub

    ''' <summary>The postings moved out of guest folio iFolioID, as the other folios hold them (in the folio screen's column order), with the folio each went to (XferResSubFolioID).</summary>
    Public Shared Function GetTransferred(ByVal iFolioID As Integer) As DataTable
        Return QueryDT("SELECT N.*, N.ResSubFolioID AS XferResSubFolioID FROM vw_VM_UpdCashTransLog N JOIN CashieringTransLog O ON O.CashTransLogID = N.BillFromTransLogID WHERE O.ResSubFolioID = @ID AND N.Void = 0",
                       "CashieringTransLog", P("@ID", iFolioID))
    End Function

    ''' <summary>The folios whose postings were moved to this folio or from it (FolioID, as the folio screen's "From" column keeps it, with its room).</summary>
    Public Shared Function GetXferRooms(ByVal iFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return QueryDT("SELECT DISTINCT N.TransferSubFolioID AS FolioID, ISNULL(M.RoomNumber, '') AS RoomNumber FROM CashieringTransLog N " &
                       "JOIN ReservationSubFolio S ON S.ResSubFolioID = N.TransferSubFolioID JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN Room M ON M.RoomID = ISNULL(S.RoomID, R.RoomID) " &
                       "WHERE N." & FolioColumn(iFolioType) & " = @ID AND N.TransferSubFolioID IS NOT NULL", "XferRooms", P("@ID", iFolioID))
    End Function

    ''' <summary>The folio a guest folio's postings were moved to (FolioID, its room and folio letter).</summary>
    Public Shared Function GetXfrdRooms(ByVal iResSubFolioID As Integer) As DataTable
        Return QueryDT("SELECT S.ResSubFolioID AS FolioID, ISNULL(M.RoomNumber, '') AS RoomNumber, S.FolioNumber FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID " &
                       "LEFT JOIN Room M ON M.RoomID = ISNULL(S.RoomID, R.RoomID) WHERE S.ResSubFolioID = @ID", "XferRooms", P("@ID", iResSubFolioID))
    End Function

#End Region

#Region "Folios"

    ''' <summary>The folio (sFolioNumber) of a reservation (iFolioType 1) or group (2); 0 when there is none.</summary>
    Public Shared Function GetSubFolioID(ByVal iID As Integer, ByVal sFolioNumber As String, ByVal iFolioType As Integer) As Integer
        If iFolioType = FolioType.Group Then
            Return ScalarInt("SELECT GroupSubFolioID FROM GroupSubFolio WHERE GroupID = @ID AND FolioNumber = @N", P("@ID", iID), P("@N", sFolioNumber))
        End If
        Return ScalarInt("SELECT ResSubFolioID FROM ReservationSubFolio WHERE ResID = @ID AND FolioNumber = @N", P("@ID", iID), P("@N", sFolioNumber))
    End Function

    Public Shared Function GetSubFolioByID(ByVal iFolioID As Integer, ByVal iFolioType As Object) As DataTable
        Select Case CInt(iFolioType)
            Case 1 : Return QueryDT("SELECT * FROM ReservationSubFolio WHERE ResSubFolioID = @ID", "SubFolio", P("@ID", iFolioID))
            Case 2 : Return QueryDT("SELECT * FROM GroupSubFolio WHERE GroupSubFolioID = @ID", "SubFolio", P("@ID", iFolioID))
            Case Else : Return QueryDT("SELECT * FROM HouseAccount WHERE HouseAcctID = @ID", "SubFolio", P("@ID", iFolioID))
        End Select
    End Function

    ''' <summary>The card authorization kind (CreditCardTypeID) of an authorization; 0 when none.</summary>
    Public Shared Function CreditCardTypeID(ByVal iCCAuthID As Integer) As Integer
        Return ScalarInt("SELECT ISNULL(CreditCardTypeID, 0) FROM CCAuth WHERE CCAuthID = @ID", P("@ID", iCCAuthID))
    End Function

    ''' <summary>
    ''' The folio shown by the cashiering detail screen: the folio with its reservation or group,
    ''' guest, status and payment (1 guest folio, 2 group folio, else house account).
    ''' </summary>
    Public Shared Function GetPostFolio(ByVal iFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Select Case iFolioType
            Case 1
                Return QueryDT("SELECT S.*, R.ArrivalDate, R.DepartureDate, ISNULL(S.ResStatusID, R.ResStatusID) AS SubFolioStatusID, ISNULL(ST.ResStatus, '') AS SubFolioStatus, " &
                               "LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS GuestName, ISNULL(R.TaxStatus, 0) AS TaxStatus, ISNULL(R.GroupID, 0) AS GroupID, 1 AS GuestLedger, M.RoomNumber " &
                               "FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN GuestHistory G ON G.GuestHistoryID = ISNULL(S.GuestHistoryID, R.GuestHistoryID) " &
                               "LEFT JOIN Room M ON M.RoomID = ISNULL(S.RoomID, R.RoomID) " &
                               "LEFT JOIN ResStatus ST ON ST.ResStatusID = ISNULL(S.ResStatusID, R.ResStatusID) WHERE S.ResSubFolioID = @ID", "Folio", P("@ID", iFolioID))
            Case 2
                Return QueryDT("SELECT S.*, A.ArrivalDate, A.DepartureDate, 0 AS ResID, ISNULL(S.ResStatusID, A.ResStatusID) AS SubFolioStatusID, ISNULL(ST.ResStatus, '') AS SubFolioStatus, " &
                               "ISNULL(A.GroupName, '') AS GuestName, A.GroupName, A.GuestHistoryID, 0 AS TaxStatus, 1 AS GuestLedger FROM GroupSubFolio S LEFT JOIN GroupAllocation A ON A.GroupAllocationID = S.GroupID " &
                               "LEFT JOIN ResStatus ST ON ST.ResStatusID = ISNULL(S.ResStatusID, A.ResStatusID) WHERE S.GroupSubFolioID = @ID", "Folio", P("@ID", iFolioID))
            Case Else
                Return QueryDT("SELECT H.*, 0 AS ResID, 0 AS GroupID, H.Description AS GuestName, 0 AS TaxStatus, 0 AS SubFolioStatusID, '' AS SubFolioStatus FROM HouseAccount H WHERE H.HouseAcctID = @ID",
                               "Folio", P("@ID", iFolioID))
        End Select
    End Function

    ''' <summary>The postings of a folio with their code, oldest first (vw_VM_UpdCashTransLog, written back by UpdateSubFolio).</summary>
    Public Shared Function GetPostTransLog(ByVal iFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return QueryDT("SELECT * FROM vw_VM_UpdCashTransLog WHERE " & FolioColumn(iFolioType) & " = @ID ORDER BY PostedDate, CashTransLogID",
                       "vw_VM_UpdCashTransLog", P("@ID", iFolioID))
    End Function

    ''' <summary>Writes back the changed postings of a folio's data set (its vw_VM_UpdCashTransLog table, or sTableName).</summary>
    Public Shared Sub UpdateSubFolio(ByVal ds As DataSet, ByVal sTableName As String)
        Dim dt As DataTable = If(sTableName <> "" AndAlso ds.Tables.Contains(sTableName), ds.Tables(sTableName),
                                 If(ds.Tables.Contains("vw_VM_UpdCashTransLog"), ds.Tables("vw_VM_UpdCashTransLog"), ds.Tables(0)))
        SaveTable(dt, "CashieringTransLog", "CashTransLogID")
    End Sub

    ''' <summary>The postings of a folio that are not settled (balance to release before check-out).</summary>
    Public Shared Function GetFoliosToRelease(ByVal iFolioID As Integer, ByVal iFolioType As Integer) As DataTable
        Return QueryDT("SELECT * FROM CCAuth WHERE " & FolioColumn(iFolioType) & " = @ID AND CCAuthStatusID IN (@A, @Z)", "CCAuth",
                       P("@ID", iFolioID), P("@A", CInt(CreditCard.CCAuthStatus.Approved)), P("@Z", CInt(CreditCard.CCAuthStatus.Authorized)))
    End Function

    ''' <summary>
    ''' Checks a folio out: a guest folio's (or a group folio's) status becomes checked out (2),
    ''' and the reservation too when all its folios are out, logged as its check-out by the
    ''' employee (the final folio's CheckOutBy). Fails when the balance is not 0.
    ''' bEarlyCheckOut becomes True when the reservation so leaves before its departure date (its
    ''' caller then records the early check-out).
    ''' </summary>
    Public Shared Sub CheckOutFolio(ByVal iFolioID As Integer, ByVal iFolioType As Integer, ByVal iEmployeeID As Integer, ByRef bEarlyCheckOut As Boolean)
        Dim decBal As Decimal = CreditCard.GetFolioBalance(iFolioID, iFolioType, False)
        If decBal <> 0 Then Throw New InvalidOperationException("The folio cannot be checked out: its balance is " & decBal.ToString("0.00") & ".")
        If iFolioType = FolioType.Group Then
            FrontOfficeDb.Exec("UPDATE GroupSubFolio SET ResStatusID = 2 WHERE GroupSubFolioID = @ID", P("@ID", iFolioID))
            Return
        End If
        FrontOfficeDb.Exec("UPDATE ReservationSubFolio SET ResStatusID = 2 WHERE ResSubFolioID = @ID", P("@ID", iFolioID))
        Dim iResID As Integer = ScalarInt("SELECT ResID FROM ReservationSubFolio WHERE ResSubFolioID = @ID", P("@ID", iFolioID))
        If ScalarInt("SELECT COUNT(*) FROM ReservationSubFolio WHERE ResID = @R AND ISNULL(ResStatusID, 0) <> 2", P("@R", iResID)) = 0 Then
            FrontOfficeDb.Exec("UPDATE Reservation SET ResStatusID = 2 WHERE ResID = @R", P("@R", iResID))
            Reservation.AddResModLog(iResID, "Check Out", "IN", "OUT", iEmployeeID)
            bEarlyCheckOut = ScalarInt("SELECT COUNT(*) FROM Reservation WHERE ResID = @R AND CONVERT(date, DepartureDate) > CONVERT(date, @D)",
                                       P("@R", iResID), P("@D", Utility.AccountingTimeStamp().Date)) > 0
        End If
        Utility.SetSecurityLog("Check out folio " & iFolioID, iEmployeeID, iEmployeeID, iFolioID, True, Utility.eSecLog.SecChange)
    End Sub

    ''' <summary>Marks the room of a reservation dirty (Room.HskpStatus 2) after check-out.</summary>
    Public Shared Sub SetRoomDirty(ByVal iResID As Integer)
        FrontOfficeDb.Exec("UPDATE Room SET HskpStatus = 2 WHERE RoomID = (SELECT RoomID FROM Reservation WHERE ResID = @ID)", P("@ID", iResID))
    End Sub

    ''' <summary>Marks a reservation as an early check-out on a date.</summary>
    Public Shared Sub SetECOFlag(ByVal iResID As Integer, ByVal dDate As Date)
        FrontOfficeDb.Exec("UPDATE Reservation SET EarlyCheckOut = 1, EarlyCheckOutDate = @D WHERE ResID = @ID", P("@D", dDate), P("@ID", iResID))
    End Sub

    ''' <summary>Records why a folio checked out early.</summary>
    Public Shared Sub AddECOReason(ByVal iFolioID As Integer, ByVal sReason As String, ByVal iEmployeeID As Integer)
        FrontOfficeDb.Exec("INSERT INTO ECOReason (ResSubFolioID, Reason, EmployeeID, ReasonDate) VALUES (@F, @R, @E, @D)",
             P("@F", iFolioID), P("@R", sReason & ""), P("@E", iEmployeeID), P("@D", Utility.ServerTimeStamp()))
    End Sub

    ''' <summary>
    ''' The in-house guests leaving today that can check out early (express check-out list), in the columns its screen lays out: the
    ''' check-out tick, RoomID, room, guest, confirmation number, method of payment, comments, ResID, ResSubFolioID, folio, folio type.
    ''' </summary>
    Public Shared Function GetECO() As DataTable
        Return QueryDT("SELECT CAST(0 AS bit) AS CheckOut, R.RoomID, M.RoomNumber, LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS GuestName, " &
                       "ISNULL(R.CentralConfNumber, CONVERT(varchar(20), R.ResID)) AS ConfNumber, PT.Description AS MOP, R.Comments, R.ResID, S.ResSubFolioID, S.FolioNumber, S.SubFolioTypeID " &
                       "FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN Room M ON M.RoomID = R.RoomID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "LEFT JOIN vw_VM_genPaymentTypes PT ON PT.AcctPostingTypeID = S.PaymentMethodID " &
                       "WHERE R.ResStatusID = 1 AND ISNULL(S.ResStatusID, 1) = 1 AND CONVERT(date, R.DepartureDate) <= CONVERT(date, @D) ORDER BY M.RoomNumber", "ECO", P("@D", Utility.AccountingTimeStamp().Date))
    End Function

    ''' <summary>The in-house rooms leaving today whose folios are paid by card (express check-out), each listed as its RoomDescription: room - folio - guest.</summary>
    Public Shared Function GetExpressRooms() As DataTable
        Return QueryDT("SELECT S.ResSubFolioID, M.RoomNumber, LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS GuestName, R.ArrivalDate, R.DepartureDate, S.FolioNumber, S.CurrentCCAuthID, " &
                       "ISNULL(M.RoomNumber, '') + ' - ' + S.FolioNumber + ' - ' + LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS RoomDescription " &
                       "FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN Room M ON M.RoomID = R.RoomID LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID " &
                       "WHERE R.ResStatusID = 1 AND S.CurrentCCAuthID IS NOT NULL AND CONVERT(date, R.DepartureDate) <= CONVERT(date, @D) ORDER BY M.RoomNumber", "Express", P("@D", Utility.AccountingTimeStamp().Date))
    End Function

    ''' <summary>
    ''' Finds guest folios: iType 0 city ledger account, 1 confirmation (reservation) number, 2 card
    ''' number's last digits, 3 last name, 4 room, 5 central reservation number; with dates, the
    ''' arrivals between them. The columns are those the search screen shows (7: the card, encrypted).
    ''' </summary>
    Public Shared Function GetSearchResults(ByVal iType As Integer, ByVal sParam As String, Optional ByVal dStart As Date = Nothing, Optional ByVal dEnd As Date = Nothing) As DataTable
        Dim sWhere As String
        Select Case iType
            Case 0 : sWhere = "S.CLID IN (SELECT CLID FROM CityLedger WHERE CLAcct LIKE @P + '%')"
            Case 1 : sWhere = "CAST(R.ResID AS nvarchar(50)) = @P"
            Case 2 : sWhere = "A.CCNum IS NOT NULL"
            Case 3 : sWhere = "G.LastName LIKE @P + '%'"
            Case 4 : sWhere = "M.RoomNumber = @P"
            Case Else : sWhere = "ISNULL(R.CentralConfNumber, '') = @P"
        End Select
        If dStart <> Nothing Then sWhere &= " AND CONVERT(date, R.ArrivalDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E)"
        Dim dt As DataTable = QueryDT("SELECT S.ResSubFolioID, R.ArrivalDate, R.DepartureDate, R.ResID, M.RoomNumber, S.FolioNumber, " &
                                      "LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) AS GuestName, ISNULL(A.CCNum, '') AS CCNum, S.ResStatusID " &
                                      "FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN Room M ON M.RoomID = R.RoomID " &
                                      "LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN CCAuth A ON A.CCAuthID = S.CurrentCCAuthID WHERE " & sWhere &
                                      " ORDER BY R.ArrivalDate DESC", "Search", P("@P", sParam & ""), P("@S", dStart), P("@E", dEnd))
        If iType = 2 Then
            Dim sLast As String = Right(Trim(sParam & ""), 4)
            For Each dr As DataRow In dt.Select()
                If Not Crypto2011.DecryptData(dr("CCNum") & "").EndsWith(sLast) Then dr.Delete()
            Next
            dt.AcceptChanges()
        End If
        Return dt
    End Function

    ''' <summary>Finds group folios: iType 0 group ID, 1 group name, else folio name; with dates, the arrivals between them.</summary>
    Public Shared Function GetGroupSearchResults(ByVal iType As Integer, ByVal sParam As String, Optional ByVal dStart As Date = Nothing, Optional ByVal dEnd As Date = Nothing) As DataTable
        Dim sWhere As String
        Select Case iType
            Case 0 : sWhere = "CAST(A.GroupAllocationID AS nvarchar(50)) = @P"
            Case 1 : sWhere = "A.GroupName LIKE @P + '%'"
            Case Else : sWhere = "S.Description LIKE @P + '%'"
        End Select
        If dStart <> Nothing Then sWhere &= " AND CONVERT(date, A.ArrivalDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E)"
        Return QueryDT("SELECT S.GroupSubFolioID, A.ArrivalDate, A.DepartureDate, S.GroupID, S.FolioNumber, ISNULL(S.Description, '') AS FolioName, A.GroupName, S.PaymentMethodID " &
                       "FROM GroupSubFolio S JOIN GroupAllocation A ON A.GroupAllocationID = S.GroupID WHERE " & sWhere & " ORDER BY A.ArrivalDate DESC", "Search",
                       P("@P", sParam & ""), P("@S", dStart), P("@E", dEnd))
    End Function

    ''' <summary>The postings of a guest folio (search detail).</summary>
    Public Shared Function GetDetailTrans(ByVal iFolioID As Integer) As DataTable
        Return GetPostTransLog(iFolioID, 1)
    End Function

    ''' <summary>The included-tax lines of a posting (search detail).</summary>
    Public Shared Function GetDetailDetail(ByVal iTransLogID As Integer) As DataTable
        Return GetTransLogDtl(iTransLogID)
    End Function

    Public Shared Function GetGroupCheckOuts(ByVal iGroupID As Integer) As DataTable
        Return QueryDT("SELECT S.*, M.RoomNumber FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN Room M ON M.RoomID = R.RoomID " &
                       "WHERE R.GroupID = @G AND R.ResStatusID = 2", "Folios", P("@G", iGroupID))
    End Function

    Public Shared Function GetGroupCheckedIns(ByVal iGroupID As Integer) As DataTable
        Return QueryDT("SELECT S.*, M.RoomNumber FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID LEFT JOIN Room M ON M.RoomID = R.RoomID " &
                       "WHERE R.GroupID = @G AND R.ResStatusID = 1", "Folios", P("@G", iGroupID))
    End Function

    ''' <summary>
    ''' The cards of the card search: of one request (iCCAuthDtlID), of the requests of one
    ''' settlement batch (iCCBatchID), else of a guest folio, group folio or posting (iID, any of
    ''' them); bCurrentOnly leaves out the voided, cancelled and ended ones.
    ''' </summary>
    Public Shared Function GetCCInfo(ByVal iID As Integer, ByVal iCCAuthDtlID As Integer, ByVal iCCBatchID As Integer, ByVal bCurrentOnly As Boolean) As DataTable
        Dim sSQL As String = "SELECT A.CCAuthID, A.DatePosted, A.CreditCardTypeID, A.CCNum, A.ExpDate, A.NameOnCard, A.CCAuthStatusID FROM CCAuth A WHERE "
        If iCCAuthDtlID <> 0 Then
            sSQL &= "A.CCAuthID IN (SELECT CCAuthID FROM CCAuthDtl WHERE CCAuthDtlID = @ID)"
        ElseIf iCCBatchID <> 0 Then
            sSQL &= "A.CCAuthID IN (SELECT CCAuthID FROM CCAuthDtl WHERE CCBatchID = @ID)"
        Else
            sSQL &= "(A.ResSubFolioID = @ID OR A.GroupSubFolioID = @ID OR A.CashTransLogID = @ID)"
        End If
        If bCurrentOnly Then sSQL &= " AND A.CCAuthStatusID NOT IN (@V, @C, @E)"
        Return QueryDT(sSQL & " ORDER BY A.CCAuthID", "CCAuth", P("@ID", If(iCCAuthDtlID <> 0, iCCAuthDtlID, If(iCCBatchID <> 0, iCCBatchID, iID))),
                       P("@V", CInt(CreditCard.CCAuthStatus.Voided)), P("@C", CInt(CreditCard.CCAuthStatus.Cancelled)), P("@E", CInt(CreditCard.CCAuthStatus.Ended)))
    End Function

    Public Shared Function GetCCInfoDetail(ByVal iCCAuthID As Integer) As DataTable
        Return CreditCard.GetCCAuthDtl(iCCAuthID)
    End Function

    ''' <summary>Keeps the rows of a card table whose (encrypted) card number ends with sLast4.</summary>
    Public Shared Function FilterLast4Dig(ByVal dt As DataTable, ByVal sLast4 As String) As DataTable
        If sLast4 = "" Then Return dt
        For Each dr As DataRow In dt.Select()
            If Not Crypto2011.DecryptData(dr("CCNum") & "").EndsWith(sLast4) Then dr.Delete()
        Next
        dt.AcceptChanges()
        Return dt
    End Function

#End Region

#Region "Room and tax"

    ''' <summary>
    ''' True when the room charge of a reservation's night dDate is posted (bWithTax: and the taxes
    ''' of that charge too, when its code has any).
    ''' </summary>
    Public Shared Function RoomAndTaxPosted(ByVal iResID As Integer, ByVal dDate As Date, Optional ByVal bWithTax As Boolean = False) As Boolean
        Dim iTrans As Integer = ScalarInt("SELECT TOP 1 T.CashTransLogID FROM CashieringTransLog T JOIN ReservationSubFolio S ON S.ResSubFolioID = T.ResSubFolioID " &
                                          "WHERE S.ResID = @R AND T.Void = 0 AND T.AcctCodeID = @C AND CONVERT(date, T.PostedDate) = CONVERT(date, @D)",
                                          P("@R", iResID), P("@C", RoomCode(iResID)), P("@D", dDate))
        If iTrans = 0 Then Return False
        If Not bWithTax OrElse IsRevTaxInclusive() Then Return True
        Return GetRevTaxCode(RoomCode(iResID)).Rows.Count = 0 OrElse GetChildTaxes(iTrans).Rows.Count > 0
    End Function

    ''' <summary>The room charge's code of a reservation: its room type's room revenue code (the room type screen's ACCT CODE); 0 when none.</summary>
    Private Shared Function RoomCode(ByVal iResID As Integer) As Integer
        Return ScalarInt("SELECT ISNULL(T.AcctCodeID, 0) FROM Reservation R JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID WHERE R.ResID = @R", P("@R", iResID))
    End Function

    ''' <summary>True when the room charges of all nights from arrival up to dDate are posted.</summary>
    Public Shared Function RoomAndTaxPostedAll(ByVal iResID As Integer, ByVal dDate As Date) As Boolean
        Dim dt As DataTable = QueryDT("SELECT ArrivalDate FROM Reservation WHERE ResID = @R", "Reservation", P("@R", iResID))
        If dt.Rows.Count = 0 Then Return False
        Dim d As Date = CDate(dt.Rows(0)(0)).Date
        While d < dDate.Date
            If Not RoomAndTaxPosted(iResID, d) Then Return False
            d = d.AddDays(1)
        End While
        Return True
    End Function

    ''' <summary>
    ''' Posts the room charge of the reservation's night (the accounting date) and its taxes to its
    ''' folio A. Returns bit flags: 1 no room revenue code, 2 no rate for the night, 8 already
    ''' posted, 16 an error. Room and tax are posted for each caller: bAutoPost is True where the
    ''' program posts of its own (the night audit, the check-in's setting) and False for
    ''' cashiering's POST ("Post Room and Tax to this Folio?"); neither it nor oTouristTax (the
    ''' night audit's tourist tax calculator) changes what the room charge posts.
    ''' </summary>
    Public Shared Function PostRoomAndTax(ByVal iResID As Integer, ByVal iEmployeeID As Integer, Optional ByVal bNightAudit As Boolean = False,
                                          Optional ByVal bAutoPost As Boolean = True, Optional ByVal oTouristTax As Object = Nothing) As Long
        Try
            Dim dDate As Date = Utility.AccountingTimeStamp().Date
            Dim iRoomCode As Integer = RoomCode(iResID)
            If iRoomCode = 0 Then Return POST_NO_FLAGS
            If RoomAndTaxPosted(iResID, dDate) Then Return POST_ALREADY
            ' The night's rate: its override (0 is none, as the reservation screens store it), else its rate less the plan code's discount.
            Dim dtNight As DataTable = QueryDT("SELECT * FROM ResRateTier WHERE ResID = @R AND CONVERT(date, TierDate) = CONVERT(date, @D)", "ResRateTier", P("@R", iResID), P("@D", dDate))
            If dtNight.Rows.Count = 0 Then Return POST_NO_RATE
            Dim oRate As Object = Reservation.ActualRate(dtNight.Rows(0))
            Dim iFolio As Integer = GetSubFolioID(iResID, "A", 1)
            Dim iTrans As Integer = InsertRow("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID) " &
                                              "SELECT AcctCodeID, Description, @Amt, @D, @E, @F FROM AccountingCode WHERE AcctCodeID = @C",
                                              P("@Amt", CDec(oRate)), P("@D", dDate), P("@E", iEmployeeID), P("@F", iFolio), P("@C", iRoomCode))
            If ScalarInt("SELECT ISNULL(TaxStatus, 0) FROM Reservation WHERE ResID = @R", P("@R", iResID)) = 0 Then
                For Each drTax As DataRow In GetRevTaxCode(iRoomCode).Rows
                    Dim decTax As Decimal = VM_Round(CDec(oRate) * Dec(drTax("TaxPercent")) / 100D, 2)
                    If IsRevTaxInclusive() Then
                        PostCashTransLogDtl(iTrans, CInt(drTax("AcctCodeID")), decTax, dDate)
                    Else
                        FrontOfficeDb.Exec("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID, ParentTransLogID) " &
                             "SELECT AcctCodeID, Description, @Amt, @D, @E, @F, @P FROM AccountingCode WHERE AcctCodeID = @C",
                             P("@Amt", decTax), P("@D", dDate), P("@E", iEmployeeID), P("@F", iFolio), P("@P", iTrans), P("@C", drTax("AcctCodeID")))
                    End If
                Next
            End If
            Return 0
        Catch ex As Exception
            Utility.SetSecurityLog("PostRoomAndTax " & iResID & ": " & ex.Message, iEmployeeID, iEmployeeID, iResID, False, Utility.eSecLog.SecChange)
            Return POST_ERROR
        End Try
    End Function

    ''' <summary>Posts the room and tax of the nights of the in-house rooms of a group.</summary>
    Public Shared Sub PostGroups(ByVal iGroupID As Integer, ByVal iEmployeeID As Integer)
        For Each dr As DataRow In QueryDT("SELECT ResID FROM Reservation WHERE GroupID = @G AND ResStatusID = 1", "Reservation", P("@G", iGroupID)).Rows
            PostRoomAndTax(CInt(dr("ResID")), iEmployeeID, True, True)
        Next
    End Sub

    ''' <summary>
    ''' Posts a reservation's (or, with iResID 0, a group's) booked activities of a date to its
    ''' folio, with their taxes from dtTax unless iTaxStatus exempts them.
    ''' </summary>
    Public Shared Sub PostResActivities(ByVal iResID As Integer, ByVal iEmployeeID As Integer, ByVal iTaxStatus As Integer, ByVal dDate As Date, ByVal iGroupID As Integer, ByVal dtTax As DataTable)
        Dim dt As DataTable = QueryDT("SELECT * FROM ResActivity WHERE " & If(iResID <> 0, "ResID = @ID", "GroupID = @ID") & " AND CONVERT(date, ActivityDate) = CONVERT(date, @D) AND ISNULL(Posted, 0) = 0",
                                      "ResActivity", P("@ID", If(iResID <> 0, iResID, iGroupID)), P("@D", dDate))
        Dim iFolio As Integer = If(iResID <> 0, GetSubFolioID(iResID, "A", 1), GetSubFolioID(iGroupID, "A", 2))
        Dim sCol As String = If(iResID <> 0, "ResSubFolioID", "GroupSubFolioID")
        For Each dr As DataRow In dt.Rows
            Dim decAmt As Decimal = Dec(dr("Amount"))
            Dim iTrans As Integer = InsertRow("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, " & sCol & ") VALUES (@C, @Desc, @Amt, @D, @E, @F)",
                                              P("@C", dr("AcctCodeID")), P("@Desc", dr("Description")), P("@Amt", decAmt), P("@D", dDate), P("@E", iEmployeeID), P("@F", iFolio))
            If iTaxStatus = 0 AndAlso dtTax IsNot Nothing Then
                For Each drTax As DataRow In dtTax.Select("RevAcctCodeID = " & CInt(dr("AcctCodeID")))
                    FrontOfficeDb.Exec("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, " & sCol & ", ParentTransLogID) VALUES (@C, @Desc, @Amt, @D, @E, @F, @P)",
                         P("@C", drTax("AcctCodeID")), P("@Desc", drTax("Description")), P("@Amt", VM_Round(decAmt * Dec(drTax("TaxPercent")) / 100D, 2)),
                         P("@D", dDate), P("@E", iEmployeeID), P("@F", iFolio), P("@P", iTrans))
                Next
            End If
            FrontOfficeDb.Exec("UPDATE ResActivity SET Posted = 1 WHERE ResActivityID = @ID", P("@ID", dr("ResActivityID")))
        Next
    End Sub

#End Region

#Region "City ledger"

    ''' <summary>The city ledger account (CityLedger row).</summary>
    Public Shared Function GetCLAccount(ByVal iCLID As Integer) As DataTable
        Return QueryDT("SELECT * FROM CityLedger WHERE CLID = @ID", "CityLedger", P("@ID", iCLID))
    End Function

    ''' <summary>
    ''' The credit still available on a city ledger account: its limit less its open balance (its own
    ''' postings, not the folio postings billed to it, which carry its CLID too); 0 for an account
    ''' without a limit, which the folio screen checks against no limit.
    ''' </summary>
    Public Shared Function GetCLBalance(ByVal iCLID As Integer) As Decimal
        Dim decLimit As Decimal = ScalarDec("SELECT ISNULL(CreditLimit, 0) FROM CityLedger WHERE CLID = @ID", P("@ID", iCLID))
        If decLimit = 0 Then Return 0
        Dim decOpen As Decimal = ScalarDec("SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE CLID = @ID AND Void = 0 AND ResSubFolioID IS NULL AND GroupSubFolioID IS NULL", P("@ID", iCLID))
        Return decLimit - decOpen
    End Function

    ''' <summary>True when a posting is a payment received on a city ledger account.</summary>
    Public Shared Function IsCLPayment(ByVal iTransLogID As Integer) As Boolean
        Return GetCLPaymentID(iTransLogID) <> 0
    End Function

    Public Shared Function GetCLPaymentID(ByVal iTransLogID As Integer) As Integer
        Return ScalarInt("SELECT CLPaymentID FROM CLPayment WHERE CashTransLogID = @ID", P("@ID", iTransLogID))
    End Function

    ''' <summary>
    ''' Transfers an amount (posted with code iAcctCodeID) from a folio to a city ledger account:
    ''' a charge on the account (with its invoice line) referring to the folio's posting iTransLogID,
    ''' which the caller has written on the folio. bReverse moves it back (the account is
    ''' credited). Returns the account's posting.
    ''' </summary>
    Public Shared Function PostCLXfer(ByVal dDate As Date, ByVal iEmployeeID As Integer, ByVal iCLID As Integer, ByVal iResSubFolioID As Integer, ByVal iGroupSubFolioID As Integer,
                                      ByVal iHouseAcctID As Integer, ByVal iTransLogID As Integer, ByVal iAcctCodeID As Integer, ByVal sDescription As String,
                                      ByVal decAmount As Decimal, ByVal bReverse As Boolean) As Integer
        Dim decCL As Decimal = If(bReverse, -decAmount, decAmount)
        Dim iCL As Integer = InsertRow("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, CLID, BillFromTransLogID) VALUES (@C, @Desc, @Amt, @D, @E, @CL, @T)",
                                       P("@C", NullOrInt(iAcctCodeID)), P("@Desc", sDescription & ""), P("@Amt", decCL), P("@D", dDate), P("@E", iEmployeeID),
                                       P("@CL", iCLID), P("@T", NullOrInt(iTransLogID)))
        ' The account's posting waits on an invoice line until Print Invoices puts it on an invoice.
        FrontOfficeDb.Exec("INSERT INTO CLInvoiceDetail (CLID, CashTransLogID, AcctCodeID, PostingDate, InvoiceAmt, Description, PostedByID) VALUES (@CL, @T, @C, @D, @Amt, @Desc, @E)",
             P("@CL", iCLID), P("@T", iCL), P("@C", NullOrInt(iAcctCodeID)), P("@D", dDate), P("@Amt", decCL), P("@Desc", sDescription & ""), P("@E", iEmployeeID))
        Return iCL
    End Function

    ''' <summary>Posts a payment (or, bReverse, the reversal of one) on a city ledger account for a folio posting.</summary>
    Public Shared Function PostCLPmt(ByVal dDate As Date, ByVal iEmployeeID As Integer, ByVal iCLID As Integer, ByVal iTransLogID As Integer, ByVal iAcctCodeID As Integer,
                                     ByVal sDescription As String, ByVal decAmount As Decimal, ByVal bReverse As Boolean) As Integer
        Dim decPost As Decimal = If(bReverse, Math.Abs(decAmount), -Math.Abs(decAmount))
        Dim iNew As Integer = InsertRow("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, CLID, OriginalTransLogID) VALUES (@C, @Desc, @Amt, @D, @E, @CL, @T)",
                                        P("@C", iAcctCodeID), P("@Desc", sDescription & ""), P("@Amt", decPost), P("@D", dDate), P("@E", iEmployeeID), P("@CL", iCLID), P("@T", NullOrInt(iTransLogID)))
        If Not bReverse Then FrontOfficeDb.Exec("INSERT INTO CLPayment (CLID, CashTransLogID, PaymentAmount, PaymentDate, PostedByID, AcctCodeID, AccountInfo) VALUES (@CL, @T, @Amt, @D, @E, @C, @Desc)",
             P("@CL", iCLID), P("@T", iNew), P("@Amt", decPost), P("@D", dDate), P("@E", iEmployeeID), P("@C", iAcctCodeID), P("@Desc", Strings.Left(sDescription & "", 25)))
        Return iNew
    End Function

    Private Shared Function NullOrInt(ByVal i As Integer) As Object
        If i = 0 Then Return DBNull.Value
        Return i
    End Function

#End Region

#Region "Folio printing"

    ''' <summary>True when folios carry a fiscal serial number (SystemParam.UseSerialNumbers).</summary>
    Public Shared Function UseSerialNumbers() As Boolean
        Return CBool(SystemParamValue("UseSerialNumbers", False))
    End Function

    ''' <summary>True when the folio letter is added to the serial number (SystemParam.AppendFolioToSerialNumber).</summary>
    Public Shared Function AppendFolioToSerialNumber() As Boolean
        Return CBool(SystemParamValue("AppendFolioToSerialNumber", False))
    End Function

    ''' <summary>True when the clerk's code is left off the printed folio (SystemParam.SupressFolioCodeCLerk, as the parameters screen keeps it).</summary>
    Public Shared Function GetSupressCodeClerk() As Boolean
        Return CBool(SystemParamValue("SupressFolioCodeCLerk", False))
    End Function

    ''' <summary>The number of copies a folio prints (FormText of the form "Cashiering Folio"; 1 when not set).</summary>
    Public Shared Function FolioNumCopies() As Integer
        Dim i As Integer = ScalarInt("SELECT TOP 1 ISNULL(DefNumCopies, 1) FROM FormText WHERE Form = 'Cashiering Folio' ORDER BY FormTextID")
        Return If(i <= 0, 1, i)
    End Function

    ''' <summary>
    ''' The fiscal serial number of a folio (eType: SubFolioTypePreference, 1 guest, 2 group, else
    ''' house account). A folio printed for the first time gets the next number, which it keeps.
    ''' </summary>
    Public Shared Function GetSerialNumBySubFolioID(ByVal iFolioID As Integer, ByVal eType As Object) As String
        SyncLock BelroVan.Data.DataGlobals.SQLServer
            Dim s As String = ScalarStr("SELECT SerialNumber FROM FolioSerialNumber WHERE SubFolioID = @ID AND FolioType = @T", P("@ID", iFolioID), P("@T", CInt(eType)))
            If s <> "" Then Return s
            Dim iNext As Integer = ScalarInt("SELECT ISNULL(MAX(CAST(SerialNumber AS int)), 0) + 1 FROM FolioSerialNumber")
            FrontOfficeDb.Exec("INSERT INTO FolioSerialNumber (SubFolioID, FolioType, SerialNumber, IssueDate) VALUES (@ID, @T, @N, @D)",
                 P("@ID", iFolioID), P("@T", CInt(eType)), P("@N", CStr(iNext)), P("@D", Utility.ServerTimeStamp()))
            Return CStr(iNext)
        End SyncLock
    End Function

    ''' <summary>The total of the charges of a folio (postings above 0 that are not void).</summary>
    Public Shared Function GetFolioChargeTotal(ByVal iFolioID As Integer, ByVal eType As Object) As Decimal
        Return ScalarDec("SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE " & FolioColumnOfPreference(CInt(eType)) & " = @ID AND Void = 0 AND PostingAmount > 0", P("@ID", iFolioID))
    End Function

    ''' <summary>
    ''' The description of the last payment on a folio; with bCardNumber, the card it was made
    ''' with instead, masked but for its last four digits ("" when the folio has no card).
    ''' </summary>
    Public Shared Function GetLastPaymentMadeDescription(ByVal iFolioID As Integer, ByVal eType As Object, ByVal bCardNumber As Boolean) As String
        Dim sCol As String = FolioColumnOfPreference(CInt(eType))
        If bCardNumber Then
            Dim sEnc As String = ScalarStr("SELECT TOP 1 CCNum FROM CCAuth WHERE " & sCol & " = @ID ORDER BY CCAuthID DESC", P("@ID", iFolioID))
            If sEnc = "" Then Return ""
            Dim sNum As String = Crypto2011.DecryptData(sEnc)
            If sNum.Length <= 4 Then Return sNum
            Return New String("X"c, sNum.Length - 4) & Right(sNum, 4)
        End If
        Return ScalarStr("SELECT TOP 1 ISNULL(T.Description, '') FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID WHERE T." & sCol &
                         " = @ID AND T.Void = 0 AND C.AcctTypeID = 2 ORDER BY T.PostedDate DESC, T.CashTransLogID DESC", P("@ID", iFolioID))
    End Function

    ''' <summary>The signature captured for an authorization (CCSigCapture row, SignatureImage); no row when none.</summary>
    Public Shared Function GetCCAuthSignature(ByVal iCCAuthID As Integer) As DataTable
        Return QueryDT("SELECT S.* FROM CCSigCapture S JOIN CCAuth A ON A.CCSigCaptureID = S.CCSigCaptureID WHERE A.CCAuthID = @ID", "CCSigCapture", P("@ID", iCCAuthID))
    End Function

    ''' <summary>True when a guest folio's stay is on a private rate (its plan code, or its city ledger account's).</summary>
    Public Shared Function IsRatePrivate(ByVal iResSubFolioID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM ReservationSubFolio S LEFT JOIN ResRateTier T ON T.ResID = S.ResID LEFT JOIN DiscountCode D ON D.DiscountCodeID = T.DiscountCodeID " &
                         "LEFT JOIN CityLedger L ON L.CLID = S.CLID WHERE S.ResSubFolioID = @ID AND (ISNULL(D.Private, 0) = 1 OR ISNULL(L.RatePrivate, 0) = 1)", P("@ID", iResSubFolioID)) > 0
    End Function

#End Region

#Region "Guest incentives"

    ''' <summary>The accounting codes of incentive points, incentive room and incentive reservation postings (PostFlags).</summary>
    Public Shared Sub GetGuestIncentiveCodes(ByRef iPointsAcctCodeID As Integer, ByRef iRoomAcctCodeID As Integer, ByRef iResAcctCodeID As Integer)
        Dim dt As DataTable = GetPostFlags()
        iPointsAcctCodeID = 0 : iRoomAcctCodeID = 0 : iResAcctCodeID = 0
        If dt.Rows.Count = 0 Then Return
        If dt.Columns.Contains("PointsAcctCodeID") AndAlso Not IsDBNull(dt.Rows(0)("PointsAcctCodeID")) Then iPointsAcctCodeID = CInt(dt.Rows(0)("PointsAcctCodeID"))
        If dt.Columns.Contains("IncentiveRoomAcctCodeID") AndAlso Not IsDBNull(dt.Rows(0)("IncentiveRoomAcctCodeID")) Then iRoomAcctCodeID = CInt(dt.Rows(0)("IncentiveRoomAcctCodeID"))
        If dt.Columns.Contains("IncentiveResAcctCodeID") AndAlso Not IsDBNull(dt.Rows(0)("IncentiveResAcctCodeID")) Then iResAcctCodeID = CInt(dt.Rows(0)("IncentiveResAcctCodeID"))
    End Sub

    ''' <summary>True when the guest has incentive points left to redeem.</summary>
    Public Shared Function AllowRedeemIncentive(ByVal iGuestHistoryID As Integer) As Boolean
        Return ScalarDec("SELECT ISNULL(SUM(Points), 0) FROM GuestIncentive WHERE GuestHistoryID = @G AND ISNULL(Redeemed, 0) = 0", P("@G", iGuestHistoryID)) > 0
    End Function

    ''' <summary>Posts the reversal of a posting paid with incentive points (a credit of the same amount).</summary>
    Public Shared Sub RedeemTransLog(ByVal iTransLogID As Integer, ByVal dDate As Date, ByVal iEmployeeID As Integer)
        FrontOfficeDb.Exec("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID, GroupSubFolioID, HouseAcctID, OriginalTransLogID) " &
             "SELECT AcctCodeID, 'Redeemed: ' + ISNULL(Description, ''), -PostingAmount, @D, @E, ResSubFolioID, GroupSubFolioID, HouseAcctID, CashTransLogID FROM CashieringTransLog WHERE CashTransLogID = @ID",
             P("@D", dDate), P("@E", iEmployeeID), P("@ID", iTransLogID))
    End Sub

    ''' <summary>Marks the guest's incentive of a posting as redeemed.</summary>
    Public Shared Sub RedeemGuestIncentive(ByVal iTransLogID As Integer)
        FrontOfficeDb.Exec("UPDATE GuestIncentive SET Redeemed = 1 WHERE CashTransLogID = @ID", P("@ID", iTransLogID))
    End Sub

#End Region

End Class
