' Sets up the revenue-detail form's data and views for a chosen start date. LoadGeneralSettings
' derives the start date from the night-audit date and the month-navigation mode, then pins four
' calendars to four consecutive months. On the first load it also reads general settings (forecast
' days, room type, budget vs. historical) and the available report dates. LoadDetails then filters
' the shared mdtRevDetails table to the range from mdStartDate to mdEndDisplayDate and lays out
' grdRevDetails, so it needs those dates and miBudget to be set first. The two occupancy report
' loaders share GetDataForOccupancyReport, and LoadCompetitors builds a weekday mask for the
' competitor report. Option Compare Text makes every string "=" and Select Case match in this file
' case-insensitive.
Option Compare Text
#Region "Imports"

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business
Imports CrystalDecisions.Shared
Imports System.Math

#End Region
Partial Public Class frmRevDetail
    Inherits System.Windows.Forms.Form

#Region "Load Initial Data on form load event"
    Private Sub LoadDetails()
        ' Stays True while the grid is rebound and restyled so that event handlers can tell a
        ' programmatic reload from a user edit; it is cleared at the very end.
        mbLoadingDtls = True
        ' The wait cursor, Refresh and DoEvents repaint the form before the slow rebind and layout
        ' below.
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        Windows.Forms.Application.DoEvents()
        MonthCal.Refresh() 'This clears the screen elements behind the calendar when using a previous month.
        CtrlMonthCalendar1.Refresh() 'This clears the screen elements behind the calendar when using a previous month.
        CtrlMonthCalendar2.Refresh() 'This clears the screen elements behind the calendar when using a previous month.
        CtrlMonthCalendar3.Refresh() 'This clears the screen elements behind the calendar when using a previous month.
        Dim sFilter As String

        Dim style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        style5.WrapText = True

        'Filter the grid rows to the displayed date range
        sFilter = "ProjectedDate >= #" & mdStartDate.ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "# And ProjectedDate <= #" & mdEndDisplayDate.ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#"
        ' The date filter is inclusive at both ends and formatted as MM/dd/yy with the invariant
        ' culture, because DataView RowFilter reads #...# literals in invariant format; for
        ' example 3 Feb 2024 becomes #02/03/24#. Status index 1 also keeps only rows with a
        ' NewTierEdit value that is not empty.
        If cboStatus.SelectedIndex = 1 Then sFilter = sFilter & " AND NewTierEdit <> ''"
        ' The grid bound below shows the table's DefaultView, so this filter decides which rows
        ' appear.
        mdtRevDetails.DefaultView.RowFilter = sFilter
        With grdRevDetails
            .DataSource = mdtRevDetails
            ' Passing True keeps the existing column layout instead of rebuilding the columns from
            ' the data source, so the positional setup below still applies.
            .Rebind(True) 'Need this in here so when changing months the grid is cleared first.
            Dim i As Integer
            ' Word wrap applies to every cell in the split, and column 8 gets it again further
            ' down; together with the 70-pixel row height it lets long text show on several lines.
            .Splits(0).AddCellStyle(CellStyleFlag.AllCells, style5)

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' Column indexes are positions in mdtRevDetails, so a change to that table's column
            ' order shifts every width, lock, caption and style set here.
            .Splits(0).DisplayColumns(0).Width = 100
            .Splits(0).DisplayColumns(1).Width = 35
            .Splits(0).DisplayColumns(2).Width = 25
            .Splits(0).DisplayColumns(3).Width = 35
            .Splits(0).DisplayColumns(3).Visible = False 'Is not being used.
            .Splits(0).DisplayColumns(4).Width = ALERTMESSAGE3_COL
            .Splits(0).DisplayColumns(5).Width = 65
            .Splits(0).DisplayColumns(6).Width = 18
            .Splits(0).DisplayColumns(7).Width = 70
            .Splits(0).DisplayColumns(8).Width = 80
            .Splits(0).DisplayColumns(8).AddCellStyle(CellStyleFlag.AllCells, style5)
            .Splits(0).DisplayColumns(9).Width = 65
            .Splits(0).DisplayColumns(10).Width = 70
            .Splits(0).DisplayColumns(11).Width = ALERTMESSAGE3_COL
            'Hide the projected date columns.
            For i = PROJECTED_DATE_COL To .Splits(0).DisplayColumns.Count - 1
                ' Every column from PROJECTED_DATE_COL to the last one is hidden, so that constant
                ' has to stay above 11 or it would hide columns configured above.
                .Splits(0).DisplayColumns(i).Visible = False
            Next
            ' Only columns 1 to 3 are editable: the tier combo, the checkbox and the hidden column
            ' 3.
            .Splits(0).DisplayColumns(0).Locked = True
            .Splits(0).DisplayColumns(1).Locked = False
            .Splits(0).DisplayColumns(2).Locked = False
            .Splits(0).DisplayColumns(3).Locked = False
            .Splits(0).DisplayColumns(4).Locked = True
            .Splits(0).DisplayColumns(5).Locked = True
            .Splits(0).DisplayColumns(6).Locked = True
            .Splits(0).DisplayColumns(7).Locked = True
            .Splits(0).DisplayColumns(8).Locked = True
            .Splits(0).DisplayColumns(9).Locked = True
            .Splits(0).DisplayColumns(10).Locked = True
            .Splits(0).DisplayColumns(11).Locked = True

            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(PROJECTED_DATE_COL).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(9).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(10).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(11).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
            .Splits(0).DisplayColumns(PROJECTED_DATE_COL).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

            ' FetchStyle makes the grid ask for a per-cell style on columns 0, 2 and 6 while it
            ' paints, so their colouring is decided row by row in that event rather than here.
            .Splits(0).DisplayColumns(0).FetchStyle = True
            .Splits(0).DisplayColumns(2).FetchStyle = True
            .Splits(0).DisplayColumns(6).FetchStyle = True

            .Columns(0).Caption = m_sMsg_Caption_Date
            .Columns(1).Caption = m_sMsg_Caption_New_Tier
            .Columns(2).Caption = ""
            .Columns(3).Caption = m_sMsg_Caption_Est_Occ
            .Columns(4).Caption = m_sMsg_Caption_New
            .Columns(5).Caption = m_sMsg_Caption_Current
            .Columns(6).Caption = "*"
            .Columns(7).Caption = m_sMsg_Caption_OnTheBooks
            ' miBudget is set by LoadGeneralSettings from the 'Historical' setting, and it decides
            ' whether column 8 is labelled as budget or historical figures.
            If miBudget = 1 Then
                .Columns(8).Caption = m_sMsg_Caption_Budget
            Else
                .Columns(8).Caption = m_sMsg_Caption_Historical
            End If
            .Columns(9).Caption = m_sMsg_Caption_Competitor
            .Columns(10).Caption = m_sMsg_Caption_Estimated
            .Columns(11).Caption = m_sMsg_Caption_Weather

            ' Column 2 is drawn as a checkbox, and Translate maps the stored values to the checked
            ' and unchecked states.
            With .Columns(2)
                .ValueItems.Presentation = PresentationEnum.CheckBox
                .ValueItems.Translate = True
            End With

            'Load the Combobox with the Available Rate Types.
            .Columns(1).ValueItems.Values.Clear()
            ' The tier combo gets a blank entry first, which clears a tier, followed by "0"
            ' through "9", 11 items in all, each with the same display text and stored value.
            Dim oVI As ValueItem = New ValueItem
            .Columns(1).ValueItems.Values.Add(oVI)
            oVI.DisplayValue = CType("", Object)
            oVI.Value = ""
            For i = 0 To 9
                oVI = New ValueItem
                .Columns(1).ValueItems.Values.Add(oVI)

                oVI.DisplayValue = CStr(i)
                oVI.Value = CStr(i)
            Next
            .Columns(1).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(1).ValueItems.Translate = True

            .Splits(0).ColumnCaptionHeight = 32
        End With

        grdRevDetails.RowHeight = 70


        Me.Cursor = Cursors.Default
        Me.Refresh()
        Windows.Forms.Application.DoEvents()

        mbLoadingDtls = False
    End Sub

    ''' <summary>
    ''' Works out mdSetStartDate and mdStartDate, fixes MonthCal and the three following calendars
    ''' to one month each, sets mdEndDate to the end of the fourth month, and on the first load
    ''' reads settings and report dates.
    ''' </summary>
    Private Sub LoadGeneralSettings()
        Dim aRows() As DataRow
        Dim dtCurMonth As Date
        Dim dtNextMonth As Date
        Dim dtNextMonth2 As Date

        mdAuditDate = NightAudit.GetAuditDate

        'If the current calendar start date plus 4 months is not before the audit month then use it as the new start date.
        If enumMthMode = eMonthMode.NextMonth Then
            ' The month difference counts calendar-month boundaries, so a candidate in the audit
            ' month gives 0 and is accepted. Example: with the audit date on 15 Mar and MinDate on
            ' 1 Jan, the candidate is 1 May, the difference is 2, and 1 May becomes the start.
            If DateDiff(DateInterval.Month, mdAuditDate.Date, DateAdd(DateInterval.Month, 4, MonthCal.MinDate)) >= 0 Then
                mdCalStartDate = DateAdd(DateInterval.Month, 4, MonthCal.MinDate)
            Else 'else set it to the audit date
                mdCalStartDate = mdAuditDate
            End If
            ' All four MaxDates are raised by four months before SetDate moves to the later month,
            ' because MonthCalendar.SetDate throws when the date falls outside MinDate to MaxDate.
            MonthCal.MaxDate = MonthCal.MaxDate.AddMonths(4)
            CtrlMonthCalendar1.MaxDate = CtrlMonthCalendar1.MaxDate.AddMonths(4)
            CtrlMonthCalendar2.MaxDate = CtrlMonthCalendar2.MaxDate.AddMonths(4)
            CtrlMonthCalendar3.MaxDate = CtrlMonthCalendar3.MaxDate.AddMonths(4)
        ElseIf enumMthMode = eMonthMode.PrevMonth Then
            'If the current calendar start date minus 4 months is not before the audit month then use it as the new start date.
            If DateDiff(DateInterval.Month, mdAuditDate.Date, DateAdd(DateInterval.Month, -4, MonthCal.MinDate)) >= 0 Then
                ' Example: with the audit date on 15 Mar and MinDate on 1 May, the candidate is 1
                ' Jan, the difference is -2, and the audit date is used instead.
                mdCalStartDate = DateAdd(DateInterval.Month, -4, MonthCal.MinDate)
            Else 'else set it to the audit date
                mdCalStartDate = mdAuditDate
            End If
            ' MinDates are lowered by four months first, so the earlier start date can be selected
            ' without going out of range.
            MonthCal.MinDate = MonthCal.MinDate.AddMonths(-4)
            CtrlMonthCalendar1.MinDate = CtrlMonthCalendar1.MinDate.AddMonths(-4)
            CtrlMonthCalendar2.MinDate = CtrlMonthCalendar2.MinDate.AddMonths(-4)
            CtrlMonthCalendar3.MinDate = CtrlMonthCalendar3.MinDate.AddMonths(-4)
        ElseIf enumMthMode = eMonthMode.Current Then
            mdCalStartDate = mdAuditDate
        End If

        ' A day-level clamp stops the start from falling before the audit date; for example a
        ' candidate of 1 Mar with an audit date of 15 Mar was accepted by the month test but gives
        ' 15 Mar here.
        If DateDiff(DateInterval.Day, mdAuditDate.Date, mdCalStartDate.Date) >= 0 Then
            mdSetStartDate = mdCalStartDate
        Else
            mdSetStartDate = mdAuditDate
        End If
        mdStartDate = mdSetStartDate
        txtStartDate.Text = Format(mdSetStartDate, Globals.VM_Date.VM_DateInfo.dtShortFormat)
        'Set the minimum date of the calendar to be the 1st of the current month
        MonthCal.SetDate(mdSetStartDate)
        ' The month is pinned from its first day to its last day, for example 1 Feb to 29 Feb in
        ' 2024, so the calendar shows exactly one month.
        dtCurMonth = New Date(MonthCal.SelectionRange.Start.Year, mdSetStartDate.Month, 1)
        MonthCal.MinDate = dtCurMonth
        MonthCal.MaxDate = MonthCal.MinDate.AddDays(DateTime.DaysInMonth(MonthCal.MinDate.Year, MonthCal.MinDate.Month) - 1)

        ' Settings, the end display date and the report-date list are loaded only once; later
        ' month navigation keeps them, which also stops duplicate items from being added to
        ' cboReportDate.
        If mblnFirstLoad Then
            dtGeneralSettings = RevMan.GetRevMgmtSetupGeneralSettings("All")
            ' Defaults to 7 when there is no Forecastdays row. The end date is start plus that
            ' many days, for example 10 Jun + 7 gives 17 Jun, which is 8 days under the inclusive
            ' grid filter.
            miForecastdays = 7
            aRows = dtGeneralSettings.Select("Description='Forecastdays'")
            If aRows.Length > 0 Then
                miForecastdays = CInt(aRows(0)("ParamValue"))
            End If
            mdEndDisplayDate = mdSetStartDate.AddDays(miForecastdays).Date
            txtEndDate.Text = Format(mdEndDisplayDate, Globals.VM_Date.VM_DateInfo.dtShortFormat)

            miRoomTypeID = 0
            aRows = dtGeneralSettings.Select("Description='RoomType'")
            If aRows.Length > 0 Then
                miRoomTypeID = CInt(aRows(0)("ParamValue"))
            End If

            miBudget = 0
            aRows = dtGeneralSettings.Select("Description='Historical'")
            If aRows.Length > 0 Then
                ' The DBNull check runs first because AndAlso short-circuits, and the match
                ' against the budget caption ignores case under Option Compare Text; any other
                ' value leaves miBudget at 0.
                If aRows(0)("ParamValue") IsNot DBNull.Value AndAlso aRows(0)("ParamValue") = m_sMsg_Caption_Budget Then miBudget = 1
            End If

            'Get the latest report date and load it into the combobox
            Dim dtReportDate As DataTable = Globals.SQLServer.ExecSQLReturnDT("Select ReportDate From RevMng_Data Group By ReportDate Order By ReportDate Desc", "NewTable")
            ' The query returns each distinct report date, newest first, so index 0 selects the
            ' latest one; with no rows the combo stays empty and has no selection.
            If dtReportDate IsNot Nothing AndAlso dtReportDate.Rows.Count > 0 Then
                For Each Row As DataRow In dtReportDate.Rows
                    cboReportDate.Items.Add(CDate(Row("ReportDate")).ToShortDateString)
                Next
                cboReportDate.SelectedIndex = 0
            End If

            cboRates.SelectedIndex = 0 'Set the default rate to 0
        End If


        'Set the minimum date of the next calendar to be the 1st of the next month.
        CtrlMonthCalendar1.SetDate(MonthCal.SelectionRange.Start.AddMonths(1))
        ' Each following calendar is moved one month past the previous one and then pinned to that
        ' month's first and last day, giving four consecutive months that start from MonthCal's
        ' month.
        dtNextMonth = New Date(CtrlMonthCalendar1.SelectionRange.Start.Year, CtrlMonthCalendar1.SelectionRange.Start.Month, 1)
        CtrlMonthCalendar1.MinDate = dtNextMonth
        CtrlMonthCalendar1.MaxDate = CtrlMonthCalendar1.MinDate.AddDays(DateTime.DaysInMonth(CtrlMonthCalendar1.MinDate.Year, CtrlMonthCalendar1.MinDate.Month) - 1)

        CtrlMonthCalendar2.SetDate(CtrlMonthCalendar1.SelectionRange.Start.AddMonths(1))
        dtNextMonth = New Date(CtrlMonthCalendar2.SelectionRange.Start.Year, CtrlMonthCalendar2.SelectionRange.Start.Month, 1)
        CtrlMonthCalendar2.MinDate = dtNextMonth
        CtrlMonthCalendar2.MaxDate = CtrlMonthCalendar2.MinDate.AddDays(DateTime.DaysInMonth(CtrlMonthCalendar2.MinDate.Year, CtrlMonthCalendar2.MinDate.Month) - 1)

        CtrlMonthCalendar3.SetDate(CtrlMonthCalendar2.SelectionRange.Start.AddMonths(1))
        dtNextMonth2 = New Date(CtrlMonthCalendar3.SelectionRange.Start.Year, CtrlMonthCalendar3.SelectionRange.Start.Month, 1)
        CtrlMonthCalendar3.MinDate = dtNextMonth2
        CtrlMonthCalendar3.MaxDate = CtrlMonthCalendar3.MinDate.AddDays(DateTime.DaysInMonth(CtrlMonthCalendar3.MinDate.Year, CtrlMonthCalendar3.MinDate.Month) - 1)
        'Hide the today on the calendars
        CtrlMonthCalendar1.ShowToday = False
        CtrlMonthCalendar2.ShowToday = False
        CtrlMonthCalendar3.ShowToday = False
        'Set the start and end dates using the current visible date range on the calendars.
        mdStartDate = mdSetStartDate.Date
        ' mdEndDate covers the whole four-month calendar span, which is separate from
        ' mdEndDisplayDate that bounds the grid filter.
        mdEndDate = CtrlMonthCalendar3.MaxDate

    End Sub
#End Region


    ''' <summary>
    ''' The viewer is hidden while it is rebound. Select Case turns the localized combo text into
    ''' the fixed ReportType value that the report uses, plus a localized title; if nothing matches,
    ''' both stay empty strings.
    ''' </summary>
    Private Sub LoadCurrentOccupancy()
        crvCurrentOccupancy.Visible = False
        Dim dtNewTable As DataTable = GetDataForOccupancyReport()
        Dim strMSGCaption As String = ""
        mcrCORpt.SetDataSource(dtNewTable)
        Dim strReportType As String = ""
        Select Case cboCurOccRptType.Text.Trim
            Case m_sMsg_Num_Of_Rooms
                strMSGCaption = m_sMsg_Current_Rooms
                strReportType = "# of Rooms"
            Case m_sMsg_Revenue
                strMSGCaption = m_sMsg_Current_Rev
                strReportType = "Revenue"
            Case m_sMsg_ADR
                strMSGCaption = m_sMsg_Current_ADR
                strReportType = "ADR"
            Case m_sMsg_Occ_Per
                strMSGCaption = m_sMsg_Current_OTB
                strReportType = "Occ %"
        End Select
        mcrCORpt.SetParameterValue("ReportType", strReportType)
        mcrCORpt.SetParameterValue("ReportTitle", strMSGCaption)
        mcrCORpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        crvCurrentOccupancy.ReportSource = mcrCORpt
        crvCurrentOccupancy.ShowFirstPage()
        crvCurrentOccupancy.Zoom(75)
        crvCurrentOccupancy.Visible = True

    End Sub

    ''' <summary>
    ''' Copies a 15-day window, from the start date to 14 days later inclusive, into a new table
    ''' with the same schema. It uses its own DataView, so the grid's forecast range and status
    ''' filter do not apply. When the start date text is blank it returns Nothing.
    ''' </summary>
    Private Function GetDataForOccupancyReport() As DataTable
        Dim dtNewTable As DataTable
        Dim datView As DataView
        Dim datRow As DataRowView
        Dim newRow As DataRow
        If Not txtStartDate.Text.Trim = "" Then
            dtNewTable = mdtRevDetails.Clone
            datView = New DataView(mdtRevDetails)
            ' CDate reads txtStartDate in the current culture, while the filter literal is written
            ' in invariant MM/dd/yy; a text that cannot be parsed raises an exception, which the
            ' Catch reports.
            Try
                datView.RowFilter = "ProjectedDate >= #" & CDate(txtStartDate.Text).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "# And ProjectedDate <= #" & DateAdd(DateInterval.Day, 14, CDate(txtStartDate.Text)).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#"

                If Not datView Is Nothing Then
                    For Each datRow In datView
                        newRow = dtNewTable.NewRow
                        ' Values are copied by column name, which works because the clone has the
                        ' same columns as mdtRevDetails.
                        For Each datColumn As DataColumn In dtNewTable.Columns
                            newRow(datColumn.ColumnName) = datRow(datColumn.ColumnName)
                        Next
                        dtNewTable.Rows.Add(newRow)
                    Next
                    ' AcceptChanges marks the copied rows as Unchanged, so the new table holds no
                    ' pending additions.
                    dtNewTable.AcceptChanges()
                End If
            Catch stdEx As Exception
                MsgBox(stdEx.Message)
            End Try
            ' A failure while filtering or copying is shown to the user; the table returned may
            ' then be partial or empty.
            Return dtNewTable

        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Unlike the current-occupancy report, ReportType gets the combo's display text as it stands,
    ''' and only the title is mapped from it.
    ''' </summary>
    Private Sub LoadProjectedOccupancy()
        crvProjectedOccupancy.Visible = False
        Dim dtNewTable As DataTable = GetDataForOccupancyReport()
        Dim strMSGCaption As String = ""
        mcrPORpt.SetDataSource(dtNewTable)
        mcrPORpt.SetParameterValue("ReportType", cboProjOccRptType.Text.Trim)
        Select Case cboProjOccRptType.Text.Trim
            Case m_sMsg_Num_Of_Rooms
                strMSGCaption = m_sMsg_Projected_Rooms
            Case m_sMsg_Revenue
                strMSGCaption = m_sMsg_Projected_Rev
            Case m_sMsg_ADR
                strMSGCaption = m_sMsg_Projected_ADR
            Case m_sMsg_Occ_Per
                strMSGCaption = m_sMsg_Projected_OCC
        End Select
        mcrPORpt.SetParameterValue("ReportTitle", strMSGCaption)
        mcrPORpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        crvProjectedOccupancy.ReportSource = mcrPORpt
        crvProjectedOccupancy.ShowFirstPage()
        crvProjectedOccupancy.Zoom(75)
        crvProjectedOccupancy.Visible = True

    End Sub

    Private Sub LoadCompetitors()
        Try

            Dim dt As DataTable
            Dim Days As String = ""
            ' Convert.ToInt32 turns each checkbox into 1 or 0, and & joins them in the order S, M,
            ' T, W, Th, F, Sa; for example, only M and F checked gives "0100010".
            Days = Convert.ToInt32(S.Checked) & Convert.ToInt32(M.Checked) & Convert.ToInt32(T.Checked) & Convert.ToInt32(W.Checked) & Convert.ToInt32(Th.Checked) & Convert.ToInt32(F.Checked) & Convert.ToInt32(Sa.Checked)

            ' The report is built from the selected report date, the start-date text, the rate
            ' index and the weekday mask, and then passed to RefreshReport; any exception is shown
            ' in a message box.
            dt = RevMan.GetRevDetailsCompReport(cboReportDate.SelectedItem, txtStartDate.Text, cboRates.SelectedIndex, Days)
            RefreshReport(dt)
        Catch stdEx As Exception
            MsgBox(stdEx.Message)
        End Try


    End Sub

End Class
