' Implements SQL Server's built-in scalar functions as SQLite user functions. Each function is a
' nested SqliteFunction subclass whose Invoke takes SQLite's argument values and returns a Long, a
' Double, a String or DBNull. Register must run before a connection is opened, and it adds each
' nested subclass that the library's registry does not already hold. Shared helpers turn arguments
' into text, numbers or dates. Dates are read through SqlServerDates.TryRead in the culture's day
' order and written back through SqlServerDates.Key, so results compare as text with stored date
' columns. DatePart turns a part name into one word, and AddPart, DiffPart and PartOf each switch
' on that word.
Imports System.Globalization
Imports System.Reflection
Imports System.Text
Imports Mono.Data.Sqlite

''' <summary>
''' SQL Server's built-in functions, registered on every SQLite connection of the program under
''' their own names, so that the program's T-SQL runs on the SQLite stand-in. Dates come back in
''' the stored form of SqlServerDates. Names that SQLite's grammar does not take as a function
''' (LEFT, RIGHT, ISNULL) are reached through SqlDialect's rewriting, as are the first arguments
''' that are keywords (CONVERT's type, DATEADD's part).
''' </summary>
Friend NotInheritable Class SqlServerFunctions
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The lock and flag make Register run its body once across threads. The flag is set only after
    ''' the loop finishes, so an exception leaves it False and a later call tries again.
    ''' </summary>
    Private Shared ReadOnly mLock As New Object
    Private Shared mRegistered As Boolean

    ''' <summary>Registers the functions once; every connection opened afterwards has them.</summary>
    Public Shared Sub Register()
        SyncLock mLock
            If mRegistered Then Return
            ' Runs SqliteFunction's class constructor now, so the registry read just below already
            ' holds what that constructor adds.
            Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(SqliteFunction).TypeHandle)
            ' SqliteFunction's class constructor already registered the types of the assemblies
            ' loaded at that time; only the others are added.
            Dim known As New HashSet(Of Type)
            ' Reads the library's private list of registered function attributes by reflection. If
            ' the field is absent or not enumerable, lst is Nothing and known stays empty, so the
            ' loop below registers every nested function type.
            Dim fld As FieldInfo = GetType(SqliteFunction).GetField("_registeredFunctions", BindingFlags.NonPublic Or BindingFlags.Static)
            Dim lst As IEnumerable = If(fld Is Nothing, Nothing, TryCast(fld.GetValue(Nothing), IEnumerable))
            If lst IsNot Nothing Then
                ' Each attribute's private _instanceType is the function class it registers. If
                ' that field is not found, nothing is added to known.
                Dim fType As FieldInfo = GetType(SqliteFunctionAttribute).GetField("_instanceType", BindingFlags.NonPublic Or BindingFlags.Instance)
                For Each a As Object In lst
                    If fType IsNot Nothing Then known.Add(TryCast(fType.GetValue(a), Type))
                Next
            End If
            ' Only types nested in this class are considered, so a new function class must be
            ' nested here. Skipping the types in known keeps a class that the constructor already
            ' picked up from being registered a second time.
            For Each t As Type In GetType(SqlServerFunctions).GetNestedTypes(BindingFlags.NonPublic Or BindingFlags.Public)
                If t.IsSubclassOf(GetType(SqliteFunction)) AndAlso Not known.Contains(t) Then SqliteFunction.RegisterFunction(t)
            Next
            mRegistered = True
        End SyncLock
    End Sub

