' Builds a yield management forecast report for a date range typed into two boxes or picked from
' one shared calendar. RefreshReports fetches the forecast table from Business.Reports, binds it
' to the "SupRepYldMgt" Crystal report with seven parameter fields, shows it in the viewer and
' retitles the viewer's first tab. The viewer's ReportSource acts as the rebuild flag: a report is
' rebuilt only while it is Nothing, so the Refresh button clears it first. The same report object
' is closed before the next load, and closed and disposed when the form closes.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Controls


'********************************************************************************
'Summary:
'   This form is the Yield Management Forecast report.  This report extends
'   the projected occupancy and ADR based on past forecasts.  This helps
'   staffing in matching up with supply/demand issues.
Partial Public Class frmSupRepYldMgt

    'Translation
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR"     'SAR 7960
    ''' <summary>
    ''' Translated text placed on the viewer's first tab once a report is shown.
    ''' </summary>
    Public m_sMsg_16_Yield_Management As String = "Yield Management"

    ''' <summary>
    ''' Starts as an empty table so the Rows.Count check in RefreshReports works on the first call.
    ''' It is then replaced by each query result.
    ''' </summary>
    Dim m_dtStats As New DataTable("Reservations")
    Dim m_dtSummary As New DataTable("Summary")
    Dim arrOper As ArrayList 'Storage for restored report.
    ''' <summary>
    ''' Set only after a query returns rows, so whenever m_dtStats holds rows this is a loaded
    ''' report that can be closed.
    ''' </summary>
    Dim m_rpt As ReportDocument

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild. With the default 0, an already displayed report is
    ''' kept and only the cursor is reset.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim sTitle As String

        sTitle = ""

        ' Runs validation on the focused control so its pending edit is finished before the date
        ' boxes are read.
        Me.Validate()

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then
            ' Invalid date text leaves the viewer as it is and shows no message.
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Return
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor


            ' Rows remain only from an earlier successful load, which also set m_rpt, so Close is
            ' not called on Nothing here.
            If m_dtStats.Rows.Count > 0 Then        ' Empty datatable
                m_dtStats.Clear()
                m_rpt.Close()
            End If

            ' Both boxes were checked above to hold dates in the current culture, so CDate does
            ' not throw here. The tax choice is passed as 1 or 0.
            m_dtStats = Business.Reports.YieldMgtForecast(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sTitle, IIf(ChkIncludeTax.Checked, 1, 0))

            ' With no rows, the warning label replaces the viewer. ReportSource stays Nothing, so
            ' the next call queries again.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Return
            End If

            lblWarning.Visible = False
            lblWarning.SendToBack()

            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing

            m_rpt = Business.ReportFactory.Get("SupRepYldMgt", False, False)

            Dim ParamFields As ParameterFields
            Dim ParamHotelName As ParameterField
            Dim ParamDateStart As ParameterField
            Dim ParamDateEnd As ParameterField
            Dim ParamEmp As ParameterField
            Dim ParamSup As ParameterField
            Dim ParamDateFormat As ParameterField
            Dim ParamCurrSymb As ParameterField

            Dim ParamValHotelName As New ParameterDiscreteValue
            Dim ParamValDateStart As New ParameterDiscreteValue
            Dim ParamValDateEnd As New ParameterDiscreteValue
            Dim ParamValEmp As New ParameterDiscreteValue
            Dim ParamValSup As New ParameterDiscreteValue
            Dim ParamValDateFormat As New ParameterDiscreteValue
            Dim ParamValCurrSymb As New ParameterDiscreteValue

            ParamFields = New ParameterFields
            ParamHotelName = New ParameterField
            ParamDateStart = New ParameterField
            ParamDateEnd = New ParameterField
            ParamEmp = New ParameterField
            ParamSup = New ParameterField
            ParamDateFormat = New ParameterField
            ParamCurrSymb = New ParameterField

            ParamHotelName.ParameterFieldName = "HotelName"
            ParamDateStart.ParameterFieldName = "StartDate"
            ParamDateEnd.ParameterFieldName = "EndDate"
            ParamEmp.ParameterFieldName = "Clerk"
            ParamSup.ParameterFieldName = "ReportLocation"
            ParamDateFormat.ParameterFieldName = "DateFormat"
            ParamCurrSymb.ParameterFieldName = "CurrSymb"

            ' The hotel name parameter also carries the application's current date, separated by a
            ' space.
            ParamValHotelName.Value = Business.Utility.GetHotelName & " " & Business.Globals.VM_Date._Now
            ' The dates go to the report as the text typed, not as parsed dates.
            ParamValDateStart.Value = txtResArrival1.Text
            ParamValDateEnd.Value = txtResArrival2.Text
            ParamValEmp.Value = Business.Globals.VM_EmpLogIn.EmpLogIn
            ParamValSup.Value = m_sMsg_10_UC_SUPERVISOR
            ParamValDateFormat.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            ParamValCurrSymb.Value = Business.Globals.VM_Format.CurrSymb(True)

            ParamHotelName.CurrentValues.Add(ParamValHotelName)
            ParamDateStart.CurrentValues.Add(ParamValDateStart)
            ParamDateEnd.CurrentValues.Add(ParamValDateEnd)
            ParamEmp.CurrentValues.Add(ParamValEmp)
            ParamSup.CurrentValues.Add(ParamValSup)
            ParamDateFormat.CurrentValues.Add(ParamValDateFormat)
            ParamCurrSymb.CurrentValues.Add(ParamValCurrSymb)

            ParamFields.Add(ParamHotelName)
            ParamFields.Add(ParamDateStart)
            ParamFields.Add(ParamDateEnd)
            ParamFields.Add(ParamEmp)
            ParamFields.Add(ParamSup)
            ParamFields.Add(ParamDateFormat)
            ParamFields.Add(ParamCurrSymb)

            ' The data is bound before the report is handed to the viewer, so the first page
            ' renders with this query's rows.
            m_rpt.SetDataSource(m_dtStats)

            m_CrystalViewer.ParameterFieldInfo = ParamFields
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()


            ' Walks the viewer's child controls in order and hides each one before the PageView.
            ' Inside the PageView, each child is cast to a TabControl until one with pages is
            ' found, and its first tab is renamed. The outer loop then stops, so controls after
            ' the PageView keep their visibility.
            Dim iIndex As Integer
            Dim iPageIndex As Integer
            iIndex = 0
            iPageIndex = 0
            While iIndex < m_CrystalViewer.Controls.Count
                If TypeOf (m_CrystalViewer.Controls(iIndex)) Is CrystalDecisions.Windows.Forms.PageView Then
                    While iPageIndex < m_CrystalViewer.Controls(iIndex).Controls.Count
                        If DirectCast(m_CrystalViewer.Controls(iIndex).Controls(iPageIndex), TabControl).TabPages.Count > 0 Then
                            DirectCast(m_CrystalViewer.Controls(iIndex).Controls(iPageIndex), TabControl).TabPages(0).Text = m_sMsg_16_Yield_Management
                            Exit While
                        End If
                        iPageIndex = iPageIndex + 1
                    End While
                    Exit While
                Else
                    m_CrystalViewer.Controls(iIndex).Visible = False
                End If
                iIndex = iIndex + 1
            End While

        End If
        ' Reached both after a rebuild and when the existing report source is kept.
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmSupRepYldMgt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Business.Globals.Translate.TranslateForm(Me)

        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        ' The default range runs from the accounting date to 14 days later. Calendar picks set a
        ' 13-day gap instead.
        txtResArrival1.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        txtResArrival2.Text = Business.Utility.AccountingTimeStamp.AddDays(14).ToShortDateString

        txtResArrival1.ForeColor = Color.Black
        txtResArrival1.BackColor = Color.White

        txtResArrival2.ForeColor = Color.Black
        txtResArrival2.BackColor = Color.White

        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        ' Reads TaxInclusive from the first row of the first system parameter table. When it is
        ' false the box is hidden but not changed, and its state is still passed to the query as 1
        ' or 0.
        If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0)("TaxInclusive")) Then    'Check for Tax Inclusive
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

