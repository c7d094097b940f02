Imports BelroVan.Business.Globals

Partial Public Module Utility

    ''' <summary>The night's rate of a ResRateTier row T: its override, else the tier's rate less the plan-code discount.</summary>
    Private Const NIGHT_RATE As String =
        "CASE WHEN ISNULL(T.OverrideRate, 0) <> 0 THEN T.OverrideRate " &
        "WHEN ISNULL(T.DiscountPercentage, 0) <> 0 THEN ROUND(ISNULL(T.RoomRate, 0) - ISNULL(T.RoomRate, 0) * T.DiscountPercentage / 100.0, 2) " &
        "WHEN ISNULL(T.DiscountAmount, 0) <> 0 THEN ISNULL(T.RoomRate, 0) - T.DiscountAmount ELSE ISNULL(T.RoomRate, 0) END"

    ''' <summary>
    ''' The statistics of the nights from dStart to dEnd whose weekday (1 Sunday … 7 Saturday) is
    ''' between iDayFrom and iDayTo, from the reservations' rate nights (ResRateTier, canceled
    ''' reservations left out) and the rooms. One row, read by position: 0 occupancy %, 1 ADR
    ''' (revenue per paid night), 2 WComps (revenue per occupied night, comps included), 3 RevPar,
    ''' 4 PercentOfBase (revenue against the tier-1 rack rate of the nights), 5 PercentOfTier
    ''' (against the rack rate of each night's tier), 6 Adults and 7 Kids (guest nights), 8 AVEG
    ''' (guests per occupied room). With iExcludeTax = 1 and revenue taxes included in the rates
    ''' (PostFlags.RevTaxInclusive), the room revenue taxes are taken out of the amounts.
    ''' </summary>
    Public Function GetStatisticRecapC(ByVal dStart As Date, ByVal dEnd As Date, ByVal iDayFrom As Integer, ByVal iDayTo As Integer, ByVal iExcludeTax As Integer) As DataTable
        Dim dtNights As DataTable = QueryDT("SELECT T.TierDate, R.Adults, R.Kids, " & NIGHT_RATE & " AS Rate, ISNULL(T.RoomRate, 0) AS TierRate, " &
            "ISNULL((SELECT TOP 1 RR.Rate FROM RoomRate RR WHERE RR.RoomTypeID = R.RoomTypeID AND CONVERT(date, RR.RateDate) = CONVERT(date, T.TierDate) AND RR.TierLevel = 1), 0) AS BaseRate " &
            "FROM ResRateTier T JOIN Reservation R ON R.ResID = T.ResID WHERE R.ResStatusID <> 5 " &
            "AND CONVERT(date, T.TierDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) AND CONVERT(date, T.TierDate) >= CONVERT(date, R.ArrivalDate) AND CONVERT(date, T.TierDate) < CONVERT(date, R.DepartureDate) " &
            "AND DATEPART(weekday, T.TierDate) BETWEEN @F AND @T", "Nights",
            P("@S", dStart.Date), P("@E", dEnd.Date), P("@F", iDayFrom), P("@T", iDayTo))

        Dim iNights As Integer = 0
        Dim d As Date = dStart.Date
        While d <= dEnd.Date
            If Weekday(d) >= iDayFrom AndAlso Weekday(d) <= iDayTo Then iNights += 1
            d = d.AddDays(1)
        End While
        Dim nAvailable As Decimal = CDec(iNights) * ScalarInt("SELECT COUNT(*) FROM Room")

        Dim nOccupied, nComps, nRevenue, nBase, nTier, nAdults, nKids As Decimal
        For Each r As DataRow In dtNights.Rows
            nOccupied += 1
            If CDec(r("Rate")) = 0 Then nComps += 1
            nRevenue += CDec(r("Rate"))
            nBase += CDec(r("BaseRate"))
            nTier += CDec(r("TierRate"))
            nAdults += CDec(r("Adults"))
            nKids += CDec(r("Kids"))
        Next
        Dim nPercentOfBase As Decimal = If(nBase = 0, 0D, Math.Round(nRevenue / nBase * 100D, 2))
        Dim nPercentOfTier As Decimal = If(nTier = 0, 0D, Math.Round(nRevenue / nTier * 100D, 2))
        If iExcludeTax = 1 AndAlso Cashiering.IsRevTaxInclusive() Then
            Dim oPercent As Object = Scalar("SELECT SUM(TaxPercent) FROM RevTax WHERE RevAcctCodeID = (SELECT TOP 1 AcctCodeID FROM RoomTypeConfig WHERE AcctCodeID IS NOT NULL ORDER BY RoomTypeID)")
            If oPercent IsNot Nothing Then nRevenue = nRevenue / (1D + CDec(oPercent) / 100D)
        End If

        Dim dt As New DataTable("StatisticRecap")
        For Each sCol As String In {"rmOccPer", "rmADR", "WComps", "RevPar", "PercentOfBase", "PercentOfTier", "Adults", "Kids", "AVEG"}
            dt.Columns.Add(sCol, GetType(Decimal))
        Next
        dt.Rows.Add(If(nAvailable = 0, 0D, Math.Round(nOccupied / nAvailable * 100D, 2)),
                    If(nOccupied - nComps = 0, 0D, Math.Round(nRevenue / (nOccupied - nComps), 2)),
                    If(nOccupied = 0, 0D, Math.Round(nRevenue / nOccupied, 2)),
                    If(nAvailable = 0, 0D, Math.Round(nRevenue / nAvailable, 2)),
                    nPercentOfBase, nPercentOfTier, nAdults, nKids,
                    If(nOccupied = 0, 0D, Math.Round((nAdults + nKids) / nOccupied, 2)))
        Return dt
    End Function

    ''' <summary>
    ''' The same statistics (GetStatisticRecapC) for the same dates a year earlier; iDayOfWeek is
    ''' the screen's choice: 0 all days, 1 Sunday … 7 Saturday.
    ''' </summary>
    Public Function GetSumLY_ForStatics(ByVal dStart As Date, ByVal dEnd As Date, ByVal iDayOfWeek As Integer, ByVal iExcludeTax As Integer) As DataTable
        Dim iFrom As Integer = If(iDayOfWeek = 0, 1, iDayOfWeek)
        Dim iTo As Integer = If(iDayOfWeek = 0, 7, iDayOfWeek)
        Return GetStatisticRecapC(dStart.AddYears(-1), dEnd.AddYears(-1), iFrom, iTo, iExcludeTax)
    End Function

End Module
