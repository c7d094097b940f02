Imports System.Data.SqlClient
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Interfaces

''' <summary>
''' The data of the program's reports. The statistics, listings and forecasts are computed by the
''' database: the report's stored procedure (usp_VM_&lt;report&gt;, or the procedure or table
''' function the program names) is run with the screen's choices as parameters, and its rows are
''' returned as they come. These procedures belong to the property's SQL Server database; where
''' the database does not have one, the call fails with the procedure's name and the screen shows
''' the error. Look-ups on the program's own tables (folios, card authorisations, texts, check
''' numbers) are plain queries.
''' </summary>
Partial Public Module Reports

    ''' <summary>Runs the report procedure sProcedure with the name/value pairs given; its rows in a table named sProcedure.</summary>
    Private Function Proc(ByVal sProcedure As String, ByVal ParamArray aPairs() As Object) As DataTable
        Return SQLServer.ExecSPReturnDT(sProcedure, ProcParams(aPairs), sProcedure)
    End Function

    Private Function ProcSet(ByVal sSetName As String, ByVal sProcedure As String, ByVal ParamArray aPairs() As Object) As DataSet
        Dim ds As New DataSet(sSetName)
        ds.Tables.Add(Proc(sProcedure, aPairs))
        Return ds
    End Function

    ''' <summary>The first value of the procedure's first row; 0 when it returns none.</summary>
    Private Function ProcDecimal(ByVal sProcedure As String, ByVal ParamArray aPairs() As Object) As Decimal
        Dim o As Object = SQLServer.ExecSPReturnValue(sProcedure, ProcParams(aPairs))
        If o Is Nothing OrElse IsDBNull(o) Then Return 0D
        Return CDec(o)
    End Function

    Private Function ProcParams(ByVal aPairs() As Object) As List(Of SqlParameter)
        Dim oParams As New List(Of SqlParameter)
        For i As Integer = 0 To aPairs.Length - 2 Step 2
            Dim oValue As Object = aPairs(i + 1)
            ' A list of codes (tax codes, operators) goes as one comma-separated value.
            If TypeOf oValue Is ArrayList Then oValue = String.Join(",", CType(oValue, ArrayList).ToArray().Select(Function(o) Convert.ToString(o)))
            oParams.Add(New SqlParameter(CStr(aPairs(i)), If(oValue, DBNull.Value)))
        Next
        Return oParams
    End Function

#Region "Front office"
    Public Function GetArrivalInfobyDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, Optional ByVal bPreRegOnly As Boolean = False) As DataTable
        Return Proc("usp_VM_GetArrivalInfobyDate", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sCriteria, "@PreRegOnly", bPreRegOnly)
    End Function

    Public Function GetArrivalInfobyDate_CConfNum(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, ByVal bPreRegOnly As Boolean) As DataTable
        Return Proc("usp_VM_GetArrivalInfobyDate_CConfNum", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sCriteria, "@PreRegOnly", bPreRegOnly)
    End Function

    Public Function GetDeparturesInfobyDate(ByVal dFrom As Date, ByVal dTo As Date, ByVal sSelection As String) As DataTable
        Return Proc("usp_VM_GetDeparturesInfobyDate", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sSelection)
    End Function

    Public Function GroupArrivals(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String) As DataTable
        Return Proc("usp_VM_GroupArrivals", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sCriteria)
    End Function

    Public Function GroupDepartures(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String) As DataTable
        Return Proc("usp_VM_GroupDepartures", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sCriteria)
    End Function

    Public Function GetAirportSchedule(ByVal sWhere As String) As DataTable
        Return Proc("usp_VM_GetAirportSchedule", "@Criteria", sWhere)
    End Function

    Public Function GetGroRoomList(ByVal sGroupID As String, ByVal sOrderBy As String) As DataTable
        Return Proc("usp_VM_GetGroRoomList", "@GroupID", sGroupID, "@OrderBy", sOrderBy)
    End Function

    ''' <summary>The group's first sub-folio (the lowest GroupSubFolioID); 0 when it has none.</summary>
    Public Function FirstGroupSubFolioID(ByVal iGroupAllocationID As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT MIN(GroupSubFolioID) FROM GroupSubFolio WHERE GroupID = @Group", {Param("@Group", iGroupAllocationID)}, "GroupSubFolio")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    Public Function TwoWeekForecast(ByVal dStart As Date) As DataTable
        Return Proc("usp_VM_TwoWeekForecast", "@StartDate", dStart)
    End Function

    Public Function GetGuestChkOutWithBal(ByVal sOption As String) As DataTable
        Return Proc("usp_VM_GetGuestChkOutWithBal", "@Option", sOption)
    End Function

    Public Function GuestLedgerTotal(ByVal dAsOf As Date, ByVal iOption As Integer) As Decimal
        Return ProcDecimal("usp_VM_GuestLedgerTotal", "@AsOf", dAsOf, "@Option", iOption)
    End Function

    Public Function ChargeVerification(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Return Proc("usp_VM_ChargeVerification", "@AsOf", dAsOf, "@Criteria", sWhere, "@SortBy", sSortBy)
    End Function

    Public Function InHouseList(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Return Proc("usp_VM_InHouseList", "@AsOf", dAsOf, "@Criteria", sWhere, "@SortBy", sSortBy)
    End Function

    Public Function InHouseExtras(ByVal dAsOf As Date, ByVal sWhere As String) As DataTable
        Return Proc("usp_VM_InHouseExtras", "@AsOf", dAsOf, "@Criteria", sWhere)
    End Function

    Public Function InHouseHistoryFrequency(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Return Proc("usp_VM_InHouseHistoryFrequency", "@AsOf", dAsOf, "@Criteria", sWhere, "@SortBy", sSortBy)
    End Function

    Public Function InHouseSourceList(ByVal dAsOf As Date, ByVal sWhere As String, ByVal sSortBy As String) As DataTable
        Return Proc("usp_VM_InHouseSourceList", "@AsOf", dAsOf, "@Criteria", sWhere, "@SortBy", sSortBy)
    End Function

    Public Function InHouseListDL(ByVal dAsOf As Date) As DataTable
        Return Proc("usp_VM_InHouseListDL", "@AsOf", dAsOf)
    End Function

    Public Function InHouseListPL(ByVal dAsOf As Date) As DataTable
        Return Proc("usp_VM_InHouseListPL", "@AsOf", dAsOf)
    End Function

    ''' <summary>The groups in house on the date; sOption "1" leaves out checked-out guests, "0" includes them.</summary>
    Public Function InHouseListGrps(ByVal dAsOf As Date, Optional ByVal sOption As String = "1") As DataTable
        Return Proc("usp_VM_InHouseListGrps", "@AsOf", dAsOf, "@Option", sOption)
    End Function

    Public Function InHouseListRoomMembers(ByVal dAsOf As Date, ByVal bOnlyCheckedIn As Boolean, ByVal sSortBy As String) As DataTable
        Return Proc("usp_VM_InHouseListRoomMembers", "@AsOf", dAsOf, "@OnlyCheckedIn", bOnlyCheckedIn, "@SortBy", sSortBy)
    End Function

    Public Function InHouseListRoomMemberCount(ByVal dAsOf As Date, ByVal sSortBy As String) As DataTable
        Return Proc("usp_VM_InHouseListRoomMemberCount", "@AsOf", dAsOf, "@SortBy", sSortBy)
    End Function

    Public Function InHouseListRoomMemberTotals(ByVal dAsOf As Date, ByVal bOnlyCheckedIn As Boolean) As DataTable
        Return Proc("usp_VM_InHouseListRoomMemberTotals", "@AsOf", dAsOf, "@OnlyCheckedIn", bOnlyCheckedIn)
    End Function

    Public Function InHouseOCLR(ByVal dAsOf As Date, ByVal sSortBy As String, ByVal bIncludeCBO As Boolean) As DataTable
        Return Proc("usp_VM_InHouseOCLR", "@AsOf", dAsOf, "@SortBy", sSortBy, "@IncludeCBO", bIncludeCBO)
    End Function

    Public Function AdvDeposits(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDateRange As String, ByVal iCRSPrepaid As Integer) As DataTable
        Return Proc("usp_VM_AdvDeposits", "@StartDate", dFrom, "@EndDate", dTo, "@DateRange", sDateRange, "@CRSPrepaid", iCRSPrepaid)
    End Function

    Public Function DelinquentDeposits(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDateRange As String) As DataTable
        Return Proc("usp_VM_DelinquentDeposits", "@StartDate", dFrom, "@EndDate", dTo, "@DateRange", sDateRange)
    End Function

    Public Function AdvanceSelloutReport(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Proc("usp_VM_AdvanceSelloutReport", "@StartDate", dFrom, "@EndDate", dTo)
    End Function

    Public Function GetResByOperator(ByVal iOperatorID As Integer, ByVal dArrFrom As Date, ByVal dArrTo As Date, ByVal dMadeFrom As Date, ByVal dMadeTo As Date, ByVal iResType As Integer, ByVal iPackageOnly As Integer) As DataTable
        Return Proc("usp_VM_GetResByOperator", "@OperatorID", iOperatorID, "@ArrivalFrom", dArrFrom, "@ArrivalTo", dArrTo, "@MadeFrom", dMadeFrom, "@MadeTo", dMadeTo, "@ResType", iResType, "@PackageOnly", iPackageOnly)
    End Function

    Public Function GetResByOperOver(ByVal iOperatorID As Integer, ByVal dArrFrom As Date, ByVal dArrTo As Date, ByVal dMadeFrom As Date, ByVal dMadeTo As Date, ByVal iResType As Integer) As DataTable
        Return Proc("usp_VM_GetResByOperOver", "@OperatorID", iOperatorID, "@ArrivalFrom", dArrFrom, "@ArrivalTo", dArrTo, "@MadeFrom", dMadeFrom, "@MadeTo", dMadeTo, "@ResType", iResType)
    End Function

    Public Function GetResByOperatorSAM(ByVal dFrom As Date, ByVal dTo As Date, ByVal iMarketID As Integer, ByVal iReferralID As Integer, ByVal iReasonID As Integer) As DataTable
        Return Proc("usp_VM_GetResByOperatorSAM", "@StartDate", dFrom, "@EndDate", dTo, "@MarketSegmentID", iMarketID, "@ReferralID", iReferralID, "@ReasonForStayID", iReasonID)
    End Function

    Public Function ReservationActivityReport(ByVal iOperatorID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal sField As String, ByVal sValue As String) As DataTable
        Return Proc("usp_VM_ReservationActivityReport", "@OperatorID", iOperatorID, "@StartDate", dFrom, "@EndDate", dTo, "@Field", sField, "@Value", sValue)
    End Function

    Public Function RoomHistoryPosting(ByVal dFrom As Date, ByVal dTo As Date, ByVal sFormula As String) As DataTable
        Return Proc("usp_VM_RoomHistoryPosting", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sFormula)
    End Function

    Public Function BatchConfList(ByVal dFrom As Date, ByVal dTo As Date, ByVal bByArrival As Boolean) As DataTable
        Return Proc("usp_VM_BatchConfList", "@StartDate", dFrom, "@EndDate", dTo, "@ByArrival", bByArrival)
    End Function

    Public Function PromoLetters_Arrival(ByVal dFrom As Date, ByVal dTo As Date, ByVal iPromoLetterID As Integer, ByVal bOptInOnly As Boolean, ByVal bSummary As Boolean) As DataTable
        Return Proc("usp_VM_PromoLetters_Arrival", "@StartDate", dFrom, "@EndDate", dTo, "@PromoLetterID", iPromoLetterID, "@OptInOnly", bOptInOnly, "@Summary", bSummary)
    End Function

    Public Function PromoLetters_Departure(ByVal dFrom As Date, ByVal dTo As Date, ByVal iPromoLetterID As Integer, ByVal bOptInOnly As Boolean, ByVal bSummary As Boolean) As DataTable
        Return Proc("usp_VM_PromoLetters_Departure", "@StartDate", dFrom, "@EndDate", dTo, "@PromoLetterID", iPromoLetterID, "@OptInOnly", bOptInOnly, "@Summary", bSummary)
    End Function

    Public Function PromoLetters_DateMade(ByVal dFrom As Date, ByVal dTo As Date, ByVal iPromoLetterID As Integer, ByVal bOptInOnly As Boolean, ByVal bSummary As Boolean) As DataTable
        Return Proc("usp_VM_PromoLetters_DateMade", "@StartDate", dFrom, "@EndDate", dTo, "@PromoLetterID", iPromoLetterID, "@OptInOnly", bOptInOnly, "@Summary", bSummary)
    End Function

    Public Function GetRoomRateFormatted(ByVal dBegin As Date, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer, ByVal iOption As Integer) As DataSet
        Return ProcSet("RoomRates", "usp_VM_GetRoomRateFormatted", "@BeginDate", dBegin, "@RoomTypeID", iRoomTypeID, "@Persons", iPersons, "@Option", iOption)
    End Function
#End Region

#Region "Registration cards and confirmation letters"
    Public Function RegCardList(ByVal dStart As Date, ByVal bIncludeGroups As Boolean, ByVal bIncludeIndividuals As Boolean, ByVal iGroupID As Integer) As DataTable
        Return Proc("usp_VM_RegCardList", "@StartDate", dStart, "@IncludeGroups", bIncludeGroups, "@IncludeIndividuals", bIncludeIndividuals, "@GroupID", iGroupID)
    End Function

    Public Function RegCardHeader(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Return Proc("usp_VM_RegCardHeader", "@ResSubFolioID", iResSubFolioID, "@LanguageID", iLanguageID)
    End Function

    Public Function RegCardRates(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Return Proc("usp_VM_RegCardRates", "@ResSubFolioID", iResSubFolioID, "@LanguageID", iLanguageID)
    End Function

    Public Function RegCardAvgRate(ByVal iResSubFolioID As Integer) As Decimal
        Return ProcDecimal("usp_VM_RegCardAvgRate", "@ResSubFolioID", iResSubFolioID)
    End Function

    Public Function RegCardAvgRate_IncludingPkg(ByVal iResSubFolioID As Integer) As Decimal
        Return ProcDecimal("usp_VM_RegCardAvgRate_IncludingPkg", "@ResSubFolioID", iResSubFolioID)
    End Function

    Public Function RegCard_AmtPaidOnCI(ByVal iResSubFolioID As Integer) As Decimal
        Return ProcDecimal("usp_VM_RegCard_AmtPaidOnCI", "@ResSubFolioID", iResSubFolioID)
    End Function

    ''' <summary>The name of the operator who checked the reservation in (empty when none is recorded).</summary>
    Public Function RegCard_CheckInBy(ByVal iResSubFolioID As Integer) As String
        Dim o As Object = SQLServer.ExecSPReturnValue("usp_VM_RegCard_CheckInBy", ProcParams({"@ResSubFolioID", iResSubFolioID}))
        Return If(o Is Nothing OrElse IsDBNull(o), "", Convert.ToString(o))
    End Function

    Public Function RegConfirmHeader(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Return Proc("usp_VM_RegConfirmHeader", "@ResSubFolioID", iResSubFolioID, "@LanguageID", iLanguageID)
    End Function

    Public Function RegConfirmHeaderTA(ByVal iResSubFolioID As Integer, ByVal iLanguageID As Integer) As DataTable
        Return Proc("usp_VM_RegConfirmHeaderTA", "@ResSubFolioID", iResSubFolioID, "@LanguageID", iLanguageID)
    End Function

    Public Function RegConfirmDeposit(ByVal iResSubFolioID As Integer) As DataTable
        Return Proc("usp_VM_RegConfirmDeposit", "@ResSubFolioID", iResSubFolioID)
    End Function

    ''' <summary>
    ''' The credit card authorisation of a folio (reservation sub-folio, group sub-folio or house
    ''' account): the one of the posting iCashTransLogID when given, else the latest taken on the
    ''' folio's postings; 0 when there is none. iTicketID (a point-of-sale ticket) does not narrow it.
    ''' </summary>
    Public Function GetLatestCCAuthID(ByVal iFolioID As Integer, ByVal eFolioType As SubFolioTypePreference, ByVal iCashTransLogID As Integer, ByVal iTicketID As Integer) As Integer
        Dim dt As DataTable
        If iCashTransLogID > 0 Then
            dt = Db.ExecSQLReturnDT("SELECT MAX(CCAuthID) FROM CCAuth WHERE CashTransLogID = @CTL", {Param("@CTL", iCashTransLogID)}, "CCAuth")
        Else
            Dim sColumn As String
            Select Case eFolioType
                Case SubFolioTypePreference.GroupSubFolio
                    sColumn = "GroupSubFolioID"
                Case SubFolioTypePreference.HouseAccount
                    sColumn = "HouseAcctID"
                Case Else
                    sColumn = "ResSubFolioID"
            End Select
            dt = Db.ExecSQLReturnDT("SELECT MAX(a.CCAuthID) FROM CCAuth a INNER JOIN CashieringTransLog t ON t.CashTransLogID = a.CashTransLogID WHERE t." & sColumn & " = @Folio",
                                    {Param("@Folio", iFolioID)}, "CCAuth")
        End If
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region

#Region "City ledger and checks"
    Public Function CityLedgerAcctInfo(ByVal iCLID As Integer) As DataTable
        Return Proc("usp_VM_CityLedgerAcctInfo", "@CLID", iCLID)
    End Function

    ''' <summary>The account's invoices in the period (the program's usp_VM_AcctListing).</summary>
    Public Function CityLedgerInvoiceListing(ByVal iCLID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal bDetails As Boolean) As DataTable
        Return Proc("usp_VM_AcctListing", "@CLID", iCLID, "@StartDate", dFrom, "@EndDate", dTo, "@Details", bDetails)
    End Function

    Public Function CityLedgerInvoiceSummary(ByVal iCLID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iAgingBase As Integer) As DataTable
        Return Proc("usp_VM_CityLedgerInvoiceSummary", "@CLID", iCLID, "@StartDate", dFrom, "@EndDate", dTo, "@AgingBase", iAgingBase)
    End Function

    ''' <summary>The invoice lines that the caller's WHERE clause selects.</summary>
    Public Function CLInvoicePrint(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM vw_VM_CLInvoicePrint " & sWhere, "vw_VM_CLInvoicePrint")
    End Function

    Public Function CLTotalPaymentDist(ByVal iInvoiceID As Integer) As Decimal
        Return ProcDecimal("usp_VM_CLTotalPaymentDist", "@CLInvoiceID", iInvoiceID)
    End Function

    Private Function FormTextValue(ByVal sForm As String, ByVal iLanguageID As Integer) As String
        Dim dt As DataTable = FormTextLetter(sForm, iLanguageID)
        If dt.Rows.Count = 0 Then dt = FormTextLetter(sForm, 1)
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)("Text"))
    End Function

    ''' <summary>The text printed on city ledger invoices in the language (FormText INVOICE).</summary>
    Public Function CLInvoiceText(ByVal iLanguageID As Integer) As String
        Return FormTextValue("INVOICE", iLanguageID)
    End Function

    ''' <summary>The text printed on city ledger statements in the language (FormText STATEMENT).</summary>
    Public Function CLStatementText(ByVal iLanguageID As Integer) As String
        Return FormTextValue("STATEMENT", iLanguageID)
    End Function

    ''' <summary>The text printed on travel agent commission statements (FormText TASTATEMENT).</summary>
    Public Function CLTAStatementText() As String
        Return FormTextValue("TASTATEMENT", 1)
    End Function

    ''' <summary>The text printed on owner statements (FormText OWNERSTATEMENT).</summary>
    Public Function CLOwnerStatementText() As String
        Return FormTextValue("OWNERSTATEMENT", 1)
    End Function

    ''' <summary>The next free commission check number: one above the highest used (CheckLog), 1 when none.</summary>
    Public Function GetNextCheckNumber() As Integer
        Return NextCheckNumber("TA")
    End Function

    Public Function GetNextCheckNumberOwner() As Integer
        Return NextCheckNumber("OWNER")
    End Function

    Public Function CheckNumberUsed(ByVal iCheckNumber As Integer) As Boolean
        Return CheckUsed("TA", iCheckNumber)
    End Function

    Public Function CheckNumberUsedOwner(ByVal iCheckNumber As Integer) As Boolean
        Return CheckUsed("OWNER", iCheckNumber)
    End Function

    Private Function NextCheckNumber(ByVal sPayee As String) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT MAX(CheckNumber) FROM CheckLog WHERE PayeeType = @Payee", {Param("@Payee", sPayee)}, "CheckLog")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 1
        Return CInt(dt.Rows(0)(0)) + 1
    End Function

    Private Function CheckUsed(ByVal sPayee As String, ByVal iCheckNumber As Integer) As Boolean
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT COUNT(*) FROM CheckLog WHERE PayeeType = @Payee AND CheckNumber = @Num", {Param("@Payee", sPayee), Param("@Num", iCheckNumber)}, "CheckLog")
        Return CInt(dt.Rows(0)(0)) > 0
    End Function

    ''' <summary>
    ''' Gives the check number to the travel agent's commission details, recording it in CheckLog
    ''' (one row a detail, with the clerk and time), so that the check prints and the number counts
    ''' as used.
    ''' </summary>
    Public Sub AssignCheckNumToTA(ByVal iCheckNumber As Integer, ByVal iClerkID As Integer, ByVal dUpdateTime As Date, ByVal aTADetailIDs() As Integer)
        For Each iDetailID As Integer In aTADetailIDs
            Db.ExecSQL("DELETE FROM CheckLog WHERE PayeeType = 'TA' AND DetailID = @Detail", {Param("@Detail", iDetailID)})
            Db.ExecSQL("INSERT INTO CheckLog (PayeeType, DetailID, CheckNumber, ClerkID, UpdateTime) VALUES ('TA', @Detail, @Num, @Clerk, @Time)",
                       {Param("@Detail", iDetailID), Param("@Num", iCheckNumber), Param("@Clerk", iClerkID), Param("@Time", dUpdateTime)})
        Next
    End Sub

    ''' <summary>The check number given to a travel agent commission detail; -1 when it has none.</summary>
    Public Function GetCheckNumber(ByVal iTACurrentDetailID As Integer) As Integer
        Return CheckNumberOf("TA", iTACurrentDetailID)
    End Function

    ''' <summary>The check number given to an owner detail; -1 when it has none.</summary>
    Public Function GetCheckNumberOwner(ByVal iDetailID As Integer) As Integer
        Return CheckNumberOf("OWNER", iDetailID)
    End Function

    Private Function CheckNumberOf(ByVal sPayee As String, ByVal iDetailID As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT CheckNumber FROM CheckLog WHERE PayeeType = @Payee AND DetailID = @Detail ORDER BY CheckLogID DESC LIMIT 1",
                                                 {Param("@Payee", sPayee), Param("@Detail", iDetailID)}, "CheckLog")
        If dt.Rows.Count = 0 Then Return -1
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region

#Region "Night audit reports"
    Public Function DailyReportStatRecap(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Return Proc("usp_VM_DailyReportStatRecap", "@ReportDate", dDate, "@VarFormat", iVarFmt)
    End Function

    Public Function DailyReportDetailListing(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Return Proc("usp_VM_DailyReportDetailListing", "@ReportDate", dDate, "@VarFormat", iVarFmt)
    End Function

    Public Function DailyReportDetailListingSummary(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Return Proc("usp_VM_DailyReportDetailListingSummary", "@ReportDate", dDate, "@VarFormat", iVarFmt)
    End Function

    Public Function DailyReportExemptRevenueSummary(ByVal dDate As Date, ByVal iVarFmt As Integer) As DataTable
        Return Proc("usp_VM_DailyReportExemptRevenueSummary", "@ReportDate", dDate, "@VarFormat", iVarFmt)
    End Function

    Public Function DailyReportDepositTotals(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_DailyReportDepositTotals", "@ReportDate", dDate)
    End Function

    Public Function DailyReportLedgerSummary(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_DailyReportLedgerSummary", "@ReportDate", dDate)
    End Function

    Public Function DailyReportDetailGuestLedOpeningBalance(ByVal dDate As Date) As Decimal
        Return ProcDecimal("usp_VM_DailyReportDetailGuestLedOpeningBalance", "@ReportDate", dDate)
    End Function

    Public Function DailyReportDetailGuestLedClosingBalance(ByVal dDate As Date) As Decimal
        Return ProcDecimal("usp_VM_DailyReportDetailGuestLedClosingBalance", "@ReportDate", dDate)
    End Function

    Public Function DailyReportCityLedOpenBal(ByVal dDate As Date, ByVal sLedger As String) As Decimal
        Return ProcDecimal("usp_VM_DailyReportCityLedOpenBal", "@ReportDate", dDate, "@Ledger", sLedger)
    End Function

    Public Function DailyReportCCTrans(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_DailyReportCCTrans", "@ReportDate", dDate)
    End Function

    Public Function DailyReportCCTransSummary(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_DailyReportCCTransSummary", "@ReportDate", dDate)
    End Function

    Public Function DailyReportRmTaxListing(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_DailyReportRmTaxListing", "@ReportDate", dDate)
    End Function

    Public Function DailyReportRmTaxExempt(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Proc("usp_VM_DailyReportRmTaxExempt", "@StartDate", dFrom, "@EndDate", dTo)
    End Function

    Public Function DailyReportRTSingleOcc(ByVal dDate As Date) As Decimal
        Return ProcDecimal("usp_VM_DailyReportRTSingleOcc", "@ReportDate", dDate)
    End Function

    Public Function DailyReportRTDoubleOcc(ByVal dDate As Date) As Decimal
        Return ProcDecimal("usp_VM_DailyReportRTDoubleOcc", "@ReportDate", dDate)
    End Function

    Public Function DailyReportGeneralLedger(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Proc("usp_VM_DailyReportGeneralLedger", "@StartDate", dFrom, "@EndDate", dTo)
    End Function

    Public Function DailyReportGeneralLedgerSummary(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Proc("usp_VM_DailyReportGeneralLedgerSummary", "@StartDate", dFrom, "@EndDate", dTo)
    End Function

    Public Function DailyReportGeneralLedgerToExport(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return Proc("usp_VM_DailyReportGeneralLedgerToExport", "@StartDate", dFrom, "@EndDate", dTo)
    End Function

    Public Function DailyReportOperatorTrans(ByVal dDate As Date, ByVal sWhere As String) As DataTable
        Return Proc("usp_VM_DailyReportOperatorTrans", "@ReportDate", dDate, "@Criteria", sWhere)
    End Function

    Public Function DailyReportOperatorTransSummary(ByVal dDate As Date, ByVal sWhere As String) As DataTable
        Return Proc("usp_VM_DailyReportOperatorTransSummary", "@ReportDate", dDate, "@Criteria", sWhere)
    End Function

    Public Function DailyReportOperatorTransAll(ByVal dFrom As Date, ByVal dTo As Date, ByVal sWhere As String, ByVal bExcludeDetail As Boolean) As DataTable
        Return Proc("usp_VM_DailyReportOperatorTransAll", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sWhere, "@ExcludeDetail", bExcludeDetail)
    End Function

    Public Function DailyReportOperatorCashOut(ByVal dDate As Date, ByVal sWhere As String) As DataTable
        Return Proc("usp_VM_DailyReportOperatorCashOut", "@ReportDate", dDate, "@Criteria", sWhere)
    End Function

    Public Function DailyReportOperatorCashOutTotals(ByVal dDate As Date, ByVal sOperatorIDs As String) As DataTable
        Return Proc("usp_VM_DailyReportOperatorCashOutTotals", "@ReportDate", dDate, "@OperatorIDs", sOperatorIDs)
    End Function

    Public Function DailyReportSalesMktSeg(ByVal dDate As Date, ByVal iExcludeTax As Integer) As DataTable
        Return Proc("usp_VM_DailyReportSalesMktSeg", "@ReportDate", dDate, "@ExcludeTax", iExcludeTax)
    End Function

    Public Function DailyReportSalesReasonForStay(ByVal dDate As Date, ByVal iExcludeTax As Integer) As DataTable
        Return Proc("usp_VM_DailyReportSalesReasonForStay", "@ReportDate", dDate, "@ExcludeTax", iExcludeTax)
    End Function

    Public Function DailyReportSalesReferral(ByVal dDate As Date, ByVal iExcludeTax As Integer) As DataTable
        Return Proc("usp_VM_DailyReportSalesReferral", "@ReportDate", dDate, "@ExcludeTax", iExcludeTax)
    End Function

    Public Function CreateRevTaxSummary(ByVal dFrom As Date, ByVal dTo As Date, ByVal aTaxList As ArrayList) As DataTable
        Return Proc("usp_VM_CreateRevTaxSummary", "@StartDate", dFrom, "@EndDate", dTo, "@TaxList", aTaxList)
    End Function

    Public Function RevTaxDetailReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal aTaxList As ArrayList) As DataTable
        Return Proc("usp_VM_RevTaxDetailReport", "@StartDate", dFrom, "@EndDate", dTo, "@TaxList", aTaxList)
    End Function

    Public Function OutofServiceRooms(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_OutofServiceRooms", "@ReportDate", dDate)
    End Function

    Public Function ItalyStatReport(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_ItalyStatReport", "@ReportDate", dDate)
    End Function

    Public Function LORDATIXEliteRecognition(ByVal dDate As Date) As DataTable
        Return Proc("usp_VM_LORDATIXEliteRecognition", "@ReportDate", dDate)
    End Function

    ''' <summary>The history reports of the last accounting periods (iType 0 the summary, 1 the detail).</summary>
    Public Function GetHistoryReports(ByVal iNumberAcctPeriods As Integer, ByVal iType As Integer, ByVal bDateDefined As Boolean, ByVal sWhere As String, ByVal iTaxID As Integer) As DataTable
        Return Proc("usp_VM_GetHistoryReports", "@NumberAcctPeriods", iNumberAcctPeriods, "@Type", iType, "@DateDefined", bDateDefined, "@Criteria", sWhere, "@TaxID", iTaxID)
    End Function

    ''' <summary>Whether the night audit reports leave out the month- and year-to-date columns (SystemParam.SuppressMtdYtd).</summary>
    Public Function GetSysParameterSuppressMtdYtd() As Boolean
        Dim o As Object = SQLServer.ExecSQLReturnDT("SELECT SuppressMtdYtd FROM SystemParam WHERE SystemParamID = 1", "SystemParam").Rows(0)(0)
        Return Not IsDBNull(o) AndAlso CBool(o)
    End Function
#End Region

#Region "Management, sales and revenue"
    Public Function GetStatisticsRecap(ByVal dFrom As Date, ByVal dTo As Date, ByVal bIncLastYear As Boolean, ByVal bByDayOfWeek As Boolean, ByVal sDayOfWeek As String, ByVal iExcludeTax As Integer) As DataTable
        Return Proc("usp_VM_GetStatisticsRecap", "@StartDate", dFrom, "@EndDate", dTo, "@IncLastYear", bIncLastYear, "@ByDayOfWeek", bByDayOfWeek, "@DayOfWeek", sDayOfWeek, "@ExcludeTax", iExcludeTax)
    End Function

    Public Function GetRevenueSummary(ByVal dFrom As Date, ByVal dTo As Date, ByVal bByDayOfWeek As Boolean, ByVal sSelRule As String, ByVal iExcludeTax As Integer, ByVal bTaxOption As Boolean) As DataTable
        Return Proc("usp_VM_GetRevenueSummary", "@StartDate", dFrom, "@EndDate", dTo, "@ByDayOfWeek", bByDayOfWeek, "@Criteria", sSelRule, "@ExcludeTax", iExcludeTax, "@TaxOption", bTaxOption)
    End Function

    Public Function GetOperDepSum(ByVal dFrom As Date, ByVal dTo As Date, ByVal iExcludeTax As Integer) As DataTable
        Return Proc("usp_VM_GetOperDepSum", "@StartDate", dFrom, "@EndDate", dTo, "@ExcludeTax", iExcludeTax)
    End Function

    Public Function GetCensus(ByVal dFrom As Date, ByVal dTo As Date, ByVal iExcludeTax As Integer) As DataTable
        Return Proc("usp_VM_GetCensus", "@StartDate", dFrom, "@EndDate", dTo, "@ExcludeTax", iExcludeTax)
    End Function

    Public Function OccupancyForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDayOfWeek As String, ByVal bDetail As Boolean, ByVal iGAOption As Integer, ByVal iIncludeTax As Integer) As DataTable
        Return Proc("usp_VM_OccupancyForecast", "@StartDate", dFrom, "@EndDate", dTo, "@DayOfWeek", sDayOfWeek, "@Detail", bDetail, "@GAOption", iGAOption, "@IncludeTax", iIncludeTax)
    End Function

    Public Function RevenueForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal iIncludeHLD As Integer, ByVal sDayToRun As String, ByVal iIncludeTax As Integer) As DataTable
        Return Proc("usp_VM_RevenueForecast", "@StartDate", dFrom, "@EndDate", dTo, "@IncludeHLD", iIncludeHLD, "@DayOfWeek", sDayToRun, "@IncludeTax", iIncludeTax)
    End Function

    Public Function YieldMgtForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDayOfWeek As String, ByVal iIncludeTax As Integer) As DataTable
        Return Proc("usp_VM_YieldMgtForecast", "@StartDate", dFrom, "@EndDate", dTo, "@DayOfWeek", sDayOfWeek, "@IncludeTax", iIncludeTax)
    End Function

    Public Function MarketMixForecast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, ByVal iIncludeTax As Integer) As DataTable
        Return Proc("usp_VM_MarketMixForecast", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sCriteria, "@IncludeTax", iIncludeTax)
    End Function

    Public Function MarketMixForecastGraph(ByVal dFrom As Date, ByVal dTo As Date, ByVal sCriteria As String, ByVal iIncludeTax As Integer) As DataTable
        Return Proc("usp_VM_MarketMixForecastGraph", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sCriteria, "@IncludeTax", iIncludeTax)
    End Function

    Public Function GetGroupForeCast(ByVal dFrom As Date, ByVal dTo As Date, ByVal sWhere As String, ByVal iIncludeTax As Integer) As DataTable
        Return Proc("usp_VM_GetGroupForeCast", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sWhere, "@IncludeTax", iIncludeTax)
    End Function

    Public Function GetGroupForeCastMoreThan2Wk(ByVal dFrom As Date, ByVal dTo As Date, ByVal sWhere As String, ByVal iIncludeTax As Integer) As DataTable
        Return Proc("usp_VM_GetGroupForeCastMoreThan2Wk", "@StartDate", dFrom, "@EndDate", dTo, "@Criteria", sWhere, "@IncludeTax", iIncludeTax)
    End Function

    Public Function GetForecastOtherReports(ByVal dFrom As Date, ByVal dTo As Date, ByVal iType As Integer, ByVal sSummary As String, ByVal iIncludeTax As Integer, ByVal iMoreThan2Wk As Integer) As DataTable
        Return Proc("usp_VM_GetForecastOtherReports", "@StartDate", dFrom, "@EndDate", dTo, "@Type", iType, "@Summary", sSummary, "@IncludeTax", iIncludeTax, "@MoreThan2Wk", iMoreThan2Wk)
    End Function

    Public Function ReservationOrigination(ByVal dFrom As Date, ByVal dTo As Date, ByVal iIncludeTax As Integer, ByVal iCR0 As Integer, ByVal iCR1 As Integer, ByVal iCR2 As Integer, ByVal iCR3 As Integer) As DataSet
        Return ProcSet("Reservations", "usp_VM_ReservationOrigination", "@StartDate", dFrom, "@EndDate", dTo, "@IncludeTax", iIncludeTax, "@CR0", iCR0, "@CR1", iCR1, "@CR2", iCR2, "@CR3", iCR3)
    End Function

    Public Function ReservationOriginationGraph(ByVal dFrom As Date, ByVal dTo As Date, ByVal iIncludeTax As Integer) As DataSet
        Return ProcSet("Reservations", "usp_VM_ReservationOriginationGraph", "@StartDate", dFrom, "@EndDate", dTo, "@IncludeTax", iIncludeTax)
    End Function

    Public Function RevMngProjOcc(ByVal dFrom As Date, ByVal dTo As Date, ByVal sDOWFilter As String, ByVal iComparison As Integer) As DataTable
        Return Proc("usp_VM_RevMngProjOcc", "@StartDate", dFrom, "@EndDate", dTo, "@DayOfWeek", sDOWFilter, "@Comparison", iComparison)
    End Function

    Public Function RevMngRateHistory(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRoomTypeID As Integer) As DataTable
        Return Proc("usp_VM_RevMngRateHistory", "@StartDate", dFrom, "@EndDate", dTo, "@RoomTypeID", iRoomTypeID)
    End Function

    Public Function GetPOS_SalesReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRevenueCenterID As Integer) As DataTable
        Return Proc("usp_VM_GetPOS_SalesReport", "@StartDate", dFrom, "@EndDate", dTo, "@RevenueCenterID", iRevenueCenterID)
    End Function

    Public Function GetPOS_ItemsReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRevenueCenterID As Integer) As DataTable
        Return Proc("usp_VM_GetPOS_ItemsReport", "@StartDate", dFrom, "@EndDate", dTo, "@RevenueCenterID", iRevenueCenterID)
    End Function

    Public Function GetPOS_TipsReport(ByVal dFrom As Date, ByVal dTo As Date, ByVal iRevenueCenterID As Integer) As DataTable
        Return Proc("usp_VM_GetPOS_TipsReport", "@StartDate", dFrom, "@EndDate", dTo, "@RevenueCenterID", iRevenueCenterID)
    End Function

    Public Function MaintWarrantyListReport(ByVal sFilter As String) As DataTable
        Return Proc("usp_VM_MaintWarrantyListReport", "@Criteria", sFilter)
    End Function

    ''' <summary>The work order's lines (the program's table function udf_VM_MaintWorkOrder), with the caller's extra WHERE clause.</summary>
    Public Function MaintWorkOrderReport(ByVal iMaintWorkOrderID As Integer, ByVal sWhere As String) As DataTable
        Dim p() As SqlParameter = {New SqlParameter("@ID", iMaintWorkOrderID)}
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM udf_VM_MaintWorkOrder(@ID) " & sWhere, p, "udf_VM_MaintWorkOrder")
    End Function
#End Region

End Module
