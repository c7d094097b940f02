' Calls the database's stored procedures and functions the way the screens and reports call them,
' and checks the rows, columns and totals they return. Each test gets a new database file in its
' own temporary folder and fills only the tables it needs with plain INSERT statements. The
' constructor sets the process-wide BELROVAN_DB variable before SQLServer.Init, and Dispose undoes
' both. Because of that shared state, the Database collection keeps these tests from running in
' parallel with one another. The shared setup methods build on one another: AccountingCodes and
' Tiers expect CheckedInGuest's room type, and Stays runs both CheckedInGuest and AccountingCodes.
Imports System.Data.SqlClient
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The database's stored procedures and functions (BelroVan.Data DatabaseObjects), called as the
''' program's screens and reports call them (the same procedure names, parameters and SQL text),
''' on rows each test inserts into a new database file.
''' </summary>
<Collection("Database")>
Public Class DatabaseObjectsTests
    Implements IDisposable

    ''' <summary>
    ''' The temporary folder that holds this test's database file. Dispose deletes it, together with
    ''' everything inside.
    ''' </summary>
    Private ReadOnly mFolder As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from an empty database of
    ''' its own. The environment variable is set before SQLServer.Init is called.
    ''' </summary>
    Public Sub New()
        ' A GUID in N format (32 hex digits, no dashes) gives each instance a folder name of its
        ' own.
        mFolder = Path.Combine(Path.GetTempPath(), "bvdo" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
    End Sub

    ''' <summary>
    ''' Undoes the constructor in reverse order: it disposes SQLServer, clears the environment
    ''' variable, then deletes the folder and the database file in it recursively.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' Runs the statements one at a time, in the order given. A later UPDATE in the same call can
    ''' therefore act on rows that an earlier INSERT created, as the void in
    ''' GroupConfirmationHeaderHoldsStatusAndDeposit needs.
    ''' </summary>
    Private Shared Sub Exec(ByVal ParamArray sSQL() As String)
        For Each s As String In sSQL
            SQLServer.ExecSQL(s)
        Next
    End Sub

    ''' <summary>
    ''' DataRowCollection is not generic. This casts it to a typed sequence so the tests can use
    ''' LINQ Select and Sum on the rows.
    ''' </summary>
    Private Shared Function Rows(ByVal dt As DataTable) As IEnumerable(Of DataRow)
        Return dt.Rows.Cast(Of DataRow)()
    End Function

    ''' <summary>
    ''' Reduces a combo list to its Description texts, in list order, so Assert.Equal can compare it
    ''' with a plain string array. Every item must be a Utility.ComboArray, or the For Each cast
    ''' throws.
    ''' </summary>
    Private Shared Function Combo(ByVal arr As ArrayList) As List(Of String)
        Dim lst As New List(Of String)
        For Each o As Utility.ComboArray In arr
            lst.Add(o.Description)
        Next
        Return lst
    End Function

    ''' <summary>A checked-in guest (reservation 10, folio 100, room 101) of the night of 14 December 2026, and a room type.</summary>
    Private Shared Sub CheckedInGuest()
        ' Room 102 is a second KING room with no reservation, which lets tests tell occupied rooms
        ' from free ones. RoomsOccupiedList expects only 101, and the yield report expects one
        ' KING room still free. CountryID 31 is the ID that the country tests expect to read back
        ' as Canada.
        Exec("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType) VALUES (1, 'KING')",
             "INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '102', 1)",
             "INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, City, CountryID) VALUES (5, 'Rossi', 'Anna', 'Roma', 31)",
             "INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, RoomTypeID, RoomID, ResStatusID, Adults) VALUES (10, 5, '2026-12-14', '2026-12-16', 1, 1, 1, 2)",
             "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, GuestHistoryID, RoomID) VALUES (100, 10, 'A', 5, 1)")
    End Sub

#Region "Front office"
    <Fact>
    Public Sub ConfirmationLetterActivitiesAreTheReservationsAndItsGroups()
        ' Sets up four activity lines: reservation 10's own kayak line, a wine line for group 3, a
        ' line for reservation 11 and a kayak line for group 4. Group lines carry ResID 0, and
        ' reservation lines carry a NULL GroupID.
        Exec("INSERT INTO Activity (ActivityID, ActivityCode, Description) VALUES (1, 'KAY', 'Kayak tour'), (2, 'WINE', 'Wine tasting')",
             "INSERT INTO ResActivityDetail (ResID, GroupID, ActivityID, StartDate, Items, TotalAmount) VALUES (10, NULL, 1, '2026-12-15', 2, 80), " &
             "(0, 3, 2, '2026-12-14', 1, 25), (11, NULL, 2, '2026-12-14', 1, 25), (0, 4, 1, '2026-12-14', 1, 40)")
        ' RegCardConfirmLetter: the reservation and the GroupID property.
        Dim prams(1) As SqlParameter
        prams(0) = New SqlParameter("@intResID", 10)
        prams(1) = New SqlParameter("@intGroupID", 3)
        ' With reservation 10 and group 3, the expected result is the group's wine line followed
        ' by the reservation's kayak line, which is the order of their start dates (the 14th, then
        ' the 15th). Reservation 11's line and group 4's line are left out.
        Dim dt As DataTable = SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", prams, "Table")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal("Wine tasting", dt.Rows(0)("Description"))
        Assert.Equal("Kayak tour", dt.Rows(1)("Description"))
        Assert.Equal(80D, CDec(dt.Rows(1)("TotalAmount")))

        ' A guest outside a group sees only the reservation's own.
        prams = {New SqlParameter("@intResID", 10), New SqlParameter("@intGroupID", 0)}
        ' Group 0 drops the group line and leaves only the reservation's kayak line.
        Assert.Equal(1, SQLServer.ExecSPReturnDT("usp_VM_GetResActivityDetails", prams).Rows.Count)
    End Sub

    <Fact>
    Public Sub ActivitySetupGridHasItsColumnsInOrder()
        Exec("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description) VALUES (40, 'ACT', 'Activities')",
             "INSERT INTO Activity (ActivityID, ActivityCode, Description, AcctCodeID, ActivityFrequencyID, ActivityChargeTypeID, PerAdultCharge, PerChildCharge, TotalQty, InternalComment, ActivityAllowedOnSunday) " &
             "VALUES (1, 'KAY', 'Kayak tour', 40, 1, 2, 30, 15, 12, 'bring towels', 0)")
        ' Passing Nothing calls the procedure with no parameters. The checks below go by column
        ' position because the setup grid reads its columns by index, so moving a column in the
        ' result would break them. Frequency 1 comes back as the text Daily, and charge type 2
        ' comes back as Guest.
        Dim dt As DataTable = SQLServer.ExecSPReturnDT("usp_VM_GetActivities", Nothing, "Activities")
        Assert.Equal(23, dt.Columns.Count)
        Dim dr As DataRow = dt.Rows(0)
        Assert.Equal("Kayak tour", dr(2))
        Assert.Equal("ACT", dr(3))
        Assert.Equal("Daily", dr(4))
        Assert.Equal("Guest", dr(5))
        Assert.False(CBool(dr(6)))
        Assert.True(CBool(dr(7)))
        ' The adult and child charges, 30 and 15, come back joined in one text column with two
        ' decimals each.
        Assert.Equal("30.00 / 15.00", dr(17))
        Assert.Equal("bring towels", dr(22))

        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@intActivityID", 1)
        ' The single-activity procedure is read by column name, and it returns the raw frequency
        ' ID rather than its text.
        Dim dtOne As DataTable = SQLServer.ExecSPReturnDT("usp_VM_GetActivity", params, "Activity")
        Assert.Equal("KAY", dtOne.Rows(0)("ActivityCode"))
        Assert.Equal(1, CInt(dtOne.Rows(0)("ActivityFrequencyID")))
    End Sub

    <Fact>
    Public Sub FolioShowsThePropertysCountry()
        ' CashieringFolio, RegCard, CLInvoice: the property's country (PropertyInfo.Country holds its ID).
        Exec("UPDATE PropertyInfo SET Country = '31'")
        ' The test inserts no PropertyInfo row, so Rows(0) relies on the new database already
        ' holding one; the UPDATE above only sets its country. The stored text '31' is converted
        ' with CInt before it is spliced into the SQL.
        Dim iCountry As Integer = CInt(SQLServer.ExecSQLReturnDT("SELECT * FROM PropertyInfo", "PropertyInfo").Rows(0).Item("Country"))
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & iCountry & ")", "NewTable")
        Assert.Equal("Canada", dt.Rows(0)(0))
        ' An ID with no country gives "", which the callers assign to a String.
        Assert.Equal("", SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (77)", "NewTable").Rows(0)(0))
        ' As a function of the connection inside another query.
        CheckedInGuest()
        ' Here the function is called without the dbo prefix, inside a SELECT over GuestHistory.
        ' Guest 5 from CheckedInGuest has CountryID 31, so the same country name is expected.
        Assert.Equal("Canada", SQLServer.ExecSQLReturnDT("SELECT udf_VM_GetCountryNameByID(CountryID) AS Country FROM GuestHistory", "G").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub GroupConfirmationHeaderHoldsStatusAndDeposit()
        Exec("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID) VALUES (3, 'Smith Wedding', 5, '2026-12-14', '2026-12-17', 3)",
             "INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (5, 'Smith', 'Ann')",
             "INSERT INTO GroupSubFolio (GroupSubFolioID, GroupID, FolioNumber) VALUES (30, 3, 'A'), (31, 3, 'B')",
             "INSERT INTO AccountingCode (AcctCodeID, AcctCode, AcctTypeID) VALUES (1, 'RM', 1), (2, 'CASH', 2)",
             "INSERT INTO CashieringTransLog (AcctCodeID, PostingAmount, GroupSubFolioID) VALUES (2, -150, 30), (2, -50, 31), (1, 120, 30), (2, -999, 31)",
             "UPDATE CashieringTransLog SET Void = 1 WHERE PostingAmount = -999")
        ' frmFrontOffice.ExtraButtons DoWorkEmail: the header of the group folio.
        Dim rst As DataTable = SQLServer.ExecSQLReturnDT("SELECT *, '' AS Text FROM dbo.udf_VM_RegConfirmHdrGRP(" & 30 & ") ", "NewTable")
        ' The expected AdvDeposit of -200 is the two payments on the group's folios: -150 on folio
        ' 30 and -50 on folio 31, although only folio 30 is asked for. The 120 room charge and the
        ' voided -999 are not counted. Nights is 3, from the 14th to the 17th.
        Assert.Equal(1, rst.Rows.Count)
        Assert.Equal(-200D, CDec(rst.Rows(0)("AdvDeposit")))
        Assert.Equal(3, CInt(rst.Rows(0)("ResStatusID")))
        Assert.Equal("Smith Wedding", rst.Rows(0)("GroupName"))
        Assert.Equal(3, CInt(rst.Rows(0)("Nights")))
        ' The '' AS Text column that the query adds beside the function's own columns must come
        ' through in the result.
        Assert.True(rst.Columns.Contains("Text"))
    End Sub

    <Fact>
    Public Sub GroupCombosFollowTheirDates()
        ' On the 14th, Arriving arrives, Staying is mid-stay and Departing leaves. The group named
        ' Canceled (status 5) also arrives that day, and Later arrives on the 20th.
        Exec("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, ArrivalDate, DepartureDate, ResStatusID) VALUES " &
             "(1, 'Arriving', '2026-12-14', '2026-12-16', 3), (2, 'Staying', '2026-12-12', '2026-12-15', 1), (3, 'Departing', '2026-12-10', '2026-12-14', 1), " &
             "(4, 'Canceled', '2026-12-14', '2026-12-15', 5), (5, 'Later', '2026-12-20', '2026-12-22', 3)")
        ' frmFroRepArr, frmFroRepDep, frmRepInHouse, frmSAMRepFor: the combos built on the functions.
        Assert.Equal({"Arriving"}, Combo(Utility.BuildComboArray("udf_VM_GroupsArriving('2026-12-14','2026-12-14')", "GroupName", "GroupID", "", "", "", "GroupName", True)))
        ' The departure range ends at 23:59:59, so the whole day counts, and only Departing is
        ' expected. Omitting the optional arguments (, , ,) must build the same kind of list as
        ' passing "" does in the other calls.
        Assert.Equal({"Departing"}, Combo(Utility.BuildComboArray("udf_VM_GroupsDeparting('2026-12-14','2026-12-14 23:59:59')", "GroupName", "GroupID", , , , "GroupName", True)))
        ' In-house on the 14th takes Arriving and Staying. It takes neither Departing, which
        ' leaves that day, nor Canceled.
        Assert.Equal({"Arriving", "Staying"}, Combo(Utility.BuildComboArray("udf_VM_GroupsInHouse('2026-12-14')", "GroupName", "GroupID", "", "", "", "GroupName", True)))
        ' The forecast from the 14th to the 21st adds Later. All three names come back sorted by
        ' GroupName, as the sort argument asks.
        Assert.Equal({"Arriving", "Later", "Staying"}, Combo(Utility.BuildComboArray("dbo.udf_VM_GroupForecast('2026-12-14', '2026-12-21')", "GroupName", "GroupID", "", "", "", "GroupName", True)))
        ' frmTWGrpUpload: every status, the arrival in the date style asked for (103 dd/MM/yyyy).
        Assert.Equal({"Arriving - 14/12/2026", "Canceled - 14/12/2026"},
                     Combo(Utility.BuildComboArray("udf_VM_LoadGroupsCombo('2026-12-14','2026-12-15',103)", "GroupName", "GroupID", "", "", "", "GroupName", True)))
    End Sub

    <Fact>
    Public Sub PrePrintingListsTakeTheDaysArrivalsAndDepartures()
        CheckedInGuest()
        ' Choir arrives on the 14th and Team departs that day. Reservations 20 to 23 are a plain
        ' arrival, an arrival inside group 7, a departure inside group 8 and an arrival with
        ' status 5.
        Exec("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, ArrivalDate, DepartureDate, ResStatusID) VALUES (7, 'Choir', '2026-12-14', '2026-12-16', 3), (8, 'Team', '2026-12-10', '2026-12-14', 1)",
             "INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (6, 'Bianchi', 'Luca'), (7, 'Verdi', 'Gia')",
             "INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID, GroupID) VALUES " &
             "(20, 6, '2026-12-14', '2026-12-15', 3, NULL), (21, 7, '2026-12-14', '2026-12-15', 3, 7), (22, 7, '2026-12-10', '2026-12-14', 1, 8), (23, 6, '2026-12-14', '2026-12-15', 5, NULL)",
             "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber) VALUES (200, 20, 'A'), (210, 21, 'A'), (230, 23, 'A')")
        ' frmFroPreprintReg and frmFroPreprintCash.
        Dim arrGuests As ArrayList = Utility.BuildComboArray("udf_VM_ResGuestList('2026-12-14')", "Description", "ResSubFolioID", "", "", "", "LastName, FirstName", True)
        ' Only reservation 20 is expected. Reservation 21 arrives inside a group, 22 departs, 23
        ' has status 5, and reservation 10 from CheckedInGuest arrives the same day but with
        ' status 1. The description joins the guest's name with the ResID.
        Assert.Equal({"Bianchi, Luca - 20"}, Combo(arrGuests))
        ' The combo ID is the subfolio (200), not the reservation, and it is read back as a Long.
        Assert.Equal(200L, CLng(CType(arrGuests(0), Utility.ComboArray).ID))
        Assert.Equal({"Choir"}, Combo(Utility.BuildComboArray("dbo.udf_VM_GrpArrivalList('2026-12-14')", "GroupName", "GroupID", "", "", "", "", True)))
        Assert.Equal({"Team"}, Combo(Utility.BuildComboArray("dbo.udf_VM_GrpDepartureList('2026-12-14')", "GroupName", "GroupID", "", "", "", "", True)))
        ' Room 102 has no reservation, so only 101 counts as occupied.
        Assert.Equal({"101"}, Combo(Utility.BuildComboArray("dbo.udf_VM_RoomsOccupiedList()", "RoomNumber", "RoomID", "", "", "", "", True)))
    End Sub

    <Fact>
    Public Sub OperatorsAreThoseWhoPostedThatDay()
        Exec("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, LastName, FirstName) VALUES (2, 'MARY', 'Jones', 'Mary'), (3, 'TOM', 'Hill', 'Tom')",
             "INSERT INTO AccountingCode (AcctCodeID, AcctCode) VALUES (1, 'RM')",
             "INSERT INTO CashieringTransLog (AcctCodeID, PostingAmount, PostedDate, PostedByID) VALUES (1, 10, '2026-12-14 09:30:00', 2), (1, 10, '2026-12-13 09:30:00', 3), (1, 5, '2026-12-14', 2)")
        ' frmOperSelect.
        Dim arr As ArrayList = Utility.BuildComboArray("dbo.udf_VM_OpersWithTrans('2026-12-14')", "ComboDescription", "EmployeeID", "", "", "", "", True)
        ' Employee 2 posted twice on the 14th, at 09:30 and at midnight, yet appears only once.
        ' Employee 3 posted only on the 13th and is left out. The entry reads as the login, a
        ' dash, then the last and first names.
        Assert.Equal({"MARY - Jones, Mary"}, Combo(arr))
    End Sub

    <Fact>
    Public Sub SearchesFindGroupsByNameAndReservationsByConfirmation()
        CheckedInGuest()
        ' Reservation 10 gets a second folio, B, so a search on its confirmation number is
        ' expected to return one row per folio.
        Exec("UPDATE Reservation SET CentralConfNumber = 'BW-123' WHERE ResID = 10",
             "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber) VALUES (101, 10, 'B')",
             "INSERT INTO GroupAllocation (GroupAllocationID, GroupName, ArrivalDate, DepartureDate, ResStatusID) VALUES (3, 'Smith Wedding', '2026-12-14', '2026-12-16', 3), (4, 'Jones Party', '2026-12-14', '2026-12-16', 3)")
        ' A lower-case fragment of group 3's name is expected to match group 3 and not group 4.
        Dim dtGro As DataTable = SQLServer.ExecSPReturnDT("usp_VM_GroGetSearchByGroupName", {New SqlParameter("@GroupName", "smi")}, "Table")
        Assert.Equal(1, dtGro.Rows.Count)
        Assert.Equal("Smith Wedding", dtGro.Rows(0)("GroupName"))
        ' FroPrintResSearch reads the status and folio as columns 10 and 11.
        Dim dtRes As DataTable = SQLServer.ExecSPReturnDT("usp_VM_ResGetReservationsByConf", {New SqlParameter("@ConfNumber", "BW-123")}, "Table")
        ' The two rows are folios A and B of reservation 10, and the status column reads IN for
        ' the checked-in reservation.
        Assert.Equal(2, dtRes.Rows.Count)
        Assert.Equal("IN", dtRes.Rows(0)(10))
        Assert.Equal("B", dtRes.Rows(1)(11))
        ' The text 10, which is reservation 10's ID, also finds both of its rows.
        Assert.Equal(2, SQLServer.ExecSPReturnDT("usp_VM_ResGetReservationsByConf", {New SqlParameter("@ConfNumber", "10")}, "Table").Rows.Count)
    End Sub
#End Region

#Region "Accounting"
    ''' <summary>
    ''' Accounting codes: 1 room revenue (the room type's) with its 10% revenue tax 2, 3 a card
    ''' payment (VISA), 4 food with its 22% sales tax 5 included.
    ''' </summary>
    Private Shared Sub AccountingCodes()
        ' The UPDATE gives every room type account code 1, so this method must run after
        ' CheckedInGuest for the KING type to be covered. Codes 2 and 5 carry TaxPercent 10 and
        ' 22, and code 4 points at code 5 through SalesTaxID.
        Exec("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, CreditCardTypeID, TaxableTypeID, AcctRevTypeID, SalesTaxID, TaxPercent) VALUES " &
             "(1, 'RM', 'Room', 1, NULL, 1, 6, NULL, NULL), (2, 'TAX', 'Tax 10%', 1, NULL, 0, 1, NULL, 10), " &
             "(3, 'VI', 'VISA', 2, 4, 0, NULL, NULL, NULL), (4, 'FB', 'Food', 1, NULL, 2, 6, 5, NULL), (5, 'IVA', 'IVA 22%', 1, NULL, 0, 3, NULL, 22)",
             "UPDATE RoomTypeConfig SET AcctCodeID = 1")
    End Sub

    <Fact>
    Public Sub CardReceiptOfACardPayment()
        CheckedInGuest()
        AccountingCodes()
        ' Card type 4 links the authorisation to accounting code 3. The detail authorises 300 but
        ' charges 220.5. Language 2 has both a translated PURCHASE phrase and its own receipt
        ' text.
        Exec("INSERT INTO CCAuth (CCAuthID, CCNum, ExpDate, NameOnCard, CreditCardTypeID, ResSubFolioID, CCAuthStatusID) VALUES (1, 'ENCRYPTED', '1228', 'ANNA ROSSI', 4, 100, 4)",
             "INSERT INTO CCAuthDtl (CCAuthDtlID, CCAuthID, AuthAmount, ChargeAmount, AuthCode, ResponseCode, DatePosted) VALUES (9, 1, 300, 220.5, 'A1B2', 'AA', '2026-12-14 10:00:00')",
             "INSERT INTO Translation (LanguageID, Phrase, TranslatedText) VALUES (2, 'PURCHASE', 'ACQUISTO')",
             "INSERT INTO FormText (Form, LanguageID, Text) VALUES ('CCReceipt', 1, 'I agree to pay'), ('CCReceipt', 2, 'Accetto di pagare')")
        ' CCReceipt.GetReceipt.
        Dim sqlParam(1) As SqlParameter
        sqlParam(0) = New SqlParameter("@intCCAuthDtlID", 9)
        sqlParam(1) = New SqlParameter("@intLanguageID", 2)
        ' The expected row takes Amount from ChargeAmount, not AuthAmount. TransType and
        ' ReceiptText come in language 2, the card number comes back as stored, and the guest and
        ' room are reached through subfolio 100.
        Dim dt As DataTable = SQLServer.ExecSPReturnDT("usp_VM_CC_GetReceipt", sqlParam, "Table")
        Assert.Equal(1, dt.Rows.Count)
        Dim dr As DataRow = dt.Rows(0)
        Assert.Equal("ENCRYPTED", dr("CCNum"))
        Assert.Equal("VISA", dr("CardType"))
        Assert.Equal(220.5D, CDec(dr("Amount")))
        Assert.Equal("ACQUISTO", dr("TransType"))
        Assert.Equal("Rossi, Anna", dr("GuestName"))
        Assert.Equal("101", dr("RoomNumber"))
        Assert.Equal("Accetto di pagare", dr("ReceiptText"))
        ' No receipt for an unknown transaction: the screen prints nothing.
        Assert.Equal(0, SQLServer.ExecSPReturnDT("usp_VM_CC_GetReceipt", {New SqlParameter("@intCCAuthDtlID", 99), New SqlParameter("@intLanguageID", 1)}, "Table").Rows.Count)
    End Sub

    <Fact>
    Public Sub ItalianFiscalDocumentsOfTheDaySplitByTaxRate()
        CheckedInGuest()
        AccountingCodes()
        ' Folio 100 holds a room charge of 100 with its tax of 10 as child posting 2, food of 61
        ' whose detail holds 11 of IVA, a card payment of -171, and a room posting of 500 that is
        ' then voided. Group folio 30 belongs to Choir.
        Exec("INSERT INTO CashieringTransLog (CashTransLogID, AcctCodeID, PostingAmount, ResSubFolioID, ParentTransLogID) VALUES " &
             "(1, 1, 100, 100, NULL), (2, 2, 10, 100, 1), (3, 4, 61, 100, NULL), (4, 3, -171, 100, NULL), (5, 1, 500, 100, NULL)",
             "UPDATE CashieringTransLog SET Void = 1 WHERE CashTransLogID = 5",
             "INSERT INTO CashTransLogDtl (CashTransLogID, AcctCodeID, Amount) VALUES (3, 5, 11)",
             "INSERT INTO GroupAllocation (GroupAllocationID, GroupName) VALUES (3, 'Choir')",
             "INSERT INTO GroupSubFolio (GroupSubFolioID, GroupID) VALUES (30, 3)",
             "INSERT INTO ItalyFiscalDocument (SubFolioID, FolioType, DocumentType, DocumentNumber, DocumentDate, Amount) VALUES " &
             "(100, 1, 'EI', 7, '2026-12-14', 171), (30, 2, 'ER', 4, '2026-12-14 18:00:00', 0), (31, 2, 'ER', 3, '2026-12-13', 0)")
        ' frmAccNig_RepRep pbDocumentiFiscali_Click.
        Dim sDay As String = Format(#12/14/2026#, "yyyy-MM-dd")
        ' The day is passed as a yyyy-MM-dd literal. Document 31 is dated the 13th and falls out,
        ' while document 30, at 18:00 on the 14th, stays in. That leaves three lines: the invoice
        ' split into rate 10 (taxable 100, tax 10) and rate 22, plus the receipt.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("Select * From dbo.udf_VM_ItalyFiscalDocuments('" & sDay & "') Order By InvoiceType, InvoiceNumber, TaxRate", "NewTable")
        Assert.Equal(3, dt.Rows.Count)
        Assert.Equal("EI", dt.Rows(0)("InvoiceType"))
        Assert.Equal("Rossi, Anna", dt.Rows(0)("Name"))
        Assert.Equal(10D, CDec(dt.Rows(0)("TaxRate")))
        Assert.Equal(100D, CDec(dt.Rows(0)("Taxable")))
        Assert.Equal(10D, CDec(dt.Rows(0)("Tax")))
        Assert.Equal(22D, CDec(dt.Rows(1)("TaxRate")))
        Assert.Equal(50D, CDec(dt.Rows(1)("Taxable")))
        ' The food line's 61 includes its 11 of IVA, so the taxable part is 50. The voided 500 is
        ' not counted anywhere.
        Assert.Equal(61D, CDec(dt.Rows(1)("Total")))
        ' A receipt with no charges still lists, at rate 0.
        Assert.Equal("ER", dt.Rows(2)("InvoiceType"))
        Assert.Equal("Choir", dt.Rows(2)("Name"))
        Assert.Equal(0D, CDec(dt.Rows(2)("Total")))

        ' The summary groups by type and rate. The invoice's two rates and the receipt's 0 give
        ' three rows, each made from one document.
        Dim dtSum As DataTable = SQLServer.ExecSQLReturnDT("Select * From dbo.udf_VM_ItalyFiscalDocSummary('" & sDay & "') Order By InvoiceType, TaxRate", "NewTable")
        Assert.Equal(3, dtSum.Rows.Count)
        Assert.Equal(1, CInt(dtSum.Rows(0)("Documents")))
        Dim dtTot As DataTable = SQLServer.ExecSQLReturnDT("Select * From dbo.udf_VM_ItalyFiscalDocTotal('" & sDay & "') Order By TaxRate", "NewTable")
        ' The totals by rate cover 0, 10 and 22. Their sum is 0 + 110 + 61 = 171, which matches
        ' the invoice's stored Amount.
        Assert.Equal({0D, 10D, 22D}, Rows(dtTot).Select(Function(r) CDec(r("TaxRate"))).ToArray())
        Assert.Equal(171D, Rows(dtTot).Sum(Function(r) CDec(r("Total"))))
    End Sub

    <Fact>
    Public Sub CardsToTokenizeAndMerchantIDs()
        CheckedInGuest()
        ' Three authorisations on folio 100; the third has an empty card number.
        Exec("INSERT INTO CCAuth (CCAuthID, CCNum, ResSubFolioID, CCAuthStatusID) VALUES (1, 'X1', 100, 3), (2, 'X2', 100, 5), (3, '', 100, 3)")
        Dim dt As DataTable = SQLServer.ExecSPReturnDT("usp_VM_CC_GetForTokenize", Nothing, "CCAuth")
        ' Two rows are expected: the first is flagged IsFutureTransaction and the second is not.
        Assert.Equal(2, dt.Rows.Count)
        Assert.True(CBool(dt.Rows(0)("IsFutureTransaction")))
        Assert.False(CBool(dt.Rows(1)("IsFutureTransaction")))

        ' frmSetIntAccCC saves the merchant and terminal IDs; the screen reads them from SystemParam.
        Dim sp(1) As SqlParameter
        sp(0) = New SqlParameter("@MerchId", "M-77")
        sp(1) = New SqlParameter("@TermId", "T-01")
        ' Saves both IDs and returns no result set. They are then read back through
        ' Tables.SystemParam, and Rows(0) relies on that table holding a row after the call.
        SQLServer.ExecSPNoQuery("usp_VM_UpdateSystemParamMidTid", sp)
        Dim dtSys As DataTable = Tables.SystemParam("")
        Assert.Equal("M-77", dtSys.Rows(0)("merch_id"))
        Assert.Equal("T-01", dtSys.Rows(0)("term_id"))
    End Sub

    <Fact>
    Public Sub CRSPrepaidDepositsAreTheDaysPaymentsOfPrepaidReservations()
        CheckedInGuest()
        AccountingCodes()
        ' Reservation 10 is marked prepaid. Its folio gets a card payment of -200 on the morning
        ' of the 14th, a room charge of 100 that day, and a card payment of -50 on the 13th.
        Exec("UPDATE Reservation SET CRS_PREPAID = 1 WHERE ResID = 10",
             "INSERT INTO CashieringTransLog (AcctCodeID, PostingAmount, PostedDate, ResSubFolioID) VALUES (3, -200, '2026-12-14 08:00:00', 100), (1, 100, '2026-12-14', 100), (3, -50, '2026-12-13', 100)")
        ' frmAccNig_RepRep PrintCCTrans.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("Exec usp_VM_CRSPrepaidDeposit '" & VM_Date.ToSql(#12/14/2026#) & "' ", "NewTable")
        ' Only the -200 is expected: the room charge is not a payment, and the -50 falls a day
        ' early. The date is passed through VM_Date.ToSql as a quoted argument inside an Exec
        ' string.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(-200D, CDec(dt.Rows(0)("PostingAmount")))
        ' The result table carries the name passed to ExecSQLReturnDT.
        Assert.Equal("NewTable", dt.TableName)
    End Sub

    <Fact>
    Public Sub CityLedgerStatementListsTheInvoicesOfTheRange()
        ' Invoice 1, dated the 2nd, has detail lines of 300 and 45 and a payment of -100 applied
        ' to it. Invoice 2 is dated in November.
        Exec("INSERT INTO CityLedger (CLID, Company) VALUES (1, 'ACME')",
             "INSERT INTO CLInvoice (CLInvoiceID, CLID, InvoiceNumber, InvoiceDate) VALUES (1, 1, 'INV1', '2026-12-02'), (2, 1, 'INV2', '2026-11-20')",
             "INSERT INTO CLInvoiceDetail (CLID, CLInvoiceID, InvoiceAmt, Description, PostingDate) VALUES (1, 1, 300, 'Room', '2026-12-01'), (1, 1, 45, 'Food', '2026-12-01'), (1, 2, 99, 'Room', '2026-11-19')",
             "INSERT INTO CLPayment (CLPaymentID, CLID, PaymentAmount) VALUES (1, 1, -100)",
             "INSERT INTO CLPayDis (CLPaymentID, CLInvoiceID, Amount) VALUES (1, 1, -100)")
        ' CLStatement: Reports.CityLedgerInvoiceListing (usp_VM_AcctListing).
        Dim dt As DataTable = Reports.CityLedgerInvoiceListing(1, #12/1/2026#, #12/31/2026#, False)
        ' Invoice 2 falls outside the range, which leaves one row. Amount is 300 + 45 = 345, and
        ' Balance is 345 - 100 = 245.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(345D, CDec(dt.Rows(0)("Amount")))
        Assert.Equal(245D, CDec(dt.Rows(0)("Balance")))
        ' With the detail flag True, the same invoice comes back as its two detail lines instead.
        Dim dtDetails As DataTable = Reports.CityLedgerInvoiceListing(1, #12/1/2026#, #12/31/2026#, True)
        Assert.Equal({300D, 45D}, Rows(dtDetails).Select(Function(r) CDec(r("Amount"))).ToArray())
    End Sub

    <Fact>
    Public Sub StampedMexicanFoliosOfTheRange()
        ' Sets up CFDIs of three folio types: U-1 on the 14th, U-2 on the 20th and U-3 (type 3) on
        ' the 14th. G-1 is a general CFDI with an audit date of the 13th, created at 02:00 on the
        ' 14th.
        Exec("INSERT INTO MexTaxCfdi (SubFolioID, FolioType, Uuid, Created, CfdiXml) VALUES (100, 1, 'U-1', '2026-12-14 11:00:00', '<a/>'), (30, 2, 'U-2', '2026-12-20', '<b/>'), (5, 3, 'U-3', '2026-12-14', '<c/>')",
             "INSERT INTO MexTaxGenInfo (AuditDate, Uuid, Created, CfdiXml) VALUES ('2026-12-13', 'G-1', '2026-12-14 02:00:00', '<g/>')")
        ' MexicoXMLExporter.GetStampedFolios.
        Dim sqlParams(1) As SqlParameter
        sqlParams(0) = New SqlParameter("@startDate", #12/14/2026#)
        sqlParams(1) = New SqlParameter("@endDate", #12/15/2026#)
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSPReturnDT("usp_VM_MexGetStampedFolios", sqlParams, "Table")
        ' Only G-1 and U-1 are expected, in that order. U-2 is out of range, and U-3 is left out
        ' although it was created on the 14th.
        Assert.Equal({"G-1", "U-1"}, Rows(dt).Select(Function(r) CStr(r("UUID"))).ToArray())
        ' The general CFDI is flagged IsPartOfGeneral and has SubFolioTypeID 0. U-1 keeps its
        ' folio type 1 and its XML.
        Assert.True(CBool(dt.Rows(0)("IsPartOfGeneral")))
        Assert.Equal(0, CInt(dt.Rows(0)("SubFolioTypeID")))
        Assert.Equal(1, CInt(dt.Rows(1)("SubFolioTypeID")))
        Assert.Equal("<a/>", dt.Rows(1)("CFDIXml"))
    End Sub
#End Region

#Region "Sales and marketing"
    <Fact>
    Public Sub PeriodComboCutsIntoDates()
        ' The DELETE leaves only the two periods inserted here, so the count below does not depend
        ' on any periods the new database starts with.
        Exec("DELETE FROM AccountingPeriod", "INSERT INTO AccountingPeriod (AcctPeriodID, StartDate, EndDate) VALUES (1, '2026-01-01', '2026-01-31'), (2, '2026-02-01', '2026-02-28')")
        ' frmSAMRepHistOth.SetupComboBox, then ShowCompanyDetailedReport cuts the text.
        Dim arr As ArrayList = Utility.BuildComboArray_From_SP("dbo.usp_GetPeriodSelect", "Description", "ID", "", "", "", "ID")
        ' The two periods give four entries. The fourth spans the same month as period 2, one year
        ' earlier.
        Assert.Equal(4, arr.Count)
        Dim sText As String = CType(arr(3), Utility.ComboArray).Description
        ' The screen cuts this text by position: characters 1 to 10 are the start date and
        ' characters 14 to 23 the end date. Both dates must therefore stay ten characters long,
        ' with three characters between them.
        Assert.Equal(#2/1/2025#, CDate(Mid(sText, 1, 10)))
        Assert.Equal(#2/28/2025#, CDate(Mid(sText, 14, 10)))
    End Sub

    ''' <summary>Two stays over 14-15 December 2026 at 100 a night (no override: 0, as the reservation screens store it), room tax 10%, market segment CORP, a company on folio A's city ledger account.</summary>
    Private Shared Sub Stays()
        CheckedInGuest()
        AccountingCodes()
        ' Reservation 10 stays the nights of the 14th and 15th at 100 each, and its room code
        ' carries 10% tax. Reservation 11 has status 5 and no rates.
        Exec("INSERT INTO SalesMarketSegment (MarketSegID, MarketSegment, Description) VALUES (4, 'CORP', 'Corporate')",
             "UPDATE Reservation SET MarketSegmentID = 4 WHERE ResID = 10",
             "INSERT INTO ResRateTier (ResID, TierDate, RoomRate, OverrideRate) VALUES (10, '2026-12-14', 100, 0), (10, '2026-12-15', 100, 0)",
             "INSERT INTO CityLedger (CLID, Company) VALUES (1, 'ACME')",
             "UPDATE ReservationSubFolio SET CLID = 1 WHERE ResSubFolioID = 100",
             "INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, ResStatusID) VALUES (11, '2026-12-14', '2026-12-15', 5)")
    End Sub

    <Fact>
    Public Sub DemographicReportIsTheStaysOfTheRange()
        Stays()
        ' frmSAMRepHisDemographic: start, end, 0, the tax flag.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("Exec usp_VM_Demographic '2026-12-15','2026-12-20',0," & 1, "NewTable")
        ' The range starts on the 15th, so one night of reservation 10 counts. Revenue is 110, the
        ' night's 100 plus 10% tax, because the tax flag is 1. The market segment and the country
        ' come back as text.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(4, CInt(dt.Rows(0)("Mkt Seg ID")))
        Assert.Equal("Corporate", dt.Rows(0)("Desc"))
        Assert.Equal(1, CInt(dt.Rows(0)("Nights")))
        Assert.Equal(110D, CDec(dt.Rows(0)("Revenue")))
        Assert.Equal("Canada", dt.Rows(0)("Country"))
    End Sub

    <Fact>
    Public Sub CompanyDetailGroupsStaysByCompany()
        Stays()
        ' frmSAMRepForOthers: "Exec udf_VM_CompanyDetail start, end, tax flag".
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("Exec udf_VM_CompanyDetail '2026-12-01','2026-12-31',0", "NewTable")
        ' Over the whole month with tax flag 0, both nights count and Revenue is 200 without tax.
        ' They are grouped under company 1, the city ledger account on folio 100. The function is
        ' run with Exec.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("ACME", dt.Rows(0)("Company"))
        Assert.Equal(2, CInt(dt.Rows(0)("Nights")))
        Assert.Equal(200D, CDec(dt.Rows(0)("Revenue")))
    End Sub

    <Fact>
    Public Sub AccountSourceAndAgentListsKeepTheirColumnOrder()
        ' Sets up three accounts: A100 with member code 1, B200 with no member code, and C300 with
        ' member code 1.
        Exec("INSERT INTO CLMemberCode (MemberCodeID, MemberCode, Description) VALUES (1, 'GOLD', 'Gold')",
             "INSERT INTO CityLedger (CLID, CLAcct, Company, ContactLName, ContactFName, AreaCode, Telephone, Email, MemberCodeID) VALUES " &
             "(1, 'A100', 'ACME', 'Doe', 'Jo', '416', '5551234', 'jo@acme.test', 1), (2, 'B200', 'Beta', NULL, NULL, NULL, NULL, NULL, NULL), (3, 'C300', 'Gamma', NULL, NULL, NULL, NULL, NULL, 1)",
             "INSERT INTO SalesSourceCategoryCode (ID, Code) VALUES (1, 'CORP'), (2, 'LEIS')",
             "INSERT INTO SalesSourceCode (SourceCodeID, SourceCode, CategoryCodeID, CompanyName, ContactFName, ContactLName) VALUES (1, 'AAA', 1, 'Alpha', 'Ann', 'Lee'), (2, 'BBB', 2, 'Bravo', NULL, NULL)",
             "INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, TravelAgentTypeID, TASourceCodeID, ContactLName) VALUES (1, '111', 'Trips', 1, 5, 'Hall'), (2, '222', 'Tours', NULL, 6, NULL)")
        ' frmSAMCitLis: the account range and member code.
        Dim params(2) As SqlParameter
        params(0) = New SqlParameter("@AcctStart", "A")
        params(1) = New SqlParameter("@AcctEnd", "C")
        params(2) = New SqlParameter("@MemberID", 1)
        ' ExecSPReturnDS returns a DataSet, and the rows are in its first table. Only A100 is
        ' expected: B200 has no member code, and C300 is not taken in by the end bound C even
        ' though it has member code 1.
        Dim dtCL As DataTable = SQLServer.ExecSPReturnDS("usp_VM_GetAcctListRange", params, "SalesSourceTotal").Tables(0)
        Assert.Equal(1, dtCL.Rows.Count)
        ' Convert.ToString turns a DBNull field into "", so the whole row can be compared as text.
        ' The expected row shows the member code as text and the phone with its area code in
        ' parentheses.
        Assert.Equal({"1", "A100", "GOLD", "ACME", "Doe", "Jo", "", "(416) 5551234", "jo@acme.test"}, dtCL.Rows(0).ItemArray.Select(Function(o) Convert.ToString(o)).ToArray())

        ' frmSAMSouLis: all, by code range, by category.
        Assert.Equal(2, SQLServer.ExecSPReturnDS("usp_VM_GetSourceList", Nothing, "SalesSourceCode").Tables(0).Rows.Count)
        Dim dtSrc As DataTable = SQLServer.ExecSPReturnDS("usp_VM_GetSourceListRangeSource", {New SqlParameter("@SourceCodeStart", "AAA"), New SqlParameter("@SourceCodeEnd", "AAA")}, "SalesSourceTotal").Tables(0)
        ' The result has eight columns. The first five are ID, code, category code, company, and
        ' the contact's first and last names joined.
        Assert.Equal(8, dtSrc.Columns.Count)
        Assert.Equal({"1", "AAA", "CORP", "Alpha", "Ann Lee"}, dtSrc.Rows(0).ItemArray.Take(5).Select(Function(o) Convert.ToString(o)).ToArray())
        ' Category 2 gives source code BBB in column 1.
        Assert.Equal("BBB", SQLServer.ExecSPReturnDS("usp_VM_GetSourceListRangeCategory", {New SqlParameter("@CategoryID", 2)}, "SalesSourceTotal").Tables(0).Rows(0)(1))

        ' frmSAMTraLis: all, and by source code with no type ("", 0 are the unused filters).
        Assert.Equal(2, SQLServer.ExecSPReturnDS("usp_VM_GetTAList", Nothing, "TravelAgent").Tables(0).Rows.Count)
        Dim eparms(1) As SqlParameter
        eparms(0) = New SqlParameter("@SourceCodeID", "6")
        eparms(1) = New SqlParameter("@TypeID", 0)
        ' Source code 6 with type 0 returns agent 222, whose TASourceCodeID is 6. The result has
        ' nine columns.
        Dim dtTA As DataTable = SQLServer.ExecSPReturnDS("usp_VM_GetTARange", eparms, "TravelAgent").Tables(0)
        Assert.Equal(9, dtTA.Columns.Count)
        Assert.Equal("222", dtTA.Rows(0)(1))
        ' With an empty source code and type 1, only agent 111 is expected.
        Assert.Equal(1, SQLServer.ExecSPReturnDS("usp_VM_GetTARange", {New SqlParameter("@SourceCodeID", ""), New SqlParameter("@TypeID", 1)}, "TravelAgent").Tables(0).Rows.Count)
    End Sub

    Private Shared Function Total(ByVal sProcedure As String, ByVal sName As String, ByVal oValue As Object) As Integer
        Dim spParams(1) As SqlParameter
        spParams(0) = New SqlParameter(sName, oValue)
        spParams(1) = New SqlParameter("@Total", 0)
        spParams(1).Direction = ParameterDirection.Output
        SQLServer.ExecSPReturnValue(sProcedure, spParams)
        Return CInt(spParams(1).Value)
    End Function

    <Fact>
    Public Sub CodesInUseAreCountedIntoTheOutputParameter()
        CheckedInGuest()
        ' Reservation 10 and group 1 both use source code 3, reservation 10 also uses agent 8, and
        ' guest 5 gets an incentive code.
        Exec("UPDATE Reservation SET SourceCodeID = 3, TravelAgentID = 8 WHERE ResID = 10",
             "INSERT INTO GroupAllocation (GroupAllocationID, GroupName, SourceCodeID) VALUES (1, 'G', 3)",
             "UPDATE GuestHistory SET GuestIncentiveCode = 'VIP123' WHERE GuestHistoryID = 5")
        ' frmSAMGuestP, frmSAMSource, frmSAMTraAgt: the record counts before a delete, the incentive code check.
        Assert.Equal(1, Total("usp_VM_GetGuestRecordCount", "@GuestHistoryID", 5))
        ' Guest 5 has reservation 10, and guest 6 has no reservations.
        Assert.Equal(0, Total("usp_VM_GetGuestRecordCount", "@GuestHistoryID", 6))
        ' The lower-case code is expected to match the upper-case one stored for guest 5.
        Assert.Equal(1, Total("usp_VM_GetGuestIncentiveCodeCount", "@IncentiveCode", "vip123"))
        ' Source code 3 counts twice, once from reservation 10 and once from group 1.
        Assert.Equal(2, Total("usp_VM_GetSourceCodeCount", "@SourceCodeID", 3))
        Dim params(1) As SqlParameter
        params(0) = New SqlParameter("@AgentID", 8)
        params(1) = New SqlParameter("@Total", 0)
        params(1).Direction = ParameterDirection.Output
        ' The agent count goes through ExecSPReturnDS instead, and the output parameter is still
        ' read after the call.
        SQLServer.ExecSPReturnDS("usp_VM_GetTravelAgentCount", params, "Reservation")
        Assert.Equal(1, CInt(params(1).Value))
    End Sub

    <Fact>
    Public Sub YearToDateTotalsSumThePeriodsThroughTheOneShown()
        ' Source 3 has periods 1 to 3 and source 4 has period 1. Agent 8 has periods 1 and 2.
        Exec("INSERT INTO SalesSourceTotal (SourceCodeID, AcctPeriodID, CurrentYearNights, CurrentYearRoomRev, CurrentYearRackRev, LastYearNights, LastYearRoomRev) VALUES " &
             "(3, 1, 10, 1000, 1200, 4, 400), (3, 2, 5, 500, 600, 1, 90), (3, 3, 7, 700, 800, 0, 0), (4, 1, 99, 9999, 9999, 0, 0)",
             "INSERT INTO TravelAgentStatistic (TravelAgentID, AcctPeriodID, CurrentYearNights, CurrentYearRoomRev, LastYearRoomRev) VALUES (8, 1, 3, 300, 50), (8, 2, 2, 200, 25)")
        ' frmSAMSource CalcRevenue_YTD / CalcPercentOfRack_YTD at period 2.
        Dim ds As DataSet = SQLServer.ExecSPReturnDS("usp_VM_GetRoomTotalsYTD", {New SqlParameter("@SourceCodeID", 3), New SqlParameter("@AcctPeriod", 2)}, "SalesSourceTotal")
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        ' At period 2, the totals cover periods 1 and 2 of source 3 only. Nights are 10 + 5 = 15,
        ' room revenue 1000 + 500 = 1500, rack 1200 + 600 = 1800, and last year 400 + 90 = 490.
        Assert.Equal(15D, CDec(dr("CurrYTDNights")))
        Assert.Equal(1500D, CDec(dr("CurrYTDRoomRev")))
        Assert.Equal(1800D, CDec(dr("CurrYTDRackRev")))
        Assert.Equal(490D, CDec(dr("LastYTDRoomRev")))
        ' frmSAMTraAgt: an agent's, and zeros (not NULL) for a period with none.
        Dim dtTA As DataTable = SQLServer.ExecSPReturnDS("usp_VM_GetTravelAgentTotalsYTD", {New SqlParameter("@AgentID", 8), New SqlParameter("@AcctPeriod", 2)}, "TravelAgentStatistic").Tables(0)
        ' For agent 8, this year is 300 + 200 = 500 and last year is 50 + 25 = 75.
        Assert.Equal(500D, CDec(dtTA.Rows(0)("CurrYTDRoomRev")))
        Assert.Equal(75D, CDec(dtTA.Rows(0)("LastYTDRoomRev")))
        Dim dtNone As DataTable = SQLServer.ExecSPReturnDS("usp_VM_GetTravelAgentTotalsYTD", {New SqlParameter("@AgentID", 9), New SqlParameter("@AcctPeriod", 2)}, "TravelAgentStatistic").Tables(0)
        ' Agent 9 has no statistics, yet a row comes back holding 0. CDec on a DBNull value would
        ' throw here.
        Assert.Equal(0D, CDec(dtNone.Rows(0)("CurrYTDRackRev")))
    End Sub
