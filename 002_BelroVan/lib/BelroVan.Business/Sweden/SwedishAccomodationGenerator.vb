' Builds the semicolon-separated accommodation statistics for a date range, counting only the
' nights that fall inside it. One query fetches the reservations with status 1 or 2 that overlap
' the range, along with the guest's country. A loop clips each stay to the range and adds up room
' nights, guest nights, arrivals and guest nights per country. FileName derives the matching name
' from the same two dates.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Text
Imports BelroVan.Shared.Contracts

Namespace Sweden.Export

    ''' <summary>
    ''' The accommodation statistics of a period: the room nights, guest nights and arrivals of the
    ''' checked-in and checked-out reservations, then the guest nights by the guest's country. Only
    ''' the nights inside the period count.
    ''' </summary>
    Public Class SwedishAccomodationGenerator
        Implements ISwedishAccomodationGenerator

        Public Function Generate(startDate As Date, endDate As Date) As String Implements ISwedishAccomodationGenerator.Generate
            ' A stay overlaps the range when it arrives on or before the end date and departs
            ' after the start date.
            Dim sSQL As String = "SELECT r.ArrivalDate, r.DepartureDate, r.Adults AS NumAdults, r.Kids AS NumKids, g.CountryCode FROM Reservation r " &
                                 "LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID " &
                                 "WHERE r.ResStatusID IN (1, 2) AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @EndDate) AND CONVERT(date, r.DepartureDate) > CONVERT(date, @StartDate)"
            Dim p() As SqlParameter = {New SqlParameter("@StartDate", startDate.Date), New SqlParameter("@EndDate", endDate.Date)}
            Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, p, "Reservation")

            Dim roomNights, guestNights, arrivals As Integer
            Dim byCountry As New SortedDictionary(Of String, Integer)
            For Each dr As DataRow In dt.Rows
                Dim arrival As Date = CDate(dr("ArrivalDate")).Date
                Dim first As Date = If(arrival < startDate.Date, startDate.Date, arrival)
                ' The end date is inclusive, so departure is capped at the following day. For
                ' range 1st–3rd and a stay from the 30th to the 5th, first is the 1st and last is
                ' the 4th, giving 3 nights.
                Dim last As Date = If(CDate(dr("DepartureDate")).Date > endDate.Date.AddDays(1), endDate.Date.AddDays(1), CDate(dr("DepartureDate")).Date)
                Dim nights As Integer = CInt((last - first).TotalDays)
                ' A null count becomes "" and Val gives 0, so missing adults or kids add no
                ' guests.
                Dim guests As Integer = CInt(Val(dr("NumAdults") & "")) + CInt(Val(dr("NumKids") & ""))
                Dim country As String = Trim(dr("CountryCode") & "")
                ' Guests with no country are counted under "--".
                If country = "" Then country = "--"
                roomNights += nights
                guestNights += nights * guests
                ' Arrivals counts guests, not reservations, and only for stays that begin inside
                ' the range.
                If arrival >= startDate.Date Then arrivals += guests
                If Not byCountry.ContainsKey(country) Then byCountry(country) = 0
                byCountry(country) += nights * guests
            Next

            Dim sb As New StringBuilder
            ' The first line holds start;end;roomNights;guestNights;arrivals, followed by one
            ' country;guestNights line per country in sorted key order.
            sb.AppendLine(String.Join(";", startDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), endDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), roomNights, guestNights, arrivals))
            For Each kv As KeyValuePair(Of String, Integer) In byCountry
                sb.AppendLine(kv.Key & ";" & kv.Value)
            Next
            Return sb.ToString()
        End Function

        Public Function FileName(startDate As Date, endDate As Date) As String Implements ISwedishAccomodationGenerator.FileName
            Return "Accomodations_" & startDate.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & "_" & endDate.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".txt"
        End Function
    End Class

End Namespace
