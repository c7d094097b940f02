' Builds a revenue forecast for a range of arrival dates and shows it in a Crystal viewer, either
' as a table report or as one of two sets of graphs. Load fills in default filters, the two
' calendar buttons share one month calendar whose Top position records which date box it fills,
' and the refresh button clears the viewer so that RefreshReports fetches new rows and rebuilds
' both report documents. Both documents stay in fields between refreshes and are closed either by
' the next rebuild or when the form closes. Option Compare Text makes string comparisons, such as
' the check against "ALL", ignore case.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Management

Public Class frmAdmForRev

    'MSG=<Excludes Non-GTD Reservations>
    Public m_sMsg_0x5251d7bb_Excludes_NonGTD_Reservations As String = "Excludes Non-GTD Reservations"
    'MSG=<Includes Non-GTD Reservations>
    Public m_sMsg_0x525cb7bb_Includes_NonGTD_Reservations As String = "Includes Non-GTD Reservations"
    'MSG=<MANAGEMENT>
    Public m_sMsg_0xa5319521_MANAGEMENT As String = "MANAGEMENT"
    'MSG=<ALL>
    Public m_sMsg_0x0000458c_ALL As String = "ALL"
    Private m_dtStats As DataTable = New DataTable("Reservations")
    Private m_dtSummary As DataTable = New DataTable("Summary")
    Dim arrOper As ArrayList
    Dim m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Declared without a type, so it is an Object and calls such as Section9 or Close are resolved
    ''' late, at run time.
    ''' </summary>
    Dim m_graph

    ''' <summary>
    ''' Rebuilds the reports only when the viewer has no report source, so callers clear it first
    ''' (pbRefresh_Click) or pass a nonzero iNewSource. When a source is already set, nothing is
    ''' fetched and only the cursor is reset.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        Dim sDayToRun As String

        'Validate so the user can see the new text that changed after getting focus
        Me.Validate()

        If iNewSource Then
            Me.m_CrystalViewer.ReportSource = Nothing
        End If

        If Me.m_CrystalViewer.ReportSource Is Nothing Then

            Me.m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' Rows are left only by an earlier successful build, which always created both
            ' documents, so both can be closed here before they are replaced.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
                m_graph.Close()
            End If

            ' Blank or "ALL" (any case) gives an empty filter; any other choice becomes a clause
            ' on the Day column using the translated short day name.
            sDayToRun = If(Trim$(Me.cboDayOfWeek.Text) <> m_sMsg_0x0000458c_ALL AndAlso Trim$(Me.cboDayOfWeek.Text) <> "", " ( Day = '" + Globals.Translate.GetDayOfWeekShort(Trim$(Me.cboDayOfWeek.Text)) + "' ) ", "")
            ' CDate runs only on date text that IsDate accepts; otherwise nothing is fetched.
            ' Both checkboxes are passed as 1 or 0.
            If Not IsDate(Me.txtResArrival1.Text) OrElse Not IsDate(Me.txtResArrival2.Text) Then
                Cursor.Current = Cursors.Arrow
                Exit Sub
            End If
            ' The returned table replaces m_dtStats and becomes the data source for both documents
            ' below.
            Me.m_dtStats = Reports.RevenueForecast(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), IIf(Me.cbIncludeHLD.Checked = True, 1, 0), sDayToRun, IIf(Me.ChkIncludeTax.Checked = True, 1, 0))

            ' On an empty result the viewer stays hidden with no source, so the next refresh tries
            ' again, and the warning label is shown in its place.
            If m_dtStats.Rows.Count <= 0 Then
                Me.lblWarning.BringToFront()
                Me.lblWarning.Visible = True
                Me.m_CrystalViewer.Visible = False
                Me.m_CrystalViewer.Enabled = False
                Cursor.Current = Cursors.Arrow
                Exit Sub
            End If

            Me.lblWarning.Visible = False
            Me.lblWarning.SendToBack()

            ' Clear the previous report.
            m_rpt = Nothing
            m_graph = Nothing
            Me.m_CrystalViewer.ReportSource = Nothing

            ' Create the report object and set its data source.
            Me.m_rpt = ReportFactory.Get("ManRepRevFor", False, False)
            Me.m_graph = ReportFactory.Get("ManRepRevForGraph", False, False)

            Dim params As New CrystalDecisions.Shared.ParameterFields
            Dim pfName As New CrystalDecisions.Shared.ParameterField
            Dim pfSDate As New CrystalDecisions.Shared.ParameterField
            Dim pfEDate As New CrystalDecisions.Shared.ParameterField
            Dim pfEmpLogIn As New CrystalDecisions.Shared.ParameterField
            Dim pfReportLocation As New CrystalDecisions.Shared.ParameterField
            Dim pfFilter As New CrystalDecisions.Shared.ParameterField
            Dim pfDateFormat As New CrystalDecisions.Shared.ParameterField
            Dim pfCurrSymb As New CrystalDecisions.Shared.ParameterField
            Dim pfAuditDate As New CrystalDecisions.Shared.ParameterField
            Dim pfPriorYear As New CrystalDecisions.Shared.ParameterField

            Dim pfDiscValName As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValSDate As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValEDate As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValEmpLogIn As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValLocation As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValFilter As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValDateFormat As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValCurrSymb As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValAuditDate As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pfDiscValPriorYear As New CrystalDecisions.Shared.ParameterDiscreteValue

            pfName.ParameterFieldName = "HotelName"
            pfSDate.ParameterFieldName = "StartDate"
            pfEDate.ParameterFieldName = "EndDate"
            pfEmpLogIn.ParameterFieldName = "Clerk"
            pfReportLocation.ParameterFieldName = "ReportLocation"
            pfFilter.ParameterFieldName = "Filter"
            pfDateFormat.ParameterFieldName = "DateFormat"
            pfCurrSymb.ParameterFieldName = "CurrSymb"
            pfAuditDate.ParameterFieldName = "AuditDate"
            pfPriorYear.ParameterFieldName = "PriorYear"

            ' The hotel name and the current date are joined with no separator between them.
            pfDiscValName.Value = GetHotelName() & VM_Date._Now()
            pfDiscValSDate.Value = Me.txtResArrival1.Text
            pfDiscValEDate.Value = Me.txtResArrival2.Text
            pfDiscValEmpLogIn.Value = VM_EmpLogIn.EmpLogIn
            pfDiscValLocation.Value = m_sMsg_0xa5319521_MANAGEMENT
            ' One year before the accounting date, on the same day and month.
            pfDiscValAuditDate.Value = AccountingTimeStamp().AddYears(-1)
            If Me.cbIncludeHLD.Checked = True Then
                pfDiscValFilter.Value = m_sMsg_0x525cb7bb_Includes_NonGTD_Reservations
            Else
                pfDiscValFilter.Value = m_sMsg_0x5251d7bb_Excludes_NonGTD_Reservations
            End If
            pfDiscValDateFormat.Value = VM_Date.VM_DateInfo.dtShortFormat
            pfDiscValCurrSymb.Value = VM_Format.CurrSymb(True)
            ' Reads the first SystemParam row; a value of 1 gives PriorYear "1" and any other
            ' value gives "0".
            If SQLServer.ExecSQLReturnDT("SELECT  ForecastComparisons FROM SystemParam", "NewTable").Rows(0).Item("ForecastComparisons") = 1 Then
                pfDiscValPriorYear.Value = "1"
            Else
                pfDiscValPriorYear.Value = "0"
            End If

            pfName.CurrentValues.Add(pfDiscValName)
            pfSDate.CurrentValues.Add(pfDiscValSDate)
            pfEDate.CurrentValues.Add(pfDiscValEDate)
            pfEmpLogIn.CurrentValues.Add(pfDiscValEmpLogIn)
            pfReportLocation.CurrentValues.Add(pfDiscValLocation)
            pfFilter.CurrentValues.Add(pfDiscValFilter)

            pfDateFormat.CurrentValues.Add(pfDiscValDateFormat)
            pfCurrSymb.CurrentValues.Add(pfDiscValCurrSymb)
            pfAuditDate.CurrentValues.Add(pfDiscValAuditDate)
            pfPriorYear.CurrentValues.Add(pfDiscValPriorYear)

            params.Add(pfName)
            params.Add(pfSDate)
            params.Add(pfEDate)
            params.Add(pfEmpLogIn)
            params.Add(pfReportLocation)
            params.Add(pfFilter)

            ' Only the table view (index 0) takes the date format, currency, audit date and prior
            ' year parameters; the graph views take the six shared ones.
            Select Case Me.cboReportView.SelectedIndex()

                Case 0
                    params.Add(pfDateFormat)
                    params.Add(pfCurrSymb)
                    params.Add(pfAuditDate)
                    params.Add(pfPriorYear)
                Case 1, 2
                    'Nothing

            End Select

            m_rpt.SetDataSource(m_dtStats)
            m_graph.SetDataSource(m_dtStats)
            ' The parameters go to the viewer, not to a document, so they apply to whichever
            ' document is shown below.
            m_CrystalViewer.ParameterFieldInfo = params
            ' Each of sections 9, 8 and 4 holds one pair of graphs. Index 1 shows Graph1 to Graph3
            ' and hides Graph4 to Graph6, index 2 does the reverse, and index 0 leaves the graph
            ' document as it is because the table is shown instead.
            Select Case Me.cboReportView.SelectedIndex()
                Case 0
                Case 1

                    m_graph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = False
                    m_graph.Section9.ReportObjects("Graph4").ObjectFormat.EnableSuppress = True
                    m_graph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = False
                    m_graph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = True
                    m_graph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = False
                    m_graph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = True

                Case 2

                    m_graph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = True
                    m_graph.Section9.ReportObjects("Graph4").ObjectFormat.EnableSuppress = False
                    m_graph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = True
                    m_graph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = False
                    m_graph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = True
                    m_graph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = False

            End Select

            Select Case Me.cboReportView.SelectedIndex()
                Case 0
                    Me.m_CrystalViewer.ReportSource = m_rpt
                Case Else
                    Me.m_CrystalViewer.ReportSource = m_graph
            End Select

            Me.m_CrystalViewer.Zoom(1)
            Me.m_CrystalViewer.Visible = True
            Me.m_CrystalViewer.Enabled = True
            Me.m_CrystalViewer.ShowFirstPage()

            ' Walks the viewer's child controls in order, hiding each one until the first
            ' PageView. Inside that PageView, the first child with any tab pages gets its first
            ' tab labelled with the group box text, and the walk stops, so children after the
            ' PageView keep their visibility.
            Dim j As Integer = 0
            Dim i As Integer = 0
            For j = 0 To Me.m_CrystalViewer.Controls.Count - 1
                If TypeOf (Me.m_CrystalViewer.Controls.Item(j)) Is CrystalDecisions.Windows.Forms.PageView Then
                    For i = 0 To Me.m_CrystalViewer.Controls.Item(j).Controls.Count - 1
                        If CType(Me.m_CrystalViewer.Controls.Item(j).Controls.Item(i), TabControl).TabPages.Count > 0 Then
                            CType(Me.m_CrystalViewer.Controls.Item(j).Controls.Item(i), TabControl).TabPages(0).Text = Me.GroupBox1.Text
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    Me.m_CrystalViewer.Controls.Item(j).Visible = False
                End If
            Next

        End If

        ' Reached also when a source was already set, so the wait cursor never stays on.
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Starts with non-guaranteed reservations included and a 14-day window: the accounting date
    ''' through 13 days later, so a start on day 1 ends on day 13 + 1 = 14. No report is built until
    ''' refresh is pressed.
    ''' </summary>
    Private Sub frmAdmForRev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        Me.cbIncludeHLD.Checked = True
        Me.txtResArrival1.Text = AccountingTimeStamp().ToShortDateString
        Me.txtResArrival2.Text = AccountingTimeStamp().AddDays(13).ToShortDateString
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalStart.Refresh()
        Me.pbArrivalEnd.Refresh()
        Me.cboDayOfWeek.SelectedIndex = 0
        Me.cboReportView.SelectedIndex = 0
        ' The tax checkbox is shown, and checked, only when the system parameter TaxInclusive is
        ' true; otherwise it is hidden and left unchanged.
        If GetSystemParam().Tables(0).Rows(0).Item("TaxInclusive") Then
            Me.ChkIncludeTax.Visible = True
            Me.ChkIncludeTax.Checked = True
        Else
            Me.ChkIncludeTax.Visible = False
        End If

    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Top 39 marks the calendar as serving the start date; Cal1_DateChanged reads it back. Each
    ''' click toggles the calendar, which always opens on the accounting date rather than on the
    ''' box's value.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

        Try

            Me.Cal1.Top = 39
            Me.Cal1.Left = 64
            Me.Cal1.Visible = Not (Cal1.Visible)
            Me.Cal1.Enabled = Not (Cal1.Enabled)
            If Me.Cal1.Visible = True Then
                Cal1.SetDate(AccountingTimeStamp())
                Cal1.BringToFront()
            End If

        Catch ex As Exception

            'do nothing, this was caused by clicking the button while in debug mode.

        End Try

    End Sub

    ''' <summary>
    ''' Top 78 marks the calendar as serving the end date, the value Cal1_DateChanged checks.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

        Try

            Me.Cal1.Top = 78
            Me.Cal1.Left = 64
            Me.Cal1.Visible = Not (Cal1.Visible)
            Me.Cal1.Enabled = Not (Cal1.Enabled)
            If Me.Cal1.Visible = True Then
                Cal1.SetDate(AccountingTimeStamp())
                Cal1.BringToFront()
            End If

        Catch ex As Exception

            'do nothing, this was caused by clicking the button while in debug mode.

        End Try

    End Sub

    ''' <summary>
    ''' Handles DateSelected and chooses the target box from the calendar's Top. A start is taken
    ''' only if it is not after the current end, and the end is then reset to 13 days later: picking
    ''' day 5 gives day 18. An end is taken only if it is not before the start.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            Select Case Me.Cal1.Top
                Case 39
                    ' If the other box does not hold a date, the conversion throws, the catch
                    ' ignores it and neither box changes.
                    If (e.Start <= CType(Me.txtResArrival2.Text, Date)) Then
                        Me.txtResArrival1.Text = e.Start.ToShortDateString


                        Me.txtResArrival2.Text = (e.Start.AddDays(13).ToShortDateString)

                    End If
                Case 78
                    If (e.Start >= CType(Me.txtResArrival1.Text, Date)) Then

                        Me.txtResArrival2.Text = e.Start

                    End If
            End Select

        Catch ex As Exception

            'do nothing

        Finally

            ' Runs on every path, so a selection always closes the calendar, whether it was
            ' accepted or not.
            Me.Cal1.Visible = False
            Me.Cal1.Enabled = False

        End Try

    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter

        ' The button shows its "C" image while the mouse is over it and its "G" image otherwise.
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")

    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave

        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click

        ' Clearing the source is what makes RefreshReports fetch and rebuild instead of returning
        ' at once.
        Me.m_CrystalViewer.ReportSource = Nothing
        Call RefreshReports()

    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)

        ' Resets the cursor when the form becomes active again.
        Cursor.Current = Cursors.Arrow

    End Sub

    Private Sub frmAdmForRev_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        ' The viewer is detached before the documents it may be showing are closed and disposed.
        Me.m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
        End If
        If m_graph IsNot Nothing Then
            m_graph.Close()
            m_graph.Dispose()
        End If

    End Sub

    Private Sub cboReportView_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboReportView.SelectionChangeCommitted

    End Sub

    Private Sub txtResArrival2_TextChanged(sender As Object, e As EventArgs) Handles txtResArrival2.TextChanged

    End Sub

End Class
