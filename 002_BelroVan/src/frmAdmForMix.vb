' Lets the user pick an arrival date range and an optional tax flag, then shows a market mix
' report in a Crystal Reports viewer, either as a table or as bar or pie graphs. The load handler
' fills the default dates and shows the tax box. One shared calendar serves both date boxes. The
' refresh button checks both dates and calls RefreshReports. RefreshReports queries the data,
' loads both report documents, sets the viewer parameters and picks which report to show. Both
' report documents are kept in fields between refreshes, and they are closed before the next query
' and when the form closes.
Option Compare Text

Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmAdmForMix

#Region " Class Data "
    ''' <summary>
    ''' Text written onto the first tab of the viewer's page view after each successful refresh.
    ''' </summary>
    Public m_sMsg_Market_Mix As String = "Market Mix"

    ''' <summary>
    ''' Starts as an empty table, and each refresh replaces it with the query result. A nonzero row
    ''' count means both report documents were created by the previous refresh, which is what lets
    ''' RefreshReports close them safely.
    ''' </summary>
    Private m_dtStats As New DataTable("Reservations")
    Private m_dtSummary As New DataTable("Summary")

    Private arrOper As ArrayList


    Private m_rpt As ReportDocument
    ''' <summary>
    ''' Declared as Object, so the Section and ReportObjects members used to switch graph types are
    ''' resolved at run time (late bound).
    ''' </summary>
    Private m_rptgraph As Object

    ''' <summary>
    ''' Chooses whether the report location parameter reads as sales and marketing or as management.
    ''' </summary>
    Private m_iCalledFromSAM As Boolean
#End Region
#Region " Class Property "
    ''' <summary>
    ''' Must be set before the first refresh, because it is read only when the parameters are built.
    ''' </summary>
    Public Property SalesAndMarketingReport() As Boolean
        Get
            Return m_iCalledFromSAM
        End Get
        Set(ByVal value As Boolean)
            m_iCalledFromSAM = value
        End Set
    End Property
