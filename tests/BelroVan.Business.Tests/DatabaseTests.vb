' Checks the database layer against a new SQLite file for each test. The constructor points
' BELROVAN_DB at a new temp folder and calls SQLServer.Init. Each Fact then reads or writes
' through SQLServer and Utility, and Dispose closes the connection before deleting the folder.
' SQLServer is shared global state, so Init must come before any query. The Database collection
' keeps these classes from running at the same time.
Imports System.Data.SqlClient
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The program's database (Globals.SQLServer on a SQLite file made from Schema.sql) and the
''' Utility members that read and write it. Each test starts on a new file in a temp folder.
''' </summary>
<Collection("Database")>
Public Class DatabaseTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        ' A GUID in "N" form gives each test a folder of its own, so no test sees another's file.
        mFolder = Path.Combine(Path.GetTempPath(), "bvdb" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        ' Init runs after the variable is set because it takes the file path from BELROVAN_DB. The
        ' empty second argument opens the main file, which the first Fact shows is created when it
        ' is missing.
        SQLServer.Init(0, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    <Fact>
    Public Sub StartReadsSystemParamFromNewDatabase()
        ' The query of modMain.Main, on a file the schema has just made.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT [CurrencySymbol], [TimeFormat], [DateFormat], [HomeCurrencyID], [LangID], [ReportsCurrencySymbol], [PaperSizeID] FROM SystemParam", "NewTable")
        Assert.True(File.Exists(Path.Combine(mFolder, "BelroVan.db")))
        Assert.Equal("NewTable", dt.TableName)
        Assert.Equal("$", dt.Rows(0)("CurrencySymbol"))
        Assert.Equal(1, dt.Rows(0)("LangID"))
        Assert.True(IsDBNull(dt.Rows(0)("ReportsCurrencySymbol")))
    End Sub

    <Fact>
    Public Sub TrainingModeOpensItsOwnFile()
        ' A non-empty second argument is appended to the catalog name, giving BelroVanVM_Train,
        ' and opens a separate file that the update below changes.
        SQLServer.Init(0, "VM_Train")
        SQLServer.ExecSQL("UPDATE PropertyInfo SET PropertyName = 'Training'")
        Assert.Equal("BelroVanVM_Train", SQLServer.DBCatalog)
        Assert.Equal("Training", Utility.GetHotelName())
        ' Init with an empty suffix returns to the main file, which the update never reached, so
        ' its hotel name still reads empty.
        SQLServer.Init(0, "")
        Assert.Equal("", Utility.GetHotelName())
    End Sub

    <Fact>
    Public Sub RowUpdatedByDataTableIsReadBack()
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM PropertyInfo", "PropertyInfo")
        dt.Rows(0)("PropertyName") = "Hotel O'Brien"
        Assert.Equal(1, SQLServer.UpdateByDataTable(dt, ""))
        Assert.Equal("Hotel O'Brien", Utility.GetHotelName())
    End Sub

    <Fact>
    Public Sub SecurityLogAndLoginTakeValuesAsParameters()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, Password, StatusActive) VALUES (5, 'o''neil', '" & Crypto2011.EncryptPassword("pw") & "', 1)")
        Assert.Equal(1, Utility.GetEmpByLogin("o'neil", "pw").Rows.Count)
        ' Login and password reach the query as values, so the quoted OR clause is compared as
        ' password text and matches no row.
        Assert.Equal(0, Utility.GetEmpByLogin("o'neil", "' OR '1'='1").Rows.Count)

        Utility.SetSecurityLog("Invalid login: x'y", 0, 0, 0, False, Utility.eSecLog.InvalidLogin)
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT Description, SecLogType, IsSuccess FROM SecurityLog", "SecurityLog")
        Assert.Equal("Invalid login: x'y", dt.Rows(0)("Description"))
        Assert.Equal(CInt(Utility.eSecLog.InvalidLogin), dt.Rows(0)("SecLogType"))
        Assert.False(dt.Rows(0)("IsSuccess"))
    End Sub

    <Fact>
    Public Sub AccountingDateIsTheDayAfterTheAudit()
        ' An audit date on a month's last day makes the accounting date the next day, the first of
        ' the month. That day falls in period 7, which is inserted for that month, so the period
        ' and its start date follow.
        SQLServer.ExecSQL("UPDATE SystemParam SET AuditDate = '2026-03-31'")
        SQLServer.ExecSQL("DELETE FROM AccountingPeriod")
        SQLServer.ExecSQL("INSERT INTO AccountingPeriod (AcctPeriodID, StartDate, EndDate) VALUES (7, '2026-04-01', '2026-04-30')")
        Assert.Equal(#4/1/2026#, Utility.AccountingTimeStamp().Date)
        Assert.Equal(7, Utility.GetSysCurrentPeriod())
        Assert.Equal(#4/1/2026#, Utility.PeriodStartDate(7))
    End Sub

    <Fact>
    Public Sub ComboListJoinsCodeAndKeepsIDType()
        ' Only rows with CountryID above zero are read, sorted by name. Each Description becomes
        ' the code, a dash and the name, and ID keeps the column's Integer type. A new file holds
        ' two such rows.
        Dim arr As ArrayList = Utility.BuildComboArray("Country", "CountryName", "CountryID", "CountryCode3", "", "CountryID > 0", "CountryName", True)
        Assert.Equal(2, arr.Count)
        Assert.Equal("CAN - Canada", CType(arr(0), Utility.ComboArray).Description)
        Assert.IsType(Of Integer)(CType(arr(0), Utility.ComboArray).ID)
        Assert.Equal("USA - United States", Utility.GetComboArrayDescByID(1, arr))
    End Sub

    <Fact>
    Public Sub StoredProcedureIsNotInThisDatabase()
        Dim p() As SqlParameter = {New SqlParameter("@intResID", 1), New SqlParameter("@intGroupID", 2)}
        ' ExecSPReturnDT throws for a procedure the file lacks, and the message begins with the
        ' procedure's name.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() SQLServer.ExecSPReturnDT("usp_VM_NotInThisDatabase", p, "Table"))
        Assert.StartsWith("usp_VM_NotInThisDatabase", ex.Message)
    End Sub

    <Fact>
    Public Sub LoginToMissingCatalogFails()
        ' 006_tordaRex logs in to "master" as sa; no such database is here, so the login throws.
        Assert.ThrowsAny(Of Exception)(Sub() SQLServer.Init(0, "master", "", "sa", "OLD_SA_PASSWORD"))
        ' The failed login leaves no master.db behind, and afterwards a USE statement is rejected
        ' too.
        Assert.False(File.Exists(Path.Combine(mFolder, "master.db")))
        Assert.ThrowsAny(Of Exception)(Function() SQLServer.ExecSQL("USE MASTER"))
    End Sub
End Class
