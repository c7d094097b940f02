' Turns the rows SQLite reads into the .NET types SQL Server's SqlClient would give, so a
' DataTable or scalar read through SQLite carries the same column types. Read captures names,
' declared types and raw values. Fill and FirstValue then pick each column's type through
' ColumnTypes, and convert every value with ToClr. ColumnTypes tries the declared type via Normal
' and ClrType, then a type inferred from the statement text, then one guessed from the values.
' Inference parses the statement into nested nodes, resolves its FROM sources to table, view or
' CTE columns (cached per connection and schema fingerprint), and folds expression types with
' Combine over SQL Server's precedence list. A step that cannot tell a type yields Nothing, which
' sends that column to the next fallback rather than failing the read.
Imports System.Globalization
Imports Mono.Data.Sqlite

''' <summary>
''' The .NET types of a result's columns as SQL Server's provider (SqlClient) gives them, whatever
''' the values and whether there are rows. A column's declared type decides: int (and integer, as
''' SQLite spells an IDENTITY key) Int32, bigint Int64, smallint Int16, tinyint Byte, bit Boolean,
''' decimal, numeric and money Decimal, float Double, real Single, the date types DateTime, the text
''' types String, uniqueidentifier Guid, the binary types Byte(). A column without one (an
''' expression) gets the type SQL Server gives the expression, read from the statement and the
''' declared types of the columns it names: COUNT int, SUM and AVG of int int, of decimal decimal,
''' MIN/MAX and ISNULL their first argument's, CASE, COALESCE and arithmetic the highest of their
''' operands' (SQL Server's type precedence), CONVERT and CAST their type, LEN, DATEDIFF, DATEPART
''' int, GETDATE and DATEADD datetime, text functions and joined texts nvarchar, a subquery its
''' column's; a view's expression columns are read from the view's definition. SQLite itself hands
''' 64-bit integers and doubles for expressions and no type at all for an empty result.
''' Where the statement does not tell (an unknown function), the values decide: whole numbers int
''' (bigint past its range), other numbers decimal.
''' </summary>
Friend NotInheritable Class SqlServerTypes
    ''' <summary>
    ''' Every member is shared; the private constructor keeps the class from being instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>The rows of a result as SQLite read them, with each column's name and declared type.</summary>
    Friend NotInheritable Class Result
        ''' <summary>
        ''' Names, Declared and Rows run in parallel: index i of Names and Declared describes
        ''' element i of every row array.
        ''' </summary>
        Public ReadOnly Names As New List(Of String)
        Public ReadOnly Declared As New List(Of String)
        ''' <summary>
        ''' Each row is its own array, sized to the reader's field count, holding the values as the
        ''' reader returned them, before any conversion.
        ''' </summary>
        Public ReadOnly Rows As New List(Of Object())
    End Class

#Region "Reading"
    ''' <summary>Runs the command and reads its first result (only its first row when bFirstRow).</summary>
    Public Shared Function Read(ByVal oCmd As SqliteCommand, ByVal bFirstRow As Boolean) As Result
        Dim r As New Result
        ' Names and declared types are taken before any row is read, so an empty result still
        ' reports its columns; what GetDataTypeName reports is passed later through Normal and
        ' ClrType, and a column it gives no type for goes to inference.
        Using rd As SqliteDataReader = oCmd.ExecuteReader()
            For i As Integer = 0 To rd.FieldCount - 1
                r.Names.Add(rd.GetName(i))
                r.Declared.Add(rd.GetDataTypeName(i))
            Next
            While rd.Read()
                ' A new array per row is needed because the list keeps references; reusing one
                ' array would make every stored row equal to the last.
                Dim values(rd.FieldCount - 1) As Object
                rd.GetValues(values)
                r.Rows.Add(values)
                ' With bFirstRow only one row is kept and the rest of the result is never read;
                ' the reader is still disposed by the Using block.
                If bFirstRow Then Exit While
            End While
        End Using
        Return r
    End Function

    ''' <summary>The .NET type of each column: its declared type, else the inferred one (infer is asked once, when needed), else by the values.</summary>
    Private Shared Function ColumnTypes(ByVal r As Result, ByVal infer As Func(Of Integer, String())) As Type()
        ' Works column by column; each column's type is settled independently, so one unknown
        ' column does not affect the others.
        Dim types(r.Names.Count - 1) As Type
        Dim inferred() As String = Nothing
        Dim bAsked As Boolean = False
        For i As Integer = 0 To types.Length - 1
            Dim t As Type = ClrType(r.Declared(i))
            If t Is Nothing Then
                ' The inference runs at most once per call, and only when some column lacks a
                ' usable declared type, so results whose columns are all declared never parse the
                ' statement.
                If Not bAsked Then
                    bAsked = True
                    Try
                        ' The column count is passed so the inference can give Nothing when its
                        ' own count differs; inferred(i) below indexes the array by column, so it
                        ' must hold at least that many entries.
                        inferred = infer(types.Length)
                    Catch ex As Exception
                        ' A statement the reading does not follow leaves the types to the values.
                        inferred = Nothing
                    End Try
                End If
                If inferred IsNot Nothing Then t = ClrType(inferred(i))
            End If
            ' Even a declared or inferred type is dropped when any row's value fails to convert to
            ' it: a column declared int that holds 'abc' gets its type from the values instead.
            If t Is Nothing OrElse Not Converts(r, i, t) Then t = TypeByValues(r, i)
            types(i) = t
        Next
        Return types
    End Function

    ''' <summary>Fills dt with the result, each column in SQL Server's type (names made unique as a data adapter makes them).</summary>
    Public Shared Sub Fill(ByVal r As Result, ByVal dt As DataTable, ByVal infer As Func(Of Integer, String()))
        Dim types() As Type = ColumnTypes(r, infer)
        Dim cols(types.Length - 1) As DataColumn
        ' Names are compared ignoring case, so Id and ID clash and the second becomes ID1.
        Dim used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To types.Length - 1
            Dim sName As String = If(String.IsNullOrEmpty(r.Names(i)), "Column", r.Names(i))
            Dim sUnique As String = sName
            ' An empty name starts numbered and a named column starts bare: two empty names give
            ' Column1 and Column2, and two columns both named Id give Id and Id1.
            Dim k As Integer = If(String.IsNullOrEmpty(r.Names(i)), 1, 0)
            If k > 0 Then sUnique = sName & k.ToString(CultureInfo.InvariantCulture)
            ' Add fails for a name already taken, so k climbs until a free name is found.
            While Not used.Add(sUnique)
                k += 1
                sUnique = sName & k.ToString(CultureInfo.InvariantCulture)
            End While
            ' A column dt already has under that name is reused and keeps its existing type; only
            ' missing columns are added with the type worked out here.
            cols(i) = If(dt.Columns.Contains(sUnique), dt.Columns(sUnique), dt.Columns.Add(sUnique, types(i)))
        Next
        dt.BeginLoadData()
        For Each values As Object() In r.Rows
            ' The row array covers all of dt's columns, including ones this result does not fill,
            ' which stay DBNull; cols(i).Ordinal maps result column i to its place.
            Dim row(dt.Columns.Count - 1) As Object
            For i As Integer = 0 To row.Length - 1
                row(i) = DBNull.Value
            Next
            For i As Integer = 0 To types.Length - 1
                row(cols(i).Ordinal) = ToClr(values(i), types(i))
            Next
            ' LoadDataRow with True adds the row (or updates one with the same primary key) and
            ' accepts it, so rows come in Unchanged; BeginLoadData and EndLoadData suspend
            ' notifications, index upkeep and constraints during the loop.
            dt.LoadDataRow(row, True)
        Next
        dt.EndLoadData()
    End Sub

    ''' <summary>The first column of the first row in SQL Server's type (Nothing without rows), as ExecuteScalar gives it.</summary>
    Public Shared Function FirstValue(ByVal r As Result, ByVal infer As Func(Of Integer, String())) As Object
        ' No rows or no columns gives Nothing rather than DBNull; a first value that is NULL gives
        ' DBNull.Value through ToClr.
        If r.Rows.Count = 0 OrElse r.Names.Count = 0 Then Return Nothing
        ' The types of every column are worked out, though only the first is used.
        Return ToClr(r.Rows(0)(0), ColumnTypes(r, infer)(0))
    End Function