#End Region
#Region " Class Methods "
    ''' <summary>
    ''' Rebuilds only when the viewer has no report source. A nonzero iNewSource forces that, and
    ''' pbRefresh_Click gets the same effect by clearing the source itself. Index 0 of cboReportView
    ''' selects the tabular query and report, and any other index selects the graph query and
    ''' report.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim sUserCriteria As String = ""

        Me.Validate()

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then
            Dim iPage As Integer
            Dim iNum As Integer

            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' The old rows are cleared and both report documents are closed before new ones are
            ' loaded. The closes can run only when the previous refresh found rows, because only
            ' then were the documents created.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
                m_rptgraph.Close()
            End If

            Select Case cboReportView.SelectedIndex
                Case 0
                    ' sUserCriteria is always empty here, and the tax option is passed as 1 when
                    ' checked and 0 when not.
                    m_dtStats = Reports.MarketMixForecast(txtResArrival1.Text, txtResArrival2.Text, sUserCriteria, IIf(ChkIncludeTax.Checked, 1, 0))
                Case Else
                    m_dtStats = Reports.MarketMixForecastGraph(txtResArrival1.Text, txtResArrival2.Text, sUserCriteria, IIf(ChkIncludeTax.Checked, 1, 0))
            End Select

            If m_dtStats.Rows.Count > 0 Then

                lblWarning.Visible = False
                lblWarning.SendToBack()
                m_rpt = Nothing
                m_rptgraph = Nothing
                m_CrystalViewer.ReportSource = Nothing
                ' Both documents are loaded on every refresh, whichever view is selected, and both
                ' are bound to the same table below.
                m_rpt = ReportFactory.Get("ManRepMarMix", False, False)
                m_rptgraph = ReportFactory.Get("ManRepMarMixGraph02", False, False)

                Dim rptFields As ParameterFields = New ParameterFields
                Dim hotelNameField As ParameterField = New ParameterField
                Dim startDateField As ParameterField = New ParameterField
                Dim endDateField As ParameterField = New ParameterField
                Dim clerkField As ParameterField = New ParameterField
                Dim rloc As ParameterField = New ParameterField
                Dim dtformat As ParameterField = New ParameterField
                Dim currSymb As ParameterField = New ParameterField
                Dim hotelName As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim startDate As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim endDate As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim clerk As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim rptloc As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim rptdtformat As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim rptcurrSymb As ParameterDiscreteValue = New ParameterDiscreteValue

                Dim sRepMngmt As String

                hotelNameField.ParameterFieldName = "HotelName"
                startDateField.ParameterFieldName = "StartDate"
                endDateField.ParameterFieldName = "EndDate"
                clerkField.ParameterFieldName = "Clerk"
                rloc.ParameterFieldName = "ReportLocation"
                dtformat.ParameterFieldName = "DateFormat"
                currSymb.ParameterFieldName = "CurrSymb"

                ' The hotel name parameter carries the hotel name with the current date appended
                ' directly after it.
                hotelName.Value = Utility.GetHotelName & Globals.VM_Date._Now
                startDate.Value = Me.txtResArrival1.Text
                endDate.Value = Me.txtResArrival2.Text
                clerk.Value = Globals.VM_EmpLogIn.EmpLogIn

                rptdtformat.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
                rptcurrSymb.Value = Globals.VM_Format.CurrSymb(True)

                ' Each location label uses the translated phrase when the translation is
                ' non-empty, and otherwise falls back to the English literal.
                If m_iCalledFromSAM Then
                    sRepMngmt = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
                    If Len(sRepMngmt) > 0 Then
                        rptloc.Value = sRepMngmt
                    Else
                        rptloc.Value = "SALES AND MARKETING"
                    End If
                Else
                    sRepMngmt = Globals.Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT")
                    If Len(sRepMngmt) > 0 Then
                        rptloc.Value = sRepMngmt
                    Else
                        rptloc.Value = "MANAGEMENT"
                    End If
                End If

                hotelNameField.CurrentValues.Add(hotelName)
                startDateField.CurrentValues.Add(startDate)
                endDateField.CurrentValues.Add(endDate)
                clerkField.CurrentValues.Add(clerk)
                rloc.CurrentValues.Add(rptloc)
                dtformat.CurrentValues.Add(rptdtformat)
                currSymb.CurrentValues.Add(rptcurrSymb)

                rptFields.Add(hotelNameField)
                rptFields.Add(startDateField)
                rptFields.Add(endDateField)
                rptFields.Add(clerkField)
                rptFields.Add(rloc)
                rptFields.Add(dtformat)
                rptFields.Add(currSymb)

                m_rpt.SetDataSource(m_dtStats)
                m_rptgraph.SetDataSource(m_dtStats)
                ' The parameters are given to the viewer, not to the report documents, so they
                ' apply to whichever document becomes the report source.
                m_CrystalViewer.ParameterFieldInfo = rptFields

                ' The graph report holds a bar graph and a pie graph in each of three sections.
                ' Index 1 shows Graph1 to Graph3 and suppresses Graph4 to Graph6, and index 2 does
                ' the reverse. Index 0 leaves the graph report untouched because it is not
                ' displayed.
                Select Case cboReportView.SelectedIndex
                    Case 0
                    Case 1 'Bar Graphs
                        m_rptgraph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section9.ReportObjects("Graph4").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = True
                    Case 2 ' Pie Charts
                        m_rptgraph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section9.ReportObjects("Graph4").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = False
                End Select

                Select Case cboReportView.SelectedIndex
                    Case 0
                        m_CrystalViewer.ReportSource = m_rpt
                    Case Else
                        m_CrystalViewer.ReportSource = m_rptgraph
                End Select

                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                'This code is important!! It will find the children controls on the m_crystal viewer control.
                'Basically these controls are tabs.  Remove the tabs, they are a waste of space.

                iNum = 0
                iPage = 0
                ' Walks the viewer's child controls in order and hides each one until the first
                ' PageView is reached. Inside that PageView, the first child TabControl with any
                ' pages gets its first tab renamed. The loop then stops, so controls after the
                ' PageView keep their visibility.
                While iNum < Me.m_CrystalViewer.Controls.Count
                    If TypeOf Me.m_CrystalViewer.Controls(iNum) Is CrystalDecisions.Windows.Forms.PageView Then
                        While iPage < Me.m_CrystalViewer.Controls(iNum).Controls.Count
                            If CType(Me.m_CrystalViewer.Controls(iNum).Controls(iPage), TabControl).TabPages.Count > 0 Then
                                CType(Me.m_CrystalViewer.Controls(iNum).Controls(iPage), TabControl).TabPages(0).Text = m_sMsg_Market_Mix
                                Exit While
                            Else
                                iPage += 1
                            End If
                        End While
                        Exit While
                    Else
                        Me.m_CrystalViewer.Controls(iNum).Visible = False
                    End If
                    iNum += 1

                End While
            Else
                'UI - If no records found, then display Alert dialog
                Me.lblWarning.BringToFront()
                Me.lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                Me.m_CrystalViewer.Enabled = False
                Cursor.Current = Cursors.Arrow
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub frmAdmForMix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Translate the form.
        'Call translation function
        Globals.Translate.TranslateForm(Me)

        ' The grey refresh image is the resting state; the mouse-enter and mouse-leave handlers
        ' swap it with the highlighted one.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
        ' The default window is 14 days counting both ends. For example, an accounting date of 1
        ' March gives an end date of 14 March.
        txtResArrival2.Text = CType(txtResArrival1.Text, Date).AddDays(13).ToShortDateString

        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        cboReportView.SelectedIndex = 0

        ' Reads TaxInclusive from the first row of the first system parameter table. When it is
        ' true, the tax box is shown and checked, so the default query includes tax. Otherwise the
        ' box stays hidden.
        If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxInclusive")) Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

    End Sub
    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try

            ' Cal1 is shared by both date boxes, and its Top value of 39 or 78 records which box
            ' it is serving. Cal1_DateChanged reads that value back, so changing a position here
            ' means changing the matching Case there. Each click toggles the calendar.
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
                If Trim(txtResArrival1.Text) <> "" Then
                    ' A non-date text fails in SetDate and the Catch ignores it, so the calendar
                    ' stays shown without being moved to the front.
                    Cal1.SetDate(txtResArrival1.Text)
                Else
                    ' An empty start box opens the calendar one month before the accounting date.
                    Cal1.SetDate(DateAdd(DateInterval.Month, -1, Utility.AccountingTimeStamp))
                End If
                Cal1.BringToFront()
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
                If Trim(txtResArrival2.Text) <> "" Then
                    Cal1.SetDate(txtResArrival2.Text)
                Else
                    ' An empty end box opens the calendar on the accounting date itself.
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    ' Picking a start date also resets the end date to start plus 13 days. For
                    ' example, choosing 5 June sets the end to 18 June.
                    txtResArrival1.Text = e.Start.ToShortDateString
                    txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString
                Case 78
                    ' An end date before the start date is ignored, and the previous end date
                    ' stays.
                    If e.Start >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = e.Start
                    End If
            End Select
        Catch ex As Exception
        Finally
            ' Runs even when parsing fails, so the calendar always closes after a pick.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub
    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Silently does nothing unless both boxes hold dates. Clearing the report source forces
        ' RefreshReports to query and rebuild instead of keeping the current report.
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)
        ' Resets the cursor whenever the form is activated, so a wait cursor left from a refresh
        ' does not persist.
        Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub frmAdmForMix_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        'Keep this line in.  This releases the report from the viewer control.
        'Otherwise the form will not close.  This is only a problem when you have runtime
        'modification of the report source like in CHK_File.  The reason to drag the name 
        'of the reportsource to the viewer control is because it will set properties that
        'will not allow you to releses the report to close the form. 
        m_CrystalViewer.ReportSource = Nothing
        ' Either document can still be Nothing if no refresh ever returned rows, so each one is
        ' closed only when it exists.
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
        End If
        If m_rptgraph IsNot Nothing Then
            m_rptgraph.Close()
        End If

    End Sub
#End Region
#Region " Class Function "

#End Region
End Class