#End Region

#Region "Management, revenue and interfaces"
    ''' <summary>Room type KING (rooms 101, 102), its rates for 14 December 2026 at tiers 1 to 3 (extra person 20), the day set to tier 2.</summary>
    Private Shared Sub Tiers()
        CheckedInGuest()
        ' The 15th has rates only at tiers 1 and 3. The high-occupancy date falls on the 15th of
        ' the year before, with OneTime 0, and the test expects it to make the 15th a peak day.
        Exec("INSERT INTO RoomRate (RoomTypeID, RateDate, TierLevel, Rate, ExtraPerson) VALUES (1, '2026-12-14', 1, 100, 20), (1, '2026-12-14', 2, 120, 20), (1, '2026-12-14', 3, 150, 20), " &
             "(1, '2026-12-15', 1, 100, 20), (1, '2026-12-15', 3, 180, 20)",
             "INSERT INTO RateTierByDate (TierDate, RoomTypeID, TierLevel) VALUES ('2026-12-14', 1, 2)",
             "INSERT INTO RevMgmtHighOcc (HighOccDate, OneTime) VALUES ('2025-12-15', 0)")
    End Sub

    <Fact>
    Public Sub ManualYieldGridShowsTiersPeaksAndRates()
        Tiers()
        ' frmTierYield.GetVM_RateChange and GetVM_RateChange_Additional.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT(" SELECT * FROM udf_VM_TierYield (' " & VM_Date.ToSql(#12/14/2026#) & "') ORDER BY RoomType", "VM_RoomType")
        ' Day1 to Day3 are the 14th to the 16th. They hold the tier number as text, PEAK on the
        ' 15th, and "" on the 16th, which has no tier.
        Assert.Equal(1, CInt(dt.Rows(0)("VM_RoomTypeID")))
        Assert.Equal("2", dt.Rows(0)("Day1"))
        Assert.Equal("PEAK", dt.Rows(0)("Day2"))
        Assert.Equal("", dt.Rows(0)("Day3"))
        Dim dtAdd As DataTable = SQLServer.ExecSQLReturnDT(" SELECT * FROM udf_VM_TierYield_Additional (' " & VM_Date.ToSql(#12/14/2026#) & "') ", "VM_RoomType_Additional")
        ' Rooms sold per day: reservation 10 holds a KING room on the nights of the 14th and 15th
        ' but not the 16th. The third row's 50.0 on the 14th matches one of the two KING rooms
        ' being sold.
        Assert.Equal("SOLD", dtAdd.Rows(0)("Descr"))
        Assert.Equal({"1", "1", "0"}, {dtAdd.Rows(0)("Day1"), dtAdd.Rows(0)("Day2"), dtAdd.Rows(0)("Day3")})
        Assert.Equal("50.0", dtAdd.Rows(2)("Day1"))

        ' GetRateCalc: tier 0 is the day's own tier, any other the one given; 3 adults pay one extra person.
        Dim sSQLCmd As String = " SELECT dbo.udf_RoomRate(' " & VM_Date.ToSql(#12/14/2026#) & "', 1,3, 0, 0)"
        ' Tier 0 takes the day's tier 2 rate of 120. Three adults add one extra person at 20,
        ' which gives 140.
        Assert.Equal(140D, CDec(SQLServer.ExecSQLReturnDT(sSQLCmd, "GetRateCalc").Rows(0)(0)))
        sSQLCmd = " SELECT dbo.udf_RoomRateByTier" & " (' " & VM_Date.ToSql(#12/14/2026#) & "', 1,2,3,0)"
        ' The expected 150 is tier 3's rate on the 14th, with no extra person added.
        Assert.Equal(150D, CDec(SQLServer.ExecSQLReturnDT(sSQLCmd, "GetRateCalc").Rows(0)(0)))
        ' A peak day takes the highest tier.
        sSQLCmd = " SELECT dbo.udf_RoomRate(' " & VM_Date.ToSql(#12/15/2026#) & "', 1,2, 0, 0)"
        ' On the peak day, the 15th, tier 0 resolves to the highest tier, 3, at 180, and two
        ' adults add nothing.
        Assert.Equal(180D, CDec(SQLServer.ExecSQLReturnDT(sSQLCmd, "GetRateCalc").Rows(0)(0)))

        ' PrintTierYieldReport.
        Dim data As DataTable = SQLServer.ExecSQLReturnDT("Exec usp_VM_TierYield_Report '" & VM_Date.ToSql(#12/14/2026#) & "'", "NewTable")
        ' The report's first row is tier 2 at 120, with one of the two KING rooms available
        ' because 102 is free.
        Assert.Equal(14, data.Rows.Count)
        Assert.Equal("2", data.Rows(0)("Tier"))
        Assert.Equal(120D, CDec(data.Rows(0)("Rate")))
        Assert.Equal(1, CInt(data.Rows(0)("RoomsAvail")))
    End Sub

    <Fact>
    Public Sub AllocationScreensJoinTheRoomCounts()
        ' SUITE has no rooms, KING has two and QUEEN has one. Only KING is mapped in
        ' VM_RT_RoomType.
        Exec("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType) VALUES (1, 'KING'), (2, 'QUEEN'), (3, 'SUITE')",
             "INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '102', 1), (3, '201', 2)",
             "INSERT INTO TW_RoomType (TW_RoomType, VM_RoomTypeID) VALUES ('K1', 1), ('Q1', 2), ('S1', 3)",
             "INSERT INTO VM_RT_RoomType (VM_RT_RoomType, VM_RoomTypeID) VALUES ('KNG', 1)")
        ' frmTWRatePlanAlloc: the room types with their rooms.
        Dim sSQL As String = " SELECT TWR.TW_RoomTypeID, RTC.RoomTypeID as VM_RoomTypeID, CAST(0 AS BIT) AS Selected, TWR.TW_RoomType, TWR.RoomQualifier, RTC.RoomType, RC_RT.Total " &
                             " FROM RoomTypeConfig RTC  INNER JOIN TW_RoomType TWR ON TWR.VM_RoomTypeID = RTC.RoomTypeID " &
                             " INNER JOIN dbo.udf_VM_RoomCountByRT(Null) RC_RT ON RC_RT.RoomTypeID = RTC.RoomTypeID  WHERE RTC.IncludeInOcc = 1  Order by RoomType "
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
        ' The expected list leaves out SUITE, which has no rooms, and gives KING 2 and QUEEN 1.
        Assert.Equal({"KING:2", "QUEEN:1"}, Rows(dt).Select(Function(r) r("RoomType") & ":" & CStr(r("Total"))).ToArray())
        ' frmVM_RTRatePlanAlloc: the room types the channel maps.
        sSQL = " SELECT VM_RTR.VM_RT_RoomTypeID, RTC.RoomType, RC_RT.Total FROM RoomTypeConfig RTC INNER JOIN VM_RT_RoomType VM_RTR ON VM_RTR.VM_RoomTypeID = RTC.RoomTypeID " &
               " INNER JOIN dbo.udf_VM_VM_RTRoomCountByRT(Null) RC_RT ON RC_RT.RoomTypeID = RTC.RoomTypeID  WHERE RTC.IncludeInOcc = 1  Order by RoomType "
        ' Only KING has a VM_RT mapping, so the query returns one row.
        Assert.Equal(1, SQLServer.ExecSQLReturnDT(sSQL, "NewTable").Rows.Count)
    End Sub

    <Fact>
    Public Sub TwoWayPlanCodesAndReservationWorksheetSync()
        CheckedInGuest()
        ' Plan code OLD is inactive. Reservation 11 already has central confirmation 55-9, and
        ' reservation 10 has none.
        Exec("INSERT INTO TW_PlanCode (PlanCode, Active) VALUES ('RACK2', 1), ('AAA', 1), ('OLD', 0)",
             "INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, CentralConfNumber) VALUES (11, '2026-12-14', '2026-12-15', '55-9')")
        ' frmAccNig_OneBut: the plan codes sent to TwoWay.
        Dim dtPlnCd As DataTable = SQLServer.ExecSPReturnDT("usp_VM_TW_GetPlanCodes", Nothing, "PLANCODE")
        ' Only active codes come back, sorted, with AAA before RACK2.
        Assert.Equal({"AAA", "RACK2"}, Rows(dtPlnCd).Select(Function(r) CStr(r("PlanCode"))).ToArray())

        ' frmTWResWorksheet: the worksheet's lines, then the numbers to send.
        SQLServer.ExecSQL("Delete From TW_GNRSync")
        ' Each worksheet line is a central confirmation, a local confirmation and a leg. The
        ' second line repeats reservation 11's existing number.
        For Each oLine As String() In {New String() {"11-2", "10", "1"}, New String() {"55-9", "11", "1"}}
            Dim sParam(2) As SqlParameter
            sParam(0) = New SqlParameter("@CentralConfNumber", oLine(0))
            sParam(1) = New SqlParameter("@LocalConf", oLine(1))
            sParam(2) = New SqlParameter("@LocalLeg", oLine(2))
            SQLServer.ExecSPNoQuery("usp_VM_TW_GNRSync", sParam)
        Next
        ' The procedure lists the central numbers to send and writes them onto their reservations.
        ' Only 11-2 comes back, reservation 10 then holds it, and a second call returns nothing.
        Dim dt1 As DataTable = SQLServer.ExecSPReturnDT("usp_VM_TW_GNRSyncCenConfNumb", Nothing, "GNRConfNumb")
        Assert.Equal({"11-2"}, Rows(dt1).Select(Function(r) CStr(r("CentralConfNumber"))).ToArray())
        Assert.Equal("11-2", SQLServer.ExecSQLReturnDT("SELECT CentralConfNumber FROM Reservation WHERE ResID = 10", "R").Rows(0)(0))
        Assert.Equal(0, SQLServer.ExecSPReturnDT("usp_VM_TW_GNRSyncCenConfNumb", Nothing, "GNRConfNumb").Rows.Count)
    End Sub

    <Fact>
    Public Sub WebAndCRSBookingsAreCountedByDay()
        CheckedInGuest()
        ' Reservations 20 and 21 were made on the 10th with types 1 and 2. Reservations 22 and 23
        ' were made on the 12th with types 1 and 0, and 22 also has a card authorisation through
        ' subfolio 220.
        Exec("INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, DateMade, CentralResTypeID) VALUES (20, '2027-01-01', '2027-01-02', '2026-12-10 10:00:00', 1), " &
             "(21, '2027-01-01', '2027-01-02', '2026-12-10', 2), (22, '2027-01-01', '2027-01-02', '2026-12-12', 1), (23, '2027-01-01', '2027-01-02', '2026-12-12', 0)",
             "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID) VALUES (220, 22)",
             "INSERT INTO CCAuth (CCAuthID, ResSubFolioID) VALUES (1, 220)")
        ' frmAccNig_OneBut: the week before the audit date.
        Dim sSQLParam As SqlParameter() = {New SqlParameter("@StartDate", #12/8/2026#), New SqlParameter("@EndDate", #12/14/2026#)}
        Dim dt As DataTable = SQLServer.ExecSPReturnDS("usp_VM_WEB_CRS_COUNT", sSQLParam, "Table").Tables(0)
        ' There is one row per day from the 8th to the 14th, so row 2 is the 10th and row 4 is the
        ' 12th.
        Assert.Equal(7, dt.Rows.Count)
        ' The 10th counts one booking in each column, from reservations 20 and 21.
        Assert.Equal({1, 1}, {CInt(dt.Rows(2)("WebCount")), CInt(dt.Rows(2)("CRSCount"))})
        ' On the 12th only one booking counts. Type 1 counted on the 10th, so the type 0 booking
        ' is the one left out.
        Assert.Equal(1, CInt(dt.Rows(4)("TotalCount")))
        Dim sSQLParamTB As SqlParameter() = {New SqlParameter("@StartDate", #12/8/2026#), New SqlParameter("@EndDate", #12/14/2026#)}
        Dim dtCC As DataTable = SQLServer.ExecSPReturnDS("usp_VM_WEB_CRS_CC_COUNT", sSQLParamTB, "Table").Tables(0)
        ' Over the week only reservation 22 has a card, so the card counts sum to 1.
        Assert.Equal(1, Rows(dtCC).Sum(Function(r) CInt(r("TotalCount"))))
    End Sub

    <Fact>
    Public Sub WorkOrderReportAndWarrantyList()
        ' The test inserts no employee. ReportedByID 1 is expected to read back as ADMIN from data
        ' the new database already holds.
        Exec("INSERT INTO Room (RoomID, RoomNumber) VALUES (1, '101'), (2, '102')",
             "INSERT INTO MaintCommonArea (CommonAreaCodeID, CommonAreaCode, Description) VALUES (1, 'POOL', 'Pool')",
             "INSERT INTO MaintItem (MaintItemID, Description) VALUES (1, 'Heater')",
             "INSERT INTO MaintWorkOrder (MaintWorkOrderID, RoomID, MaintItemID, ReportedByID, OutOfServiceDate, LaborCost, MaterialCost, MiscCost) VALUES (4, 2, 1, 1, '2026-12-14', 5.5, 10, 2.25)",
             "INSERT INTO MaintWarrantyItem (WarrantyItemID, Description) VALUES (7, 'TV'), (8, 'Fridge')",
             "INSERT INTO MaintWarrantyList (WarrantyItemID, RoomID, SerialNumber) VALUES (7, 2, 'SN-7'), (8, 1, 'SN-8')",
             "INSERT INTO MaintWarrantyList (WarrantyItemID, CommonAreaCodeID, SerialNumber) VALUES (7, 1, 'SN-P')")
        ' frmManWorOrd btnPrint: Reports.MaintWorkOrderReport.
        Dim rptdt As DataTable = Reports.MaintWorkOrderReport(4, "")
        ' Room 2 reads as 102, and item 1 reads as Heater.
        Assert.Equal("102", rptdt.Rows(0)("RoomNumber"))
        Assert.Equal("Heater", rptdt.Rows(0)("Item"))
        Assert.Equal("ADMIN", rptdt.Rows(0)("ReportedBy"))
        ' TotalCost is labour 5.5 + material 10 + other 2.25 = 17.75.
        Assert.Equal(17.75D, CDec(rptdt.Rows(0)("TotalCost")))
        Assert.Equal(#12/14/2026#, CDate(rptdt.Rows(0)("OutOfServiceDate")))

        ' frmManWarranNew.GetMain: "usp_VM_WarrantyList 7", every room and area with item 7's serials.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("usp_VM_WarrantyList " & 7, "MaintWarrantyList")
        ' Every room and area is listed for item 7. Room 101 has no item 7, so its WarrantyItemID
        ' is 0 and its serial is empty. Room 102 has SN-7, and the pool row has no room number.
        Assert.Equal(3, dt.Rows.Count)
        Assert.Equal({"101:0:", "102:7:SN-7", ":7:SN-P"}, Rows(dt).Select(Function(r) r("RoomNumber") & ":" & CStr(r("WarrantyItemID")) & ":" & r("SerialNumber")).ToArray())
        ' Room rows carry their RoomID, and the area row carries a CommonAreaCodeID with RoomID 0.
        Assert.True(CInt(dt.Rows(0)("RoomID")) > 0 AndAlso CInt(dt.Rows(2)("CommonAreaCodeID")) > 0 AndAlso CInt(dt.Rows(2)("RoomID")) = 0)
        ' Item 8 also gives three rows, because every room and area is listed whatever its
        ' serials.
        Assert.Equal(3, Maintenance.GetMaintWarrantyList(8).Rows.Count)
    End Sub
#End Region

End Class