#Region "Value helpers"
    ''' <summary>
    ''' SQLite hands a NULL argument in as DBNull; Nothing is treated the same way.
    ''' </summary>
    Private Shared Function IsNull(ByVal o As Object) As Boolean
        Return o Is Nothing OrElse TypeOf o Is DBNull
    End Function

    ''' <summary>
    ''' Doubles go through NumberText so that whole values print without a fraction or an exponent.
    ''' Blobs are decoded as UTF-8, and everything else is written with the invariant culture.
    ''' </summary>
    Private Shared Function Str(ByVal o As Object) As String
        If TypeOf o Is Double Then Return NumberText(CDbl(o))
        If TypeOf o Is Byte() Then Return Encoding.UTF8.GetString(CType(o, Byte()))
        Return Convert.ToString(o, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' 5.0 gives "5", 2.5 gives "2.5", and 1/3 gives fifteen decimals, "0.333333333333333". A whole
    ''' value of 1e15 or more takes the second format instead.
    ''' </summary>
    Private Shared Function NumberText(ByVal x As Double) As String
        If x = Math.Truncate(x) AndAlso Math.Abs(x) < 1.0E+15 Then Return x.ToString("0", CultureInfo.InvariantCulture)
        Return x.ToString("0.###############", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Native numbers convert directly. Text is parsed with the invariant culture and may carry
    ''' thousands separators, so "1,234.5" gives 1234.5. NULL or unparsable text gives False and
    ''' leaves x unchanged.
    ''' </summary>
    Private Shared Function TryNumber(ByVal o As Object, ByRef x As Double) As Boolean
        If IsNull(o) Then Return False
        If TypeOf o Is Long OrElse TypeOf o Is Double OrElse TypeOf o Is Integer Then
            x = Convert.ToDouble(o, CultureInfo.InvariantCulture)
            Return True
        End If
        Dim s As String = Str(o).Trim()
        Return Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.InvariantCulture, x)
    End Function

    ''' <summary>
    ''' Truncates toward zero, so 2.9 gives 2 and -2.9 gives -2. NULL and non-numbers give 0. CInt
    ''' throws for a value outside the Integer range.
    ''' </summary>
    Private Shared Function Int(ByVal o As Object) As Integer
        Dim x As Double
        If TryNumber(o, x) Then Return CInt(Math.Truncate(x))
        Return 0
    End Function

    ''' <summary>
    ''' The culture's day order is read on each call, so a change of culture takes effect at once.
    ''' </summary>
    Private Shared Function ReadDate(ByVal o As Object, ByRef d As Date) As Boolean
        Return SqlServerDates.TryRead(o, SqlServerDates.CultureDayFirst(), d)
    End Function

    ''' <summary>A date part name of DATEADD, DATEDIFF, DATEPART and DATENAME as one word.</summary>
    Private Shared Function DatePart(ByVal o As Object) As String
        ' Quotes are trimmed so that a part passed as a quoted literal matches the bare word. An
        ' unknown name gives "", which AddPart turns into Nothing and DiffPart and PartOf turn
        ' into NULL.
        Select Case Str(o).Trim().Trim("'"c).ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "year"
            Case "quarter", "qq", "q" : Return "quarter"
            Case "month", "mm", "m" : Return "month"
            Case "dayofyear", "dy", "y" : Return "dayofyear"
            Case "day", "dd", "d" : Return "day"
            Case "week", "wk", "ww" : Return "week"
            Case "weekday", "dw", "w" : Return "weekday"
            Case "hour", "hh" : Return "hour"
            Case "minute", "mi", "n" : Return "minute"
            Case "second", "ss", "s" : Return "second"
            Case "millisecond", "ms" : Return "millisecond"
            Case "iso_week", "isowk", "isoww" : Return "iso_week"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' The amount is truncated toward zero, so DATEADD(day, 1.9, d) adds one day. AddMonths clamps
    ''' to the month's end: 2026-01-31 plus one month is 2026-02-28. iso_week and unknown parts give
    ''' Nothing, which the caller turns into NULL. A result beyond year 9999 makes the Add methods
    ''' throw.
    ''' </summary>
    Private Shared Function AddPart(ByVal sPart As String, ByVal n As Double, ByVal d As Date) As Object
        Dim k As Integer = CInt(Math.Truncate(n))
        Select Case sPart
            Case "year" : Return d.AddYears(k)
            Case "quarter" : Return d.AddMonths(3 * k)
            Case "month" : Return d.AddMonths(k)
            Case "dayofyear", "day", "weekday" : Return d.AddDays(k)
            Case "week" : Return d.AddDays(7 * k)
            Case "hour" : Return d.AddHours(k)
            Case "minute" : Return d.AddMinutes(k)
            Case "second" : Return d.AddSeconds(k)
            Case "millisecond" : Return d.AddMilliseconds(k)
        End Select
        Return Nothing
    End Function

    ''' <summary>DATEDIFF counts the boundaries of the part crossed between the two dates.</summary>
    Private Shared Function DiffPart(ByVal sPart As String, ByVal a As Date, ByVal b As Date) As Object
        Select Case sPart
            Case "year" : Return CLng(b.Year - a.Year)
            Case "quarter" : Return CLng((b.Year - a.Year) * 4 + (b.Month - 1) \ 3 - (a.Month - 1) \ 3)
            Case "month" : Return CLng((b.Year - a.Year) * 12 + b.Month - a.Month)
            ' Only the dates count, so 23:59 to 00:01 of the next day gives 1.
            Case "dayofyear", "day", "weekday" : Return CLng((b.Date - a.Date).TotalDays)
            ' Each date is moved back to its own Sunday, so both are midnight Sundays and the
            ' division by 7 is exact. From a Saturday to the next day gives 1.
            Case "week" : Return CLng((b.Date.AddDays(-CInt(b.DayOfWeek)) - a.Date.AddDays(-CInt(a.DayOfWeek))).TotalDays / 7)
            ' Flooring the hours elapsed since Date.MinValue counts hour boundaries, so 10:59 to
            ' 11:00 gives 1. Minutes and seconds work the same way. Milliseconds use the plain
            ' difference.
            Case "hour" : Return CLng(Math.Floor((b - Date.MinValue).TotalHours) - Math.Floor((a - Date.MinValue).TotalHours))
            Case "minute" : Return CLng(Math.Floor((b - Date.MinValue).TotalMinutes) - Math.Floor((a - Date.MinValue).TotalMinutes))
            Case "second" : Return CLng(Math.Floor((b - Date.MinValue).TotalSeconds) - Math.Floor((a - Date.MinValue).TotalSeconds))
            Case "millisecond" : Return CLng((b - a).TotalMilliseconds)
        End Select
        Return DBNull.Value
    End Function

    ''' <summary>DATEPART with SQL Server's defaults (weeks start on Sunday, Sunday is day 1).</summary>
    Private Shared Function PartOf(ByVal sPart As String, ByVal d As Date) As Object
        Select Case sPart
            Case "year" : Return CLng(d.Year)
            Case "quarter" : Return CLng((d.Month - 1) \ 3 + 1)
            Case "month" : Return CLng(d.Month)
            Case "dayofyear" : Return CLng(d.DayOfYear)
            Case "day" : Return CLng(d.Day)
            Case "week"
                ' Week 1 is the possibly partial week holding January 1. If January 1 is a
                ' Thursday (DayOfWeek 4), January 4 (a Sunday, day 4 of the year) gives (3 + 4) \
                ' 7 + 1 = 2.
                Dim jan1 As New Date(d.Year, 1, 1)
                Return CLng((d.DayOfYear - 1 + CInt(jan1.DayOfWeek)) \ 7 + 1)
            ' DayOfWeek counts Sunday as 0, so adding 1 gives Sunday 1 through Saturday 7.
            Case "weekday" : Return CLng(CInt(d.DayOfWeek) + 1)
            Case "hour" : Return CLng(d.Hour)
            Case "minute" : Return CLng(d.Minute)
            Case "second" : Return CLng(d.Second)
            Case "millisecond" : Return CLng(d.Millisecond)
            Case "iso_week" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday))
        End Select
        Return DBNull.Value
    End Function

    ''' <summary>The .NET format of each CONVERT style for dates (the style's two-digit-year form is style - 100).</summary>
    Private Shared Function StyleFormat(ByVal iStyle As Integer) As String
        ' A style not listed here gives Nothing. ConvertTo then writes the value as plain text
        ' instead of formatting it as a date.
        Select Case iStyle
            Case 0, 100 : Return "MMM d yyyy h:mmtt"
            Case 1 : Return "MM/dd/yy"
            Case 101 : Return "MM/dd/yyyy"
            Case 2 : Return "yy.MM.dd"
            Case 102 : Return "yyyy.MM.dd"
            Case 3 : Return "dd/MM/yy"
            Case 103 : Return "dd/MM/yyyy"
            Case 4 : Return "dd.MM.yy"
            Case 104 : Return "dd.MM.yyyy"
            Case 5 : Return "dd-MM-yy"
            Case 105 : Return "dd-MM-yyyy"
            Case 6 : Return "dd MMM yy"
            Case 106 : Return "dd MMM yyyy"
            Case 7 : Return "MMM dd, yy"
            Case 107 : Return "MMM dd, yyyy"
            Case 8, 108 : Return "HH:mm:ss"
            Case 9, 109 : Return "MMM d yyyy h:mm:ss:ffftt"
            Case 10 : Return "MM-dd-yy"
            Case 110 : Return "MM-dd-yyyy"
            Case 11 : Return "yy/MM/dd"
            Case 111 : Return "yyyy/MM/dd"
            Case 12 : Return "yyMMdd"
            Case 112 : Return "yyyyMMdd"
            Case 13, 113 : Return "dd MMM yyyy HH:mm:ss:fff"
            Case 14, 114 : Return "HH:mm:ss:fff"
            Case 20, 120 : Return "yyyy-MM-dd HH:mm:ss"
            Case 21, 121, 25 : Return "yyyy-MM-dd HH:mm:ss.fff"
            Case 22 : Return "MM/dd/yy hh:mm:ss tt"
            Case 23 : Return "yyyy-MM-dd"
            Case 126, 127 : Return "yyyy-MM-ddTHH:mm:ss.fff"
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches the forms SqlServerDates.Key writes, allowing up to seven fraction digits. Text such
    ''' as "20261214" and any number fail to match, so ConvertTo with style 0 does not take them for
    ''' dates.
    ''' </summary>
    Private Shared ReadOnly CanonicalDate As New Text.RegularExpressions.Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2}(\.\d{1,7})?)?$")

    ''' <summary>Whether a value is a date in the stored form, which CONVERT to text formats as a date.</summary>
    Private Shared Function LooksStoredDate(ByVal o As Object) As Boolean
        Return TypeOf o Is String AndAlso CanonicalDate.IsMatch(CStr(o))
    End Function

    ''' <summary>
    ''' CONVERT(type, value [, style]) and CAST(value AS type): text (with the date styles, cut
    ''' to the declared length), dates (read in the style's day order), whole and decimal numbers
    ''' and bits. A value that does not convert gives NULL.
    ''' </summary>
    Public Shared Function ConvertTo(ByVal sType As String, ByVal value As Object, ByVal iStyle As Integer) As Object
        ' NULL converts to NULL for every type.
        If IsNull(value) Then Return DBNull.Value
        ' Quotes and brackets are stripped and case is lowered, so "'NVARCHAR(50)'" becomes
        ' "nvarchar(50)".
        Dim t As String = sType.Trim().Trim("'"c).Trim("["c, "]"c).ToLowerInvariant()
        Dim iLen As Integer = -1
        Dim iScale As Integer = -1
        ' "decimal(10, 2)" gives t "decimal", iLen 10 and iScale 2. "varchar(max)" leaves iLen at
        ' -1 because "max" does not parse. A type that starts with "(" is left unsplit, since p
        ' must be above 0.
        Dim p As Integer = t.IndexOf("("c)
        If p > 0 Then
            Dim args() As String = t.Substring(p + 1).TrimEnd(")"c).Split(","c)
            t = t.Substring(0, p).Trim()
            Dim n As Integer
            If Integer.TryParse(args(0).Trim(), n) Then iLen = n
            If args.Length > 1 AndAlso Integer.TryParse(args(1).Trim(), n) Then iScale = n
        End If
        Dim d As Date
        Dim x As Double
        Select Case t
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "string"
                Dim s As String
                Dim sFormat As String = StyleFormat(iStyle)
                ' With style 0, only values already in the stored form are formatted as dates, so
                ' CONVERT(varchar, 'abc') or a number stays plain text. Any other listed style
                ' formats whatever ReadDate accepts: CONVERT(varchar(10), '2026-12-14', 103) gives
                ' "14/12/2026".
                If (iStyle <> 0 OrElse LooksStoredDate(value)) AndAlso sFormat IsNot Nothing AndAlso ReadDate(value, d) Then
                    s = d.ToString(sFormat, CultureInfo.InvariantCulture)
                    ' Styles 0 and 100 pad the day to two places and the time to seven, so
                    ' 2026-12-04 09:05 gives "Dec  4 2026  9:05AM".
                    If iStyle = 0 OrElse iStyle = 100 Then
                        s = d.ToString("MMM", CultureInfo.InvariantCulture) & " " & d.Day.ToString(CultureInfo.InvariantCulture).PadLeft(2) & " " &
                            d.Year.ToString(CultureInfo.InvariantCulture) & " " & d.ToString("h:mmtt", CultureInfo.InvariantCulture).PadLeft(7)
                    End If
                Else
                    s = Str(value)
                End If
                ' A bare varchar, nvarchar, char or nchar, written without parentheses, is cut to
                ' 30 characters. text, ntext and varchar(max) are never cut.
                If iLen < 0 AndAlso (t = "varchar" OrElse t = "nvarchar" OrElse t = "char" OrElse t = "nchar") AndAlso p < 0 Then iLen = 30
                If iLen > 0 AndAlso s.Length > iLen Then s = s.Substring(0, iLen)
                ' char pads with spaces, so CONVERT(char(5), 'ab') gives "ab" followed by three
                ' spaces.
                If (t = "char" OrElse t = "nchar") AndAlso iLen > 0 Then s = s.PadRight(iLen)
                Return s
            Case "datetime", "smalldatetime", "datetime2", "datetimeoffset", "date"
                Dim dayFirst As Boolean
                ' The style fixes the day order. With 103, '04/12/2026' reads as 4 December; with
                ' 101 it reads as 12 April. Any other style follows the culture.
                Select Case iStyle
                    Case 3, 103, 4, 104, 5, 105, 6, 106, 13, 113 : dayFirst = True
                    Case 1, 101, 10, 110, 22 : dayFirst = False
                    Case Else : dayFirst = SqlServerDates.CultureDayFirst()
                End Select
                ' Empty text becomes day zero, as in SqlServerDates.StoredForm.
                If TypeOf value Is String AndAlso CStr(value).Trim() = "" Then
                    d = SqlServerDates.DayZero
                ElseIf Not SqlServerDates.TryRead(value, dayFirst, d) Then
                    Return DBNull.Value
                End If
                If t = "date" Then d = d.Date
                ' Rounds to the minute and drops the milliseconds: 10:30:30 becomes 10:31 and
                ' 10:30:29 becomes 10:30.
                If t = "smalldatetime" Then d = New Date(d.Year, d.Month, d.Day, d.Hour, d.Minute, 0).AddMinutes(If(d.Second >= 30, 1, 0))
                Return SqlServerDates.Key(d)
            Case "time"
                ' Keeps only the time of day, with no fraction.
                If Not ReadDate(value, d) Then Return DBNull.Value
                Return d.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
            Case "int", "integer", "bigint", "smallint", "tinyint"
                ' A stored date becomes whole days since 1900-01-01, so '1900-01-03' gives 2 and
                ' '1900-01-01 18:00:00' gives 1 (0.75 rounded). Other values are truncated:
                ' '-12.9' gives -12. No integer type's range is checked.
                If LooksStoredDate(value) AndAlso ReadDate(value, d) Then Return CLng(Math.Round((d - SqlServerDates.DayZero).TotalDays))
                If Not TryNumber(value, x) Then Return DBNull.Value
                Return CLng(Math.Truncate(x))
            Case "decimal", "numeric", "money", "smallmoney", "float", "real"
                If Not TryNumber(value, x) Then Return DBNull.Value
                ' money keeps four decimals. decimal or numeric without a scale rounds to a whole
                ' number, halves away from zero, so 2.5 gives 3 and -2.5 gives -3. float and real
                ' without a scale stay unrounded. The scale is capped at 15 because Math.Round on
                ' a Double accepts no more digits.
                If t = "money" OrElse t = "smallmoney" Then iScale = 4
                If (t = "decimal" OrElse t = "numeric") AndAlso iScale < 0 Then iScale = 0
                If iScale >= 0 Then x = Math.Round(x, Math.Min(iScale, 15), MidpointRounding.AwayFromZero)
                Return x
            Case "bit"
                ' "true" and "false" text is checked before numbers. After that any nonzero number
                ' is 1, so '0.0' gives 0, '-3' gives 1 and 'yes' gives NULL.
                Dim s As String = Str(value).Trim()
                If String.Equals(s, "true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                If String.Equals(s, "false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                If Not TryNumber(value, x) Then Return DBNull.Value
                Return If(x <> 0, 1L, 0L)
            Case "uniqueidentifier"
                ' Upper-case text is the same form NEWID returns and SqlServerDates.ParameterValue
                ' binds for a Guid.
                Return Str(value).ToUpperInvariant()
        End Select
        ' An unlisted type returns the value unchanged.
        Return value
    End Function

    ''' <summary>ISNUMERIC: the text reads as a number, with a sign, currency sign, decimals or exponent.</summary>
    Private Shared Function IsNumericText(ByVal o As Object) As Boolean
        ' NULL is never numeric.
        If IsNull(o) Then Return False
        If TypeOf o Is Long OrElse TypeOf o Is Double Then Return True
        Dim s As String = Str(o).Trim()
        If s = "" Then Return False
        Dim x As Double
        ' NumberStyles.Any allows signs, parentheses, thousands separators, exponents and the
        ' invariant currency sign. The second try strips a leading $, € or £, so "$1,000.50"
        ' counts and "1e5" counts too.
        Return Double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, x) OrElse
               Double.TryParse(s.TrimStart("$"c, "€"c, "£"c), NumberStyles.Any, CultureInfo.InvariantCulture, x)
    End Function
#End Region

#Region "Text"
    <SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            ' Trailing spaces are not counted but leading ones are, so 'ab  ' gives 2. A Double
            ' argument is measured as Str writes it: 2.50 becomes "2.5" and gives 3.
            Return CLng(Str(args(0)).TrimEnd(" "c).Length)
        End Function
    End Class

    <SqliteFunction(Name:="DATALENGTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDataLength
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            ' Blobs count bytes. Anything else counts the characters of its text form.
            If TypeOf args(0) Is Byte() Then Return CLng(CType(args(0), Byte()).Length)
            Return CLng(Str(args(0)).Length)
        End Function
    End Class

    <SqliteFunction(Name:="LEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) OrElse IsNull(args(1)) Then Return DBNull.Value
            Dim s As String = Str(args(0))
            ' A negative count clamps to 0 and gives "". A count past the end returns the whole
            ' text.
            Dim n As Integer = Math.Max(0, Int(args(1)))
            Return If(n >= s.Length, s, s.Substring(0, n))
        End Function
    End Class

    <SqliteFunction(Name:="RIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnRight
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) OrElse IsNull(args(1)) Then Return DBNull.Value
            Dim s As String = Str(args(0))
            ' n is at most s.Length - 1 here, so the Substring start is never negative.
            Dim n As Integer = Math.Max(0, Int(args(1)))
            Return If(n >= s.Length, s, s.Substring(s.Length - n))
        End Function
    End Class

    ''' <summary>CHARINDEX(find, text [, start]): the 1-based place, 0 when absent; case is ignored as in SQL Server's collation.</summary>
    <SqliteFunction(Name:="CHARINDEX", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCharIndex
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length < 2 OrElse IsNull(args(0)) OrElse IsNull(args(1)) Then Return DBNull.Value
            Dim s As String = Str(args(1))
            ' A start below 1 is treated as 1. A start past the end gives 0 before any search
            ' runs.
            Dim iStart As Integer = If(args.Length > 2, Math.Max(1, Int(args(2))), 1)
            If iStart > s.Length Then Return 0L
            ' IndexOf returns -1 when the text is absent, so adding 1 gives 0. CHARINDEX('b',
            ' 'abcb', 3) searches from index 2 and gives 4. An empty search text returns the start
            ' position.
            Return CLng(s.IndexOf(Str(args(0)), iStart - 1, StringComparison.OrdinalIgnoreCase) + 1)
        End Function
    End Class

    <SqliteFunction(Name:="SPACE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnSpace
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            ' A negative count gives "".
            Return New String(" "c, Math.Max(0, Int(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="REPLICATE", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnReplicate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) OrElse IsNull(args(1)) Then Return DBNull.Value
            ' A negative count gives "".
            Return String.Concat(Enumerable.Repeat(Str(args(0)), Math.Max(0, Int(args(1)))))
        End Function
    End Class

    ''' <summary>STR(number [, length [, decimals]]): right-aligned in length (10), rounded to decimals (0).</summary>
    <SqliteFunction(Name:="STR", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim x As Double
            If args.Length = 0 OrElse Not TryNumber(args(0), x) Then Return DBNull.Value
            ' Length defaults to 10 and decimals to 0. Decimals are clamped to 0 through 16.
            Dim iLen As Integer = If(args.Length > 1, Int(args(1)), 10)
            Dim iDec As Integer = If(args.Length > 2, Math.Min(16, Math.Max(0, Int(args(2)))), 0)
            Dim s As String = Math.Round(x, iDec, MidpointRounding.AwayFromZero).ToString("F" & iDec, CultureInfo.InvariantCulture)
            ' A result that does not fit is filled with asterisks: STR(12345, 3) gives "***".
            ' STR(3.14159, 6, 2) gives "  3.14".
            If s.Length > iLen Then Return New String("*"c, iLen)
            Return s.PadLeft(iLen)
        End Function
    End Class

    <SqliteFunction(Name:="REVERSE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnReverse
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            ' Reverses UTF-16 code units one by one.
            Dim c() As Char = Str(args(0)).ToCharArray()
            Array.Reverse(c)
            Return New String(c)
        End Function
    End Class

    ''' <summary>STUFF(text, start, length, insert).</summary>
    <SqliteFunction(Name:="STUFF", Arguments:=4, FuncType:=FunctionType.Scalar)>
    Friend Class FnStuff
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) OrElse IsNull(args(1)) OrElse IsNull(args(2)) Then Return DBNull.Value
            Dim s As String = Str(args(0))
            Dim iStart As Integer = Int(args(1)), iLen As Integer = Math.Max(0, Int(args(2)))
            ' A start outside 1 to the text's length gives NULL. A length running past the end
            ' deletes to the end, and a NULL insert just deletes. STUFF('abcdef', 2, 3, 'XY')
            ' gives "aXYef".
            If iStart < 1 OrElse iStart > s.Length Then Return DBNull.Value
            Return s.Substring(0, iStart - 1) & If(IsNull(args(3)), "", Str(args(3))) & s.Substring(Math.Min(s.Length, iStart - 1 + iLen))
        End Function
    End Class

    ''' <summary>CONCAT: the values joined as text, NULL as empty.</summary>
    <SqliteFunction(Name:="CONCAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnConcat
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim sb As New StringBuilder
            For Each a As Object In args
                ' NULLs are skipped, so CONCAT of only NULLs gives "" and not NULL.
                If Not IsNull(a) Then sb.Append(Str(a))
            Next
            Return sb.ToString()
        End Function
    End Class

    <SqliteFunction(Name:="NEWID", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnNewId
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' Upper-case hex with hyphens, the same text that CONVERT to uniqueidentifier gives.
            Return Guid.NewGuid().ToString().ToUpperInvariant()
        End Function
    End Class

    <SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnIsNumeric
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' SQLite has no boolean, so the answer is 1 or 0 as a Long. NULL gives 0.
            Return If(IsNumericText(args(0)), 1L, 0L)
        End Function
    End Class
#End Region

#Region "Numbers"
    ''' <summary>ROUND(x, places [, truncate]): halves away from zero; negative places round to tens, hundreds.</summary>
    <SqliteFunction(Name:="ROUND", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnRound
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim x As Double
            If args.Length = 0 OrElse Not TryNumber(args(0), x) Then Return DBNull.Value
            ' Places default to 0. A nonzero third argument truncates instead of rounding.
            Dim n As Integer = If(args.Length > 1, Int(args(1)), 0)
            Dim bTruncate As Boolean = args.Length > 2 AndAlso Int(args(2)) <> 0
            ' f = 10 ^ n scales the wanted digit to the units place. ROUND(1250.0, -2) scales to
            ' 12.5, rounds to 13 and returns 1300. With truncation, ROUND(2.79, 1, 1) gives 2.7.
            Dim f As Double = Math.Pow(10, n)
            Dim y As Double = If(bTruncate, Math.Truncate(x * f) / f, Math.Round(x * f, MidpointRounding.AwayFromZero) / f)
            ' An integer argument with places of 0 or more cannot change, so it comes back as a
            ' Long and stays an integer. With negative places the Double result is returned.
            If TypeOf args(0) Is Long AndAlso n >= 0 Then Return args(0)
            Return y
        End Function
    End Class
#End Region

#Region "Dates"
    <SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnGetDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' Uses the local clock. Milliseconds are kept when nonzero, as Key writes them.
            Return SqlServerDates.Key(Date.Now)
        End Function
    End Class

    <SqliteFunction(Name:="SYSDATETIME", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnSysDateTime
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' Same precision as GETDATE, since both go through Key.
            Return SqlServerDates.Key(Date.Now)
        End Function
    End Class

    <SqliteFunction(Name:="GETUTCDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnGetUtcDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' The UTC clock, in the same stored form.
            Return SqlServerDates.Key(Date.UtcNow)
        End Function
    End Class

    <SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateAdd
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date, x As Double
            ' The amount is read before the date. A non-number or an unreadable date gives NULL,
            ' and so does an unknown part, through AddPart's Nothing.
            If Not TryNumber(args(1), x) OrElse Not ReadDate(args(2), d) Then Return DBNull.Value
            Dim r As Object = AddPart(DatePart(args(0)), x, d)
            If r Is Nothing Then Return DBNull.Value
            ' The result comes back in the stored form, so it compares correctly with date columns
            ' as text.
            Return SqlServerDates.Key(CDate(r))
        End Function
    End Class

    <SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateDiff
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim a As Date, b As Date
            ' The second argument is the start and the third the end, so the count is positive
            ' when the end is later.
            If Not ReadDate(args(1), a) OrElse Not ReadDate(args(2), b) Then Return DBNull.Value
            Return DiffPart(DatePart(args(0)), a, b)
        End Function
    End Class

    <SqliteFunction(Name:="DATEPART", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDatePart
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not ReadDate(args(1), d) Then Return DBNull.Value
            ' A number as the date reads as yyyyMMdd or as a day count from 1900-01-01, by
            ' SqlServerDates.TryRead.
            Return PartOf(DatePart(args(0)), d)
        End Function
    End Class

    <SqliteFunction(Name:="DATENAME", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateName
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not ReadDate(args(1), d) Then Return DBNull.Value
            Dim sPart As String = DatePart(args(0))
            ' Month and weekday names come from the invariant culture, so they are always English.
            If sPart = "month" Then Return d.ToString("MMMM", CultureInfo.InvariantCulture)
            If sPart = "weekday" Then Return d.ToString("dddd", CultureInfo.InvariantCulture)
            ' Other parts come back as number text: DATENAME(year, d) gives "2026". An unknown
            ' part gives PartOf's DBNull, which Str writes as "".
            Return Str(PartOf(sPart, d))
        End Function
    End Class

    <SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnYear
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not ReadDate(args(0), d) Then Return DBNull.Value
            ' A number reads as a day count, so YEAR(0) gives 1900.
            Return CLng(d.Year)
        End Function
    End Class

    <SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnMonth
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not ReadDate(args(0), d) Then Return DBNull.Value
            Return CLng(d.Month)
        End Function
    End Class

    <SqliteFunction(Name:="DAY", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDay
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If Not ReadDate(args(0), d) Then Return DBNull.Value
            Return CLng(d.Day)
        End Function
    End Class

    ''' <summary>EOMONTH(date [, months]): the last day of the month.</summary>
    <SqliteFunction(Name:="EOMONTH", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnEoMonth
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            If args.Length = 0 OrElse Not ReadDate(args(0), d) Then Return DBNull.Value
            ' Goes to the first of the month, adds months + 1 and steps back a day.
            ' EOMONTH('2026-01-15', 1) goes 2026-01-01, then 2026-03-01, then 2026-02-28. The time
            ' of day is dropped.
            d = New Date(d.Year, d.Month, 1).AddMonths(If(args.Length > 1, Int(args(1)), 0) + 1).AddDays(-1)
            Return SqlServerDates.Key(d)
        End Function
    End Class

    <SqliteFunction(Name:="DATEFROMPARTS", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateFromParts
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) OrElse IsNull(args(1)) OrElse IsNull(args(2)) Then Return DBNull.Value
            ' A month of 13 or a 30 February makes the Date constructor throw, and the catch turns
            ' that into NULL.
            Try
                Return SqlServerDates.Key(New Date(Int(args(0)), Int(args(1)), Int(args(2))))
            Catch ex As ArgumentOutOfRangeException
                Return DBNull.Value
            End Try
        End Function
    End Class

    <SqliteFunction(Name:="ISDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnIsDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            ' Only text counts. Numbers give 0, though ReadDate would read them as day counts.
            If Not TypeOf args(0) Is String Then Return 0L
            ' Years before 1753 are rejected, as SQL Server's datetime starts there.
            Return If(ReadDate(args(0), d) AndAlso d.Year >= 1753, 1L, 0L)
        End Function
    End Class

    ''' <summary>The stored form of a value written into a date column (the date triggers call it).</summary>
    <SqliteFunction(Name:=SqlServerDates.StoreFunction, Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnStoreDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' NULL stays NULL, so the trigger's IS NOT test is false for it and no update follows.
            ' Text that is not a date comes back as written.
            If IsNull(args(0)) Then Return DBNull.Value
            Return SqlServerDates.StoredForm(args(0))
        End Function
    End Class
#End Region

#Region "Conversion"
    <SqliteFunction(Name:="CONVERT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnConvert
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length < 2 Then Return DBNull.Value
            ' The type arrives as the first argument's text. The style defaults to 0.
            Return ConvertTo(Str(args(0)), args(1), If(args.Length > 2, Int(args(2)), 0))
        End Function
    End Class

    <SqliteFunction(Name:="TRY_CONVERT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnTryConvert
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length < 2 Then Return DBNull.Value
            ' ConvertTo returns NULL instead of raising an error, so this behaves exactly as
            ' CONVERT does.
            Return ConvertTo(Str(args(0)), args(1), If(args.Length > 2, Int(args(2)), 0))
        End Function
    End Class

    ''' <summary>FORMAT(value, format): a date or a number in a .NET format string.</summary>
    <SqliteFunction(Name:="FORMAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length < 2 OrElse IsNull(args(0)) OrElse IsNull(args(1)) Then Return DBNull.Value
            Dim x As Double, d As Date
            ' SQLite numbers are formatted as numbers even when they would read as dates.
            If TypeOf args(0) Is Long OrElse TypeOf args(0) Is Double Then
                TryNumber(args(0), x)
                Return x.ToString(Str(args(1)), CultureInfo.InvariantCulture)
            End If
            ' Text is tried as a date first and only then as a number. FORMAT('2026-12-14',
            ' 'dd/MM/yyyy') gives "14/12/2026". An invalid .NET format string makes ToString
            ' throw.
            If ReadDate(args(0), d) Then Return d.ToString(Str(args(1)), CultureInfo.InvariantCulture)
            If TryNumber(args(0), x) Then Return x.ToString(Str(args(1)), CultureInfo.InvariantCulture)
            Return DBNull.Value
        End Function
    End Class
#End Region
End Class
