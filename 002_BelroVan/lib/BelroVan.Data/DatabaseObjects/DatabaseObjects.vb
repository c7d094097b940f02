Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' The stored procedures and functions of the program's SQL Server database (usp_..., udf_...),
''' which SQLite has not. Each is written in the files of this folder as queries on the schema's
''' tables (DatabaseObjects), and the stand-in runs them where the program calls them: by name
''' through ExecSP...; in SQL text, a statement "EXEC name args" (or "name args"); a table
''' function in a FROM or JOIN is filled, for that statement, into a temporary table of its own
''' name; the scalar functions are functions of the SQLite connection (DbScalarFunctions).
''' </summary>
Partial Public Class SQLServerDatabase

    ''' <summary>A statement that only calls a procedure or function: "[EXEC] [dbo.]name [args]".</summary>
    Private Shared ReadOnly DbObjectCall As New Regex("^\s*(?:EXEC(?:UTE)?\s+)?(?:\[?dbo\]?\s*\.\s*)?\[?(?<name>u(?:sp|df)_\w+)\]?(?<args>(?:\s[\s\S]*)?)$", RegexOptions.IgnoreCase)
    ''' <summary>A call of a function inside a statement: "[dbo.]name (".</summary>
    Private Shared ReadOnly DbFunctionCall As New Regex("(?<![\w\]\.])(?:\[?dbo\]?\s*\.\s*)?\[?(?<name>udf_\w+)\]?\s*\(", RegexOptions.IgnoreCase)

    ''' <summary>The database whose statement runs now (the scalar functions read through it).</summary>
    Friend Shared CurrentDatabase As SQLServerDatabase

    ''' <summary>Whether the name (with or without "dbo.") is one of the database objects.</summary>
    Private Shared Function IsDbObject(ByVal sName As String) As Boolean
        Return DatabaseObjects.Find(sName) IsNot Nothing
    End Function

    ''' <summary>Whether the statement names a procedure or function of DatabaseObjects.</summary>
    Private Shared Function HasDbObject(ByVal sSQL As String) As Boolean
        If sSQL Is Nothing OrElse (sSQL.IndexOf("usp_", StringComparison.OrdinalIgnoreCase) < 0 AndAlso sSQL.IndexOf("udf_", StringComparison.OrdinalIgnoreCase) < 0) Then Return False
        Dim m As Match = DbObjectCall.Match(sSQL)
        If m.Success AndAlso IsDbObject(m.Groups("name").Value) Then Return True
        ' A scalar function called without "dbo." is the SQLite connection's own function.
        For Each f As Match In DbFunctionCall.Matches(MaskLiterals(sSQL))
            Dim o As DbObject = DatabaseObjects.Find(f.Groups("name").Value)
            If o IsNot Nothing AndAlso (Not o.IsScalar OrElse f.Value.IndexOf("dbo", StringComparison.OrdinalIgnoreCase) >= 0) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Runs a procedure or function called by name (ExecSP...): its rows, a value or a count.</summary>
    Private Function RunDbObject(ByVal sName As String, ByVal oParams As IEnumerable) As Object
        Dim oObject As DbObject = DatabaseObjects.Find(sName)
        Dim a As New DbObjectArgs
        If oParams IsNot Nothing Then
            For Each p As Object In oParams
                If p Is Nothing Then Continue For
                Dim oPar As DbParameter = CType(p, DbParameter)
                a.Add(oPar.ParameterName, oPar.Value, oPar)
            Next
        End If
        Return Run(oObject, a)
    End Function

    Private Function Run(ByVal oObject As DbObject, ByVal a As DbObjectArgs) As Object
        SyncLock mLock
            Dim oWas As SQLServerDatabase = CurrentDatabase
            CurrentDatabase = Me
            Try
                Return oObject.Body(Me, a)
            Finally
                CurrentDatabase = oWas
            End Try
        End SyncLock
    End Function

    ''' <summary>The rows of a procedure called by name, in a table named sTableName.</summary>
    Private Function DbObjectTable(ByVal sName As String, ByVal oParams As IEnumerable, ByVal sTableName As String) As DataTable
        Return AsTable(RunDbObject(sName, oParams), sTableName)
    End Function

    ''' <summary>The first column of the first row of a procedure called by name (Nothing without rows).</summary>
    Private Function DbObjectValue(ByVal sName As String, ByVal oParams As IEnumerable) As Object
        Return FirstValue(RunDbObject(sName, oParams))
    End Function

    ''' <summary>The rows a procedure called by name changed (or returned).</summary>
    Private Function DbObjectNoQuery(ByVal sName As String, ByVal oParams As IEnumerable) As Integer
        Dim o As Object = RunDbObject(sName, oParams)
        If TypeOf o Is Integer Then Return CInt(o)
        If TypeOf o Is DataTable Then Return CType(o, DataTable).Rows.Count
        Return -1
    End Function

    Private Shared Function AsTable(ByVal o As Object, ByVal sTableName As String) As DataTable
        Dim dt As DataTable = TryCast(o, DataTable)
        If dt Is Nothing Then
            dt = New DataTable()
            If o IsNot Nothing AndAlso Not TypeOf o Is Integer Then
                dt.Columns.Add("Column1", If(TypeOf o Is DBNull, GetType(Object), o.GetType()))
                dt.Rows.Add(o)
            End If
        End If
        dt.TableName = sTableName
        Return dt
    End Function

    Private Shared Function FirstValue(ByVal o As Object) As Object
        Dim dt As DataTable = TryCast(o, DataTable)
        If dt Is Nothing Then Return If(TypeOf o Is Integer, Nothing, o)
        If dt.Rows.Count = 0 OrElse dt.Columns.Count = 0 Then Return Nothing
        Return dt.Rows(0)(0)
    End Function

    ''' <summary>
    ''' Given SQL that names a database object: a statement that only calls one runs it; else each
    ''' table function is filled into a temporary table of its name, "dbo." goes before the scalar
    ''' functions, and the statement runs on them.
    ''' </summary>
    Private Function RunWithDbObjects(ByVal sSQL As String, ByVal oParams As IEnumerable, ByVal sTableName As String) As DataTable
        Dim m As Match = DbObjectCall.Match(sSQL)
        Dim oObject As DbObject = If(m.Success, DatabaseObjects.Find(m.Groups("name").Value), Nothing)
        If oObject IsNot Nothing Then
            Dim a As New DbObjectArgs
            Dim sArgs As String = m.Groups("args").Value.Trim().TrimEnd(";"c)
            If sArgs.StartsWith("(") AndAlso sArgs.EndsWith(")") Then sArgs = sArgs.Substring(1, sArgs.Length - 2)
            AddArgs(oObject, a, SplitArgs(sArgs), oParams)
            Return AsTable(Run(oObject, a), sTableName)
        End If
        SyncLock mLock
            Dim oTemps As New List(Of String)
            Dim oWas As SQLServerDatabase = CurrentDatabase
            CurrentDatabase = Me
            Try
                Return ExecSQLReturnDT(ExpandDbFunctions(sSQL, oParams, oTemps), oParams, sTableName)
            Finally
                CurrentDatabase = oWas
                DropTemps(oTemps)
            End Try
        End SyncLock
    End Function

    ''' <summary>A statement with parameters that names a database object; returns the rows changed.</summary>
    Private Function ExecWithDbObjects(ByVal sSQL As String, ByVal oParams As IEnumerable) As Integer
        Dim m As Match = DbObjectCall.Match(sSQL)
        If m.Success AndAlso IsDbObject(m.Groups("name").Value) Then
            Dim oObject As DbObject = DatabaseObjects.Find(m.Groups("name").Value)
            Dim a As New DbObjectArgs
            AddArgs(oObject, a, SplitArgs(m.Groups("args").Value.Trim().TrimEnd(";"c)), oParams)
            Dim o As Object = Run(oObject, a)
            Return If(TypeOf o Is Integer, CInt(o), -1)
        End If
        SyncLock mLock
            Dim oTemps As New List(Of String)
            Dim oWas As SQLServerDatabase = CurrentDatabase
            CurrentDatabase = Me
            Try
                Return ExecSQL(ExpandDbFunctions(sSQL, oParams, oTemps), oParams)
            Finally
                CurrentDatabase = oWas
                DropTemps(oTemps)
            End Try
        End SyncLock
    End Function

    ''' <summary>The statement with each table function replaced by a temporary table of its rows and "dbo." taken from the scalar ones.</summary>
    Private Function ExpandDbFunctions(ByVal sSQL As String, ByVal oParams As IEnumerable, ByVal oTemps As List(Of String)) As String
        Dim sMasked As String = MaskLiterals(sSQL)
        Dim sb As New Text.StringBuilder
        Dim iPos As Integer = 0
        For Each f As Match In DbFunctionCall.Matches(sMasked)
            If f.Index < iPos Then Continue For
            Dim oObject As DbObject = DatabaseObjects.Find(f.Groups("name").Value)
            If oObject Is Nothing Then Continue For
            sb.Append(sSQL, iPos, f.Index - iPos)
            If oObject.IsScalar Then
                sb.Append(oObject.Name).Append("(")
                iPos = f.Index + f.Length
                Continue For
            End If
            Dim iOpen As Integer = f.Index + f.Length - 1
            Dim iClose As Integer = ClosingParenthesis(sMasked, iOpen)
            Dim a As New DbObjectArgs
            AddArgs(oObject, a, SplitArgs(sSQL.Substring(iOpen + 1, iClose - iOpen - 1)), oParams)
            Dim sTemp As String = oObject.Name & If(oTemps.Count = 0, "", "_" & (oTemps.Count + 1).ToString(CultureInfo.InvariantCulture))
            FillTemp(sTemp, AsTable(oObject.Body(Me, a), sTemp))
            oTemps.Add(sTemp)
            sb.Append("[").Append(sTemp).Append("]")
            iPos = iClose + 1
        Next
        sb.Append(sSQL, iPos, sSQL.Length - iPos)
        Return sb.ToString()
    End Function

    ''' <summary>Fills a temporary table with the rows; the declared types give the data tables read from it the same column types.</summary>
    Private Sub FillTemp(ByVal sTemp As String, ByVal dt As DataTable)
        Dim cols As New List(Of String)
        For Each c As DataColumn In dt.Columns
            cols.Add("[" & c.ColumnName.Replace("]", "]]") & "] " & DeclaredType(c.DataType))
        Next
        If cols.Count = 0 Then cols.Add("[Column1] nvarchar(1)")
        Using oCmd As New SqliteCommand("DROP TABLE IF EXISTS temp.[" & sTemp & "]; CREATE TEMP TABLE [" & sTemp & "] (" & String.Join(", ", cols) & ")", Connection())
            oCmd.ExecuteNonQuery()
        End Using
        If dt.Rows.Count = 0 Then Return
        Dim names As New List(Of String)
        For i As Integer = 0 To dt.Columns.Count - 1
            names.Add("@p" & i.ToString(CultureInfo.InvariantCulture))
        Next
        ' No transaction of its own: the statement may run inside the caller's.
        Using oCmd As New SqliteCommand("INSERT INTO temp.[" & sTemp & "] VALUES (" & String.Join(", ", names) & ")", Connection())
            For Each dr As DataRow In dt.Rows
                oCmd.Parameters.Clear()
                For i As Integer = 0 To dt.Columns.Count - 1
                    oCmd.Parameters.Add(New SqliteParameter(names(i), StoredValue(dr(i))))
                Next
                oCmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    Private Sub DropTemps(ByVal oTemps As List(Of String))
        For Each sTemp As String In oTemps
            Using oCmd As New SqliteCommand("DROP TABLE IF EXISTS temp.[" & sTemp & "]", Connection())
                oCmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Private Shared Function DeclaredType(ByVal t As Type) As String
        Select Case Type.GetTypeCode(t)
            Case TypeCode.Int16, TypeCode.Int32, TypeCode.Byte : Return "int"
            Case TypeCode.Int64 : Return "bigint"
            Case TypeCode.Decimal : Return "decimal(19,4)"
            Case TypeCode.Double, TypeCode.Single : Return "float"
            Case TypeCode.Boolean : Return "bit"
            Case TypeCode.DateTime : Return "datetime"
            Case Else : Return "nvarchar(4000)"
        End Select
    End Function

    ''' <summary>A value as it is stored: dates as "yyyy-MM-dd[ HH:mm:ss]" text, decimals as numbers.</summary>
    Private Shared Function StoredValue(ByVal o As Object) As Object
        If TypeOf o Is Date Then
            Dim d As Date = CDate(o)
            Return d.ToString(If(d.TimeOfDay.Ticks = 0, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture)
        End If
        If TypeOf o Is Decimal Then Return CDbl(o)
        If TypeOf o Is Boolean Then Return If(CBool(o), 1L, 0L)
        Return If(o, DBNull.Value)
    End Function

    ''' <summary>The text with the inside of each 'literal' blanked, so that names in texts are not taken for calls.</summary>
    Private Shared Function MaskLiterals(ByVal sSQL As String) As String
        Dim c() As Char = sSQL.ToCharArray()
        Dim bIn As Boolean = False
        For i As Integer = 0 To c.Length - 1
            If c(i) = "'"c Then
                bIn = Not bIn
            ElseIf bIn Then
                c(i) = " "c
            End If
        Next
        Return New String(c)
    End Function

    Private Shared Function ClosingParenthesis(ByVal sMasked As String, ByVal iOpen As Integer) As Integer
        Dim iDepth As Integer = 0
        For i As Integer = iOpen To sMasked.Length - 1
            If sMasked(i) = "("c Then iDepth += 1
            If sMasked(i) = ")"c Then
                iDepth -= 1
                If iDepth = 0 Then Return i
            End If
        Next
        Throw New SqliteException("Unclosed call in: " & sMasked)
    End Function

    ''' <summary>The arguments of a call, split at the commas outside literals and parentheses.</summary>
    Private Shared Function SplitArgs(ByVal sArgs As String) As List(Of String)
        Dim lst As New List(Of String)
        If sArgs.Trim() = "" Then Return lst
        Dim sMasked As String = MaskLiterals(sArgs)
        Dim iDepth As Integer = 0, iStart As Integer = 0
        For i As Integer = 0 To sMasked.Length - 1
            Select Case sMasked(i)
                Case "("c : iDepth += 1
                Case ")"c : iDepth -= 1
                Case ","c
                    If iDepth = 0 Then
                        lst.Add(sArgs.Substring(iStart, i - iStart).Trim())
                        iStart = i + 1
                    End If
            End Select
        Next
        lst.Add(sArgs.Substring(iStart).Trim())
        Return lst
    End Function

    ''' <summary>Names the arguments of a call in the order of the object's parameters ("@Name = value" names its own).</summary>
    Private Shared Sub AddArgs(ByVal oObject As DbObject, ByVal a As DbObjectArgs, ByVal lst As List(Of String), ByVal oParams As IEnumerable)
        For i As Integer = 0 To lst.Count - 1
            Dim sArg As String = lst(i)
            Dim sName As String = If(i < oObject.Parameters.Length, oObject.Parameters(i), "@" & (i + 1).ToString(CultureInfo.InvariantCulture))
            Dim mNamed As Match = Regex.Match(sArg, "^(@\w+)\s*=\s*([\s\S]*)$")
            If mNamed.Success Then
                sName = mNamed.Groups(1).Value
                sArg = mNamed.Groups(2).Value.Trim()
            End If
            Dim oPar As DbParameter = Nothing
            a.Add(sName, ArgValue(sArg, oParams, oPar), oPar)
        Next
    End Sub

    ''' <summary>The value of an argument: a 'text', a number, NULL or a parameter of the statement.</summary>
    Private Shared Function ArgValue(ByVal sArg As String, ByVal oParams As IEnumerable, ByRef oPar As DbParameter) As Object
        Dim s As String = sArg.Trim()
        If s.StartsWith("N'", StringComparison.OrdinalIgnoreCase) Then s = s.Substring(1)
        If s.Length >= 2 AndAlso s.StartsWith("'") AndAlso s.EndsWith("'") Then Return s.Substring(1, s.Length - 2).Replace("''", "'")
        If s = "" OrElse s.Equals("NULL", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        If s.StartsWith("@") Then
            If oParams IsNot Nothing Then
                For Each p As Object In oParams
                    Dim dp As DbParameter = TryCast(p, DbParameter)
                    If dp IsNot Nothing AndAlso String.Equals(dp.ParameterName.TrimStart("@"c), s.TrimStart("@"c), StringComparison.OrdinalIgnoreCase) Then
                        oPar = dp
                        Return dp.Value
                    End If
                Next
            End If
            Throw New SqliteException("Must declare the scalar variable """ & s & """.")
        End If
        Dim l As Long, x As Decimal
        If Long.TryParse(s, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, l) Then Return l
        If Decimal.TryParse(s, NumberStyles.Number, CultureInfo.InvariantCulture, x) Then Return x
        Return s
    End Function
End Class

''' <summary>The body of a procedure or function: its rows (a DataTable), a value, a count of rows changed (Integer) or Nothing.</summary>
Friend Delegate Function DbObjectBody(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object

''' <summary>A procedure or function of the database: its name, its parameters in order and its body.</summary>
Friend NotInheritable Class DbObject
    Public ReadOnly Name As String
    Public ReadOnly Parameters() As String
    Public ReadOnly Body As DbObjectBody
    ''' <summary>A scalar function (a function of the SQLite connection).</summary>
    Public ReadOnly IsScalar As Boolean

    Public Sub New(ByVal sName As String, ByVal sParameters() As String, ByVal oBody As DbObjectBody, Optional ByVal bScalar As Boolean = False)
        Name = sName
        Parameters = sParameters
        Body = oBody
        IsScalar = bScalar
    End Sub
End Class

''' <summary>The arguments of a call, by parameter name (with or without "@"), and the caller's output parameters.</summary>
Friend NotInheritable Class DbObjectArgs
    Private ReadOnly mValues As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly mParams As New Dictionary(Of String, DbParameter)(StringComparer.OrdinalIgnoreCase)

    Private Shared Function Key(ByVal sName As String) As String
        Return If(sName, "").Trim().TrimStart("@"c)
    End Function

    Public Sub Add(ByVal sName As String, ByVal oValue As Object, Optional ByVal oParameter As DbParameter = Nothing)
        mValues(Key(sName)) = If(TypeOf oValue Is DBNull, Nothing, oValue)
        If oParameter IsNot Nothing Then mParams(Key(sName)) = oParameter
    End Sub

    ''' <summary>The argument (Nothing when missing or NULL).</summary>
    Public Function Value(ByVal sName As String) As Object
        Dim o As Object = Nothing
        mValues.TryGetValue(Key(sName), o)
        Return o
    End Function

    Public Function Has(ByVal sName As String) As Boolean
        Return Value(sName) IsNot Nothing
    End Function

    Public Function Int(ByVal sName As String, Optional ByVal iDefault As Integer = 0) As Integer
        Dim o As Object = Value(sName)
        If o Is Nothing Then Return iDefault
        If TypeOf o Is Boolean Then Return If(CBool(o), 1, 0)
        Dim x As Decimal
        If Decimal.TryParse(Convert.ToString(o, CultureInfo.InvariantCulture).Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, x) Then Return CInt(x)
        Return iDefault
    End Function

    Public Function Text(ByVal sName As String) As String
        Return Convert.ToString(Value(sName), CultureInfo.InvariantCulture)
    End Function

    Public Function Flag(ByVal sName As String) As Boolean
        Dim o As Object = Value(sName)
        If TypeOf o Is Boolean Then Return CBool(o)
        Return Int(sName) <> 0
    End Function

    ''' <summary>The argument as a date (a Date, or a text such as "2026-12-14" or "2026-12-14 23:59:59"); Date.MinValue when missing.</summary>
    Public Function Day(ByVal sName As String) As Date
        Dim o As Object = Value(sName)
        If o Is Nothing Then Return Date.MinValue
        If TypeOf o Is Date Then Return CDate(o)
        Dim s As String = Convert.ToString(o, CultureInfo.InvariantCulture).Trim()
        Dim d As Date
        If Date.TryParseExact(s, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyyMMdd"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        If Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
        Return Date.Parse(s, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Sets the caller's output parameter of that name.</summary>
    Public Sub SetOutput(ByVal sName As String, ByVal oValue As Object)
        Dim p As DbParameter = Nothing
        If mParams.TryGetValue(Key(sName), p) Then p.Value = oValue
        mValues(Key(sName)) = oValue
    End Sub
End Class

''' <summary>
''' The procedures and functions of the database (the Partial files of this folder add their own in
''' their Register... subs), and the helpers their queries share.
''' </summary>
Friend NotInheritable Class DatabaseObjects
    Private Sub New()
    End Sub

    Private Shared ReadOnly mObjects As Dictionary(Of String, DbObject) = Build()

    Private Shared Function Build() As Dictionary(Of String, DbObject)
        Dim lst As New List(Of DbObject)
        RegisterFrontOffice(lst)
        RegisterAccounting(lst)
        RegisterSales(lst)
        RegisterRevenue(lst)
        RegisterAdministration(lst)
        Dim d As New Dictionary(Of String, DbObject)(StringComparer.OrdinalIgnoreCase)
        For Each o As DbObject In lst
            d.Add(o.Name, o)
        Next
        Return d
    End Function

    ''' <summary>The object of the name ("dbo.", "[dbo].[...]" or as it is); Nothing when the database has none.</summary>
    Public Shared Function Find(ByVal sName As String) As DbObject
        If sName Is Nothing Then Return Nothing
        Dim s As String = sName.Replace("[", "").Replace("]", "").Trim()
        If s.StartsWith("dbo.", StringComparison.OrdinalIgnoreCase) Then s = s.Substring(4)
        Dim o As DbObject = Nothing
        mObjects.TryGetValue(s, o)
        Return o
    End Function

    ''' <summary>Runs a scalar function for the SQLite connection's function of that name.</summary>
    Friend Shared Function InvokeScalar(ByVal sName As String, ByVal args() As Object) As Object
        Dim oObject As DbObject = Find(sName)
        Dim a As New DbObjectArgs
        For i As Integer = 0 To If(args Is Nothing, 0, args.Length) - 1
            a.Add(If(i < oObject.Parameters.Length, oObject.Parameters(i), "@" & (i + 1).ToString(CultureInfo.InvariantCulture)), args(i))
        Next
        Dim db As SQLServerDatabase = If(SQLServerDatabase.CurrentDatabase, DataGlobals.SQLServer)
        Dim o As Object = oObject.Body(db, a)
        If TypeOf o Is Decimal Then Return CDbl(o)
        If TypeOf o Is Date Then Return CDate(o).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        Return If(o, DBNull.Value)
    End Function

#Region "Query helpers"
    ''' <summary>A parameter of a query.</summary>
    Friend Shared Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    ''' <summary>Runs a query of the database objects with its parameters.</summary>
    Friend Shared Function Query(ByVal db As SQLServerDatabase, ByVal sSQL As String, ByVal sTableName As String, ParamArray oParams() As SqlParameter) As DataTable
        Return db.ExecSQLReturnDT(sSQL, oParams, sTableName)
    End Function

    Friend Shared Function Exec(ByVal db As SQLServerDatabase, ByVal sSQL As String, ParamArray oParams() As SqlParameter) As Integer
        Return db.ExecSQL(sSQL, oParams)
    End Function

    ''' <summary>The first value of a query (Nothing without rows).</summary>
    Friend Shared Function Scalar(ByVal db As SQLServerDatabase, ByVal sSQL As String, ParamArray oParams() As SqlParameter) As Object
        Dim dt As DataTable = Query(db, sSQL, "Scalar", oParams)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return Nothing
        Return dt.Rows(0)(0)
    End Function

    ''' <summary>
    ''' A day as a bound of a date range ("yyyy-MM-dd"): compared as text with a stored date
    ''' (with or without its time), "col &gt;= day" takes the whole day and "col &lt; day" none of it.
    ''' </summary>
    Friend Shared Function DayKey(ByVal d As Date) As String
        Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A date and time as stored ("yyyy-MM-dd HH:mm:ss").</summary>
    Friend Shared Function TimeKey(ByVal d As Date) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function Dec(ByVal o As Object) As Decimal
        If o Is Nothing OrElse IsDBNull(o) Then Return 0D
        Return Convert.ToDecimal(o, CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function Int(ByVal o As Object) As Integer
        If o Is Nothing OrElse IsDBNull(o) Then Return 0
        Return Convert.ToInt32(o, CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function Str(ByVal o As Object) As String
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return Convert.ToString(o, CultureInfo.InvariantCulture).Trim()
    End Function

    ''' <summary>"Last, First" (or the one given).</summary>
    Friend Shared Function FullName(ByVal oLast As Object, ByVal oFirst As Object) As String
        Dim sLast As String = Str(oLast), sFirst As String = Str(oFirst)
        If sLast = "" Then Return sFirst
        If sFirst = "" Then Return sLast
        Return sLast & ", " & sFirst
    End Function

    ''' <summary>A telephone number with its area code: "(416) 5551234".</summary>
    Friend Shared Function Phone(ByVal oAreaCode As Object, ByVal oNumber As Object) As String
        Dim sArea As String = Str(oAreaCode), sNumber As String = Str(oNumber)
        Return If(sArea = "", sNumber, "(" & sArea & ") " & sNumber)
    End Function

    ''' <summary>A new table with the columns (name, type) given in pairs.</summary>
    Friend Shared Function NewTable(ByVal sName As String, ParamArray oColumns() As Object) As DataTable
        Dim dt As New DataTable(sName)
        For i As Integer = 0 To oColumns.Length - 1 Step 2
            dt.Columns.Add(CStr(oColumns(i)), CType(oColumns(i + 1), Type))
        Next
        Return dt
    End Function
#End Region
End Class

''' <summary>
''' The scalar functions of the database as functions of the SQLite connection. SqliteFunction
''' finds these classes by their attribute in the loaded assemblies and binds them to every
''' connection it opens; each runs its DatabaseObjects body.
''' </summary>
Friend NotInheritable Class DbScalarFunctions
    Private Sub New()
    End Sub

    <SqliteFunction(Name:="udf_VM_GetCountryNameByID", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class CountryNameByID
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return DatabaseObjects.InvokeScalar("udf_VM_GetCountryNameByID", args)
        End Function
    End Class

    <SqliteFunction(Name:="udf_RoomRate", Arguments:=5, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class RoomRate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return DatabaseObjects.InvokeScalar("udf_RoomRate", args)
        End Function
    End Class

    <SqliteFunction(Name:="udf_RoomRateByTier", Arguments:=5, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class RoomRateByTier
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return DatabaseObjects.InvokeScalar("udf_RoomRateByTier", args)
        End Function
    End Class
End Class
