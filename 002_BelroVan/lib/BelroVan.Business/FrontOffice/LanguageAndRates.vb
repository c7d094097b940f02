Imports System.Runtime.CompilerServices
Imports BelroVan.Business.Globals

Partial Public NotInheritable Class LanguagePreference

    ''' <summary>
    ''' The language of a card authorization's receipt: the language of the reservation folio the
    ''' authorization was taken for (iFolioType 1), else the default.
    ''' </summary>
    Public Shared Function GetLanguageIDByCCAuthDtlID(ByVal iFolioType As Integer, ByVal iCCAuthDtlID As Integer) As Integer
        Dim iSubFolio As Integer = ScalarInt("SELECT A.ResSubFolioID FROM CCAuthDtl D JOIN CCAuth A ON A.CCAuthID = D.CCAuthID WHERE D.CCAuthDtlID = @ID", P("@ID", iCCAuthDtlID))
        If iSubFolio > 0 Then Return GetLanguageIDBySubFolioID(iFolioType, iSubFolio)
        Return GetDefaultLanguageID()
    End Function

End Class

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' The rack rate of a room type on a night at a tier (RoomRate) for iPersons people: the rate,
    ''' plus the extra person charge for each person above two; without a RoomRate night, the rate
    ''' for iPersons of the season holding the night (SeasonRate) at the highest of its tiers up to
    ''' the one given. 0 when the night has no rate.
    ''' </summary>
    Public Shared Function GetRateByTier(ByVal dDate As Object, ByVal iRoomTypeID As Integer, ByVal iPersons As Integer, ByVal iTierLevel As Object) As Decimal
        Dim dt As DataTable = QueryDT("SELECT Rate, ISNULL(ExtraPerson, 0) AS ExtraPerson FROM RoomRate WHERE RoomTypeID = @RT AND CONVERT(date, RateDate) = CONVERT(date, @D) AND TierLevel = @Tier",
                                      "RoomRate", P("@RT", iRoomTypeID), P("@D", SqlDate(CDate(dDate))), P("@Tier", CInt(iTierLevel)))
        If dt.Rows.Count > 0 Then Return CDec(dt.Rows(0)("Rate")) + CDec(dt.Rows(0)("ExtraPerson")) * Math.Max(0, iPersons - 2)
        Dim sCol As String = "R.RatePer" & {"One", "Two", "Three", "Four", "Five", "Six"}(Math.Min(6, Math.Max(1, iPersons)) - 1)
        dt = QueryDT("SELECT TOP 1 " & sCol & " AS Rate FROM SeasonRate R JOIN Season S ON S.SeasonID = R.SeasonID WHERE R.RoomTypeID = @RT AND CONVERT(date, S.StartDate) <= CONVERT(date, @D) " &
                     "AND CONVERT(date, S.EndDate) >= CONVERT(date, @D) AND R.TierLevel <= @Tier AND " & sCol & " IS NOT NULL ORDER BY R.TierLevel DESC",
                     "SeasonRate", P("@RT", iRoomTypeID), P("@D", SqlDate(CDate(dDate))), P("@Tier", CInt(iTierLevel)))
        Return If(dt.Rows.Count = 0, 0D, CDec(dt.Rows(0)("Rate")))
    End Function

End Class

''' <summary>The lists of the combo boxes shown in the user's language.</summary>
Public Module TranslationExtensions

    ''' <summary>The combo list with each entry's text translated (entries without a translation keep theirs); the same list is returned.</summary>
    <Extension()>
    Public Function TranslatedComboArrayList(ByVal arr As ArrayList) As ArrayList
        If arr Is Nothing Then Return arr
        For Each o As Object In arr
            Dim ca As ComboArray = TryCast(o, ComboArray)
            If ca IsNot Nothing Then ca.Description = Translate.Translate_sStr(ca.Description, False)
        Next
        Return arr
    End Function

End Module
