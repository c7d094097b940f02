' Builds a scrolling column of read-only boxes in the constructor, then counts the hotel's figures
' from the database into their Text. LoadStatus reads the audit date and the room counts. It then
' loads the reservations and the per-night rates overlapping the window from 1 January of the year
' before the audit date up to that date, keeping the rates in a dictionary keyed by reservation
' and night. Today's figures come from one pass over the reservations by status. Yesterday's
' figures and the four to-date periods come from Count, which walks every reservation over every
' night of a range, and ShowPeriod formats the to-date results. mdToday, mdtRes and mRates are
' shared state that Occupied and Count read, so LoadStatus must fill them before either runs.
Imports System.Globalization
Imports BelroVan.Business

''' <summary>
''' The hotel's status at the accounting date (SystemParam.AuditDate), counted from the rooms,
''' reservations and the nights of their rates (ResRateTier): today (_C), the night before (_Y),
''' and month and year to date this year (_C_M, _C_Y) and last year (_L_M, _L_Y). Refresh counts
''' again. A checked-in or checked-out reservation occupies the nights from its arrival up to its
''' departure (a checked-out one only those before today); a night's revenue is its override
''' rate, else its room rate; a night at 0 is a comp, a night above tier 1 a tier night. Early
''' check-outs are checked-out stays that still cover the night; late check-ins are guaranteed or
''' held arrivals not yet in (not no-shows). The forms read the boxes' Text (the status report
''' prints them).
''' </summary>
Public Class HotelStatus
    Inherits UserControl

    ''' <summary>Reservation.ResStatusID values the counts use.</summary>
    Public Enum ResStatus
        ''' <summary>
        ''' Status casts ResStatusID without checking it, so any other id falls to Case Else in
        ''' Occupied and matches no branch in LoadStatus.
        ''' </summary>
        CheckedIn = 1
        CheckedOut = 2
        Guaranteed = 3
        Hold = 4
        Canceled = 5
    End Enum

    Public ReadOnly txtInHouse_C, txtArvs_C, txtDeps_C, txtRooms_C, txtECO_C, txtLCI_C, txtOcc_C, txtRev_C, txtADR_C, txtRevPar_C, txtOOS_C, txtComps_C, txtWalkIns_C As TextBox
    Public ReadOnly txtOccupied_Y, txtNoShows_Y, txtECO_Y, txtLCI_Y, txtRooms_Y, txtOcc_Y, txtRev_Y, txtRevAdj_Y, txtADR_Y, txtADRwC_Y, txtRevPar_Y, txtOOS_Y, txtComps_Y As TextBox
    Public ReadOnly txtRooms_C_M, txtRooms_C_Y, txtRooms_L_M, txtRooms_L_Y As TextBox
    Public ReadOnly txtOcc_C_M, txtOcc_C_Y, txtOcc_L_M, txtOcc_L_Y As TextBox
    Public ReadOnly txtRev_C_M, txtRev_C_Y, txtRev_L_M, txtRev_L_Y As TextBox
    Public ReadOnly txtADR_C_M, txtADR_C_Y, txtADR_L_M, txtADR_L_Y As TextBox
    Public ReadOnly txtRevPar_C_M, txtRevPar_C_Y, txtRevPar_L_M, txtRevPar_L_Y As TextBox
    Public ReadOnly txtBasePcnt_C_M, txtBasePcnt_C_Y, txtBasePcnt_L_M, txtBasePcnt_L_Y As TextBox
    Public ReadOnly txtTierPcnt_C_M, txtTierPcnt_C_Y, txtTierPcnt_L_M, txtTierPcnt_L_Y As TextBox

    ''' <summary>
    ''' miTop is the y of the next free line. mbHalfLine is True when a line has its left pair but
    ''' not its right pair yet.
    ''' </summary>
    Private miTop As Integer = 4
    Private mbHalfLine As Boolean

    Public Sub New()
        MyBase.New()
        Size = New Size(472, 608)
        AutoScroll = True

        Heading("TODAY")
        txtInHouse_C = Pair("In House", 0) : txtArvs_C = Pair("Arrivals", 1)
        txtDeps_C = Pair("Departures", 0) : txtRooms_C = Pair("Total Rooms", 1)
        txtECO_C = Pair("Early C/O", 0) : txtLCI_C = Pair("Late C/I", 1)
        txtOcc_C = Pair("Occupancy", 0) : txtRev_C = Pair("Revenue", 1)
        txtADR_C = Pair("ADR", 0) : txtRevPar_C = Pair("RevPar", 1)
        txtOOS_C = Pair("Out of Service", 0) : txtComps_C = Pair("Comps", 1)
        txtWalkIns_C = Pair("Walk Ins", 0)

        Heading("YESTERDAY")
        txtOccupied_Y = Pair("Occupied", 0) : txtNoShows_Y = Pair("No Shows", 1)
        txtECO_Y = Pair("Early C/O", 0) : txtLCI_Y = Pair("Late C/I", 1)
        txtRooms_Y = Pair("Total Rooms", 0) : txtOcc_Y = Pair("Occupancy", 1)
        txtRev_Y = Pair("Revenue", 0) : txtRevAdj_Y = Pair("Rev. Adjust", 1)
        txtADR_Y = Pair("ADR", 0) : txtADRwC_Y = Pair("ADR w/Comps", 1)
        txtRevPar_Y = Pair("RevPar", 0) : txtOOS_Y = Pair("Out of Service", 1)
        txtComps_Y = Pair("Comps", 0)

        Heading("                 THIS MTD   THIS YTD   LAST MTD   LAST YTD")
        Dim r() As TextBox
        r = Row4("Rooms Sold") : txtRooms_C_M = r(0) : txtRooms_C_Y = r(1) : txtRooms_L_M = r(2) : txtRooms_L_Y = r(3)
        r = Row4("Occupancy") : txtOcc_C_M = r(0) : txtOcc_C_Y = r(1) : txtOcc_L_M = r(2) : txtOcc_L_Y = r(3)
        r = Row4("Revenue") : txtRev_C_M = r(0) : txtRev_C_Y = r(1) : txtRev_L_M = r(2) : txtRev_L_Y = r(3)
        r = Row4("ADR") : txtADR_C_M = r(0) : txtADR_C_Y = r(1) : txtADR_L_M = r(2) : txtADR_L_Y = r(3)
        r = Row4("RevPar") : txtRevPar_C_M = r(0) : txtRevPar_C_Y = r(1) : txtRevPar_L_M = r(2) : txtRevPar_L_Y = r(3)
        r = Row4("% Base Rate") : txtBasePcnt_C_M = r(0) : txtBasePcnt_C_Y = r(1) : txtBasePcnt_L_M = r(2) : txtBasePcnt_L_Y = r(3)
        r = Row4("% Tier Rate") : txtTierPcnt_C_M = r(0) : txtTierPcnt_C_Y = r(1) : txtTierPcnt_L_M = r(2) : txtTierPcnt_L_Y = r(3)

        ' The layout is still built at design time so the designer shows the boxes; only the
        ' database read is skipped.
        If DesignTimeWorkaround.shouldExitConstructor Then Exit Sub
        LoadStatus()
    End Sub

