Imports System.Text.RegularExpressions
Imports BelroVan.Shared.Contracts.Interfaces

''' <summary>A folio the cashiering detail shows: its sub-folio and its kind (1 a reservation's, 2 a group's).</summary>
Public Interface ICashierFolio
    ReadOnly Property FolioID As Integer
    ReadOnly Property FolioType As Integer
End Interface

''' <summary>
''' What a sub-folio's guest must have before the folio is checked out where the invoice is a tax
''' document: in Italy the data of the electronic invoice's customer, in Mexico the CFDI's
''' receiver. Each method gives one message for each thing that is missing; none when all is set.
''' </summary>
Public Class SubFolioValidation

    Private ReadOnly _mexTaxService As IMexTaxService

    Public Sub New(ByVal mexTaxService As IMexTaxService)
        _mexTaxService = mexTaxService
    End Sub

    ''' <summary>The guest the folio is billed to: the sub-folio's, else its reservation's (a group folio: the sub-folio's, else the group's).</summary>
    Private Shared Function FolioGuest(ByVal folio As ICashierFolio) As DataRow
        Dim sGuest As String
        If folio.FolioType = FolioType.Group Then
            sGuest = "SELECT COALESCE(F.GuestHistoryID, G.GuestHistoryID) FROM GroupSubFolio F JOIN GroupAllocation G ON G.GroupAllocationID = F.GroupID WHERE F.GroupSubFolioID = @F"
        Else
            sGuest = "SELECT COALESCE(F.GuestHistoryID, R.GuestHistoryID) FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID WHERE F.ResSubFolioID = @F"
        End If
        Dim dt As DataTable = QueryDT("SELECT GH.*, C.CountryCode AS CountryIsoCode FROM GuestHistory GH LEFT JOIN Country C ON C.CountryID = GH.CountryID WHERE GH.GuestHistoryID = (" & sGuest & ")",
                                      "GuestHistory", P("@F", folio.FolioID))
        Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
    End Function

    Private Shared Function Text(ByVal dr As DataRow, ParamArray aColumns() As String) As String
        For Each sCol As String In aColumns
            If dr.Table.Columns.Contains(sCol) AndAlso Trim(dr(sCol) & "") <> "" Then Return Trim(dr(sCol) & "")
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Italy: the electronic invoice's customer needs a name, an address, a city, a postal code and a
    ''' country; an Italian one also its tax code (16 characters) or VAT number (11 digits).
    ''' </summary>
    Public Function Validate(ByVal folio As ICashierFolio) As List(Of String)
        Dim lst As New List(Of String)
        Dim dr As DataRow = FolioGuest(folio)
        If dr Is Nothing Then
            lst.Add("The folio has no guest to invoice.")
            Return lst
        End If
        If Text(dr, "LastName", "Company") = "" Then lst.Add("The guest's name is missing.")
        If Text(dr, "Address1", "Addr1") = "" Then lst.Add("The guest's address is missing.")
        If Text(dr, "City") = "" Then lst.Add("The guest's city is missing.")
        If Text(dr, "Zip") = "" Then lst.Add("The guest's postal code is missing.")
        If Text(dr, "CountryID") = "" Then lst.Add("The guest's country is missing.")
        If String.Equals(Text(dr, "CountryIsoCode"), "IT", StringComparison.OrdinalIgnoreCase) AndAlso
           Not Regex.IsMatch(UCase(Text(dr, "TaxNumber")), "^([A-Z0-9]{16}|[0-9]{11})$") Then
            lst.Add("The guest's tax code (16 characters) or VAT number (11 digits) is missing or not valid.")
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Mexico: a CFDI receiver's RFC (the folio's tax data, MexTaxFolio) is 3 or 4 letters, 6 digits
    ''' and 3 characters, and comes with the fiscal address (address, city, state). Without an RFC the
    ''' CFDI is made out to the general public's RFC, which needs nothing more.
    ''' </summary>
    Public Function ValidateForMex(ByVal folio As ICashierFolio) As List(Of String)
        Dim lst As New List(Of String)
        Dim info As MexFolioInfo = _mexTaxService.GuestInfo(folio.FolioID, folio.FolioType)
        If info Is Nothing OrElse Trim(If(info.Rfc, "")) = "" Then Return lst
        If Not Regex.IsMatch(UCase(Trim(info.Rfc)), "^[A-ZÑ&]{3,4}[0-9]{6}[A-Z0-9]{3}$") Then lst.Add("The RFC " & Trim(info.Rfc) & " is not valid.")
        If Trim(If(info.Addr1, "")) = "" Then lst.Add("The fiscal address is missing.")
        If Trim(If(info.City, "")) = "" Then lst.Add("The fiscal address's city is missing.")
        If Trim(If(info.State, "")) = "" Then lst.Add("The fiscal address's state is missing.")
        Return lst
    End Function

