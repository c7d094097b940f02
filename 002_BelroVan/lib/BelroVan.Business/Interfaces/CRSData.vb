Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The database reads and writes the central reservation interfaces share: the settings row of
''' an interface type in DeviceInterface_CR, and the plan code table of a channel (TW_PlanCode,
''' SY_PlanCode, ...), whose key column is the table name followed by "ID".
''' </summary>
Friend Module CRSData

    Private ReadOnly Property Db As BelroVan.Data.SQLServerDatabase
        Get
            Return BelroVan.Data.DataGlobals.SQLServer
        End Get
    End Property

    Private Function Param(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    ''' <summary>The settings row of the interface type sType (CR2, CRY, ...); Nothing when there is none.</summary>
    Friend Function SettingsRow(ByVal sType As String) As DataRow
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT * FROM DeviceInterface_CR WHERE [TYPE] = @Type", {Param("@Type", sType)}, "DeviceInterface_CR")
        Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
    End Function

    Friend Function SettingText(ByVal sType As String, ByVal sColumn As String) As String
        Dim dr As DataRow = SettingsRow(sType)
        If dr Is Nothing Then Return ""
        Return Trim(dr(sColumn) & "")
    End Function

    Friend Function SettingInt(ByVal sType As String, ByVal sColumn As String) As Integer
        Dim dr As DataRow = SettingsRow(sType)
        If dr Is Nothing OrElse Not IsNumeric(dr(sColumn)) Then Return 0
        Return CInt(dr(sColumn))
    End Function

    Friend Function SettingFlag(ByVal sType As String, ByVal sColumn As String) As Boolean
        Dim dr As DataRow = SettingsRow(sType)
        Return dr IsNot Nothing AndAlso Not IsDBNull(dr(sColumn)) AndAlso CBool(dr(sColumn))
    End Function

    ''' <summary>The hotel's own currency code (Currency.CountryCode of SystemParam.HomeCurrencyID).</summary>
    Friend Function HomeCurrencyCode() As String
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT c.CountryCode FROM SystemParam s JOIN Currency c ON c.CurrencyID = s.HomeCurrencyID WHERE s.SystemParamID = 1", Nothing, "Currency")
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>Writes the changes of dt back to its table; nothing to write (Nothing) gives 0.</summary>
    Friend Function UpdateTable(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SQLServer.UpdateByDataTable(dt)
    End Function

    ''' <summary>The rows of the plan code table sTable; sWhere is the caller's WHERE clause ("" for all).</summary>
    Friend Function PlanCodes(ByVal sTable As String, ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM [" & sTable & "] " & sWhere & " ORDER BY PlanCode", sTable)
    End Function

    ''' <summary>A flag column (UpdateCRSStatus, UpdateCRSRates, ...) of the plan code sPlanCode; False when there is no such plan.</summary>
    Friend Function PlanCodeFlag(ByVal sTable As String, ByVal sColumn As String, ByVal sPlanCode As String) As Boolean
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT [" & sColumn & "] FROM [" & sTable & "] WHERE PlanCode = @PlanCode", {Param("@PlanCode", Trim(sPlanCode & ""))}, sTable)
        Return dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) AndAlso CBool(dt.Rows(0)(0))
    End Function

    ''' <summary>The plan code mapped to the discount code iDCID; "" when none is.</summary>
    Friend Function PlanCodeByDCID(ByVal sTable As String, ByVal iDCID As Integer) As String
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT PlanCode FROM [" & sTable & "] WHERE DiscountCodeID = @DCID ORDER BY Active DESC", {Param("@DCID", iDCID)}, sTable)
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>The discount code mapped to the plan with key iPlanCodeID; 0 when none is.</summary>
    Friend Function DiscountCodeIDByPlanCodeID(ByVal sTable As String, ByVal iPlanCodeID As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT DiscountCodeID FROM [" & sTable & "] WHERE [" & sTable & "ID] = @ID", {Param("@ID", iPlanCodeID)}, sTable)
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The plan code of the plan with key iPlanCodeID; "" when there is none.</summary>
    Friend Function PlanCodeByPlanCodeID(ByVal sTable As String, ByVal iPlanCodeID As Integer) As String
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT PlanCode FROM [" & sTable & "] WHERE [" & sTable & "ID] = @ID", {Param("@ID", iPlanCodeID)}, sTable)
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>The key of the plan code sPlanCode; 0 when there is none.</summary>
    Friend Function PlanCodeID(ByVal sTable As String, ByVal sPlanCode As String) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT [" & sTable & "ID] FROM [" & sTable & "] WHERE PlanCode = @PlanCode", {Param("@PlanCode", Trim(sPlanCode & ""))}, sTable)
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

#Region "Sale status of a channel"
    ''' <summary>The status sType holds for the day, room type and discount code; 0 (open) when none is kept.</summary>
    Friend Function AvailStatus(ByVal sType As String, ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT StatusID FROM CRS_AvailStatus WHERE [TYPE] = @Type AND CONVERT(date, AvailDate) = CONVERT(date, @Date) AND RoomTypeID = @RT AND DiscountCodeID = @DC",
                                                 {Param("@Type", sType), Param("@Date", dDate.Date), Param("@RT", iRoomTypeID), Param("@DC", iDCID)}, "CRS_AvailStatus")
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>Keeps iStatus (and the minimum nights) as the status sType holds for the day, room type and discount code.</summary>
    Friend Sub SetAvailStatus(ByVal sType As String, ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer, ByVal iMinNights As Integer)
        If Db.ExecSQL("UPDATE CRS_AvailStatus SET StatusID = @Status, MinNights = @Nights WHERE [TYPE] = @Type AND CONVERT(date, AvailDate) = CONVERT(date, @Date) AND RoomTypeID = @RT AND DiscountCodeID = @DC",
                      AvailParams(sType, dDate, iRoomTypeID, iDCID, iStatus, iMinNights)) = 0 Then
            Db.ExecSQL("INSERT INTO CRS_AvailStatus ([TYPE], AvailDate, RoomTypeID, DiscountCodeID, StatusID, MinNights) VALUES (@Type, @Date, @RT, @DC, @Status, @Nights)",
                       AvailParams(sType, dDate, iRoomTypeID, iDCID, iStatus, iMinNights))
        End If
    End Sub

    Private Function AvailParams(ByVal sType As String, ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer, ByVal iMinNights As Integer) As SqlParameter()
        Return {Param("@Type", sType), Param("@Date", dDate.Date), Param("@RT", iRoomTypeID), Param("@DC", iDCID), Param("@Status", iStatus), Param("@Nights", iMinNights)}
    End Function

    ''' <summary>Drops what sType holds for the day; a room type, discount code or status of -1 matches any.</summary>
    Friend Function RemoveAvail(ByVal sType As String, ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer) As Integer
        Return Db.ExecSQL("DELETE FROM CRS_AvailStatus WHERE [TYPE] = @Type AND CONVERT(date, AvailDate) = CONVERT(date, @Date) AND (@RT = -1 OR RoomTypeID = @RT) AND (@DC = -1 OR DiscountCodeID = @DC) AND (@Status = -1 OR StatusID = @Status)",
                          {Param("@Type", sType), Param("@Date", dDate.Date), Param("@RT", iRoomTypeID), Param("@DC", iDCID), Param("@Status", iStatus)})
    End Function

    ''' <summary>
    ''' How many nights in a row, from dDate on, sType holds one of the statuses aStatuses for the
    ''' room type and discount code (bAnyPlan: for any discount code); 0 when dDate holds none of them.
    ''' </summary>
    Friend Function NightsInStatus(ByVal sType As String, ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal bAnyPlan As Boolean, ByVal ParamArray aStatuses() As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT AvailDate, StatusID FROM CRS_AvailStatus WHERE [TYPE] = @Type AND CONVERT(date, AvailDate) >= CONVERT(date, @Date) AND RoomTypeID = @RT AND (@AnyPlan = 1 OR DiscountCodeID = @DC) ORDER BY AvailDate",
                                                 {Param("@Type", sType), Param("@Date", dDate.Date), Param("@RT", iRoomTypeID), Param("@AnyPlan", If(bAnyPlan, 1, 0)), Param("@DC", iDCID)}, "CRS_AvailStatus")
        Dim hDays As New HashSet(Of Date)
        For Each dr As DataRow In dt.Rows
            If Array.IndexOf(aStatuses, CInt(dr("StatusID"))) >= 0 Then hDays.Add(CDate(dr("AvailDate")).Date)
        Next
        Dim iNights As Integer = 0
        While hDays.Contains(dDate.Date.AddDays(iNights))
            iNights += 1
        End While
        Return iNights
    End Function

    ''' <summary>
    ''' The status message for sType over dStart..dEnd (one room type, 0 for all; one plan code,
    ''' "RACK" for the rack rate), in the fields of the program's own room-status messages:
    ''' "start~end~room type~plan~status~nights" (dates MM/dd/yy). "" (nothing to
    ''' send) when the hotel has no ID at the channel, the dates are reversed or no status is given.
    ''' </summary>
    Friend Function StatusMessage(ByVal sType As String, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String,
                                  ByVal sStatus As String, ByVal iNights As Integer) As String
        Dim sHID As String = SettingText(sType, "hotel_id")
        If sHID = "" OrElse dEnd.Date < dStart.Date OrElse Trim(sStatus & "") = "" Then Return ""
        Return String.Join("~", {Format(dStart, "MM/dd/yy"), Format(dEnd, "MM/dd/yy"), CStr(iRoomTypeID),
                                 If(Trim(sPlanCode & "") = "", "RACK", Trim(sPlanCode)), UCase(Trim(sStatus)), CStr(Math.Max(iNights, 1))})
    End Function

    ''' <summary>The name the messages give a kept status (0 open ... 5 closed to arrival).</summary>
    Friend Function StatusName(ByVal iStatus As Integer) As String
        Select Case iStatus
            Case 0 : Return "OPEN"
            Case 1 : Return "SOFT_CLOSE"
            Case 2, 3 : Return "CLOSE"
            Case 4 : Return "MLOS"
            Case 5 : Return "CTA"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Sends the status of every day of dStart..dEnd for the room type (0 for every one kept) and
    ''' the rack rate through fnSend (the channel's send), one message a day; bOpenOnly sends only
    ''' the open days. False when a message could not be built or sent.
    ''' </summary>
    Friend Function SendStatus(ByVal sType As String, ByVal dStart As Date, ByVal dEnd As Date, ByVal iRoomTypeID As Integer, ByVal bOpenOnly As Boolean,
                               ByVal fnSend As Func(Of String, Boolean)) As Boolean
        Dim lRoomTypes As New List(Of Integer)
        If iRoomTypeID > 0 Then
            lRoomTypes.Add(iRoomTypeID)
        Else
            Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT DISTINCT RoomTypeID FROM CRS_AvailStatus WHERE [TYPE] = @Type AND CONVERT(date, AvailDate) >= CONVERT(date, @Start) AND CONVERT(date, AvailDate) <= CONVERT(date, @End)",
                                                     {Param("@Type", sType), Param("@Start", dStart.Date), Param("@End", dEnd.Date)}, "CRS_AvailStatus")
            For Each dr As DataRow In dt.Rows
                lRoomTypes.Add(CInt(dr(0)))
            Next
            If lRoomTypes.Count = 0 Then lRoomTypes.Add(-1)
        End If
        Dim bOK As Boolean = True
        For Each iRT As Integer In lRoomTypes
            Dim dDay As Date = dStart.Date
            While dDay <= dEnd.Date
                Dim iStatus As Integer = AvailStatus(sType, dDay, iRT, -1)
                If Not bOpenOnly OrElse iStatus = TwoWay.eTW_STATUS.Open Then
                    Dim iNights As Integer = 1
                    If iStatus = TwoWay.eTW_STATUS.OTA_SOFT_CLOSE OrElse iStatus = TwoWay.eTW_STATUS.OTA_MLOS Then iNights = NightsInStatus(sType, dDay, iRT, -1, False, iStatus)
                    Dim sMsg As String = StatusMessage(sType, dDay, dDay, iRT, "RACK", StatusName(iStatus), iNights)
                    If sMsg = "" OrElse Not fnSend(sMsg) Then bOK = False
                End If
                dDay = dDay.AddDays(1)
            End While
        Next
        Return bOK
    End Function
#End Region

#Region "Room types of a channel"
    ''' <summary>The hotel's room type mapped to the channel room type iRoomTypeID (key of sTable); 0 when none is.</summary>
    Friend Function VMRoomTypeID(ByVal sTable As String, ByVal iRoomTypeID As Integer) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT VM_RoomTypeID FROM [" & sTable & "] WHERE [" & sTable & "ID] = @ID", {Param("@ID", iRoomTypeID)}, sTable)
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The channel's room type code mapped to the hotel's room type iVMRoomTypeID; "" when none is.</summary>
    Friend Function RoomTypeCodeByVMID(ByVal sTable As String, ByVal iVMRoomTypeID As Integer) As String
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT [" & sTable & "] FROM [" & sTable & "] WHERE VM_RoomTypeID = @ID ORDER BY [" & sTable & "ID]", {Param("@ID", iVMRoomTypeID)}, sTable)
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>
    ''' The channel's room types with the hotel's room type (RoomType), the number of its rooms
    ''' (TotalNumberRooms) and the cutoff the channel season iSeasonID keeps for it (Cutoff and
    ''' Threshold, 0 when none; CutoffID, -1 when none).
    ''' </summary>
    Friend Function RoomTypes(ByVal sTable As String, Optional ByVal iSeasonID As Integer = 0) As DataTable
        Dim sPrefix As String = Left(sTable, Len(sTable) - Len("RoomType"))
        Return Db.ExecSQLReturnDT("SELECT t.*, rtc.RoomType, (SELECT COUNT(*) FROM Room r WHERE r.RoomTypeID = t.VM_RoomTypeID) AS TotalNumberRooms, " &
                                  "ISNULL(c.RTCutoff, 0) AS Cutoff, ISNULL(c.[" & sPrefix & "CutoffID], -1) AS CutoffID, ISNULL(c.Threshold, 0) AS Threshold " &
                                  "FROM [" & sTable & "] t LEFT JOIN RoomTypeConfig rtc ON rtc.RoomTypeID = t.VM_RoomTypeID " &
                                  "LEFT JOIN [" & sPrefix & "Cutoff] c ON c.[" & sPrefix & "SeasonID] = @Season AND c.VM_RoomTypeID = t.VM_RoomTypeID ORDER BY t.[" & sTable & "]",
                                  {Param("@Season", iSeasonID)}, sTable)
    End Function

    ''' <summary>The rows of sTable to edit and hand to UpdateTable: the one with key iRoomTypeID, or all for 0.</summary>
    Friend Function RoomTypeUpdate(ByVal sTable As String, ByVal iRoomTypeID As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT * FROM [" & sTable & "] WHERE @ID = 0 OR [" & sTable & "ID] = @ID", {Param("@ID", iRoomTypeID)}, sTable)
    End Function
#End Region

#Region "Seasons of a channel"
    ''' <summary>
    ''' The channel's seasons (sTable) with the hotel's season each one is (VMSeasonID, StartDate,
    ''' EndDate), by start date; iSeasonID &gt; 0 gives only that channel season.
    ''' </summary>
    Friend Function SeasonView(ByVal sTable As String, ByVal iSeasonID As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT x.*, s.SeasonID AS VMSeasonID, s.StartDate, s.EndDate FROM [" & sTable & "] x JOIN Season s ON s.SeasonID = x.SeasonID " &
                                  "WHERE @ID <= 0 OR x.[" & sTable & "ID] = @ID ORDER BY s.StartDate", {Param("@ID", iSeasonID)}, sTable)
    End Function

    ''' <summary>The rows of sTable to edit and hand to UpdateTable: the one with key iSeasonID, or all for 0.</summary>
    Friend Function SeasonUpdate(ByVal sTable As String, ByVal iSeasonID As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT * FROM [" & sTable & "] WHERE @ID <= 0 OR [" & sTable & "ID] = @ID", {Param("@ID", iSeasonID)}, sTable)
    End Function

    ''' <summary>The hotel's season (Season) that holds dDate; 0 when none does.</summary>
    Friend Function VMSeasonIDFromDate(ByVal dDate As Date) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT SeasonID FROM Season WHERE CONVERT(date, StartDate) <= CONVERT(date, @Date) AND CONVERT(date, EndDate) >= CONVERT(date, @Date) ORDER BY StartDate DESC", {Param("@Date", dDate.Date)}, "Season")
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The channel season (key of sTable) of the hotel's season that holds dDate; 0 when there is none.</summary>
    Friend Function SeasonIDByDate(ByVal sTable As String, ByVal dDate As Date) As Integer
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT x.[" & sTable & "ID] FROM [" & sTable & "] x JOIN Season s ON s.SeasonID = x.SeasonID WHERE CONVERT(date, s.StartDate) <= CONVERT(date, @Date) AND CONVERT(date, s.EndDate) >= CONVERT(date, @Date) ORDER BY s.StartDate DESC",
                                                 {Param("@Date", dDate.Date)}, sTable)
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region

#Region "Discount codes a season offers the channels"
    ''' <summary>Offers the discount code iDCID for the season and room type (VM_YieldSeasonDisc), once.</summary>
    Friend Sub AddSeasonDiscount(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer)
        Db.ExecSQL("INSERT INTO VM_YieldSeasonDisc (SeasonID, RoomTypeID, DiscountCodeID) SELECT @Season, @RT, @DC " &
                   "WHERE NOT EXISTS (SELECT 1 FROM VM_YieldSeasonDisc WHERE SeasonID = @Season AND RoomTypeID = @RT AND DiscountCodeID = @DC)",
                   {Param("@Season", iSeasonID), Param("@RT", iRoomTypeID), Param("@DC", iDCID)})
    End Sub

    ''' <summary>Stops offering the discount code iDCID for the season and room type.</summary>
    Friend Sub DeleteSeasonDiscount(ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer)
        Db.ExecSQL("DELETE FROM VM_YieldSeasonDisc WHERE SeasonID = @Season AND RoomTypeID = @RT AND DiscountCodeID = @DC",
                   {Param("@Season", iSeasonID), Param("@RT", iRoomTypeID), Param("@DC", iDCID)})
    End Sub

    ''' <summary>
    ''' Gives the season iDestSeasonID the discount codes, discounts and rates the season
    ''' iSourceSeasonID offers; what the destination offered before is replaced.
    ''' </summary>
    Friend Sub CopySeasonDiscounts(ByVal iSourceSeasonID As Integer, ByVal iDestSeasonID As Integer)
        If iSourceSeasonID = iDestSeasonID Then Exit Sub
        Dim sCols As String = "RoomTypeID, DiscountCodeID, DiscountPercentage, DiscountAmount, " &
            "RatePerOne_WD, RatePerTwo_WD, RatePerThree_WD, RatePerFour_WD, RatePerFive_WD, RatePerSix_WD, " &
            "RatePerOne_WE, RatePerTwo_WE, RatePerThree_WE, RatePerFour_WE, RatePerFive_WE, RatePerSix_WE, MinNightStay"
        Db.ExecSQL("DELETE FROM VM_YieldSeasonDisc WHERE SeasonID = @Dest", {Param("@Dest", iDestSeasonID)})
        Db.ExecSQL("INSERT INTO VM_YieldSeasonDisc (SeasonID, " & sCols & ") SELECT @Dest, " & sCols & " FROM VM_YieldSeasonDisc WHERE SeasonID = @Source",
                   {Param("@Dest", iDestSeasonID), Param("@Source", iSourceSeasonID)})
    End Sub
#End Region

#Region "Season codes of a channel"
    ''' <summary>
    ''' Gives the hotel's season iDestSeasonID the channel season (sTable) that iSourceSeasonID has,
    ''' with the four policy codes given (0 or less keeps the source's); the destination's own
    ''' channel season is replaced. Nothing happens when the source has none.
    ''' </summary>
    Friend Sub CopyChannelSeason(ByVal sTable As String, ByVal iSourceSeasonID As Integer, ByVal iDestSeasonID As Integer,
                                 ByVal iWDConfirmID As Integer, ByVal iWEConfirmID As Integer, ByVal iWDCXLID As Integer, ByVal iWECXLID As Integer)
        If iSourceSeasonID = iDestSeasonID Then Exit Sub
        Dim dtSource As DataTable = Db.ExecSQLReturnDT("SELECT * FROM [" & sTable & "] WHERE SeasonID = @Season", {Param("@Season", iSourceSeasonID)}, sTable)
        If dtSource.Rows.Count = 0 Then Exit Sub
        Db.ExecSQL("DELETE FROM [" & sTable & "] WHERE SeasonID = @Season", {Param("@Season", iDestSeasonID)})
        Dim dtDest As DataTable = Db.ExecSQLReturnDT("SELECT * FROM [" & sTable & "] WHERE 1 = 0", Nothing, sTable)
        Dim drNew As DataRow = dtDest.NewRow()
        For Each dc As DataColumn In dtDest.Columns
            If dc.ColumnName <> sTable & "ID" Then drNew(dc.ColumnName) = dtSource.Rows(0)(dc.ColumnName)
        Next
        drNew("SeasonID") = iDestSeasonID
        If iWDConfirmID > 0 Then drNew("WD_ConfirmCodeID") = iWDConfirmID
        If iWEConfirmID > 0 Then drNew("WE_ConfirmCodeID") = iWEConfirmID
        If iWDCXLID > 0 Then drNew("WD_CXLCodeID") = iWDCXLID
        If iWECXLID > 0 Then drNew("WE_CXLCodeID") = iWECXLID
        dtDest.Rows.Add(drNew)
        SQLServer.UpdateByDataTable(dtDest)
    End Sub

    ''' <summary>
    ''' The confirmation (bCancel False) or cancellation policy code id that the channel season
    ''' (sTable) of the hotel's season holding dArrival gives a weekday or weekend arrival; 0 when
    ''' that season has none.
    ''' </summary>
    Friend Function SeasonPolicyCodeID(ByVal sTable As String, ByVal dArrival As Date, ByVal bWeekend As Boolean, ByVal bCancel As Boolean) As Integer
        Dim sColumn As String = If(bWeekend, "WE_", "WD_") & If(bCancel, "CXLCodeID", "ConfirmCodeID")
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT x.[" & sColumn & "] FROM [" & sTable & "] x JOIN Season s ON s.SeasonID = x.SeasonID WHERE CONVERT(date, s.StartDate) <= CONVERT(date, @Date) AND CONVERT(date, s.EndDate) >= CONVERT(date, @Date) ORDER BY s.StartDate DESC",
                                                 {Param("@Date", dArrival.Date)}, sTable)
        If dt.Rows.Count = 0 OrElse Not IsNumeric(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The text of a policy code: ConfCode of sPrefix_ConfirmationCode (bCancel False) or CodeDesc of sPrefix_CXLCode; "" when there is none.</summary>
    Friend Function PolicyCodeText(ByVal sPrefix As String, ByVal iCodeID As Integer, ByVal bCancel As Boolean) As String
        Dim sTable As String = sPrefix & If(bCancel, "_CXLCode", "_ConfirmationCode")
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT [" & If(bCancel, "CodeDesc", "ConfCode") & "] FROM [" & sTable & "] WHERE [" & sTable & "ID] = @ID", {Param("@ID", iCodeID)}, sTable)
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>The id of the policy code whose text (ConfCode or CodeDesc) is sText; 0 when there is none.</summary>
    Friend Function PolicyCodeID(ByVal sPrefix As String, ByVal sText As String, ByVal bCancel As Boolean) As Integer
        Dim sTable As String = sPrefix & If(bCancel, "_CXLCode", "_ConfirmationCode")
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT [" & sTable & "ID] FROM [" & sTable & "] WHERE [" & If(bCancel, "CodeDesc", "ConfCode") & "] = @Text", {Param("@Text", Trim(sText & ""))}, sTable)
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function
#End Region

#Region "Cutoffs of a channel season"
    ''' <summary>The cutoff rows (sPrefix_Cutoff) of the channel season iSeasonID, to edit and hand to UpdateTable.</summary>
    Friend Function CutoffBySeason(ByVal sPrefix As String, ByVal iSeasonID As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT * FROM [" & sPrefix & "_Cutoff] WHERE [" & sPrefix & "_SeasonID] = @ID", {Param("@ID", iSeasonID)}, sPrefix & "_Cutoff")
    End Function
#End Region

#Region "Plan codes a channel season offers"
    ''' <summary>
    ''' The allocation rows (sPrefix_Discount) of the channel season iSeasonID, to edit and hand to
    ''' UpdateTable: those of the room type iRoomTypeID (iKind 0), or of every other room type (iKind 1).
    ''' </summary>
    Friend Function SeasonDiscounts(ByVal sPrefix As String, ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iKind As Integer) As DataTable
        Return Db.ExecSQLReturnDT("SELECT * FROM [" & sPrefix & "_Discount] WHERE [" & sPrefix & "_SeasonID] = @Season AND ((@Kind = 1 AND RoomTypeID <> @RT) OR (@Kind <> 1 AND RoomTypeID = @RT))",
                                  {Param("@Season", iSeasonID), Param("@RT", iRoomTypeID), Param("@Kind", iKind)}, sPrefix & "_Discount")
    End Function

    ''' <summary>
    ''' Every active plan code of the channel with what the channel season iSeasonID offers for the
    ''' room type: its allocation row (sPrefix_DiscountID, -1 when there is none), the rooms
    ''' allocated and the four policy codes (the allocation's, else the season's, else 0), with the
    ''' plan's discount code (DiscountCode).
    ''' </summary>
    Friend Function PlanCodesBySeasonRT(ByVal sPrefix As String, ByVal iSeasonID As Integer, ByVal iRoomTypeID As Integer) As DataTable
        Dim sCodes As String = ""
        For Each sCode As String In {"WD_ConfirmCodeID", "WE_ConfirmCodeID", "WD_CXLCodeID", "WE_CXLCodeID"}
            sCodes &= "ISNULL(d." & sCode & ", ISNULL(s." & sCode & ", 0)) AS " & sCode & ", "
        Next
        Return Db.ExecSQLReturnDT("SELECT p.*, ISNULL(dc.DiscountCode, '') AS DiscountCode, @Season AS [" & sPrefix & "_SeasonID], @RT AS RoomTypeID, " & sCodes &
                                  "ISNULL(d.[" & sPrefix & "_DiscountID], -1) AS [" & sPrefix & "_DiscountID], ISNULL(d.Allocated, 0) AS Allocated " &
                                  "FROM [" & sPrefix & "_PlanCode] p " &
                                  "LEFT JOIN [" & sPrefix & "_Discount] d ON d.PlanCodeID = p.[" & sPrefix & "_PlanCodeID] AND d.[" & sPrefix & "_SeasonID] = @Season AND d.RoomTypeID = @RT " &
                                  "LEFT JOIN [" & sPrefix & "_Season] s ON s.[" & sPrefix & "_SeasonID] = @Season " &
                                  "LEFT JOIN DiscountCode dc ON dc.DiscountCodeID = p.DiscountCodeID " &
                                  "WHERE p.Active = 1 ORDER BY p.PlanCode",
                                  {Param("@Season", iSeasonID), Param("@RT", iRoomTypeID)}, sPrefix & "_PlanCode")
    End Function

    ''' <summary>
    ''' The active plan code of the discount code iDCID that the channel season of the hotel's
    ''' season iVMSeasonID offers for the room type; "" when it offers none.
    ''' </summary>
    Friend Function ActivePlanCodeByDCID(ByVal sPrefix As String, ByVal iDCID As Integer, ByVal iVMSeasonID As Integer, ByVal iRoomTypeID As Integer) As String
        Dim dt As DataTable = Db.ExecSQLReturnDT("SELECT p.PlanCode FROM [" & sPrefix & "_PlanCode] p " &
                                                 "JOIN [" & sPrefix & "_Discount] d ON d.PlanCodeID = p.[" & sPrefix & "_PlanCodeID] " &
                                                 "JOIN [" & sPrefix & "_Season] s ON s.[" & sPrefix & "_SeasonID] = d.[" & sPrefix & "_SeasonID] " &
                                                 "WHERE p.Active = 1 AND p.DiscountCodeID = @DC AND s.SeasonID = @Season AND d.RoomTypeID = @RT ORDER BY p.PlanCode",
                                                 {Param("@DC", iDCID), Param("@Season", iVMSeasonID), Param("@RT", iRoomTypeID)}, sPrefix & "_PlanCode")
        If dt.Rows.Count = 0 Then Return ""
        Return Trim(dt.Rows(0)(0) & "")
    End Function

    ''' <summary>
    ''' Drops what the channel's seasons offer for the hotel room type mapped to the channel room
    ''' type iRoomTypeID (key of sPrefix_RoomType): the plan iPlanCodeID's allocations, or all for 0.
    ''' </summary>
    Friend Function RemoveRoomTypeAllocations(ByVal sPrefix As String, ByVal sRoomTypeTable As String, ByVal iRoomTypeID As Integer, ByVal iPlanCodeID As Integer) As Integer
        Dim iVMRoomTypeID As Integer = VMRoomTypeID(sRoomTypeTable, iRoomTypeID)
        If iVMRoomTypeID = 0 Then Return 0
        Return Db.ExecSQL("DELETE FROM [" & sPrefix & "_Discount] WHERE RoomTypeID = @RT AND (@Plan <= 0 OR PlanCodeID = @Plan)",
                          {Param("@RT", iVMRoomTypeID), Param("@Plan", iPlanCodeID)})
    End Function
#End Region

End Module
