Imports BelroVan.Business.Globals

Partial Public NotInheritable Class Concierge

    ''' <summary>
    ''' The revenue-management service's recommendations (RMSRecommendation) for the screen's
    ''' filters: posted and effective date ranges (a date before year 2 leaves the range open), the
    ''' type (1 BAR, 2 STAY; 0 all), the room type and discount code (0 all; discount -1 the rack
    ''' rate), the status (-1 all) and applied (0 all, 1 yes, 2 no). Columns: the ID, type, posted,
    ''' from, thru, discount, room type, tier, status, nights, applied.
    ''' </summary>
    Public Shared Function GetRecommendations(ByVal dPostFrom As Date, ByVal dPostThru As Date, ByVal dEffFrom As Date, ByVal dEffThru As Date,
                                              ByVal iRecmTypeID As Integer, ByVal iRoomTypeID As Integer, ByVal iDiscountCodeID As Integer,
                                              ByVal iStatus As Integer, ByVal iApplied As Integer) As DataTable
        Dim sWhere As New List(Of String)
        Dim lst As New List(Of SqlClient.SqlParameter)
        If dPostFrom.Year > 1 Then
            sWhere.Add("CONVERT(date, PostedDate) BETWEEN CONVERT(date, @PF) AND CONVERT(date, @PT)")
            lst.Add(P("@PF", SqlDate(dPostFrom))) : lst.Add(P("@PT", SqlDate(dPostThru)))
        End If
        If dEffFrom.Year > 1 Then
            sWhere.Add("CONVERT(date, EffectiveFrom) <= CONVERT(date, @ET) AND CONVERT(date, EffectiveThru) >= CONVERT(date, @EF)")
            lst.Add(P("@EF", SqlDate(dEffFrom))) : lst.Add(P("@ET", SqlDate(dEffThru)))
        End If
        If iRecmTypeID > 0 Then sWhere.Add("RecommendationTypeID = @Type") : lst.Add(P("@Type", iRecmTypeID))
        If iRoomTypeID > 0 Then sWhere.Add("RoomTypeID = @RT") : lst.Add(P("@RT", iRoomTypeID))
        If iDiscountCodeID <> 0 Then sWhere.Add("DiscountCodeID = @DC") : lst.Add(P("@DC", iDiscountCodeID))
        If iStatus <> -1 Then sWhere.Add("StatusID = @St") : lst.Add(P("@St", iStatus))
        If iApplied = 1 Then sWhere.Add("Applied = 1")
        If iApplied = 2 Then sWhere.Add("Applied = 0")
        Return QueryDT("SELECT RecommendationID, RecommendationTypeID, PostedDate, EffectiveFrom, EffectiveThru, DiscountCodeID, RoomTypeID, TierLevel, StatusID, Nights, " &
                       "CASE WHEN Applied = 1 THEN 'YES' ELSE 'NO' END AS Applied FROM RMSRecommendation" &
                       If(sWhere.Count = 0, "", " WHERE " & String.Join(" AND ", sWhere)) & " ORDER BY PostedDate DESC, EffectiveFrom", "RMSRecommendation", lst.ToArray())
    End Function

End Class
