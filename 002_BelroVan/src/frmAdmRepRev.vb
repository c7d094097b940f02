' Builds a revenue summary report for a chosen arrival date range, with an optional day-of-week
' filter, a tax option and a table, bar-graph or pie-graph view, and shows it in a Crystal Reports
' viewer. RefreshReports is the single path from input to display: it checks the range, builds a
' selection rule, fetches a DataTable from Reports.GetRevenueSummary, loads a table document and a
' graph document, passes named parameters, and sets the viewer's source. The fetched table and the
' two report documents persist between refreshes and are closed before a reload and when the form
' closes. One calendar control serves both date boxes, and its Top position records which box
' opened it. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Components
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports BelroVan.Data
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports BelroVan.Business.Utility

Public Class frmAdmRepRev

    ''' <summary>
    ''' Holds the rows from the last fetch; a non-zero row count also marks that m_rpt and m_graph
    ''' were loaded and must be closed before the next load.
    ''' </summary>
    Private m_dtStats As DataTable = New DataTable("Reservations")
    Private m_dtSummary As DataTable = New DataTable("Summary")
    Private arrOper As ArrayList
    Private m_rpt As ReportDocument
    ''' <summary>
    ''' Typed as Object, so members such as Section7 and ReportObjects are resolved only at run
    ''' time; a wrong section or object name fails when the line runs, not at compile time.
    ''' </summary>
    Private m_graph As Object

    ''' <summary>
    ''' Public message texts; m_sMsg_ALL is the day-of-week choice that means no filter.
    ''' </summary>
    Public m_sMsg_Date_range_must_not_exceed_365_Days As String = "Date range must not exceed 365 Days!"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_Revenue_Summary As String = "Revenue Summary"

    ''' <summary>
    ''' A non-zero iNewSource forces a rebuild by clearing the viewer's source; with the default 0,
    ''' the report is rebuilt only if the viewer has no source. pbRefresh_Click clears the source
    ''' itself before calling.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Int32 = 0)

        Dim sSelRule As String = ""

        ' Commits any pending edit in the focused control so the date boxes are read with their
        ' latest text.
        Me.Validate()

        ' DateDiff counts day boundaries, so 1 January to 1 January of a non-leap year gives 365
        ' and passes, while 366 is rejected. An end date before the start gives a negative count
        ' and passes. CType throws on non-date text, which pbRefresh_Click guards against with
        ' IsDate.
        If DateDiff(DateInterval.Day, CType(txtResArrival1.Text, Date), CType(txtResArrival2.Text, Date)) > 365 Then
            MsgBox(m_sMsg_Date_range_must_not_exceed_365_Days)
            Exit Sub
        End If

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then

            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
            ' The filter applies only when the combo is neither ALL nor blank. The short day name
            ' has each apostrophe doubled, so a name such as O'x becomes 'O''x' and cannot end the
            ' quoted literal early.
            If Trim(cboDayOfWeek.Text).ToUpper <> m_sMsg_ALL.Trim.ToUpper AndAlso Trim(cboDayOfWeek.Text) <> "" Then
                sSelRule = " ( Day = '" & Replace(Globals.Translate.GetDayOfWeekShort(Trim(cboDayOfWeek.Text)), "'", "''") & "' ) "
            End If

            ' The old documents were loaded only when the previous fetch returned rows. On the
            ' first run the count is 0, so Close is never called on the empty references.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
                m_graph.Close()
            End If

            ' The tax argument is 0 when tax is included and 1 when it is not. The last argument
            ' tells the query whether the tax option is offered at all.
            m_dtStats = Reports.GetRevenueSummary(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), cboDayOfWeek.Text <> m_sMsg_ALL, sSelRule, IIf(ChkIncludeTax.Checked, 0, 1), ChkIncludeTax.Visible)

            ' With no rows, the warning label replaces the viewer and the method returns before
            ' any report document is loaded. It resets the cursor itself because the final reset
            ' is not reached.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Cursor.Current = Cursors.Arrow
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            m_rpt = Nothing
            m_graph = Nothing
            m_CrystalViewer.ReportSource = Nothing

            Dim selectedTable As DataTable = New DataTable()

            ' Both documents are loaded on every refresh and bound to the same table, so either
            ' one can be shown depending on the view.
            m_rpt = ReportFactory.Get("ManRepRevSum", False, False)
            m_graph = ReportFactory.Get("ManRepRevSumGraph", False, False)

            ' Index 0 leaves the graph document as it was loaded. Indices 1 and 2 swap each pair
            ' of charts in three sections, so only one chart of each pair (bar or pie) is visible.
            ' The object names must match those in the report.
            Select Case cboReportView.SelectedIndex
                Case 0
                Case 1 'Bar Graph
                    m_graph.Section7.ReportObjects("Graph4").ObjectFormat.EnableSuppress = False
                    m_graph.Section7.ReportObjects("Graph12").ObjectFormat.EnableSuppress = True
                    m_graph.Section6.ReportObjects("Graph3").ObjectFormat.EnableSuppress = False
                    m_graph.Section6.ReportObjects("Graph9").ObjectFormat.EnableSuppress = True
                    m_graph.Section4.ReportObjects("Graph2").ObjectFormat.EnableSuppress = False
                    m_graph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = True
                Case 2 'Pie Graph
                    m_graph.Section7.ReportObjects("Graph4").ObjectFormat.EnableSuppress = True
                    m_graph.Section7.ReportObjects("Graph12").ObjectFormat.EnableSuppress = False
                    m_graph.Section6.ReportObjects("Graph3").ObjectFormat.EnableSuppress = True
                    m_graph.Section6.ReportObjects("Graph9").ObjectFormat.EnableSuppress = False
                    m_graph.Section4.ReportObjects("Graph2").ObjectFormat.EnableSuppress = True
                    m_graph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = False
            End Select


            ' The field names must match the report's parameter names. The values reach the report
            ' through the viewer's ParameterFieldInfo and not through the documents.
            Dim crParameterFields As New CrystalDecisions.Shared.ParameterFields
            Dim crParameterField1 As New CrystalDecisions.Shared.ParameterField
            Dim crParameterField2 As New CrystalDecisions.Shared.ParameterField
            Dim crParameterField3 As New CrystalDecisions.Shared.ParameterField
            Dim crParameterField4 As New CrystalDecisions.Shared.ParameterField
            Dim crParameterField5 As New CrystalDecisions.Shared.ParameterField
            Dim crParameterField6 As New CrystalDecisions.Shared.ParameterField
            Dim crParameterField7 As New CrystalDecisions.Shared.ParameterField

            Dim crParameterDiscreteValue1 As CrystalDecisions.Shared.ParameterDiscreteValue = New ParameterDiscreteValue
            Dim crParameterDiscreteValue2 As CrystalDecisions.Shared.ParameterDiscreteValue = New ParameterDiscreteValue
            Dim crParameterDiscreteValue3 As CrystalDecisions.Shared.ParameterDiscreteValue = New ParameterDiscreteValue
            Dim crParameterDiscreteValue4 As CrystalDecisions.Shared.ParameterDiscreteValue = New ParameterDiscreteValue
            Dim crParameterDiscreteValue5 As CrystalDecisions.Shared.ParameterDiscreteValue = New ParameterDiscreteValue
            Dim crParameterDiscreteValue6 As CrystalDecisions.Shared.ParameterDiscreteValue = New ParameterDiscreteValue
            Dim crParameterDiscreteValue7 As CrystalDecisions.Shared.ParameterDiscreteValue = New ParameterDiscreteValue

            crParameterField1.ParameterFieldName = "HotelName"
            crParameterField2.ParameterFieldName = "StartDate"
            crParameterField3.ParameterFieldName = "EndDate"
            crParameterField4.ParameterFieldName = "Clerk"
            crParameterField5.ParameterFieldName = "ReportLocation"
            crParameterField6.ParameterFieldName = "DateFormat"
            crParameterField7.ParameterFieldName = "CurrSymb"
            ' An empty translation falls back to the English literal. The same pattern is used for
            ' the tab caption below.
            Dim sTmpText As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT")
            If Len(sTmpText) > 0 Then
                crParameterDiscreteValue5.Value = sTmpText
            Else
                crParameterDiscreteValue5.Value = "MANAGEMENT"
            End If
            ' The HotelName parameter carries the hotel name followed directly by the current date
            ' value.
            crParameterDiscreteValue1.Value = GetHotelName() & Globals.VM_Date._Now
            crParameterDiscreteValue2.Value = txtResArrival1.Text
            crParameterDiscreteValue3.Value = txtResArrival2.Text
            crParameterDiscreteValue4.Value = Globals.VM_EmpLogIn.EmpLogIn
            crParameterDiscreteValue6.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            crParameterDiscreteValue7.Value = Globals.VM_Format.CurrSymb(True)

            crParameterField1.CurrentValues.Add(crParameterDiscreteValue1)
            crParameterField2.CurrentValues.Add(crParameterDiscreteValue2)
            crParameterField3.CurrentValues.Add(crParameterDiscreteValue3)
            crParameterField4.CurrentValues.Add(crParameterDiscreteValue4)
            crParameterField5.CurrentValues.Add(crParameterDiscreteValue5)
            crParameterField6.CurrentValues.Add(crParameterDiscreteValue6)
            crParameterField7.CurrentValues.Add(crParameterDiscreteValue7)

            crParameterFields.Add(crParameterField1)
            crParameterFields.Add(crParameterField2)
            crParameterFields.Add(crParameterField3)
            crParameterFields.Add(crParameterField4)
            crParameterFields.Add(crParameterField5)
            crParameterFields.Add(crParameterField6)

            ' Only the table view (index 0) also receives CurrSymb, so the graph document gets six
            ' parameters.
            Select Case cboReportView.SelectedIndex
                Case 0
                    crParameterFields.Add(crParameterField7)
                    m_rpt.SetDataSource(m_dtStats)
                    m_graph.SetDataSource(m_dtStats)
                    m_CrystalViewer.ParameterFieldInfo = crParameterFields
                    m_CrystalViewer.ReportSource = m_rpt
                Case Else
                    m_rpt.SetDataSource(m_dtStats)
                    m_graph.SetDataSource(m_dtStats)
                    m_CrystalViewer.ParameterFieldInfo = crParameterFields
                    m_CrystalViewer.ReportSource = m_graph
            End Select

            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True

            m_CrystalViewer.ShowFirstPage()

            Dim iRow As Integer = 0
            Dim iPage As Integer = 0

            ' Walks the viewer's child controls in order, hiding each one before the first
            ' PageView. Inside that PageView it renames the first tab of the first child with tab
            ' pages to the translated caption. The outer Exit Do leaves any controls after the
            ' PageView untouched. The cast throws if a child of the PageView is not a TabControl.
            Do While iRow < m_CrystalViewer.Controls.Count
                If TypeOf (m_CrystalViewer.Controls.Item(iRow)) Is CrystalDecisions.Windows.Forms.PageView Then
                    Do While iPage < m_CrystalViewer.Controls.Item(iRow).Controls.Count
                        If CType(m_CrystalViewer.Controls.Item(iRow).Controls.Item(iPage), TabControl).TabPages.Count > 0 Then
                            With CType(m_CrystalViewer.Controls.Item(iRow).Controls.Item(iPage), TabControl).TabPages(0)
                                Dim sTmpText1 As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_Revenue Summary")
                                If Len(sTmpText1) > 0 Then
                                    .Text = sTmpText1
                                Else
                                    .Text = "Revenue Summary"
                                End If
                            End With
                            Exit Do
                        End If
                        iPage += 1
                    Loop
                    Exit Do
                Else
                    m_CrystalViewer.Controls.Item(iRow).Visible = False
                End If
                iRow += 1
            Loop
        End If

        ' Reached after a successful build, or when the viewer already had a source and nothing
        ' was rebuilt.
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Fills the range from the start of the current system period to the accounting timestamp,
    ''' selects the first day-of-week and view entries, and offers the tax checkbox, checked, only
    ''' when the TaxInclusive system parameter is true. No report is built until Refresh is clicked.
    ''' </summary>
    Private Sub frmAdmRepRev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Current As Integer

        '   Translate Form
        Globals.Translate.TranslateForm(Me)

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        Current = GetSysCurrentPeriod()
        txtResArrival1.Text = PeriodStartDate(Current).ToShortDateString
        txtResArrival2.Text = AccountingTimeStamp.ToShortDateString

        ' The shared key handler is attached at run time because it lives in the Utility module,
        ' not on this form.
        AddHandler cboDayOfWeek.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)

        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        cboDayOfWeek.SelectedIndex = 0
        cboReportView.SelectedIndex = 0

        If CType(Business.Management.GetSystemParam.Tables(0).Rows(0)("TaxInclusive"), Boolean) Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Top 39 marks the calendar as serving the start date, which Cal1_DateChanged reads. A second
    ''' click hides it again. The calendar opens on the accounting timestamp, not on the date
    ''' already in the box. Errors are swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Top 78 marks the calendar as serving the end date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles DateSelected, so it runs when a date is picked. A new start is kept only if it is
    ''' not after the end date, and a new end only if it is not before the start; otherwise the pick
    ''' is dropped without a message. Bad text in the other box throws, and the error is swallowed.
    ''' The calendar is always hidden in Finally.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal evt As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    If System.DateTime.Compare(evt.Start, CType(txtResArrival2.Text, Date)) <= 0 Then
                        txtResArrival1.Text = evt.Start
                    End If
                Case 78
                    If System.DateTime.Compare(evt.Start, CType(txtResArrival1.Text, Date)) >= 0 Then
                        txtResArrival2.Text = evt.Start
                    End If
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub cbIncludeCI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Swaps to the hover image; MouseLeave restores the normal one.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' The IsDate checks keep the CType and CDate calls in RefreshReports from throwing. Clearing
    ''' the source forces a full rebuild even when the inputs are unchanged.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Resets the cursor in case a wait cursor is still showing when the form regains focus.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Detaches the report from the viewer before FormClosed closes and disposes the documents.
    ''' </summary>
    Private Sub frmAdmRepRev_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
    End Sub

    Private Sub frmAdmRepRev_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The loaded report documents are released once the form has closed.
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
        If m_graph IsNot Nothing Then
            m_graph.Close()
            m_graph.Dispose()
            m_graph = Nothing
        End If
    End Sub

    Private Sub pbSetup_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.MouseEnter
        pbSetup.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSetup_C")
    End Sub
    Private Sub pbSetup_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.MouseLeave
        pbSetup.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSetup_G")
    End Sub

    ''' <summary>
    ''' Opens the setup dialog modally. The report already shown is not rebuilt when the dialog
    ''' closes.
    ''' </summary>
    Private Sub pbSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.Click
        Dim frmRevType As New frmSetRevType
        frmRevType.ShowDialog()
    End Sub

    ''' <summary>
    ''' Changing the view does nothing at once; the new view is used on the next refresh.
    ''' </summary>
    Private Sub cboReportView_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReportView.SelectionChangeCommitted
    End Sub


End Class
