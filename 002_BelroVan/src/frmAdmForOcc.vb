' Collects a date range, a day-of-week choice and option checkboxes, fetches occupancy forecast
' rows from the business layer and shows them in a Crystal Reports viewer. Load seeds a 14-day
' window starting at the accounting date. The two calendar picture boxes share one calendar
' control, and its Top position records which date box is being edited. A refresh click checks
' both dates, clears the viewer source and calls RefreshReports, which rebuilds the report only
' when the viewer has no source. The report document lives in m_rpt between refreshes and is
' closed before a rebuild and disposed when the form closes. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

Imports BelroVan.Business.ReportParameters
Imports BelroVan.Business.Globals
Imports BelroVan.Business.CrystalReportsViewer
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Management

''' <summary>
''' Form that displays the occupancy forecast report.
''' </summary>
Public Class frmAdmForOcc
    Inherits Form

    ''' <summary>
    ''' Caption texts used by RefreshReports: the first two become the ReportHeader parameter and
    ''' the last two the Filter parameter.
    ''' </summary>
    Public m_sMsg_Occupancy_Forecast As String = "Occupancy Forecast"
    Public m_sMsg_Projected_Forecast As String = "Projected Forecast"
    Public m_sMsg_0x525cb7bb_Includes_NonGTD_Reservations As String = "Includes Non-GTD Reservations"
    Public m_sMsg_0x5251d7bb_Excludes_NonGTD_Reservations As String = "Excludes Non-GTD Reservations"

    ''' <summary>
    ''' Replaced by each OccupancyForecast call; a non-zero row count tells the next rebuild that a
    ''' report is loaded and must be closed first.
    ''' </summary>
    Dim m_dtStats As DataTable = New DataTable("Reservations")
    Dim m_dtSummary As DataTable = New DataTable("Summary")

    Dim arrOper As ArrayList
    ''' <summary>
    ''' Report loaded by the last successful refresh; stays Nothing until a refresh returns rows.
    ''' </summary>
    Private m_rpt As ReportDocument

    Dim m_iCalledFromSAM As Boolean
    ''' <summary>
    ''' Chooses the ReportLocation text: "SALES AND MARKETING" when True, otherwise "MANAGEMENT". It
    ''' must be set before a refresh to take effect.
    ''' </summary>
    Property SalesAndMarketingReport As Boolean
        Get
            SalesAndMarketingReport = m_iCalledFromSAM
        End Get
        Set(value As Boolean)
            m_iCalledFromSAM = value
        End Set
    End Property

    ''' <summary>
    ''' A non-zero iNewSource forces a rebuild by clearing the viewer. Otherwise the whole body is
    ''' skipped while the viewer still holds a report, which is why pbRefresh_Click clears the
    ''' source before calling.
    ''' </summary>
    Private Sub RefreshReports(Optional iNewSource As Integer = 0)

        Dim iGAOption As Integer = 0
        Dim sSubtitle As String = m_sMsg_Occupancy_Forecast

        ' Validates the focused control so edits still pending in it are committed before the date
        ' and combo texts are read.
        Me.Validate()

        If iNewSource Then
            Me.m_CrystalViewer.ReportSource = Nothing
        End If

        If Me.m_CrystalViewer.ReportSource Is Nothing Then
            With Me.m_CrystalViewer
                .Visible = False
            End With
            ' The wait cursor is reset to the arrow at Cont on every path out of the rebuild.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Rows left from a previous successful refresh mean m_rpt is loaded, so it is closed
            ' before being replaced.
            If (Me.m_dtStats.Rows.Count > 0) Then
                Me.m_dtStats.Clear()
                Me.m_rpt.Close()
            End If

            ' The cbIncludeGANoPkUp checkbox sets both the option flag sent to the query (1 or 0)
            ' and the subtitle, for example checked gives 1 and "Projected Forecast".
            If cbIncludeGANoPkUp.Checked Then
                iGAOption = 1
                sSubtitle = m_sMsg_Projected_Forecast
            Else
                iGAOption = 0
                sSubtitle = m_sMsg_Occupancy_Forecast
            End If

            ' The two calls differ only in the fourth argument, which follows cbIncludeHLD. The
            ' day-of-week combo text is trimmed and converted by GetDayOfWeekShort, and the tax
            ' checkbox is passed as 1 or 0.
            If cbIncludeHLD.Checked Then
                m_dtStats = BelroVan.Business.Reports.OccupancyForecast(txtResArrival1.Text, txtResArrival2.Text, BelroVan.Business.Globals.Translate.GetDayOfWeekShort(Trim(cboDayOfWeek.Text)), True, iGAOption, CInt(IIf(ChkIncludeTax.Checked = True, 1, 0)))
            Else
                m_dtStats = BelroVan.Business.Reports.OccupancyForecast(txtResArrival1.Text, txtResArrival2.Text, BelroVan.Business.Globals.Translate.GetDayOfWeekShort(Trim(cboDayOfWeek.Text)), False, iGAOption, CInt(IIf(ChkIncludeTax.Checked = True, 1, 0)))
            End If

            ' With no rows the warning label is shown and the viewer is hidden and disabled. Its
            ' source stays Nothing, so the next refresh rebuilds again.
            If m_dtStats.Rows.Count <= 0 Then
                Me.lblWarning.BringToFront()
                Me.lblWarning.Visible = True
                Me.m_CrystalViewer.Visible = False
                Me.m_CrystalViewer.Enabled = False
                GoTo Cont
            Else
                Me.lblWarning.Visible = False
                Me.lblWarning.SendToBack()

                'New Crystal Form------------------------------------------------------
                'If I didn't set rpt to nothing then when you the more than once refresh, the acutal subreport would show up at top of the main report. This fixes that problem. 
                Me.m_rpt = Nothing
                Me.m_CrystalViewer.ReportSource = Nothing
                ' Loads a fresh copy of the occupancy report template for each rebuild rather than
                ' reusing the old document.
                Me.m_rpt = BelroVan.Business.ReportFactory.Get("SupRepRmOcc", False, False)

                ' Eleven fields are built, each with one discrete value. Their names must match
                ' the parameters defined in the report template.
                Dim paramFields As ParameterFields = New ParameterFields()
                Dim paramField1 As ParameterField = New ParameterField()
                Dim paramField2 As ParameterField = New ParameterField()
                Dim paramField3 As ParameterField = New ParameterField()
                Dim paramField4 As ParameterField = New ParameterField()
                Dim paramField5 As ParameterField = New ParameterField()
                Dim paramField6 As ParameterField = New ParameterField()
                Dim paramField7 As ParameterField = New ParameterField()
                Dim paramField8 As ParameterField = New ParameterField()
                Dim paramField9 As ParameterField = New ParameterField()
                Dim paramField10 As ParameterField = New ParameterField()
                Dim paramField11 As ParameterField = New ParameterField()
                Dim discrete1 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete2 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete3 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete4 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete5 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete6 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete7 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete8 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete9 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete10 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim discrete11 As ParameterDiscreteValue = New ParameterDiscreteValue()
                'Set parameter field name and value
                paramField1.ParameterFieldName = "HotelName"
                paramField2.ParameterFieldName = "StartDate"
                paramField3.ParameterFieldName = "EndDate"
                paramField4.ParameterFieldName = "Clerk"
                paramField5.ParameterFieldName = "ReportLocation"
                paramField6.ParameterFieldName = "AuditDate"
                paramField7.ParameterFieldName = "Filter"
                paramField8.ParameterFieldName = "DateFormat"
                paramField9.ParameterFieldName = "CurrSymb"
                paramField10.ParameterFieldName = "ReportHeader"
                paramField11.ParameterFieldName = "PriorYear"
                ' HotelName carries the hotel name and VM_Date._Now joined by a space.
                discrete1.Value = GetHotelName() + " " + VM_Date._Now
                discrete2.Value = txtResArrival1.Text
                discrete3.Value = txtResArrival2.Text
                discrete4.Value = VM_EmpLogIn.EmpLogIn
                ' AuditDate is set one year before the accounting timestamp. StartDate and EndDate
                ' are passed as the raw text-box strings.
                discrete6.Value = AccountingTimeStamp.AddYears(-1)

                If cbIncludeHLD.Checked Then
                    discrete7.Value = Me.m_sMsg_0x525cb7bb_Includes_NonGTD_Reservations
                Else
                    discrete7.Value = Me.m_sMsg_0x5251d7bb_Excludes_NonGTD_Reservations
                End If

                ' ReportLocation text is translated through Translate_sStr before it is passed to
                ' the report.
                If m_iCalledFromSAM Then
                    discrete5.Value = Translate.Translate_sStr("SALES AND MARKETING", False)
                Else
                    discrete5.Value = Translate.Translate_sStr("MANAGEMENT", False)
                End If

                discrete8.Value = VM_Date.VM_DateInfo.dtShortFormat
                discrete9.Value = VM_Format.CurrSymb(True)
                discrete10.Value = sSubtitle

                ' Reads the first row of SystemParam, so that table must hold at least one row.
                ' PriorYear is 1 only when ForecastComparisons equals 1 and 0 for any other value.
                If SQLServer.ExecSQLReturnDT("SELECT  ForecastComparisons FROM SystemParam", "NewTable").Rows(0)("ForecastComparisons") = 1 Then
                    discrete11.Value = 1
                Else
                    discrete11.Value = 0
                End If

                paramField1.CurrentValues.Add(discrete1)
                paramField2.CurrentValues.Add(discrete2)
                paramField3.CurrentValues.Add(discrete3)
                paramField4.CurrentValues.Add(discrete4)
                paramField5.CurrentValues.Add(discrete5)
                paramField6.CurrentValues.Add(discrete6)
                paramField7.CurrentValues.Add(discrete7)
                paramField8.CurrentValues.Add(discrete8)
                paramField9.CurrentValues.Add(discrete9)
                paramField10.CurrentValues.Add(discrete10)
                paramField11.CurrentValues.Add(discrete11)
                paramFields.Add(paramField1)
                paramFields.Add(paramField2)
                paramFields.Add(paramField3)
                paramFields.Add(paramField4)
                paramFields.Add(paramField5)
                paramFields.Add(paramField6)
                paramFields.Add(paramField7)
                paramFields.Add(paramField8)
                paramFields.Add(paramField9)
                paramFields.Add(paramField10)
                paramFields.Add(paramField11)

                ' The fetched table is bound to the report before the report is handed to the
                ' viewer.
                m_rpt.SetDataSource(m_dtStats)

                With Me.m_CrystalViewer
                    ' The parameter values are given to the viewer, not to the report document,
                    ' and they must be assigned before ReportSource.
                    .ParameterFieldInfo = paramFields
                    .ReportSource = m_rpt
                    .Zoom(1)
                    .Visible = True
                    .Enabled = True
                    .ShowFirstPage()
                End With
                ' Walks the viewer's child controls. Each child found before the first PageView is
                ' hidden. Inside the PageView, the first child with tab pages gets its first tab
                ' renamed, and control jumps to Cont, leaving both loops.
                Dim kPV As Integer = 0
                Dim kC As Integer = 0
                For kPV = 0 To m_CrystalViewer.Controls.Count - 1
                    If TypeOf m_CrystalViewer.Controls(kPV) Is CrystalDecisions.Windows.Forms.PageView Then
                        For kC = 0 To m_CrystalViewer.Controls(kPV).Controls.Count - 1
                            ' Each PageView child is cast to TabControl to read its tab pages.
                            If CType(m_CrystalViewer.Controls(kPV).Controls(kC), TabControl).TabPages.Count > 0 Then
                                CType(m_CrystalViewer.Controls(kPV).Controls(kC), TabControl).TabPages(0).Text = m_sMsg_Occupancy_Forecast
                                GoTo Cont
                            End If
                        Next
                        ' When the PageView has no child with tab pages, scanning stops there, and
                        ' viewer children after it keep their visibility.
                        Exit For
                    Else
                        Me.m_CrystalViewer.Controls(kPV).Visible = False

                    End If
                Next
            End If
        End If

' Shared exit for the empty-result path, the tab-rename path and the normal fall-through.
Cont:

        System.Windows.Forms.Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Translates the form, then sets defaults: the include checkbox checked, the first day-of-week
    ''' entry selected and the date window.
    ''' </summary>
    Private Sub frmAdmForOcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With New BelroVan.Business.Globals.Translate
            .TranslateForm(Me)
        End With

        Me.pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        Me.cbIncludeHLD.Checked = True
        Dim AccouctinTime As Date
        ' The end date is the accounting date plus 13 days, so both ends inclusive give a 14-day
        ' window; day 1 as start makes day 14 the end.
        AccouctinTime = AccountingTimeStamp()
        AccouctinTime = AccouctinTime.AddDays(13)
        Me.txtResArrival1.Text = AccountingTimeStamp.ToShortDateString
        Me.txtResArrival2.Text = AccouctinTime.ToShortDateString

        Me.pbArrivalStart.Size = New Size(25, 22)
        Me.pbArrivalEnd.Size = New Size(25, 22)

        Me.pbArrivalStart.Refresh()
        Me.pbArrivalEnd.Refresh()

        Me.cboDayOfWeek.SelectedIndex = 0

        ' The tax checkbox is shown and checked only when SystemParam marks prices as tax
        ' inclusive. When hidden, its Checked state is left as is and is still sent to
        ' OccupancyForecast.
        If GetSystemParam.Tables(0).Rows(0)("TaxInclusive") Then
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
    ''' Top 39 marks the calendar as editing the start date for Cal1_DateChanged. Each click toggles
    ''' the calendar, which opens on the accounting date rather than the current text. Any exception
    ''' is swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

        Try

            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                Cal1.SetDate(AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as the start box, but Top 78 marks the calendar as editing the end date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

        Try

            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                Cal1.SetDate(AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The calendar's Top position tells which box is being edited. A new start is accepted only if
    ''' it is not after the current end, and the end is then reset to start plus 13 days. A new end
    ''' is accepted only if it is not before the start.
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
                        txtResArrival2.Text = e.Start.ToShortDateString
                    End If
            End Select
        Catch ex As Exception
            'Do Not Change Date
        Finally
            ' The calendar is hidden after every selection, whether or not the date was accepted.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub


    ''' <summary>
    ''' Hovering swaps in the "_C" image, and leaving restores the "_G" image that Load sets first.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        Me.pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")

    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Does nothing unless both boxes hold parseable dates. Clearing the source forces
        ' RefreshReports to rebuild.
        If Not IsDate(Me.txtResArrival1.Text) OrElse Not IsDate(Me.txtResArrival2.Text) Then Exit Sub
        Me.m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Restores the arrow cursor whenever the form is activated, in case a wait cursor was left
    ''' set.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub frmAdmForOcc_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.FormClosing
        ' Detaches the report from the viewer and releases it before the form closes.
        Me.m_CrystalViewer.ReportSource = Nothing
        ' m_rpt is still Nothing when no refresh ever returned rows, so the guard avoids closing a
        ' missing report.
        If Me.m_rpt IsNot Nothing Then
            Me.m_rpt.Close()
            Me.m_rpt.Dispose()
            Me.m_rpt = Nothing
        End If
    End Sub

End Class
