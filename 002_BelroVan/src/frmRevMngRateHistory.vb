' Lets the user pick an arrival date range, loads rate-history rows for that range from the
' business layer and shows them in a Crystal Reports viewer with a fixed set of report parameters.
' Load fills the two date boxes with the accounting date and that date plus 13 days. The two
' calendar buttons share one calendar control, and its Top position (39 or 78) tells the selection
' handler which box to update. The refresh button clears the viewer's source and calls
' RefreshReports, which rebuilds only when the viewer has no source. m_rpt keeps the current
' report document across refreshes and is closed and disposed when the form closes.
Option Compare Text

Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmRevMngRateHistory
    ''' <summary>
    ''' Caption written over the first tab of the viewer's page view once a report is shown.
    ''' </summary>
    Public m_sMsg_Title As String = "Rate History Report"

    '============ Misc Variables ============
    Private m_dtStats As New DataTable("Reservations")
    Private m_dtSummary As New DataTable("Summary")
    Private arrOper As ArrayList

    'Creating the CR Components
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild by clearing the viewer source. With the default 0, the
    ''' report is rebuilt only when the viewer is already empty, as pbRefresh_Click arranges. If
    ''' either date box fails to parse, the current report stays as it is.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim iCount As Integer
        Dim iCount2 As Integer

        ' Raises validation for the active control so its events run before the date boxes are
        ' read.
        Validate()

        If iNewSource <> 0 Then m_CrystalViewer.ReportSource = Nothing

        If m_CrystalViewer.ReportSource Is Nothing Then
            Dim dtStart As Date
            Dim dtEnd As Date
            If Not Date.TryParse(txtResArrival1.Text, dtStart) OrElse Not Date.TryParse(txtResArrival2.Text, dtEnd) Then
                Cursor.Current = Cursors.Arrow
                Exit Sub
            End If

            ' Kept hidden while the report is rebuilt; it is shown again only after a non-empty
            ' result is bound.
            m_CrystalViewer.Visible = False

            Cursor.Current = Cursors.WaitCursor

            ' Rows left from an earlier fetch mean a report was built from them, so it is closed
            ' before the table is replaced. On the first run the table is empty and m_rpt has not
            ' been created yet, so Close is not reached.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
            End If

            ' The box text was parsed above with the current culture.
            ' The -1 asks for every status, matching StatusNum below.
            m_dtStats = Business.Reports.RevMngRateHistory(dtStart,
                                                           dtEnd,
                                                           -1)

            ' With no rows, the warning label is brought forward and the viewer is hidden and
            ' disabled. The method returns before any report document is created.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True

                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing
            m_rpt = Business.ReportFactory.Get("RevMngRateHist", False, False)

            ' //---- Crystal Reports Code ----
            Dim paramFields As New ParameterFields
            ' Each ParameterField name must match a parameter in the report definition, and each
            ' field receives exactly one discrete value below.
            Dim paramtHotelName As New ParameterField
            Dim paramStartDate As New ParameterField
            Dim paramEndDate As New ParameterField
            Dim paramClerk As New ParameterField
            Dim paramReportLocation As New ParameterField
            Dim paramFilter As New ParameterField
            Dim paramDateFormat As New ParameterField
            Dim paramCurrFmt As New ParameterField
            Dim paramAuditDate As New ParameterField
            Dim paramPriorYear As New ParameterField
            Dim paramStatusNum As New ParameterField


            Dim discreteHotelName As New ParameterDiscreteValue
            Dim discreteStartDate As New ParameterDiscreteValue
            Dim discreteEndDate As New ParameterDiscreteValue
            Dim discreteClerk As New ParameterDiscreteValue
            Dim discreteReportLocation As New ParameterDiscreteValue
            Dim discreteFilter As New ParameterDiscreteValue
            Dim discreteDateFormat As New ParameterDiscreteValue
            Dim discreteCurrFmt As New ParameterDiscreteValue
            Dim discreteAuditDate As New ParameterDiscreteValue
            Dim discretePriorYear As New ParameterDiscreteValue
            Dim discreteStatusNum As New ParameterDiscreteValue

            paramtHotelName.ParameterFieldName = "HotelName"
            paramStartDate.ParameterFieldName = "StartDate"
            paramEndDate.ParameterFieldName = "EndDate"
            paramClerk.ParameterFieldName = "Clerk"
            paramReportLocation.ParameterFieldName = "ReportLocation"
            paramFilter.ParameterFieldName = "Filter"
            paramDateFormat.ParameterFieldName = "DateFormat"
            ' The report sees this parameter as CurrSymb, and it carries the currency symbol.
            paramCurrFmt.ParameterFieldName = "CurrSymb"
            paramAuditDate.ParameterFieldName = "AuditDate"
            paramPriorYear.ParameterFieldName = "PriorYear"
            paramStatusNum.ParameterFieldName = "StatusNum"

            discreteHotelName.Value = Business.Utility.GetHotelName
            ' Start and end go to the report as the typed text rather than the parsed dates, so
            ' the report prints them exactly as entered.
            discreteStartDate.Value = txtResArrival1.Text
            discreteEndDate.Value = txtResArrival2.Text
            discreteClerk.Value = Business.Globals.VM_EmpLogIn.EmpLogIn.ToString()

            Dim sTemp As String
            sTemp = Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")
            ' If the translation comes back empty, the English heading is used instead.
            If Len(sTemp) > 0 Then
                discreteReportLocation.Value = sTemp
            Else
                discreteReportLocation.Value = "REVENUE MANAGEMENT"
            End If

            ' The accounting date moved back one year, sent as a string. AddYears keeps the month
            ' and day and clamps a leap day to the 28th.
            discreteAuditDate.Value = (Business.Utility.AccountingTimeStamp).AddYears(-1).ToString

            discreteDateFormat.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

            discreteCurrFmt.Value = Business.Globals.VM_Format.CurrSymb(True)
            ' Reads ForecastComparisons from the first SystemParam row. A value of 1 sends "1" to
            ' PriorYear, and any other value sends "0". At least one row must exist or Rows(0)
            ' throws.
            If Business.Globals.SQLServer.ExecSQLReturnDT("SELECT  ForecastComparisons FROM SystemParam", "NewTable").Rows(0)("ForecastComparisons") = 1 Then
                discretePriorYear.Value = "1"
            Else
                discretePriorYear.Value = "0"
            End If

            discreteStatusNum.Value = -1    '-1 is all groups

            paramtHotelName.CurrentValues.Add(discreteHotelName)
            paramStartDate.CurrentValues.Add(discreteStartDate)
            paramEndDate.CurrentValues.Add(discreteEndDate)
            paramClerk.CurrentValues.Add(discreteClerk)
            paramReportLocation.CurrentValues.Add(discreteReportLocation)
            paramFilter.CurrentValues.Add(discreteFilter)
            paramDateFormat.CurrentValues.Add(discreteDateFormat)
            paramCurrFmt.CurrentValues.Add(discreteCurrFmt)
            paramAuditDate.CurrentValues.Add(discreteAuditDate)
            paramPriorYear.CurrentValues.Add(discretePriorYear)
            paramStatusNum.CurrentValues.Add(discreteStatusNum)


            paramFields.Add(paramtHotelName)
            paramFields.Add(paramStartDate)
            paramFields.Add(paramEndDate)
            paramFields.Add(paramClerk)
            paramFields.Add(paramReportLocation)
            paramFields.Add(paramFilter)
            paramFields.Add(paramDateFormat)
            paramFields.Add(paramCurrFmt)
            paramFields.Add(paramAuditDate)
            paramFields.Add(paramPriorYear)
            paramFields.Add(paramStatusNum)

            ' The data goes on the report document, while the parameter values go on the viewer's
            ' ParameterFieldInfo. Both are in place before the document is bound as ReportSource.
            m_rpt.SetDataSource(m_dtStats)
            m_CrystalViewer.ParameterFieldInfo = paramFields
            m_CrystalViewer.ReportSource = m_rpt

            m_CrystalViewer.Zoom(1)

            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True

            m_CrystalViewer.ShowFirstPage()

            iCount = 0
            iCount2 = 0

            ' Walks the viewer's child controls in order and hides each child before the first
            ' PageView. Inside that PageView, the first child with at least one tab page has its
            ' first tab renamed to m_sMsg_Title, and both loops then stop. Children after the
            ' PageView are left untouched, and if there is no PageView every child is hidden.
            Do While iCount < m_CrystalViewer.Controls.Count
                If TypeOf m_CrystalViewer.Controls(iCount) Is CrystalDecisions.Windows.Forms.PageView Then
                    Do While iCount2 < m_CrystalViewer.Controls(iCount).Controls.Count
                        If CType(m_CrystalViewer.Controls(iCount).Controls(iCount2), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(iCount).Controls(iCount2), TabControl).TabPages(0).Text = m_sMsg_Title
                            Exit Do
                        Else
                            iCount2 = iCount2 + 1
                        End If
                    Loop
                    Exit Do
                Else
                    m_CrystalViewer.Controls(iCount).Visible = False
                    iCount = iCount + 1
                End If
            Loop

        End If

        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmRevMngRateHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Business.Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        ' The default range runs from the accounting date to 13 days later, a 14-day window
        ' counting both ends.
        txtResArrival1.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        txtResArrival2.Text = Business.Utility.AccountingTimeStamp.AddDays(13).ToShortDateString

        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)

        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        cboStatus.SelectedIndex = 0
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

#Region "Cal1"

    ''' <summary>
    ''' Places the shared calendar beside the start box at Top 39, the value Cal1_DateChanged
    ''' checks. A second click toggles it off. It always opens on the accounting date, not on the
    ''' date in the box.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible() = True Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as the start button, but Top 78 marks the calendar as editing the end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible() = True Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For the start box (Top 39), a picked day is accepted only if it is not after the current
    ''' end. The end is then reset to 13 days after the new start, so picking day D gives the range
    ''' D to D+13. For the end box (Top 78), the day is accepted only if it is not before the start.
    ''' A CDate failure on either box is swallowed, and the Finally block hides the calendar in
    ''' every case.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    If e.Start <= CDate(txtResArrival2.Text) Then
                        txtResArrival1.Text = e.Start.ToShortDateString
                        txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString
                    End If
                Case 78
                    If e.Start >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = e.Start
                    End If

            End Select

        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

#End Region

#Region "Refresh (Button)"

    ''' <summary>
    ''' Hovering swaps to the "_C" image, and leaving restores the "_G" image that Load set.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing the source here is what makes RefreshReports rebuild instead of keeping the
        ' current report.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Puts the cursor back to the arrow each time the form is activated, in case a wait cursor was
    ''' left showing.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmRevMngRateHistory_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.FormClosing
        ' Unbinds the report from the viewer and releases it before the form closes.
        m_CrystalViewer.ReportSource = Nothing
        ' m_rpt stays Nothing when no report was ever built, for example when the dates were
        ' invalid or the first fetch returned no rows.
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

#End Region

End Class
