' Builds a revenue-management forecast analysis report for a range of arrival dates and shows it
' in a Crystal Reports viewer. On load the range defaults to the accounting date through fourteen
' days later. One calendar control serves both date boxes, and its vertical position records which
' box it is filling. The refresh button clears the viewer and calls one of two near-identical
' builders, chosen by whether the logged-in employee ID is 1; each fetches rows into the shared
' table, fills the report's named parameters and binds the report to the viewer. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business.Globals

Public Class frmRevMngAnalysis

    ''' <summary>
    ''' Shown as the text of the viewer's first tab once a report is displayed.
    ''' </summary>
    Public m_sMsg_Title As String = "Forecast Trend Adjustment Analysis"

    ''' <summary>
    ''' Shared by both report builders. It starts as an empty table, so on the first refresh
    ''' Rows.Count is 0 and neither builder calls Close on a report that is still Nothing.
    ''' </summary>
    Private m_dtAnalysis As New DataTable
    ''' <summary>
    ''' Report built when employee ID is 1; m_rptNA below is built for every other employee. Both
    ''' are closed and disposed in the Closing handler.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private m_rptNA As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Accounting date captured once at load. It sets the default range and is the threshold for
    ''' the prior-days warning.
    ''' </summary>
    Private m_AuditDate As Date

    ''' <summary>
    ''' Translates the form, then seeds both date boxes. For example, an accounting date of the 3rd
    ''' gives a range from the 3rd to the 17th.
    ''' </summary>
    Private Sub frmRevMngAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        m_AuditDate = BelroVan.Business.Utility.AccountingTimeStamp().Date
        txtResArrival1.Text = Format(m_AuditDate, VM_Date.VM_DateInfo.dtShortFormat)
        txtResArrival2.Text = Format(m_AuditDate.AddDays(14), VM_Date.VM_DateInfo.dtShortFormat)
    End Sub

    ''' <summary>
    ''' Rebuilds only while the viewer has no report source. A nonzero iNewSource forces that by
    ''' clearing the source first. With the default 0 and a report already bound, the only effect is
    ''' resetting the cursor at the end.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        ' An Integer tested as a condition: any nonzero value counts as True.
        If iNewSource Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then

            ' Leaves before showing the wait cursor if either box does not hold a parseable date,
            ' so the viewer keeps its current state.
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub

            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' Closes the previous report only when the previous fetch returned rows; after an
            ' empty result nothing new was bound, so there is nothing to close.
            If m_dtAnalysis.Rows.Count Then m_dtAnalysis.Clear() : m_rpt.Close()

            ' Fetch records for report
            Dim dtStartDate As Date = CDate(txtResArrival1.Text)
            ' Both boxes were checked with IsDate above, so CDate can parse them in the current
            ' culture.
            Dim dtEndDate As Date = CDate(txtResArrival2.Text)
            m_dtAnalysis = BelroVan.Business.RevMan.GetRptAnalysis(dtStartDate, dtEndDate)

            ' On an empty result the warning label replaces the viewer. The report source stays
            ' Nothing, so the next call rebuilds from scratch.
            If m_dtAnalysis.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()

                Dim iShow As Integer
                Dim sShow As Object = ""
                ' Reached from pbRefresh_Click only with employee ID 1, so that path always sends
                ' an empty label and a Show value of 0.
                If CInt(VM_EmpLogIn.EmployeeID) = 1 Then
                    iShow = 0
                    sShow = ""
                Else

                    sShow = "Forecast Trend Adj: "
                    ' Prefixing "0" lets an empty setting convert to 0. Traced: "" gives "0",
                    ' which is 0 (#1 None, Show 1); "1" gives "01", which is 1 (#2 Historical,
                    ' Show 2); "2" gives 2 (#3 Pickup, Show 3). Any other number matches no case,
                    ' leaving the bare prefix and Show 0. Non-numeric text makes CInt throw.
                    Select Case CInt("0" & BelroVan.Business.RevMan.GetRevMgmtParam("ForecastTrendAdj"))
                        Case 0
                            sShow += "#1 None"
                            iShow = 1
                        Case 1
                            sShow += "#2 Historical"
                            iShow = 2
                        Case 2
                            sShow += "#3 Pickup"
                            iShow = 3
                    End Select

                End If

                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
                ' Loads a fresh report instance each time. The viewer's source was already cleared
                ' on the line above, so the viewer never holds the old report while the new one
                ' loads.
                m_rpt = BelroVan.Business.ReportFactory.Get("RevMngAnalysis", False, False)
                Dim params As New CrystalDecisions.Shared.ParameterFields()
                Dim paramField1 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField2 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField3 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField4 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField5 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField6 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField7 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField8 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField9 As New CrystalDecisions.Shared.ParameterField()
                Dim paramDiscrete1 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete2 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete3 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete4 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete5 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete6 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete7 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete8 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete9 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete10 As New CrystalDecisions.Shared.ParameterDiscreteValue()

                ' These names must match the parameter names defined in the report, or the value
                ' is not applied to that parameter.
                paramField1.ParameterFieldName = "HotelName"
                paramField2.ParameterFieldName = "StartDate"
                paramField3.ParameterFieldName = "EndDate"
                paramField4.ParameterFieldName = "Clerk"
                paramField5.ParameterFieldName = "ReportLocation"
                paramField6.ParameterFieldName = "DateFormat"
                paramField7.ParameterFieldName = "CurrSymb"
                paramField8.ParameterFieldName = "DOWFilter"
                paramField9.ParameterFieldName = "Show"

                ' The hotel name and the current date and time are joined into one string with no
                ' separator.
                paramDiscrete1.Value = BelroVan.Business.Utility.GetHotelName() & VM_Date._Now()
                ' Both dates are passed as the text typed or picked, not as Date values, so the
                ' report receives them in the short date format sent as DateFormat.
                paramDiscrete2.Value = txtResArrival1.Text
                paramDiscrete3.Value = txtResArrival2.Text
                paramDiscrete4.Value = VM_EmpLogIn.EmpLogIn
                ' Uses the translated report heading when one exists, and otherwise falls back to
                ' the literal English title.
                Dim sTitle As String = Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")
                If Len(sTitle) > 0 Then
                    paramDiscrete5.Value = sTitle
                Else
                    paramDiscrete5.Value = "REVENUE MANAGEMENT"
                End If
                paramDiscrete6.Value = VM_Date.VM_DateInfo.dtShortFormat
                paramDiscrete7.Value = VM_Format.CurrSymb(True)
                ' The trend-adjustment label goes into the parameter named DOWFilter, and its
                ' numeric code goes into Show.
                paramDiscrete8.Value = sShow
                paramDiscrete9.Value = iShow

                paramField1.CurrentValues.Add(paramDiscrete1)
                paramField2.CurrentValues.Add(paramDiscrete2)
                paramField3.CurrentValues.Add(paramDiscrete3)
                paramField4.CurrentValues.Add(paramDiscrete4)
                paramField5.CurrentValues.Add(paramDiscrete5)
                paramField6.CurrentValues.Add(paramDiscrete6)
                paramField7.CurrentValues.Add(paramDiscrete7)
                paramField8.CurrentValues.Add(paramDiscrete8)
                paramField9.CurrentValues.Add(paramDiscrete9)

                params.Add(paramField1)
                params.Add(paramField2)
                params.Add(paramField3)
                params.Add(paramField4)
                params.Add(paramField5)
                params.Add(paramField6)
                params.Add(paramField7)
                params.Add(paramField8)
                params.Add(paramField9)

                ' The data and parameter values are in place before ReportSource is assigned, so
                ' the viewer has them when it loads the report.
                m_rpt.SetDataSource(m_dtAnalysis)
                m_CrystalViewer.ParameterFieldInfo = params
                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                ' Walks the viewer's child controls in order. Each control before the first
                ' PageView is hidden. At the PageView, the first child with at least one tab page
                ' gets m_sMsg_Title as its first tab's text, and the outer loop stops, so controls
                ' after the PageView stay untouched. DirectCast throws if a PageView child is not
                ' a TabControl.
                For i As Integer = 0 To m_CrystalViewer.Controls.Count - 1
                    If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        For j As Integer = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                            If DirectCast(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                                DirectCast(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sMsg_Title
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                    m_CrystalViewer.Controls(i).Visible = False
                Next
            End If
        End If

        ' Restores the cursor on the normal and the already-bound paths. The early exits above
        ' return before this line.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Mirrors RefreshReports but builds a separate report. It also passes two occupancy-level
    ''' settings, so the report receives eleven parameters instead of nine.
    ''' </summary>
    Private Sub RefreshReportsNonAdm(Optional ByVal iNewSource As Integer = 0)

        If iNewSource Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then

            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub

            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' The table is shared with RefreshReports, but each builder closes only its own
            ' report; the dispatch in pbRefresh_Click keeps one user on one builder.
            If m_dtAnalysis.Rows.Count Then m_dtAnalysis.Clear() : m_rptNA.Close()

            ' Fetch records for report
            Dim dtStartDate As Date = CDate(txtResArrival1.Text)
            Dim dtEndDate As Date = CDate(txtResArrival2.Text)
            m_dtAnalysis = BelroVan.Business.RevMan.GetRptAnalysis(dtStartDate, dtEndDate)

            If m_dtAnalysis.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()

                Dim iShow As Integer
                Dim sShow As Object = ""
                ' Reached from pbRefresh_Click only when the employee ID is not 1, so the
                ' trend-adjustment branch below always runs on that path.
                If CInt(VM_EmpLogIn.EmployeeID) = 1 Then
                    iShow = 0
                    sShow = ""
                Else

                    sShow = "Forecast Trend Adj: "
                    Select Case CInt("0" & BelroVan.Business.RevMan.GetRevMgmtParam("ForecastTrendAdj"))
                        Case 0
                            sShow += "#1 None"
                            iShow = 1
                        Case 1
                            sShow += "#2 Historical"
                            iShow = 2
                        Case 2
                            sShow += "#3 Pickup"
                            iShow = 3
                    End Select

                End If

                m_rptNA = Nothing
                m_CrystalViewer.ReportSource = Nothing
                ' Uses its own report name and its own field, so this report's lifetime is
                ' separate from m_rpt.
                m_rptNA = BelroVan.Business.ReportFactory.Get("RevMngAnalysisNonAdm", False, False)
                Dim params As New CrystalDecisions.Shared.ParameterFields()
                Dim paramField1 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField2 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField3 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField4 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField5 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField6 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField7 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField8 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField9 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField10 As New CrystalDecisions.Shared.ParameterField()
                Dim paramField11 As New CrystalDecisions.Shared.ParameterField()
                Dim paramDiscrete1 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete2 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete3 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete4 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete5 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete6 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete7 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete8 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete9 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete10 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete11 As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim paramDiscrete12 As New CrystalDecisions.Shared.ParameterDiscreteValue()

                paramField1.ParameterFieldName = "HotelName"
                paramField2.ParameterFieldName = "StartDate"
                paramField3.ParameterFieldName = "EndDate"
                paramField4.ParameterFieldName = "Clerk"
                paramField5.ParameterFieldName = "ReportLocation"
                paramField6.ParameterFieldName = "DateFormat"
                paramField7.ParameterFieldName = "CurrSymb"
                paramField8.ParameterFieldName = "DOWFilter"
                paramField9.ParameterFieldName = "Show"
                paramField10.ParameterFieldName = "OCCLevelsMed"
                paramField11.ParameterFieldName = "OCCLevelsHi"

                paramDiscrete1.Value = BelroVan.Business.Utility.GetHotelName() & VM_Date._Now()
                paramDiscrete2.Value = txtResArrival1.Text
                paramDiscrete3.Value = txtResArrival2.Text
                paramDiscrete4.Value = VM_EmpLogIn.EmpLogIn
                Dim sTitle As String = Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")
                If Len(sTitle) > 0 Then
                    paramDiscrete5.Value = sTitle
                Else
                    paramDiscrete5.Value = "REVENUE MANAGEMENT"
                End If
                paramDiscrete6.Value = VM_Date.VM_DateInfo.dtShortFormat
                paramDiscrete7.Value = VM_Format.CurrSymb(True)
                paramDiscrete8.Value = sShow
                paramDiscrete9.Value = iShow
                ' Both occupancy thresholds are passed exactly as returned by the settings lookup,
                ' without conversion.
                paramDiscrete10.Value = BelroVan.Business.RevMan.GetRevMgmtParam("OccLevelMed")
                paramDiscrete11.Value = BelroVan.Business.RevMan.GetRevMgmtParam("OccLevelHi")

                paramField1.CurrentValues.Add(paramDiscrete1)
                paramField2.CurrentValues.Add(paramDiscrete2)
                paramField3.CurrentValues.Add(paramDiscrete3)
                paramField4.CurrentValues.Add(paramDiscrete4)
                paramField5.CurrentValues.Add(paramDiscrete5)
                paramField6.CurrentValues.Add(paramDiscrete6)
                paramField7.CurrentValues.Add(paramDiscrete7)
                paramField8.CurrentValues.Add(paramDiscrete8)
                paramField9.CurrentValues.Add(paramDiscrete9)
                paramField10.CurrentValues.Add(paramDiscrete10)
                paramField11.CurrentValues.Add(paramDiscrete11)

                params.Add(paramField1)
                params.Add(paramField2)
                params.Add(paramField3)
                params.Add(paramField4)
                params.Add(paramField5)
                params.Add(paramField6)
                params.Add(paramField7)
                params.Add(paramField8)
                params.Add(paramField9)
                params.Add(paramField10)
                params.Add(paramField11)

                ' Same ordering as in RefreshReports: data and parameters are set before the
                ' report is bound to the viewer.
                m_rptNA.SetDataSource(m_dtAnalysis)
                m_CrystalViewer.ParameterFieldInfo = params
                m_CrystalViewer.ReportSource = m_rptNA
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                ' Same tab-renaming walk as in RefreshReports, with the same hiding of controls
                ' that come before the PageView.
                For i As Integer = 0 To m_CrystalViewer.Controls.Count - 1
                    If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        For j As Integer = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                            If DirectCast(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                                DirectCast(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sMsg_Title
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                    m_CrystalViewer.Controls(i).Visible = False
                Next
            End If
        End If

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Toggles the calendar. Placing it at Top 39 is what Cal1_DateChanged later reads as "filling
    ''' the start box". Each time it opens it shows the accounting date, not the date in the box.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 34 + 5
            Cal1.Left = 52 + 12
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            ' Visible has just been toggled, so this runs only when the click opened the calendar.
            If Cal1.Visible Then Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp().Date) : Cal1.BringToFront()
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as the start button, but at Top 78, which Cal1_DateChanged reads as "filling the
    ''' end box". Clicking the other button while the calendar is open moves it and closes it.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 73 + 5
            Cal1.Left = 52 + 12
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp().Date) : Cal1.BringToFront()
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the calendar's Top to decide which box the picked date belongs to, so any change to the
    ''' positions in the two click handlers must be matched here. Finally always hides and disables
    ''' the calendar, even when an invalid date box makes CDate throw.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 34 + 5
                    txtResArrival1.Text = Format(e.Start.Date, VM_Date.VM_DateInfo.dtShortFormat)
                    ' The start box is written first. If the new start falls after the current
                    ' end, the end is pushed to start plus 14 days: picking the 20th with an end
                    ' of the 17th sets the end to the 3rd of the next period, 14 days on.
                    If e.Start > CDate(txtResArrival2.Text) Then txtResArrival2.Text = Format(e.Start.Date.AddDays(14), VM_Date.VM_DateInfo.dtShortFormat)
                Case 73 + 5
                    ' An end date earlier than the start is silently ignored. With a start of the
                    ' 10th, picking the 5th leaves the end box as it was.
                    If e.Start >= CDate(txtResArrival1.Text) Then txtResArrival2.Text = Format(e.Start.Date, VM_Date.VM_DateInfo.dtShortFormat)
            End Select
        Catch ex As System.Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the source first makes the builder's ReportSource Is Nothing check pass, so each
    ''' click refetches and rebuilds, just as passing a nonzero iNewSource would.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        If CInt(VM_EmpLogIn.EmployeeID) = 1 Then
            RefreshReports()
        Else
            RefreshReportsNonAdm()
        End If
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Swaps in the translated "_C" image on hover; MouseLeave restores the "_G" image.
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Warns when the start date is earlier than the accounting date. It runs only when the start
    ''' box is validated; dates picked from the calendar write Text directly and do not pass through
    ''' this check.
    ''' </summary>
    Private Sub txtResArrival1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival1.Validated
        ' AndAlso short-circuits, so CDate is reached only for non-empty text that IsDate accepts
        ' and cannot throw here.
        If txtResArrival1.Text <> "" AndAlso IsDate(txtResArrival1.Text) AndAlso CDate(txtResArrival1.Text) < m_AuditDate Then
            lblWarnPriorDays.Visible = True
            lblWarnPriorDays.BringToFront()
        Else
            lblWarnPriorDays.Visible = False
        End If
    End Sub

    Private Sub frmRevMngAnalysis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer and releases both reports as the form closes.
        m_CrystalViewer.ReportSource = Nothing
        ' Each report exists only if its builder ran at least once, so the Nothing checks skip the
        ' one that was never built.
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
        If m_rptNA IsNot Nothing Then m_rptNA.Close() : m_rptNA.Dispose()
    End Sub
End Class
