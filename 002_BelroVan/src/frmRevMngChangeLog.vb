' Shows a Crystal Reports action log for a date range and two filter selections chosen on the
' form. Load fills in a default range and filter choices, and one shared calendar control fills
' either date box, with its Top position recording which box it is editing. A refresh clears the
' viewer's source so that RefreshReports queries RevMan.GetRptActionLog, builds the report
' parameters, binds the rows and relabels the viewer's tab. The fetched table and report object
' are kept in fields so that the next refresh and the form's closing can release them.
Imports BelroVan.Business.Helpers.SqlHelper
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.Helpers
Imports BelroVan.Business.Services
Imports BelroVan.Business.Validation.Crdcard

Public Class frmRevMngChangeLog

    Public m_sMsg_Title As String = "Change Log Report"
    ''' <summary>
    ''' Rows from the last query; RefreshReports uses its row count to tell whether a previous
    ''' report exists that must be closed before re-querying.
    ''' </summary>
    Private m_dtActionLog As New DataTable
    Private m_rpt As ReportDocument
    ''' <summary>
    ''' Set once on load from the date part of the accounting timestamp, not the machine clock.
    ''' </summary>
    Private m_AuditDate As Date

    Private Sub frmRevMngChangeLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Globals.Translate.TranslateForm(Me)
        ' Default range runs from the accounting date to 14 days after it, both shown in the short
        ' date format.
        m_AuditDate = Utility.AccountingTimeStamp().Date
        txtResArrival1.Text = Format(m_AuditDate, VM_Date.VM_DateInfo.dtShortFormat)
        txtResArrival2.Text = Format(m_AuditDate.AddDays(14), VM_Date.VM_DateInfo.dtShortFormat)


        ' Filter selections are later passed to GetRptActionLog as indexes, so index 0 of each
        ' combo is the default filter.
        cboFilterDate.SelectedIndex = 0
        cboFilterAction.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Rebuilds only while the viewer has no ReportSource; a nonzero iNewSource forces that by
    ''' clearing it, and pbRefresh_Click clears it itself before calling with the default 0.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim dStart As Date
        Dim dEnd As Date

        Dim sCurrSymb As String = ""

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
            ' m_rpt is assigned only on a fetch that returned rows, so the row count guards Close
            ' against a report that was never built.
            If m_dtActionLog.Rows.Count > 0 Then
                m_dtActionLog.Clear()
                m_rpt.Close()
            End If

            ' Either box holding unparseable text ends the refresh silently, leaving the viewer
            ' hidden from the step above.
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            dStart = CType(txtResArrival1.Text, Date)
            dEnd = CType(txtResArrival2.Text, Date)

            ' Filters travel as combo indexes, so reordering the combo items changes what is
            ' requested.
            m_dtActionLog = RevMan.GetRptActionLog(dStart, dEnd, Me.cboFilterDate.SelectedIndex, Me.cboFilterAction.SelectedIndex)


            ' With no rows, the warning label replaces the viewer, and ReportSource stays Nothing,
            ' so the next refresh queries again.
            If m_dtActionLog.Rows.Count <= 0 Then
                Me.lblWarning.BringToFront()
                Me.lblWarning.Visible = True
                Me.m_CrystalViewer.Visible = False
                Me.m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                Me.lblWarning.Visible = False
                Me.lblWarning.SendToBack()
                sCurrSymb = ""
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
                ' Loads the report layout by name; the parameter names set below must match the
                ' parameters defined in that layout.
                m_rpt = ReportFactory.[Get]("RevMngChangeLog", False, False)

                Dim PField As New ParameterFields
                Dim HotelName As New ParameterField
                Dim StartDate As New ParameterField
                Dim EndDate As New ParameterField
                Dim Clerk As New ParameterField
                Dim ReportLocation As New ParameterField
                Dim DateFormat As New ParameterField
                Dim CurrSymb As New ParameterField
                Dim LogType As New ParameterField
                Dim Title As New ParameterField


                HotelName.ParameterFieldName = "HotelName"
                StartDate.ParameterFieldName = "StartDate"
                EndDate.ParameterFieldName = "EndDate"
                Clerk.ParameterFieldName = "Clerk"
                ReportLocation.ParameterFieldName = "ReportLocation"
                DateFormat.ParameterFieldName = "DateFormat"
                CurrSymb.ParameterFieldName = "CurrSymb"
                LogType.ParameterFieldName = "LogType"
                Title.ParameterFieldName = "Title"

                Dim HotelNamePVal As New ParameterDiscreteValue
                Dim StartDatePVal As New ParameterDiscreteValue
                Dim EndDatePVal As New ParameterDiscreteValue
                Dim ClerkPVal As New ParameterDiscreteValue
                Dim ReportLocationPVal As New ParameterDiscreteValue
                Dim DateFormatPVal As New ParameterDiscreteValue
                Dim CurrSymbPVal As New ParameterDiscreteValue
                Dim LogTypePVal As New ParameterDiscreteValue
                Dim TitlePVal As New ParameterDiscreteValue

                ' The hotel name parameter carries the current VM_Date._Now appended to it.
                HotelNamePVal.Value = Utility.GetHotelName() & VM_Date._Now
                ' The dates go to the report as the text typed in the boxes, not as the parsed
                ' Date values used for the query.
                StartDatePVal.Value = txtResArrival1.Text
                EndDatePVal.Value = txtResArrival2.Text
                ClerkPVal.Value = VM_EmpLogIn.EmpLogIn
                Dim sRptTitle As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")

                ' Falls back to the English heading when the translation lookup returns an empty
                ' phrase.
                If Len(sRptTitle) > 0 Then
                    ReportLocationPVal.Value = sRptTitle
                Else
                    ReportLocationPVal.Value = "REVENUE MANAGEMENT"
                End If

                DateFormatPVal.Value = VM_Date.VM_DateInfo.dtShortFormat
                CurrSymbPVal.Value = VM_Format.CurrSymb(True)
                LogTypePVal.Value = sCurrSymb
                TitlePVal.Value = "Revenue Management Action Log"

                HotelName.CurrentValues.Add(HotelNamePVal)
                StartDate.CurrentValues.Add(StartDatePVal)
                EndDate.CurrentValues.Add(EndDatePVal)
                Clerk.CurrentValues.Add(ClerkPVal)
                ReportLocation.CurrentValues.Add(ReportLocationPVal)
                DateFormat.CurrentValues.Add(DateFormatPVal)
                CurrSymb.CurrentValues.Add(CurrSymbPVal)
                LogType.CurrentValues.Add(LogTypePVal)

                Title.CurrentValues.Add(TitlePVal)

                PField.Add(HotelName)
                PField.Add(StartDate)
                PField.Add(EndDate)
                PField.Add(Clerk)
                PField.Add(ReportLocation)
                PField.Add(DateFormat)
                PField.Add(CurrSymb)
                PField.Add(LogType)

                PField.Add(Title)

                ' Data is bound to the report and parameters to the viewer before ReportSource is
                ' assigned, so the first render already has both.
                m_rpt.SetDataSource(m_dtActionLog)
                m_CrystalViewer.ParameterFieldInfo = PField

                m_CrystalViewer.ReportSource = m_rpt

                m_CrystalViewer.Zoom(1)

                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                ' Every viewer child before the first PageView is hidden. Inside the PageView, the
                ' first child cast to TabControl that has pages gets its first tab renamed to
                ' m_sMsg_Title. The outer Exit Do then stops the walk, so controls after the
                ' PageView keep their visibility.
                Dim i As Integer = 0
                Dim j As Integer = 0
                Do While i < m_CrystalViewer.Controls.Count
                    If (TypeOf m_CrystalViewer.Controls.Item(i) Is CrystalDecisions.Windows.Forms.PageView) Then
                        Do While j < m_CrystalViewer.Controls.Item(i).Controls.Count
                            If CType(m_CrystalViewer.Controls.Item(i).Controls.Item(j), TabControl).TabPages.Count > 0 Then
                                CType(m_CrystalViewer.Controls.Item(i).Controls.Item(j), TabControl).TabPages(0).Text = m_sMsg_Title
                                Exit Do
                            End If
                            j += 1
                        Loop
                        Exit Do
                    Else
                        m_CrystalViewer.Controls.Item(i).Visible = False
                    End If
                    i += 1
                Loop

            End If
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            ' Cal1.Top doubles as a marker: 39 means the start box and 78 the end box, and
            ' Cal1_DateChanged selects the target by these same values, so the two places must
            ' change together.
            Cal1.Top = 39
            Cal1.Left = 64
            ' Clicking again hides the calendar; each time it opens it is reset to the accounting
            ' date.
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp().Date)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as the start button, but it places the calendar at the end-box marker position.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp().Date)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on DateSelected and writes into whichever box the calendar's Top marks.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    'Arrival Start Date
                    txtResArrival1.Text = Format(e.Start.Date, VM_Date.VM_DateInfo.dtShortFormat)
                    ' A start after the current end pushes the end to start plus 14 days; a start
                    ' 20 days past the old end gives an end 34 days past the old end.
                    If e.Start > CType(txtResArrival2.Text, Date) Then
                        txtResArrival2.Text = Format(e.Start.Date.AddDays(14), VM_Date.VM_DateInfo.dtShortFormat)
                    End If
                Case 78
                    'Arrival End Date
                    If e.Start >= CType(txtResArrival1.Text, Date) Then
                        txtResArrival2.Text = Format(e.Start.Date, VM_Date.VM_DateInfo.dtShortFormat)
                    End If
            End Select
        Catch ex As Exception

        Finally
            ' The calendar closes in every case, including when parsing a box's text throws.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub


    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing the source is what makes RefreshReports rebuild instead of keeping the current
        ' report.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hover swaps in the translated "_C" image, and leaving restores the "_G" image.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub cboFilterDate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilterDate.SelectedIndexChanged

    End Sub

    Private Sub m_CrystalViewer_Load(sender As Object, e As EventArgs) Handles m_CrystalViewer.Load

    End Sub

    Private Sub frmRevMngChangeLog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer and releases it as the form closes.
        m_CrystalViewer.ReportSource = Nothing
        ' m_rpt stays Nothing if no query ever returned rows, hence the check before Close and
        ' Dispose.
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub
End Class
