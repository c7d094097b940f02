Imports System.Data.SqlClient
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Models.RevMan

''' <summary>Thrown when the weather for the revenue details cannot be had (settings missing or no connection).</summary>
Public Class RevManWeatherSettingException
    Inherits Exception

    Public Sub New(ByVal sMessage As String)
        MyBase.New(sMessage)
    End Sub
End Class

''' <summary>
''' Revenue management: its setup (general settings, alerts, competitors, rate level tiering,
''' budget, CTA), the daily revenue data (RevMng_Data) with the tier and rate level decisions
''' taken on it, and their action log. Reached as Business.RevMan.X, RevMan.X under
''' Imports BelroVan.Business, or through Imports BelroVan.Business.RevMan.
''' </summary>
Public NotInheritable Class RevMan

    Private Sub New()
    End Sub

    ''' <summary>The tabs of the revenue details screen (frmRevDetail.ChangeTab).</summary>
    Public Enum RevenueManagement
        Details = 2
        CurrentOccupancy = 3
        ProjectedOccupancy = 4
        Competitors = 5
    End Enum

    ''' <summary>The action types of the action log (the change log screen's filter, in its order).</summary>
    Private Enum eAction
        AutoTier = 1
        RateLevelClose = 2
        RateLevelOpen = 3
        SetCTA = 4
    End Enum

    Private Shared Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return Management.Param(sName, oValue)
    End Function

    Private Shared Function Day(ByVal dDate As Date) As String
        Return Management.SqlDay(dDate)
    End Function

    Private Shared Function SelectAll(ByVal sTable As String, ByVal sOrderBy As String) As DataTable
        Return Management.ReadDT("SELECT * FROM [" & sTable & "] ORDER BY " & sOrderBy, sTable)
    End Function

    Private Shared Sub LogAction(ByVal eType As eAction, ByVal dStayDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateLevelID As Integer, ByVal iTierLevel As Integer, ByVal sDescription As String)
        Management.Exec("INSERT INTO [RevMgmtActionLog] (LogDate, StayDate, ActionType, RoomTypeID, RateLevelID, TierLevel, Description, EmployeeID) " &
                        "VALUES (@LogDate, @StayDate, @Type, @RT, @RL, @Tier, @Desc, @Emp)",
                        P("@LogDate", Utility.ServerTimeStamp()), P("@StayDate", Day(dStayDate)), P("@Type", CInt(eType)), P("@RT", iRoomTypeID),
                        P("@RL", iRateLevelID), P("@Tier", iTierLevel), P("@Desc", sDescription), P("@Emp", VM_EmpLogIn.EmployeeID))
    End Sub

#Region "Setup"
    ''' <summary>The general settings (Description, ParamValue): every row for "All", else the row of that Description.</summary>
    Public Shared Function GetRevMgmtSetupGeneralSettings(ByVal sDescription As String) As DataTable
        If String.Compare(sDescription, "All", True) = 0 Then Return SelectAll("tblRevMgmtSetupGeneralSettings", "GeneralSettingID")
        Return Management.ReadDT("SELECT * FROM [tblRevMgmtSetupGeneralSettings] WHERE Description = @Desc", "tblRevMgmtSetupGeneralSettings", P("@Desc", sDescription))
    End Function

    ''' <summary>One general setting's value ("" when it is not set).</summary>
    Public Shared Function GetRevMgmtParam(ByVal sDescription As String) As String
        Dim dt As DataTable = GetRevMgmtSetupGeneralSettings(sDescription)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("ParamValue")) Then Return ""
        Return Trim(CStr(dt.Rows(0)("ParamValue")))
    End Function

    Public Shared Function GetHighOccAlerts() As DataTable
        Return SelectAll("RevMgmtHighOccAlerts", "HighOccAlertID")
    End Function

    Public Shared Function GetPacingThresholdAlerts() As DataTable
        Return SelectAll("RevMgmtPacingThresholdAlerts", "PacingThresholdAlertID")
    End Function

    Public Shared Function GetRevMgmtSetupCompetitors() As DataTable
        Return SelectAll("RevMgmtSetupCompetitors", "CompetitorID")
    End Function

    ''' <summary>
    ''' The hotels: all of them (0), or only those monitored as competitors (1), then, when there
    ''' is one, rows with no name up to the nine competitor names of the rates report (frmRevDetail.RefreshReport).
    ''' </summary>
    Public Shared Function GetHotels(ByVal iMonitoredOnly As Integer) As DataTable
        If iMonitoredOnly = 0 Then Return SelectAll("RevMgmtHotels", "HotelID")
        Dim dt As DataTable = Management.ReadDT("SELECT h.* FROM [RevMgmtHotels] h WHERE h.HotelID IN (SELECT HotelID FROM [RevMgmtSetupCompetitors] WHERE Monitor = 1) ORDER BY h.HotelID", "RevMgmtHotels")
        While dt.Rows.Count > 0 AndAlso dt.Rows.Count < 9
            dt.Rows.Add(dt.NewRow())
        End While
        Return dt
    End Function

    Public Shared Function GetRateLevelTiering() As DataTable
        Return SelectAll("RevMgmtRateLevelTiering", "RateLevelTieringID")
    End Function

    Public Shared Function GetRateLevel() As DataTable
        Return SelectAll("RateLevel", "RateLevelID")
    End Function

    ''' <summary>
    ''' The high occupancy dates of the range: those stored with their reason, and the days the night
    ''' audit closed (NightAuditStatistics) whose occupancy of the rooms in service reached the high
    ''' occupancy level (OccLevelHi) and that have no reason yet; with the Modif flag (0) the screen
    ''' sets on the rows it changes.
    ''' </summary>
    Public Shared Function GetHighOcc(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Dim decHigh As Decimal
        If Not Decimal.TryParse(GetRevMgmtParam("OccLevelHi"), decHigh) Then decHigh = 80D
        Return Management.ReadDT("SELECT HighOccID, HighOccDate, Reason, OneTime, 0 AS Modif FROM [RevMgmtHighOcc] WHERE CONVERT(date, HighOccDate) >= @From AND CONVERT(date, HighOccDate) <= @To " &
                                 "UNION ALL SELECT NULL, s.AuditDate, '', 0, 0 FROM [NightAuditStatistics] s WHERE CONVERT(date, s.AuditDate) >= @From AND CONVERT(date, s.AuditDate) <= @To " &
                                 "AND s.TotalRooms > s.OutOfOrderRooms AND s.OccupiedRooms * 100.0 / (s.TotalRooms - s.OutOfOrderRooms) >= @High " &
                                 "AND NOT EXISTS (SELECT 1 FROM [RevMgmtHighOcc] h WHERE CONVERT(date, h.HighOccDate) = CONVERT(date, s.AuditDate)) ORDER BY HighOccDate",
                                 "RevMgmtHighOcc", P("@From", Day(dStart)), P("@To", Day(dEnd)), P("@High", decHigh))
    End Function

    ''' <summary>Stores the reason and one-time flag of a high occupancy date (replacing the date's row).</summary>
    Public Shared Sub RevMgmt_Setups_HighOcc_InsertUpdateRecord(ByVal oDate As Object, ByVal oReason As Object, ByVal oOneTime As Object)
        Dim sDay As String = Day(CDate(oDate))
        Dim sReason As String = If(IsDBNull(oReason), "", CStr(oReason))
        Dim bOneTime As Boolean = Not IsDBNull(oOneTime) AndAlso CBool(oOneTime)
        If Management.Exec("UPDATE [RevMgmtHighOcc] SET Reason = @Reason, OneTime = @OneTime WHERE CONVERT(date, HighOccDate) = @Day", P("@Reason", sReason), P("@OneTime", bOneTime), P("@Day", sDay)) = 0 Then
            Management.Exec("INSERT INTO [RevMgmtHighOcc] (HighOccDate, Reason, OneTime) VALUES (@Day, @Reason, @OneTime)", P("@Day", sDay), P("@Reason", sReason), P("@OneTime", bOneTime))
        End If
    End Sub

    ''' <summary>
    ''' The budget targets of each day of the month that sMonth (yyyy-M-d) falls in, one row a day
    ''' (days with no targets yet are added with zeros).
    ''' </summary>
    Public Shared Function GetBudget(ByVal sMonth As String) As DataTable
        Dim dMonth As Date = CDate(sMonth)
        Dim dFirst As New Date(dMonth.Year, dMonth.Month, 1)
        Dim d As Date = dFirst
        While d < dFirst.AddMonths(1)
            Management.Exec("INSERT INTO [RevMgmtBudget] (BudgetDate, DOW) SELECT @Day, @DOW WHERE NOT EXISTS (SELECT 1 FROM [RevMgmtBudget] WHERE CONVERT(date, BudgetDate) = @Day)",
                            P("@Day", Day(d)), P("@DOW", d.ToString("ddd", Globalization.CultureInfo.InvariantCulture)))
            d = d.AddDays(1)
        End While
        Return Management.ReadDT("SELECT * FROM [RevMgmtBudget] WHERE CONVERT(date, BudgetDate) >= @From AND CONVERT(date, BudgetDate) < @To ORDER BY BudgetDate", "RevMgmtBudget",
                                 P("@From", Day(dFirst)), P("@To", Day(dFirst.AddMonths(1))))
    End Function

    ''' <summary>The budget targets by month: the months stored and the twelve months of the accounting year (added with zeros).</summary>
    Public Shared Function GetBudgetMonthly() As DataTable
        Dim iYear As Integer = Utility.AccountingTimeStamp().Year
        For iMonth As Integer = 1 To 12
            Management.Exec("INSERT INTO [RevMgmtBudgetMonthly] (BudgetMonth) SELECT @Month WHERE NOT EXISTS (SELECT 1 FROM [RevMgmtBudgetMonthly] WHERE CONVERT(date, BudgetMonth) = @Month)",
                            P("@Month", Day(New Date(iYear, iMonth, 1))))
        Next
        Return SelectAll("RevMgmtBudgetMonthly", "BudgetMonth")
    End Function

    ''' <summary>The SQL of a day's budget occupancy target (weekend target on Friday and Saturday nights).</summary>
    Private Shared Function BudgetOccSQL(ByVal sDayColumn As String) As String
        Return "(SELECT CASE WHEN DATEPART(weekday, " & sDayColumn & ") IN (6, 7) THEN b.WeekendOcc ELSE b.WeekdayOcc END FROM [RevMgmtBudget] b WHERE CONVERT(date, b.BudgetDate) = CONVERT(date, " & sDayColumn & "))"
    End Function

    Public Shared Function GetCTAConfig() As DataTable
        Return SelectAll("RevMgmtCTAConfig", "YieldCTAConfigID")
    End Function

    Public Shared Sub SaveCTAConfig(ByVal dt As DataTable)
        If dt Is Nothing OrElse dt.GetChanges Is Nothing Then Exit Sub
        dt.TableName = "RevMgmtCTAConfig"
        SQLServer.UpdateByDataTable(dt)
        dt.AcceptChanges()
        Dim dr As DataRow = dt.Rows(0)
        LogAction(eAction.SetCTA, Utility.AccountingTimeStamp(), 0, 0, 0, "CTA " & CStr(dr("CTAOccPer")) & "% " & CStr(dr("CTANumDaysAdv")) & " days")
    End Sub
#End Region

#Region "Rate levels to open and close, by days in advance and occupancy column"
    ''' <summary>Every rate level with the open/close choice stored for the days-in-advance row and occupancy column.</summary>
    Public Shared Function GetRateLevelsForGrid(ByVal iYieldAvdDaysID As Integer, ByVal iColumn As Integer) As List(Of RateLevelToOpenClose)
        Dim dt As DataTable = Management.ReadDT("SELECT rl.RateLevelID, rl.Description, oc.IsOpen, oc.IsClose FROM [RateLevel] rl LEFT JOIN [YieldRateLevelOpenClose] oc " &
                                                "ON oc.RateLevelID = rl.RateLevelID AND oc.YieldAvdDaysID = @Row AND oc.ColumnIndex = @Col ORDER BY rl.RateLevelID", "RateLevel",
                                                P("@Row", iYieldAvdDaysID), P("@Col", iColumn))
        Dim lst As New List(Of RateLevelToOpenClose)
        For Each dr As DataRow In dt.Rows
            lst.Add(New RateLevelToOpenClose With {.RateLevelID = CInt(dr("RateLevelID")), .RateLevelDesc = Convert.ToString(dr("Description")),
                    .Open = Not IsDBNull(dr("IsOpen")) AndAlso CBool(dr("IsOpen")), .Close = Not IsDBNull(dr("IsClose")) AndAlso CBool(dr("IsClose"))})
        Next
        Return lst
    End Function

    Public Shared Sub SetRateLevelsFromGrid(ByVal iYieldAvdDaysID As Integer, ByVal iColumn As Integer, ByVal lst As List(Of RateLevelToOpenClose))
        Management.Exec("DELETE FROM [YieldRateLevelOpenClose] WHERE YieldAvdDaysID = @Row AND ColumnIndex = @Col", P("@Row", iYieldAvdDaysID), P("@Col", iColumn))
        For Each o As RateLevelToOpenClose In lst
            Management.Exec("INSERT INTO [YieldRateLevelOpenClose] (YieldAvdDaysID, ColumnIndex, RateLevelID, IsOpen, IsClose) VALUES (@Row, @Col, @RL, @Open, @Close)",
                            P("@Row", iYieldAvdDaysID), P("@Col", iColumn), P("@RL", o.RateLevelID), P("@Open", o.Open), P("@Close", o.Close))
        Next
    End Sub

    ''' <summary>Whether every rate level is set to open or to close.</summary>
    Public Shared Function IsComplete(ByVal lst As List(Of RateLevelToOpenClose)) As Boolean
        If lst Is Nothing OrElse lst.Count = 0 Then Return False
        For Each o As RateLevelToOpenClose In lst
            If Not (o.Open OrElse o.Close) Then Return False
        Next
        Return True
    End Function

    Public Shared Function HasBeenModified(ByVal lst As List(Of RateLevelToOpenClose)) As Boolean
        If lst Is Nothing Then Return False
        For Each o As RateLevelToOpenClose In lst
            If o.IsModified Then Return True
        Next
        Return False
    End Function

    ''' <summary>One line for each rate level set to open or close, e.g. "RACK: Open".</summary>
    Public Shared Function GetRateLevelsToolTip(ByVal iYieldAvdDaysID As Integer, ByVal iColumn As Integer) As String
        Dim sLines As New List(Of String)
        For Each o As RateLevelToOpenClose In GetRateLevelsForGrid(iYieldAvdDaysID, iColumn)
            If o.Open Then sLines.Add(o.RateLevelDesc & ": Open")
            If o.Close Then sLines.Add(o.RateLevelDesc & ": Close")
        Next
        Return String.Join(vbCrLf, sLines)
    End Function
#End Region

#Region "Tiers and rate levels of a day"
    ''' <summary>Sets the rate tier of a day for a room type (0: every room type) and logs it.</summary>
    Public Shared Sub SetNewTierLevel(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iTierLevel As Integer)
        If Management.Exec("UPDATE [RateTierByDate] SET TierLevel = @Tier WHERE CONVERT(date, TierDate) = @Day AND RoomTypeID = @RT", P("@Tier", iTierLevel), P("@Day", Day(dDate)), P("@RT", iRoomTypeID)) = 0 Then
            Management.Exec("INSERT INTO [RateTierByDate] (TierDate, RoomTypeID, TierLevel) VALUES (@Day, @RT, @Tier)", P("@Day", Day(dDate)), P("@RT", iRoomTypeID), P("@Tier", iTierLevel))
        End If
        LogAction(eAction.AutoTier, dDate, iRoomTypeID, 0, iTierLevel, "Tier " & iTierLevel.ToString)
    End Sub

    ''' <summary>The tier chosen for a room type on a day from the tier screens.</summary>
    Public Shared Sub SendUpdateTier(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iTierLevel As Integer)
        SetNewTierLevel(dDate, iRoomTypeID, iTierLevel)
    End Sub

    ''' <summary>Closes a rate level on a day for a room type (-1: every room type) and logs it.</summary>
    Public Shared Sub CloseRateLevel(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateLevelID As Integer)
        SetRateLevelStatus(dDate, iRoomTypeID, iRateLevelID, True)
        LogAction(eAction.RateLevelClose, dDate, iRoomTypeID, iRateLevelID, 0, "Rate level " & iRateLevelID.ToString & " closed")
    End Sub

    Private Shared Sub SetRateLevelStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateLevelID As Integer, ByVal bClosed As Boolean)
        If Management.Exec("UPDATE [RateLevelStatus] SET IsClosed = @Closed WHERE CONVERT(date, StatusDate) = @Day AND RoomTypeID = @RT AND RateLevelID = @RL",
                           P("@Closed", bClosed), P("@Day", Day(dDate)), P("@RT", iRoomTypeID), P("@RL", iRateLevelID)) = 0 Then
            Management.Exec("INSERT INTO [RateLevelStatus] (StatusDate, RoomTypeID, RateLevelID, IsClosed) VALUES (@Day, @RT, @RL, @Closed)",
                            P("@Day", Day(dDate)), P("@RT", iRoomTypeID), P("@RL", iRateLevelID), P("@Closed", bClosed))
        End If
    End Sub

    ''' <summary>
    ''' Records a rate level status change made on the availability screens (status 1 open, any
    ''' other closed) in the revenue management log, from which the revenue reports read it.
    ''' </summary>
    Public Shared Sub Call3rdPartyInterfaces(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iRateLevelID As Integer, ByVal iStatus As Integer, ByVal iNumNights As Integer, ByVal iPrevStatus As Integer)
        If iStatus = iPrevStatus Then Exit Sub
        Dim bOpen As Boolean = (iStatus = 1)
        SetRateLevelStatus(dDate, iRoomTypeID, iRateLevelID, Not bOpen)
        LogAction(If(bOpen, eAction.RateLevelOpen, eAction.RateLevelClose), dDate, iRoomTypeID, iRateLevelID, 0,
                  "Rate level " & iRateLevelID.ToString & If(bOpen, " opened", " closed") & If(iNumNights > 0, " (" & iNumNights.ToString & " nights)", ""))
    End Sub

    ''' <summary>Applies the recommended tier of every day from the accounting date on (latest revenue data).</summary>
    Public Shared Sub UpdateAllRateTiers(ByVal oProgress As IProgressBar)
        Dim dt As DataTable = Management.ReadDT("SELECT ProjectedDate, TierLevelRecommendation FROM [RevMng_Data] WHERE ReportDate = (SELECT MAX(ReportDate) FROM [RevMng_Data]) " &
                                                "AND CONVERT(date, ProjectedDate) >= @Day AND TierLevelRecommendation IS NOT NULL ORDER BY ProjectedDate", "RevMng_Data",
                                                P("@Day", Day(Utility.AccountingTimeStamp())))
        If oProgress IsNot Nothing Then
            oProgress.Maximum = dt.Rows.Count
            oProgress.Value = 0
        End If
        For Each dr As DataRow In dt.Rows
            SetNewTierLevel(CDate(dr("ProjectedDate")), 0, CInt(dr("TierLevelRecommendation")))
            If oProgress IsNot Nothing Then oProgress.PerformStep()
        Next
    End Sub

    ''' <summary>The tier history rows, with the caller's WHERE text.</summary>
    Public Shared Function GetRateTierHistory(ByVal sWhere As String) As DataTable
        Return Management.ReadDT("SELECT * FROM [RevMgmtRateTierHistory] " & sWhere, "RevMgmtRateTierHistory")
    End Function

    ''' <summary>The occupancy level set by hand for a day (OCCLevels: 1 low, 2 medium, 3 high).</summary>
    Public Shared Function GetProjectedOccupancyOverride(ByVal dDate As Date) As DataTable
        Return Management.ReadDT("SELECT * FROM [RevMgmtProjOccOverride] WHERE CONVERT(date, OverrideDate) = @Day", "RevMgmtProjOccOverride", P("@Day", Day(dDate)))
    End Function
#End Region

#Region "Revenue data and reports"
    ''' <summary>The where clause of the days of the week in sDays (Sunday first, "1" for a day taken).</summary>
    Private Shared Function DaysOfWeek(ByVal sColumn As String, ByVal sDays As String) As String
        Dim sIn As New List(Of String)
        For i As Integer = 0 To Math.Min(6, Len(sDays) - 1)
            If sDays(i) = "1"c Then sIn.Add("'" & i.ToString & "'")
        Next
        If sIn.Count = 0 Then Return "1 = 0"
        Return "CONVERT(varchar(1), DATEPART(weekday, " & sColumn & ") - 1) IN (" & String.Join(",", sIn) & ")"
    End Function

    ''' <summary>
    ''' The revenue data of each day from dStart to dEnd on the days of sDays, from the latest
    ''' report (or every report with bAllReports), in the columns' order the revenue details screen
    ''' reads: its twelve own columns (the day, the tier to apply and whether to apply it, the
    ''' occupancy to keep, the new tier's text, the tier in force (0, the base rate, when none is set), "*" for a day with alerts, the
    ''' occupancy on the books, the day's budget occupancy (iBudget 1) or the revenue of the same day
    ''' a year before, the competitors' rate, the estimated occupancy and the weather forecast
    ''' (ProcessWeatherDetails)), then the day's RevMng_Data row from ProjectedDate on, then
    ''' ApplyStatus: 1 when the tier in force is the one recommended. Only the system user sees days
    ''' before the accounting date.
    ''' </summary>
    Public Shared Function GetRevDetails(ByVal dStart As Date, ByVal dEnd As Date, ByVal sDays As String, ByVal iBudget As Integer, ByVal bAllReports As Boolean, ByVal bSystemUser As Boolean) As DataTable
        If Not bSystemUser Then
            Dim dAcct As Date = Utility.AccountingTimeStamp().Date
            If dStart < dAcct Then dStart = dAcct
        End If
        Dim sCompare As String = If(iBudget = 1,
            BudgetOccSQL("d.ProjectedDate"),
            "(SELECT SUM(l.RoomRevenue) FROM [RevMng_Data] l WHERE CONVERT(date, l.ProjectedDate) = DATEADD(year, -1, CONVERT(date, d.ProjectedDate)) AND l.ReportDate = (SELECT MAX(ReportDate) FROM [RevMng_Data] WHERE CONVERT(date, ProjectedDate) = DATEADD(year, -1, CONVERT(date, d.ProjectedDate))))")
        Dim sAlerts As String = "ISNULL(d.AlertMessage1, '') + ISNULL(d.AlertMessage2, '') + ISNULL(d.AlertMessage3, '') + ISNULL(d.AlertMessage4, '') + ISNULL(d.AlertMessage5, '')"
        Dim sApplied As String = "CASE WHEN t.TierLevel IS NOT NULL AND t.TierLevel = d.NewTier THEN 1 ELSE 0 END"
        Dim sSQL As String = "SELECT DATENAME(weekday, d.ProjectedDate) + ' ' + CONVERT(varchar(10), d.ProjectedDate, 101) AS DayDate, " &
                             "ISNULL(CONVERT(varchar(2), d.NewTier), '') AS NewTierEdit, CONVERT(bit, " & sApplied & ") AS ApplyStatusEdit, " &
                             "ISNULL(d.ManualProjectedOcc, d.ProjectedOcc) AS ProjectedOccEdit, " &
                             "CASE WHEN d.NewTier IS NULL THEN '' ELSE 'Tier: ' + CONVERT(varchar(2), d.NewTier) + CHAR(10) + '$ ' + CONVERT(varchar(20), CONVERT(decimal(19,2), ISNULL(d.NewTierRate, 0))) + CHAR(10) END AS NewTierText, " &
                             "ISNULL(t.TierLevel, 0) AS CurrentTier, CASE WHEN " & sAlerts & " <> '' THEN '*' ELSE '' END AS Alerts, d.OnTheBooksOcc AS OnTheBooks, " &
                             sCompare & " AS CompareValue, d.CompetitorRateAvg AS Competitor, ISNULL(d.ManualProjectedOcc, d.ProjectedOcc) AS Estimated, '' AS Weather, " &
                             "d.*, " & sApplied & " AS ApplyStatus FROM [RevMng_Data] d " &
                             "LEFT JOIN [RateTierByDate] t ON CONVERT(date, t.TierDate) = CONVERT(date, d.ProjectedDate) AND t.RoomTypeID = 0 " &
                             "WHERE CONVERT(date, d.ProjectedDate) >= @From AND CONVERT(date, d.ProjectedDate) <= @To AND " & DaysOfWeek("d.ProjectedDate", sDays)
        If Not bAllReports Then sSQL &= " AND d.ReportDate = (SELECT MAX(ReportDate) FROM [RevMng_Data])"
        Dim dt As DataTable = WithWeather(Management.ReadDT(sSQL & " ORDER BY d.ProjectedDate, d.ReportDate", "RevMng_Data", P("@From", Day(dStart)), P("@To", Day(dEnd))))
        For Each dr As DataRow In dt.Rows
            For i As Integer = 1 To 5
                If IsDBNull(dr("AlertMessage" & i)) Then dr("AlertMessage" & i) = ""
            Next
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' The competitor rates of the report sReportDate from the start date for the days of sDays:
    ''' the hotel's own rate of the chosen rate level (index iRate, 1-based column RateN) beside
    ''' the competitors' rates.
    ''' </summary>
    Public Shared Function GetRevDetailsCompReport(ByVal sReportDate As String, ByVal sStartDate As String, ByVal iRate As Integer, ByVal sDays As String) As DataTable
        Return Management.ReadDT("SELECT c.*, d.RackRate FROM [RevMgmtCompetitorRates] c LEFT JOIN [RevMng_Data] d ON CONVERT(date, d.ProjectedDate) = CONVERT(date, c.RateDate) AND CONVERT(date, d.ReportDate) = CONVERT(date, c.ReportDate) " &
                                 "WHERE CONVERT(date, c.ReportDate) = @Report AND CONVERT(date, c.RateDate) >= @Start AND c.RateIndex = @Rate AND " & DaysOfWeek("c.RateDate", sDays) &
                                 " ORDER BY c.RateDate, c.HotelID", "RevMgmtCompetitorRates",
                                 P("@Report", DayOrNull(sReportDate)), P("@Start", DayOrNull(sStartDate)), P("@Rate", iRate))
    End Function

    ''' <summary>The day of a date's text; NULL (matching no day) before the first report, when the report date list is empty.</summary>
    Private Shared Function DayOrNull(ByVal sDate As String) As Object
        If Not IsDate(sDate) Then Return DBNull.Value
        Return Day(CDate(sDate))
    End Function

    ''' <summary>The revenue analysis of the days from dStart to dEnd (latest report).</summary>
    Public Shared Function GetRptAnalysis(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return Management.ReadDT("SELECT d.ProjectedDate, d.ProjectedOcc, d.ManualProjectedOcc, d.RoomRevenue, d.RackRate, d.TierLevelRecommendation, d.NewTier, d.NewTierRate, " &
                                 BudgetOccSQL("d.ProjectedDate") & " AS Budget FROM [RevMng_Data] d " &
                                 "WHERE d.ReportDate = (SELECT MAX(ReportDate) FROM [RevMng_Data]) AND CONVERT(date, d.ProjectedDate) >= @From AND CONVERT(date, d.ProjectedDate) <= @To ORDER BY d.ProjectedDate",
                                 "RptAnalysis", P("@From", Day(dStart)), P("@To", Day(dEnd)))
    End Function

    ''' <summary>The days from dStart to dEnd whose projected occupancy reaches decOccPer percent.</summary>
    Public Shared Function GetRptAnalysis2(ByVal dStart As Date, ByVal dEnd As Date, ByVal decOccPer As Decimal) As DataTable
        Return Management.ReadDT("SELECT d.ProjectedDate, ISNULL(d.ManualProjectedOcc, d.ProjectedOcc) AS ProjectedOcc, d.RoomRevenue, d.RackRate, d.NewTier FROM [RevMng_Data] d " &
                                 "WHERE d.ReportDate = (SELECT MAX(ReportDate) FROM [RevMng_Data]) AND CONVERT(date, d.ProjectedDate) >= @From AND CONVERT(date, d.ProjectedDate) <= @To " &
                                 "AND ISNULL(d.ManualProjectedOcc, d.ProjectedOcc) >= @Occ ORDER BY d.ProjectedDate",
                                 "RptAnalysis2", P("@From", Day(dStart)), P("@To", Day(dEnd)), P("@Occ", decOccPer))
    End Function

    ''' <summary>
    ''' The days from dStart to dEnd whose recommended tier differs from the tier in force, with a
    ''' LineNum column for the screen to number them.
    ''' </summary>
    Public Shared Function RevMgmt_Optimize(ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Return Management.ReadDT("SELECT 0 AS LineNum, d.ProjectedDate, ISNULL(d.ManualProjectedOcc, d.ProjectedOcc) AS ProjectedOcc, t.TierLevel AS CurrentTier, d.TierLevelRecommendation " &
                                 "FROM [RevMng_Data] d LEFT JOIN [RateTierByDate] t ON CONVERT(date, t.TierDate) = CONVERT(date, d.ProjectedDate) AND t.RoomTypeID = 0 " &
                                 "WHERE d.ReportDate = (SELECT MAX(ReportDate) FROM [RevMng_Data]) AND CONVERT(date, d.ProjectedDate) >= @From AND CONVERT(date, d.ProjectedDate) <= @To " &
                                 "AND d.TierLevelRecommendation IS NOT NULL AND ISNULL(t.TierLevel, -1) <> d.TierLevelRecommendation ORDER BY d.ProjectedDate",
                                 "RevMgmt_Optimize", P("@From", Day(dStart)), P("@To", Day(dEnd)))
    End Function

    ''' <summary>
    ''' The action log from dStart to dEnd by log date (iDateFilter 0) or stay date (1), of one
    ''' action type (iActionFilter 1 to 4) or all (0).
    ''' </summary>
    Public Shared Function GetRptActionLog(ByVal dStart As Date, ByVal dEnd As Date, ByVal iDateFilter As Integer, ByVal iActionFilter As Integer) As DataTable
        Dim sDate As String = If(iDateFilter = 1, "StayDate", "LogDate")
        Dim sSQL As String = "SELECT l.*, e.EmpLogIn FROM [RevMgmtActionLog] l LEFT JOIN [SecEmployee] e ON e.EmployeeID = l.EmployeeID WHERE CONVERT(date, l." & sDate & ") >= @From AND CONVERT(date, l." & sDate & ") <= @To"
        Dim oParams As New List(Of SqlParameter) From {P("@From", Day(dStart)), P("@To", Day(dEnd))}
        If iActionFilter > 0 Then sSQL &= " AND l.ActionType = @Type" : oParams.Add(P("@Type", iActionFilter))
        Return Management.ReadDT(sSQL & " ORDER BY l." & sDate & ", l.ActionLogID", "RevMgmtActionLog", oParams.ToArray)
    End Function
#End Region

#Region "Outside services"
    ''' <summary>The appSettings keys of the rate shopping and weather services' addresses.</summary>
    Public Const OTAInsightUrlSetting As String = "OTAInsight.ServiceUrl"
    Public Const WeatherUrlSetting As String = "RevMan.WeatherServiceUrl"

    ''' <summary>The days ahead that revenue management looks at (general setting Forecastdays, else 14).</summary>
    Private Shared Function ForecastDays() As Integer
        Dim iDays As Integer
        If Not Integer.TryParse(GetRevMgmtParam("Forecastdays"), iDays) OrElse iDays <= 0 Then iDays = 14
        Return iDays
    End Function

    ''' <summary>The XML a service answers to a GET of sUrl with the query's name/value pairs.</summary>
    Private Shared Function GetXml(ByVal sUrl As String, ByVal ParamArray aPairs() As String) As XElement
        Dim sb As New Text.StringBuilder(sUrl)
        For i As Integer = 0 To aPairs.Length - 2 Step 2
            sb.Append(If(i = 0 AndAlso Not sUrl.Contains("?"), "?", "&")).Append(aPairs(i)).Append("=").Append(Uri.EscapeDataString(aPairs(i + 1)))
        Next
        Dim oRequest As Net.WebRequest = Net.WebRequest.Create(sb.ToString())
        oRequest.Timeout = 30000
        Using oResponse As Net.WebResponse = oRequest.GetResponse()
            Return XElement.Load(oResponse.GetResponseStream())
        End Using
    End Function

    Private Shared Function Setting(ByVal sKey As String) As String
        Return If(Configuration.ConfigurationManager.AppSettings(sKey), "").Trim()
    End Function

    ''' <summary>
    ''' Fetches the competitors' rates from the OTA Insight rate shopping service (its address
    ''' the appSettings key OTAInsight.ServiceUrl): the rates of the competitive set (general
    ''' setting "Comp Set ID") on the channel ("Channel") and of the rate type ("Rate Type") for
    ''' each day from the accounting date over the forecast days. The answer,
    ''' &lt;rates&gt;&lt;hotel id name&gt;&lt;rate date value/&gt;...&lt;/hotel&gt;...&lt;/rates&gt;,
    ''' becomes the hotels (RevMgmtHotels) and the rates of today's report
    ''' (RevMgmtCompetitorRates, taken again when fetched again). Nothing is fetched while no
    ''' competitive set is set up.
    ''' </summary>
    Public Shared Sub OTAInsight()
        Dim sCompSet As String = GetRevMgmtParam("Comp Set ID")
        If sCompSet = "" Then Exit Sub
        Dim sUrl As String = Setting(OTAInsightUrlSetting)
        If sUrl = "" Then Throw New InvalidOperationException("OTA Insight: the service's address is not set (appSettings " & OTAInsightUrlSetting & ").")
        Dim dFrom As Date = Utility.AccountingTimeStamp().Date
        Dim oRates As XElement = GetXml(sUrl, "compsetId", sCompSet, "ota", GetRevMgmtParam("Channel"), "rateType", GetRevMgmtParam("Rate Type"),
                                        "from", Day(dFrom), "to", Day(dFrom.AddDays(ForecastDays() - 1)))
        Management.Exec("DELETE FROM [RevMgmtCompetitorRates] WHERE ReportDate = @Report", P("@Report", Day(dFrom)))
        For Each oHotel As XElement In oRates.Elements("hotel")
            Dim iHotelID As Integer = CInt(oHotel.Attribute("id"))
            If Management.Exec("UPDATE [RevMgmtHotels] SET HotelName = @Name WHERE HotelID = @ID", P("@Name", CStr(oHotel.Attribute("name"))), P("@ID", iHotelID)) = 0 Then
                Management.Exec("INSERT INTO [RevMgmtHotels] (HotelID, HotelName) VALUES (@ID, @Name)", P("@ID", iHotelID), P("@Name", CStr(oHotel.Attribute("name"))))
            End If
            For Each oRate As XElement In oHotel.Elements("rate")
                Management.Exec("INSERT INTO [RevMgmtCompetitorRates] (ReportDate, RateDate, HotelID, RateIndex, Rate) VALUES (@Report, @Date, @Hotel, 0, @Rate)",
                                P("@Report", Day(dFrom)), P("@Date", CStr(oRate.Attribute("date"))), P("@Hotel", iHotelID),
                                P("@Rate", Decimal.Parse(CStr(oRate.Attribute("value")), Globalization.CultureInfo.InvariantCulture)))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fetches the weather forecast of the property's area (its ZIP code, PropertyInfo.Zip) for
    ''' the revenue details from the weather service (the appSettings key
    ''' RevMan.WeatherServiceUrl), for the forecast days from today. The answer,
    ''' &lt;weather&gt;&lt;forecast date low high condition/&gt;...&lt;/weather&gt;, is kept by day
    ''' (RevMgmtWeather) for GetRevDetails. Fails with RevManWeatherSettingException without the
    ''' ZIP code or the address, or when the service does not answer.
    ''' </summary>
    Public Shared Sub ProcessWeatherDetails(ByVal oAppStarting As Action, ByVal oWait As Action)
        If oWait IsNot Nothing Then oWait()
        Dim dt As DataTable = Management.ReadDT("SELECT Zip FROM [PropertyInfo]", "PropertyInfo")
        Dim sZip As String = If(dt.Rows.Count = 0, "", Trim(dt.Rows(0)("Zip") & ""))
        If sZip = "" Then Throw New RevManWeatherSettingException("The property's ZIP code is not set.")
        Dim sUrl As String = Setting(WeatherUrlSetting)
        If sUrl = "" Then Throw New RevManWeatherSettingException("The weather service's address is not set (appSettings " & WeatherUrlSetting & ").")
        If oAppStarting IsNot Nothing Then oAppStarting()
        Dim oWeather As XElement
        Try
            oWeather = GetXml(sUrl, "location", sZip, "days", CStr(ForecastDays()))
        Catch ex As Exception When TypeOf ex Is Net.WebException OrElse TypeOf ex Is Xml.XmlException
            Throw New RevManWeatherSettingException("The weather service did not answer: " & ex.Message)
        End Try
        For Each oDay As XElement In oWeather.Elements("forecast")
            Dim sDay As String = CStr(oDay.Attribute("date"))
            Management.Exec("DELETE FROM [RevMgmtWeather] WHERE WeatherDate = @Date", P("@Date", sDay))
            Management.Exec("INSERT INTO [RevMgmtWeather] (WeatherDate, Forecast) VALUES (@Date, @Text)", P("@Date", sDay),
                            P("@Text", CStr(oDay.Attribute("condition")) & vbLf & CStr(oDay.Attribute("low")) & " / " & CStr(oDay.Attribute("high"))))
        Next
    End Sub

    ''' <summary>Fills the Weather column of the revenue data: each projected day's forecast (RevMgmtWeather), empty when none is kept.</summary>
    Private Shared Function WithWeather(ByVal dt As DataTable) As DataTable
        Dim dWeather As New Dictionary(Of String, String)
        For Each dr As DataRow In Management.ReadDT("SELECT WeatherDate, Forecast FROM [RevMgmtWeather]", "RevMgmtWeather").Rows
            dWeather(Left(CStr(dr("WeatherDate")), 10)) = dr("Forecast") & ""
        Next
        For Each dr As DataRow In dt.Rows
            Dim sForecast As String = ""
            If Not IsDBNull(dr("ProjectedDate")) AndAlso dWeather.TryGetValue(Day(CDate(dr("ProjectedDate"))), sForecast) Then dr("Weather") = sForecast
        Next
        Return dt
    End Function
#End Region

End Class
