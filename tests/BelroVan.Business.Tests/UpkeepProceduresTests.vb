' Runs the database's stored procedures for purging old data, merging duplicate guest histories
' and reporting the security log, each against rows inserted into a database file made new in a
' temp folder for each test. The constructor sets BELROVAN_DB and initializes SQLServer, and
' Dispose closes the connection, clears the variable and deletes the folder. Exec and Ids are the
' shared helpers. Exec runs setup statements in order, and Ids flattens the first column of a
' query into one comma list, so a whole result can be compared with a single string.
Imports System.Data.SqlClient
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The database's upkeep procedures (stp_...), called as the night audit, the history merge and
''' the security log report call them, on rows each test inserts into a new database file.
''' </summary>
<Collection("Database")>
Public Class UpkeepProceduresTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvstp" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' Statements run one by one in the order given, so rows that refer to others must be listed
    ''' after them.
    ''' </summary>
    Private Shared Sub Exec(ByVal ParamArray sSQL() As String)
        For Each s As String In sSQL
            SQLServer.ExecSQL(s)
        Next
    End Sub

    ''' <summary>
    ''' Joins column 0 of each row with commas: rows 1, 2 and 3 give "1,2,3", no rows give "", and a
    ''' null cell becomes an empty item because Convert.ToString of DBNull returns "". The order is
    ''' the query's own, which is why the queries here use ORDER BY.
    ''' </summary>
    Private Shared Function Ids(ByVal sSQL As String) As String
        Return String.Join(",", SQLServer.ExecSQLReturnDT(sSQL, "Ids").Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(0))))
    End Function

    <Fact>
    Public Sub NightAuditPurgeTakesWhatTheYearsKeptLeaveOut()
        ' Accounting date 15 December 2026. Stays: 1 out June 2020, 2 out June 2022, 3 out June 2024,
        ' 4 canceled 2019 whose folio had a late charge in 2025.
        Exec("UPDATE SystemParam SET AuditDate = '2026-12-14', Purge_Reservation_Years = 0, Purge_Financial_Years = 0",
             "INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID) VALUES (1, 1, '2020-05-28', '2020-06-01', 2), " &
             "(2, 1, '2022-05-28', '2022-06-01', 2), (3, 1, '2024-05-28', '2024-06-01', 2), (4, 1, '2019-03-01', '2019-03-03', 5)",
             "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber) VALUES (11, 1, 'A'), (21, 2, 'A'), (31, 3, 'A'), (41, 4, 'A')",
             "INSERT INTO CashieringTransLog (CashTransLogID, AcctCodeID, PostingAmount, PostedDate, ResSubFolioID) VALUES (110, 1, 99, '2020-05-30', 11), " &
             "(210, 1, 99, '2022-05-30', 21), (310, 1, 99, '2024-05-30', 31), (410, 1, 20, '2025-01-10', 41)",
             "INSERT INTO CCAuth (CCAuthID, CCNum, ResSubFolioID) VALUES (111, 'x', 11), (211, 'x', 21)",
             "INSERT INTO CCAuthDtl (CCAuthDtlID, CCAuthID, AuthAmount) VALUES (112, 111, 99), (212, 211, 99)",
             "INSERT INTO ResModLog (ResID, FieldName, ModDate) VALUES (1, 'OUT', '2020-06-01'), (2, 'OUT', '2022-06-01'), (4, 'CXL', '2019-02-01')")
        ' Nothing is kept for less than the settings say; 0 keeps everything.
        SQLServer.ExecSP("stp_PurgeData", Nothing)
        ' With both keep settings at 0, the purge removes nothing, and every reservation and
        ' posting survives.
        Assert.Equal("1,2,3,4", Ids("SELECT ResID FROM Reservation ORDER BY ResID"))
        Assert.Equal("110,210,310,410", Ids("SELECT CashTransLogID FROM CashieringTransLog ORDER BY 1"))

        ' Financial data kept 3 years, reservations 5 years (the parameters screen's choices).
        Exec("UPDATE SystemParam SET Purge_Reservation_Years = 5, Purge_Financial_Years = 3")
        ' The second run keeps reservations 5 years and financial data 3 years.
        SQLServer.ExecSP("stp_PurgeData", Nothing)
        ' Sub-folios 11 and 21 go because their only postings are older than 3 years. 31 stays
        ' with its posting, and 41 stays because its late charge is recent, even though its
        ' reservation is older.
        Assert.Equal("31,41", Ids("SELECT ResSubFolioID FROM ReservationSubFolio ORDER BY 1"))
        ' Postings follow the same cut: 110 and 210 are gone, and 310 and 410 remain.
        Assert.Equal("310,410", Ids("SELECT CashTransLogID FROM CashieringTransLog ORDER BY 1"))
        ' Both card authorizations and their detail rows belonged to the purged folios 11 and 21,
        ' so none are left.
        Assert.Equal("", Ids("SELECT CCAuthID FROM CCAuth UNION ALL SELECT CCAuthDtlID FROM CCAuthDtl"))
        ' The reservations that ended before December 2021 go with their own records; the folio of the
        ' canceled one stays as long as its charge of 2025.
        Assert.Equal("2,3", Ids("SELECT ResID FROM Reservation ORDER BY ResID"))
        ' Only reservation 2's entry is left in the modification log: those of 1 and 4 went with
        ' their reservations, and 3 never had one.
        Assert.Equal("2", Ids("SELECT ResID FROM ResModLog ORDER BY ResID"))
    End Sub

    <Fact>
    Public Sub HistoryMergeListsTheDoublesAndMergesThemIntoTheFirstRecord()
        ' Records 1 and 2 differ only in letter case and a trailing space of the names, so they
        ' count as one guest. Record 3 shares their address but has another first name. Records
        ' 4/5 and 6/7 are exact pairs, and the last-name pattern decides which pairs are listed.
        Exec("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName, Addr1, City, State, Zip, Comments, LastDate, FirstDate, NumberOfNights, TotalRoomRevenue) VALUES " &
             "(1, 'Smith', 'John', '1 Main St', 'Springfield', 'IL', '62701', 'VIP', '2025-01-03', '2024-01-01', 2, 200), " &
             "(2, 'SMITH ', 'john', '1 Main St', 'Springfield', 'IL', '62701', NULL, '2026-03-01', '2026-02-27', 3, 450), " &
             "(3, 'Smith', 'Jane', '1 Main St', 'Springfield', 'IL', '62701', NULL, NULL, NULL, 0, 0), " &
             "(4, 'Smithers', 'Bob', NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0, 0), (5, 'Smithers', 'Bob', NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0, 0), " &
             "(6, 'Jones', 'Al', NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0, 0), (7, 'Jones', 'Al', NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0, 0)",
             "INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID) VALUES (10, 2, '2026-02-27', '2026-03-01', 2), (11, 5, '2025-02-01', '2025-02-02', 2)",
             "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, GuestHistoryID) VALUES (100, 10, 'A', 2)",
             "INSERT INTO LORDATIX_GuestInfo (GuestHistoryID, GivenName) VALUES (4, 'kept'), (5, 'dropped')")

        ' frmLU_HistoryMerge.RefreshGrid: the doubles of the last names typed.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("Exec stp_MainDoubleEntry 0,'Smi%' ", "NewTable")
        ' The header texts must match exactly, the ADRRESS spelling included.
        Assert.Equal({"# of Dups", "LAST NAME", "FIRST NAME", "ADRRESS", "CITY", "STATE", "ZIP", "COMMENTS"}, dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        ' Two groups match the pattern: the pair 1/2, which differs only in case and spacing, and
        ' the exact pair 4/5. Pair 6/7 falls outside the pattern, and record 3 has no double.
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(2, CInt(dt.Rows(0)("# of Dups")))
        ' The first group shows record 1's comments, the only non-null comments of the pair.
        Assert.Equal("VIP", dt.Rows(0)("COMMENTS"))
        Assert.Equal("Smithers", dt.Rows(1)("LAST NAME"))

        ' frmLU_HistoryMerge.RunSTP(1): the merge.
        Dim mPar(1) As SqlParameter
        mPar(0) = New SqlParameter("@Param", 1)
        mPar(1) = New SqlParameter("@LastNameLike", "Smi%")
        ' Parameter 1 merges instead of listing, and the return of 2 matches the two groups.
        Assert.Equal(2, SQLServer.ExecSP("stp_MainDoubleEntry", mPar))
        ' Each merged pair keeps its lower ID (1 and 4), while 6 and 7, outside the pattern, are
        ' untouched.
        Assert.Equal("1,3,4,6,7", Ids("SELECT GuestHistoryID FROM GuestHistory ORDER BY 1"))
        ' Reservation 10 and its sub-folio pointed at record 2 and now point at record 1.
        Assert.Equal("1,1", Ids("SELECT GuestHistoryID FROM Reservation WHERE ResID = 10 UNION ALL SELECT GuestHistoryID FROM ReservationSubFolio"))
        Assert.Equal("4", Ids("SELECT GuestHistoryID FROM Reservation WHERE ResID = 11"))
        ' Only the row of the kept record 4 stays in LORDATIX_GuestInfo; record 5's row is
        ' dropped, not moved.
        Assert.Equal("kept", Ids("SELECT GivenName FROM LORDATIX_GuestInfo"))
        Dim dr As DataRow = SQLServer.ExecSQLReturnDT("SELECT NumberOfNights, TotalRoomRevenue, FirstDate, LastDate FROM GuestHistory WHERE GuestHistoryID = 1", "G").Rows(0)
        ' Nights and revenue are summed: 2 + 3 = 5 nights and 200 + 450 = 650.
        Assert.Equal(5, CInt(dr("NumberOfNights")))
        Assert.Equal(650D, CDec(dr("TotalRoomRevenue")))
        ' The merged record takes the earlier first date and the later last date of the two
        ' records.
        Assert.Equal(#1/1/2024#, CDate(dr("FirstDate")))
        Assert.Equal(#3/1/2026#, CDate(dr("LastDate")))
        ' Listing again finds nothing, so the merge left no doubles under the pattern.
        Assert.Equal(0, SQLServer.ExecSQLReturnDT("Exec stp_MainDoubleEntry 0,'Smi%' ", "NewTable").Rows.Count)
    End Sub

    <Fact>
    Public Sub SecurityLogReportGivesTheDaysEntriesOfTheLogType()
        ' Employees 7 and 8 supply the login names the report shows as Employee and Supervisor,
        ' and authorization 40 supplies the card number it shows.
        Exec("INSERT INTO SecEmployee (EmployeeID, EmpLogIn) VALUES (7, 'jdoe'), (8, 'boss')",
             "INSERT INTO CCAuth (CCAuthID, CCNum) VALUES (40, 'stored-card-40')")
        ' frmGenSearch's card view approved by a supervisor, frmAdmSec's password change, frmSetIntAccCC's MID change.
        Utility.SetSecurityLog("View CC#", 7, 8, 40, True, Utility.eSecLog.Security)
        Utility.SetSecurityLog("Password Changed: jdoe", 8, 8, 0, True, Utility.eSecLog.SecUser)
        Utility.SetSecurityLog("MID Change: 1 to 2", 8, 8, 0, True, Utility.eSecLog.slSystemConfig)

        ' frmSecLogRep.GetSecLogRep_DT: the choice's index and the two dates typed.
        Dim report = Function(iLogType As Integer, dFrom As Date, dTo As Date) As DataTable
                         Dim myParams(2) As SqlParameter
                         myParams(0) = New SqlParameter("@LogTypeID", iLogType)
                         myParams(1) = New SqlParameter("@DateFrom", dFrom)
                         myParams(2) = New SqlParameter("@DateTo", dTo)
                         Return SQLServer.ExecSPReturnDT("stp_VM_SecurityLogReport", myParams, "Table")
                     End Function
        Dim dToday As Date = Date.Today
        ' Log type 1 over today returns only the card-view entry, joined to the card and to both
        ' logins.
        Dim dt As DataTable = report(1, dToday, dToday)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("stored-card-40", dt.Rows(0)("CCNum"))
        Assert.Equal("jdoe", dt.Rows(0)("Employee"))
        Assert.Equal("boss", dt.Rows(0)("Supervisor"))
        ' Type 3 yields the password entry and type 2 yields the configuration entry.
        Assert.Equal("Password Changed: jdoe", report(3, dToday, dToday).Rows(0)("Description"))
        Assert.Equal("MID Change: 1 to 2", report(2, dToday, dToday).Rows(0)("Description"))
        ' Type 0 takes every log type, so from yesterday through today all three entries appear.
        Dim dtAll As DataTable = report(0, dToday.AddDays(-1), dToday)
        Assert.Equal(3, dtAll.Rows.Count)
        ' The second entry has no card, so its card number comes back null rather than empty.
        Assert.True(IsDBNull(dtAll.Rows(1)("CCNum")))
        ' A range that ends yesterday returns nothing, since all three entries were written today.
        Assert.Equal(0, report(0, dToday.AddDays(-2), dToday.AddDays(-1)).Rows.Count)
    End Sub
End Class
