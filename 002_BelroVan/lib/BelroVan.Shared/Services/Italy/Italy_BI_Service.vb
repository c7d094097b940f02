' Builds a day's CSV summary in two sections: one stay-count line, then one line per accounting
' code. Generate runs two queries and only returns text. Export reads the share path from
' SystemParam and is the only part that writes to disk.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports BelroVan.Shared.Services.Common

Namespace Services.Italy.BusinessIntelligence

    ''' <summary>
    ''' The business intelligence export of a day: the rooms occupied, arrivals, departures and
    ''' guests, then the postings of the day by accounting code. Written as
    ''' &lt;share&gt;Reports\BusinessIntelligence\BI_yyyyMMdd.csv.
    ''' </summary>
    Public Class Italy_BI_Service

        Public Function Generate(exportDate As Date) As String
            Dim day As Date = exportDate.Date
            Dim sb As New StringBuilder()
            ' Counts only reservations with status 2 or 3. A stay is occupied from its arrival day
            ' up to, but not including, its departure day: arriving on the 1st and leaving on the
            ' 3rd counts on the 1st and 2nd, and the departure counts on the 3rd.
            Dim stays As DataTable = DataAccess.Current.Query(
                "SELECT SUM(CASE WHEN CONVERT(date, ArrivalDate) <= CONVERT(date, @p0) AND CONVERT(date, DepartureDate) > CONVERT(date, @p0) THEN 1 ELSE 0 END) AS RoomsOccupied, " &
                "SUM(CASE WHEN CONVERT(date, ArrivalDate) = CONVERT(date, @p0) THEN 1 ELSE 0 END) AS Arrivals, " &
                "SUM(CASE WHEN CONVERT(date, DepartureDate) = CONVERT(date, @p0) THEN 1 ELSE 0 END) AS Departures, " &
                "SUM(CASE WHEN CONVERT(date, ArrivalDate) <= CONVERT(date, @p0) AND CONVERT(date, DepartureDate) > CONVERT(date, @p0) THEN ISNULL(Adults, 0) + ISNULL(Kids, 0) ELSE 0 END) AS Guests " &
                "FROM Reservation WHERE ResStatusID IN (2, 3)", day)
            ' An aggregate without GROUP BY always returns one row. On a day with no matching
            ' reservations the sums are NULL, and Field gives 0.
            Dim dr As DataRow = stays.Rows(0)
            sb.AppendLine("Date,RoomsOccupied,Arrivals,Departures,Guests")
            sb.AppendLine(String.Join(",", day.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture),
                                      DataAccess.Field(Of Integer)(dr, "RoomsOccupied"), DataAccess.Field(Of Integer)(dr, "Arrivals"),
                                      DataAccess.Field(Of Integer)(dr, "Departures"), DataAccess.Field(Of Integer)(dr, "Guests")))
            sb.AppendLine("AcctCode,Description,Amount")
            ' Voided postings are skipped, and an override amount replaces the posted amount where
            ' one is set.
            For Each p As DataRow In DataAccess.Current.Query(
                "SELECT a.AcctCode, a.Description, SUM(ISNULL(t.OverrideAmt, t.PostingAmount)) AS Amount FROM CashieringTransLog t INNER JOIN AccountingCode a ON a.AcctCodeID = t.AcctCodeID " &
                "WHERE CONVERT(date, t.PostedDate) = CONVERT(date, @p0) AND ISNULL(t.Void, 0) = 0 GROUP BY a.AcctCode, a.Description ORDER BY a.AcctCode", day).Rows
                ' The description is always quoted with its inner quotes doubled; the code is
                ' written as it is.
                sb.AppendLine(String.Join(",", DataAccess.Field(Of String)(p, "AcctCode"), """" & If(DataAccess.Field(Of String)(p, "Description"), "").Replace("""", """""") & """",
                                          DataAccess.Field(Of Decimal)(p, "Amount").ToString("0.00", CultureInfo.InvariantCulture)))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Writes the day's export into the share path's Reports\BusinessIntelligence folder; returns the file.</summary>
        Public Function Export(exportDate As Date) As String
            Dim share As String = CStr(If(DataAccess.Current.Scalar("SELECT TOP 1 SharePath FROM SystemParam"), ""))
            Dim folder As String = Path.Combine(share, "Reports", "BusinessIntelligence")
            Directory.CreateDirectory(folder)
            Dim file As String = Path.Combine(folder, "BI_" & exportDate.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".csv")
            ' Writes UTF-8 with a byte-order mark and replaces any earlier export of the same day.
            IO.File.WriteAllText(file, Generate(exportDate), Encoding.UTF8)
            Return file
        End Function
    End Class

End Namespace
