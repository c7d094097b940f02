Imports System.IO
Imports System.Text
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

''' <summary>
''' The tourist tax of a folio's guests: the rules a posting was charged by (table
''' TouristTaxChargeBasis), the amount they give, manual postings and the exports.
''' The amount starts at the default tax; the chosen ranges are applied in the settings' order
''' (a range's Percent of the night's room charge or its Amount, then its TaxAmount added (+) or
''' taken off (-)); a personal exemption takes off its Percent; an age or maximum-nights
''' exemption or a refusal to pay makes it 0.
''' </summary>
Public Class TouristTaxService

    Public Function GetRateRanges() As List(Of RateRange)
        Return New RateRangeService().GetRanges()
    End Function

    Public Function GetSeasonRanges() As List(Of SeasonRange)
        Return New SeasonRangeService().GetRanges()
    End Function

    Public Function GetAgeRanges() As List(Of AgeRange)
        Return New AgeRangeService().GetRanges()
    End Function

    Public Function GetLosRanges() As List(Of LOSRange)
        Return New LosRangeService().GetRanges()
    End Function

    Public Function GetPersonnalExemptions() As List(Of ExemptionPersonal)
        Return New PersonalExemptionsService().GetExemptions()
    End Function

    Public Function GetAgeExemptions() As List(Of ExemptionAge)
        Return New AgeExemptionService().GetExemptions()
    End Function

    Public Function GetMaxNightExemptions() As List(Of ExemptionMaxNights)
        Return New MaxNightsExemptionService().GetExemptions()
    End Function

    ''' <summary>The rules of the posting; a basis with only the posting's ID when none were stored.</summary>
    Public Function GetTouristTaxChargeBasis(ByVal iCashTransLogID As Integer) As TouristTaxChargeBasis
        Dim dt As DataTable = DataAccess.Current.Query("SELECT * FROM TouristTaxChargeBasis WHERE CashTransLogID = @p0", iCashTransLogID)
        If dt.Rows.Count = 0 Then Return New TouristTaxChargeBasis With {.CashTransLogID = iCashTransLogID}
        Dim dr As DataRow = dt.Rows(0)
        Return New TouristTaxChargeBasis With {
            .CashTransLogID = iCashTransLogID, .ResRoomMemberID = DataAccess.Field(Of Integer?)(dr, "ResRoomMemberID"),
            .TT_RR_ID = DataAccess.Field(Of Integer?)(dr, "TT_RR_ID"), .TT_SR_ID = DataAccess.Field(Of Integer?)(dr, "TT_SR_ID"),
            .TT_AR_ID = DataAccess.Field(Of Integer?)(dr, "TT_AR_ID"), .TT_LR_ID = DataAccess.Field(Of Integer?)(dr, "TT_LR_ID"),
            .TT_EP_ID = DataAccess.Field(Of Integer?)(dr, "TT_EP_ID"), .TT_EA_ID = DataAccess.Field(Of Integer?)(dr, "TT_EA_ID"),
            .TT_EM_ID = DataAccess.Field(Of Integer?)(dr, "TT_EM_ID"), .RefuseToPay = DataAccess.Field(Of Boolean?)(dr, "RefuseToPay")}
    End Function

    Public Function GetTransLog(ByVal iCashTransLogID As Integer) As CashieringTransLog
        Dim dt As DataTable = DataAccess.Current.Query("SELECT CashTransLogID, PostedDate, PostingAmount, OverrideAmt, OverrideBy FROM CashieringTransLog WHERE CashTransLogID = @p0", iCashTransLogID)
        If dt.Rows.Count = 0 Then Return Nothing
        Dim dr As DataRow = dt.Rows(0)
        Return New CashieringTransLog With {
            .CashTransLogID = iCashTransLogID, .PostedDate = DataAccess.Field(Of Date)(dr, "PostedDate"),
            .PostingAmount = DataAccess.Field(Of Decimal?)(dr, "PostingAmount"), .OverrideAmt = DataAccess.Field(Of Decimal?)(dr, "OverrideAmt"),
            .OverrideBy = DataAccess.Field(Of Integer?)(dr, "OverrideBy")}
    End Function

    ''' <summary>The guests of the reservation (dDate does not narrow them: they stay for the whole reservation).</summary>
    Public Function GetFolioMembers(ByVal iResID As Integer, ByVal dDate As Date) As List(Of FolioMember)
        Return DataAccess.Current.Query("SELECT rm.ResRoomMemberID, m.FirstName, m.LastName FROM ResRoomMember rm INNER JOIN RoomMember m ON m.RoomMemberID = rm.RoomMemberID " &
                                        "WHERE rm.ResID = @p0 ORDER BY rm.ResRoomMemberID", iResID).Rows.Cast(Of DataRow)().Select(AddressOf ToMember).ToList()
    End Function

    ''' <summary>The guest a posting was charged for, or Nothing.</summary>
    Public Function GetFolioMemberByCashTransLogId(ByVal iCashTransLogID As Integer) As FolioMember
        Dim dt As DataTable = DataAccess.Current.Query("SELECT rm.ResRoomMemberID, m.FirstName, m.LastName FROM TouristTaxChargeBasis b INNER JOIN ResRoomMember rm ON rm.ResRoomMemberID = b.ResRoomMemberID " &
                                                       "INNER JOIN RoomMember m ON m.RoomMemberID = rm.RoomMemberID WHERE b.CashTransLogID = @p0", iCashTransLogID)
        Return If(dt.Rows.Count = 0, Nothing, ToMember(dt.Rows(0)))
    End Function

    ''' <summary>The tax of an existing posting under the rules of oBasis, on the room charge of the posting's night.</summary>
    Public Function CalculateTax(ByVal oBasis As TouristTaxChargeBasis) As Decimal
        Dim dt As DataTable = DataAccess.Current.Query("SELECT s.ResID, t.PostedDate FROM CashieringTransLog t INNER JOIN ReservationSubFolio s ON s.ResSubFolioID = t.ResSubFolioID WHERE t.CashTransLogID = @p0",
                                                       oBasis.CashTransLogID.GetValueOrDefault())
        If dt.Rows.Count = 0 Then Return Apply(oBasis, 0D)
        Return Apply(oBasis, RoomCharge(CInt(dt.Rows(0)("ResID")), CDate(dt.Rows(0)("PostedDate"))))
    End Function

    ''' <summary>The tax of a new posting for the guest under the rules of oBasis, on the room charge of the audit date.</summary>
    Public Function CalculateTax(ByVal oMember As FolioMember, ByVal oBasis As TouristTaxChargeBasis) As Decimal
        If oBasis Is Nothing Then Return 0D
        Return Apply(oBasis, RoomCharge(ResIDOf(oMember.ResRoomMemberID), Utility.GetAuditDate()))
    End Function

    ''' <summary>Posts the tourist tax of the guest on folio A of the guest's reservation and stores its rules.</summary>
    Public Sub ManualPostTouristTax(ByVal oMember As FolioMember, ByVal oBasis As TouristTaxChargeBasis, ByVal dAmount As Decimal)
        Dim oInfo As TouristTaxGeneralInfo = New TouristTaxGeneralInfoService().GetTouristTaxGeneralInfo()
        If Not oInfo.AcctCodeID.HasValue Then Throw New InvalidOperationException("No accounting code is set up for the tourist tax.")
        Dim oFolio As Object = DataAccess.Current.Scalar("SELECT TOP 1 ResSubFolioID FROM ReservationSubFolio WHERE ResID = @p0 ORDER BY FolioNumber", ResIDOf(oMember.ResRoomMemberID))
        If oFolio Is Nothing Then Throw New InvalidOperationException("The guest's reservation has no folio.")
        Dim iTrans As Integer = DataAccess.Current.Insert(
            "INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID) SELECT AcctCodeID, Description, @p0, @p1, @p2, @p3 FROM AccountingCode WHERE AcctCodeID = @p4",
            dAmount, Utility.GetAuditDate().Date, Globals.VM_EmpLogIn.EmployeeID, oFolio, oInfo.AcctCodeID.Value)
        If oBasis Is Nothing Then oBasis = New TouristTaxChargeBasis
        oBasis.CashTransLogID = iTrans
        oBasis.ResRoomMemberID = oMember.ResRoomMemberID
        StoreBasis(oBasis)
    End Sub

    ''' <summary>Stores the rules of an existing posting and sets its amount to the tax they give.</summary>
    Public Sub SaveTaxes(ByVal oBasis As TouristTaxChargeBasis)
        StoreBasis(oBasis)
        DataAccess.Current.Execute("UPDATE CashieringTransLog SET PostingAmount = @p0 WHERE CashTransLogID = @p1", CalculateTax(oBasis), oBasis.CashTransLogID.Value)
    End Sub

    ''' <summary>Writes the tourist taxes posted on the audit date to the export file.</summary>
    Public Function ExportTouristTaxes(ByVal dAuditDate As Date) As String
        Return TouristTaxExport.WriteFile(dAuditDate, dAuditDate)
    End Function

    Private Sub StoreBasis(ByVal b As TouristTaxChargeBasis)
        DataAccess.Current.Execute("DELETE FROM TouristTaxChargeBasis WHERE CashTransLogID = @p0 INSERT INTO TouristTaxChargeBasis (CashTransLogID, ResRoomMemberID, TT_RR_ID, TT_SR_ID, TT_AR_ID, TT_LR_ID, TT_EP_ID, TT_EA_ID, TT_EM_ID, RefuseToPay) " &
                                   "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                                   b.CashTransLogID, b.ResRoomMemberID, b.TT_RR_ID, b.TT_SR_ID, b.TT_AR_ID, b.TT_LR_ID, b.TT_EP_ID, b.TT_EA_ID, b.TT_EM_ID, If(b.RefuseToPay.GetValueOrDefault(), 1, 0))
    End Sub

    ''' <summary>The tax under the rules of b on a night whose room charge is dCharge.</summary>
    Private Function Apply(ByVal b As TouristTaxChargeBasis, ByVal dCharge As Decimal) As Decimal
        If b.RefuseToPay.GetValueOrDefault() OrElse b.TT_EA_ID.HasValue OrElse b.TT_EM_ID.HasValue Then Return 0D
        Dim oInfo As TouristTaxGeneralInfo = New TouristTaxGeneralInfoService().GetTouristTaxGeneralInfo()
        Dim aRanges As New List(Of KeyValuePair(Of Integer, Object))
        If b.TT_RR_ID.HasValue Then aRanges.Add(New KeyValuePair(Of Integer, Object)(oInfo.RateOrder, GetRateRanges().FirstOrDefault(Function(r) r.ID = b.TT_RR_ID.Value)))
        If b.TT_SR_ID.HasValue Then aRanges.Add(New KeyValuePair(Of Integer, Object)(oInfo.SeasonOrder, GetSeasonRanges().FirstOrDefault(Function(r) r.ID = b.TT_SR_ID.Value)))
        If b.TT_AR_ID.HasValue Then aRanges.Add(New KeyValuePair(Of Integer, Object)(oInfo.AgeOrder, GetAgeRanges().FirstOrDefault(Function(r) r.ID = b.TT_AR_ID.Value)))
        If b.TT_LR_ID.HasValue Then aRanges.Add(New KeyValuePair(Of Integer, Object)(oInfo.LOSOrder, GetLosRanges().FirstOrDefault(Function(r) r.ID = b.TT_LR_ID.Value)))
        Dim dTax As Decimal = oInfo.DefaultTax.GetValueOrDefault()
        For Each kv As KeyValuePair(Of Integer, Object) In aRanges.OrderBy(Function(k) k.Key)
            Dim r As Object = kv.Value
            If r Is Nothing Then Continue For
            Dim dPercent As Decimal? = r.Percent, dAmount As Decimal? = r.Amount, dAdd As Decimal? = r.TaxAmount
            If dPercent.HasValue Then
                dTax = dCharge * dPercent.Value / 100D
            ElseIf dAmount.HasValue Then
                dTax = dAmount.Value
            End If
            If dAdd.HasValue Then dTax += If(CStr(r.PlusMinus) = "-", -dAdd.Value, dAdd.Value)
        Next
        If b.TT_EP_ID.HasValue Then
            Dim p As ExemptionPersonal = GetPersonnalExemptions().FirstOrDefault(Function(e) e.ID = b.TT_EP_ID.Value)
            If p IsNot Nothing Then dTax -= dTax * p.Percent.GetValueOrDefault() / 100D
        End If
        Return Math.Max(0D, Math.Round(dTax, 2, MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>The room charge of the reservation's night (its rate tier), 0 without one.</summary>
    Private Function RoomCharge(ByVal iResID As Integer, ByVal dNight As Date) As Decimal
        Return CDec(If(DataAccess.Current.Scalar("SELECT " & Reports.NightRate("ResRateTier") & " FROM ResRateTier WHERE ResID = @p0 AND CONVERT(date, TierDate) = CONVERT(date, @p1)", iResID, dNight.Date), 0D))
    End Function

    Private Function ResIDOf(ByVal iResRoomMemberID As Integer) As Integer
        Return CInt(If(DataAccess.Current.Scalar("SELECT ResID FROM ResRoomMember WHERE ResRoomMemberID = @p0", iResRoomMemberID), 0))
    End Function

    Private Shared Function ToMember(ByVal dr As DataRow) As FolioMember
        Return New FolioMember With {.ResRoomMemberID = CInt(dr("ResRoomMemberID")), .FirstName = DataAccess.Field(Of String)(dr, "FirstName"), .LastName = DataAccess.Field(Of String)(dr, "LastName")}
    End Function
End Class

''' <summary>
''' Writes the tourist taxes posted in a date range (postings of the tourist tax's accounting
''' code, not void) with their guest and whether the guest refused to pay, one line each, to a
''' text file in the TouristTax folder of the shared folder.
''' </summary>
Public Class TouristTaxExport

    Public Function Export(ByVal oRange As DateRange) As String
        Return WriteFile(oRange.StartDate, oRange.EndDate)
    End Function

    Friend Shared Function WriteFile(ByVal dFrom As Date, ByVal dTo As Date) As String
        Dim oInfo As TouristTaxGeneralInfo = New TouristTaxGeneralInfoService().GetTouristTaxGeneralInfo()
        Dim dt As DataTable = DataAccess.Current.Query(
            "SELECT t.PostedDate, rmn.RoomNumber, m.LastName, m.FirstName, t.PostingAmount, ISNULL(b.RefuseToPay, 0) AS RefuseToPay FROM CashieringTransLog t " &
            "LEFT JOIN TouristTaxChargeBasis b ON b.CashTransLogID = t.CashTransLogID LEFT JOIN ResRoomMember rm ON rm.ResRoomMemberID = b.ResRoomMemberID " &
            "LEFT JOIN RoomMember m ON m.RoomMemberID = rm.RoomMemberID LEFT JOIN ReservationSubFolio s ON s.ResSubFolioID = t.ResSubFolioID " &
            "LEFT JOIN Reservation r ON r.ResID = s.ResID LEFT JOIN Room rmn ON rmn.RoomID = r.RoomID " &
            "WHERE t.AcctCodeID = @p0 AND t.Void = 0 AND CONVERT(date, t.PostedDate) BETWEEN CONVERT(date, @p1) AND CONVERT(date, @p2) ORDER BY t.PostedDate, t.CashTransLogID",
            oInfo.AcctCodeID.GetValueOrDefault(-1), dFrom, dTo)
        Dim sb As New StringBuilder
        For Each dr As DataRow In dt.Rows
            sb.AppendLine(String.Join(";", CDate(dr("PostedDate")).ToString("yyyy-MM-dd"), DataAccess.Field(Of String)(dr, "RoomNumber"), DataAccess.Field(Of String)(dr, "LastName"),
                                      DataAccess.Field(Of String)(dr, "FirstName"), DataAccess.Field(Of Decimal)(dr, "PostingAmount").ToString("0.00", Globalization.CultureInfo.InvariantCulture),
                                      If(CInt(dr("RefuseToPay")) <> 0, "1", "0")))
        Next
        Dim sFolder As String = Path.Combine(Utility.VM_SharePath(), "TouristTax")
        Directory.CreateDirectory(sFolder)
        Dim sFile As String = Path.Combine(sFolder, String.Format("TouristTax_{0:yyyyMMdd}_{1:yyyyMMdd}.txt", dFrom, dTo))
        File.WriteAllText(sFile, sb.ToString())
        Return sFile
    End Function
End Class
