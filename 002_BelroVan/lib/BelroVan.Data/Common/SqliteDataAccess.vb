' Runs the IDataAccess calls against the SQLite file behind DataGlobals.SQLServer. Each call takes
' a shared lock and opens its own connection. It then hands the SQL and its values to SqlBatch.Run
' in the mode the call needs, and disposes the connection. Values are bound by position, so the
' SQL must name them @p0, @p1 and so on, in the order they are passed.
Imports Mono.Data.Sqlite
Imports BelroVan.Shared.Services.Common

''' <summary>
''' Parameterised SQL on the file of the program's connection (DataGlobals.SQLServer): each call
''' opens a short connection of its own, so the values never go into the SQL text. The SQL is
''' SQL Server's and runs as the program's connection runs it (SqlBatch).
''' </summary>
Public Class SqliteDataAccess
    Implements IDataAccess

    ''' <summary>
    ''' One shared lock for all instances, so calls run one at a time across threads.
    ''' </summary>
    Private Shared ReadOnly mLock As New Object

    Private Shared Function DatabaseFile() As String
        Dim sFile As String = DataGlobals.SQLServer.DBDataSource
        If String.IsNullOrEmpty(sFile) Then sFile = SQLServerDatabase.DatabasePath()
        Return sFile
    End Function

    Private Shared Function Open() As SqliteConnection
        ' When no data source is set yet, the program's connection is set up first so the file
        ' exists; FailIfMissing then makes a file that is still missing an error instead of a new
        ' empty database.
        If String.IsNullOrEmpty(DataGlobals.SQLServer.DBDataSource) Then
            ' Opening through the program's connection makes the file from the schema when it is missing.
            DataGlobals.SQLServer.Init(0, "")
        End If
        Dim oConn As New SqliteConnection("Data Source=" & DatabaseFile() & ";Version=3;FailIfMissing=True;")
        oConn.Open()
        Return oConn
    End Function

    Private Shared Function Variables(values As Object()) As List(Of KeyValuePair(Of String, Object))
        Dim list As New List(Of KeyValuePair(Of String, Object))
        If values IsNot Nothing Then
            For i As Integer = 0 To values.Length - 1
                ' Nothing becomes DBNull so it binds as SQL NULL; for example, the values (5,
                ' Nothing) give @p0 = 5 and @p1 = NULL.
                list.Add(New KeyValuePair(Of String, Object)("@p" & i, If(values(i), DBNull.Value)))
            Next
        End If
        Return list
    End Function

    Public Function Query(sql As String, ParamArray values As Object()) As DataTable Implements IDataAccess.Query
        Dim dt As New DataTable("Table")
        SyncLock mLock
            Using oConn As SqliteConnection = Open()
                SqlBatch.Run(oConn, Nothing, sql, Variables(values), SqlBatch.RunMode.Table, Nothing, dt)
            End Using
        End SyncLock
        Return dt
    End Function

    Public Function Execute(sql As String, ParamArray values As Object()) As Integer Implements IDataAccess.Execute
        SyncLock mLock
            Using oConn As SqliteConnection = Open()
                Return CInt(SqlBatch.Run(oConn, Nothing, sql, Variables(values), SqlBatch.RunMode.NonQuery, Nothing))
            End Using
        End SyncLock
    End Function

    Public Function Scalar(sql As String, ParamArray values As Object()) As Object Implements IDataAccess.Scalar
        SyncLock mLock
            Using oConn As SqliteConnection = Open()
                Dim o As Object = SqlBatch.Run(oConn, Nothing, sql, Variables(values), SqlBatch.RunMode.Scalar, Nothing)
                ' DBNull is returned as Nothing, so callers can write If(result, default), as the
                ' repositories do.
                Return If(o Is DBNull.Value, Nothing, o)
            End Using
        End SyncLock
    End Function

    Public Function Insert(sql As String, ParamArray values As Object()) As Integer Implements IDataAccess.Insert
        SyncLock mLock
            Using oConn As SqliteConnection = Open()
                SqlBatch.Run(oConn, Nothing, sql, Variables(values), SqlBatch.RunMode.NonQuery, Nothing)
                ' The new row id is read on the same connection before it closes, because
                ' last_insert_rowid reports the last insert made on that connection.
                Using oCmd As New SqliteCommand("SELECT last_insert_rowid()", oConn)
                    Return CInt(oCmd.ExecuteScalar())
                End Using
            End Using
        End SyncLock
    End Function
End Class
