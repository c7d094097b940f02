Imports System.Data.SqlClient
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The night audit's steps (NightAudit) as the one-button audit runs them, on a new database
''' holding two checked-in stays (one taxed, one tax-exempt), a guaranteed arrival that did not
''' come and a cash payment, on the accounting date 1 April 2026.
''' </summary>
<Collection("Database")>
Public Class NightAuditStepsTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private Shared ReadOnly Day1 As Date = #4/1/2026#

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvnas" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        Run("UPDATE SystemParam SET AuditDate = '2026-03-31'",
            "DELETE FROM AccountingPeriod",
            "INSERT INTO AccountingPeriod (AcctPeriodID, StartDate, EndDate) VALUES (3, '2026-03-01', '2026-03-31'), (4, '2026-04-01', '2026-04-30'), (16, '2025-04-01', '2025-04-30')",
            "INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, PaymentMethodID, AcctPostingTypeID, CreditCardTypeID, TaxableTypeID, TaxPercent) VALUES " &
            "(1, 'RM', 'Room', 1, NULL, NULL, 1, NULL, 1, NULL), (2, 'TX', 'Room tax', 1, 1, NULL, 2, NULL, 0, 10), (3, 'CA', 'Cash', 2, NULL, 12, 12, NULL, 0, NULL), (4, 'VI', 'Visa', 2, NULL, 16, 16, 1, 0, NULL), (5, 'CL', 'Direct bill', 2, NULL, 17, 17, NULL, 0, NULL)",
            "INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, AcctCodeID) VALUES (1, 'KING', 1), (2, 'SUITE', 1)",
            "INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '102', 1), (3, '103', 2)",
            "INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, Email) VALUES (1, 'Rossi', 'Anna', 'anna@example.com'), (2, 'Berg', 'Ola', NULL), (3, 'Kim', 'Lee', NULL)",
            "INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, RoomTypeID, ArrivalDate, DepartureDate, ResStatusID, Adults, TaxStatus, SourceCodeID, MarketSegmentID) VALUES " &
            "(1, 1, 1, 1, '2026-03-31', '2026-04-03', 1, 2, 0, 6, 5), (2, 2, 2, 1, '2026-04-01', '2026-04-02', 1, 1, 1, NULL, 5), (3, 3, 3, 2, '2026-04-01', '2026-04-02', 3, 1, 0, NULL, NULL)",
            "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, ResStatusID) VALUES (11, 1, 'A', 1), (12, 2, 'A', 1), (13, 3, 'A', 3)",
            "INSERT INTO ResRateTier (ResID, TierDate, RoomRate, OverrideRate) VALUES (1, '2026-03-31', 120, 100), (1, '2026-04-01', 120, 100), (1, '2026-04-02', 120, 100), " &
            "(2, '2026-04-01', 90, 80), (3, '2026-04-01', 70, NULL)",
            "INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID) VALUES (3, 'Cash', -50, '2026-04-01 10:15:00', 1, 11)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    Private Shared Sub Run(ByVal ParamArray aSQL() As String)
        For Each sSQL As String In aSQL
            SQLServer.ExecSQL(sSQL)
        Next
    End Sub

    Private Shared Function Value(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Decimal
        Dim o As Object = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, oParams, "Value").Rows(0)(0)
        Return If(IsDBNull(o), 0D, CDec(o))
    End Function

    ''' <summary>The steps the one-button audit (frmAccNig_OneBut) runs up to the date rollover, in its order.</summary>
    Private Shared Sub RunStepsToRollover()
        Dim dDay As Date = NightAudit.GetAuditDate()
        NightAudit.SetAuditStatus(dDay, NightAudit.AuditStatus.Closing1_Complete)
        NightAudit.UpdateEarlyCheckOutsStayingOn()
        For Each dr As DataRow In NightAudit.GetPostRooms().Rows
            Cashiering.PostRoomAndTax(CInt(dr("ResID")), 1, True, True, Nothing)
        Next
        For Each dr As DataRow In NightAudit.GetPostGroups().Rows
            Cashiering.PostGroups(CInt(dr("GroupID")), 1)
        Next
        NightAudit.SetAuditStatus(dDay, NightAudit.AuditStatus.RoomsAndTaxesPosted)
        NightAudit.UpdateNightAuditRoomTax()
        NightAudit.UpdateSalesReferralTotals()
        NightAudit.UpdateSalesMarketSegmentTotals()
        NightAudit.UpdateSalesReasonForStayTotals()
        NightAudit.UpdateRoomTypeStatistics()
        NightAudit.UpdateDiscountTotals()
        NightAudit.UpdateSalesSourceTotals()
        NightAudit.UpdateCLStatistics()
        NightAudit.UpdateTravelAgentStatistics()
        NightAudit.UpdateOwnerStatistics()
        NightAudit.UpdateNAStatistics()
        NightAudit.UpdateOccupancySnapshot()
        For Each dr As DataRow In NightAudit.GetAcctCodesForTotals(dDay).Rows
            NightAudit.UpdateAccountingCodeTotals(CInt(dr("AcctCodeID")))
        Next
    End Sub

    ''' <summary>The rollover and the steps after it, then the audit's final mark.</summary>
    Private Shared Sub RunStepsFromRollover()
        Dim dDay As Date = NightAudit.GetAuditDate()
        NightAudit.RolloverAuditDate()
        NightAudit.SetAuditStatus(dDay, NightAudit.AuditStatus.TotalsUpdated_Complete)
        RunStepsAfterRollover()
        NightAudit.SetAuditStatus(dDay, NightAudit.AuditStatus.Complete_Complete)
    End Sub

    Private Shared Sub RunStepsAfterRollover()
        NightAudit.UpdateGuestLedgerBalance()
        NightAudit.UpdateCityLedgerControl()
        NightAudit.UpdateCityLedgerBalance()
        NightAudit.ArchiveData()
    End Sub

    Private Shared Function Ledger(ByVal sLedger As String, ByVal dDay As Date, ByVal sColumn As String, Optional ByVal iCLID As Integer = 0) As Decimal
        Return Value("SELECT " & sColumn & " FROM NightAuditLedgerBalance WHERE Ledger = @L AND CONVERT(date, AuditDate) = CONVERT(date, @D) AND " &
                     If(iCLID = 0, "CLID IS NULL", "CLID = @CL"), New SqlParameter("@L", sLedger), New SqlParameter("@D", dDay), New SqlParameter("@CL", iCLID))
    End Function

    ''' <summary>
    ''' The one-button audit of the day: each in-house room is charged its night's rate once (the
    ''' taxed one with its 10% tax, the exempt one without), the day's statistics count the two
    ''' rooms, the arrival and the guaranteed arrival that did not come, the guest ledger closes
    ''' with the charges less the payment, the operator's cash-out holds the payment, and the
    ''' accounting date is the next day.
    ''' </summary>
    <Fact>
    Public Sub OneButtonAuditClosesTheDay()
        Assert.Equal(1, NightAudit.GetNoShowCount())
        Dim dtPre As DataTable = NightAudit.GetPreAudit()
        Assert.Equal(2, dtPre.Rows.Count)
        Assert.Equal(10D, CDec(dtPre.Rows(0)("Tax")))
        Assert.Equal(0D, CDec(dtPre.Rows(1)("Tax")))

        RunStepsToRollover()
        RunStepsFromRollover()

        Assert.Equal(110D - 50D, CreditCard.GetFolioBalance(11, 1, False))
        Assert.Equal(80D, CreditCard.GetFolioBalance(12, 1, False))
        Assert.Equal(0D, CreditCard.GetFolioBalance(13, 1, False))
        Dim drStats As DataRow = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM NightAuditStatistics", Nothing, "NightAuditStatistics").Rows(0)
        Assert.Equal(Day1, CDate(drStats("AuditDate")).Date)
        Assert.Equal(3, CInt(drStats("TotalRooms")))
        Assert.Equal(2, CInt(drStats("OccupiedRooms")))
        Assert.Equal(3, CInt(drStats("Adults")))
        Assert.Equal(1, CInt(drStats("Arrivals")))
        Assert.Equal(1, CInt(drStats("NoShows")))
        Assert.Equal(180D, CDec(drStats("RoomRevenue")))
        Assert.Equal(10D, CDec(drStats("RoomTax")))
        Assert.Equal(50D, CDec(drStats("Payments")))
        Assert.Equal(180D, Value("SELECT AmtToday FROM NightAuditAcctTotal WHERE AcctCodeID = 1"))
        Assert.Equal(-50D + 190D, Ledger("GUEST", Day1, "ClosingBalance"))
        Dim dtCash As DataTable = NightAudit.GetOTCashOutTotal(Day1, 0)
        Assert.Equal(50D, CDec(dtCash.Select("Type = 'SYSTEM'")(0)("Cash")))
        Dim dtTrans As DataTable = NightAudit.GetOTTransLog(Day1, False)
        Assert.Equal(1, dtTrans.Rows.Count)
        Assert.Equal("101", dtTrans.Rows(0)("Room"))
        Assert.Equal(Day1.AddDays(1), NightAudit.GetAuditDate())
        Dim dAudit, dLast As Date
        Dim eStatus As NightAudit.AuditStatus
        NightAudit.GetAuditStatus(dAudit, eStatus, dLast)
        Assert.Equal(NightAudit.AuditStatus.Complete_Complete, eStatus)
    End Sub

    ''' <summary>
    ''' The pre-audit listing and the rooms on the books take a night as the reservation screens
    ''' store it (override 0) with the plan code's 10% discount at its rate less the discount (the
    ''' listing with the room tax on that).
    ''' </summary>
    <Fact>
    Public Sub AuditTakesTheRateOfANightWithoutOverride()
        Run("UPDATE ResRateTier SET OverrideRate = 0, DiscountPercentage = 10 WHERE ResID = 1")
        Dim dr As DataRow = NightAudit.GetPreAudit().Rows(0)
        Assert.Equal({108D, 10.8D}, {CDec(dr("RoomRate")), CDec(dr("Tax"))})
        NightAudit.UpdateOccupancySnapshot()
        Assert.Equal(108D, Value("SELECT RoomRevenue FROM OccupancySnapshot WHERE CONVERT(date, StayDate) = CONVERT(date, @D)", New SqlParameter("@D", Day1.AddDays(1))))
    End Sub

    ''' <summary>
    ''' An audit run again for a day it has done: no room is charged twice, and the totals,
    ''' statistics, commissions, balances and guest history of the day are the same as after
    ''' one run.
    ''' </summary>
    <Fact>
    Public Sub RunningTheDayAgainAddsNothingTwice()
        Run("INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, Commission) VALUES (7, '123', 'Agency', 10)",
            "UPDATE Reservation SET TravelAgentID = 7 WHERE ResID = 1")
        RunStepsToRollover()
        RunStepsToRollover()
        RunStepsFromRollover()
        RunStepsAfterRollover()

        Assert.Equal(2D, Value("SELECT COUNT(*) FROM CashieringTransLog WHERE AcctCodeID = 1"))
        Assert.Equal(2D, Value("SELECT COUNT(*) FROM NightAuditRoomTax"))
        Assert.Equal(180D, Value("SELECT AmtToday FROM NightAuditAcctTotal WHERE AcctCodeID = 1"))
        Assert.Equal(2D, Value("SELECT RoomNights FROM SalesMarketSegmentStats WHERE MarketSegmentID = 5 AND AcctPeriodID = 4"))
        Assert.Equal(100D, Value("SELECT CurrentYearRoomRev FROM SalesSourceTotal WHERE SourceCodeID = 6"))
        Assert.Equal(10D, Value("SELECT Commission FROM TACurrentDetail WHERE ResID = 1"))
        Assert.Equal(1D, Value("SELECT COUNT(*) FROM NightAuditLedgerBalance WHERE Ledger = 'GUEST'"))
        Assert.Equal(1D, Value("SELECT NumberOfNights FROM GuestHistory WHERE GuestHistoryID = 1"))
        Assert.Equal(Day1.AddDays(1), NightAudit.GetAuditDate())
    End Sub

    ''' <summary>
    ''' Two audited days across a month's end: a code's total of the day, of the month (begun
    ''' again in April) and of the year; a source's period figures, whose new period starts from
    ''' last year's figures of the same period (a period's row kept from last year moves them to
    ''' last year's on its first day); and the stay history added night by night.
    ''' </summary>
    <Fact>
    Public Sub TotalsOfTheDayMonthAndYear()
        Run("UPDATE SystemParam SET AuditDate = '2026-03-30'",
            "INSERT INTO SalesSourceTotal (SourceCodeID, AcctPeriodID, CurrentYearNights, CurrentYearRoomRev, CurrentYearRackRev) VALUES (6, 16, 40, 4000, 4800), (7, 4, 30, 2500, 2700)",
            "UPDATE Reservation SET SourceCodeID = 7 WHERE ResID = 2")
        RunStepsToRollover()
        RunStepsFromRollover()
        RunStepsToRollover()
        RunStepsFromRollover()

        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT AuditDate, AmtToday, AmtMTD, AmtYTD FROM NightAuditAcctTotal WHERE AcctCodeID = 1 ORDER BY AuditDate", Nothing, "T")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal({100D, 100D, 100D}, {CDec(dt.Rows(0)("AmtToday")), CDec(dt.Rows(0)("AmtMTD")), CDec(dt.Rows(0)("AmtYTD"))})
        Assert.Equal({180D, 180D, 280D}, {CDec(dt.Rows(1)("AmtToday")), CDec(dt.Rows(1)("AmtMTD")), CDec(dt.Rows(1)("AmtYTD"))})
        Assert.Equal(-50D, Value("SELECT AmtMTD FROM NightAuditAcctTotal WHERE AcctCodeID = 3"))
        Assert.Equal(100D, Value("SELECT CurrentYearRoomRev FROM SalesSourceTotal WHERE SourceCodeID = 6 AND AcctPeriodID = 3"))
        Dim drApril As DataRow = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM SalesSourceTotal WHERE SourceCodeID = 6 AND AcctPeriodID = 4", Nothing, "T").Rows(0)
        Assert.Equal({1D, 100D, 120D, 40D, 4000D}, {CDec(drApril("CurrentYearNights")), CDec(drApril("CurrentYearRoomRev")), CDec(drApril("CurrentYearRackRev")),
                                                    CDec(drApril("LastYearNights")), CDec(drApril("LastYearRoomRev"))})
        Dim drKept As DataRow = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM SalesSourceTotal WHERE SourceCodeID = 7 AND AcctPeriodID = 4", Nothing, "T").Rows(0)
        Assert.Equal({1D, 80D, 30D, 2500D}, {CDec(drKept("CurrentYearNights")), CDec(drKept("CurrentYearRoomRev")), CDec(drKept("LastYearNights")), CDec(drKept("LastYearRoomRev"))})
        Assert.Equal(2D, Value("SELECT NumberOfNights FROM GuestHistory WHERE GuestHistoryID = 1"))
        Assert.Equal(200D, Value("SELECT TotalRoomRevenue FROM GuestHistory WHERE GuestHistoryID = 1"))
    End Sub

    ''' <summary>
    ''' The balances of two closed days: the guest ledger opens with the day before's close; a
    ''' folio balance moved to a city ledger account leaves the guest ledger and enters the city
    ''' ledger, whose control balance is the sum of its accounts'.
    ''' </summary>
    <Fact>
    Public Sub LedgerBalancesCarryFromDayToDay()
        Run("INSERT INTO CityLedger (CLID, CLAcct) VALUES (21, 'ACME'), (22, 'BETA')",
            "INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, CLID) VALUES (1, 'Old invoice', 30, '2026-03-15', 1, 22)")
        RunStepsToRollover()
        RunStepsFromRollover()
        ' Berg's folio pays 80 by direct bill to ACME as the folio screen posts it: the folio's payment billed to the account, then the account's charge.
        Run("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID, CLID) VALUES (5, 'Direct bill', -80, '2026-04-02 11:00:00', 1, 12, 21)")
        Cashiering.PostCLXfer(Day1.AddDays(1), 1, 21, 12, 0, 0, CInt(Value("SELECT MAX(CashTransLogID) FROM CashieringTransLog")), 5, "Direct bill", 80D, False)
        RunStepsToRollover()
        RunStepsFromRollover()

        Dim dDay2 As Date = Day1.AddDays(1)
        Assert.Equal(140D, Ledger("GUEST", Day1, "ClosingBalance"))
        Assert.Equal(140D, Ledger("GUEST", dDay2, "OpeningBalance"))
        Assert.Equal(110D, Ledger("GUEST", dDay2, "Debits"))
        Assert.Equal(-80D, Ledger("GUEST", dDay2, "Credits"))
        Assert.Equal(170D, Ledger("GUEST", dDay2, "ClosingBalance"))
        Assert.Equal(30D, Ledger("CITY", dDay2, "OpeningBalance"))
        Assert.Equal(110D, Ledger("CITY", dDay2, "ClosingBalance"))
        Assert.Equal(80D, Ledger("CITY", dDay2, "ClosingBalance", 21))
        Assert.Equal(30D, Ledger("CITY", dDay2, "ClosingBalance", 22))
    End Sub

    ''' <summary>
    ''' No-shows: a guaranteed or held arrival due by the accounting date that has not checked in
    ''' is unresolved (the one-button audit waits for it); cancelled, it no longer is. The day's
    ''' statistics count an arrival of the day that did not come, cancelled on its day.
    ''' </summary>
    <Fact>
    Public Sub NoShowsAreTheArrivalsThatDidNotCome()
        Run("INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID) VALUES (4, 3, '2026-03-30', '2026-04-02', 4), (5, 3, '2026-04-02', '2026-04-03', 3)")
        Assert.Equal(2, NightAudit.GetNoShowCount())
        ' The no-show list cancels the guaranteed arrival's folio (and with its last folio the
        ' reservation), logging the cancellation on the day it was due.
        Reservation.UpdateSubFolioResStatus(3, "A", ReservationStatus.Canceled)
        Run("INSERT INTO ResModLog (ResID, ModDate, FieldName, OldValue, NewValue, ModByID) VALUES (3, '2026-04-01 23:10:00', 'CXL', '', '3 (Main Reservation)', 1)",
            "UPDATE Reservation SET ResStatusID = 5 WHERE ResID = 4")
        Assert.Equal(0, NightAudit.GetNoShowCount())

        RunStepsToRollover()
        Assert.Equal(1D, Value("SELECT NoShows FROM NightAuditStatistics"))
    End Sub

End Class