#End Region

#Region "Types and values"
    ''' <summary>A declared type's name as SQL Server names it, lower case, without its length ("" when none).</summary>
    Public Shared Function Normal(ByVal sType As String) As String
        If sType Is Nothing Then Return ""
        ' Quotes and brackets are stripped only at the ends, then the length or precision is cut
        ' off: 'NVARCHAR(50)' gives nvarchar, '[int]' gives int, 'numeric(10,2)' gives decimal.
        Dim t As String = sType.Trim().Trim("'"c, "["c, "]"c, """"c).ToLowerInvariant()
        Dim p As Integer = t.IndexOf("("c)
        If p >= 0 Then t = t.Substring(0, p).Trim()
        ' SQLite's and generic spellings map to SQL Server's names, so ClrType and the Precedence
        ' list see one name per type; any other name, known or not, is returned as it stands.
        Select Case t
            Case "integer" : Return "int"
            Case "numeric" : Return "decimal"
            Case "double", "double precision" : Return "float"
            Case "boolean" : Return "bit"
            Case "blob" : Return "varbinary"
            Case "string", "clob", "character varying" : Return "nvarchar"
        End Select
        Return t
    End Function

    ''' <summary>The .NET type SqlClient gives a SQL Server type (Nothing for none or an unknown one); NULL alone is int.</summary>
    Public Shared Function ClrType(ByVal sType As String) As Type
        Select Case Normal(sType)
            Case "bit" : Return GetType(Boolean)
            Case "tinyint" : Return GetType(Byte)
            Case "smallint" : Return GetType(Short)
            ' 'null' is what Combine and ReadPrimary give a bare NULL; it maps to Integer.
            Case "int", "null" : Return GetType(Integer)
            Case "bigint" : Return GetType(Long)
            Case "decimal", "money", "smallmoney" : Return GetType(Decimal)
            Case "float" : Return GetType(Double)
            Case "real" : Return GetType(Single)
            Case "date", "datetime", "datetime2", "smalldatetime" : Return GetType(Date)
            Case "datetimeoffset" : Return GetType(DateTimeOffset)
            Case "time" : Return GetType(TimeSpan)
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "xml", "sysname" : Return GetType(String)
            Case "uniqueidentifier" : Return GetType(Guid)
            Case "binary", "varbinary", "image", "timestamp", "rowversion" : Return GetType(Byte())
            Case "sql_variant" : Return GetType(Object)
        End Select
        ' Nothing here makes ColumnTypes try inference and then the values.
        Return Nothing
    End Function

    ''' <summary>The SQL Server type of a parameter's or variable's value (Nothing for NULL).</summary>
    Public Shared Function TypeOfValue(ByVal v As Object) As String
        ' Each name returned is one of the Precedence entries, so Combine can rank it.
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Select Case Type.GetTypeCode(v.GetType())
            Case TypeCode.Boolean : Return "bit"
            Case TypeCode.Byte : Return "tinyint"
            Case TypeCode.Int16 : Return "smallint"
            Case TypeCode.Int32 : Return "int"
            Case TypeCode.Int64 : Return "bigint"
            Case TypeCode.Decimal : Return "decimal"
            Case TypeCode.Double : Return "float"
            Case TypeCode.Single : Return "real"
            Case TypeCode.DateTime : Return "datetime"
            Case TypeCode.String, TypeCode.Char : Return "nvarchar"
        End Select
        ' Guid, Byte(), TimeSpan and DateTimeOffset all have TypeCode.Object, so they are matched
        ' by type after the Select Case; any other type gives Nothing.
        If TypeOf v Is Guid Then Return "uniqueidentifier"
        If TypeOf v Is Byte() Then Return "varbinary"
        If TypeOf v Is TimeSpan Then Return "time"
        If TypeOf v Is DateTimeOffset Then Return "datetimeoffset"
        Return Nothing
    End Function

    ''' <summary>Whether every value of column i converts to t.</summary>
    Private Shared Function Converts(ByVal r As Result, ByVal i As Integer, ByVal t As Type) As Boolean
        ' An empty result converts trivially, so with no rows a declared or inferred type always
        ' stands. Only format, cast, overflow and argument failures mean the type does not fit;
        ' any other exception escapes.
        For Each values As Object() In r.Rows
            Try
                ToClr(values(i), t)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException
                Return False
            End Try
        Next
        Return True
    End Function

    ''' <summary>A column's type when the statement does not tell it: whole numbers int (bigint past its range), other numbers decimal, else the values' own.</summary>
    Private Shared Function TypeByValues(ByVal r As Result, ByVal i As Integer) As Type
        Dim t As Type = Nothing
        For Each values As Object() In r.Rows
            Dim v As Object = values(i)
            ' NULLs say nothing about the type; a column holding only NULLs ends as Object.
            If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
            Dim vt As Type = v.GetType()
            If vt Is GetType(Long) Then
                Dim n As Long = CLng(v)
                ' Whole numbers fit to the smallest of the two: 5 gives Integer, 3000000000 gives
                ' Long.
                vt = If(n >= Integer.MinValue AndAlso n <= Integer.MaxValue, GetType(Integer), GetType(Long))
            ElseIf vt Is GetType(Double) Then
                Dim x As Double = CDbl(v)
                ' Finite doubles up to 7.9E+27 in magnitude become Decimal; NaN, infinities and
                ' magnitudes past that bound stay Double.
                vt = If(Double.IsNaN(x) OrElse Double.IsInfinity(x) OrElse Math.Abs(x) > 7.9E+27, GetType(Double), GetType(Decimal))
            End If
            ' Mixed numbers widen: 5 then 2.5 gives Decimal, 5 then 3000000000 gives Long. Any
            ' other mix, such as a number and a string, gives Object at once.
            If t Is Nothing OrElse t Is vt Then
                t = vt
            ElseIf (t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Decimal)) AndAlso (vt Is GetType(Integer) OrElse vt Is GetType(Long) OrElse vt Is GetType(Decimal)) Then
                If t Is GetType(Decimal) OrElse vt Is GetType(Decimal) Then t = GetType(Decimal) Else t = GetType(Long)
            Else
                Return GetType(Object)
            End If
        Next
        Return If(t, GetType(Object))
    End Function

    ''' <summary>A value as SQLite read it, in the .NET type t (as SQL Server converts it); throws when it does not convert.</summary>
    Public Shared Function ToClr(ByVal v As Object, ByVal t As Type) As Object
        ' NULL in either form always comes back as DBNull.Value, whatever t is.
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        ' Object means keep the value as it is; a value already of type t is returned unconverted.
        If t Is GetType(Object) OrElse v.GetType() Is t Then Return v
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Dim s As String = TryCast(v, String)
        Select Case Type.GetTypeCode(t)
            ' Whole-number targets go through Decimal and are truncated toward zero: '12.9' gives
            ' 12, -3.7 gives -3, '' gives 0, True gives 1. A date throws InvalidCastException, and
            ' a value past the target's range, such as 300 for Byte, throws OverflowException from
            ' ChangeType.
            Case TypeCode.Int32, TypeCode.Int64, TypeCode.Int16, TypeCode.Byte
                Dim n As Decimal
                If TypeOf v Is Boolean Then
                    n = If(CBool(v), 1D, 0D)
                ElseIf s IsNot Nothing Then
                    n = If(s.Trim() = "", 0D, Decimal.Parse(s.Trim(), NumberStyles.Float, inv))
                ElseIf TypeOf v Is Date Then
                    Throw New InvalidCastException()
                Else
                    n = Convert.ToDecimal(v, inv)
                End If
                Return Convert.ChangeType(Decimal.Truncate(n), t, inv)
            Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                ' Text is parsed invariantly as a double before becoming Decimal, Double or
                ' Single, so '2.5' converts and '2,5' throws FormatException.
                If s IsNot Nothing Then Return Convert.ChangeType(Double.Parse(s.Trim(), NumberStyles.Float, inv), t, inv)
                If TypeOf v Is Date Then Throw New InvalidCastException()
                ' SQL Server's decimals are exact; SQLite adds and multiplies them as doubles, whose error lies far past the
                ' 8th decimal place of the amounts kept here (scale 6 at most): a decimal is rounded there (a folio of 45.50,
                ' 4.55, -20 and -30.05 sums to 0, not 7.1E-15).
                If t Is GetType(Decimal) AndAlso TypeOf v Is Double Then Return Math.Round(Convert.ToDecimal(v, inv), 8)
                Return Convert.ChangeType(v, t, inv)
            Case TypeCode.Boolean
                ' Text 'true' or 'false', in any case, converts directly; other text must parse as
                ' a number, nonzero meaning True: '2' is True, '0' is False, 'yes' throws.
                If s IsNot Nothing Then
                    If String.Equals(s.Trim(), "true", StringComparison.OrdinalIgnoreCase) Then Return True
                    If String.Equals(s.Trim(), "false", StringComparison.OrdinalIgnoreCase) Then Return False
                    Return Double.Parse(s.Trim(), NumberStyles.Float, inv) <> 0
                End If
                Return Convert.ToDouble(v, inv) <> 0
            Case TypeCode.DateTime
                Dim d As Date
                ' Empty text becomes SqlServerDates.DayZero; any other value goes through
                ' SqlServerDates.TryRead and throws FormatException when TryRead cannot read it.
                If s IsNot Nothing AndAlso s.Trim() = "" Then Return SqlServerDates.DayZero
                If SqlServerDates.TryRead(v, False, d) Then Return d
                Throw New FormatException("Conversion failed when converting to a date: " & Convert.ToString(v, inv))
            Case TypeCode.String
                ' Dates are written through SqlServerDates.Key, bytes as UTF-8 text, booleans as 1
                ' or 0, and doubles with up to 15 decimals and no trailing zeros, so 2.5 gives
                ' '2.5' and 1E-20 gives '0'.
                If TypeOf v Is Date Then Return SqlServerDates.Key(CDate(v))
                If TypeOf v Is Byte() Then Return Text.Encoding.UTF8.GetString(CType(v, Byte()))
                If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                If TypeOf v Is Double Then Return CDbl(v).ToString("0.###############", inv)
                Return Convert.ToString(v, inv)
        End Select
        ' A Guid is built from its bytes or from its text; a wrong byte count or bad text throws
        ' ArgumentException or FormatException, which Converts counts as not converting.
        If t Is GetType(Guid) Then
            If TypeOf v Is Byte() Then Return New Guid(CType(v, Byte()))
            Return New Guid(Convert.ToString(v, inv).Trim())
        End If
        If t Is GetType(TimeSpan) Then
            If TypeOf v Is Date Then Return CDate(v).TimeOfDay
            Dim d As Date
            ' Time text without a '-' gets a day put in front of it so TryRead can read it:
            ' '10:30' is read as '1900-01-01 10:30' and gives 10:30:00. Text with a '-' is read as
            ' a full date and time.
            If s IsNot Nothing AndAlso SqlServerDates.TryRead(If(s.Contains("-"), s, "1900-01-01 " & s.Trim()), False, d) Then Return d.TimeOfDay
            Throw New FormatException()
        End If
        ' DateTimeOffset goes through the Date conversion above, so it follows the same rules and
        ' throws the same errors.
        If t Is GetType(DateTimeOffset) Then Return New DateTimeOffset(CDate(ToClr(v, GetType(Date))))
        If t Is GetType(Byte()) Then
            ' Only text converts to bytes, as its UTF-8 encoding; any other value throws
            ' InvalidCastException.
            If s IsNot Nothing Then Return Text.Encoding.UTF8.GetBytes(s)
            Throw New InvalidCastException()
        End If
        ' Any other target, such as Char, is left to Convert.ChangeType.
        Return Convert.ChangeType(v, t, inv)
    End Function
