Imports BelroVan.Business.Globals

''' <summary>
''' The yield management tiers of the rates screen (YieldMgtTier: the occupancy each of nine tiers
''' starts at, for a season and room type, none meaning every one; YieldAvdDays: a tier's rate
''' levels by days booked in advance) and the currency conversion of the TwoWay set-up.
''' </summary>
Partial Public NotInheritable Class TwoWay

    ''' <summary>The tier rows of the caller's condition sWhere ("" for all), to edit and hand to UpdateTable.</summary>
    Public Shared Function YieldMgmtTier_Update(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM YieldMgtTier" & If(Trim(sWhere & "") = "", "", " WHERE " & sWhere), "YieldMgtTier")
    End Function

    ''' <summary>The days-in-advance rows of the caller's condition sWhere ("" for all), to edit and hand to UpdateTable.</summary>
    Public Shared Function YieldAdvDay_Update(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM YieldAvdDays" & If(Trim(sWhere & "") = "", "", " WHERE " & sWhere), "YieldAvdDays")
    End Function

    ''' <summary>The tier row of the season (0 or less: none) and room type (-1: none, as the screen reads a room type stored as NULL).</summary>
    Public Shared Function YieldMgtOcc(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT YieldMgtTierID, SeasonID, ISNULL(RoomTypeID, -1) AS RoomTypeID, TierOccPercent1, TierOccPercent2, TierOccPercent3, TierOccPercent4, TierOccPercent5, TierOccPercent6, TierOccPercent7, TierOccPercent8, TierOccPercent9 FROM YieldMgtTier WHERE ISNULL(SeasonID, 0) = @S AND ISNULL(RoomTypeID, -1) = @RT ORDER BY YieldMgtTierID",
                                                                  {P("@S", If(iSeasonID <= 0, 0, iSeasonID)), P("@RT", iRoomTypeID)}, "YieldMgtTier")
    End Function

    ''' <summary>
    ''' The days-in-advance rows of the tier, fewest days first, each with IsComplete1 to IsComplete9: whether every
    ''' rate level is set to open or to close for that occupancy column (RevMan.IsComplete, which the screen shows).
    ''' </summary>
    Public Shared Function YieldMgtDay(ByVal iYieldMgtTierID As Integer) As DataTable
        Dim sComplete As String = ""
        For i As Integer = 1 To 9
            sComplete &= ", CASE WHEN EXISTS (SELECT 1 FROM RateLevel) AND NOT EXISTS (SELECT 1 FROM RateLevel rl WHERE NOT EXISTS (SELECT 1 FROM YieldRateLevelOpenClose oc " &
                         "WHERE oc.YieldAvdDaysID = d.YieldAvdDaysID AND oc.ColumnIndex = " & i & " AND oc.RateLevelID = rl.RateLevelID AND (oc.IsOpen = 1 OR oc.IsClose = 1))) THEN 1 ELSE 0 END AS IsComplete" & i
        Next
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT d.*" & sComplete & " FROM YieldAvdDays d WHERE d.YieldMgtTierID = @T ORDER BY d.NumDaysAdv, d.YieldAvdDaysID",
                                                                  {P("@T", iYieldMgtTierID)}, "YieldAvdDays")
    End Function

    ''' <summary>
    ''' Marks the reservations that have no conversion factor yet with the current one
    ''' (GetCurrencyFactor); with bConvert first converts the rates of the active reservations that
    ''' came from Best Western and were not marked (kept in US dollars) into the local currency.
    ''' Returns the reservations marked.
    ''' </summary>
    Public Shared Function ConvertCurrencies(ByVal bConvert As Boolean) As Integer
        Dim dFactor As Decimal = GetCurrencyFactor()
        Dim db As BelroVan.Data.SQLServerDatabase = BelroVan.Data.DataGlobals.SQLServer
        Const Unmarked As String = "SELECT ResID FROM Reservation WHERE CentralResTypeID = @BW AND ResStatusID IN (1, 3, 4) AND ISNULL(CurrencyFactor, 0) = 0"
        If bConvert AndAlso dFactor <> 0 AndAlso dFactor <> 1 Then
            db.ExecSQL("UPDATE ResRateTier SET RoomRate = RoomRate * @F, OverrideRate = OverrideRate * @F WHERE ResID IN (" & Unmarked & ")",
                       {P("@F", dFactor), P("@BW", CInt(CentralResType.BestWestern))})
            db.ExecSQL("UPDATE Reservation SET OverrideWkdayRate = OverrideWkdayRate * @F, OverrideWkendRate = OverrideWkendRate * @F WHERE ResID IN (" & Unmarked & ")",
                       {P("@F", dFactor), P("@BW", CInt(CentralResType.BestWestern))})
        End If
        Return db.ExecSQL("UPDATE Reservation SET CurrencyFactor = @F WHERE ISNULL(CurrencyFactor, 0) = 0", {P("@F", dFactor)})
    End Function
End Class
