' Lets a supervisor choose arrival and booking-made date ranges, a report type and a group, then
' shows the Advanced Deposits or Delinquent Deposits report in a Crystal Reports viewer. Date
' edits and report switches rebuild the group combo through SetupGroupList, which runs the same
' report query and keeps each distinct group name once. RefreshReports turns the group and made
' dates into one filter string and fetches the rows into m_dtPrimary. It binds them to a fresh
' ReportDocument and passes header values as viewer parameters. m_bFormLoaded holds the change
' handlers back until Load has set its defaults, and the one calendar Cal1 records in its Tag
' which date box opened it. Option Compare Text makes string = and <> in this file ignore case, so
' "all" equals "ALL".
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine

Public Class frmSupAdvDelDep
    ''' <summary>
    ''' Rows of the last report run; replaced by the table each Reports call returns and bound to
    ''' the report being shown.
    ''' </summary>
    Private m_dtPrimary As New DataTable
    ''' <summary>
    ''' ComboArray entries bound to cboGroups; after SetupGroupList its first entry is the ALL item
    ''' with ID -1, followed by one entry per distinct group name.
    ''' </summary>
    Private arrGroups As ArrayList
    ''' <summary>
    ''' At most one of m_rptAdv and m_rptDel is filled by each run, chosen by cboReports; both are
    ''' closed before the next run and closed and disposed when the form closes.
    ''' </summary>
    Private m_rptAdv As ReportDocument
    Private m_rptDel As ReportDocument
    ''' <summary>
    ''' False while Load sets default dates and report choice, so the TextChanged and
    ''' SelectedIndexChanged handlers do not rebuild the group list early; true afterwards.
    ''' </summary>
    Private m_bFormLoaded As Boolean

    ''' <summary>
    ''' Compared with the group combo text to detect "no group filter", and also used as the text of
    ''' the first combo entry.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_17_Advanced_Deposits As String = "Advanced Deposits"
    Public m_sMsg_19_Delinquent_Deposits As String = "Delinquent Deposits"
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR"


    ''' <summary>
    ''' With the default iNewSource of 0 the query only runs when the viewer has no report, so a
    ''' repeat call is a no-op; any non-zero value, or clearing ReportSource as pbRefresh_Click
    ''' does, forces a new run.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim sDateRangeParameter As String = ""
        Dim sGroupNameParameter As String = ""
        Dim sReportTitle As String = ""
        Dim sConjunction As String = ""

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If
        If m_CrystalViewer.ReportSource Is Nothing Then
            ' Leaves before the cursor or viewer are touched when either arrival box does not
            ' parse as a date.
            If Not IsDate(Me.txtResArrival1.Text) OrElse Not IsDate(Me.txtResArrival2.Text) Then Exit Sub
            m_CrystalViewer.Visible = False
            If Trim(cboGroups.Text) <> m_sMsg_3_UC_ALL Then
                Dim sCmbGroups = cboGroups.Text
            End If

            sGroupNameParameter = String.Empty

            ' Lets the control with focus finish validation so the box values read below are
            ' final.
            Me.Validate()

            Cursor.Current = Cursors.WaitCursor

            If cboGroups.Text.ToUpper() <> m_sMsg_3_UC_ALL Then
                ' Single quotes are doubled so the name stays inside the quoted literal; a group
                ' typed as Joe's Tours becomes ( GroupName = 'Joe''s Tours' ). The conjunction is
                ' set only here, so the made-date clause gets AND only when a group clause
                ' precedes it.
                sGroupNameParameter = " ( GroupName = '" & Replace(Trim(cboGroups.Text), "'", "''") & "' ) "
                sConjunction = " AND "
            End If
            ' The previous reports are closed whether or not the last run returned rows. The references
            ' and the viewer source are cleared in every case.
            If m_dtPrimary.Rows.Count > 0 Then
                m_dtPrimary.Clear()
            End If
            If m_rptAdv IsNot Nothing Then
                m_rptAdv.Close()
            End If
            If m_rptDel IsNot Nothing Then
                m_rptDel.Close()
            End If
            m_rptAdv = Nothing
            m_rptDel = Nothing
            m_CrystalViewer.ReportSource = Nothing

            ' The end date gets 23:59:59 appended so bookings made at any time on the last day
            ' match. With made dates of the 1st to the 31st, a booking at 18:00 on the 31st is
            ' included. The group condition, when present, is joined in front with AND. If either
            ' made box holds no date, the made filter is left out, as in SetupGroupList.
            If IsDate(Trim(Me.txtDateMade1.Text)) AndAlso IsDate(Trim(Me.txtDateMade2.Text)) Then
                sDateRangeParameter = sGroupNameParameter & sConjunction & " ( DateMade BETWEEN '" & Business.Globals.VM_Date.ToSql(CDate(Me.txtDateMade1.Text)) & "' AND '" & Business.Globals.VM_Date.ToSql(CDate(Me.txtDateMade2.Text)) & " 23:59:59') "
            Else
                sDateRangeParameter = sGroupNameParameter
            End If

            ' Index 0 of cboReports is Advanced Deposits and any other index is Delinquent
            ' Deposits; the same test is repeated below when the data source and viewer source are
            ' chosen, so those branches must stay in step.
            If cboReports.SelectedIndex = 0 Then
                sReportTitle = m_sMsg_17_Advanced_Deposits
                ' The last argument is 0 when ChkCRSPrepaid is ticked and -1 otherwise;
                ' SetupGroupList always passes -1, so its group list is built as if the box were
                ' clear.
                m_dtPrimary = BelroVan.Business.Reports.AdvDeposits(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), sDateRangeParameter, CInt(IIf(ChkCRSPrepaid.Checked, 0, -1))) ' 9.4.27.26 TFS# 9729 - ChkCRSPrepaid.Checked controls if prepaid deposits are married away or not
                m_rptAdv = BelroVan.Business.ReportFactory.Get("SupAdvDep", False, False)
            Else
                sReportTitle = m_sMsg_19_Delinquent_Deposits
                m_dtPrimary = BelroVan.Business.Reports.DelinquentDeposits(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), sDateRangeParameter)
                m_rptDel = BelroVan.Business.ReportFactory.Get("SupDelinquentDep", False, False)
            End If

            ' On no rows the warning label is shown over the hidden, disabled viewer and the
            ' method returns with ReportSource still Nothing, so the next call with the default
            ' argument queries again.
            If m_dtPrimary.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
                ' Seven discrete parameters are built, one value each; their ParameterFieldName
                ' strings must match the parameter names defined in both report layouts.
                Dim cryParams As New CrystalDecisions.Shared.ParameterFields
                Dim cryParamHotelName As New CrystalDecisions.Shared.ParameterField
                Dim cryParamStartDate As New CrystalDecisions.Shared.ParameterField
                Dim cryParamEndDate As New CrystalDecisions.Shared.ParameterField
                Dim cryParamClerk As New CrystalDecisions.Shared.ParameterField
                Dim cryParamReportLocation As New CrystalDecisions.Shared.ParameterField
                Dim cryParamDateFormat As New CrystalDecisions.Shared.ParameterField
                Dim cryParamCurrSymb As New CrystalDecisions.Shared.ParameterField
                Dim cryParamHotelNameValue As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim cryParamStartDateValue As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim cryParamEndDateValue As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim cryParamClerkValue As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim cryParamReportLocationValue As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim cryParamDateFormatValue As New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim cryParamCurrSymbValue As New CrystalDecisions.Shared.ParameterDiscreteValue()

                cryParamHotelName.ParameterFieldName = "HotelName"
                cryParamStartDate.ParameterFieldName = "StartDate"
                cryParamEndDate.ParameterFieldName = "EndDate"
                cryParamClerk.ParameterFieldName = "Clerk"
                cryParamReportLocation.ParameterFieldName = "ReportLocation"
                cryParamDateFormat.ParameterFieldName = "DateFormat"
                cryParamCurrSymb.ParameterFieldName = "CurrSymb"

                ' The header value is the hotel name followed by the current time from VM_Date, so
                ' the printed heading shows when the report was run.
                cryParamHotelNameValue.Value = Business.Utility.GetHotelName() & " " & Business.Globals.VM_Date._Now()
                ' Start and end dates are passed as the text typed in the boxes, not as Date
                ' values.
                cryParamStartDateValue.Value = Me.txtResArrival1.Text
                cryParamEndDateValue.Value = Me.txtResArrival2.Text
                cryParamClerkValue.Value = Business.Globals.VM_EmpLogIn.EmpLogIn
                cryParamReportLocationValue.Value = m_sMsg_10_UC_SUPERVISOR
                ' The report receives the short date pattern and currency symbol so it can format
                ' values itself.
                cryParamDateFormatValue.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
                cryParamCurrSymbValue.Value = Business.Globals.VM_Format.CurrSymb(True)

                cryParamHotelName.CurrentValues.Add(cryParamHotelNameValue)
                cryParamStartDate.CurrentValues.Add(cryParamStartDateValue)
                cryParamEndDate.CurrentValues.Add(cryParamEndDateValue)
                cryParamClerk.CurrentValues.Add(cryParamClerkValue)
                cryParamReportLocation.CurrentValues.Add(cryParamReportLocationValue)
                cryParamDateFormat.CurrentValues.Add(cryParamDateFormatValue)
                cryParamCurrSymb.CurrentValues.Add(cryParamCurrSymbValue)

                cryParams.Add(cryParamHotelName)
                cryParams.Add(cryParamStartDate)
                cryParams.Add(cryParamEndDate)
                cryParams.Add(cryParamClerk)
                cryParams.Add(cryParamReportLocation)
                cryParams.Add(cryParamDateFormat)
                cryParams.Add(cryParamCurrSymb)

                ' SetDataSource is called on the report object created above for the same index,
                ' so that reference is never Nothing here.
                If cboReports.SelectedIndex = 0 Then
                    m_rptAdv.SetDataSource(m_dtPrimary)
                Else
                    m_rptDel.SetDataSource(m_dtPrimary)
                End If

                ' The parameter collection is set on the viewer before ReportSource is assigned.
                m_CrystalViewer.ParameterFieldInfo = cryParams

                If cboReports.SelectedIndex = 0 Then
                    m_CrystalViewer.ReportSource = m_rptAdv
                Else
                    m_CrystalViewer.ReportSource = m_rptDel
                End If

                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True

                m_CrystalViewer.ShowFirstPage()

                ' Walks the viewer's child controls in order: every control before the first
                ' PageView is hidden, the first child of that PageView with tab pages gets its
                ' first tab renamed to the report title, and the outer Exit For leaves any later
                ' controls untouched.
                For i = 0 To m_CrystalViewer.Controls.Count - 1
                    If TypeOf m_CrystalViewer.Controls.Item(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        For x = 0 To m_CrystalViewer.Controls.Item(i).Controls.Count - 1
                            If CType(m_CrystalViewer.Controls.Item(i).Controls.Item(x), TabControl).TabPages.Count > 0 Then
                                'TFS 8119: Use Tab Page index posted by SE improving reusability.
                                CType(m_CrystalViewer.Controls.Item(i).Controls.Item(x), TabControl).TabPages.Item(0).Text = sReportTitle
                                Exit For
                            End If
                        Next
                        Exit For
                    Else
                        m_CrystalViewer.Controls.Item(i).Visible = False
                    End If
                Next
            End If
        End If
        ' Restores the arrow cursor after a completed run and also when the call found a report
        ' already showing.
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Rebuilds cboGroups from the groups present in the current report's rows for the arrival
    ''' range, and for the made range when both made boxes are valid. When the arrival dates are
    ''' invalid the combo is not rebound.
    ''' </summary>
    Private Sub SetupGroupList()
        ' get the list with all the unique groups
        Dim dtPrimary As New DataTable
        Dim iScan As Integer
        Dim iScanDel As Integer
        Dim iReduceDup As Integer
        Dim iDups As Integer
        Dim bDone As Boolean
        Dim sDateRangeParameter As String = ""
        If arrGroups IsNot Nothing AndAlso arrGroups.Count > 0 Then
            arrGroups.Clear()
        End If
        Dim dtArrivalFrom As Date
        Dim dtArrivalTo As Date
        Dim dtDateMade1 As Date
        Dim dtDateMade2 As Date
        Dim bValidStartEndDates As Boolean
        Dim dtDefaultDate As Date
        If IsDate(Trim(Me.txtResArrival1.Text)) AndAlso IsDate(Trim(Me.txtResArrival2.Text)) Then
            Try
                dtDefaultDate = Business.Globals.VM_Date.gdatDefaultDate
                dtArrivalFrom = CDate(Trim(Me.txtResArrival1.Text))
                dtArrivalTo = CDate(Trim(Me.txtResArrival2.Text))
                ' Both arrival dates must be on or after VM_Date.gdatDefaultDate; an earlier date
                ' leaves bValidStartEndDates false and the combo is not rebound.
                If dtArrivalFrom >= dtDefaultDate AndAlso dtArrivalTo >= dtDefaultDate Then
                    bValidStartEndDates = True
                    If IsDate(Trim(Me.txtDateMade1.Text)) AndAlso IsDate(Trim(Me.txtDateMade2.Text)) Then

                        dtDateMade1 = CDate(Me.txtDateMade1.Text)
                        dtDateMade2 = CDate(Me.txtDateMade2.Text)
                        ' The made filter is added only when both made dates parse and are on or
                        ' after the default date; no group clause is added here, since the query
                        ' is what lists the groups.
                        If dtDateMade1 >= dtDefaultDate AndAlso dtDateMade2 >= dtDefaultDate Then
                            sDateRangeParameter = sDateRangeParameter & " ( DateMade BETWEEN '" & Business.Globals.VM_Date.ToSql(dtDateMade1) & "' AND '" & Business.Globals.VM_Date.ToSql(dtDateMade2) & " 23:59:59') "
                        End If
                    End If
                Else
                    bValidStartEndDates = False
                End If
            Catch ex As Exception
                bValidStartEndDates = False
            End Try
            If bValidStartEndDates Then
                If cboReports.SelectedIndex = 0 Then
                    dtPrimary = BelroVan.Business.Reports.AdvDeposits(dtArrivalFrom, dtArrivalTo, sDateRangeParameter, -1)
                Else
                    dtPrimary = BelroVan.Business.Reports.DelinquentDeposits(dtArrivalFrom, dtArrivalTo, sDateRangeParameter)
                End If
                iScan = 0
                iScanDel = 0
                bDone = False
                Dim dvPrimary As New DataView(dtPrimary)
                ' Rows with a null GroupName are left out, and the rest are visited in ascending
                ' GroupName order.
                dvPrimary.RowFilter = "GroupName IS NOT NULL"
                dvPrimary.RowStateFilter = DataViewRowState.CurrentRows
                dvPrimary.Sort = "GroupName"
                ' Only the ArrayList instance returned here is kept; its entries are cleared at
                ' once and refilled from the report rows.
                arrGroups = Business.Utility.BuildComboArray("GuestHistory", "GroupName", "GuestHistoryID", "", "", " GroupHistory = 1 ", "GroupName", True)
                arrGroups.Clear()

                Dim dvRowViewGuestHistory As DataRowView
                For Each dvRowViewGuestHistory In dvPrimary
                    ' Inserting at index 0 reverses the sorted view, so sorted names A, B, C end
                    ' up as C, B, A. Each entry carries the row's GroupID as its ID.
                    arrGroups.Insert(0, New Business.ComboArray(dvRowViewGuestHistory("GroupName"), dvRowViewGuestHistory("GroupID")))
                Next
                ' 9.4.7 TFS# 6725
                If arrGroups.Count > 1 Then
                    ' 9.4.20 TFS# 7092
                    Do Until bDone = True
                        ' One pass compares each entry with every entry: the self-match makes
                        ' iReduceDup 1, and a second match is removed. Both indexes then jump to
                        ' Count to end the pass, so each pass removes at most one duplicate. The
                        ' outer loop repeats until a pass removes nothing. For C, c, B the first
                        ' pass finds "c" equal to "C" after UCase and Trim and removes it; the
                        ' second pass removes nothing and sets bDone.
                        iScan = 0
                        iDups = 0
                        Do Until iScan >= arrGroups.Count
                            iScanDel = 0
                            iReduceDup = 0
                            Do Until iScanDel >= arrGroups.Count
                                If UCase(Trim(arrGroups.Item(iScan).Description)) = UCase(Trim(arrGroups.Item(iScanDel).Description)) Then
                                    iReduceDup = iReduceDup + 1
                                    If iReduceDup > 1 Then
                                        arrGroups.RemoveAt(iScanDel)
                                        iDups = iDups + 1
                                        ' Setting both indexes to the new Count makes the
                                        ' increments that follow push them past the end, ending
                                        ' both inner loops.
                                        iScan = arrGroups.Count
                                        iScanDel = arrGroups.Count
                                        bDone = False
                                    End If
                                End If
                                iScanDel = iScanDel + 1
                            Loop
                            iScan = iScan + 1
                        Loop
                        If iDups <= 0 Then bDone = True
                    Loop
                End If
                ' 9.4.7 TFS# 6725
                arrGroups.Insert(0, New Business.ComboArray(m_sMsg_3_UC_ALL, -1))

                ' The combo is rebound to the new list on every rebuild, with ID as value and
                ' Description as display text.
                Me.cboGroups.DataSource = arrGroups
                Me.cboGroups.ValueMember = "ID"
                Me.cboGroups.DisplayMember = "Description"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Defaults are set while m_bFormLoaded is false, so the TextChanged handlers skip
    ''' SetupGroupList and the list is built once, explicitly, below. The arrival range runs from
    ''' the accounting date to two years later, and the made range from one year earlier to the
    ''' accounting date.
    ''' </summary>
    Private Sub frmSupAdvDelDep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
        m_bFormLoaded = False
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        Me.txtResArrival1.Text = Business.Utility.AccountingTimeStamp.ToShortDateString()
        Me.txtResArrival2.Text = Business.Utility.AccountingTimeStamp.AddYears(2).ToShortDateString()
        ' 4.7.18 rel 3.0
        Me.txtDateMade1.Text = Business.Utility.AccountingTimeStamp.AddYears(-1).ToShortDateString()
        Me.txtDateMade2.Text = Business.Utility.AccountingTimeStamp.ToShortDateString()

        Me.cboGroups.ValueMember = "ID"
        AddHandler Me.cboGroups.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler Me.cboReports.KeyDown, AddressOf Business.Utility.ComboKeyDown
        ' SetupGroupList reads cboReports.SelectedIndex to pick its query, so the index is set
        ' first; the SelectedIndexChanged event raised here does nothing yet because m_bFormLoaded
        ' is still false.
        cboReports.SelectedIndex = 0 ' DO THIS FIRST
        Call SetupGroupList()
        ' Selects the ALL entry that SetupGroupList placed first.
        Me.cboGroups.SelectedIndex = 0


        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)

        pbMadeStart.Size = New Size(25, 22)
        pbMadeEnd.Size = New Size(25, 22)

        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        pbMadeStart.Refresh()
        pbMadeEnd.Refresh()

        ' From here on, date edits and report switches rebuild the group list.
        m_bFormLoaded = True
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub pbClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the shared calendar next to the clicked picture box, tags it with the source name for
    ''' Cal1_DateChanged, and toggles it. A second click hides it again. Errors are swallowed so a
    ''' failed placement leaves the form usable.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Using calCal As New Business.CalendarPositionCalculator(CType(sender, Control), Cal1)
                Me.Cal1.Top = calCal.GetTop()
                Me.Cal1.Left = calCal.GetLeft()
            End Using
            Cal1.Tag = "pbArrivalStart"
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                ' When shown, the calendar starts on the accounting date rather than on the date
                ' already in the box.
                Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            ' TFS# 4825
        End Try
    End Sub
    ''' <summary>
    ''' Same toggle as pbArrivalStart_Click, tagged so the chosen date goes to the arrival end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Using calCal As New Business.CalendarPositionCalculator(CType(sender, Control), Cal1)
                Me.Cal1.Top = calCal.GetTop()
                Me.Cal1.Left = calCal.GetLeft()
            End Using
            Cal1.Tag = "pbArrivalEnd"
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            ' TFS# 4825
        End Try
    End Sub
    ''' <summary>
    ''' Routes the selected date to the box named by Cal1.Tag; the Finally block hides and disables
    ''' the calendar even when an exception was swallowed.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' Update the Text Boxes with the selected date
            Select Case Cal1.Tag
                Case "pbArrivalStart"
                    ' Writing the Date into Text converts it to a string and raises
                    ' txtResArrival1_TextChanged, which rebuilds the group list once the form is
                    ' loaded.
                    Me.txtResArrival1.Text = e.Start
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    ' Keeps from no later than to: choosing day 10 as the start while the end box
                    ' holds day 5 moves the end to day 10.
                    SetFromToDate(e.Start.ToShortDateString, True)
                Case "pbMadeStart"  ' 9.4.7 rel 3.0
                    Me.txtDateMade1.Text = e.Start
                    txtDateMade2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    ' The Date e.Start is converted to the String parameter of SetFromToDate2.
                    SetFromToDate2(e.Start, True)
                Case "pbArrivalEnd"
                    Me.txtResArrival2.Text = e.Start
                    ' Picking an end earlier than the start moves the start to the same date, so
                    ' the range never runs backwards.
                    SetFromToDate(e.Start.ToShortDateString, False)
                Case "pbMadeEnd"  ' 9.4.7 rel 3.0
                    Me.txtDateMade2.Text = e.Start
                    SetFromToDate2(e.Start, False)
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' bFrom True means the from box was just set, and the to box is pulled to the selected date if
    ''' it is now earlier. False means the to box was set, and the from box is pulled instead. If
    ''' either box does not parse, the exception is ignored and both boxes stay as they are.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        ' 07/26/12 H2885 Make sure the date with is equal or greater than the from date
        Try
            Select Case bFrom
                Case True
                    If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then
                        txtResArrival2.Text = sDateSelected
                    End If
                Case False
                    If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then
                        txtResArrival1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same ordering rule as SetFromToDate, applied to the two made-date boxes.
    ''' </summary>
    Private Sub SetFromToDate2(ByVal sDateSelected As String, ByVal bFrom As Boolean)    ' 4.8.26 rel 3.0
        ' 07/26/12 H2885 Make sure the date with is equal or greater than the from date
        Try
            Select Case bFrom
                Case True
                    If CDate(txtDateMade1.Text) > CDate(txtDateMade2.Text) Then
                        txtDateMade2.Text = sDateSelected
                    End If
                Case False
                    If CDate(txtDateMade2.Text) < CDate(txtDateMade1.Text) Then
                        txtDateMade1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing the source makes RefreshReports run a new query even though it is called with
        ' the default argument.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub
    ''' <summary>
    ''' Enables the arrival end box once a start exists, then rebuilds the group list when the form
    ''' is loaded and both arrival dates parse.
    ''' </summary>
    Private Sub txtResArrival1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged
        ' 07/26/12 H2885  Set the ToArrival calendar & text box to == From Arrival
        If txtResArrival2.Enabled = False Then
            Me.txtResArrival2.Enabled = True
        End If
        If m_bFormLoaded Then
            If IsDate(Trim(Me.txtResArrival1.Text)) AndAlso IsDate(Trim(Me.txtResArrival2.Text)) Then
                Call SetupGroupList()
            End If
        End If
    End Sub
    Private Sub txtResArrival2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged
        If m_bFormLoaded Then
            If IsDate(Trim(Me.txtResArrival1.Text)) AndAlso IsDate(Trim(Me.txtResArrival2.Text)) Then
                Call SetupGroupList()
            End If
        End If
    End Sub
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Puts the arrow cursor back whenever the form is activated.
        Cursor.Current = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Same toggle as pbArrivalStart_Click, tagged for the made start box.
    ''' </summary>
    Private Sub pbMadeStart_Click(sender As Object, e As EventArgs) Handles pbMadeStart.Click
        Try
            Using calCal As New Business.CalendarPositionCalculator(CType(sender, Control), Cal1)
                Me.Cal1.Top = calCal.GetTop()
                Me.Cal1.Left = calCal.GetLeft()
            End Using
            Cal1.Tag = "pbMadeStart"    ' 4.8.26 rel 3.0
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            ' TFS# 4825
        End Try
    End Sub
    ''' <summary>
    ''' Same toggle as pbArrivalStart_Click, tagged for the made end box.
    ''' </summary>
    Private Sub pbMadeEnd_Click(sender As Object, e As EventArgs) Handles pbMadeEnd.Click
        Try
            Using calCal As New Business.CalendarPositionCalculator(CType(sender, Control), Cal1)
                Me.Cal1.Top = calCal.GetTop()
                Me.Cal1.Left = calCal.GetLeft()
            End Using
            Cal1.Tag = "pbMadeEnd"    ' 4.8.26 rel 3.0
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            ' TFS# 4825
        End Try
    End Sub
    ''' <summary>
    ''' The arrival dates are tested here, not the made dates, because the group query needs a valid
    ''' arrival range; SetupGroupList checks the made dates itself and drops that filter when they
    ''' are invalid.
    ''' </summary>
    Private Sub txtDateMade1_TextChanged(sender As Object, e As EventArgs) Handles txtDateMade1.TextChanged
        ' 07/26/12 H2885  Set the ToMade calendar & text box to == From Made
        If txtDateMade2.Enabled = False Then
            Me.txtDateMade2.Enabled = True
        End If
        If m_bFormLoaded Then
            If IsDate(Trim(Me.txtResArrival1.Text)) AndAlso IsDate(Trim(Me.txtResArrival2.Text)) Then
                Call SetupGroupList()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The viewer is detached from the report first, then each report that exists is closed and
    ''' disposed.
    ''' </summary>
    Private Sub frmSupAdvDelDep_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If m_rptAdv IsNot Nothing Then m_rptAdv.Close() : m_rptAdv.Dispose()
        If m_rptDel IsNot Nothing Then m_rptDel.Close() : m_rptDel.Dispose()
    End Sub
    ''' <summary>
    ''' Groups come from the rows of the chosen report, so switching reports rebuilds the list; the
    ''' prepaid box is shown only for Advanced Deposits, the only query it feeds.
    ''' </summary>
    Private Sub cboReports_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReports.SelectedIndexChanged
        ' 9.4.7 TFS#6725
        If m_bFormLoaded Then
            Call SetupGroupList()
            If cboReports.SelectedIndex = 0 Then
                ChkCRSPrepaid.Visible = True
            Else
                ChkCRSPrepaid.Visible = False
            End If
        End If
        ' 9.4.7 TFS#6725
    End Sub
    ''' <summary>
    ''' Same rebuild as txtDateMade1_TextChanged, for the made end box.
    ''' </summary>
    Private Sub txtDateMade2_TextChanged(sender As Object, e As EventArgs) Handles txtDateMade2.TextChanged
        If m_bFormLoaded Then
            If IsDate(Trim(Me.txtResArrival1.Text)) AndAlso IsDate(Trim(Me.txtResArrival2.Text)) Then
                Call SetupGroupList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the made start box rebuilds the group list again, even when its text did not change.
    ''' </summary>
    Private Sub txtDateMade1_LostFocus(sender As Object, e As EventArgs) Handles txtDateMade1.LostFocus
        ' 9.4.20 TFS# 7092
        If m_bFormLoaded Then
            If IsDate(Trim(Me.txtResArrival1.Text)) AndAlso IsDate(Trim(Me.txtResArrival2.Text)) Then
                Call SetupGroupList()
            End If
        End If
    End Sub
End Class
