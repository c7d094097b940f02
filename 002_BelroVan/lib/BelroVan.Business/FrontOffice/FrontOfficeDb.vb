Imports System.Data.SqlClient
Imports BelroVan.Data

''' <summary>
''' The front-office classes' access to the program's database: queries with parameters, and the
''' writing back of a data table's added, changed and deleted rows with the new keys read back.
''' </summary>
Friend Module FrontOfficeDb

    Private ReadOnly Property Db As SQLServerDatabase
        Get
            Return DataGlobals.SQLServer
        End Get
    End Property

    ''' <summary>A parameter named sName ("@ResID") with the value (Nothing is DBNull).</summary>
    Friend Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    Friend Function QueryDT(ByVal sSQL As String, ByVal sTableName As String, ParamArray oParams() As SqlParameter) As DataTable
        Return Db.ExecSQLReturnDT(sSQL, oParams, sTableName)
    End Function

    Friend Function Exec(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As Integer
        Return Db.ExecSQL(sSQL, oParams)
    End Function

    ''' <summary>The first column of the first row, or Nothing when there is no row or it is NULL.</summary>
    Friend Function Scalar(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As Object
        Dim dt As DataTable = Db.ExecSQLReturnDT(sSQL, oParams, "Table")
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return Nothing
        Return dt.Rows(0)(0)
    End Function

    Friend Function ScalarInt(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As Integer
        Dim o As Object = Scalar(sSQL, oParams)
        If o Is Nothing Then Return 0
        Return CInt(o)
    End Function

    Friend Function ScalarStr(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As String
        Dim o As Object = Scalar(sSQL, oParams)
        If o Is Nothing Then Return ""
        Return CStr(o)
    End Function

    ''' <summary>A SystemParam setting; sDefault when the column or its value is missing.</summary>
    Friend Function SystemParamValue(ByVal sColumn As String, ByVal oDefault As Object) As Object
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT * FROM SystemParam", "SystemParam")
        If dt.Rows.Count = 0 OrElse Not dt.Columns.Contains(sColumn) OrElse IsDBNull(dt.Rows(0)(sColumn)) Then Return oDefault
        Return dt.Rows(0)(sColumn)
    End Function

    ''' <summary>The column names of a table of the database.</summary>
    Friend Function TableColumns(ByVal sTable As String) As List(Of String)
        Dim lst As New List(Of String)
        For Each r As DataRow In Db.ExecSQLReturnDT("SELECT COLUMN_NAME AS name FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '" & sTable & "' ORDER BY ORDINAL_POSITION", Nothing, "Columns").Rows
            lst.Add(CStr(r("name")))
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Writes the rows of dt that were added, changed or deleted to the table sTable, keyed by
    ''' sKey: only the columns the table has are written (a joined column is left out), of a
    ''' changed row only those whose value differs from the one read. An added
    ''' row with no key gets the new one, and its unset columns the table's defaults. Returns the number of rows written; the changes are then
    ''' accepted.
    ''' </summary>
    Friend Function SaveTable(ByVal dt As DataTable, ByVal sTable As String, ByVal sKey As String) As Integer
        If dt Is Nothing Then Return 0
        Dim lstCols As List(Of String) = TableColumns(sTable)
        If lstCols.Count = 0 Then Throw New InvalidOperationException("Table " & sTable & " is not in the database.")
        Dim lstWrite As New List(Of String)
        For Each c As DataColumn In dt.Columns
            If lstCols.Exists(Function(s) String.Equals(s, c.ColumnName, StringComparison.OrdinalIgnoreCase)) Then lstWrite.Add(c.ColumnName)
        Next
        Dim iCount As Integer = 0
        For Each r As DataRow In dt.Rows
            Select Case r.RowState
                Case DataRowState.Added
                    Dim sNames As New List(Of String)
                    Dim oPars As New List(Of SqlParameter)
                    Dim lstUnset As New List(Of String)
                    For Each sCol As String In lstWrite
                        If String.Equals(sCol, sKey, StringComparison.OrdinalIgnoreCase) AndAlso (IsDBNull(r(sCol)) OrElse CLng(r(sCol)) <= 0) Then Continue For
                        ' An unset column takes the table's default.
                        If IsDBNull(r(sCol)) Then lstUnset.Add(sCol) : Continue For
                        sNames.Add("[" & sCol & "]")
                        oPars.Add(P("@p" & oPars.Count, r(sCol)))
                    Next
                    Dim sSQL As String
                    If sNames.Count = 0 Then
                        sSQL = "INSERT INTO [" & sTable & "] DEFAULT VALUES"
                    Else
                        sSQL = "INSERT INTO [" & sTable & "] (" & String.Join(", ", sNames) & ") VALUES (" &
                               String.Join(", ", oPars.ConvertAll(Function(x) x.ParameterName)) & ")"
                    End If
                    SyncLock Db
                        Exec(sSQL, oPars.ToArray())
                        Dim lNew As Long = CLng(Scalar("SELECT @@IDENTITY"))
                        If dt.Columns.Contains(sKey) AndAlso (IsDBNull(r(sKey)) OrElse CLng(r(sKey)) <= 0) Then
                            Dim bRO As Boolean = dt.Columns(sKey).ReadOnly
                            dt.Columns(sKey).ReadOnly = False
                            r(sKey) = lNew
                            dt.Columns(sKey).ReadOnly = bRO
                        End If
                        ' The row holds the defaults the table gave its unset columns, so that a later
                        ' change of the row writes them back as they are.
                        If lstUnset.Count > 0 AndAlso dt.Columns.Contains(sKey) Then
                            Dim dtNew As DataTable = QueryDT("SELECT [" & String.Join("], [", lstUnset) & "] FROM [" & sTable & "] WHERE [" & sKey & "] = @key", sTable, P("@key", r(sKey)))
                            If dtNew.Rows.Count > 0 Then
                                For Each sCol As String In lstUnset
                                    If Not dt.Columns(sCol).ReadOnly Then r(sCol) = dtNew.Rows(0)(sCol)
                                Next
                            End If
                        End If
                    End SyncLock
                    iCount += 1
                Case DataRowState.Modified
                    Dim sSets As New List(Of String)
                    Dim oPars As New List(Of SqlParameter)
                    For Each sCol As String In lstWrite
                        If String.Equals(sCol, sKey, StringComparison.OrdinalIgnoreCase) Then Continue For
                        ' Only the columns the screen changed: another screen's write since the row was read stays.
                        If Object.Equals(r(sCol), r(sCol, DataRowVersion.Original)) Then Continue For
                        sSets.Add("[" & sCol & "] = @p" & oPars.Count)
                        oPars.Add(P("@p" & oPars.Count, r(sCol)))
                    Next
                    If sSets.Count > 0 Then
                        oPars.Add(P("@key", r(sKey, DataRowVersion.Original)))
                        iCount += Exec("UPDATE [" & sTable & "] SET " & String.Join(", ", sSets) & " WHERE [" & sKey & "] = @key", oPars.ToArray())
                    End If
                Case DataRowState.Deleted
                    iCount += Exec("DELETE FROM [" & sTable & "] WHERE [" & sKey & "] = @key", P("@key", r(sKey, DataRowVersion.Original)))
            End Select
        Next
        dt.AcceptChanges()
        Return iCount
    End Function

    ''' <summary>The key column of a table: its INTEGER PRIMARY KEY, else the first column.</summary>
    Friend Function KeyColumn(ByVal sTable As String) As String
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT C.COLUMN_NAME AS name, CASE WHEN K.COLUMN_NAME IS NULL THEN 0 ELSE K.ORDINAL_POSITION END AS pk FROM INFORMATION_SCHEMA.COLUMNS C " &
                                                 "LEFT JOIN INFORMATION_SCHEMA.KEY_COLUMN_USAGE K ON K.TABLE_NAME = C.TABLE_NAME AND K.COLUMN_NAME = C.COLUMN_NAME " &
                                                 "WHERE C.TABLE_NAME = '" & sTable & "' ORDER BY C.ORDINAL_POSITION", Nothing, "Columns")
        For Each r As DataRow In dt.Rows
            If CInt(r("pk")) = 1 Then Return CStr(r("name"))
        Next
        If dt.Rows.Count = 0 Then Throw New InvalidOperationException("Table " & sTable & " is not in the database.")
        Return CStr(dt.Rows(0)("name"))
    End Function

    ''' <summary>A date as the database keeps it (yyyy-MM-dd HH:mm:ss), for comparisons in SQL.</summary>
    Friend Function SqlDate(ByVal d As Date) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

End Module
