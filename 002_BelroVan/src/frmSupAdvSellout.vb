' Shows an advance sellout report for a range of arrival dates in an embedded report viewer on a
' supervisor form. The two date boxes start as the accounting date and seven days later, and a
' single calendar control fills whichever box it was opened for. SetFromToDate keeps the start
' date no later than the end date. The refresh button checks both boxes, then RefreshReports
' fetches the data table, binds it to a report from ReportFactory with its parameters, and shows
' it. The current report is closed before each new fetch and closed and disposed when the form
' closes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.ComponentModel
Imports BelroVan.Business
Public Class frmSupAdvSellout
    'local messages, translated
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR"
    ''' <summary>
    ''' Becomes the caption of the viewer's first tab after each refresh.
    ''' </summary>
    Public m_sMsg_15_Advance_Sellout As String = "Advance Sellout"
    '============================================================================================
    Dim m_dtStats As New DataTable("Reservations")
    ''' <summary>
    ''' Assigned only when a fetch returns rows, so a non-empty m_dtStats means m_rpt holds an open
    ''' report.
    ''' </summary>
    Dim m_rpt As ReportDocument
    '============================================================================================
    Sub RefreshReports(Optional ByVal iNewSource As Int32 = 0)
        'make sure nothing is in edit mode
        Me.Validate()
        'we need a new report source
        If iNewSource <> 0 Then m_CrystalViewer.ReportSource = Nothing
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
        End If
        ' Rows left from the last run mean the old report is still open. It is closed here, before
        ' m_dtStats is replaced, so the report never reads a cleared table.
        If m_dtStats.Rows.Count > 0 Then
            m_dtStats.Clear()
            m_rpt.Close()
        End If
        ' The boxes are parsed with CDate in the current culture, matching ToShortDateString in
        ' Load. The click handler lets only text that is a date through.
        m_dtStats = Business.Reports.AdvanceSelloutReport(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text))
        ' An empty result leaves the viewer hidden or showing the old report, and only raises the
        ' warning label.
        If m_dtStats.Rows.Count > 0 Then
            lblWarning.Visible = False
            lblWarning.SendToBack()
            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing
            Dim nightaudittotal As New DataTable("NightAuditAcctTotal")
            m_rpt = ReportFactory.Get("FroRepSellout", False, False)
            Dim params As New CrystalDecisions.Shared.ParameterFields
            Dim paramHotelName As New CrystalDecisions.Shared.ParameterField
            Dim paramStartDate As New CrystalDecisions.Shared.ParameterField
            Dim paramEndDate As New CrystalDecisions.Shared.ParameterField
            Dim paramEmpLogin As New CrystalDecisions.Shared.ParameterField
            Dim paramLocation As New CrystalDecisions.Shared.ParameterField
            Dim paramDateFormat As New CrystalDecisions.Shared.ParameterField
            Dim paramAuditDate As New CrystalDecisions.Shared.ParameterField

            Dim paramHotelNameValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paramStartDateValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paramEndDateValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paramEmpLoginValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paramLocationValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paramDateFormatValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paramAuditDateValue As New CrystalDecisions.Shared.ParameterDiscreteValue

            paramHotelName.ParameterFieldName = "HotelName"
            paramStartDate.ParameterFieldName = "StartDate"
            paramEndDate.ParameterFieldName = "EndDate"
            paramEmpLogin.ParameterFieldName = "Clerk" 'logged in clerk
            paramLocation.ParameterFieldName = "ReportLocation" 'supervisor login
            paramDateFormat.ParameterFieldName = "DateFormat"
            paramAuditDate.ParameterFieldName = "AuditDate"

            ' Hotel name and current date joined by a space, for example "Hotel 5/3/2024".
            paramHotelNameValue.Value = Business.Utility.GetHotelName & " " & Business.Globals.VM_Date._Now
            ' The start and end dates go to the report as the text typed in the boxes, not as
            ' parsed dates.
            paramStartDateValue.Value = txtResArrival1.Text
            paramEndDateValue.Value = txtResArrival2.Text
            paramEmpLoginValue.Value = Business.Globals.VM_EmpLogIn.EmpLogIn
            paramLocationValue.Value = m_sMsg_10_UC_SUPERVISOR
            paramDateFormatValue.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

            paramHotelName.CurrentValues.Add(paramHotelNameValue)
            paramStartDate.CurrentValues.Add(paramStartDateValue)
            paramEndDate.CurrentValues.Add(paramEndDateValue)
            paramEmpLogin.CurrentValues.Add(paramEmpLoginValue)
            paramLocation.CurrentValues.Add(paramLocationValue)
            paramDateFormat.CurrentValues.Add(paramDateFormatValue)
            paramAuditDate.CurrentValues.Add(paramAuditDateValue)
            params.Add(paramHotelName)
            params.Add(paramStartDate)
            params.Add(paramEndDate)
            params.Add(paramEmpLogin)
            params.Add(paramLocation)
            params.Add(paramDateFormat)
            ' The data source and parameters are set before ReportSource, so the viewer renders
            ' with values already in place.
            m_rpt.SetDataSource(m_dtStats)
            m_CrystalViewer.ParameterFieldInfo = params
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.ShowFirstPage()
            Dim iPageView As Int32 = 0
            Dim iViewer As Int32 = 0
            ' Walks the viewer's child controls in order. Each one before the first PageView is
            ' hidden. Inside the PageView, the first child that has tab pages gets the translated
            ' title on tab 0. The outer loop then stops, so controls after the PageView stay as
            ' they are.
            While iPageView < m_CrystalViewer.Controls.Count
                If TypeOf m_CrystalViewer.Controls.Item(iPageView) Is PageView Then
                    While iViewer < m_CrystalViewer.Controls(iPageView).Controls.Count
                        If CType(m_CrystalViewer.Controls(iPageView).Controls.Item(iViewer), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(iPageView).Controls.Item(iViewer), TabControl).TabPages.Item(0).Text = m_sMsg_15_Advance_Sellout
                            Exit While
                        End If
                        iViewer += 1
                    End While
                    Exit While
                Else
                    m_CrystalViewer.Controls.Item(iPageView).Visible = False
                End If
                iPageView += 1
            End While
            Windows.Forms.Cursor.Current = Cursors.Arrow
        Else
            lblWarning.BringToFront()
            lblWarning.Visible = True
        End If
    End Sub

    Private Sub frmSupAdvSellout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        ' Default range is the accounting date to seven days later, for example the 3rd to the
        ' 10th.
        txtResArrival1.Text = Utility.AccountingTimeStamp().ToShortDateString
        txtResArrival2.Text = Utility.AccountingTimeStamp().AddDays(7).ToShortDateString
        ' Both calendar buttons are given a fixed size and redrawn after translation has run.
        pbArrivalStart.Size = New Drawing.Size(25, 22)
        pbArrivalEnd.Size = New Drawing.Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()
    End Sub
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each click toggles the calendar's visibility and enabled state together. The Top value of 39
    ''' marks it as editing the start date, and Cal1_DateChanged reads it back.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same toggle as the start button, but Top 78 marks the calendar as editing the end date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Cal1.Top tells which box the chosen date belongs to. Choosing a start date also enables the
    ''' end box and its button. The calendar is hidden in Finally even if an update throws.
    ''' </summary>
    Private Sub Cal1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = e.Start.ToShortDateString
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    SetFromToDate(e.Start.ToShortDateString, True)
                Case 78
                    txtResArrival2.Text = e.Start.ToShortDateString
                    SetFromToDate(e.Start.ToShortDateString, False)
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' bTo is True, so Case bTo handles a new start date. If the start is later than the end, the
    ''' end moves to the same date: picking the 10th with an end of the 5th gives 10th to 10th. For
    ''' a new end date earlier than the start, the start moves down to it. Text that does not parse
    ''' as a date throws, and the boxes are left unchanged.
    ''' </summary>
    Private Sub SetFromToDate(sDateSelected As String, bFrom As Boolean)
        Const bTo As Boolean = True
        Try
            Select Case bFrom
                Case bTo
                    If CType(txtResArrival1.Text, Date) > CType(txtResArrival2.Text, Date) Then txtResArrival2.Text = sDateSelected
                Case Else
                    If CType(txtResArrival2.Text, Date) < CType(txtResArrival1.Text, Date) Then txtResArrival1.Text = sDateSelected
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbIncludeCI_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' CDate in RefreshReports would throw on non-date text, so the refresh stops here instead.
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
        ' Clearing the source makes RefreshReports hide the viewer and show the wait cursor while
        ' the data loads.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub
    Private Sub txtResArrival1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged
    End Sub
    Private Sub txtResArrival2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged
    End Sub
    Private Sub pbExport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Resets the cursor whenever the form is activated, including after a refresh that found no
    ''' rows and did not restore it.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub frmSupAdvForOcc_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' The viewer lets go of the report before it is closed and disposed. The check covers
        ' forms closed before any refresh returned rows.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub
End Class
