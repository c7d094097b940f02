Option Compare Text

Imports System.Globalization

Partial Public Module Globals

    ''' <summary>
    ''' The program's date settings: the formats read from SystemParam.DateFormat/TimeFormat at
    ''' the start (VM_InitDates), the "no date" value, and the parsing and formatting helpers.
    ''' </summary>
    Public Class VM_Date

        ''' <summary>Format strings (.NET custom formats) for grids, pickers and text.</summary>
        Public Structure dtFormatInfo
            Public dtShortFormat As String
            Public dtDateFormat As String
            Public dtLongFormat As String
            Public dtTimeFormat As String
            Public dtSqlFormat As String
        End Structure

        ''' <summary>Marks a date that has not been picked or set.</summary>
        Public Shared gdatDefaultDate As Date = #1/1/1900#

        ''' <summary>The SystemParam.DateFormat in force ("MM/DD/YY", "DD/MM/YY" or "YY/MM/DD").</summary>
        Public Shared sDateFormat As String = "MM/DD/YY"

        Public Shared VM_DateInfo As dtFormatInfo = BuildInfo("MM/DD/YY", "")

        ''' <summary>
        ''' Reads DateFormat and TimeFormat from the first SystemParam row and sets VM_DateInfo.
        ''' A missing or empty value keeps the month/day/year order.
        ''' </summary>
        Public Shared Sub VM_InitDates()
            Dim sDate As String = "MM/DD/YY"
            Dim sTime As String = ""
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT [DateFormat], [TimeFormat] FROM SystemParam", "SystemParam")
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)("DateFormat")) AndAlso Trim(dt.Rows(0)("DateFormat").ToString) <> "" Then
                    sDate = UCase(Trim(dt.Rows(0)("DateFormat").ToString))
                End If
                If Not IsDBNull(dt.Rows(0)("TimeFormat")) Then sTime = Trim(dt.Rows(0)("TimeFormat").ToString)
            End If
            sDateFormat = sDate
            VM_DateInfo = BuildInfo(sDate, sTime)
        End Sub

        ''' <summary>
        ''' Builds the formats for the SystemParam date order ("MM/DD/YY", "DD/MM/YY", "YY/MM/DD";
        ''' the first field decides). A time format with "HH" or "24" selects a 24-hour clock.
        ''' </summary>
        Private Shared Function BuildInfo(ByVal sDate As String, ByVal sTime As String) As dtFormatInfo
            Dim info As New dtFormatInfo
            Select Case Left(sDate, 2)
                Case "DD"
                    info.dtShortFormat = "dd/MM/yy"
                    info.dtDateFormat = "dd/MM/yyyy"
                    info.dtLongFormat = "dddd, dd MMMM yyyy"
                Case "YY"
                    info.dtShortFormat = "yy/MM/dd"
                    info.dtDateFormat = "yyyy/MM/dd"
                    info.dtLongFormat = "dddd, yyyy MMMM dd"
                Case Else
                    info.dtShortFormat = "MM/dd/yy"
                    info.dtDateFormat = "MM/dd/yyyy"
                    info.dtLongFormat = "dddd, MMMM dd, yyyy"
            End Select
            info.dtTimeFormat = If(sTime.Contains("HH") OrElse sTime.Contains("24"), "HH:mm", "hh:mm tt")
            info.dtSqlFormat = "yyyy-MM-dd"
            Return info
        End Function

        ''' <summary>The date as it goes into SQL text between quotes: year-month-day, no time.</summary>
        Public Shared Function ToSql(ByVal dDate As Date) As String
            Return dDate.ToString(VM_DateInfo.dtSqlFormat, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Now, in the program's date format and clock, as it is printed on reports.</summary>
        Public Shared Function _Now() As String
            Return Date.Now.ToString(VM_DateInfo.dtDateFormat & " " & VM_DateInfo.dtTimeFormat, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Reads the text as month/day/year, whatever the machine's culture.</summary>
        Public Shared Function ParseUS(ByVal sDate As String) As Date
            Return Date.Parse(sDate, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces)
        End Function

        ''' <summary>Reads the text in the program's date order (SystemParam.DateFormat).</summary>
        Public Shared Function ParseVM(ByVal sDate As String) As Date
            Dim ci As CultureInfo = CType(CultureInfo.InvariantCulture.Clone(), CultureInfo)
            ci.DateTimeFormat.ShortDatePattern = VM_DateInfo.dtDateFormat
            Dim d As Date
            If Date.TryParseExact(Trim(sDate), New String() {VM_DateInfo.dtShortFormat, VM_DateInfo.dtDateFormat}, ci, DateTimeStyles.AllowWhiteSpaces, d) Then
                Return d
            End If
            Return Date.Parse(sDate, ci, DateTimeStyles.AllowWhiteSpaces)
        End Function

        ''' <summary>Day and month in the program's order, for grid column captions ("12/31", "31/12").</summary>
        Public Shared Function FmtDayMonth(ByVal dDate As Date) As String
            Select Case Left(sDateFormat, 2)
                Case "DD"
                    Return dDate.ToString("dd/MM", CultureInfo.InvariantCulture)
                Case Else
                    Return dDate.ToString("MM/dd", CultureInfo.InvariantCulture)
            End Select
        End Function

    End Class

    ''' <summary>The date formats of VM_Date, for the screens that name them without the class.</summary>
    Public ReadOnly Property VM_DateInfo As VM_Date.dtFormatInfo
        Get
            Return VM_Date.VM_DateInfo
        End Get
    End Property

End Module
