Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' The one form in which the SQLite stand-in stores a date: "yyyy-MM-dd" at midnight, else
''' "yyyy-MM-dd HH:mm:ss" with ".fff" when there are milliseconds. Compared as text, these sort
''' as the dates do, so comparisons and ORDER BY work on them as on SQL Server's datetime, and
''' SQLite's own date functions read them. Whatever form the code wrote a date in (a Date
''' parameter, VM_Date.ToSql, Format(d, "yyyyMMdd"), a Date joined into the text as the
''' machine's culture writes it) is brought to this form.
''' </summary>
Friend NotInheritable Class SqlServerDates
    Private Sub New()
    End Sub

    Private Shared ReadOnly IsoDate As New Regex("^(\d{4})-(\d{1,2})-(\d{1,2})(?:[ T](\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,7}))?)?)?$", RegexOptions.Compiled)
    Private Shared ReadOnly SlashDate As New Regex("^(\d{1,2})[/.-](\d{1,2})[/.-](\d{2}|\d{4})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,7}))?)?\s*([AaPp][Mm])?)?$", RegexOptions.Compiled)
    Private Shared ReadOnly YmdSlashDate As New Regex("^(\d{4})[/.](\d{1,2})[/.](\d{1,2})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,7}))?)?\s*([AaPp][Mm])?)?$", RegexOptions.Compiled)
    Private Shared ReadOnly CompactDate As New Regex("^(\d{4})(\d{2})(\d{2})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,7}))?)?)?$", RegexOptions.Compiled)

    ''' <summary>SQL Server's day zero: CONVERT(datetime, 0), DATEADD(day, n, 0).</summary>
    Public Shared ReadOnly DayZero As New Date(1900, 1, 1)

    ''' <summary>The stored form of a date.</summary>
    Public Shared Function Key(ByVal d As Date) As String
        Dim t As TimeSpan = d.TimeOfDay
        If t.Ticks = 0 Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        If d.Millisecond = 0 Then Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Whether the culture the program formats dates in writes the day before the month
    ''' ("dd/MM/yyyy"): a Date joined into SQL text is written that way.
    ''' </summary>
    Public Shared Function CultureDayFirst() As Boolean
        Dim p As String = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.TrimStart()
        Return p.StartsWith("d", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function Part(ByVal m As Match, ByVal i As Integer) As Integer
        If Not m.Groups(i).Success Then Return 0
        Return Integer.Parse(m.Groups(i).Value, CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Build(ByVal y As Integer, ByVal mo As Integer, ByVal d As Integer, ByVal m As Match, ByVal iHour As Integer, ByRef result As Date) As Boolean
        If y < 100 Then y += If(y < 50, 2000, 1900)
        If y < 1 OrElse y > 9999 OrElse mo < 1 OrElse mo > 12 OrElse d < 1 OrElse d > Date.DaysInMonth(y, mo) Then Return False
        Dim h As Integer = Part(m, iHour), mi As Integer = Part(m, iHour + 1), s As Integer = Part(m, iHour + 2)
        Dim ms As Integer = 0
        If m.Groups(iHour + 3).Success Then ms = CInt(Double.Parse("0." & m.Groups(iHour + 3).Value, CultureInfo.InvariantCulture) * 1000)
        If m.Groups.Count > iHour + 4 AndAlso m.Groups(iHour + 4).Success Then
            Dim pm As Boolean = m.Groups(iHour + 4).Value.ToUpperInvariant() = "PM"
            If h = 12 Then h = 0
            If pm Then h += 12
        End If
        If h > 23 OrElse mi > 59 OrElse s > 59 Then Return False
        result = New Date(y, mo, d, h, mi, s).AddMilliseconds(Math.Min(ms, 999))
        Return True
    End Function

    ''' <summary>
    ''' Reads a date written as text: year first (2026-12-14, 2026/12/14, with a time), month or
    ''' day first by dayFirst (12/14/2026 10:30:00 PM), and yyyyMMdd when compact is allowed.
    ''' </summary>
    Public Shared Function TryParseText(ByVal s As String, ByVal dayFirst As Boolean, ByVal compact As Boolean, ByRef result As Date) As Boolean
        If s Is Nothing Then Return False
        s = s.Trim()
        If s.Length < 6 OrElse s.Length > 40 Then Return False
        Dim m As Match = IsoDate.Match(s)
        If m.Success Then Return Build(Part(m, 1), Part(m, 2), Part(m, 3), m, 4, result)
        m = YmdSlashDate.Match(s)
        If m.Success Then Return Build(Part(m, 1), Part(m, 2), Part(m, 3), m, 4, result)
        m = SlashDate.Match(s)
        If m.Success Then
            If dayFirst Then Return Build(Part(m, 3), Part(m, 2), Part(m, 1), m, 4, result)
            Return Build(Part(m, 3), Part(m, 1), Part(m, 2), m, 4, result)
        End If
        If compact Then
            m = CompactDate.Match(s)
            If m.Success Then Return Build(Part(m, 1), Part(m, 2), Part(m, 3), m, 4, result)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Reads a value SQLite hands to a function as a date: text in any of the forms above or in
    ''' the culture's long forms ("Dec 14 2026 10:30PM"), yyyyMMdd as a number, or a number of
    ''' days since 1900-01-01 (SQL Server's datetime arithmetic).
    ''' </summary>
    Public Shared Function TryRead(ByVal value As Object, ByVal dayFirst As Boolean, ByRef result As Date) As Boolean
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
        If TypeOf value Is Date Then
            result = CDate(value)
            Return True
        End If
        If TypeOf value Is Long OrElse TypeOf value Is Integer Then
            Dim n As Long = Convert.ToInt64(value)
            If n >= 10000101 AndAlso n <= 99991231 AndAlso TryParseText(n.ToString(CultureInfo.InvariantCulture), False, True, result) Then Return True
            If Math.Abs(n) > 3000000 Then Return False
            result = DayZero.AddDays(n)
            Return True
        End If
        If TypeOf value Is Double Then
            Dim x As Double = CDbl(value)
            If Math.Abs(x) > 3000000 Then Return False
            result = DayZero.AddMilliseconds(Math.Round(x * 86400000.0))
            Return True
        End If
        Dim s As String = Convert.ToString(value, CultureInfo.InvariantCulture).Trim()
        If TryParseText(s, dayFirst, True, result) Then Return True
        Dim styles As DateTimeStyles = DateTimeStyles.AllowWhiteSpaces
        Return Date.TryParse(s, CultureInfo.CurrentCulture, styles, result) OrElse Date.TryParse(s, CultureInfo.InvariantCulture, styles, result)
    End Function

    ''' <summary>
    ''' The stored form of a value written into a date column, or the value as it is when it is no
    ''' date. An empty text is SQL Server's day zero, as a datetime column takes it.
    ''' </summary>
    Public Shared Function StoredForm(ByVal value As Object) As Object
        Dim d As Date
        If TypeOf value Is String AndAlso CStr(value).Trim() = "" Then Return Key(DayZero)
        If TryRead(value, CultureDayFirst(), d) Then Return Key(d)
        Return value
    End Function

    ''' <summary>A parameter value as the stand-in binds it: dates in the stored form, decimals as numbers.</summary>
    Public Shared Function ParameterValue(ByVal value As Object) As Object
        If value Is Nothing Then Return DBNull.Value
        If TypeOf value Is Date Then Return Key(CDate(value))
        If TypeOf value Is DateTimeOffset Then Return Key(CType(value, DateTimeOffset).DateTime)
        If TypeOf value Is Decimal Then Return CDbl(value)
        If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
        If TypeOf value Is Guid Then Return value.ToString().ToUpperInvariant()
        If TypeOf value Is Char Then Return value.ToString()
        If TypeOf value Is [Enum] Then Return Convert.ToInt64(value)
        If TypeOf value Is TimeSpan Then Return CType(value, TimeSpan).ToString("hh\:mm\:ss", CultureInfo.InvariantCulture)
        Return value
    End Function

    ''' <summary>Whether a declared column type holds dates (date, datetime, smalldatetime, datetime2, ...).</summary>
    Public Shared Function IsDateType(ByVal sType As String) As Boolean
        Return sType IsNot Nothing AndAlso sType.IndexOf("date", StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' Makes the triggers that keep every date column of the database's tables in the stored
    ''' form, whatever form an INSERT or UPDATE wrote (a literal, a parameter, a data adapter).
    ''' </summary>
    Public Shared Sub AddTriggers(ByVal oConn As SqliteConnection, ByVal oTrans As SqliteTransaction)
        Dim tables As New List(Of String)
        Using oCmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%'", oConn, oTrans)
            Using r As SqliteDataReader = oCmd.ExecuteReader()
                While r.Read()
                    tables.Add(r.GetString(0))
                End While
            End Using
        End Using
        For Each sTable As String In tables
            Dim cols As New List(Of String)
            Using oCmd As New SqliteCommand("PRAGMA table_info([" & sTable.Replace("]", "]]") & "])", oConn, oTrans)
                Using r As SqliteDataReader = oCmd.ExecuteReader()
                    While r.Read()
                        If IsDateType(Convert.ToString(r("type"))) Then cols.Add("[" & Convert.ToString(r("name")).Replace("]", "]]") & "]")
                    End While
                End Using
            End Using
            If cols.Count = 0 Then Continue For
            Dim t As String = "[" & sTable.Replace("]", "]]") & "]"
            Dim sets As String = String.Join(", ", cols.Select(Function(c) c & " = " & StoreFunction & "(" & c & ")"))
            Dim sWhen As String = String.Join(" OR ", cols.Select(Function(c) "NEW." & c & " IS NOT " & StoreFunction & "(NEW." & c & ")"))
            Dim body As String = " WHEN " & sWhen & " BEGIN UPDATE " & t & " SET " & sets & " WHERE rowid = NEW.rowid; END;"
            Dim sName As String = sTable.Replace("]", "").Replace("[", "")
            Using oCmd As New SqliteCommand("CREATE TRIGGER IF NOT EXISTS [vm_dates_ins_" & sName & "] AFTER INSERT ON " & t & body &
                                            "CREATE TRIGGER IF NOT EXISTS [vm_dates_upd_" & sName & "] AFTER UPDATE OF " & String.Join(", ", cols) & " ON " & t & body, oConn, oTrans)
                oCmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>The function the triggers call (SqlServerFunctions.StoreDate).</summary>
    Public Const StoreFunction As String = "VM_STOREDATE"
End Class