End Class

''' <summary>
''' Italy: the cash a folio may be paid with. The cash payments that are not void (payment codes
''' of posting type Cash) may not together exceed the cash limit of the Spesometro settings
''' (CashMax, none when 0 or empty); with CashNotEU set the limit does not apply to a guest from a
''' country outside the European Union.
''' </summary>
Public Class MaxChargeValidationService

    Private Shared ReadOnly EUCountries() As String = {"AT", "BE", "BG", "HR", "CY", "CZ", "DK", "EE", "FI", "FR", "DE", "GR", "HU", "IE", "IT", "LV", "LT", "LU",
                                                       "MT", "NL", "PL", "PT", "RO", "SK", "SI", "ES", "SE"}

    ''' <summary>One message when the folio's cash payments are above the limit; none otherwise.</summary>
    Public Function Validate(ByVal iFolioID As Integer, ByVal iFolioType As Integer) As List(Of String)
        Dim lst As New List(Of String)
        Dim dtLimit As DataTable = QueryDT("SELECT CashMax, CashNotEU FROM Spesometro ORDER BY SpesometroID", "Spesometro")
        If dtLimit.Rows.Count = 0 OrElse Not IsNumeric(dtLimit.Rows(0)("CashMax")) OrElse CDec(dtLimit.Rows(0)("CashMax")) <= 0 Then Return lst
        Dim decLimit As Decimal = CDec(dtLimit.Rows(0)("CashMax"))
        Dim sFolioColumn As String = If(iFolioType = FolioType.Group, "GroupSubFolioID", "ResSubFolioID")
        If Not IsDBNull(dtLimit.Rows(0)("CashNotEU")) AndAlso CBool(dtLimit.Rows(0)("CashNotEU")) Then
            Dim sGuest As String = If(iFolioType = FolioType.Group,
                "SELECT COALESCE(F.GuestHistoryID, G.GuestHistoryID) FROM GroupSubFolio F JOIN GroupAllocation G ON G.GroupAllocationID = F.GroupID WHERE F.GroupSubFolioID = @F",
                "SELECT COALESCE(F.GuestHistoryID, R.GuestHistoryID) FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID WHERE F.ResSubFolioID = @F")
            Dim sCountry As String = ScalarStr("SELECT C.CountryCode FROM GuestHistory GH JOIN Country C ON C.CountryID = GH.CountryID WHERE GH.GuestHistoryID = (" & sGuest & ")", P("@F", iFolioID))
            If sCountry <> "" AndAlso Array.IndexOf(EUCountries, UCase(Trim(sCountry))) < 0 Then Return lst
        End If
        Dim oCash As Object = Scalar("SELECT SUM(T.PostingAmount) FROM CashieringTransLog T JOIN AccountingCode A ON A.AcctCodeID = T.AcctCodeID " &
                                     "WHERE T." & sFolioColumn & " = @F AND T.Void = 0 AND A.AcctTypeID = 2 AND A.AcctPostingTypeID = @Cash", P("@F", iFolioID), P("@Cash", CInt(PaymentMethod.Cash)))
        Dim decCash As Decimal = If(oCash Is Nothing, 0D, Math.Abs(CDec(oCash)))
        If decCash > decLimit Then
            lst.Add("The cash payments of this folio (" & Format(decCash, "#,##0.00") & ") are above the cash limit of " & Format(decLimit, "#,##0.00") & ".")
        End If
        Return lst
    End Function

End Class
