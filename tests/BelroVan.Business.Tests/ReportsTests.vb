' Checks the report, folio, availability and room rack queries against one small seeded hotel,
' where each assert's expected figure can be traced to the rows the constructor inserts. Every
' test gets a fresh database file in its own temporary folder, found through the BELROVAN_DB
' environment variable, and Dispose tears it down again. Because that variable is process-wide,
' the class shares the "Database" collection, and xUnit runs the tests of one collection one after
' another. Some tests add rows of their own (a block, qualifiers, city ledger postings, recorded
' audit figures) before asserting, so their results depend on running inside that test only.
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The report, folio and availability data (Business.Reports and the room rack and availability
''' of RoomRack and Reservation) as the screens call them, on a small hotel of a new database
''' file: three KING rooms and a SUITE, the accounting date 10 March 2026; Jones checked in from
''' the 8th to the 10th on a folio billed to a city ledger account, Smith guaranteed for the 10th
''' and 11th, Brown's canceled arrival, and the group Acme Tour with two of its four rooms picked up.
''' </summary>
<Collection("Database")>
Public Class ReportsTests
    Implements IDisposable

    ''' <summary>
    ''' The per-test temporary folder that holds the database file; Dispose deletes it with all its
    ''' contents.
    ''' </summary>
    Private ReadOnly mFolder As String
    ''' <summary>
    ''' The stay dates the asserts pass to the queries; the 10th is the accounting date that follows
    ''' the stored audit date of the 9th.
    ''' </summary>
    Private Shared ReadOnly Mar8 As Date = #3/8/2026#, Mar9 As Date = #3/9/2026#, Mar10 As Date = #3/10/2026#, Mar11 As Date = #3/11/2026#

    ''' <summary>
    ''' Creates a unique folder, points BELROVAN_DB at a file inside it, initializes the data layer
    ''' and then seeds the hotel.
    ''' </summary>
    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvrep" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        ' Folio 12 (Jones) gets room 100 and tax 10 on the 8th and 9th (each tax row points at its
        ' room row through ParentTransLogID), a cash payment of -60 and a void 999 charge. Its
        ' non-void balance is therefore 160. Folio 11 (Smith) holds a -50 payment made before
        ' arrival.
        For Each sSQL As String In {
            "UPDATE SystemParam SET AuditDate = '2026-03-09'",
            "INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, AcctCodeID) VALUES (1, 'KING', 'King', 1), (2, 'SUITE', 'Suite', 1)",
            "INSERT INTO Room (RoomID, RoomNumber, RoomTypeID, HskpStatus) VALUES (1, '101', 1, 1), (2, '102', 1, 2), (3, '103', 1, 1), (4, '201', 2, 1)",
            "INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (1, 'Smith', 'Ann'), (2, 'Jones', 'Bob'), (3, 'Brown', 'Cy'), (4, 'Green', 'Di'), (5, 'White', 'Ed'), (6, 'Acme', 'Tour')",
            "INSERT INTO GroupAllocation (GroupAllocationID, GroupName, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID) VALUES (7, 'Acme Tour', 6, '2026-03-10', '2026-03-12', 4)",
            "INSERT INTO GroupAllocationDetail (GroupID, RoomTypeID, DateReserved, RoomRate, NumberRoomsAllocated) VALUES (7, 1, '2026-03-10', 80, 4), (7, 1, '2026-03-11', 80, 4)",
            "INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, Adults, RoomTypeID, RoomID, ResStatusID, GroupID, DateMade) VALUES " &
                "(1, 1, '2026-03-10', '2026-03-12', 2, 1, 1, 3, NULL, '2026-02-01'), (2, 2, '2026-03-08', '2026-03-10', 1, 1, 2, 1, NULL, '2026-03-08'), " &
                "(3, 3, '2026-03-10', '2026-03-11', 1, 2, 4, 5, NULL, '2026-02-02'), (4, 4, '2026-03-10', '2026-03-12', 2, 1, NULL, 4, 7, '2026-02-03'), " &
                "(5, 5, '2026-03-10', '2026-03-12', 1, 1, NULL, 4, 7, '2026-02-03')",
            "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, CLID) VALUES (11, 1, 'A', NULL), (12, 2, 'A', 5), (13, 3, 'A', NULL), (14, 4, 'A', NULL), (15, 5, 'A', NULL)",
            "INSERT INTO ResRateTier (ResID, TierDate, RoomRate, DiscountPercentage) VALUES (1, '2026-03-10', 100, NULL), (1, '2026-03-11', 100, 10), (2, '2026-03-08', 100, NULL), " &
                "(2, '2026-03-09', 100, NULL), (4, '2026-03-10', 80, NULL), (4, '2026-03-11', 80, NULL), (5, '2026-03-10', 80, NULL), (5, '2026-03-11', 80, NULL)",
            "INSERT INTO CityLedger (CLID, CLAcct, Company, Addr1, City) VALUES (5, 'ACME', 'Acme Corp', '1 Main St', 'Springfield')",
            "INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID) VALUES " &
                "(1, 'RM', 'Room', 1, NULL, 1), (2, 'TX', 'Room tax', 1, 1, 1), (3, 'CA', 'Cash', 2, NULL, 12)",
            "INSERT INTO CashieringTransLog (CashTransLogID, AcctCodeID, PostingAmount, PostedDate, ResSubFolioID, ParentTransLogID, Void) VALUES " &
                "(21, 1, 100, '2026-03-08', 12, NULL, 0), (22, 2, 10, '2026-03-08', 12, 21, 0), (23, 1, 100, '2026-03-09', 12, NULL, 0), (24, 2, 10, '2026-03-09', 12, 23, 0), " &
                "(25, 3, -60, '2026-03-09', 12, NULL, 0), (26, 1, 999, '2026-03-09', 12, NULL, 1), (27, 3, -50, '2026-03-01', 11, NULL, 0)"}
            ' Runs the statements in list order, so the rooms, guests and folios exist before the
            ' rows that refer to them.
            SQLServer.ExecSQL(sSQL)
        Next
    End Sub

    ''' <summary>
    ''' Disposes the data layer before deleting the folder, and clears the variable so no later test
    ''' picks up this path.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' Joins the column's values in the table's own row order, so an assert on the result also
    ''' checks the query's sort order.
    ''' </summary>
    Private Shared Function Names(ByVal dt As DataTable, Optional ByVal sColumn As String = "LastName") As String
        Return String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(sColumn))))
    End Function

    ''' <summary>
    ''' Sorts the values before joining them, for queries whose row order the assert does not care
    ''' about.
    ''' </summary>
    Private Shared Function Sorted(ByVal dt As DataTable, ByVal sColumn As String) As String
        Return String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(sColumn))).OrderBy(Function(s) s))
    End Function

    <Fact>
    Public Sub ArrivalsAndDeparturesOfADayTakeTheirReservationsAndTheScreensConditions()
        ' The arrivals screen's condition; the canceled arrival (Brown) is never listed.
        Assert.Equal("Green,Smith,White", Names(Reports.GetArrivalInfobyDate(Mar10, Mar10, "( Status <> 'OUT' )", False)))
        ' The group clause drops Green and White, and the Status clauses leave Smith, who has not
        ' checked in.
        Assert.Equal("Smith", Names(Reports.GetArrivalInfobyDate(Mar10, Mar10, " Status <> 'IN'  AND  ( GroupID IS NULL )  AND ( Status <> 'OUT' )", False)))
        ' A range from the 9th to the 11th still finds only the group's two arrivals of the 10th.
        Assert.Equal("Green,White", Names(Reports.GetArrivalInfobyDate(Mar9, Mar11, " ( GroupName = 'Acme Tour' )", False)))
        Dim dtArr As DataTable = Reports.GetArrivalInfobyDate(Mar10, Mar10, "", False)
        ' Smith's rate is the tier of his arrival night, 100; the 10% discount applies only to the
        ' 11th.
        Assert.Equal(100D, CDec(dtArr.Select("LastName = 'Smith'")(0)("Rate")))
        Assert.Empty(Reports.GetArrivalInfobyDate_CConfNum(Mar10, Mar10, "", False).Rows)

        ' The departures of the downtime report start their condition with "and".
        Dim dtDep As DataTable = Reports.GetDeparturesInfobyDate(Mar10, Mar10, "and Status <> 'OUT' ")
        ' Jones is the only stay departing the 10th; his 160 balance is the non-void folio total
        ' worked out in the constructor.
        Assert.Equal("Jones", Names(dtDep))
        Assert.Equal(160D, CDec(dtDep.Rows(0)("Balance")))

        Dim dtGroups As DataTable = Reports.GroupArrivals(Mar10, Mar10, "")
        Assert.Equal("Acme Tour", CStr(dtGroups.Rows(0)("GroupName")))
        ' RoomsAllocated comes from the group allocation (4 a night); RoomsReserved counts the
        ' group's reservations, Green and White.
        Assert.Equal(4, CInt(dtGroups.Rows(0)("RoomsAllocated")))
        Assert.Equal(2, CInt(dtGroups.Rows(0)("RoomsReserved")))
        Assert.Equal("Green,White", Names(Reports.GetGroRoomList("7", "GuestName, RoomNumber")))
    End Sub

    <Fact>
    Public Sub GuestsAreInTheHouseFromArrivalToTheirCheckOut()
        ' Brown's second stay: checked in from the 5th and departing the 9th in room 103, with no
        ' folio.
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, Adults, RoomTypeID, RoomID, ResStatusID) VALUES (6, 3, '2026-03-05', '2026-03-09', 1, 1, 3, 2)")
        ' On the 8th both Brown's stay and Jones' stay span the date.
        Assert.Equal("Brown,Jones", Names(Reports.InHouseList(Mar8, "", "Name")))
        ' Checked out on the 9th: in the house that day only with the day's check-outs.
        Assert.Equal("Jones", Names(Reports.InHouseList(Mar9, "", "ROOM")))
        Assert.Equal(1, CInt(Reports.InHouseListRoomMemberTotals(Mar9, True).Rows(0)("TotalRooms")))
        ' Still checked in on his departure day.
        Assert.Equal("Jones", Names(Reports.InHouseList(Mar10, " WHERE GroupName IS NULL ", "ROOM")))
        ' What the guests in the house owe: Jones' postings up to the day, the void one aside.
        Assert.Equal(160D, Reports.GuestLedgerTotal(Mar9, 1))
        ' On the 8th only postings 21 and 22 (100 + 10) are counted; the 9th adds 100 + 10 - 60,
        ' giving 160.
        Assert.Equal(110D, Reports.GuestLedgerTotal(Mar8, 1))
    End Sub

    <Fact>
    Public Sub CashieringFolioHasItsHeaderAndLinesWithTheBalance()
        ' Folio 12 bills to city ledger account 5, so the header's billing address is that
        ' account's.
        Dim dtHdr As DataTable = Reports.CashieringFolioHeader(12)
        Assert.Equal("Jones, Bob", CStr(dtHdr.Rows(0)("GuestName")))
        Assert.Equal("102", CStr(dtHdr.Rows(0)("RoomNumber")))
        Assert.Equal("Springfield", CStr(dtHdr.Rows(0)("BillCity")))
        Assert.Equal(5, CInt(dtHdr.Rows(0)("CityLegerAcct")))
        Assert.Equal(160D, CDec(dtHdr.Rows(0)("Balance")))

        ' Every line that is not void, oldest first, with the balance after it.
        Dim dtLines As DataTable = Reports.CashieringFolioRSF(12, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
        ' The void posting 26 is left out even though it has a number inside the range.
        Assert.Equal("21,22,23,24,25", Names(dtLines, "CashTransLogID"))
        ' Running balance after each line: 100, then 110, 210, 220 and 220 - 60 = 160; the first
        ' row is skipped.
        Assert.Equal({110D, 210D, 220D, 160D}, dtLines.Rows.Cast(Of DataRow).Skip(1).Select(Function(r) CDec(r("Balance"))).ToArray())
        ' The screen's filters: the dates, a posting code, one posting with its taxes.
        Assert.Equal("23,24,25", Names(Reports.CashieringFolioRSF(12, Mar9, Mar9, 0, 0, 0), "CashTransLogID"))
        ' Filtering on accounting code 3 (cash) leaves only the payment.
        Assert.Equal("25", Names(Reports.CashieringFolioRSF(12, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 3, 0, 0), "CashTransLogID"))
        ' Selecting posting 21 also brings posting 22, whose ParentTransLogID is 21.
        Assert.Equal("21,22", Names(Reports.CashieringFolioRSF(12, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 21), "CashTransLogID"))
        Dim dtSum As DataTable = Reports.CashieringFolioRSFSummary(12, VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, 0, 0, 0)
        ' RM adds the two 100 room postings; the void 999 room posting is not included.
        Assert.Equal(200D, CDec(dtSum.Select("AcctCode = 'RM'")(0)("PostedAmt")))

        ' The batch prints the folios of the day's departures.
        Assert.Equal("12", Names(Reports.CashieringFolioList(True, True, 0), "ResSubFolioID"))
        ' With the second flag false the batch returns no folio on this data.
        Assert.Empty(Reports.CashieringFolioList(True, False, 0).Rows)
    End Sub

    <Fact>
    Public Sub AvailabilityAndRoomRackShowTheRoomsByTypeAndDate()
        ' Blocks the suite, room 201, for the 11th only.
        SQLServer.ExecSQL("INSERT INTO MaintRoomBlock (RoomID, BlockDate) VALUES (4, '2026-03-11')")
        ' Reads three days from the 10th onward as Day1 to Day3.
        Dim dt As DataTable = Reservation.GetRoomAvailability(Mar10).Tables("RoomAva")
        Dim rKing As DataRow = dt.Select("RoomType = 'KING' AND IncludeInOcc = 'TOTAL AVAIL'")(0)
        ' Three KING rooms: Smith's and the two group rooms sold the 10th and 11th, Jones gone.
        Assert.Equal({0, 0, 3}, {CInt(rKing("Day1")), CInt(rKing("Day2")), CInt(rKing("Day3"))})
        ' The group row shows the group's two reserved rooms on the 10th and 11th and nothing on
        ' the 12th, the day it departs.
        Dim rGroup As DataRow = dt.Select("IncludeInOcc = 'GROUP'")(0)
        Assert.Equal("Acme Tour", CStr(rGroup("GroupName")))
        Assert.Equal({2, 2, 0}, {CInt(rGroup("Day1")), CInt(rGroup("Day2")), CInt(rGroup("Day3"))})
        ' The SUITE is blocked the 11th (Brown's stay is canceled).
        Dim rSuite As DataRow = dt.Select("RoomType = 'SUITE'")(0)
        ' Brown's cancelled stay leaves the suite free on the 10th; the block takes it on the
        ' 11th.
        Assert.Equal({1, 0}, {CInt(rSuite("Day1")), CInt(rSuite("Day2"))})
        Assert.Equal(1, CInt(dt.Select("IncludeInOcc = 'TOTAL OOO'")(0)("Day2")))
        ' The row with RoomTypeID 0 is the all-types total: 0 KING plus 1 SUITE on the 10th.
        Assert.Equal(1, CInt(dt.Select("IncludeInOcc = 'TOTAL AVAIL' AND RoomTypeID = 0")(0)("Day1")))

        ' The printed rack on the accounting date: Jones leaves today from 102.
        Dim dtRack As DataTable = RoomRack.GetRoomRackReport(0, 0, "", "", "RoomNumber")
        ' The rack uses the accounting date; every room is listed in room-number order whatever
        ' its status.
        Assert.Equal("101,102,103,201", Names(dtRack, "RoomNumber"))
        ' Only 102 is due out, since Jones' stay departs on the accounting date.
        Assert.Equal("102", Names(RoomRack.GetRoomRackReport(0, 0, " WHERE  (RoomStatus = 'Due') ", "", "RoomNumber"), "RoomNumber"))
        ' Vacant and clean, then also blocked to a reservation arriving today (Smith's 101).
        Assert.Equal("101,103,201", Names(RoomRack.GetRoomRackReport(0, 0, " WHERE  (RoomStatus = 'Out') AND (Condition = 'Clean' OR Condition = 'C & Inspd') ", "", "RoomNumber"), "RoomNumber"))
        ' The RoomBlock clause keeps 101, the room Smith's arrival of the day is booked into, and
        ' drops 103 and 201.
        Assert.Equal("101", Names(RoomRack.GetRoomRackReport(0, 0, " WHERE  (RoomStatus = 'Out') AND ((Condition = 'Clean' OR Condition = 'C & Inspd') AND RoomBlock <> 3) ", "", "RoomNumber"), "RoomNumber"))
        ' Room 101 gets both qualifiers and room 103 gets only the first.
        SQLServer.ExecSQL("INSERT INTO RoomQualifierType (QualifierTypeID, Description) VALUES (1, 'Ocean'), (2, 'Balcony')")
        SQLServer.ExecSQL("INSERT INTO RoomQualifier (RoomID, QualifierTypeID) VALUES (1, 1), (1, 2), (3, 1)")
        ' With "AND" a room needs every listed qualifier, so only 101 qualifies; with "OR" any one
        ' is enough, which adds 103.
        Assert.Equal("101", Names(RoomRack.GetRoomRackReport(0, 2, " QualifierTypeID In (1,2)", "AND", "RoomNumber"), "RoomNumber"))
        Assert.Equal("101,103", Names(RoomRack.GetRoomRackReport(0, 2, " QualifierTypeID In (1,2)", "OR", "RoomNumber"), "RoomNumber"))
    End Sub

    <Fact>
    Public Sub RegistrationCardsAndLettersOfTheArrivals()
        ' Both flags set returns Smith's and the group's folios; Brown's cancelled folio 13 is
        ' never listed.
        Assert.Equal("11,14,15", Sorted(Reports.RegCardList(Mar10, True, True, 0), "ResSubFolioID"))
        ' The first flag cleared drops the group folios; the second cleared with group 7 keeps
        ' only that group's.
        Assert.Equal("11", Sorted(Reports.RegCardList(Mar10, False, True, 0), "ResSubFolioID"))
        Assert.Equal("14,15", Sorted(Reports.RegCardList(Mar10, True, False, 7), "ResSubFolioID"))
        ' Smith's nights: 100, then 100 less 10 %.
        Assert.Equal({100D, 90D}, Reports.RegCardRates(11, 1).Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Rate"))).ToArray())
        ' Average of Smith's two nights: (100 + 90) / 2 = 95.
        Assert.Equal(95D, Reports.RegCardAvgRate(11))
        ' The -50 posted to Smith's folio before arrival is reported as 50 paid.
        Assert.Equal(50D, Reports.RegCard_AmtPaidOnCI(11))
        ' Guaranteed with a deposit: the advance deposit letter.
        SQLServer.ExecSQL("INSERT INTO FormText (FormTextID, Form, LanguageID, Text) VALUES (101, 'GTD', 1, 'Guaranteed'), (102, 'ADV', 1, 'Deposit received')")
        ' Smith is guaranteed and has that 50 on his folio, so the header takes the ADV letter
        ' rather than GTD.
        Dim dtHdr As DataTable = Reports.RegConfirmHeader(11, 1)
        Assert.Equal(50D, CDec(dtHdr.Rows(0)("AdvDeposit")))
        Assert.Equal("Deposit received", CStr(dtHdr.Rows(0)("Text")))
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName) VALUES (9, 'ANN', 'Ann', 'Clerk')")
        ' The check-in entry in Jones' modification log names employee 9, reported as first and
        ' last name.
        SQLServer.ExecSQL("INSERT INTO ResModLog (ResID, ModDate, FieldName, OldValue, NewValue, ModByID) VALUES (2, '2026-03-08', 'CheckIn', 'GTD', 'IN', 9)")
        Assert.Equal("Ann Clerk", Reports.RegCard_CheckInBy(12))
        ' Smith's reservation has no check-in entry, which gives an empty string rather than an
        ' error.
        Assert.Equal("", Reports.RegCard_CheckInBy(11))
    End Sub

    <Fact>
    Public Sub CityLedgerAgesItsPostingsAndCountsItsPayments()
        ' Account 5 gets 200 on 15 January and 100 on 20 March.
        SQLServer.ExecSQL("INSERT INTO CashieringTransLog (CashTransLogID, AcctCodeID, PostingAmount, PostedDate, CLID, Void) VALUES (31, 1, 200, '2026-01-15', 5, 0), (32, 1, 100, '2026-03-20', 5, 0)")
        SQLServer.ExecSQL("INSERT INTO CLInvoice (CLInvoiceID, CLID, InvoiceNumber) VALUES (41, 5, 'INV41')")
        SQLServer.ExecSQL("INSERT INTO CLInvoiceDetail (CLID, CLInvoiceID, CashTransLogID, AcctCodeID, PostingDate, InvoiceAmt) VALUES (5, 41, 31, 1, '2026-01-15', 200)")
        SQLServer.ExecSQL("INSERT INTO CLPayment (CLPaymentID, CLID, PaymentAmount, PaymentDate, Void) VALUES (51, 5, -150, '2026-03-01', 0), (52, 5, -70, '2026-03-02', 1)")
        ' Payment 51 applies -100 of its -150 to invoice 41; payment 52 is void.
        SQLServer.ExecSQL("INSERT INTO CLPayDis (CLPaymentID, CLInvoiceID, Amount) VALUES (51, 41, -100), (52, 41, -70)")

        ' The invoices are aged as of 31 March.
        Dim r As DataRow = Reports.CityLedgerInvoiceSummary(5, VM_Date.gdatDefaultDate, #3/31/2026#, 1).Rows(0)
        Assert.Equal(300D, CDec(r("Balance")))
        ' 20 March is 11 days before the aging date and falls in the current bucket; 15 January is
        ' 75 days before and falls between 60 and 90.
        Assert.Equal(100D, CDec(r("CurrentTo30")))
        Assert.Equal(200D, CDec(r("SixtyToNinety")))
        ' Only payment 51 counts: 150 paid less the 100 applied leaves 50 unapplied, while the
        ' void payment's 70 is ignored.
        Assert.Equal(50D, CDec(r("UnappliedCredits")))
        ' Only the non-void distribution to invoice 41, 100, is totalled.
        Assert.Equal(100D, Reports.CLTotalPaymentDist(41))
        Assert.Equal("INV41", Names(Reports.CLInvoicePrint(" WHERE CLInvoiceID = 41"), "InvoiceNumber"))
        Assert.Equal("Acme Corp", CStr(Reports.CityLedgerAcctInfo(5).Rows(0)("Company")))
    End Sub

    <Fact>
    Public Sub NightAuditReportsAddUpTheDay()
        ' The 9th: Jones alone stayed, at the 100 room charge posted.
        Dim r As DataRow = Reports.DailyReportStatRecap(Mar9, 0).Rows(0)
        ' Only Jones occupies a room on the 9th: 1 of the 4 rooms is 25%, at the 100 room charge.
        Assert.Equal(1D, CDec(r("DailyRoomsOcc")))
        Assert.Equal(25D, CDec(r("DailyOccPercent")))
        Assert.Equal(100D, CDec(r("ADR")))
        ' Month to date counts Jones on the 8th and the 9th.
        Assert.Equal(2D, CDec(r("MTDRoomsOcc")))

        Dim dtDep As DataTable = Reports.DailyReportDepositTotals(Mar9)
        ' The 60 is the day's cash payment; the month adds Smith's 50 from the 1st, giving 110.
        Assert.Equal(60D, CDec(dtDep.Select("AcctPostingType = 'Cash'")(0)("AmtToday")))
        Assert.Equal(110D, CDec(dtDep.Select("AcctPostingType = 'Cash'")(0)("AmtMTD")))

        ' The taxes' columns: the list gets the tax codes, the lines their taxes.
        Dim aTaxList As New ArrayList(5)
        ' The report writes the tax codes into the list, five entries here, padding the unused
        ' slots with empty strings.
        Dim dtTax As DataTable = Reports.RevTaxDetailReport(Mar8, Mar9, aTaxList)
        Assert.Equal({"TX", "", "", "", ""}, aTaxList.Cast(Of String).ToArray())
        ' One line each for the 8th and the 9th, each carrying its 10 room tax in the first tax
        ' column.
        Assert.Equal({10D, 10D}, dtTax.Rows.Cast(Of DataRow).Select(Function(x) CDec(x("Tax1"))).ToArray())

        ' The guest ledger: Smith's deposit and Jones' first night before the 9th, then his second night and payment.
        Assert.Equal(60D, Reports.DailyReportDetailGuestLedOpeningBalance(Mar9))
        ' Opening: -50 + 110 = 60; closing: 60 + 100 + 10 - 60 = 110.
        Assert.Equal(110D, Reports.DailyReportDetailGuestLedClosingBalance(Mar9))
        ' AcctTypeID 2 matches only the cash code, and the 9th has one cash posting.
        Assert.Equal(1, Reports.DailyReportOperatorTrans(Mar9, " WHERE (AcctTypeID = 2 ) ").Rows.Count)

        ' A day the night audit closed counts as it recorded it.
        SQLServer.ExecSQL("INSERT INTO NightAuditStatistics (AuditDate, TotalRooms, OccupiedRooms, RoomRevenue) VALUES ('2026-03-08', 4, 3, 300)")
        ' Recorded figures for the 9th's guest ledger, different from the computed 110, to show
        ' which source the report takes.
        SQLServer.ExecSQL("INSERT INTO NightAuditLedgerBalance (AuditDate, Ledger, OpeningBalance, ClosingBalance) VALUES ('2026-03-09', 'GUEST', 55, 105)")
        ' The recorded 3 occupied on the 8th replaces the computed 1, plus 1 for the 9th, giving
        ' 4.
        Assert.Equal(4D, CDec(Reports.DailyReportStatRecap(Mar9, 0).Rows(0)("MTDRoomsOcc")))
        Assert.Equal(105D, Reports.DailyReportDetailGuestLedClosingBalance(Mar9))
    End Sub

    <Fact>
    Public Sub ForecastsAndHistoryCountTheNightsSold()
        Dim dtPop As DataTable = Reports.GetRoomTypePopularityByDate(Mar10, Mar11, "MANAGEMENT", Reports.CommisionCalculation.Inclusive)
        Dim rKing As DataRow = dtPop.Select("RoomType = 'KING'")(0)
        ' KING nights: Smith's 2 plus the two group rooms' 2 each; revenue is 100 + 90 + 4 × 80 =
        ' 510.
        Assert.Equal(6, CInt(rKing("RoomNights")))
        ' KING is the only type with nights sold, since Brown's suite stay is cancelled.
        Assert.Equal(100D, CDec(rKing("PercentOfNights")))
        Assert.Equal(510D, CDec(rKing("RoomRevenue")))

        ' The 10th: three rooms sold, two more allocated to the group and not picked up.
        Dim rNight As DataRow = Reports.OccupancyForecast(Mar10, Mar10, "ALL", False, 1, 1).Rows(0)
        Assert.Equal(3, CInt(rNight("RoomsOccupied")))
        Assert.Equal(2, CInt(rNight("GroupNotPickedUp")))
        ' Projected occupancy is the 3 occupied rooms plus the 2 allocated group rooms not yet
        ' picked up (4 allocated less 2 reserved).
        Assert.Equal(5, CInt(rNight("ProjectedOccupied")))
        ' 10 March 2026 is a Tuesday, so the "Mon" filter drops it.
        Assert.Empty(Reports.OccupancyForecast(Mar10, Mar10, "Mon", False, 1, 1).Rows)

        ' Jones' two nights in March by his market segment, none a year before.
        SQLServer.ExecSQL("INSERT INTO SalesMarketSegment (MarketSegID, MarketSegment, Description) VALUES (1, 'CORP', 'Corporate'), (2, 'LEIS', 'Leisure')")
        SQLServer.ExecSQL("UPDATE Reservation SET MarketSegmentID = 1 WHERE ResID = 2")
        ' Leaves March as the only accounting period, number 3, which the history query is asked
        ' for.
        SQLServer.ExecSQL("DELETE FROM AccountingPeriod")
        SQLServer.ExecSQL("INSERT INTO AccountingPeriod (AcctPeriodID, StartDate, EndDate) VALUES (3, '2026-03-01', '2026-03-31')")
        Dim dtHist As DataTable = Reports.GetHistoryReports(3, 3, False, "MTDCurrentRev <> 0", 0)
        Assert.Equal("CORP", Names(dtHist, "AcctID"))
        Assert.Equal(2, CInt(dtHist.Rows(0)("MTDCurrentNights")))
        ' The segment's revenue is the two room postings of 100; the tax postings are not
        ' included.
        Assert.Equal(200D, CDec(dtHist.Rows(0)("MTDCurrentRev")))
        Assert.Equal(0D, CDec(dtHist.Rows(0)("MTDLastYearRev")))
    End Sub

End Class
