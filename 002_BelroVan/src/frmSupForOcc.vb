' Shows an occupancy forecast as a Crystal report for an arrival date range, a day-of-week filter
' and several option checkboxes. Load fills in default dates and options, and either date picture
' box opens one shared calendar whose Tag records which date box it will fill. RefreshReports asks
' the business layer for a forecast table, loads the SupRepRmOcc report, fills its parameters and
' binds both to the viewer. m_dtStats and m_rpt carry the last result between refreshes and are
' released when the form closes. Option Compare Text makes string comparisons such as the Tag
' checks case-insensitive.
Option Compare Text

Imports System.Data
Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System

Public Class frmSupForOcc

    ''' <summary>
    ''' Holds the last forecast table; a non-empty table tells RefreshReports that m_rpt is open and
    ''' must be closed before reloading.
    ''' </summary>
    Dim m_dtStats As New DataTable("Reservations")
    Dim m_dtSummary As New DataTable("Summary")
    Dim arrOper As ArrayList
    Dim m_rpt As ReportDocument
    ''' <summary>
    ''' Captions used as the report title, the Filter parameter and the ReportLocation parameter.
    ''' </summary>
    Public m_sMsg_18_Occupancy_Forecast As String = "Occupancy Forecast"
    Public m_sMsg_18_Projected_Forecast As String = "Projected Forecast"

    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR"
    Public m_sMsg_29_Includes_NonGTD_Reservations As String = "Includes Non-GTD Reservations"
    Public m_sMsg_29_Excludes_NonGTD_Reservations As String = "Excludes Non-GTD Reservations"

    ''' <summary>
    ''' Runs in this order: fetch the data, build the report, set the parameters, show the report,
    ''' then rename the viewer tab. A nonzero iNewSource detaches the current report first, as
    ''' pbRefresh_Click does.
    ''' </summary>
    Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim iBlockType As Integer = 0
        Dim sTitle As String = m_sMsg_18_Occupancy_Forecast

        Me.Validate()

        ' Both boxes must parse as dates, or nothing is refreshed and the current report stays on
        ' screen.
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub

        If iNewSource <> 0 Then m_CrystalViewer.ReportSource = Nothing

        ' The viewer is hidden and the wait cursor shown only while no report is attached; the
        ' cursor returns to Arrow at the end of a successful run.
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
        End If

        If m_dtStats.Rows.Count > 0 Then
            m_dtStats.Clear()
            m_rpt.Close()
        End If


        ' This checkbox selects block type 1 and the Projected title; otherwise block type 0 and
        ' the Occupancy title are used.
        If cbIncludeGANoPkUp.Checked Then
            iBlockType = 1
            sTitle = m_sMsg_18_Projected_Forecast
        Else
            iBlockType = 0
            sTitle = m_sMsg_18_Occupancy_Forecast
        End If

        ' The two calls differ only in the Boolean taken from cbIncludeHLD. The day filter is the
        ' trimmed combo text converted by the translator to a short day name.
        If cbIncludeHLD.Checked = True Then
            m_dtStats = Business.Reports.OccupancyForecast(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), Globals.Translate.GetDayOfWeekShort(Trim(cboDayOfWeek.Text)), True, iBlockType, ChkIncludeTax.Checked)
        Else
            m_dtStats = Business.Reports.OccupancyForecast(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), Globals.Translate.GetDayOfWeekShort(Trim(cboDayOfWeek.Text)), False, iBlockType, ChkIncludeTax.Checked)
        End If

        ' An empty result shows the warning label on top and stops before any report is built.
        If m_dtStats.Rows.Count <= 0 Then Call lblWarning.BringToFront() : lblWarning.Visible = True : Exit Sub
        lblWarning.Visible = False
        lblWarning.SendToBack()
        ' The old report reference and the viewer source are cleared before a new report object is
        ' loaded.
        m_rpt = Nothing
        m_CrystalViewer.ReportSource = Nothing

        Dim dtAcctSummary As New DataTable("NightAuditAcctTotal")

        m_rpt = ReportFactory.Get("SupRepRmOcc", False, False)

        ' Each parameter field gets exactly one discrete value, and its name must match a
        ' parameter defined in the report.
        Dim pfc1 As New CrystalDecisions.Shared.ParameterFields
        Dim parmHOTEL As New CrystalDecisions.Shared.ParameterField
        Dim parmDFROM As New CrystalDecisions.Shared.ParameterField
        Dim parmDTO As New CrystalDecisions.Shared.ParameterField
        Dim parmClerk As New CrystalDecisions.Shared.ParameterField
        Dim parmloca As New CrystalDecisions.Shared.ParameterField
        Dim parmDFor As New CrystalDecisions.Shared.ParameterField
        Dim parmHDing As New CrystalDecisions.Shared.ParameterField
        Dim parmFIL As New CrystalDecisions.Shared.ParameterField
        Dim parmCurrSymb As New CrystalDecisions.Shared.ParameterField
        Dim parmAdvance As New CrystalDecisions.Shared.ParameterField
        Dim parmPriorYear As New CrystalDecisions.Shared.ParameterField
        Dim pa1, pa2, pa3, pa4, pa5, pa6, pa7, pa8, pa9, pa10, pa13 As New CrystalDecisions.Shared.ParameterDiscreteValue
        parmHOTEL.ParameterFieldName = "HotelName"
        parmDFROM.ParameterFieldName = "StartDate"
        parmDTO.ParameterFieldName = "EndDate"
        parmClerk.ParameterFieldName = "Clerk"
        parmloca.ParameterFieldName = "ReportLocation"
        parmDFor.ParameterFieldName = "DateFormat"
        parmHDing.ParameterFieldName = "AuditDate"
        parmFIL.ParameterFieldName = "Filter"
        parmCurrSymb.ParameterFieldName = "CurrSymb"
        parmAdvance.ParameterFieldName = "ReportHeader"
        parmPriorYear.ParameterFieldName = "PriorYear"

        ' The HotelName parameter carries the hotel name followed by the current date from
        ' VM_Date.
        pa1.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now
        pa2.Value = txtResArrival1.Text
        pa3.Value = txtResArrival2.Text
        pa4.Value = Globals.VM_EmpLogIn.EmpLogIn
        pa5.Value = m_sMsg_10_UC_SUPERVISOR
        pa6.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
        ' AuditDate is the accounting date moved back one year, so an accounting date in one year
        ' gives the same day in the year before.
        pa7.Value = Utility.AccountingTimeStamp.AddYears(-1)
        pa8.Value = Globals.VM_Format.CurrSymb(True)
        pa9.Value = sTitle
        If cbIncludeHLD.Checked Then
            pa13.Value = m_sMsg_29_Includes_NonGTD_Reservations
        Else
            pa13.Value = m_sMsg_29_Excludes_NonGTD_Reservations
        End If
        ' Reads ForecastComparisons from the first SystemParam row; a value of "1" sends PriorYear
        ' as "1", and anything else sends "0".
        If CStr(Globals.SQLServer.ExecSQLReturnDT("SELECT ForecastComparisons FROM SystemParam", "NewTable").Rows(0).Item("ForecastComparisons")) = "1" Then
            pa10.Value = "1"
        Else
            pa10.Value = "0"
        End If

        parmHOTEL.CurrentValues.Add(pa1)
        parmDFROM.CurrentValues.Add(pa2)
        parmDTO.CurrentValues.Add(pa3)
        parmClerk.CurrentValues.Add(pa4)
        parmloca.CurrentValues.Add(pa5)
        parmDFor.CurrentValues.Add(pa6)
        parmHDing.CurrentValues.Add(pa7)
        ' Filter tells the reader whether non-guaranteed reservations were counted, following
        ' cbIncludeHLD.
        parmFIL.CurrentValues.Add(pa13)
        parmCurrSymb.CurrentValues.Add(pa8)
        parmAdvance.CurrentValues.Add(pa9)
        parmPriorYear.CurrentValues.Add(pa10)

        pfc1.Add(parmHOTEL)
        pfc1.Add(parmDFROM)
        pfc1.Add(parmDTO)
        pfc1.Add(parmClerk)
        pfc1.Add(parmloca)
        pfc1.Add(parmDFor)
        pfc1.Add(parmHDing)
        pfc1.Add(parmFIL)
        pfc1.Add(parmCurrSymb)
        pfc1.Add(parmAdvance)
        pfc1.Add(parmPriorYear)

        ' The forecast table is the report's data, while the parameters go to the viewer below.
        m_rpt.SetDataSource(m_dtStats)

        m_CrystalViewer.ParameterFieldInfo = pfc1
        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True
        m_CrystalViewer.ShowFirstPage()

        Dim index1 As Int32 = 0
        Dim index2 As Int32 = 0

        ' Walks the viewer's children and hides each one until the first PageView is reached.
        ' Inside that PageView, the first child with tab pages has its first tab renamed to
        ' sTitle. Both loops then stop.
        While index1 < m_CrystalViewer.Controls.Count
            If TypeOf m_CrystalViewer.Controls.Item(index1) Is CrystalDecisions.Windows.Forms.PageView Then
                While index2 < m_CrystalViewer.Controls.Item(index1).Controls.Count
                    If DirectCast(DirectCast(m_CrystalViewer.Controls.Item(index1).Controls.Item(index2), System.Windows.Forms.Control), System.Windows.Forms.TabControl).TabPages.Count > 0 Then
                        ' The tab reads the same title as the report.
                        DirectCast(DirectCast(m_CrystalViewer.Controls.Item(index1).Controls.Item(index2), System.Windows.Forms.Control), System.Windows.Forms.TabControl).TabPages.Item(0).Text = sTitle
                        Exit While
                    End If
                    index2 = index2 + 1
                End While
                Exit While
            End If
            m_CrystalViewer.Controls.Item(index1).Visible = False
            index1 = index1 + 1
        End While
        Cursor.Current = Cursors.Arrow

    End Sub

    Private Sub frmSupForOcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        ' Defaults are: non-guaranteed reservations included, and a range from the accounting date
        ' to 14 days later (day 1 gives an end of day 15).
        cbIncludeHLD.Checked = True
        txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtResArrival2.Text = Utility.AccountingTimeStamp.AddDays(14).ToShortDateString
        AddHandler cboDayOfWeek.KeyDown, AddressOf Utility.ComboKeyDown
        cboDayOfWeek.SelectedIndex = 0

        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)

        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        ' The tax checkbox is shown and checked only when the system is tax-inclusive; otherwise
        ' it is hidden and its Checked value is left as it was.
        If CBool(Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxInclusive")) Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hover swaps in the _C image, and leaving restores the _G image set at load.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")


    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            ' Clicking the same picture box again closes the calendar; clicking the other one
            ' moves the calendar next to its own date box and retags it.
            If Cal1.Tag = "pbArrivalStart" Then
                Cal1.Visible = False
                Cal1.Tag = ""
            Else
                Cal1.Tag = "pbArrivalStart"
                Cal1.Top = 39
                Cal1.Left = 64
                Cal1.Visible = True
                Cal1.BringToFront()

                Dim dtmDate As DateTime
                ' TryParse leaves MinValue when the text is not a date, so the calendar then keeps
                ' whatever date it already shows.
                DateTime.TryParse(txtResArrival1.Text, dtmDate)

                If dtmDate <> DateTime.MinValue Then Cal1.SetDate(dtmDate)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            If Cal1.Tag = "pbArrivalEnd" Then
                Cal1.Visible = False
                Cal1.Tag = ""
            Else
                Cal1.Tag = "pbArrivalEnd"
                Cal1.Top = 78
                Cal1.Left = 64
                Cal1.Visible = True
                Cal1.BringToFront()

                Dim dtmDate As DateTime
                ' This seeds the calendar from the end box.
                DateTime.TryParse(txtResArrival2.Text, dtmDate)

                If dtmDate <> DateTime.MinValue Then Cal1.SetDate(dtmDate)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles DateSelected, so e.Start is the picked day. The Tag decides which box is written,
    ''' and SetFromToDate then keeps the range in order. The calendar is hidden in Finally even if
    ''' writing the date fails.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Tag
                Case "pbArrivalStart"
                    txtResArrival1.Text = e.Start.ToShortDateString
                    SetFromToDate(e.Start.ToShortDateString, True)
                Case "pbArrivalEnd"
                    txtResArrival2.Text = e.Start.ToShortDateString
                    SetFromToDate(e.Start.ToShortDateString, False)
            End Select

            Cal1.Tag = ""
        Catch ex As Exception
        Finally
            Cal1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Keeps start no later than end by moving the other box to the picked date. For example,
    ''' picking a start of day 10 against an end of day 5 sets the end to day 10. If either box
    ''' fails CDate, the exception is caught and both boxes are left as they are.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        Dim bFlag As Boolean = True
        Try
            Select Case bFrom
                Case True
                    If bFlag Then
                        If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then txtResArrival2.Text = sDateSelected
                    End If
                Case False
                    If bFlag Then
                        If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then txtResArrival1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Detaching the report first makes RefreshReports hide the viewer and show the wait cursor
    ''' while it rebuilds.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        Call RefreshReports()
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Resets the cursor whenever the form is activated.
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmSupAdvForOcc_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' The viewer is detached before the report is closed and disposed, so it no longer points
        ' at a disposed document.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub
End Class
