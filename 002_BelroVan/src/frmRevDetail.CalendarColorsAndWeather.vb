' Colours the four month calendars on the revenue detail form and loads the rows behind them.
' LoadData fills mdtRevDetails, then RemoveCalendarColor empties each status colour list and
' CalendarColor rebuilds the selection, border and light-gray marks before passing each row to
' SetDateColor. SetDateColor, SetCalColor and RemoveDateColor each send a date to the first
' calendar whose MinDate to MaxDate range holds it, trying MonthCal, then CtrlMonthCalendar1, 2
' and 3 in that order. The cursor helpers are handed to RevMan as callbacks, and nWeatherSettings
' adds comma-ended weather lists to the form fields wDate, wMinTemp and wMaxTemp. Option Compare
' Text makes every string comparison here, such as the checks against "", case-insensitive.
Option Compare Text
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Common.Shared.Support.Extensions
Imports BelroVan.Data
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.CustomExceptions
Imports BelroVan.Shared.Services

Partial Public Class frmRevDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed by address to RevMan.ProcessWeatherDetails in LoadData, so RevMan decides when the
    ''' AppStarting cursor appears.
    ''' </summary>
    Private Sub SetCursorAppStarting()
        Cursor.Current = Cursors.AppStarting
    End Sub
    ''' <summary>
    ''' The other callback given to RevMan.ProcessWeatherDetails; it sets the wait cursor and then
    ''' repaints.
    ''' </summary>
    Private Sub SetCursorWait()
        Cursor.Current = Cursors.WaitCursor
        ' Refresh followed by DoEvents lets the new cursor and a repainted form appear before the
        ' caller goes on with blocking work.
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rebuilds the marks that do not come from row data, then colours each row of mdtRevDetails.
    ''' It expects RemoveCalendarColor to have run first, because SetDateColor only adds to the
    ''' status lists.
    ''' </summary>
    Private Sub CalendarColor()
        Dim mdtStart As Date
        ' Removes every border, white and light-gray date on each calendar. CalendarColor re-adds
        ' them below on each call.
        For inx As Integer = 1 To MonthCal.BorderDates.Count
            ' Removing index 1 Count times empties the list. The bound is fixed when the loop
            ' starts and each removal shifts the rest down. The lists are indexed from 1.
            MonthCal.BorderDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.BorderDates.Count
            CtrlMonthCalendar1.BorderDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.BorderDates.Count
            CtrlMonthCalendar2.BorderDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.BorderDates.Count
            CtrlMonthCalendar3.BorderDates.Remove(1)
        Next
        For inx As Integer = 1 To MonthCal.WhiteDates.Count
            MonthCal.WhiteDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.WhiteDates.Count
            CtrlMonthCalendar1.WhiteDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.WhiteDates.Count
            CtrlMonthCalendar2.WhiteDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.WhiteDates.Count
            CtrlMonthCalendar3.WhiteDates.Remove(1)
        Next
        For inx As Integer = 1 To MonthCal.LightGrayDates.Count
            MonthCal.LightGrayDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.LightGrayDates.Count
            CtrlMonthCalendar1.LightGrayDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.LightGrayDates.Count
            CtrlMonthCalendar2.LightGrayDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.LightGrayDates.Count
            CtrlMonthCalendar3.LightGrayDates.Remove(1)
        Next

        ' Each calendar marks its own SelectionStart white. The four selections are read on their
        ' own and can fall in different months.
        MonthCal.WhiteDates.Add(MonthCal.SelectionStart)
        CtrlMonthCalendar1.WhiteDates.Add(CtrlMonthCalendar1.SelectionStart)
        CtrlMonthCalendar2.WhiteDates.Add(CtrlMonthCalendar2.SelectionStart)
        CtrlMonthCalendar3.WhiteDates.Add(CtrlMonthCalendar3.SelectionStart)

        ' A calendar gets a border only when its selected day equals the start date typed in
        ' txtStartDate. CDate throws if that text is not a valid date.
        If MonthCal.SelectionStart = CDate(txtStartDate.Text) Then MonthCal.BorderDates.Add(txtStartDate.Text)
        If CtrlMonthCalendar1.SelectionStart = CDate(txtStartDate.Text) Then CtrlMonthCalendar1.BorderDates.Add(txtStartDate.Text)
        If CtrlMonthCalendar2.SelectionStart = CDate(txtStartDate.Text) Then CtrlMonthCalendar2.BorderDates.Add(txtStartDate.Text)
        If CtrlMonthCalendar3.SelectionStart = CDate(txtStartDate.Text) Then CtrlMonthCalendar3.BorderDates.Add(txtStartDate.Text)

        ' Builds the first day of MonthCal's selected month as a month/1/year string and parses it
        ' in US order. That day is the start of the light-gray range for all four calendars.
        mdtStart = Globals.VM_Date.ParseUS(CStr(MonthCal.SelectionStart.Month) & "/1/" & CStr(MonthCal.SelectionStart.Year))
        ' The range runs from that first day through mdSetStartDate inclusive. If the selection is
        ' in a month and mdSetStartDate is the 10th of that month, DateDiff is 9 and days 1 to 10
        ' are visited. If mdSetStartDate falls before the first day, DateDiff is negative and the
        ' loop does not run.
        For finx As Integer = 0 To CInt(DateDiff(DateInterval.Day, mdtStart, mdSetStartDate))
            ' A calendar adds a visited day only when the day's month number equals the month of
            ' that calendar's own selection, so days outside its month are skipped.
            If MonthCal.SelectionStart.Month = mdtStart.AddDays(finx).Month Then MonthCal.LightGrayDates.Add(mdtStart.AddDays(finx))
            If CtrlMonthCalendar1.SelectionStart.Month = mdtStart.AddDays(finx).Month Then CtrlMonthCalendar1.LightGrayDates.Add(mdtStart.AddDays(finx))
            If CtrlMonthCalendar2.SelectionStart.Month = mdtStart.AddDays(finx).Month Then CtrlMonthCalendar2.LightGrayDates.Add(mdtStart.AddDays(finx))
            If CtrlMonthCalendar3.SelectionStart.Month = mdtStart.AddDays(finx).Month Then CtrlMonthCalendar3.LightGrayDates.Add(mdtStart.AddDays(finx))
        Next

        ' Runs last so that the status colours added by SetDateColor sit on top of the freshly
        ' rebuilt base marks.
        For inx As Integer = 0 To mdtRevDetails.Rows.Count - 1
            SetDateColor(mdtRevDetails.Rows(inx))
        Next
    End Sub
    ''' <summary>
    ''' Picks one status colour for a row's ProjectedDate and adds it to the calendar that shows
    ''' that date. When drDetails is Nothing and datDayOf is not the #1/1/2000# default, the row is
    ''' first looked up in mdtRevDetails by ProjectedDate. Because the row is ByRef, the caller's
    ''' variable is left pointing at the row the loop reached.
    ''' </summary>
    Private Sub SetDateColor(ByRef drDetails As DataRow, Optional datDayOf As Date = #1/1/2000#)
        ' #1/1/2000# is the default for datDayOf, so this search runs only when the caller passes
        ' a real date with no row.
        If drDetails Is Nothing AndAlso datDayOf <> #1/1/2000# Then
            For Each drDetails In mdtRevDetails.Rows
                If drDetails("ProjectedDate") = datDayOf Then Exit For
            Next
        End If

        ' Select Case True runs only the first branch whose range test holds. A date that two
        ' calendars both cover goes to the earlier one, and a date outside all four gets no
        ' colour.
        Select Case True
            Case drDetails("ProjectedDate") >= MonthCal.MinDate AndAlso drDetails("ProjectedDate") <= MonthCal.MaxDate
                ' Rule repeated in each branch: ApplyStatus true gives gray. Otherwise an empty
                ' NewTierEdit gives green, and a non-empty one gives red. Either of these becomes
                ' the yellow variant when any of AlertMessage1 to 5 is non-empty. A row with
                ' ApplyStatus false, NewTierEdit set and only AlertMessage3 filled goes to
                ' RedYellowDates.
                If CBool(drDetails("ApplyStatus")) Then
                    MonthCal.GrayDates.Add(CDate(drDetails("ProjectedDate")))
                ElseIf drDetails("NewTierEdit") = "" Then
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        MonthCal.GreenDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        MonthCal.GreenYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                Else
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        MonthCal.RedDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        MonthCal.RedYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                End If
                ' The repaint happens per row, so each call to SetDateColor shows its change at
                ' once.
                MonthCal.Refresh()
            ' Same colour rules as the MonthCal branch, applied to CtrlMonthCalendar1.
            Case drDetails("ProjectedDate") >= CtrlMonthCalendar1.MinDate AndAlso drDetails("ProjectedDate") <= CtrlMonthCalendar1.MaxDate
                If CBool(drDetails("ApplyStatus")) Then
                    CtrlMonthCalendar1.GrayDates.Add(CDate(drDetails("ProjectedDate")))
                ElseIf drDetails("NewTierEdit") = "" Then
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        CtrlMonthCalendar1.GreenDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        CtrlMonthCalendar1.GreenYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                Else
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        CtrlMonthCalendar1.RedDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        CtrlMonthCalendar1.RedYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                End If
                CtrlMonthCalendar1.Refresh()
            Case drDetails("ProjectedDate") >= CtrlMonthCalendar2.MinDate AndAlso drDetails("ProjectedDate") <= CtrlMonthCalendar2.MaxDate
                If CBool(drDetails("ApplyStatus")) Then
                    CtrlMonthCalendar2.GrayDates.Add(CDate(drDetails("ProjectedDate")))
                ElseIf drDetails("NewTierEdit") = "" Then
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        CtrlMonthCalendar2.GreenDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        CtrlMonthCalendar2.GreenYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                Else
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        CtrlMonthCalendar2.RedDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        CtrlMonthCalendar2.RedYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                End If
                CtrlMonthCalendar2.Refresh()
            Case drDetails("ProjectedDate") >= CtrlMonthCalendar3.MinDate AndAlso drDetails("ProjectedDate") <= CtrlMonthCalendar3.MaxDate
                If CBool(drDetails("ApplyStatus")) Then
                    CtrlMonthCalendar3.GrayDates.Add(CDate(drDetails("ProjectedDate")))
                ElseIf drDetails("NewTierEdit") = "" Then
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        CtrlMonthCalendar3.GreenDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        CtrlMonthCalendar3.GreenYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                Else
                    If drDetails("AlertMessage1") = "" AndAlso
                       drDetails("AlertMessage2") = "" AndAlso
                       drDetails("AlertMessage3") = "" AndAlso
                       drDetails("AlertMessage4") = "" AndAlso
                       drDetails("AlertMessage5") = "" Then
                        CtrlMonthCalendar3.RedDates.Add(CDate(drDetails("ProjectedDate")))
                    Else
                        CtrlMonthCalendar3.RedYellowDates.Add(CDate(drDetails("ProjectedDate")))
                    End If
                End If
                CtrlMonthCalendar3.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' Empties the gray, green, green-yellow, red and red-yellow lists on all four calendars. The
    ''' white, border and light-gray lists are left for CalendarColor to clear. LoadData calls this
    ''' before CalendarColor so no status colour from an earlier load remains.
    ''' </summary>
    Private Sub RemoveCalendarColor()
        For inx As Integer = 1 To MonthCal.GreenDates.Count
            MonthCal.GreenDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.GreenDates.Count
            CtrlMonthCalendar1.GreenDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.GreenDates.Count
            CtrlMonthCalendar2.GreenDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.GreenDates.Count
            CtrlMonthCalendar3.GreenDates.Remove(1)
        Next
        For inx As Integer = 1 To MonthCal.GrayDates.Count
            MonthCal.GrayDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.GrayDates.Count
            CtrlMonthCalendar1.GrayDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.GrayDates.Count
            CtrlMonthCalendar2.GrayDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.GrayDates.Count
            CtrlMonthCalendar3.GrayDates.Remove(1)
        Next
        For inx As Integer = 1 To MonthCal.GreenYellowDates.Count
            MonthCal.GreenYellowDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.GreenYellowDates.Count
            CtrlMonthCalendar1.GreenYellowDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.GreenYellowDates.Count
            CtrlMonthCalendar2.GreenYellowDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.GreenYellowDates.Count
            CtrlMonthCalendar3.GreenYellowDates.Remove(1)
        Next
        For inx As Integer = 1 To MonthCal.RedDates.Count
            MonthCal.RedDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.RedDates.Count
            CtrlMonthCalendar1.RedDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.RedDates.Count
            CtrlMonthCalendar2.RedDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.RedDates.Count
            CtrlMonthCalendar3.RedDates.Remove(1)
        Next
        For inx As Integer = 1 To MonthCal.RedYellowDates.Count
            MonthCal.RedYellowDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar1.RedYellowDates.Count
            CtrlMonthCalendar1.RedYellowDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar2.RedYellowDates.Count
            CtrlMonthCalendar2.RedYellowDates.Remove(1)
        Next
        For inx As Integer = 1 To CtrlMonthCalendar3.RedYellowDates.Count
            CtrlMonthCalendar3.RedYellowDates.Remove(1)
        Next
    End Sub
    ''' <summary>
    ''' Takes datDayOf out of every status colour list of the calendar that covers it.
    ''' LightGrayDates is not touched. Only the date part is compared, so the time of day is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveDateColor(ByVal datDayOf As Date)
        Dim m_ctrlMonthCalendar As BelroVan.Controls.ctrlMonthCalendar
        Dim intIndex As Integer
        ' Uses the same first-match order as SetDateColor, so it finds the calendar that
        ' SetDateColor would have coloured.
        Select Case True
            Case datDayOf.Date >= MonthCal.MinDate AndAlso datDayOf.Date <= MonthCal.MaxDate
                m_ctrlMonthCalendar = MonthCal
            Case datDayOf.Date >= CtrlMonthCalendar1.MinDate AndAlso datDayOf.Date <= CtrlMonthCalendar1.MaxDate
                m_ctrlMonthCalendar = CtrlMonthCalendar1
            Case datDayOf.Date >= CtrlMonthCalendar2.MinDate AndAlso datDayOf.Date <= CtrlMonthCalendar2.MaxDate
                m_ctrlMonthCalendar = CtrlMonthCalendar2
            Case datDayOf.Date >= CtrlMonthCalendar3.MinDate AndAlso datDayOf.Date <= CtrlMonthCalendar3.MaxDate
                m_ctrlMonthCalendar = CtrlMonthCalendar3
        End Select
        ' If no calendar range holds the date, the variable stays Nothing and nothing is removed.
        If m_ctrlMonthCalendar IsNot Nothing Then
            If m_ctrlMonthCalendar.GrayDates.Count > 0 Then
                For intIndex = 1 To m_ctrlMonthCalendar.GrayDates.Count
                    If m_ctrlMonthCalendar.GrayDates(intIndex) = datDayOf.Date Then
                        m_ctrlMonthCalendar.GrayDates.Remove(intIndex)
                        Exit For
                    End If
                Next
            End If
            If m_ctrlMonthCalendar.GreenDates.Count > 0 Then
                For intIndex = 1 To m_ctrlMonthCalendar.GreenDates.Count
                    If m_ctrlMonthCalendar.GreenDates(intIndex) = datDayOf.Date Then
                        m_ctrlMonthCalendar.GreenDates.Remove(intIndex)
                        Exit For
                    End If
                Next
            End If
            ' Unlike the other lists, this loop does not stop at the first match. It keeps
            ' scanning and removes later equal entries as well.
            If m_ctrlMonthCalendar.GreenYellowDates.Count > 0 Then
                For intIndex = 1 To m_ctrlMonthCalendar.GreenYellowDates.Count
                    ' The loop bound was fixed when the loop started, and removals shrink the
                    ' list. This check stops an index that has run past the new Count from being
                    ' read.
                    If intIndex <= m_ctrlMonthCalendar.GreenYellowDates.Count Then
                        If m_ctrlMonthCalendar.GreenYellowDates(intIndex) = datDayOf.Date Then
                            m_ctrlMonthCalendar.GreenYellowDates.Remove(intIndex)
                        End If
                    End If
                Next
            End If
            If m_ctrlMonthCalendar.RedDates.Count > 0 Then
                For intIndex = 1 To m_ctrlMonthCalendar.RedDates.Count
                    If m_ctrlMonthCalendar.RedDates(intIndex) = datDayOf.Date Then
                        m_ctrlMonthCalendar.RedDates.Remove(intIndex)
                        Exit For
                    End If
                Next
            End If
            If m_ctrlMonthCalendar.RedYellowDates.Count > 0 Then
                For intIndex = 1 To m_ctrlMonthCalendar.RedYellowDates.Count
                    If m_ctrlMonthCalendar.RedYellowDates(intIndex) = datDayOf.Date Then
                        m_ctrlMonthCalendar.RedYellowDates.Remove(intIndex)
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets datDayOf to one chosen colour on the calendar that covers it. The date's earlier status
    ''' colour is cleared first, so the date ends up in one status list. A date outside all four
    ''' ranges changes nothing.
    ''' </summary>
    Private Sub SetCalColor(ByVal datDayOf As Date, ByVal intColor As eCalColors)
        Dim m_ctrlMonthCalendar As BelroVan.Controls.ctrlMonthCalendar
        Select Case True
            Case datDayOf.Date >= MonthCal.MinDate AndAlso datDayOf.Date <= MonthCal.MaxDate
                m_ctrlMonthCalendar = MonthCal
            Case datDayOf.Date >= CtrlMonthCalendar1.MinDate AndAlso datDayOf.Date <= CtrlMonthCalendar1.MaxDate
                m_ctrlMonthCalendar = CtrlMonthCalendar1
            Case datDayOf.Date >= CtrlMonthCalendar2.MinDate AndAlso datDayOf.Date <= CtrlMonthCalendar2.MaxDate
                m_ctrlMonthCalendar = CtrlMonthCalendar2
            Case datDayOf.Date >= CtrlMonthCalendar3.MinDate AndAlso datDayOf.Date <= CtrlMonthCalendar3.MaxDate
                m_ctrlMonthCalendar = CtrlMonthCalendar3
        End Select
        If m_ctrlMonthCalendar IsNot Nothing Then
            ' Without this step the date could sit in two status lists at once. LightGrayDates is
            ' not cleared here, so choosing LightGray adds to it and leaves any earlier light-gray
            ' entry in place.
            RemoveDateColor(datDayOf)
            Select Case intColor
                Case eCalColors.Gray
                    m_ctrlMonthCalendar.GrayDates.Add(datDayOf)
                Case eCalColors.LightGray
                    m_ctrlMonthCalendar.LightGrayDates.Add(datDayOf)
                Case eCalColors.Green
                    m_ctrlMonthCalendar.GreenDates.Add(datDayOf)
                Case eCalColors.GreenYellow
                    m_ctrlMonthCalendar.GreenYellowDates.Add(datDayOf)
                Case eCalColors.Red
                    m_ctrlMonthCalendar.RedDates.Add(datDayOf)
                Case eCalColors.RedYellow
                    m_ctrlMonthCalendar.RedYellowDates.Add(datDayOf)
            End Select
            ' Repaints only the calendar that changed.
            m_ctrlMonthCalendar.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Reads a weather XML feed for a zip code and adds comma-ended values to the form fields
    ''' wDate, wMinTemp and wMaxTemp. The fields are not cleared here, so repeated calls keep adding
    ''' to them.
    ''' </summary>
    Private Sub nWeatherSettings(ByVal sZipCode As String)
        Dim weather As String
        Dim xmlReader As System.Xml.XmlTextReader
        ' The zip code is added as a query value to the public weather address, and the reader
        ' fetches that address directly.
        weather = "http://www.google.com/ig/api?weather=" & CStr(sZipCode)
        xmlReader = New System.Xml.XmlTextReader(weather)
        ' With no resolver, the reader does not fetch external resources such as DTDs that the
        ' feed refers to.
        xmlReader.XmlResolver = Nothing
        Try
            'Read through Xml file
            While (xmlReader.Read)
                Select Case xmlReader.NodeType
                    Case System.Xml.XmlNodeType.Element
                        Dim strElementName As String = xmlReader.Name
                        'Iterate through all attributes of the current node 
                        If xmlReader.HasAttributes Then
                            ' The element name is saved before this loop because moving onto
                            ' attributes changes what the reader's Name returns.
                            While xmlReader.MoveToNextAttribute
                                Select Case strElementName
                                    Case "current_date_time"
                                        ' The value is cut at its first space, converted with
                                        ' CDate and stored as a short date, giving one date entry
                                        ' per current_date_time element.
                                        wDate = wDate & CDate(xmlReader.GetAttribute(0).Split(" "c)(0)).ToShortDateString() & ","
                                    Case "low"
                                        ' String.Split always returns at least one part, so a date
                                        ' is added whenever wMinTemp already has content. The new
                                        ' date is today plus the number of dates already stored.
                                        ' If wDate holds one entry followed by a comma, Split
                                        ' gives two parts, so today plus one day is added.
                                        If wMinTemp IsNot Nothing And wDate.Split(","c).Length > 0 Then
                                            wDate = wDate & Date.Now.AddDays(wDate.Split(","c).Length - 1).ToShortDateString() & ","
                                        End If
                                        ' The low and high values are added to their lists in the
                                        ' order they are read. Entry n of wMinTemp, wMaxTemp and
                                        ' wDate line up only while each low adds exactly one date.
                                        wMinTemp = wMinTemp & xmlReader.GetAttribute(0) & ","
                                    Case "high"
                                        wMaxTemp = wMaxTemp & xmlReader.GetAttribute(0) & ","
                                End Select
                            End While
                        End If
                    Case System.Xml.XmlNodeType.Attribute
                    Case System.Xml.XmlNodeType.Text
                    Case System.Xml.XmlNodeType.EndElement
                End Select
            End While
        Catch ex As Exception
            ' Any failure while reading or parsing is shown to the user and not passed on, so
            ' callers cannot tell that the lists may be incomplete.
            MsgBox(ex.Message)
        Finally
            ' Runs on success and on failure, so the network stream opened by the reader is always
            ' released.
            xmlReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads property and weather data on the first load only. It then reloads the revenue rows on
    ''' every call and recolours the calendars.
    ''' </summary>
    Private Sub LoadData()
        ' mblnFirstLoad is only read here. Whatever resets it to False is outside this method.
        If (mblnFirstLoad = True) Then
            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()
            mdtPropertyInfo = DataGlobals.Tables.PropertyInfo("")
            Try
                ' The two cursor helpers are given as callbacks so RevMan can switch the cursor
                ' during its own slow steps.
                RevMan.ProcessWeatherDetails(AddressOf SetCursorAppStarting, AddressOf SetCursorWait)
            Catch ex As RevManWeatherSettingException
                ' Only the weather-setting exception is caught and shown. Other exceptions from
                ' ProcessWeatherDetails still pass through the Finally and on to the caller.
                MsgBox(m_sMsg_Cannot_Get_Weather & m_sMsg_Check_Internet)
            Finally
                Cursor.Current = Cursors.Default
                Me.Refresh()
                System.Windows.Forms.Application.DoEvents()
            End Try
        End If

        ' Fetches rows for the dates from mdSetStartDate to mdEndDate, with the time of day
        ' removed. The last argument is True only when the logged-in employee's ID is 1. The
        ' result replaces mdtRevDetails, which SetDateColor reads.
        mdtRevDetails = RevMan.GetRevDetails(mdSetStartDate.Date, mdEndDate.Date, "1111111", miBudget, False,
                                             Globals.VM_EmpLogIn.EmployeeID = 1)
        ' The order matters. The status lists must be emptied before CalendarColor adds colours
        ' for the new rows, or dates from the previous rows would keep their colours.
        RemoveCalendarColor()
        CalendarColor()
    End Sub

End Class
