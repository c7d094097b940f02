Imports System.Configuration
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' One connection to the program's database. The program was written for SQL Server; here the
''' database is a SQLite file reached through Mono.Data.Sqlite. Every statement is run as SQL
''' Server would run it (SqlBatch, SqlDialect, SqlServerFunctions: SQL Server's functions on the
''' connection, the statement rewritten where SQLite needs it, one stored form for dates), the
''' callers' SqlParameters are the batch's variables, and the server's logins live in the
''' "master" catalog (SQLServerLogins.vb). The stored procedures and functions of the SQL Server
''' database (usp_..., udf_...) are run from DatabaseObjects where the code calls them (see the
''' DatabaseObjects folder).
''' </summary>
''' <remarks>
''' The class is named SQLServerDatabase and not SQLServer: a type named SQLServer directly in
''' BelroVan.Data would be ambiguous with BelroVan.Business.Globals.SQLServer in the program's
''' files that import both namespaces (modMain.vb, frmFrontOffice.TabsAndActionButtons.vb).
''' The program's own database file is DatabasePath: the environment variable BELROVAN_DB, else
''' the appSettings key "BelroVan.Database", else BelroVan.db beside the program. It is created
''' from Schema.sql when it is missing. Any other catalog named at Init (e.g. "master") is the file
''' "&lt;catalog&gt;.db" in the same folder and must already exist (master: see SQLServerLogins.vb).
''' </remarks>
Partial Public Class SQLServerDatabase
    Implements IDisposable

    Public Const DatabasePathVariable As String = "BELROVAN_DB"
    Public Const DatabasePathSetting As String = "BelroVan.Database"

    Private ReadOnly mLock As New Object
    Private mConnection As SqliteConnection
    Private mDataSource As String = ""
    Private mCatalog As String = ""
    Private mUserID As String = ""
    Private mPassword As String = ""

    ''' <summary>The database file the program works on (see the remarks of the class).</summary>
    Public Shared Function DatabasePath() As String
        Dim sPath As String = Environment.GetEnvironmentVariable(DatabasePathVariable)
        If String.IsNullOrEmpty(sPath) Then sPath = ConfigurationManager.AppSettings(DatabasePathSetting)
        If String.IsNullOrEmpty(sPath) Then sPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BelroVan.db")
        Return Path.GetFullPath(sPath)
    End Function

    ''' <summary>The file name of the data source.</summary>
    Public ReadOnly Property DBDataSource As String
        Get
            Return mDataSource
        End Get
    End Property

    ''' <summary>The catalog (database) name: the file name without its extension.</summary>
    Public ReadOnly Property DBCatalog As String
        Get
            Return mCatalog
        End Get
    End Property

    Public ReadOnly Property DBUserID As String
        Get
            Return mUserID
        End Get
    End Property

    ''' <summary>
    ''' Opens the program's database. sDatabaseExt is added to the catalog name: "VM_Train" (training
    ''' mode) opens BelroVanVM_Train.db beside BelroVan.db. The file is made from the schema when missing.
    ''' </summary>
    Public Sub Init(ByVal iConnection As Integer, ByVal sDatabaseExt As String)
        Dim sMain As String = DatabasePath()
        Dim sFile As String = Path.Combine(Path.GetDirectoryName(sMain), Path.GetFileNameWithoutExtension(sMain) & sDatabaseExt & Path.GetExtension(sMain))
        Open(sFile, True, "", "")
    End Sub

    ''' <summary>
    ''' Opens a catalog as a given login. An empty catalog is the program's database; any other
    ''' catalog must exist as a file beside it, else the login fails with an exception. A SQLite
    ''' file has no logins: the user and password are kept for DBUserID and GetVMPassword.
    ''' </summary>
    Public Sub Init(ByVal iConnection As Integer, ByVal sCatalog As String, ByVal sServer As String, ByVal sUserID As String, ByVal sPassword As String)
        Dim sFile As String = CatalogFile(sCatalog)
        CheckLogin(sFile, sUserID, sPassword)
        Open(sFile, String.Equals(sFile, DatabasePath(), StringComparison.Ordinal), sUserID, sPassword)
    End Sub

    ''' <summary>The file of a catalog: the program's database for "" or its own name, else "&lt;catalog&gt;.db" beside it.</summary>
    Private Shared Function CatalogFile(ByVal sCatalog As String) As String
        Dim sMain As String = DatabasePath()
        If String.IsNullOrEmpty(sCatalog) OrElse String.Equals(sCatalog, Path.GetFileNameWithoutExtension(sMain), StringComparison.OrdinalIgnoreCase) Then Return sMain
        Return Path.Combine(Path.GetDirectoryName(sMain), sCatalog & Path.GetExtension(sMain))
    End Function

    Private Sub Open(ByVal sFile As String, ByVal bCreate As Boolean, ByVal sUserID As String, ByVal sPassword As String)
        SqlServerFunctions.Register()
        SyncLock mLock
            CloseConnection()
            Dim bNew As Boolean = bCreate AndAlso Not File.Exists(sFile)
            Dim oConn As New SqliteConnection("Data Source=" & sFile & ";Version=3;FailIfMissing=" & If(bCreate, "False", "True") & ";")
            Try
                oConn.Open()
                If bNew Then RunScript(oConn, SchemaScript())
            Catch
                oConn.Dispose()
                If bNew AndAlso File.Exists(sFile) Then File.Delete(sFile)
                Throw
            End Try
            mConnection = oConn
            mDataSource = sFile
            mCatalog = Path.GetFileNameWithoutExtension(sFile)
            mUserID = If(sUserID, "")
            mPassword = If(sPassword, "")
        End SyncLock
    End Sub

    ''' <summary>The schema script embedded in this assembly (Schema.sql).</summary>
    Public Shared Function SchemaScript() As String
        Using s As Stream = GetType(SQLServerDatabase).Assembly.GetManifestResourceStream("BelroVan.Data.Schema.sql")
            Using r As New StreamReader(s)
                Return r.ReadToEnd()
            End Using
        End Using
    End Function

    ''' <summary>Runs a script as SQL Server would, then adds the triggers that keep its date columns in the stored form.</summary>
    Private Shared Sub RunScript(ByVal oConn As SqliteConnection, ByVal sScript As String)
        Using oTrans As SqliteTransaction = oConn.BeginTransaction()
            SqlBatch.Run(oConn, oTrans, sScript, Nothing, SqlBatch.RunMode.NonQuery, Nothing)
            SqlServerDates.AddTriggers(oConn, oTrans)
            oTrans.Commit()
        End Using
    End Sub

    ''' <summary>The password of the login this connection was opened with ("" for the program's own Init).</summary>
    Public Function GetVMPassword() As String
        Return mPassword
    End Function

    Private Function Connection() As SqliteConnection
        If mConnection Is Nothing Then Throw New InvalidOperationException("The database connection is not initialised (SQLServer.Init).")
        Return mConnection
    End Function

    ''' <summary>The callers' parameters as the batch's variables (name, value).</summary>
    Private Shared Function Variables(ByVal oParams As IEnumerable) As List(Of KeyValuePair(Of String, Object))
        Dim list As New List(Of KeyValuePair(Of String, Object))
        If oParams IsNot Nothing Then
            For Each p As Object In oParams
                If p Is Nothing Then Continue For
                Dim oPar As DbParameter = CType(p, DbParameter)
                list.Add(New KeyValuePair(Of String, Object)(oPar.ParameterName, If(oPar.Value, DBNull.Value)))
            Next
        End If
        Return list
    End Function

    ''' <summary>Runs a batch on the connection as SQL Server would (SqlBatch).</summary>
    Private Function RunBatch(ByVal sSQL As String, ByVal oParams As IEnumerable, ByVal mode As SqlBatch.RunMode, Optional ByVal dt As DataTable = Nothing) As Object
        Return SqlBatch.Run(Connection(), Nothing, sSQL, Variables(oParams), mode, Me, dt)
    End Function

    ''' <summary>The adapter of UpdateByDataTable and UpdateDataset, for its SELECT as SQLite runs it.</summary>
    Private Function NewAdapter(ByVal sSelect As String) As SqliteDataAdapter
        Return New SqliteDataAdapter(New SqliteCommand(SqlBatch.Translate(Connection(), sSelect), Connection()))
    End Function

    ''' <summary>The rows' dates are bound in the stored form (added after the command builder's own handler, which sets the values).</summary>
    Private Shared Sub StoreDates(ByVal da As SqliteDataAdapter)
        AddHandler da.RowUpdating, Sub(sender As Object, e As RowUpdatingEventArgs)
                                       If e.Command Is Nothing Then Return
                                       For Each p As SqliteParameter In e.Command.Parameters
                                           If TypeOf p.Value Is Date Then
                                               p.DbType = DbType.String
                                               p.Value = SqlServerDates.ParameterValue(p.Value)
                                           End If
                                       Next
                                   End Sub
    End Sub

    ''' <summary>
    ''' An added row gets the key the database gave it (its INTEGER PRIMARY KEY, SQL Server's IDENTITY), as
    ''' the callers read the new row's ID after the update.
    ''' </summary>
    Private Sub KeepNewKeys(ByVal da As SqliteDataAdapter, ByVal sTable As String)
        Dim sKey As String = Nothing
        Using cmd As New SqliteCommand("PRAGMA table_info(""" & sTable.Trim("["c, "]"c) & """)", Connection())
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    If Convert.ToInt32(rd("pk")) = 1 AndAlso String.Equals(Convert.ToString(rd("type")), "INTEGER", StringComparison.OrdinalIgnoreCase) Then sKey = Convert.ToString(rd("name"))
                End While
            End Using
        End Using
        If sKey Is Nothing Then Return
        AddHandler da.RowUpdated, Sub(sender As Object, e As RowUpdatedEventArgs)
                                      If e.StatementType <> StatementType.Insert OrElse e.Errors IsNot Nothing OrElse Not e.Row.Table.Columns.Contains(sKey) Then Return
                                      If Not IsDBNull(e.Row(sKey)) Then Return
                                      Using cmd As New SqliteCommand("SELECT last_insert_rowid()", Connection())
                                          e.Row(sKey) = Convert.ChangeType(cmd.ExecuteScalar(), e.Row.Table.Columns(sKey).DataType)
                                      End Using
                                  End Sub
    End Sub

    ''' <summary>The text that calls a stored procedure with the given parameters.</summary>
    Private Shared Function ProcedureCall(ByVal sProcedure As String, ByVal oParams As IEnumerable) As String
        Dim sNames As New List(Of String)
        If oParams IsNot Nothing Then
            For Each p As Object In oParams
                If p IsNot Nothing Then sNames.Add(CType(p, DbParameter).ParameterName)
            Next
        End If
        Return "EXEC " & sProcedure & " " & String.Join(", ", sNames.Select(Function(n) n & " = " & n))
    End Function

    ''' <summary>Runs a statement; returns the number of rows changed.</summary>
    Public Function ExecSQL(ByVal sSQL As String) As Integer
        Return ExecSQL(sSQL, Nothing)
    End Function

    ''' <summary>Runs a statement with parameters; returns the number of rows changed.</summary>
    Public Function ExecSQL(ByVal sSQL As String, ByVal oParams As IEnumerable) As Integer
        If HasDbObject(sSQL) Then Return ExecWithDbObjects(sSQL, oParams)
        SyncLock mLock
            Return CInt(RunBatch(sSQL, oParams, SqlBatch.RunMode.NonQuery))
        End SyncLock
    End Function

    ''' <summary>Runs a query into a new table named sTableName.</summary>
    Public Function ExecSQLReturnDT(ByVal sSQL As String, Optional ByVal sTableName As String = "Table") As DataTable
        Return ExecSQLReturnDT(sSQL, Nothing, sTableName)
    End Function

    ''' <summary>Runs a query with parameters into a new table named sTableName.</summary>
    Public Function ExecSQLReturnDT(ByVal sSQL As String, ByVal oParams As IEnumerable, ByVal sTableName As String) As DataTable
        If HasDbObject(sSQL) Then Return RunWithDbObjects(sSQL, oParams, sTableName)
        Dim dt As New DataTable(sTableName)
        SyncLock mLock
            RunBatch(sSQL, oParams, SqlBatch.RunMode.Table, dt)
        End SyncLock
        Return dt
    End Function

    ''' <summary>Runs a query into a new data set, as its table named sTableName.</summary>
    Public Function ExecSQLReturnDS(ByVal sSQL As String, Optional ByVal sTableName As String = "Table") As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(ExecSQLReturnDT(sSQL, sTableName))
        Return ds
    End Function

    ''' <summary>Runs a stored procedure of the SQL Server database and returns its first result.</summary>
    Public Function ExecSPReturnDT(ByVal sProcedure As String, ByVal oParams As IEnumerable, Optional ByVal sTableName As String = "Table") As DataTable
        If IsDbObject(sProcedure) Then Return DbObjectTable(sProcedure, oParams, sTableName)
        Dim dt As New DataTable(sTableName)
        SyncLock mLock
            Try
                RunBatch(ProcedureCall(sProcedure, oParams), oParams, SqlBatch.RunMode.Table, dt)
            Catch ex As SqliteException
                Throw New SqliteException(sProcedure & ": " & ex.Message)
            End Try
        End SyncLock
        Return dt
    End Function

    Public Function ExecSPReturnDS(ByVal sProcedure As String, ByVal oParams As IEnumerable, Optional ByVal sTableName As String = "Table") As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(ExecSPReturnDT(sProcedure, oParams, sTableName))
        Return ds
    End Function

    ''' <summary>Runs a stored procedure and returns the first column of its first row.</summary>
    Public Function ExecSPReturnValue(ByVal sProcedure As String, ByVal oParams As IEnumerable) As Object
        If IsDbObject(sProcedure) Then Return DbObjectValue(sProcedure, oParams)
        SyncLock mLock
            Try
                Return RunBatch(ProcedureCall(sProcedure, oParams), oParams, SqlBatch.RunMode.Scalar)
            Catch ex As SqliteException
                Throw New SqliteException(sProcedure & ": " & ex.Message)
            End Try
        End SyncLock
    End Function

    ''' <summary>Runs a stored procedure that returns no rows; returns the number of rows changed.</summary>
    Public Function ExecSPNoQuery(ByVal sProcedure As String, ByVal oParams As IEnumerable) As Integer
        If IsDbObject(sProcedure) Then Return DbObjectNoQuery(sProcedure, oParams)
        SyncLock mLock
            Try
                Return CInt(RunBatch(ProcedureCall(sProcedure, oParams), oParams, SqlBatch.RunMode.NonQuery))
            Catch ex As SqliteException
                Throw New SqliteException(sProcedure & ": " & ex.Message)
            End Try
        End SyncLock
    End Function

    Public Function ExecSP(ByVal sProcedure As String, ByVal oParams As IEnumerable) As Integer
        Return ExecSPNoQuery(sProcedure, oParams)
    End Function

    ''' <summary>
    ''' Writes the added, changed and deleted rows of dt back to the table named by dt.TableName
    ''' (or to the table of sSelect, when given). The table needs a primary key.
    ''' </summary>
    Public Function UpdateByDataTable(ByVal dt As DataTable, Optional ByVal sSelect As String = "") As Integer
        SyncLock mLock
            If String.IsNullOrEmpty(sSelect) Then sSelect = SelectOfColumns(dt)
            Using da As SqliteDataAdapter = NewAdapter(sSelect)
                Using cb As New SqliteCommandBuilder(da)
                    StoreDates(da)
                    KeepNewKeys(da, dt.TableName)
                    Return da.Update(dt)
                End Using
            End Using
        End SyncLock
    End Function

    ''' <summary>Writes the changes of the data set's table sTableName back to that table.</summary>
    Public Function UpdateDataset(ByVal ds As DataSet, ByVal sTableName As String) As Integer
        SyncLock mLock
            Using da As SqliteDataAdapter = NewAdapter(SelectOfColumns(ds.Tables(sTableName)))
                Using cb As New SqliteCommandBuilder(da)
                    StoreDates(da)
                    KeepNewKeys(da, sTableName)
                    Return da.Update(ds, sTableName)
                End Using
            End Using
        End SyncLock
    End Function

    ''' <summary>
    ''' The select the update commands are made from: the columns of the table named dt.TableName
    ''' that dt holds (a procedure's result written back holds its own columns besides some of the
    ''' table's; the table's other columns keep their values, or their defaults in an added row).
    ''' </summary>
    Private Function SelectOfColumns(ByVal dt As DataTable) As String
        Dim sTable As String = dt.TableName.Trim("["c, "]"c)
        Dim sColumns As New List(Of String)
        Using cmd As New SqliteCommand("PRAGMA table_info(""" & sTable & """)", Connection())
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    Dim sName As String = Convert.ToString(rd("name"))
                    If dt.Columns.Contains(sName) Then sColumns.Add("[" & sName & "]")
                End While
            End Using
        End Using
        Return "SELECT " & If(sColumns.Count = 0, "*", String.Join(", ", sColumns)) & " FROM [" & sTable & "]"
    End Function

    Private Sub CloseConnection()
        If mConnection IsNot Nothing Then
            mConnection.Dispose()
            mConnection = Nothing
        End If
    End Sub

    ''' <summary>Closes the connection; Init opens one again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SyncLock mLock
            CloseConnection()
        End SyncLock
    End Sub
End Class
