' Builds the Italian police report for one arrival date and reads the registration ID from the
' report settings. Records runs a single query and turns each row into a PoliceRecord. Fields
' turns a record into nine strings in a fixed order. CommaDelimited and PlainText both call
' Records and Fields, so both formats carry the same guests in the same field order and differ
' only in layout.
Imports System.Globalization
Imports System.Text
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Services.Common

Namespace Services.Italy

    ''' <summary>
    ''' The police (alloggiati) report of a date: one record for each room member of the
    ''' reservations arriving that day. The guest type is 16 for a guest alone, 17 for the first
    ''' of a reservation with more guests and 19 for the others.
    ''' </summary>
    Public Class ItalyPoliceReportGenerator
        Implements IItalyPoliceReportGenerator

        Public Class PoliceRecord
            Public Property GuestType As Integer
            Public Property ArrivalDate As Date
            Public Property Nights As Integer
            Public Property LastName As String
            Public Property FirstName As String
            Public Property Sex As String
            Public Property DateOfBirth As Date?
            Public Property Country As String
            Public Property DocumentIssuer As String
        End Class

        ''' <summary>The guests arriving on the date, in reservation and member order.</summary>
        Public Function Records(reportDate As Date) As List(Of PoliceRecord)
            ' Joins each reservation to its room members, and Members counts all ResRoomMember
            ' rows of that reservation. Sorting by ResID and then ResRoomMemberID keeps a
            ' reservation's guests together, which the first-guest check below relies on.
            Dim dt As DataTable = DataAccess.Current.Query(
                "SELECT r.ResID, r.ArrivalDate, r.DepartureDate, m.FirstName, m.LastName, m.Gender, m.DateOfBirth, c.CountryName AS Country, i.Description AS Issuer, " &
                "(SELECT COUNT(*) FROM ResRoomMember x WHERE x.ResID = r.ResID) AS Members " &
                "FROM Reservation r INNER JOIN ResRoomMember rm ON rm.ResID = r.ResID INNER JOIN RoomMember m ON m.RoomMemberID = rm.RoomMemberID " &
                "LEFT JOIN Issuer i ON i.IssuerID = m.IssuerID LEFT JOIN Country c ON c.CountryID = m.Country WHERE CONVERT(date, r.ArrivalDate) = CONVERT(date, @p0) ORDER BY r.ResID, rm.ResRoomMemberID", reportDate.Date)
            Dim result As New List(Of PoliceRecord)
            ' -1 makes the first row start a new reservation.
            Dim lastResId As Integer = -1
            For Each dr As DataRow In dt.Rows
                Dim resId As Integer = DataAccess.Field(Of Integer)(dr, "ResID")
                ' True on the first row of each reservation, because rows arrive grouped by ResID.
                Dim first As Boolean = resId <> lastResId
                lastResId = resId
                Dim arrival As Date = DataAccess.Field(Of Date)(dr, "ArrivalDate")
                ' Nights come from the date parts only: arriving on the 3rd and leaving on the 5th
                ' gives 2.
                Dim nights As Integer = CInt((DataAccess.Field(Of Date)(dr, "DepartureDate").Date - arrival.Date).TotalDays)
                Dim gender As String = If(DataAccess.Field(Of String)(dr, "Gender"), "").Trim().ToUpperInvariant()
                ' A reservation with three members yields guest types 17, 19, 19, and one with a
                ' single member yields 16. Nights are clamped to 1..30, so a same-day departure
                ' (0) becomes 1 and a 45-night stay becomes 30. Any gender starting with F after
                ' trimming and upper-casing gives Sex 2; everything else, including empty, gives
                ' 1.
                result.Add(New PoliceRecord With {
                    .GuestType = If(DataAccess.Field(Of Integer)(dr, "Members") <= 1, 16, If(first, 17, 19)),
                    .ArrivalDate = arrival.Date,
                    .Nights = Math.Max(1, Math.Min(30, nights)),
                    .LastName = If(DataAccess.Field(Of String)(dr, "LastName"), ""),
                    .FirstName = If(DataAccess.Field(Of String)(dr, "FirstName"), ""),
                    .Sex = If(gender.StartsWith("F"), "2", "1"),
                    .DateOfBirth = DataAccess.Field(Of Date?)(dr, "DateOfBirth"),
                    .Country = If(DataAccess.Field(Of String)(dr, "Country"), ""),
                    .DocumentIssuer = If(DataAccess.Field(Of String)(dr, "Issuer"), "")})
            Next
            Return result
        End Function

        Private Shared Function Fields(r As PoliceRecord) As String()
            ' This order is the field order of both formats and must stay aligned with the widths
            ' in PlainText. A missing birth date becomes an empty field.
            Return {r.GuestType.ToString(CultureInfo.InvariantCulture), r.ArrivalDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), r.Nights.ToString(CultureInfo.InvariantCulture),
                    r.LastName, r.FirstName, r.Sex, If(r.DateOfBirth.HasValue, r.DateOfBirth.Value.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), ""), r.Country, r.DocumentIssuer}
        End Function

        ''' <summary>One line per guest, the fields separated by commas (quoted when they hold one).</summary>
        Public Function CommaDelimited(reportDate As Date) As String Implements IItalyPoliceReportGenerator.CommaDelimited
            Dim sb As New StringBuilder()
            For Each r As PoliceRecord In Records(reportDate)
                ' A field holding a comma or a quote is wrapped in quotes with its inner quotes
                ' doubled, so a"b becomes "a""b"; other fields are written as they are.
                sb.AppendLine(String.Join(",", Fields(r).Select(Function(f) If(f.Contains(",") OrElse f.Contains(""""), """" & f.Replace("""", """""") & """", f))))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>One fixed-width line per guest: the widths are 2, 10, 2, 50, 30, 1, 10, 30, 30.</summary>
        Public Function PlainText(reportDate As Date) As String Implements IItalyPoliceReportGenerator.PlainText
            Dim widths As Integer() = {2, 10, 2, 50, 30, 1, 10, 30, 30}
            Dim sb As New StringBuilder()
            For Each r As PoliceRecord In Records(reportDate)
                Dim f As String() = Fields(r)
                For i As Integer = 0 To widths.Length - 1
                    ' Left cuts a longer value to its width and PadRight fills a shorter one, so
                    ' every line is 165 characters long.
                    sb.Append(Left(f(i), widths(i)).PadRight(widths(i)))
                Next
                sb.AppendLine()
            Next
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>The property's police report settings (table ItalyPoliceReportConfig).</summary>
    Public Class ItalyPoliceReportService
        Implements IItalyPoliceReportService

        Public Function GetPoliceTaxationRegistrationId() As Integer Implements IItalyPoliceReportService.GetPoliceTaxationRegistrationId
            ' When Scalar gives Nothing, the result is 0.
            Return CInt(If(DataAccess.Current.Scalar("SELECT TOP 1 RegistrationID FROM ItalyPoliceReportConfig"), 0))
        End Function
    End Class

End Namespace