#Region "--- Dates and Selection Criteria ---"

    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            ' Top 39 marks the calendar as belonging to the start box. Cal1_DateChanged reads Top
            ' to decide which box to fill. Each click toggles the calendar, so a second click
            ' hides it.
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)

            If Cal1.Visible = True Then
                If txtResArrival1.Text <> "" Then
                    ' Opens on the date already typed. Any exception is swallowed below.
                    Cal1.SetDate(txtResArrival1.Text)
                Else
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            ' Top 69 marks the calendar as belonging to the end box.
            Cal1.Top = 69
            Cal1.Left = 64
            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)

            If Cal1.Visible = True Then
                If txtResArrival2.Text <> "" Then
                    Cal1.SetDate(txtResArrival2.Text)
                Else
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = e.Start
                    ' Picking a start date moves the end date to 13 days later. For example, day
                    ' 10 gives day 23.
                    txtResArrival2.Text = e.Start.AddDays(13)
                Case 69

                    ' Counts days from the current start to the picked end. CDate throws if the
                    ' start text is not a date, and the Catch below then ignores the pick.
                    Dim dDiff As Long = DateDiff(DateInterval.Day, CDate(txtResArrival1.Text), e.Start)
                    ' The range is capped at 120 days. With the start on day 0, picking day 150
                    ' sets the end to day 120 and leaves the start alone.
                    If dDiff > 120 Then
                        Dim AddYield As Date
                        AddYield = Nothing
                        AddYield = DateAdd(DateInterval.Day, 120, CDate(txtResArrival1.Text))
                        txtResArrival2.Text = AddYield.ToShortDateString
                    Else
                        ' Within the cap, the start is moved back to 13 days before the picked
                        ' end. The end date drives the range, even though this overwrites the
                        ' start.
                        txtResArrival2.Text = e.Start
                        txtResArrival1.Text = e.Start.AddDays(-13)
                    End If

            End Select
        Catch ex As Exception
        Finally
            ' Runs even when a pick fails, so the calendar always closes after a selection.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub



    Private Sub cbIncludeCI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

#End Region


#Region "Toolbox extras"
    '--------------------------------------------------------------------
    '   Toolbox Buttons - Show
    '--------------------------------------------------------------------

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing the source makes RefreshReports rebuild, just as passing a nonzero argument
        ' would.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub
#End Region

    Private Sub txtResArrival1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged
    End Sub

    Private Sub txtResArrival2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged
    End Sub

    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub pbExport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)
        ' Resets the cursor when the form regains focus, in case an earlier refresh left the wait
        ' cursor showing.
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    'Form Level Close
    Private Sub frmSupRepYldMgt_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        ' The viewer is detached before the report it displays is closed and disposed.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()

    End Sub

End Class
