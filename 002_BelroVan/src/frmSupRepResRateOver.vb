' Lets a supervisor pick an arrival date range, a date-made range, an operator and a reservation
' type, then loads matching rows through Business.Reports.GetResByOperOver and shows them in a
' Crystal Reports viewer. Load fills the operator combo with an ALL entry at the front and sets
' default dates. The four calendar buttons share one calendar, Cal1; the last button clicked
' decides which text box a picked date goes into, and each range is kept in order. The refresh
' button clears the viewer source and calls RefreshReports. RefreshReports either binds a new
' report with its parameters or shows the warning label. Closing the form detaches and disposes
' the report.
Option Compare Text
Imports BelroVan.Business.Utility
Imports BelroVan.Business.ReportFactory
Imports BelroVan.Business
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmSupRepResRateOver

    ''' <summary>
    ''' These strings serve both as display text and as comparison keys. "ALL" is inserted into the
    ''' operator combo in Load and compared against the combo text in RefreshReports, so both uses
    ''' must keep the same value.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL" '3
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR" '10
    Public m_sMsg_13_Rate_Override As String = "Rate Override" '13
    Public m_sMsg_14_Rate_Overrides As String = "Rate Overrides" '14
    Public m_sMsg_0x535899de_WALKIN As String = "WALK-IN" '0x535899de

    ''' <summary>
    ''' Replaced by the table returned from GetResByOperOver on each rebuild. Its row count also
    ''' tells RefreshReports whether a report was bound on the previous run.
    ''' </summary>
    Dim m_dtArrivals As New DataTable("Reservations")
    Dim m_dtSummary As New DataTable("Summary")

    ''' <summary>
    ''' Data source for cboOper. Index 0 is always the ALL entry with ID -1.
    ''' </summary>
    Dim arrOper As ArrayList

    ''' <summary>
    ''' The report currently bound to the viewer. It is closed before a rebuild that follows a run
    ''' with rows, and closed and disposed when the form closes.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

    Private Sub frmSupRepResRateOver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        arrOper = BuildComboArray("vw_VM_NA_Operators", "ComboDescription", "EmployeeID", "", "", "", "", True)
        ' Inserting ALL after the list is built makes SelectedIndex 0 mean all operators.
        arrOper.Insert(0, New Business.ComboArray(m_sMsg_3_UC_ALL, -1))

        ' AccountingTimeStamp is read separately for each box. Arrival defaults to that day
        ' through the same day one year later, for example 3/5 to 3/5 of the next year. Date made
        ' defaults to that single day.
        txtResArrival1.Text = (BelroVan.Business.Utility.AccountingTimeStamp()).ToShortDateString
        txtResArrival2.Text = (BelroVan.Business.Utility.AccountingTimeStamp()).AddYears(1).ToShortDateString
        txtDateMade1.Text = (BelroVan.Business.Utility.AccountingTimeStamp()).ToShortDateString
        txtDateMade2.Text = (BelroVan.Business.Utility.AccountingTimeStamp()).ToShortDateString

        ' DisplayMember and ValueMember name the Description and ID properties of the ComboArray
        ' items, so SelectedValue returns the operator ID.
        cboOper.DataSource = arrOper
        cboOper.DisplayMember = "Description"
        cboOper.ValueMember = "ID"

        AddHandler cboResType.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler cboOper.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        ' Both combos start on their first entry, which means all operators and the default status
        ' filter.
        cboResType.SelectedIndex = 0
        cboOper.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild. Otherwise the report is rebuilt only when the viewer
    ''' has no source, which pbRefresh_Click ensures by clearing the source first.
    ''' </summary>
    Public Sub RefreshReports(Optional iNewSource As Integer = 0)

        Dim sAnd As String

        If iNewSource <> 0 Then m_CrystalViewer.ReportSource = Nothing
        If m_CrystalViewer.ReportSource Is Nothing Then
            ' If any of the four boxes does not parse as a date, the method returns silently and
            ' leaves the viewer as it is.
            If Not (IsDate(txtResArrival1.Text) AndAlso IsDate(txtResArrival2.Text) AndAlso _
                    IsDate(txtDateMade1.Text) AndAlso IsDate(txtDateMade2.Text)) Then
                Return
            End If
            m_CrystalViewer.Visible = False

            Dim iOper As Integer
            Dim sResType As String

            ' Option Compare Text makes this comparison case-insensitive. When ALL is chosen,
            ' iOper stays 0.
            If (Trim(cboOper.Text) <> m_sMsg_3_UC_ALL) Then
                Dim sOper = cboOper.Text
                iOper = cboOper.SelectedValue
            End If
            If (cboResType.SelectedIndex <> 0) Then
                Dim sResType1 As String = cboResType.Text
            End If

            ' Clauses are joined through sAnd. sAnd starts as Nothing, which concatenates as an
            ' empty string, so the first clause gets no leading AND. For example, operator 12 with
            ' type index 0 gives "( EmployeeID = '12' )  AND ( NOT Status IN ('IN','OUT','CXL') )"
            ' before the rate and date clauses are added.
            Dim sWhere As String
            sWhere = String.Empty
            Me.Validate()

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            If (cboOper.Text.ToUpper <> m_sMsg_3_UC_ALL) Then
                sWhere = sWhere + " ( EmployeeID = '" & iOper & "' ) "
                sAnd = " AND "
            End If

            If (cboResType.SelectedIndex <> 0) Then
                ' Index 4 filters on ConPrefID rather than Status. Any other nonzero index
                ' converts SelectedValue to cboResTypeState.options and uses the resulting text as
                ' the status value.
                If (cboResType.SelectedIndex = 4) Then
                    sWhere = sWhere & sAnd & " ( ConPrefID = 4 ) "
                    sAnd = " AND "
                Else
                    sWhere = sWhere & sAnd & "( Status = '" & cboResTypeState.ToString(CType(cboResType.SelectedValue, cboResTypeState.options)) & "') "
                    sAnd = " AND "
                End If
            Else
                ' Index 0 excludes the IN, OUT and CXL statuses.
                sWhere = sWhere & sAnd & "( NOT Status IN ('IN','OUT','CXL') )"
                sAnd = " AND "
            End If

            sWhere = sWhere + sAnd + "( OverrideRate > 0 )"

            ' Rows in the old table mean a report was bound on the previous run, so that report is
            ' closed before the reference is dropped.
            If m_dtArrivals.Rows.Count > 0 Then
                m_dtArrivals.Clear()
                m_rpt.Close()
            End If

            m_rpt = Nothing

            m_CrystalViewer.ReportSource = Nothing

            ' 23:59:59 is appended to the end date so the whole last day is included. A range of
            ' 3/5 to 3/5 therefore covers that entire day. The same suffix is applied to the CDate
            ' passed in the calls below.
            sWhere = sWhere & sAnd & " (DateMade BETWEEN '" & txtDateMade1.Text & "' AND '" & txtDateMade2.Text & " 23:59:59') "
            sAnd = " AND "

            ' For ALL, the call passes 0 as the operator ID, not the combo's -1. The type combo's
            ' SelectedIndex is passed as the type selector.
            If (Trim(cboOper.Text) = m_sMsg_3_UC_ALL) Then
                '//if all
                m_dtArrivals = Business.Reports.GetResByOperOver(0, CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), CDate(txtDateMade1.Text), CDate(txtDateMade2.Text & " 23:59:59"), cboResType.SelectedIndex)

            Else
                '// for single operator
                m_dtArrivals = Business.Reports.GetResByOperOver(iOper, CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), CDate(txtDateMade1.Text), CDate(txtDateMade2.Text & " 23:59:59"), cboResType.SelectedIndex)
            End If
            If m_dtArrivals.Rows.Count > 0 Then

                lblWarning.Visible = False
                lblWarning.SendToBack()

                ' A fresh report document is created for every rebuild that has rows.
                m_rpt = ReportFactory.Get("SupResByOperator", False, False)

                ' There are eight fields, each given one discrete value. The field names must
                ' match the parameter names defined in the report.
                Dim ParamFields As ParameterFields = New ParameterFields()
                Dim hotelName As New ParameterField()
                Dim StartDate As New ParameterField
                Dim EndDate As New ParameterField
                Dim pfNameHeader As New ParameterField
                Dim CurrSymb As New ParameterField
                Dim oRep As New ParameterField
                Dim oDateFormat As New ParameterField
                Dim title As New ParameterField

                Dim hotelParam As New ParameterDiscreteValue
                Dim startDateParam As New ParameterDiscreteValue
                Dim endDateParam As New ParameterDiscreteValue
                Dim ReportLocParam As New ParameterDiscreteValue
                Dim RepHeaderParam As New ParameterDiscreteValue
                Dim DateFormatParam As New ParameterDiscreteValue
                Dim CurrParam As New ParameterDiscreteValue
                Dim reportTypeParam As New ParameterDiscreteValue

                hotelName.ParameterFieldName = "HotelName"
                StartDate.ParameterFieldName = "StartDate"
                EndDate.ParameterFieldName = "EndDate"
                pfNameHeader.ParameterFieldName = "Clerk"
                oRep.ParameterFieldName = "ReportLocation"
                oDateFormat.ParameterFieldName = "DateFormat"
                CurrSymb.ParameterFieldName = "CurrSymb"
                title.ParameterFieldName = "Title"

                ' The hotel header combines the hotel name with the current VM date.
                hotelParam.Value = Business.Utility.GetHotelName() + " " + Business.Globals.VM_Date._Now()
                startDateParam.Value = txtResArrival1.Text
                endDateParam.Value = txtResArrival2.Text
                ReportLocParam.Value = Business.Globals.VM_EmpLogIn.EmpLogIn
                RepHeaderParam.Value = m_sMsg_10_UC_SUPERVISOR
                DateFormatParam.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
                CurrParam.Value = Business.Globals.VM_Format.CurrSymb(True)
                reportTypeParam.Value = m_sMsg_13_Rate_Override

                hotelName.CurrentValues.Add(hotelParam)
                StartDate.CurrentValues.Add(startDateParam)
                EndDate.CurrentValues.Add(endDateParam)
                ' As written, the Clerk field receives the login value and the ReportLocation
                ' field receives the SUPERVISOR header text.
                pfNameHeader.CurrentValues.Add(ReportLocParam)
                oRep.CurrentValues.Add(RepHeaderParam)
                oDateFormat.CurrentValues.Add(DateFormatParam)
                CurrSymb.CurrentValues.Add(CurrParam)
                title.CurrentValues.Add(reportTypeParam)

                ParamFields.Add(hotelName)
                ParamFields.Add(StartDate)
                ParamFields.Add(EndDate)
                ParamFields.Add(pfNameHeader)
                ParamFields.Add(oRep)
                ParamFields.Add(oDateFormat)
                ParamFields.Add(CurrSymb)
                ParamFields.Add(title)

                ' The data source is set on the report and the parameter collection is handed to
                ' the viewer. CurrSymb is also set directly on the subreport named
                ' FroRepResOperSum.rpt.
                m_rpt.SetDataSource(m_dtArrivals)
                m_CrystalViewer.ParameterFieldInfo = ParamFields
                m_rpt.SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True), "FroRepResOperSum.rpt")

                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                Dim i As Integer = 0
                Dim j As Integer = 0

                ' This loop walks the viewer's child controls. Every control before the PageView
                ' is hidden. Inside the PageView, the first child that has tab pages gets its
                ' first tab renamed to the m_sMsg_14 text, and both loops stop. Controls after the
                ' PageView are left unchanged.
                For i = 0 To m_CrystalViewer.Controls.Count - 1
                    If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        For j = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                            If CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                                CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sMsg_14_Rate_Overrides
                                Exit For
                            End If
                        Next
                        Exit For
                    Else
                        m_CrystalViewer.Controls(i).Visible = False
                    End If
                Next

            Else
                ' With no rows, the warning is shown on top, the viewer is hidden and disabled,
                ' and the method exits here.
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            End If

        End If
        ' Reached after a successful bind, or when no rebuild was needed.
        Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Hovering swaps the print image between its B and G variants.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by the four calendar buttons. Cal1_DateChanged compares against it to decide which
    ''' text box receives the picked date.
    ''' </summary>
    Dim _lastSelectedCalendarButton As Object

    ''' <summary>
    ''' The calendar is placed next to the clicked button and its visibility and enabled state are
    ''' toggled. Clicking any calendar button while it is open therefore closes it, but still
    ''' records that button. Each time it opens, the date resets to the accounting timestamp.
    ''' Exceptions are swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(sender As Object, e As EventArgs) Handles pbArrivalStart.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                Cal1.Top = calCalc.GetTop
                Cal1.Left = calCalc.GetLeft
            End Using

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same toggle-and-position pattern as pbArrivalStart_Click, recorded for the arrival end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(sender As Object, e As EventArgs) Handles pbArrivalEnd.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                Cal1.Top = calCalc.GetTop
                Cal1.Left = calCalc.GetLeft
            End Using
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on DateSelected, not DateChanged. e.Start becomes text through implicit conversion.
    ''' Picking a start date enables the matching end box and button, then the SetFromToDate helpers
    ''' keep each range ordered. Finally hides the calendar whether or not an exception occurred.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case True
                Case _lastSelectedCalendarButton.Equals(pbArrivalStart)
                    txtResArrival1.Text = e.Start
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    SetFromToDate(e.Start.ToShortDateString, True)
                Case _lastSelectedCalendarButton.Equals(pbMadeStart)
                    txtDateMade1.Text = e.Start
                    txtDateMade2.Enabled = True
                    pbMadeEnd.Enabled = True
                    SetFromToDate2(e.Start.ToShortDateString, True)
                Case _lastSelectedCalendarButton.Equals(pbArrivalEnd)
                    txtResArrival2.Text = e.Start
                    SetFromToDate(e.Start.ToShortDateString, False)
                Case _lastSelectedCalendarButton.Equals(pbMadeEnd)
                    txtDateMade2.Text = e.Start
                    SetFromToDate2(e.Start.ToShortDateString, False)
            End Select

        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the arrival start no later than the end. Picking a start after the end moves the end
    ''' to the same date, so 3/5–3/10 with a new start of 3/20 becomes 3/20–3/20. Picking an end
    ''' before the start moves the start instead. Unparsable text is ignored.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        Try
            Select Case True
                Case bFrom
                    If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then
                        txtResArrival2.Text = sDateSelected
                    End If
                Case Else
                    If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then
                        txtResArrival1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same ordering rule as SetFromToDate, applied to the date-made boxes.
    ''' </summary>
    Private Sub SetFromToDate2(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        Try
            Select Case True
                Case bFrom
                    If CDate(txtDateMade1.Text) > CDate(txtDateMade2.Text) Then
                        txtDateMade2.Text = sDateSelected
                    End If
                Case Else
                    If CDate(txtDateMade2.Text) < CDate(txtDateMade1.Text) Then
                        txtDateMade1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cbIncludeCI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Hovering swaps the refresh image between its C and G variants.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click

        ' Clearing the source makes RefreshReports rebuild instead of keeping the current report.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()

    End Sub

    Private Sub txtResArrival1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged

        ' Any edit to the arrival start enables the arrival end box.
        If Not txtResArrival2.Enabled Then txtResArrival2.Enabled = True

    End Sub

    Private Sub txtResArrival2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged

    End Sub

    Private Sub txtTotalSelected_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click

    End Sub

    Private Sub txtTotalRecords_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Cal1_DateChanged_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged

    End Sub

    Private Sub SqlConnection1_InfoMessage(ByVal sender As Object, ByVal e As System.Data.SqlClient.SqlInfoMessageEventArgs)

    End Sub

    Private Sub pbExport_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The cursor is reset to the arrow every time the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(e As System.EventArgs)
        Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Same toggle-and-position pattern as pbArrivalStart_Click, recorded for the date-made start
    ''' box.
    ''' </summary>
    Private Sub pbMadeStart_Click(sender As Object, e As EventArgs) Handles pbMadeStart.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                Cal1.Top = calCalc.GetTop
                Cal1.Left = calCalc.GetLeft
            End Using
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle-and-position pattern, recorded for the date-made end box.
    ''' </summary>
    Private Sub pbMadeEnd_Click(sender As Object, e As EventArgs) Handles pbMadeEnd.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                Cal1.Top = calCalc.GetTop
                Cal1.Left = calCalc.GetLeft
            End Using
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDateMade1_TextChanged(sender As Object, e As EventArgs) Handles txtDateMade1.TextChanged
        ' Any edit to the date-made start enables the date-made end box.
        If Not txtDateMade2.Enabled Then txtDateMade2.Enabled = True
    End Sub

    Private Sub frmSupRepResRateOver_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' The viewer is detached first so it no longer references the report while the report is
        ' closed and disposed.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub
End Class
