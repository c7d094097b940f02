' Runs T-SQL, written the way the program's screens build it, through Globals.SQLServer and the
' data layer's DataGlobals.SQLServer on a fresh database for each test. The tests check that
' built-in functions, CONVERT styles, date arithmetic, batches with variables, IF/ELSE and temp
' tables, schema triggers, SET DATEFORMAT and DataTable write-back all give SQL Server's results.
' xUnit builds a new class instance for every test, so the TestDatabase field gives each test its
' own file, and Dispose removes it. The "Database" collection runs these classes one at a time,
' since they share the global SQLServer object and the environment variable that TestDatabase
' sets.
Imports System.Data.SqlClient
Imports System.Globalization
Imports BelroVan.Business
Imports Xunit

''' <summary>
''' The program's T-SQL (given SQL of its screens, as the screens join it) run through its own
''' data layer, Globals.SQLServer, on the SQLite stand-in.
''' </summary>
<Collection("Database")>
Public Class SqlDialectTests
    Implements IDisposable

    ''' <summary>
    ''' Constructed per test; its constructor points the global SQLServer at a new database file
    ''' before any test line runs.
    ''' </summary>
    Private ReadOnly _db As New TestDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        _db.Dispose()
    End Sub

    ''' <summary>
    ''' Queries go through the same ExecSQLReturnDT the screens use, so the results reflect that
    ''' layer's handling and type mapping.
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String) As DataTable
        Return Globals.SQLServer.ExecSQLReturnDT(sql, "T")
    End Function

    ''' <summary>
    ''' Converts with the invariant culture so numbers compare alike on any machine; a DBNull
    ''' becomes an empty string, which the trigger test relies on.
    ''' </summary>
    Private Shared Function Column(ByVal dt As DataTable, ByVal name As String) As String()
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(name), CultureInfo.InvariantCulture)).ToArray()
    End Function

    <Fact>
    Public Sub SqlServerFunctionsRunUnderTheirNames()
        ' Pads the form name with trailing spaces so the next query only matches through RTRIM;
        ' IncludeSummary 1 is the value ISNULL must pass through.
        Globals.SQLServer.ExecSQL("UPDATE FormText SET Form = 'Cashiering Folio  ', IncludeSummary = 1 WHERE Form = 'Cashiering Folio'")
        ' CashieringFolio.IncludeFolioSummary
        Dim dt As DataTable = Rows("SELECT ISNULL(IncludeSummary,0) AS IncludeSummary FROM FormText WHERE RTRIM(Form) = 'Cashiering Folio' ")
        ' Convert.ToInt64 accepts whichever integer type the provider returns.
        Assert.Equal(1L, Convert.ToInt64(dt.Rows(0)("IncludeSummary")))
        ' Expects HTMLFileName to be NULL in the first FormText row, so ISNULL's fallback text
        ' comes back.
        Assert.Equal("none", Convert.ToString(Rows("SELECT ISNULL(HTMLFileName, 'none') AS f FROM FormText").Rows(0)("f")))
        Globals.SQLServer.ExecSQL("INSERT INTO GuestHistory (LastName, Email) VALUES ('Rossi', '   '), ('Bianchi', 'b@example.com ')")
        ' Rossi's Email is only spaces, so RTRIM leaves LEN 0 and excludes it; Bianchi's trailing
        ' space is trimmed and the rest still counts.
        Assert.Equal({"Bianchi"}, Column(Rows("SELECT LastName FROM GuestHistory WHERE LEN(RTRIM(Email)) > 0"), "LastName"))
        ' Worked: CHARINDEX is 1-based and 'chi' starts at Bianchi's fifth letter, giving 5; RTRIM
        ' drops the trailing space before RIGHT takes 'com'; day 30 of February does not exist, so
        ' ISDATE gives 0; the date given is a Monday, which DATEPART(dw) numbers 2 with Sunday as
        ' day 1.
        dt = Rows("SELECT CHARINDEX('chi', LastName) AS c, LEFT(LastName, 3) AS l, RIGHT(RTRIM(Email), 3) AS r, ISNUMERIC('12.5') AS n, " &
                  "ISDATE('2026-02-30') AS d, DATEPART(dw, '2026-12-14') AS w, YEAR('2026-12-14') AS y " &
                  "FROM GuestHistory WHERE LastName = 'Bianchi'")
        ' Compares every column in SELECT order, so adding or reordering a column in the query
        ' needs the expected array changed with it.
        Assert.Equal({"5", "Bia", "com", "1", "0", "2", "2026"}, dt.Columns.Cast(Of DataColumn)().Select(Function(c) Convert.ToString(dt.Rows(0)(c))).ToArray())
    End Sub

    <Fact>
    Public Sub ConvertAndDateArithmeticFollowSqlServer()
        ' Worked: DATEADD rolls the year's last day into the next year; styles 101, 103, 120, 112
        ' and 108 are mm/dd/yyyy, dd/mm/yyyy, yyyy-mm-dd hh:mi:ss, yyyymmdd and hh:mi:ss;
        ' DATEDIFF(month) counts month boundaries crossed, so one day across the year end gives 1;
        ' CONVERT(int, 12.9) truncates to 12.
        Dim dt As DataTable = Rows("SELECT CONVERT(varchar(10), DATEADD(day, 1, '12/31/2026'), 101) AS us, CONVERT(varchar(10), CAST('2027-01-01 10:30' AS datetime), 103) AS uk, " &
                                   "CONVERT(varchar(19), CONVERT(datetime, '14/12/2026 07:05:00', 103), 120) AS iso, DATEDIFF(month, '2026-12-31', '2027-01-01') AS m, " &
                                   "CONVERT(int, 12.9) AS i, CONVERT(varchar(8), CONVERT(datetime, '20261214 23:59', 112), 108) AS t")
        Assert.Equal({"01/01/2027", "01/01/2027", "2026-12-14 07:05:00", "1", "12", "23:59:00"}, dt.Columns.Cast(Of DataColumn)().Select(Function(c) Convert.ToString(dt.Rows(0)(c))).ToArray())
    End Sub

    <Fact>
    Public Sub WakeUpCallsOfOneDayOnly()
        ' The calls are written with Date parameters (PBX.AddNewWakeUpCall) and read with the
        ' summary screen's filter (frmFroPBXwakeupSum).
        For Each d As Date In {#12/13/2026 11:30:00 PM#, #12/14/2026 6:00:00 AM#, #12/14/2026 11:59:00 PM#, #12/15/2026#}
            ' Writes four calls with Date values: one late the evening before the target day, one
            ' early on it, one a minute before its midnight and one at the following midnight.
            PBX.AddNewWakeUpCall(d, 1, 1, d.AddDays(-1), 0)
        Next
        ' Style 112 reduces WakeupDate to yyyymmdd text, so the time is ignored: the
        ' minute-before-midnight call matches and the next midnight does not, compared against the
        ' same eight characters from Format.
        Dim dt As DataTable = PBX.PBXWakeUpCallsFormatted(0, " WHERE Convert(varchar(8), WakeupDate, 112) = '" & Format(#12/14/2026#, "yyyyMMdd") & "'" &
                                                            " ORDER BY WakeUpDate, WakeUpTime, RoomNumber ")
        Assert.Equal({#12/14/2026 6:00:00 AM#, #12/14/2026 11:59:00 PM#}, dt.Rows.Cast(Of DataRow)().Select(Function(r) CDate(r("WakeUpDate"))).ToArray())
    End Sub

    <Fact>
    Public Sub DatesWrittenInAnyFormCompareAndSortAsDates()
        ' A Date parameter, VM_Date.ToSql, Format(d, "yyyyMMdd") and a Date joined into the text as
        ' the culture writes it: all are stored in one form.
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, ResStatusID, ArrivalDate, DepartureDate, DateMade) VALUES (1, 7, 3, @d, @d, @d)", {New SqlParameter("@d", #12/14/2026 10:15:00 PM#)})
        ' The date made is written as VM_Date.ToSql text, while the arrival and departure come
        ' from GETDATE.
        Globals.SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, ResStatusID, ArrivalDate, DepartureDate, DateMade) VALUES (2, 7, 3, GETDATE(), GETDATE(), '" & Globals.VM_Date.ToSql(#12/2/2026#) & "')")
        Globals.SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, ResStatusID, ArrivalDate, DepartureDate, DateMade) VALUES (3, 7, 3, GETDATE(), GETDATE(), '" & Format(#11/30/2026#, "yyyyMMdd") & "')")
        ' The Date is joined into the SQL through VB's implicit conversion, so it arrives in the
        ' current culture's date format and must still be read as a date.
        Globals.SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, ResStatusID, ArrivalDate, DepartureDate, DateMade) VALUES (4, 7, 3, GETDATE(), GETDATE(), '" & #12/20/2026 9:00:00 AM# & "')")
        Dim dBeginDate As Date = #12/1/2026#, dEndDate As Date = #12/14/2026#
        ' RegCardConfirmLetter.GetReservations, by the date made.
        Dim dt As DataTable = Rows(" Select ResID From Reservation where Convert(DateTime,Convert(varchar(8),DateMade,112),112) BETWEEN '" & dBeginDate & "' And '" & dEndDate & "' And ResStatusID <> 5 And GuestHistoryID = " & 7)
        ' Sorted here because the query has no ORDER BY.
        Assert.Equal({"1", "2"}, Column(dt, "ResID").OrderBy(Function(s) s).ToArray())
        ' Chronological order 3, 2, 1, 4 holds only if every form written above is stored alike,
        ' not ordered as text or by insert order.
        Assert.Equal({"3", "2", "1", "4"}, Column(Rows("SELECT ResID FROM Reservation ORDER BY DateMade"), "ResID"))
        Assert.Equal({"2"}, Column(Rows("SELECT ResID FROM Reservation WHERE DateMade = '" & Globals.VM_Date.ToSql(#12/2/2026#) & "'"), "ResID"))
        ' The parameter's time of day must survive the round trip.
        Assert.Equal(#12/14/2026 10:15:00 PM#, CDate(Rows("SELECT DateMade FROM Reservation WHERE ResID = 1").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub TextJoinedWithPlusTopDboAndHints()
        Globals.SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber) VALUES (1, '101')")
        Globals.SQLServer.ExecSQL("INSERT INTO MaintItem (MaintItemID, Description) VALUES (1, 'Lamp')")
        Globals.SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName) VALUES (9, 'MR', 'Mario ', 'Rossi')")
        ' BackInServiceDate is written as a Date parameter and OutOfServiceDate as ISO text; the
        ' screen query then compares the parameter's value with VM_Date.ToSql text.
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL("INSERT INTO MaintWorkOrder (RoomID, MaintItemID, AssignedToID, OutOfServiceDate, BackInServiceDate) VALUES (1, 1, 9, '2026-12-10', @d)", {New SqlParameter("@d", #12/14/2026#)})
        ' frmAccNig_OneBut: the rooms back in service today.
        Dim sSQL As String = "        SELECT rm.RoomNumber, mi.[Description] As AssignedItem, RTrim(se.[FirstName]) + ' ' + RTrim(se.[LastName]) As AssignedTo FROM MaintWorkOrder wo "
        sSQL += " Inner Join Room rm On wo.RoomID = rm.RoomID Inner Join MaintItem mi ON wo.MaintItemID = mi.MaintItemID Inner Join SecEmployee se ON wo.AssignedToID = se.EmployeeID "
        ' CompletedDate was never set, so Is Null holds, and the two service dates differ, so the
        ' row is kept.
        sSQL += " Where BackInServiceDate = '" + Globals.VM_Date.ToSql(#12/14/2026#) + "'" & " And BackInServiceDate <> OutOfServiceDate" & " And CompletedDate Is Null"
        Assert.Equal({"Mario Rossi"}, Column(Rows(sSQL), "AssignedTo"))
        Globals.SQLServer.ExecSQL("INSERT INTO MaintItem (MaintItemID, Description) VALUES (2, N'Door')")
        ' TOP without parentheses, the dbo prefix and WITH (NOLOCK) must all be accepted;
        ' descending order picks item 2, stored from an N'' literal.
        Assert.Equal({"Door"}, Column(Rows("SELECT TOP 1 Description FROM dbo.MaintItem WITH (NOLOCK) ORDER BY MaintItemID DESC"), "Description"))
        ' Matching 'door' to 'Door' needs a case-insensitive comparison.
        Assert.Equal({"2"}, Column(Rows("SELECT TOP (1) MaintItemID FROM [dbo].[MaintItem] WHERE Description = 'door'"), "MaintItemID"))
    End Sub

    <Fact>
    Public Sub BatchesWithVariablesConditionsAndTempTables()
        ' One batch with DECLARE/SET from a subquery, IF EXISTS on a parameter and an ELSE
        ' BEGIN...END block. An existing ID takes the UPDATE branch; a new one is inserted with a
        ' ' #' suffix counting the rows before it.
        Dim upsert As String = "DECLARE @n int SET @n = (SELECT COUNT(*) FROM MaintItem) " &
                               "IF EXISTS (SELECT 1 FROM MaintItem WHERE MaintItemID = @ID) " &
                               "  UPDATE MaintItem SET Description = @D WHERE MaintItemID = @ID " &
                               "ELSE BEGIN " &
                               "  INSERT INTO MaintItem (MaintItemID, Description) VALUES (@ID, @D + ' #' + CAST(@n + 1 AS varchar(5))) " &
                               "END"
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL(upsert, {New SqlParameter("@ID", 5), New SqlParameter("@D", "Sink")})
        ' Worked: MaintItem is empty, so @n = 0 and CAST(0 + 1) gives 'Sink #1'.
        Assert.Equal({"Sink #1"}, Column(Rows("SELECT Description FROM MaintItem"), "Description"))
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL(upsert, {New SqlParameter("@ID", 5), New SqlParameter("@D", "Tap")})
        ' Still one row: item 5 now exists, so the UPDATE branch replaces the whole description
        ' without a suffix.
        Assert.Equal({"Tap"}, Column(Rows("SELECT Description FROM MaintItem"), "Description"))
        ' SELECT INTO copies the one existing row into #items and the INSERT adds item 6, so COUNT
        ' is 2; the result is the COUNT even though DROP TABLE follows in the batch.
        Dim dt As DataTable = Rows("SELECT MaintItemID, Description INTO #items FROM MaintItem " &
                                   "INSERT INTO #items (MaintItemID, Description) VALUES (6, 'Bath') " &
                                   "SELECT COUNT(*) AS n FROM #items DROP TABLE #items")
        Assert.Equal(2L, Convert.ToInt64(dt.Rows(0)("n")))
        ' ThrowsAny accepts any exception type; only the message text is checked.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() Globals.SQLServer.ExecSQL("EXEC usp_NotHere 1"))
        Assert.Contains("Could not find stored procedure 'usp_NotHere'", ex.Message)
    End Sub

    ''' <summary>The schema's triggers, written as SQL Server's (inserted, deleted, IF UPDATE(column)), run row by row.</summary>
    <Fact>
    Public Sub SchemaTriggersRunAsSqlServers()
        ' The SystemParam trigger is expected to copy the new AuditDate into SystemDate.
        Globals.SQLServer.ExecSQL("UPDATE SystemParam SET AuditDate = '2027-01-05'")
        Assert.Equal(#1/5/2027#, CDate(Rows("SELECT SystemDate FROM SystemParam").Rows(0)(0)))
        ' Two INSERTs in one batch; the HSKPRoomSection insert trigger must write section 4 into
        ' the room's SectionID.
        Globals.SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber) VALUES (901, '901') INSERT INTO HSKPRoomSection (RoomID, HSKPSectionID) VALUES (901, 4)")
        Assert.Equal({"4"}, Column(Rows("SELECT SectionID FROM Room WHERE RoomID = 901"), "SectionID"))
        Globals.SQLServer.ExecSQL("DELETE FROM HSKPRoomSection")
        ' After the delete trigger, SectionID is NULL, which Column turns into an empty string.
        Assert.Equal({""}, Column(Rows("SELECT SectionID FROM Room WHERE RoomID = 901"), "SectionID"))
        ' Worked: the update trigger recomputes Commission from RoomRevenue and CommPercentage,
        ' 250 × 10 / 100 = 25.
        Globals.SQLServer.ExecSQL("INSERT INTO TACurrentDetail (TACurrentDetailID, TravelAgentID, RoomRevenue, CommPercentage, Commission) VALUES (1, 1, 0, 10, 0) " &
                                  "UPDATE TACurrentDetail SET RoomRevenue = 250 WHERE TACurrentDetailID = 1")
        Assert.Equal(25D, CDec(Rows("SELECT Commission FROM TACurrentDetail").Rows(0)(0)))
        ' This update leaves RoomRevenue alone, so IF UPDATE(RoomRevenue) must skip the recompute
        ' and the typed 20 stays.
        Globals.SQLServer.ExecSQL("UPDATE TACurrentDetail SET Commission = 20 WHERE TACurrentDetailID = 1")
        Assert.Equal(20D, CDec(Rows("SELECT Commission FROM TACurrentDetail").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub SetDateFormatReadsTheDayFirst()
        ' Stored in ISO form, so the stored value itself is not ambiguous.
        Globals.SQLServer.ExecSQL("INSERT INTO PBXWakeupCalls (RoomID, WakeUpDate) VALUES (1, '2026-02-03 07:00')")
        ' SET DATEFORMAT in the same batch governs the later literals: under dmy, '03/02/2026' is
        ' day 3 of month 2, so the row lies in the one-day range.
        Assert.Equal(1, Rows("SET DATEFORMAT dmy SELECT * FROM PBXWakeupCalls WHERE WakeUpDate >= '03/02/2026' AND WakeUpDate < '04/02/2026'").Rows.Count)
        ' Under mdy, the same text is month 3 day 2, which is after the stored date, so nothing
        ' matches.
        Assert.Equal(0, Rows("SET DATEFORMAT mdy SELECT * FROM PBXWakeupCalls WHERE WakeUpDate >= '03/02/2026'").Rows.Count)
    End Sub

    <Fact>
    Public Sub DataTableChangesWriteBackWithTheirDates()
        ' WakeUpDate goes in as yyyymmdd text and EnteredDate as US text with PM; the last query
        ' checks that both are stored as comparable dates.
        Globals.SQLServer.ExecSQL("INSERT INTO PBXWakeupCalls (RoomID, WakeUpDate, EnteredDate) VALUES (1, '20261214', '12/13/2026 08:00:00 PM')")
        Dim dt As DataTable = Rows("SELECT * FROM PBXWakeupCalls")
        ' Rows names the DataTable "T", so it is renamed to the real table before
        ' UpdateByDataTable writes the changed row back and reports 1.
        dt.TableName = "PBXWakeupCalls"
        dt.Rows(0)("RoomID") = 2
        dt.Rows(0)("WakeUpDate") = #12/14/2026 6:30:00 AM#
        Assert.Equal(1, Globals.SQLServer.UpdateByDataTable(dt))
        ' AcceptChanges clears the row's Modified state, so the next call writes only the RoomID
        ' change to 3 and still reports one row.
        dt.AcceptChanges()
        dt.Rows(0)("RoomID") = 3
        Assert.Equal(1, Globals.SQLServer.UpdateByDataTable(dt))
        ' The row is found through literals in two other text forms, so both the DataTable's Date
        ' and the original EnteredDate text must have been stored as datetimes.
        Assert.Equal({"3"}, Column(Rows("SELECT RoomID FROM PBXWakeupCalls WHERE WakeUpDate = '12/14/2026 6:30 AM' AND EnteredDate = '2026-12-13 20:00'"), "RoomID"))
    End Sub
    <Fact>
    Public Sub GuestLookUpFindsGuestsByTheFirstLettersOfTheLastName()
        Globals.SQLServer.ExecSQL("INSERT INTO GuestHistory (LastName, FirstName, Addr1, City, State) VALUES ('Rossi', 'Anna', 'Via Roma 1', 'Milano', 'MI'), " &
                                  "('rossini', 'Bruno', NULL, 'Pesaro', 'PU'), ('Bianchi', 'Carla', NULL, NULL, NULL)")
        ' frmLU_Guest, the last name's first letters as typed.
        Dim dv As DataView = BelroVan.Data.DataGlobals.Views.vw_VM_GuestHistoryLU("WHERE LastName LIKE '" & Replace(RTrim("ROSS "), "'", "''") & "%' ORDER BY LastName, FirstName")
        ' Index 2 of each view row is the last name; Bianchi does not match the prefix.
        Assert.Equal({"Rossi", "rossini"}, dv.Cast(Of DataRowView)().Select(Function(r) CStr(r(2))).ToArray())
        ' Indexes 4 to 6 are the first guest's address, city and state.
        Assert.Equal({"Via Roma 1", "Milano", "MI"}, {CStr(dv(0)(4)), CStr(dv(0)(5)), CStr(dv(0)(6))})
    End Sub
End Class
