Imports BelroVan.Business.Globals

Partial Public NotInheritable Class Management

    ''' <summary>
    ''' The rate (per one person) of the tier iTier (0 the base rate) of the season and room type
    ''' (SeasonRate), as the tier lists show it; "" when the season has no rate of that tier.
    ''' </summary>
    Public Shared Function StrRatesTierSeasonAndRoomType(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iTier As Integer) As String
        Dim o As Object = Scalar("SELECT RatePerOne FROM SeasonRate WHERE SeasonID = @Season AND RoomTypeID = @RT AND TierLevel = @Tier",
                                 P("@Season", iSeasonID), P("@RT", iRoomTypeID), P("@Tier", iTier))
        If o Is Nothing Then Return ""
        Return Format(CDec(o), "0.00")
    End Function

End Class
