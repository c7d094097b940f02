Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

''' <summary>
''' The minimum-stay rules of the rates screen (MinNightStay): a rule is a night, a number of
''' nights and a status (eTW_STATUS), kept as one row for each room type (-1 or none: every room
''' type) and discount code it applies to, with the policy codes the CRS gets for it.
''' </summary>
Partial Public NotInheritable Class TwoWay

    Private Shared Function MnsDT(ByVal sSQL As String, ByVal p As SqlParameter(), ByVal sTable As String) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, p, sTable)
    End Function

    ''' <summary>The rule rows from the night dFrom on, to edit and hand to UpdateTable.</summary>
    Public Shared Function MinNightStayUpdate(ByVal dFrom As Date) As DataTable
        Return MnsDT("SELECT * FROM MinNightStay WHERE CONVERT(date, MinNightStayDate) >= CONVERT(date, @From) ORDER BY MinNightStayDate, MinNightStayID", {P("@From", dFrom.Date)}, "MinNightStay")
    End Function

    ''' <summary>The rules from the night dFrom on, one row for each night, number of nights and status, with the rule's description.</summary>
    Public Shared Function MinNightStayDisplay(ByVal dFrom As Date) As DataTable
        Return MnsDT("SELECT MIN(MinNightStayDate) AS MinNightStayDate, ISNULL(MinNumberNights, 0) AS MinNumberNights, MAX(MinNightStayDesc) AS MinNightStayDesc, StatusID FROM MinNightStay " &
                     "WHERE CONVERT(date, MinNightStayDate) >= CONVERT(date, @From) GROUP BY CONVERT(date, MinNightStayDate), ISNULL(MinNumberNights, 0), StatusID ORDER BY CONVERT(date, MinNightStayDate), StatusID, MinNumberNights",
                     {P("@From", dFrom.Date)}, "MinNightStay")
    End Function

    Private Const RuleWhere As String = "CONVERT(date, m.MinNightStayDate) = CONVERT(date, @D) AND m.StatusID = @S AND ISNULL(m.MinNumberNights, 0) = @N"

    ''' <summary>
    ''' The hotel's room types, each ticked (Selected) when the rule of the night, status and number
    ''' of nights has rows for it, with the rule's status and number of nights (StatusID, NumNights)
    ''' that the screen filters on; the screen marks the ones it changes (Modified).
    ''' </summary>
    Public Shared Function MinNightStayRoomTypeList(ByVal dDate As Date, ByVal iStatusID As Integer, ByVal iNights As Integer) As DataTable
        Return MnsDT("SELECT t.RoomTypeID, t.RoomType, ISNULL(t.Description, '') AS Description, " &
                     "CASE WHEN EXISTS (SELECT 1 FROM MinNightStay m WHERE " & RuleWhere & " AND m.RoomTypeID = t.RoomTypeID) THEN 1 ELSE 0 END AS Selected, 0 AS Modified, @S AS StatusID, @N AS NumNights " &
                     "FROM RoomTypeConfig t ORDER BY t.SortOrder, t.RoomType",
                     {P("@D", dDate.Date), P("@S", iStatusID), P("@N", iNights)}, "RoomTypeConfig")
    End Function

    ''' <summary>
    ''' The active discount codes for the rule of the night, status and number of nights and the room
    ''' type (-1: the rows kept for every room type): the rule's row (MinNightStayID, -1 when none),
    ''' ticked when there is one, with its policy codes (0 when none); the screen marks the ones it
    ''' changes (Modified).
    ''' </summary>
    Public Shared Function MinNightStayDCList(ByVal dDate As Date, ByVal iStatusID As Integer, ByVal iRoomTypeID As Integer, ByVal iNights As Integer) As DataTable
        Return MnsDT("SELECT ISNULL(m.MinNightStayID, -1) AS MinNightStayID, dc.DiscountCodeID, dc.DiscountCode, ISNULL(dc.Description, '') AS Description, " &
                     "CASE WHEN m.MinNightStayID IS NULL THEN 0 ELSE 1 END AS Selected, ISNULL(m.WD_ConfirmCodeID, 0) AS WD_ConfirmCodeID, ISNULL(m.WE_ConfirmCodeID, 0) AS WE_ConfirmCodeID, " &
                     "ISNULL(m.WD_CXLCodeID, 0) AS WD_CXLCodeID, ISNULL(m.WE_CXLCodeID, 0) AS WE_CXLCodeID, 0 AS Modified " &
                     "FROM DiscountCode dc LEFT JOIN MinNightStay m ON m.DiscountCodeID = dc.DiscountCodeID AND " & RuleWhere & " AND ISNULL(m.RoomTypeID, -1) = @RT " &
                     "WHERE dc.Active = 1 ORDER BY dc.DiscountCode",
                     {P("@D", dDate.Date), P("@S", iStatusID), P("@N", iNights), P("@RT", iRoomTypeID)}, "DiscountCode")
    End Function

    ''' <summary>
    ''' Deletes the rule's rows of the night, status and number of nights for the room type and the
    ''' discount code (-1: every one). Returns the rows deleted.
    ''' </summary>
    Public Shared Function DeleteMinNightStay(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatusID As Integer, ByVal iNights As Integer) As Integer
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQL("DELETE FROM MinNightStay WHERE MinNightStayID IN (SELECT m.MinNightStayID FROM MinNightStay m WHERE " & RuleWhere &
                                                           " AND (@RT = -1 OR ISNULL(m.RoomTypeID, -1) = @RT) AND (@DC = -1 OR ISNULL(m.DiscountCodeID, -1) = @DC))",
                                                           {P("@D", dDate.Date), P("@S", iStatusID), P("@N", iNights), P("@RT", iRoomTypeID), P("@DC", iDCID)})
    End Function

    ''' <summary>
    ''' The MinNightStayID of the first row of dt (not deleted) for the night, the room type and the
    ''' discount code (-1: a row with none); -1 when there is none.
    ''' </summary>
    Public Shared Function GetMinNightStayIDFrom(ByVal dt As DataTable, ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        If dt Is Nothing Then Return -1
        For Each dr As DataRow In dt.Rows
            If dr.RowState = DataRowState.Deleted OrElse IsDBNull(dr("MinNightStayDate")) Then Continue For
            If CDate(dr("MinNightStayDate")).Date <> dDate.Date Then Continue For
            Dim iRT As Integer = If(IsDBNull(dr("RoomTypeID")), -1, CInt(dr("RoomTypeID")))
            Dim iDC As Integer = If(IsDBNull(dr("DiscountCodeID")), -1, CInt(dr("DiscountCodeID")))
            If iRT = iRoomTypeID AndAlso iDC = iDCID AndAlso Not IsDBNull(dr("MinNightStayID")) Then Return CInt(dr("MinNightStayID"))
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The policy codes (WD_ConfirmCodeID, WE_ConfirmCodeID, WD_CXLCodeID, WE_CXLCodeID) of the
    ''' TwoWay season's allocation row for the room type (-1: any) and the plan code mapped to the
    ''' discount code; no row when there is none. The season already stands for the night.
    ''' </summary>
    Public Shared Function GetConfirmCodesBySeasonRtDiscount(ByVal iTWSeasonID As Integer, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal dDate As Date) As DataTable
        Return MnsDT("SELECT ISNULL(d.WD_ConfirmCodeID, 0) AS WD_ConfirmCodeID, ISNULL(d.WE_ConfirmCodeID, 0) AS WE_ConfirmCodeID, ISNULL(d.WD_CXLCodeID, 0) AS WD_CXLCodeID, ISNULL(d.WE_CXLCodeID, 0) AS WE_CXLCodeID " &
                     "FROM TW_Discount d JOIN TW_PlanCode p ON p.TW_PlanCodeID = d.PlanCodeID WHERE d.TW_SeasonID = @S AND p.DiscountCodeID = @DC AND (@RT = -1 OR d.RoomTypeID = @RT) ORDER BY d.TW_DiscountID",
                     {P("@S", iTWSeasonID), P("@DC", iDCID), P("@RT", iRoomTypeID)}, "TW_Discount")
    End Function
End Class
