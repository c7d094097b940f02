' Draws its own month calendar, painting each day from collections of dates the caller supplies,
' and copies MonthCalendar's selection and hit-testing. The selection (mdStart, mdEnd) and the
' shown month (mdMonth) are written only in SelectDates, and every path that changes the selection
' goes through it, so DateChanged is raised from one place. OnPaint and HitTest use the same
' layout: a header strip, a day-name strip, a 7×6 grid sized by CellSize and started at GridStart,
' and an optional footer. A change to one layout constant or formula therefore has to suit both.
' Where a date falls in several colour collections, the fixed check order in DayColor decides its
' colour.
Imports System.Globalization

''' <summary>
''' A one-month calendar whose days the form colours: a date in WhiteDates, YellowDates,
''' RedYellowDates, RedDates, LightGrayDates, GreenYellowDates, GreenDates or GrayDates (VB
''' Collections of dates or date texts) is painted in that colour, a date in BorderDates gets a
''' frame. It works like a MonthCalendar: MinDate/MaxDate bound the dates, SetDate and
''' SelectionRange select, a click on a day raises DateChanged and DateSelected, the arrows move
''' a month, and HitTest tells what a point is on.
''' </summary>
Public Class ctrlMonthCalendar
    Inherits UserControl

    ''' <summary>What HitTest found at a point.</summary>
    Public Class HitTestInfo
        ''' <summary>
        ''' Time is Date.MinValue for areas without a date. It is the first of the shown month for
        ''' the title and today for the footer.
        ''' </summary>
        Public ReadOnly Property HitArea As MonthCalendar.HitArea
        Public ReadOnly Property Time As Date
        Public ReadOnly Property Point As Point

        Public Sub New(ByVal pt As Point, ByVal eArea As MonthCalendar.HitArea, ByVal dt As Date)
            Point = pt
            HitArea = eArea
            Time = dt
        End Sub
    End Class

    ''' <summary>
    ''' Raised only on a left click on a day or the footer, after any DateChanged, and raised even
    ''' when the selection did not change.
    ''' </summary>
    Public Event DateSelected As DateRangeEventHandler
    ''' <summary>
    ''' Raised by SelectDates only when the start or end really changed.
    ''' </summary>
    Public Event DateChanged As DateRangeEventHandler

    ''' <summary>
    ''' The cell grid gets the height left after these strips; FooterHeight counts only when
    ''' ShowToday is on.
    ''' </summary>
    Private Const HeaderHeight As Integer = 22
    Private Const DayNamesHeight As Integer = 18
    Private Const FooterHeight As Integer = 18

    Private mdMinDate As Date = New Date(1753, 1, 1)
    Private mdMaxDate As Date = New Date(9998, 12, 31)
    ''' <summary>
    ''' mdStart and mdEnd are an inclusive range of date-only values. mdMonth is always the first
    ''' day of the shown month and follows mdStart.
    ''' </summary>
    Private mdStart As Date = Date.Today
    Private mdEnd As Date = Date.Today
    Private mdMonth As Date = New Date(Date.Today.Year, Date.Today.Month, 1)
    Private miMaxSelectionCount As Integer = 7
    ''' <summary>
    ''' Subtracted from the grid height in CellSize; a positive value leaves an empty band between
    ''' the last row and the footer.
    ''' </summary>
    Private miMonHeight As Integer
    Private mbShowToday As Boolean = True
    Private mbShowTodayCircle As Boolean = True

    ''' <summary>
    ''' The setters turn Nothing into an empty Collection, so Holds always has something to iterate.
    ''' Items added to a collection through a getter show only on the next repaint, because only the
    ''' setters call Invalidate.
    ''' </summary>
    Private mcolWhite As New Collection
    Private mcolYellow As New Collection
    Private mcolRedYellow As New Collection
    Private mcolRed As New Collection
    Private mcolLightGray As New Collection
    Private mcolGreenYellow As New Collection
    Private mcolGreen As New Collection
    Private mcolGray As New Collection
    Private mcolBorder As New Collection

    Public Sub New()
        MyBase.New()
        ' All drawing happens in OnPaint, double-buffered; ResizeRedraw is needed because cell
        ' sizes depend on the control's size.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        BackColor = SystemColors.Window
        Size = New Size(180, 160)
    End Sub

#Region "Colour collections"
    Public Property WhiteDates As Collection
        Get
            Return mcolWhite
        End Get
        Set(ByVal value As Collection)
            mcolWhite = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property YellowDates As Collection
        Get
            Return mcolYellow
        End Get
        Set(ByVal value As Collection)
            mcolYellow = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property RedYellowDates As Collection
        Get
            Return mcolRedYellow
        End Get
        Set(ByVal value As Collection)
            mcolRedYellow = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property RedDates As Collection
        Get
            Return mcolRed
        End Get
        Set(ByVal value As Collection)
            mcolRed = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property LightGrayDates As Collection
        Get
            Return mcolLightGray
        End Get
        Set(ByVal value As Collection)
            mcolLightGray = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property GreenYellowDates As Collection
        Get
            Return mcolGreenYellow
        End Get
        Set(ByVal value As Collection)
            mcolGreenYellow = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property GreenDates As Collection
        Get
            Return mcolGreen
        End Get
        Set(ByVal value As Collection)
            mcolGreen = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property GrayDates As Collection
        Get
            Return mcolGray
        End Get
        Set(ByVal value As Collection)
            mcolGray = If(value, New Collection)
            Invalidate()
        End Set
    End Property

    Public Property BorderDates As Collection
        Get
            Return mcolBorder
        End Get
        Set(ByVal value As Collection)
            mcolBorder = If(value, New Collection)
            Invalidate()
        End Set
    End Property
#End Region

    Public Property MinDate As Date
        Get
            Return mdMinDate
        End Get
        Set(ByVal value As Date)
            ' The check uses the value with its time, but only the date is stored. ClampSelection
            ' then pulls the selection inside the new bounds.
            If value > mdMaxDate Then Throw New ArgumentOutOfRangeException("MinDate", "MinDate is later than MaxDate.")
            mdMinDate = value.Date
            ClampSelection()
        End Set
    End Property

    Public Property MaxDate As Date
        Get
            Return mdMaxDate
        End Get
        Set(ByVal value As Date)
            If value < mdMinDate Then Throw New ArgumentOutOfRangeException("MaxDate", "MaxDate is earlier than MinDate.")
            mdMaxDate = value.Date
            ClampSelection()
        End Set
    End Property

    Public Property MaxSelectionCount As Integer
        Get
            Return miMaxSelectionCount
        End Get
        Set(ByVal value As Integer)
            If value < 1 Then Throw New ArgumentOutOfRangeException("MaxSelectionCount")
            miMaxSelectionCount = value
        End Set
    End Property

    ''' <summary>Extra height of the month area in pixels (0: the month fills the control).</summary>
    Public Property MonHeight As Integer
        Get
            Return miMonHeight
        End Get
        Set(ByVal value As Integer)
            miMonHeight = value
            Invalidate()
        End Set
    End Property

    Public Property ShowToday As Boolean
        Get
            Return mbShowToday
        End Get
        Set(ByVal value As Boolean)
            mbShowToday = value
            Invalidate()
        End Set
    End Property

    Public Property ShowTodayCircle As Boolean
        Get
            Return mbShowTodayCircle
        End Get
        Set(ByVal value As Boolean)
            mbShowTodayCircle = value
            Invalidate()
        End Set
    End Property

    Public Property SelectionStart As Date
        Get
            Return mdStart
        End Get
        Set(ByVal value As Date)
            ' The end is kept unless the new start is after it. Example: with 3/1–3/3 selected,
            ' setting 3/5 gives 3/5–3/5, and setting 2/27 gives 2/27–3/3.
            SelectionRange = New SelectionRange(value, If(value.Date > mdEnd, value, mdEnd))
        End Set
    End Property

    Public Property SelectionRange As SelectionRange
        Get
            Return New SelectionRange(mdStart, mdEnd)
        End Get
        Set(ByVal value As SelectionRange)
            ' The bounds are checked before the length is capped, so an out-of-range end throws
            ' even when the cap would have cut it off.
            If value.Start.Date < mdMinDate OrElse value.End.Date > mdMaxDate Then Throw New ArgumentOutOfRangeException("SelectionRange", "The dates are outside MinDate and MaxDate.")
            Dim dEnd As Date = value.End.Date
            ' Example: with MaxSelectionCount 7, 3/1–3/10 differ by 9 days, which is >= 7, so the
            ' end becomes 3/7 and seven days stay selected.
            If (dEnd - value.Start.Date).Days >= miMaxSelectionCount Then dEnd = value.Start.Date.AddDays(miMaxSelectionCount - 1)
            SelectDates(value.Start.Date, dEnd)
        End Set
    End Property

    ''' <summary>Selects one date; it must lie between MinDate and MaxDate.</summary>
    Public Sub SetDate(ByVal dt As Date)
        SelectionRange = New SelectionRange(dt.Date, dt.Date)
    End Sub

    Private Sub SelectDates(ByVal dStart As Date, ByVal dEnd As Date)
        ' The change is measured before the fields are overwritten. The repaint happens even when
        ' nothing changed.
        Dim bChanged As Boolean = dStart <> mdStart OrElse dEnd <> mdEnd
        mdStart = dStart
        mdEnd = dEnd
        mdMonth = New Date(dStart.Year, dStart.Month, 1)
        Invalidate()
        If bChanged Then RaiseEvent DateChanged(Me, New DateRangeEventArgs(mdStart, mdEnd))
    End Sub

    ''' <summary>
    ''' Example: with 3/1–3/5 selected, setting MinDate to 3/3 gives 3/3–3/5 and raises DateChanged.
    ''' When nothing moves it still repaints, because the bounds decide which days are greyed.
    ''' </summary>
    Private Sub ClampSelection()
        Dim dStart As Date = mdStart
        Dim dEnd As Date = mdEnd
        If dStart < mdMinDate Then dStart = mdMinDate
        If dStart > mdMaxDate Then dStart = mdMaxDate
        If dEnd < dStart Then dEnd = dStart
        If dEnd > mdMaxDate Then dEnd = mdMaxDate
        If dStart <> mdStart OrElse dEnd <> mdEnd Then
            SelectDates(dStart, dEnd)
        Else
            Invalidate()
        End If
    End Sub

#Region "Layout and painting"
    Private ReadOnly Property CellSize As Size
        Get
            Dim h As Integer = Height - HeaderHeight - DayNamesHeight - If(mbShowToday, FooterHeight, 0) - miMonHeight
            ' Integer division leaves spare pixels at the right and bottom. Math.Max keeps the
            ' divisors in HitTest from being zero on a tiny control.
            Return New Size(Math.Max(1, Width \ 7), Math.Max(1, h \ 6))
        End Get
    End Property

    ''' <summary>The first date shown in the grid: the week day the month starts on, going back.</summary>
    Private ReadOnly Property GridStart As Date
        Get
            Dim iFirstDay As Integer = CInt(CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek)
            ' Example: with Sunday (0) first and the month starting on a Wednesday (3), the offset
            ' is 3. With Monday (1) first and the month starting on a Sunday (0), it is (0 - 1 +
            ' 7) Mod 7 = 6. An offset of at most 6 plus at most 31 days always fits the 42 cells.
            Dim iOffset As Integer = (CInt(mdMonth.DayOfWeek) - iFirstDay + 7) Mod 7
            Return mdMonth.AddDays(-iOffset)
        End Get
    End Property

    Private Function CellBounds(ByVal iCell As Integer) As Rectangle
        Dim sz As Size = CellSize
        ' Cells are numbered row by row from the top-left, seven to a row, starting below the two
        ' header strips.
        Return New Rectangle((iCell Mod 7) * sz.Width, HeaderHeight + DayNamesHeight + (iCell \ 7) * sz.Height, sz.Width, sz.Height)
    End Function

    ''' <summary>
    ''' Accepts Date items or anything IsDate parses, such as date texts read in the current
    ''' culture, and skips Nothing and DBNull. Only the date part is compared, so an item with a
    ''' time still matches its day.
    ''' </summary>
    Private Shared Function Holds(ByVal col As Collection, ByVal dt As Date) As Boolean
        For Each o As Object In col
            If o Is Nothing OrElse TypeOf o Is DBNull Then Continue For
            If TypeOf o Is Date Then
                If CDate(o).Date = dt Then Return True
            ElseIf IsDate(o) AndAlso CDate(o).Date = dt Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>The colour a date is painted in, or Color.Empty; a later kind in this list wins.</summary>
    Private Function DayColor(ByVal dt As Date) As Color
        ' A later check overwrites an earlier one. Example: a date in both YellowDates and
        ' RedDates paints LightCoral, and GrayDates beats every other collection.
        Dim c As Color = Color.Empty
        If Holds(mcolWhite, dt) Then c = Color.White
        If Holds(mcolLightGray, dt) Then c = Color.LightGray
        If Holds(mcolYellow, dt) Then c = Color.Yellow
        If Holds(mcolGreen, dt) Then c = Color.LightGreen
        If Holds(mcolGreenYellow, dt) Then c = Color.GreenYellow
        If Holds(mcolRed, dt) Then c = Color.LightCoral
        If Holds(mcolRedYellow, dt) Then c = Color.Orange
        If Holds(mcolGray, dt) Then c = Color.DarkGray
        Return c
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim dtfi As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
        Using brHead As New SolidBrush(SystemColors.ActiveCaption), brText As New SolidBrush(ForeColor), brHeadText As New SolidBrush(SystemColors.ActiveCaptionText),
              brGray As New SolidBrush(SystemColors.GrayText), penBorder As New Pen(Color.Blue, 2), penToday As New Pen(Color.Red),
              fmt As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            g.FillRectangle(brHead, 0, 0, Width, HeaderHeight)
            ' The arrows fill square areas at each end of the header; HitTest treats the same
            ' squares as the month buttons.
            g.DrawString("<", Font, brHeadText, New RectangleF(0, 0, HeaderHeight, HeaderHeight), fmt)
            g.DrawString(">", Font, brHeadText, New RectangleF(Width - HeaderHeight, 0, HeaderHeight, HeaderHeight), fmt)
            g.DrawString(mdMonth.ToString("MMMM yyyy", CultureInfo.CurrentCulture), Font, brHeadText, New RectangleF(0, 0, Width, HeaderHeight), fmt)

            Dim sz As Size = CellSize
            For i As Integer = 0 To 6
                ' AbbreviatedDayNames starts at Sunday, so the index is rotated by the first
                ' weekday. Example: with Monday first, i = 0 gives index 1 and i = 6 gives 7 Mod 7
                ' = 0 (Sunday), matching GridStart.
                Dim sDay As String = dtfi.AbbreviatedDayNames((CInt(dtfi.FirstDayOfWeek) + i) Mod 7)
                g.DrawString(sDay, Font, brText, New RectangleF(i * sz.Width, HeaderHeight, sz.Width, DayNamesHeight), fmt)
            Next

            Dim dFirst As Date = GridStart
            For iCell As Integer = 0 To 41
                Dim dt As Date = dFirst.AddDays(iCell)
                Dim rc As Rectangle = CellBounds(iCell)
                Dim c As Color = DayColor(dt)
                If c <> Color.Empty Then
                    Using br As New SolidBrush(c)
                        g.FillRectangle(br, rc)
                    End Using
                End If
                ' The selection is a half-transparent layer drawn after the day colour, so both
                ' stay visible.
                If dt >= mdStart AndAlso dt <= mdEnd Then
                    Using br As New SolidBrush(Color.FromArgb(90, SystemColors.Highlight))
                        g.FillRectangle(br, rc)
                    End Using
                End If
                ' Days of the previous or next month and days outside MinDate and MaxDate get grey
                ' text, but they still paint their colours.
                Dim bOut As Boolean = dt.Month <> mdMonth.Month OrElse dt < mdMinDate OrElse dt > mdMaxDate
                g.DrawString(dt.Day.ToString(CultureInfo.CurrentCulture), Font, If(bOut, brGray, brText), rc, fmt)
                If Holds(mcolBorder, dt) Then g.DrawRectangle(penBorder, rc.X + 1, rc.Y + 1, rc.Width - 2, rc.Height - 2)
                If mbShowTodayCircle AndAlso dt = Date.Today Then g.DrawEllipse(penToday, rc.X + 1, rc.Y + 1, rc.Width - 3, rc.Height - 3)
            Next

            If mbShowToday Then
                g.DrawString(Date.Today.ToString("d", CultureInfo.CurrentCulture), Font, brText, New RectangleF(0, Height - FooterHeight, Width, FooterHeight), fmt)
            End If
        End Using
    End Sub
#End Region

    ''' <summary>What the point (x, y) is on: a day (CalendarDate), an arrow, the title, the day names or today's date.</summary>
    Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestInfo
        Dim pt As New Point(x, y)
        ' A position outside the control (possible during a mouse capture) gives Nowhere.
        If x < 0 OrElse y < 0 OrElse x >= Width OrElse y >= Height Then Return New HitTestInfo(pt, MonthCalendar.HitArea.Nowhere, Date.MinValue)
        If y < HeaderHeight Then
            If x < HeaderHeight Then Return New HitTestInfo(pt, MonthCalendar.HitArea.PrevMonthButton, Date.MinValue)
            If x >= Width - HeaderHeight Then Return New HitTestInfo(pt, MonthCalendar.HitArea.NextMonthButton, Date.MinValue)
            Return New HitTestInfo(pt, MonthCalendar.HitArea.TitleMonth, mdMonth)
        End If
        If y < HeaderHeight + DayNamesHeight Then Return New HitTestInfo(pt, MonthCalendar.HitArea.DayOfWeek, Date.MinValue)
        ' The footer is tested before the grid because the grid formula alone would not reject a
        ' point there.
        If mbShowToday AndAlso y >= Height - FooterHeight Then Return New HitTestInfo(pt, MonthCalendar.HitArea.TodayLink, Date.Today)
        Dim sz As Size = CellSize
        ' The spare pixels from the integer division give iCol 7 or iRow 6 and are treated as
        ' Nowhere. Example: at width 180, cells are 25 wide, so x from 175 to 179 gives column 7.
        Dim iCol As Integer = x \ sz.Width
        Dim iRow As Integer = (y - HeaderHeight - DayNamesHeight) \ sz.Height
        If iCol > 6 OrElse iRow > 5 Then Return New HitTestInfo(pt, MonthCalendar.HitArea.Nowhere, Date.MinValue)
        Dim dt As Date = GridStart.AddDays(iRow * 7 + iCol)
        ' Comparing only the month number is enough, because 42 days can never reach the same
        ' month of another year.
        Dim eArea As MonthCalendar.HitArea = If(dt.Month = mdMonth.Month, MonthCalendar.HitArea.Date, If(dt < mdMonth, MonthCalendar.HitArea.PrevMonthDate, MonthCalendar.HitArea.NextMonthDate))
        Return New HitTestInfo(pt, eArea, dt)
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim hit As HitTestInfo = HitTest(e.X, e.Y)
        Select Case hit.HitArea
            Case MonthCalendar.HitArea.PrevMonthButton
                MoveMonth(-1)
            Case MonthCalendar.HitArea.NextMonthButton
                MoveMonth(1)
            Case MonthCalendar.HitArea.Date, MonthCalendar.HitArea.PrevMonthDate, MonthCalendar.HitArea.NextMonthDate, MonthCalendar.HitArea.TodayLink
                ' Dates outside the bounds are ignored here, since SelectionRange would throw on
                ' them.
                If hit.Time < mdMinDate OrElse hit.Time > mdMaxDate Then Exit Sub
                ' Shift-click extends from the current start only forward, and the
                ' MaxSelectionCount cap still applies. Clicking an earlier day selects that day
                ' alone.
                If (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso hit.Time >= mdStart Then
                    SelectionRange = New SelectionRange(mdStart, hit.Time)
                Else
                    SetDate(hit.Time)
                End If
                RaiseEvent DateSelected(Me, New DateRangeEventArgs(mdStart, mdEnd))
        End Select
    End Sub

    ''' <summary>Shows the month before or after, keeping the selection's day where it can, inside MinDate and MaxDate.</summary>
    Private Sub MoveMonth(ByVal iMonths As Integer)
        ' AddMonths keeps the day where the month allows and otherwise uses the last day. Example:
        ' 1/31 plus one month gives 2/28, or 2/29 in a leap year. Moving collapses any range to
        ' one date.
        Dim dNew As Date = mdStart.AddMonths(iMonths)
        If dNew < mdMinDate Then dNew = mdMinDate
        If dNew > mdMaxDate Then dNew = mdMaxDate
        ' When clamping to MinDate or MaxDate leaves the same month, the arrow does nothing, so
        ' clicks at the edge of the range raise no events.
        If dNew.Year = mdStart.Year AndAlso dNew.Month = mdStart.Month Then Exit Sub
        SetDate(dNew)
    End Sub

End Class