#End Region

#Region "Inferring the types of a statement's columns"
    ''' <summary>SQL Server's types of the columns of a statement's result (Nothing where not told; Nothing for all when the count differs).</summary>
    Public Shared Function Infer(ByVal sText As String, ByVal iCount As Integer, ByVal oConn As SqliteConnection, ByVal oTrans As SqliteTransaction,
                                 ByVal varType As Func(Of String, String)) As String()
        ' A new Inference per call, so its depth count and its schema fingerprint start fresh; the
        ' table cache is shared across calls.
        Dim inf As New Inference(oConn, oTrans, varType)
        Dim cols As List(Of KeyValuePair(Of String, String)) = inf.SelectTypes(SqlDialect.Nest(SqlDialect.Tokenize(sText)), Nothing, Nothing)
        ' A statement that is not a query, or whose columns cannot be read, gives Nothing, and so
        ' does a count that differs from iCount; either way every column falls back.
        If cols Is Nothing OrElse cols.Count <> iCount Then Return Nothing
        Return cols.Select(Function(c) c.Value).ToArray()
    End Function

    ''' <summary>A table, view, derived table or common table expression of a FROM clause.</summary>
    Private NotInheritable Class Source
        Public Name As String
        Public AliasName As String
        ''' <summary>Name and type of each column; Nothing when not known (a table function).</summary>
        Public Columns As List(Of KeyValuePair(Of String, String))

        ''' <summary>
        ''' Compares against the alias when there is one, so an aliased table is no longer matched
        ''' by its own name: FROM Rooms r matches r but not Rooms.
        ''' </summary>
        Public Function Matches(ByVal sQualifier As String) As Boolean
            Return String.Equals(If(AliasName, Name), sQualifier, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ''' <summary>The sources of one SELECT, with the SELECT it stands in (for a correlated subquery) and the WITH's tables.</summary>
    Private NotInheritable Class Scope
        Public ReadOnly Sources As New List(Of Source)
        ''' <summary>
        ''' Outer links a subquery's scope to the SELECT around it, and ColumnType walks this chain
        ''' to resolve correlated names. Ctes holds the WITH queries visible here as node lists,
        ''' read only when named in a FROM.
        ''' </summary>
        Public Outer As Scope
        Public Ctes As Dictionary(Of String, List(Of SqlNode))
    End Class

    ''' <summary>
    ''' Columns per table or view, keyed by connection string and lower-cased name, stored with the
    ''' schema fingerprint they were read under. The cache is shared by all Inference instances, so
    ''' every access is under mCacheLock.
    ''' </summary>
    Private Shared ReadOnly mTableCache As New Dictionary(Of String, Tuple(Of Long, List(Of KeyValuePair(Of String, String))))
    Private Shared ReadOnly mCacheLock As New Object

    ''' <summary>SQL Server's type precedence, lowest first (NULL below all).</summary>
    Private Shared ReadOnly Precedence As String() = {
        "null", "binary", "varbinary", "char", "varchar", "nchar", "nvarchar", "uniqueidentifier", "timestamp", "rowversion", "image", "text",
        "ntext", "bit", "tinyint", "smallint", "int", "bigint", "smallmoney", "money", "decimal", "real", "float", "time", "date",
        "smalldatetime", "datetime", "datetime2", "datetimeoffset", "xml", "sql_variant"}

    ''' <summary>
    ''' Names match ignoring case. The sets hold SQL Server's functions alongside SQLite's own, such
    ''' as LENGTH, INSTR and CHANGES, so both spellings are typed.
    ''' </summary>
    Private Shared ReadOnly IntFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "COUNT", "LEN", "LENGTH", "DATALENGTH", "CHARINDEX", "PATINDEX", "INSTR", "DATEDIFF", "DATEPART", "YEAR", "MONTH", "DAY",
        "ISNUMERIC", "ISDATE", "ASCII", "UNICODE", "CHANGES", "OBJECT_ID"}

    Private Shared ReadOnly BigIntFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "COUNT_BIG", "ROW_NUMBER", "RANK", "DENSE_RANK", "NTILE", "DATEDIFF_BIG", "RANDOM"}

    Private Shared ReadOnly FloatFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SQRT", "SQUARE", "EXP", "LOG", "LOG10", "PI", "RAND", "SIN", "COS", "TAN", "ASIN", "ACOS", "ATAN", "ATN2", "ATAN2", "COT", "TOTAL", "JULIANDAY"}

    ''' <summary>Functions whose result has the type of their first argument.</summary>
    Private Shared ReadOnly FirstArgFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "ABS", "ROUND", "FLOOR", "CEILING", "CEIL", "SIGN", "POWER", "NULLIF", "DEGREES", "RADIANS"}

    ''' <summary>
    ''' Every function here yields nvarchar, whatever the types of its arguments.
    ''' </summary>
    Private Shared ReadOnly TextFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "RTRIM", "LTRIM", "TRIM", "LEFT", "RIGHT", "SUBSTRING", "SUBSTR", "UPPER", "LOWER", "REPLACE", "CHAR", "NCHAR", "SPACE",
        "REPLICATE", "STR", "DATENAME", "FORMAT", "CONCAT", "STUFF", "REVERSE", "QUOTENAME", "GROUP_CONCAT", "STRING_AGG", "PRINTF",
        "DATE", "DATETIME", "TIME", "STRFTIME", "TYPEOF", "HEX", "QUOTE", "CONCAT_WS", "TRANSLATE", "SOUNDEX", "udf_VM_GetCountryNameByID"}

    ''' <summary>Works out the types of one statement; reads the tables' declared types on the connection.</summary>
    Private NotInheritable Class Inference
        Private ReadOnly mConn As SqliteConnection
        Private ReadOnly mTrans As SqliteTransaction
        Private ReadOnly mVarType As Func(Of String, String)
        ''' <summary>
        ''' -1 until the first lookup of a non-temporary table reads the schema fingerprint; it is
        ''' then kept for this instance, so a schema change made during one inference goes unseen.
        ''' </summary>
        Private mVersion As Long = -1
        ''' <summary>
        ''' Nesting depth of SelectTypes calls; past 12, a query is treated as unknown, which also
        ''' stops a CTE that names itself from recursing without end.
        ''' </summary>
        Private mDepth As Integer

        Public Sub New(ByVal oConn As SqliteConnection, ByVal oTrans As SqliteTransaction, ByVal varType As Func(Of String, String))
            mConn = oConn
            mTrans = oTrans
            mVarType = varType
        End Sub

        ''' <summary>The columns (name, type) of a query: WITH ..., SELECT ... [UNION ...]; Nothing when it is none.</summary>
        Public Function SelectTypes(ByVal nodes As List(Of SqlNode), ByVal outer As Scope, ByVal ctes As Dictionary(Of String, List(Of SqlNode))) As List(Of KeyValuePair(Of String, String))
            If mDepth > 12 Then Return Nothing
            mDepth += 1
            Try
                ' The CTEs are copied, so a WITH inside a subquery adds its names only for that
                ' subquery and the queries inside it.
                Dim c As New Dictionary(Of String, List(Of SqlNode))(StringComparer.OrdinalIgnoreCase)
                If ctes IsNot Nothing Then
                    For Each kv In ctes
                        c(kv.Key) = kv.Value
                    Next
                End If
                Dim i As Integer = SqlDialect.NextSig(nodes, 0)
                If i < nodes.Count AndAlso nodes(i).Word = "WITH" Then
                    i = SqlDialect.NextSig(nodes, i + 1)
                    If i < nodes.Count AndAlso nodes(i).Word = "RECURSIVE" Then i = SqlDialect.NextSig(nodes, i + 1)
                    ' Each WITH entry is a name, an optional column list (skipped, so the CTE's
                    ' columns are named by its SELECT), AS and the parenthesized query; any other
                    ' shape makes the whole query unknown.
                    While i < nodes.Count AndAlso Not nodes(i).IsGroup AndAlso (nodes(i).Kind = SqlTokenKind.Word OrElse nodes(i).Kind = SqlTokenKind.Name)
                        Dim sName As String = nodes(i).Token.NameValue
                        i = SqlDialect.NextSig(nodes, i + 1)
                        If i < nodes.Count AndAlso nodes(i).IsParen Then i = SqlDialect.NextSig(nodes, i + 1)
                        If i >= nodes.Count OrElse nodes(i).Word <> "AS" Then Return Nothing
                        i = SqlDialect.NextSig(nodes, i + 1)
                        If i >= nodes.Count OrElse Not nodes(i).IsParen Then Return Nothing
                        c(sName) = nodes(i).Children
                        i = SqlDialect.NextSig(nodes, i + 1)
                        If i < nodes.Count AndAlso nodes(i).IsOp(",") Then i = SqlDialect.NextSig(nodes, i + 1) Else Exit While
                    End While
                End If
                ' The branches of UNION, EXCEPT and INTERSECT: the first names the columns, the types are the highest of all.
                Dim result As List(Of KeyValuePair(Of String, String)) = Nothing
                Dim start As Integer = i
                ' k runs one past the end so the last branch is closed like the others.
                For k As Integer = i To nodes.Count
                    Dim bEnd As Boolean = k = nodes.Count OrElse nodes(k).Word = "UNION" OrElse nodes(k).Word = "EXCEPT" OrElse nodes(k).Word = "INTERSECT"
                    If Not bEnd Then Continue For
                    ' A trailing ORDER BY stays in the last branch, where CoreTypes ends the
                    ' select list at it.
                    Dim cols As List(Of KeyValuePair(Of String, String)) = CoreTypes(nodes.GetRange(start, k - start), outer, c)
                    If result Is Nothing Then
                        ' An unreadable first branch makes the result unknown; a later branch that
                        ' cannot be read, or has another column count, is ignored. SELECT 1 AS n
                        ' UNION SELECT 2.5 gives column n, with int and decimal combined to
                        ' decimal.
                        If cols Is Nothing Then Return Nothing
                        result = cols
                    ElseIf cols IsNot Nothing AndAlso cols.Count = result.Count Then
                        For m As Integer = 0 To result.Count - 1
                            result(m) = New KeyValuePair(Of String, String)(result(m).Key, Combine({result(m).Value, cols(m).Value}))
                        Next
                    End If
                    start = k + 1
                    If k < nodes.Count Then
                        Dim a As Integer = SqlDialect.NextSig(nodes, k + 1)
                        ' In UNION ALL the ALL is skipped, so the next branch starts at its
                        ' SELECT.
                        If a < nodes.Count AndAlso nodes(a).Word = "ALL" Then start = a + 1
                    End If
                Next
                Return result
            Finally
                mDepth -= 1
            End Try
        End Function

        ''' <summary>
        ''' Words that end a select list and a FROM clause at this level; words inside parentheses
        ''' belong to their group's children and do not end either.
        ''' </summary>
        Private Shared ReadOnly ListEnd As New HashSet(Of String) From {"FROM", "WHERE", "GROUP", "HAVING", "ORDER", "LIMIT", "INTO", "WINDOW"}
        Private Shared ReadOnly FromEnd As New HashSet(Of String) From {"WHERE", "GROUP", "HAVING", "ORDER", "LIMIT", "WINDOW"}

        ''' <summary>The columns of one SELECT ... FROM ...: its list read against its sources.</summary>
        Private Function CoreTypes(ByVal nodes As List(Of SqlNode), ByVal outer As Scope, ByVal ctes As Dictionary(Of String, List(Of SqlNode))) As List(Of KeyValuePair(Of String, String))
            Dim i As Integer = SqlDialect.NextSig(nodes, 0)
            If i >= nodes.Count OrElse nodes(i).Word <> "SELECT" Then
                ' (SELECT ...) UNION (SELECT ...)
                If i < nodes.Count AndAlso nodes(i).IsParen Then Return SelectTypes(nodes(i).Children, outer, ctes)
                Return Nothing
            End If
            i = SqlDialect.NextSig(nodes, i + 1)
            If i < nodes.Count AndAlso (nodes(i).Word = "DISTINCT" OrElse nodes(i).Word = "ALL") Then i = SqlDialect.NextSig(nodes, i + 1)
            If i < nodes.Count AndAlso nodes(i).Word = "TOP" Then
                ' TOP is followed by one node, a number or a parenthesized count, and both are
                ' skipped; WITH TIES likewise skips two nodes.
                i = SqlDialect.NextSig(nodes, SqlDialect.NextSig(nodes, i + 1) + 1)
                If i < nodes.Count AndAlso nodes(i).Word = "PERCENT" Then i = SqlDialect.NextSig(nodes, i + 1)
                If i < nodes.Count AndAlso nodes(i).Word = "WITH" Then i = SqlDialect.NextSig(nodes, SqlDialect.NextSig(nodes, i + 1) + 1)
            End If
            Dim e As Integer = i
            While e < nodes.Count AndAlso Not ListEnd.Contains(nodes(e).Word)
                e += 1
            End While
            ' The select list is read against this scope; its Outer is the enclosing query's
            ' scope, for correlated names.
            Dim scope As New Scope With {.Outer = outer, .Ctes = ctes}
            If e < nodes.Count AndAlso nodes(e).Word = "FROM" Then
                Dim f As Integer = e + 1
                While f < nodes.Count AndAlso Not FromEnd.Contains(nodes(f).Word)
                    f += 1
                End While
                AddSources(nodes.GetRange(e + 1, f - e - 1), scope)
            End If
            Dim result As New List(Of KeyValuePair(Of String, String))
            For Each item As List(Of SqlNode) In SqlDialect.SplitCommas(nodes.GetRange(i, e - i))
                Dim a As Integer = SqlDialect.NextSig(item, 0)
                If a >= item.Count Then Return Nothing
                Dim b As Integer = SqlDialect.NextSig(item, a + 1)
                ' * and t.*
                If item(a).IsOp("*") Then
                    ' A bare * takes every source's columns in FROM order; one source whose
                    ' columns are unknown (a table function, an unreadable table) makes the whole
                    ' list unknown, since the count would be off.
                    For Each src As Source In scope.Sources
                        If src.Columns Is Nothing Then Return Nothing
                        result.AddRange(src.Columns)
                    Next
                    Continue For
                End If
                Dim c As Integer = SqlDialect.NextSig(item, b + 1)
                ' t.* takes the columns of the source whose alias or name matches t; no match, or
                ' unknown columns, makes the list unknown.
                If b < item.Count AndAlso item(b).IsOp(".") AndAlso c < item.Count AndAlso item(c).IsOp("*") Then
                    Dim src As Source = scope.Sources.Find(Function(x) x.Matches(item(a).Token.NameValue))
                    If src Is Nothing OrElse src.Columns Is Nothing Then Return Nothing
                    result.AddRange(src.Columns)
                    Continue For
                End If
                ' Name = expression (T-SQL's own form of an alias).
                Dim sName As String = Nothing
                If Not item(a).IsGroup AndAlso (item(a).Kind = SqlTokenKind.Name OrElse (item(a).Kind = SqlTokenKind.Word AndAlso Not SqlDialect.Keywords.Contains(item(a).Token.Text))) AndAlso
                   b < item.Count AndAlso item(b).IsOp("=") Then
                    sName = item(a).Token.NameValue
                    a = b + 1
                End If
                Dim sColumn As String = Nothing
                Dim k As Integer = a
                ' ReadExpr leaves k after the expression, where an alias may follow.
                Dim sType As String = ReadExpr(item, k, scope, sColumn)
                If sName Is Nothing Then
                    Dim r As Integer = SqlDialect.NextSig(item, k)
                    If r < item.Count AndAlso item(r).Word = "AS" Then r = SqlDialect.NextSig(item, r + 1)
                    ' An alias is a name, a word or a string literal, with or without AS: SELECT
                    ' Rate AS 'Room Rate' names the column Room Rate.
                    If r < item.Count AndAlso Not item(r).IsGroup Then
                        Select Case item(r).Kind
                            Case SqlTokenKind.Name, SqlTokenKind.Word : sName = item(r).Token.NameValue
                            Case SqlTokenKind.Str : sName = item(r).Token.StrValue
                        End Select
                    End If
                End If
                ' Without an alias, a plain column keeps its own name and any other expression
                ' gets "".
                result.Add(New KeyValuePair(Of String, String)(If(sName, If(sColumn, "")), sType))
            Next
            Return result
        End Function

        ''' <summary>The sources of a FROM clause (tables, views, derived tables, joins), each with its alias.</summary>
        Private Sub AddSources(ByVal nodes As List(Of SqlNode), ByVal scope As Scope)
            ' bExpect is True when the next node should start a source. After a source is read,
            ' everything up to the next comma, JOIN or APPLY is skipped, including join kinds and
            ' ON conditions.
            Dim bExpect As Boolean = True
            Dim i As Integer = SqlDialect.NextSig(nodes, 0)
            While i < nodes.Count
                Dim n As SqlNode = nodes(i)
                If Not bExpect Then
                    If n.IsOp(",") OrElse n.Word = "JOIN" OrElse n.Word = "APPLY" Then bExpect = True
                    i = SqlDialect.NextSig(nodes, i + 1)
                    Continue While
                End If
                Dim src As Source = Nothing
                If n.IsParen Then
                    Dim w As String = n.Children.Select(Function(x) x.Word).FirstOrDefault(Function(x) x <> "")
                    ' A parenthesized query is a derived table, read with the enclosing query's
                    ' scope as outer rather than with this FROM's sources; other parentheses are a
                    ' nested join, whose sources join this scope.
                    If w = "SELECT" OrElse w = "WITH" Then
                        src = New Source With {.Columns = SelectTypes(n.Children, scope.Outer, scope.Ctes)}
                    Else
                        AddSources(n.Children, scope)
                    End If
                ElseIf n.Kind = SqlTokenKind.Name OrElse (n.Kind = SqlTokenKind.Word AndAlso Not SqlDialect.Keywords.Contains(n.Token.Text)) Then
                    ' schema.table: the last part names it.
                    Dim sName As String = n.Token.NameValue
                    Dim j As Integer = SqlDialect.NextSig(nodes, i + 1)
                    While j < nodes.Count AndAlso nodes(j).IsOp(".")
                        Dim k As Integer = SqlDialect.NextSig(nodes, j + 1)
                        If k >= nodes.Count OrElse nodes(k).IsGroup Then Exit While
                        i = k
                        sName = nodes(i).Token.NameValue
                        j = SqlDialect.NextSig(nodes, i + 1)
                    End While
                    src = New Source With {.Name = sName}
                    If j < nodes.Count AndAlso nodes(j).IsParen Then
                        i = j ' a table function: its columns are not known here
                    ElseIf scope.Ctes IsNot Nothing AndAlso scope.Ctes.ContainsKey(sName) Then
                        src.Columns = SelectTypes(scope.Ctes(sName), Nothing, scope.Ctes)
                    Else
                        src.Columns = TableColumns(sName)
                    End If
                End If
                If src IsNot Nothing Then
                    Dim j As Integer = SqlDialect.NextSig(nodes, i + 1)
                    If j < nodes.Count AndAlso nodes(j).Word = "AS" Then j = SqlDialect.NextSig(nodes, j + 1)
                    ' An alias follows with or without AS; a keyword is not one, and APPLY is
                    ' refused even when it is not a keyword, so the check at the top of the loop
                    ' still sees it.
                    If j < nodes.Count AndAlso Not nodes(j).IsGroup AndAlso (nodes(j).Kind = SqlTokenKind.Name OrElse (nodes(j).Kind = SqlTokenKind.Word AndAlso Not SqlDialect.Keywords.Contains(nodes(j).Token.Text) AndAlso nodes(j).Word <> "APPLY")) Then
                        src.AliasName = nodes(j).Token.NameValue
                        i = j
                    End If
                    scope.Sources.Add(src)
                End If
                bExpect = False
                i = SqlDialect.NextSig(nodes, i + 1)
            End While
        End Sub

        ''' <summary>The type of a column named in a scope (with its qualifier, when given), looked for outwards.</summary>
        Private Shared Function ColumnType(ByVal scope As Scope, ByVal sQualifier As String, ByVal sColumn As String) As String
            Dim s As Scope = scope
            While s IsNot Nothing
                For Each src As Source In s.Sources
                    ' With a qualifier, only the first matching source is consulted, and when it
                    ' lacks the column the answer is Nothing, without looking outwards.
                    If sQualifier IsNot Nothing AndAlso Not src.Matches(sQualifier) Then Continue For
                    If src.Columns IsNot Nothing Then
                        For Each c In src.Columns
                            If String.Equals(c.Key, sColumn, StringComparison.OrdinalIgnoreCase) Then Return c.Value
                        Next
                    End If
                    ' Without a qualifier, the first source in the nearest scope that has the
                    ' column wins: Id in a subquery over Bookings resolves to Bookings.Id before
                    ' any outer table's Id.
                    If sQualifier IsNot Nothing Then Return Nothing
                Next
                s = s.Outer
            End While
            Return Nothing
        End Function

        ''' <summary>
        ''' The columns (name, declared type) of a table or view; a view's columns without a declared
        ''' type are read from its definition. Kept by database while its schema does not change;
        ''' temporary tables are read each time.
        ''' </summary>
        Private Function TableColumns(ByVal sName As String) As List(Of KeyValuePair(Of String, String))
            ' Temporary tables are found first, by name ignoring case; their columns are read from
            ' temp's table_info and never cached.
            Dim bTemp As Boolean = Convert.ToInt64(Scalar("SELECT COUNT(*) FROM sqlite_temp_master WHERE name = @n COLLATE NOCASE", sName)) > 0
            Dim sKey As String = mConn.ConnectionString & "|" & sName.ToLowerInvariant()
            If Not bTemp Then
                ' The fingerprint is the object count times 1000000000 plus the total length of
                ' all definitions: 3 objects with 450 characters of SQL give 3000000450. Creating
                ' or dropping an object changes it, as does a definition of another length.
                If mVersion < 0 Then mVersion = Convert.ToInt64(Scalar("SELECT COUNT(*) * 1000000000 + IFNULL(SUM(LENGTH(sql)), 0) FROM sqlite_master", Nothing))
                SyncLock mCacheLock
                    Dim cached As Tuple(Of Long, List(Of KeyValuePair(Of String, String))) = Nothing
                    If mTableCache.TryGetValue(sKey, cached) AndAlso cached.Item1 = mVersion Then Return cached.Item2
                End SyncLock
            End If
            Dim cols As New List(Of KeyValuePair(Of String, String))
            Try
                ' The name is bracket-quoted with ] doubled, so a name with spaces or brackets
                ' stays one identifier.
                Using oCmd As New SqliteCommand("PRAGMA " & If(bTemp, "temp.", "") & "table_info([" & sName.Replace("]", "]]") & "])", mConn, mTrans)
                    Using r As SqliteDataReader = oCmd.ExecuteReader()
                        While r.Read()
                            Dim sType As String = Convert.ToString(r("type"))
                            ' An empty declared type is kept as Nothing, so it can be filled from
                            ' a view's definition below; other types are normalized.
                            cols.Add(New KeyValuePair(Of String, String)(Convert.ToString(r("name")), If(sType = "", Nothing, Normal(sType))))
                        End While
                    End Using
                End Using
            Catch ex As SqliteException
                Return Nothing
            End Try
            If cols.Count = 0 Then Return Nothing
            If cols.Exists(Function(c) c.Value Is Nothing) Then
                Dim sSql As String = Convert.ToString(Scalar("SELECT sql FROM " & If(bTemp, "sqlite_temp_master", "sqlite_master") & " WHERE type = 'view' AND name = @n COLLATE NOCASE", sName))
                If sSql <> "" Then
                    Dim nodes As List(Of SqlNode) = SqlDialect.Nest(SqlDialect.Tokenize(sSql))
                    ' The first AS in the definition is taken as the one before the view's query;
                    ' the untyped columns are filled by position, and only when the counts agree.
                    Dim a As Integer = nodes.FindIndex(Function(x) x.Word = "AS")
                    Dim inner As List(Of KeyValuePair(Of String, String)) = If(a < 0, Nothing, SelectTypes(nodes.GetRange(a + 1, nodes.Count - a - 1), Nothing, Nothing))
                    If inner IsNot Nothing AndAlso inner.Count = cols.Count Then
                        For k As Integer = 0 To cols.Count - 1
                            If cols(k).Value Is Nothing Then cols(k) = New KeyValuePair(Of String, String)(cols(k).Key, inner(k).Value)
                        Next
                    End If
                End If
            End If
            If Not bTemp Then
                SyncLock mCacheLock
                    ' The columns are stored even when some types stay Nothing, under the
                    ' fingerprint read at the start of this inference.
                    mTableCache(sKey) = Tuple.Create(mVersion, cols)
                End SyncLock
            End If
            Return cols
        End Function

        Private Function Scalar(ByVal sSql As String, ByVal sName As String) As Object
            Using oCmd As New SqliteCommand(sSql, mConn, mTrans)
                ' The name is bound as the @n parameter rather than written into the SQL text.
                If sName IsNot Nothing Then oCmd.Parameters.Add(New SqliteParameter("@n", sName))
                Return oCmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Only arithmetic, bitwise and concatenation operators continue an expression;
        ''' comparisons, AND, OR, IS or IN make ReadExpr stop.
        ''' </summary>
        Private Shared ReadOnly BinaryOps As New HashSet(Of String) From {"+", "-", "*", "/", "%", "&", "|", "^", "||"}

        ''' <summary>
        ''' The type of the expression at i (operands joined by arithmetic operators); i is left after
        ''' it. sColumn is the column's name when the expression is one column.
        ''' </summary>
        Private Function ReadExpr(ByVal nodes As List(Of SqlNode), ByRef i As Integer, ByVal scope As Scope, ByRef sColumn As String) As String
            Dim types As New List(Of String)
            Dim bJoin As Boolean = False
            Dim sOne As String = Nothing
            Do
                i = SqlDialect.NextSig(nodes, i)
                ' Unary signs and ~ are skipped; they do not change the type.
                While i < nodes.Count AndAlso (nodes(i).IsOp("-") OrElse nodes(i).IsOp("+") OrElse nodes(i).IsOp("~"))
                    i = SqlDialect.NextSig(nodes, i + 1)
                End While
                Dim sCol As String = Nothing
                Dim before As Integer = i
                Dim t As String = ReadPrimary(nodes, i, scope, sCol)
                ' ReadPrimary leaves i unchanged when nothing there is an operand (a keyword, an
                ' operator), and that ends the expression; with no operand at all, the type is
                ' Nothing.
                If i = before Then Exit Do
                types.Add(t)
                sOne = If(types.Count = 1, sCol, Nothing)
                Dim j As Integer = SqlDialect.NextSig(nodes, i)
                ' COLLATE and its collation name are stepped over, so an operator after them still
                ' continues the expression.
                If j < nodes.Count AndAlso nodes(j).Word = "COLLATE" Then
                    i = SqlDialect.NextSig(nodes, j + 1) + 1
                    j = SqlDialect.NextSig(nodes, i)
                End If
                If j < nodes.Count AndAlso Not nodes(j).IsGroup AndAlso nodes(j).Kind = SqlTokenKind.Op AndAlso BinaryOps.Contains(nodes(j).Token.Text) Then
                    If nodes(j).Token.Text = "||" Then bJoin = True
                    i = j + 1
                Else
                    Exit Do
                End If
            Loop
            sColumn = If(types.Count = 1, sOne, Nothing)
            If types.Count = 0 Then Return Nothing
            ' Any || makes the whole expression nvarchar, whatever its operands: 'Room ' || Number
            ' gives nvarchar.
            If bJoin Then Return "nvarchar"
            ' Otherwise the operands combine by precedence: Rate * 2 with Rate decimal gives
            ' decimal, Nights + 1 gives int, and one unknown operand makes the whole unknown.
            Return Combine(types)
        End Function

        ''' <summary>The type of one operand at i: a literal, a variable, a column, a call, a group, a CASE; i is left after it (unchanged when none).</summary>
        Private Function ReadPrimary(ByVal nodes As List(Of SqlNode), ByRef i As Integer, ByVal scope As Scope, ByRef sColumn As String) As String
            If i >= nodes.Count Then Return Nothing
            Dim n As SqlNode = nodes(i)
            If n.IsParen Then
                i += 1
                Dim w As String = n.Children.Select(Function(x) x.Word).FirstOrDefault(Function(x) x <> "")
                If w = "SELECT" OrElse w = "WITH" Then
                    ' A scalar subquery takes its first column's type; it is read with this scope
                    ' as outer, so its correlated names resolve.
                    Dim cols As List(Of KeyValuePair(Of String, String)) = SelectTypes(n.Children, scope, If(scope Is Nothing, Nothing, scope.Ctes))
                    Return If(cols Is Nothing OrElse cols.Count = 0, Nothing, cols(0).Value)
                End If
                Dim k As Integer = 0
                ' A parenthesized expression is read whole and passes sColumn through, so (Rate)
                ' still names its column Rate.
                Return ReadExpr(n.Children, k, scope, sColumn)
            End If
            If n.IsCase Then
                i += 1
                Dim results As New List(Of String)
                ' Only the THEN and ELSE results count; WHEN conditions are skipped. CASE WHEN x
                ' THEN NULL ELSE 'n/a' END gives varchar, and a CASE without ELSE adds no NULL.
                For k As Integer = 0 To n.Children.Count - 1
                    If n.Children(k).Word = "THEN" OrElse n.Children(k).Word = "ELSE" Then
                        Dim m As Integer = k + 1
                        results.Add(ReadExpr(n.Children, m, scope, Nothing))
                    End If
                Next
                Return Combine(results)
            End If
            Select Case n.Token.Kind
                Case SqlTokenKind.Str
                    i += 1
                    Return "varchar"
                Case SqlTokenKind.Num
                    i += 1
                    Return NumberType(n.Token.Text)
                Case SqlTokenKind.Param
                    i += 1
                    ' A parameter's type comes from the varType callback given to Infer, looked up
                    ' by the parameter's text; with no callback it is unknown.
                    Return If(mVarType Is Nothing, Nothing, mVarType(n.Token.Text))
                Case SqlTokenKind.Word, SqlTokenKind.Name
                    If n.Word = "NULL" Then
                        i += 1
                        Return "null"
                    End If
                    ' A keyword yields no operand and leaves i unchanged; LEFT, RIGHT and REPLACE
                    ' are also function names, so they go on to be read as calls.
                    If n.Kind = SqlTokenKind.Word AndAlso SqlDialect.Keywords.Contains(n.Token.Text) AndAlso n.Word <> "LEFT" AndAlso n.Word <> "RIGHT" AndAlso n.Word <> "REPLACE" Then Return Nothing
                    ' a.b.c: the parts of a name; a call when a group follows.
                    Dim parts As New List(Of String) From {n.Token.NameValue}
                    Dim j As Integer = SqlDialect.NextSig(nodes, i + 1)
                    Dim last As Integer = i
                    ' Dotted parts are gathered while a name follows each dot: r.Rate gives the
                    ' parts r and Rate.
                    While j + 1 < nodes.Count AndAlso nodes(j).IsOp(".")
                        Dim k As Integer = SqlDialect.NextSig(nodes, j + 1)
                        If k >= nodes.Count OrElse nodes(k).IsGroup OrElse Not (nodes(k).Kind = SqlTokenKind.Word OrElse nodes(k).Kind = SqlTokenKind.Name) Then Exit While
                        parts.Add(nodes(k).Token.NameValue)
                        last = k
                        j = SqlDialect.NextSig(nodes, k + 1)
                    End While
                    ' A group after the name makes it a call, typed by its last part, so
                    ' dbo.Fn(...) is typed as Fn.
                    If j < nodes.Count AndAlso nodes(j).IsParen Then
                        i = j + 1
                        Dim sType As String = FunctionType(parts(parts.Count - 1), nodes(j).Children, scope)
                        ' name(...) OVER (...)
                        Dim o As Integer = SqlDialect.NextSig(nodes, i)
                        ' An OVER or FILTER group after the call is consumed, so it is read
                        ' neither as an operand nor as an alias.
                        If o < nodes.Count AndAlso (nodes(o).Word = "OVER" OrElse nodes(o).Word = "FILTER") Then
                            Dim g As Integer = SqlDialect.NextSig(nodes, o + 1)
                            If g < nodes.Count AndAlso nodes(g).IsParen Then i = g + 1
                        End If
                        Return sType
                    End If
                    i = last + 1
                    sColumn = parts(parts.Count - 1)
                    ' For a plain column, the part before its name, if any, is the qualifier:
                    ' a.b.c uses b.
                    Return ColumnType(scope, If(parts.Count > 1, parts(parts.Count - 2), Nothing), sColumn)
            End Select
            Return Nothing
        End Function

        Private Shared Function NumberType(ByVal sText As String) As String
            ' 0x1F gives varbinary, 1e3 float and 2.50 decimal.
            If sText.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then Return "varbinary"
            If sText.IndexOf("e"c) >= 0 OrElse sText.IndexOf("E"c) >= 0 Then Return "float"
            If sText.Contains(".") Then Return "decimal"
            Dim n As Long
            ' NumberStyles.None accepts digits only. An integer up to Integer.MaxValue is int; a
            ' larger one, such as 3000000000, or one too long for a Long, gives decimal.
            If Long.TryParse(sText, NumberStyles.None, CultureInfo.InvariantCulture, n) AndAlso n <= Integer.MaxValue Then Return "int"
            Return "decimal"
        End Function

        ''' <summary>The type of a function's result, as SQL Server gives it.</summary>
        Private Function FunctionType(ByVal sName As String, ByVal args As List(Of SqlNode), ByVal scope As Scope) As String
            Dim name As String = sName.ToUpperInvariant()
            Dim parts As List(Of List(Of SqlNode)) = SqlDialect.SplitCommas(args)
            ' arg(k) gives the type of argument k, or Nothing when there are fewer arguments.
            Dim arg = Function(k As Integer) As String
                          If k >= parts.Count Then Return Nothing
                          Dim m As Integer = 0
                          Return ReadExpr(parts(k), m, scope, Nothing)
                      End Function
            Select Case name
                Case "CAST", "TRY_CAST", "PARSE", "TRY_PARSE"
                    Dim a As Integer = args.FindLastIndex(Function(x) x.Word = "AS")
                    ' The type after the last AS, flattened and normalized: CAST(x AS decimal(10,
                    ' 2)) gives decimal.
                    Return If(a < 0, Nothing, Normal(SqlDialect.Flatten(args.GetRange(a + 1, args.Count - a - 1))))
                Case "CONVERT", "TRY_CONVERT"
                    Dim a As Integer = SqlDialect.NextSig(parts(0), 0)
                    If a >= parts(0).Count Then Return Nothing
                    ' CONVERT names its type first, as a word or as text: CONVERT(int, x) gives
                    ' int.
                    Return Normal(If(parts(0)(a).Kind = SqlTokenKind.Str, parts(0)(a).Token.StrValue, SqlDialect.Flatten(parts(0))))
                Case "SUM", "AVG"
                    If parts.Count = 0 Then Return Nothing
                    Dim m As Integer = SqlDialect.NextSig(parts(0), 0)
                    If m < parts(0).Count AndAlso (parts(0)(m).Word = "DISTINCT" OrElse parts(0)(m).Word = "ALL") Then m += 1
                    Dim t As String = ReadExpr(parts(0), m, scope, Nothing)
                    Select Case t
                        ' SUM and AVG of bit, tinyint, smallint, int or NULL give int, of real
                        ' float, of smallmoney money; bigint, decimal, money and float stay as
                        ' they are. In SUM(DISTINCT Nights), Nights is what is read.
                        Case "bit", "tinyint", "smallint", "int", "null" : Return "int"
                        Case "real" : Return "float"
                        Case "smallmoney" : Return "money"
                    End Select
                    Return t
                Case "MIN", "MAX"
                    ' MIN or MAX of one argument, the aggregate, keeps that argument's type; with
                    ' more arguments they combine.
                    If parts.Count = 1 Then
                        Dim m As Integer = SqlDialect.NextSig(parts(0), 0)
                        If m < parts(0).Count AndAlso parts(0)(m).Word = "DISTINCT" Then m += 1
                        Return ReadExpr(parts(0), m, scope, Nothing)
                    End If
                    Return Combine(Enumerable.Range(0, parts.Count).Select(arg).ToList())
                Case "ISNULL", "IFNULL"
                    Dim t As String = arg(0)
                    ' ISNULL takes its first argument's type unless that is a bare NULL, then the
                    ' second's: ISNULL(Rate, 0) with Rate money gives money.
                    Return If(t = "null", arg(1), t)
                Case "COALESCE"
                    Return Combine(Enumerable.Range(0, parts.Count).Select(arg).ToList())
                Case "IIF", "CHOOSE"
                    ' IIF's condition and CHOOSE's index are skipped; only the value arguments
                    ' combine.
                    Return Combine(Enumerable.Range(1, Math.Max(0, parts.Count - 1)).Select(arg).ToList())
                Case "DATEADD"
                    Dim t As String = arg(2)
                    ' DATEADD keeps its date argument's type when SqlServerDates.IsDateType
                    ' accepts it or it is time; otherwise, including an unknown type, it gives
                    ' datetime.
                    Return If(t IsNot Nothing AndAlso SqlServerDates.IsDateType(t) OrElse t = "time", t, "datetime")
                Case "GETDATE", "GETUTCDATE", "CURRENT_TIMESTAMP", "DATETIMEFROMPARTS" : Return "datetime"
                Case "SYSDATETIME", "SYSUTCDATETIME" : Return "datetime2"
                Case "EOMONTH", "DATEFROMPARTS" : Return "date"
                Case "NEWID" : Return "uniqueidentifier"
                Case "LAST_INSERT_ROWID", "SCOPE_IDENTITY" : Return "decimal"
                Case "UDF_ROOMRATE", "UDF_ROOMRATEBYTIER" : Return "money"
            End Select
            ' The sets are checked only after the specific cases above, so a name both here and
            ' there follows the Select Case.
            If IntFunctions.Contains(name) Then Return "int"
            If BigIntFunctions.Contains(name) Then Return "bigint"
            If FloatFunctions.Contains(name) Then Return "float"
            If TextFunctions.Contains(name) Then Return "nvarchar"
            If FirstArgFunctions.Contains(name) Then
                Dim t As String = arg(0)
                ' These functions keep their first argument's type, widened from bit, tinyint or
                ' smallint to int: ROUND(Rate, 2) with Rate decimal gives decimal.
                Return If(t = "bit" OrElse t = "tinyint" OrElse t = "smallint", "int", t)
            End If
            ' Any other function is unknown, which makes its expression unknown and leaves the
            ' column to the values.
            Return Nothing
        End Function
    End Class

    ''' <summary>The type of several values together (CASE, COALESCE, UNION, arithmetic): the highest by SQL Server's precedence; Nothing when one is not known.</summary>
    Private Shared Function Combine(ByVal types As IList(Of String)) As String
        ' Starts at null (index 0), so an empty list gives 'null', which ClrType maps to Integer.
        Dim best As String = "null"
        Dim iBest As Integer = 0
        For Each t As String In types
            ' One Nothing, or a name missing from Precedence, makes the whole combination unknown:
            ' COALESCE(Rate, SomeFn(x)) gives Nothing when SomeFn is not typed.
            If t Is Nothing Then Return Nothing
            ' The higher index wins and ties keep the first: int (16) with decimal (20) gives
            ' decimal, and nvarchar (6) with int gives int.
            Dim k As Integer = Array.IndexOf(Precedence, t)
            If k < 0 Then Return Nothing
            If k > iBest Then
                best = t
                iBest = k
            End If
        Next
        Return best
    End Function
#End Region
End Class