#Region "Layout"
    Private Sub Heading(ByVal sText As String)
        ' For example, "Walk Ins" fills only the left half of its line, so the YESTERDAY heading
        ' first moves down 24 to clear that line.
        If mbHalfLine Then miTop += 24
        mbHalfLine = False
        miTop += 6
        Controls.Add(New Label With {.Text = sText, .AutoSize = True, .Location = New Point(4, miTop), .Font = New Font(Font, FontStyle.Bold)})
        miTop += 20
    End Sub

    Private Function Box(ByVal x As Integer, ByVal iWidth As Integer) As TextBox
        Dim txt As New TextBox With {.ReadOnly = True, .TabStop = False, .TextAlign = HorizontalAlignment.Right, .Location = New Point(x, miTop), .Width = iWidth}
        Controls.Add(txt)
        Return txt
    End Function

    ''' <summary>A caption and its box in the left (0) or right (1) half of a line.</summary>
    Private Function Pair(ByVal sCaption As String, ByVal iColumn As Integer) As TextBox
        ' Column 0 starts at x 4 and column 1 at x 236, with the box 122 to the right of its
        ' caption. Only column 1 moves down a line, so a left pair and a right pair share one
        ' line.
        Dim x As Integer = 4 + iColumn * 232
        Controls.Add(New Label With {.Text = sCaption, .AutoSize = False, .Width = 120, .Location = New Point(x, miTop + 3)})
        Dim txt As TextBox = Box(x + 122, 100)
        mbHalfLine = iColumn = 0
        If iColumn = 1 Then miTop += 24
        Return txt
    End Function

    Private Function Row4(ByVal sCaption As String) As TextBox()
        Controls.Add(New Label With {.Text = sCaption, .AutoSize = False, .Width = 100, .Location = New Point(4, miTop + 3)})
        Dim r(3) As TextBox
        For i As Integer = 0 To 3
            ' The boxes sit at x 106, 194, 282 and 370, each 84 wide, under the four heading
            ' columns.
            r(i) = Box(106 + i * 88, 84)
        Next
        miTop += 24
        Return r
    End Function
#End Region

    ''' <summary>Counts again and repaints.</summary>
    Public Overrides Sub Refresh()
        If Not DesignTimeWorkaround.shouldExitConstructor Then LoadStatus()
        MyBase.Refresh()
    End Sub

    Private Shared Function Money(ByVal d As Decimal) As String
        Return d.ToString("C", CultureInfo.CurrentCulture)
    End Function

    Private Shared Function Pcnt(ByVal dPart As Decimal, ByVal dWhole As Decimal) As String
        ' A zero whole gives "0.00%" instead of a division by zero, for example a period with no
        ' nights, or today's occupancy when every room is out of service.
        If dWhole = 0 Then Return (0D).ToString("0.00", CultureInfo.CurrentCulture) & "%"
        Return (dPart * 100D / dWhole).ToString("0.00", CultureInfo.CurrentCulture) & "%"
    End Function

    Private Shared Function Ratio(ByVal d As Decimal, ByVal iCount As Integer) As Decimal
        If iCount = 0 Then Return 0
        Return d / iCount
    End Function

    Private Shared Function DateOf(ByVal o As Object) As Date
        ' Date.MinValue marks a missing date. A departure of MinValue never covers any night, and
        ' LoadStatus uses MinValue to detect a missing audit date.
        If o Is Nothing OrElse IsDBNull(o) Then Return Date.MinValue
        Return CDate(o).Date
    End Function

    ''' <summary>The nights of a period that the reservations occupied.</summary>
    Private Structure Period
        Public Nights As Integer
        Public CompNights As Integer
        Public TierNights As Integer
        Public Revenue As Decimal
        ''' <summary>
        ''' Days counts the range inclusively; multiplied by the number of rooms it gives the
        ''' room-nights available.
        ''' </summary>
        Public Days As Integer
    End Structure

    ''' <summary>One night of a reservation's rate: the revenue and the tier.</summary>
    Private Structure NightRate
        Public Rate As Decimal
        Public TierLevel As Integer
    End Structure

    Private mdToday As Date
    Private mdtRes As DataTable
    ''' <summary>
    ''' A night that is occupied but has no rate here counts in Nights but adds no revenue, comp or
    ''' tier night.
    ''' </summary>
    Private ReadOnly mRates As New Dictionary(Of String, NightRate)

    Private Shared Function Key(ByVal iResID As Integer, ByVal d As Date) As String
        ' For example, reservation 57 gives "57|" followed by the night's eight digits, so a
        ' night's time of day never splits the key.
        Return iResID & "|" & d.ToString("yyyyMMdd")
    End Function

    Private Shared Function Status(ByVal dr As DataRow) As ResStatus
        Return CType(CInt(dr("ResStatusID")), ResStatus)
    End Function

    Private Shared Function IsNoShow(ByVal dr As DataRow) As Boolean
        Return Not IsDBNull(dr("NoShow")) AndAlso CBool(dr("NoShow"))
    End Function

    Private Shared Function Covers(ByVal dr As DataRow, ByVal dNight As Date) As Boolean
        ' The arrival night counts but the departure night does not: a stay from day 1 to day 3
        ' covers nights 1 and 2.
        Return DateOf(dr("ArrivalDate")) <= dNight AndAlso dNight < DateOf(dr("DepartureDate"))
    End Function

    Private Function Occupied(ByVal dr As DataRow, ByVal dNight As Date) As Boolean
        Select Case Status(dr)
            Case ResStatus.CheckedIn : Return Covers(dr, dNight)
            ' A checked-out stay is occupied only on nights before the audit date; one that still
            ' covers today is counted as an early check-out instead.
            Case ResStatus.CheckedOut : Return dNight < mdToday AndAlso Covers(dr, dNight)
            Case Else : Return False
        End Select
    End Function

    Private Function Count(ByVal dFrom As Date, ByVal dTo As Date) As Period
        ' For example, dFrom equal to dTo gives 1 day, and dTo before dFrom gives 0 days with the
        ' loop never running.
        Dim p As New Period With {.Days = Math.Max(0, CInt((dTo - dFrom).TotalDays) + 1)}
        ' The work is reservations times nights, so the year-to-date ranges repeat the Occupied
        ' test for every reservation on every night.
        For Each dr As DataRow In mdtRes.Rows
            Dim dNight As Date = dFrom
            Do While dNight <= dTo
                If Occupied(dr, dNight) Then
                    p.Nights += 1
                    Dim r As NightRate
                    If mRates.TryGetValue(Key(CInt(dr("ResID")), dNight), r) Then
                        ' A comp night is still counted in Nights and adds 0 to Revenue.
                        If r.Rate = 0 Then p.CompNights += 1
                        p.Revenue += r.Rate
                        If r.TierLevel > 1 Then p.TierNights += 1
                    End If
                End If
                dNight = dNight.AddDays(1)
            Loop
        Next
        Return p
    End Function

    Private Sub ShowPeriod(ByVal p As Period, ByVal iRooms As Integer, ByVal txtRooms As TextBox, ByVal txtOcc As TextBox, ByVal txtRev As TextBox,
                           ByVal txtADR As TextBox, ByVal txtRevPar As TextBox, ByVal txtBase As TextBox, ByVal txtTier As TextBox)
        txtRooms.Text = p.Nights.ToString(CultureInfo.CurrentCulture)
        ' The available room-nights use all rooms, unlike today's and yesterday's occupancy, which
        ' subtract out-of-service rooms: 380 nights over 10 days with 50 rooms gives 76.00%.
        txtOcc.Text = Pcnt(p.Nights, CDec(iRooms) * p.Days)
        txtRev.Text = Money(p.Revenue)
        ' ADR leaves comp nights out of the divisor: revenue of 1000 over 12 nights with 2 comps
        ' gives 100 per night.
        txtADR.Text = Money(Ratio(p.Revenue, p.Nights - p.CompNights))
        txtRevPar.Text = Money(Ratio(p.Revenue, iRooms * p.Days))
        ' The base share is every night not above tier 1, comp nights included; with no nights
        ' both shares show 0.00%.
        txtBase.Text = Pcnt(p.Nights - p.TierNights, p.Nights)
        txtTier.Text = Pcnt(p.TierNights, p.Nights)
    End Sub

    Private Sub LoadStatus()
        ' An empty or null audit date falls back to the machine's date.
        mdToday = DateOf(ControlData.Scalar("SELECT AuditDate FROM SystemParam"))
        If mdToday = Date.MinValue Then mdToday = Date.Today
        Dim dYesterday As Date = mdToday.AddDays(-1)
        ' Both queries take their window from 1 January of the year before the audit date up to
        ' the audit date itself.
        Dim sFrom As String = New Date(mdToday.Year - 1, 1, 1).ToString("yyyy-MM-dd")
        Dim sToday As String = mdToday.ToString("yyyy-MM-dd")

        Dim iRooms As Integer = CInt(ControlData.Scalar("SELECT COUNT(*) FROM Room"))
        Dim iOOS As Integer = CInt(ControlData.Scalar("SELECT COUNT(*) FROM Room WHERE OutOfService <> 0"))
        ' A reservation is kept when its stay overlaps that window; both sides are converted to
        ' date, so times of day do not matter.
        mdtRes = ControlData.Query("SELECT ResID, ArrivalDate, DepartureDate, ResStatusID, NoShow, DateMade FROM Reservation " &
                                   "WHERE CONVERT(date, DepartureDate) >= CONVERT(date, @From) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @Today)", "Reservation",
                                   "@From", sFrom, "@Today", sToday)
        mRates.Clear()
        ' An override rate of 0 or null falls back to the room rate, so an override of 0 alone
        ' does not make a night a comp.
        For Each dr As DataRow In ControlData.Query("SELECT ResID, TierDate, ISNULL(NULLIF(OverrideRate, 0), RoomRate) AS Rate, TierLevel FROM ResRateTier " &
                                                    "WHERE CONVERT(date, TierDate) >= CONVERT(date, @From) AND CONVERT(date, TierDate) <= CONVERT(date, @Today)", "ResRateTier",
                                                    "@From", sFrom, "@Today", sToday).Rows
            ' A later row for the same reservation and night replaces an earlier one. A null rate
            ' becomes 0, which counts as a comp, and a null tier becomes 1, which counts as base.
            mRates(Key(CInt(dr("ResID")), DateOf(dr("TierDate")))) = New NightRate With {.Rate = If(IsDBNull(dr("Rate")), 0D, CDec(dr("Rate"))),
                                                                                      .TierLevel = If(IsDBNull(dr("TierLevel")), 1, CInt(dr("TierLevel")))}
        Next

        Dim iInHouse, iArrivals, iDepartures, iECO, iLCI, iComps, iWalkIns, iNoShowsY, iECOY, iLCIY As Integer
        Dim decRev As Decimal
        For Each dr As DataRow In mdtRes.Rows
            Dim dArr As Date = DateOf(dr("ArrivalDate"))
            Dim dDep As Date = DateOf(dr("DepartureDate"))
            Select Case Status(dr)
                Case ResStatus.CheckedIn
                    iInHouse += 1
                    If dDep = mdToday Then iDepartures += 1
                    ' A walk-in is a checked-in stay that arrived on the audit date and was also
                    ' made on that date.
                    If dArr = mdToday AndAlso DateOf(dr("DateMade")) = mdToday Then iWalkIns += 1
                    Dim r As NightRate
                    ' Today's revenue sums only the audit-date night of the stays that are checked
                    ' in.
                    If mRates.TryGetValue(Key(CInt(dr("ResID")), mdToday), r) Then
                        decRev += r.Rate
                        If r.Rate = 0 Then iComps += 1
                    End If
                Case ResStatus.Guaranteed, ResStatus.Hold
                    If Not IsNoShow(dr) Then
                        If dArr = mdToday Then iArrivals += 1
                        If dArr < mdToday Then iLCI += 1
                        If dArr = dYesterday Then iLCIY += 1
                    End If
                Case ResStatus.CheckedOut
                    If Covers(dr, mdToday) Then iECO += 1
                    If Covers(dr, dYesterday) Then iECOY += 1
            End Select
            ' This test runs for every status, so a stay with its NoShow flag set that was due
            ' yesterday counts whatever its status.
            If IsNoShow(dr) AndAlso dArr = dYesterday Then iNoShowsY += 1
        Next

        txtInHouse_C.Text = CStr(iInHouse)
        txtArvs_C.Text = CStr(iArrivals)
        txtDeps_C.Text = CStr(iDepartures)
        txtRooms_C.Text = CStr(iRooms)
        txtECO_C.Text = CStr(iECO)
        txtLCI_C.Text = CStr(iLCI)
        ' For example, 40 in house with 50 rooms and 2 out of service gives 40 / 48 = 83.33%.
        txtOcc_C.Text = Pcnt(iInHouse, iRooms - iOOS)
        txtRev_C.Text = Money(decRev)
        txtADR_C.Text = Money(Ratio(decRev, iInHouse - iComps))
        txtRevPar_C.Text = Money(Ratio(decRev, iRooms))
        txtOOS_C.Text = CStr(iOOS)
        txtComps_C.Text = CStr(iComps)
        txtWalkIns_C.Text = CStr(iWalkIns)

        Dim pY As Period = Count(dYesterday, dYesterday)
        ' The adjustment is the sum of the non-void negative postings dated yesterday, kept apart
        ' from the room-rate revenue.
        Dim decAdjY As Decimal = CDec(If(ControlData.Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE Void = 0 AND PostingAmount < 0 AND CONVERT(date, PostedDate) = CONVERT(date, @Day)",
                                                             "@Day", dYesterday.ToString("yyyy-MM-dd")), 0D))
        txtOccupied_Y.Text = CStr(pY.Nights)
        txtNoShows_Y.Text = CStr(iNoShowsY)
        txtECO_Y.Text = CStr(iECOY)
        txtLCI_Y.Text = CStr(iLCIY)
        txtRooms_Y.Text = CStr(iRooms)
        txtOcc_Y.Text = Pcnt(pY.Nights, iRooms - iOOS)
        txtRev_Y.Text = Money(pY.Revenue)
        txtRevAdj_Y.Text = Money(decAdjY)
        txtADR_Y.Text = Money(Ratio(pY.Revenue, pY.Nights - pY.CompNights))
        txtADRwC_Y.Text = Money(Ratio(pY.Revenue, pY.Nights))
        txtRevPar_Y.Text = Money(Ratio(pY.Revenue, iRooms))
        txtOOS_Y.Text = CStr(iOOS)
        txtComps_Y.Text = CStr(pY.CompNights)

        ' Month and year to date run through the night before the accounting date.
        Dim dLastYear As Date = dYesterday.AddYears(-1)
        ' Each period runs from the 1st of the month (or 1 January) up to yesterday. For example,
        ' yesterday being the 15th gives nights 1 to 15; last year's periods end on the same day
        ' one year back.
        ShowPeriod(Count(New Date(dYesterday.Year, dYesterday.Month, 1), dYesterday), iRooms, txtRooms_C_M, txtOcc_C_M, txtRev_C_M, txtADR_C_M, txtRevPar_C_M, txtBasePcnt_C_M, txtTierPcnt_C_M)
        ShowPeriod(Count(New Date(dYesterday.Year, 1, 1), dYesterday), iRooms, txtRooms_C_Y, txtOcc_C_Y, txtRev_C_Y, txtADR_C_Y, txtRevPar_C_Y, txtBasePcnt_C_Y, txtTierPcnt_C_Y)
        ShowPeriod(Count(New Date(dLastYear.Year, dLastYear.Month, 1), dLastYear), iRooms, txtRooms_L_M, txtOcc_L_M, txtRev_L_M, txtADR_L_M, txtRevPar_L_M, txtBasePcnt_L_M, txtTierPcnt_L_M)
        ShowPeriod(Count(New Date(dLastYear.Year, 1, 1), dLastYear), iRooms, txtRooms_L_Y, txtOcc_L_Y, txtRev_L_Y, txtADR_L_Y, txtRevPar_L_Y, txtBasePcnt_L_Y, txtTierPcnt_L_Y)
    End Sub

End Class
