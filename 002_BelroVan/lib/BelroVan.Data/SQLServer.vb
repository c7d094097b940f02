Imports System.Configuration
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' One connection to the program's database. The program was written for SQL Server; here the
''' database is a SQLite file reached through Mono.Data.Sqlite. The given SQL is run as it is
''' (SQLite reads [bracketed] names), the callers' SqlParameters are copied into the command, and
''' the stored procedures and functions of the SQL Server database (usp_..., udf_...) are run from
''' DatabaseObjects where the code calls them (see the DatabaseObjects folder).
''' </summary>
''' <remarks>
''' The class is named SQLServerDatabase and not SQLServer: a type named SQLServer directly in
''' BelroVan.Data would be ambiguous with BelroVan.Business.Globals.SQLServer in the program's
''' files that import both namespaces (modMain.vb, frmFrontOffice.8.vb).
''' The program's own database file is DatabasePath: the environment variable BELROVAN_DB, else
''' the appSettings key "BelroVan.Database", else BelroVan.db beside the program. It is created
''' from Schema.sql when it is missing. Any other catalog named at Init (e.g. "master") is the file
''' "&lt;catalog&gt;.db" in the same folder and must already exist.
''' </remarks>
Public Class SQLServerDatabase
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
        Dim sMain As String = DatabasePath()
        If String.IsNullOrEmpty(sCatalog) OrElse String.Equals(sCatalog, Path.GetFileNameWithoutExtension(sMain), StringComparison.OrdinalIgnoreCase) Then
            Open(sMain, True, sUserID, sPassword)
        Else
            Open(Path.Combine(Path.GetDirectoryName(sMain), sCatalog & Path.GetExtension(sMain)), False, sUserID, sPassword)
        End If
    End Sub

    Private Sub Open(ByVal sFile As String, ByVal bCreate As Boolean, ByVal sUserID As String, ByVal sPassword As String)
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

    Private Shared Sub RunScript(ByVal oConn As SqliteConnection, ByVal sScript As String)
        Using oTrans As SqliteTransaction = oConn.BeginTransaction()
            Using oCmd As New SqliteCommand(sScript, oConn, oTrans)
                oCmd.ExecuteNonQuery()
            End Using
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

    Private Function NewCommand(ByVal sSQL As String, ByVal oParams As IEnumerable) As SqliteCommand
        Dim oCmd As New SqliteCommand(sSQL, Connection())
        If oParams IsNot Nothing Then
            For Each p As Object In oParams
                If p Is Nothing Then Continue For
                Dim oPar As DbParameter = CType(p, DbParameter)
                Dim oNew As New SqliteParameter(oPar.ParameterName, If(oPar.Value, DBNull.Value))
                oNew.Direction = oPar.Direction
                oCmd.Parameters.Add(oNew)
            Next
        End If
        Return oCmd
    End Function

    ''' <summary>The text that calls a stored procedure with the given parameters.</summary>
    Private Shared Function ProcedureCall(ByVal sProcedure As String, ByVal oParams As IEnumerable) As String
        Dim sNames As New List(Of String)
        If oParams IsNot Nothing Then
            For Each p As Object In oParams
                If p IsNot Nothing Then sNames.Add(CType(p, DbParameter).ParameterName)
            Next
        End If
        Return "EXEC " & sProcedure & " " & String.Join(", ", sNames)
    End Function

    ''' <summary>Runs a statement; returns the number of rows changed.</summary>
    Public Function ExecSQL(ByVal sSQL As String) As Integer
        Return ExecSQL(sSQL, Nothing)
    End Function

    ''' <summary>Runs a statement with parameters; returns the number of rows changed.</summary>
    Public Function ExecSQL(ByVal sSQL As String, ByVal oParams As IEnumerable) As Integer
        If HasDbObject(sSQL) Then Return ExecWithDbObjects(sSQL, oParams)
        SyncLock mLock
            Using oCmd As SqliteCommand = NewCommand(sSQL, oParams)
                Return oCmd.ExecuteNonQuery()
            End Using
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
            Using oCmd As SqliteCommand = NewCommand(sSQL, oParams)
                Using da As New SqliteDataAdapter(oCmd)
                    da.Fill(dt)
                End Using
            End Using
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
                Using oCmd As SqliteCommand = NewCommand(ProcedureCall(sProcedure, oParams), oParams)
                    Using da As New SqliteDataAdapter(oCmd)
                        da.Fill(dt)
                    End Using
                End Using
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
                Using oCmd As SqliteCommand = NewCommand(ProcedureCall(sProcedure, oParams), oParams)
                    Return oCmd.ExecuteScalar()
                End Using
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
                Using oCmd As SqliteCommand = NewCommand(ProcedureCall(sProcedure, oParams), oParams)
                    Return oCmd.ExecuteNonQuery()
                End Using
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
        If String.IsNullOrEmpty(sSelect) Then sSelect = "SELECT * FROM [" & dt.TableName & "]"
        SyncLock mLock
            Using da As New SqliteDataAdapter(NewCommand(sSelect, Nothing))
                Using cb As New SqliteCommandBuilder(da)
                    Return da.Update(dt)
                End Using
            End Using
        End SyncLock
    End Function

    ''' <summary>Writes the changes of the data set's table sTableName back to that table.</summary>
    Public Function UpdateDataset(ByVal ds As DataSet, ByVal sTableName As String) As Integer
        SyncLock mLock
            Using da As New SqliteDataAdapter(NewCommand("SELECT * FROM [" & sTableName & "]", Nothing))
                Using cb As New SqliteCommandBuilder(da)
                    Return da.Update(ds, sTableName)
                End Using
            End Using
        End SyncLock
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
