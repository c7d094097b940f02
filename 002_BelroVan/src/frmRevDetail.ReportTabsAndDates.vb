' Builds and shows the competitor-rate report for a revenue-management detail form, switches which
' panel of the form is in front, and turns calendar picks into start and end dates that trigger a
' reload. Calendar handlers write mdStartDate and mdEndDisplayDate and the date text boxes, then
' call pbRefresh_C_Click, which replays ChangeTab for the tab saved in miCurrentTab. ChangeTab
' calls a loader for the chosen tab. For the competitor tab the loaded table reaches
' RefreshReport, which binds it to a Crystal report with sixteen named parameters. On load the
' form hides the status bar and tab strip of each of its three report viewers, and HideTabs leaves
' the found PageView and TabControl in the fields myPageView and tbcReportTab.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports CrystalDecisions.Windows.Forms
Imports System.Globalization
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Business.RevMan

Partial Public Class frmRevDetail
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Subs and Functions"

    ''' <summary>
    ''' Needs DT to be non-Nothing, because its row count is read before anything else. The hotel
    ''' names come from GetHotels, not from DT.
    ''' </summary>
    Public Sub RefreshReport(ByVal DT As DataTable)

        ' Fetched before the empty-table check, so this lookup runs even when nothing will be
        ' shown.
        Dim Hotels As DataTable = GetHotels(1)

        ' Refresh and DoEvents repaint the form and handle pending messages, so the wait cursor
        ' shows before the slow report work starts. The same three steps close the method.
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        Application.DoEvents()
        ' The old report and viewer source are dropped first, so an empty result never leaves the
        ' previous report visible behind the warning.
        mrptCompRates = Nothing
        crvCompetitor.ReportSource = Nothing
        ' On zero rows the warning label goes in front and the viewer is hidden and disabled. The
        ' method returns with mrptCompRates still Nothing.
        If DT.Rows.Count <= 0 Then
            lblWarning.BringToFront()
            lblWarning.Visible = True
            crvCompetitor.Visible = False
            crvCompetitor.Enabled = False
            Exit Sub
        Else
            lblWarning.Visible = False
            lblWarning.SendToBack()
        End If

        ' Gets a fresh report object by name. Every ParameterFieldName set below must match a
        ' parameter defined in that report.
        mrptCompRates = ReportFactory.Get("CompRatesRep", False, False)
        Dim clsparam As CrystalDecisions.Shared.ParameterFields
        clsparam = New CrystalDecisions.Shared.ParameterFields

        Dim pHotel As CrystalDecisions.Shared.ParameterField
        pHotel = New CrystalDecisions.Shared.ParameterField
        Dim pDateRange As CrystalDecisions.Shared.ParameterField
        pDateRange = New CrystalDecisions.Shared.ParameterField
        Dim pClerk As CrystalDecisions.Shared.ParameterField
        pClerk = New CrystalDecisions.Shared.ParameterField
        Dim pRptLocation As CrystalDecisions.Shared.ParameterField
        pRptLocation = New CrystalDecisions.Shared.ParameterField
        Dim pDateFormat As CrystalDecisions.Shared.ParameterField
        pDateFormat = New CrystalDecisions.Shared.ParameterField
        Dim pCurrSymb As CrystalDecisions.Shared.ParameterField
        pCurrSymb = New CrystalDecisions.Shared.ParameterField
        Dim aTitle As CrystalDecisions.Shared.ParameterField
        aTitle = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel1 As CrystalDecisions.Shared.ParameterField
        prptHotel1 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel2 As CrystalDecisions.Shared.ParameterField
        prptHotel2 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel3 As CrystalDecisions.Shared.ParameterField
        prptHotel3 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel4 As CrystalDecisions.Shared.ParameterField
        prptHotel4 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel5 As CrystalDecisions.Shared.ParameterField
        prptHotel5 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel6 As CrystalDecisions.Shared.ParameterField
        prptHotel6 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel7 As CrystalDecisions.Shared.ParameterField
        prptHotel7 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel8 As CrystalDecisions.Shared.ParameterField
        prptHotel8 = New CrystalDecisions.Shared.ParameterField
        Dim prptHotel9 As CrystalDecisions.Shared.ParameterField
        prptHotel9 = New CrystalDecisions.Shared.ParameterField

        '---------------------------
        Dim discHotel As CrystalDecisions.Shared.ParameterDiscreteValue
        ' Each ParameterField gets one ParameterDiscreteValue. The fields and values are paired by
        ' name: pHotel with discHotel, prptHotel1 with discHotel1, and so on.
        discHotel = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discDateRange As CrystalDecisions.Shared.ParameterDiscreteValue
        discDateRange = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discClerk As CrystalDecisions.Shared.ParameterDiscreteValue
        discClerk = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discRptLocation As CrystalDecisions.Shared.ParameterDiscreteValue
        discRptLocation = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discDateFormat As CrystalDecisions.Shared.ParameterDiscreteValue
        discDateFormat = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discCurrSymb As CrystalDecisions.Shared.ParameterDiscreteValue
        discCurrSymb = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discTitle As CrystalDecisions.Shared.ParameterDiscreteValue
        discTitle = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel1 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel1 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel2 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel2 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel3 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel3 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel4 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel4 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel5 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel5 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel6 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel6 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel7 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel7 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel8 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel8 = New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim discHotel9 As CrystalDecisions.Shared.ParameterDiscreteValue
        discHotel9 = New CrystalDecisions.Shared.ParameterDiscreteValue

        pHotel.ParameterFieldName = "HotelName"
        pDateRange.ParameterFieldName = "DateRange"
        pClerk.ParameterFieldName = "Clerk"
        pRptLocation.ParameterFieldName = "ReportLocation"
        pDateFormat.ParameterFieldName = "DateFormat"
        pCurrSymb.ParameterFieldName = "CurrSymb"
        aTitle.ParameterFieldName = "Title"
        prptHotel1.ParameterFieldName = "HotelName1"
        prptHotel2.ParameterFieldName = "HotelName2"
        prptHotel3.ParameterFieldName = "HotelName3"
        prptHotel4.ParameterFieldName = "HotelName4"
        prptHotel5.ParameterFieldName = "HotelName5"
        prptHotel6.ParameterFieldName = "HotelName6"
        prptHotel7.ParameterFieldName = "HotelName7"
        prptHotel8.ParameterFieldName = "HotelName8"
        prptHotel9.ParameterFieldName = "HotelName9"

        '-----------
        discHotel.Value = GetHotelName() & " " & VM_Date._Now()
        ' The date-range text joins translated labels with the selected report-date item and the
        ' raw text of txtStartDate. The end date is not part of it.
        discDateRange.Value = Globals.Translate.TranslatePhrase(Nothing, "sRep_Report Date") & ": " & Me.cboReportDate.SelectedItem & " " & Globals.Translate.TranslatePhrase(Nothing, "sRep_CheckIn Date from") & ": " & Me.txtStartDate.Text
        discClerk.Value = VM_EmpLogIn.EmpLogIn

        ' If the translation lookup returns an empty string, the fixed English heading is used
        ' instead.
        Dim sMsg As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")
        If Len(sMsg) > 0 Then
            discRptLocation.Value = sMsg
        Else
            discRptLocation.Value = "REVENUE MANAGEMENT"
        End If

        ' The report gets the date format and currency symbol in use, so it formats values the
        ' same way as the form.
        discDateFormat.Value = VM_Date.VM_DateInfo.dtShortFormat
        discCurrSymb.Value = VM_Format.CurrSymb(True)
        discTitle.Value = Globals.Translate.TranslatePhrase(Nothing, "sRep_Competitor Rate")


        ' Fills the nine HotelName slots from the first nine rows of Hotels, in row order. A
        ' missing row or a DBNull name gives an empty string, and rows past the ninth are ignored.
        ' For example, with three rows, HotelName1 to HotelName3 get the names and HotelName4 to
        ' HotelName9 get "". If Hotels has no rows, none of the nine values is assigned.
        If Hotels.Rows.Count > 0 Then
            If Hotels.Rows(0)("HotelName") IsNot DBNull.Value Then
                discHotel1.Value = Hotels.Rows(0)("HotelName")
            Else
                discHotel1.Value = ""
            End If
            If Hotels.Rows.Count > 1 AndAlso Hotels.Rows(1)("HotelName") IsNot DBNull.Value Then
                discHotel2.Value = Hotels.Rows(1)("HotelName")
            Else
                discHotel2.Value = ""
            End If
            If Hotels.Rows.Count > 2 AndAlso Hotels.Rows(2)("HotelName") IsNot DBNull.Value Then
                discHotel3.Value = Hotels.Rows(2)("HotelName")
            Else
                discHotel3.Value = ""
            End If
            If Hotels.Rows.Count > 3 AndAlso Hotels.Rows(3)("HotelName") IsNot DBNull.Value Then
                discHotel4.Value = Hotels.Rows(3)("HotelName")
            Else
                discHotel4.Value = ""
            End If
            If Hotels.Rows.Count > 4 AndAlso Hotels.Rows(4)("HotelName") IsNot DBNull.Value Then
                discHotel5.Value = Hotels.Rows(4)("HotelName")
            Else
                discHotel5.Value = ""
            End If
            If Hotels.Rows.Count > 5 AndAlso Hotels.Rows(5)("HotelName") IsNot DBNull.Value Then
                discHotel6.Value = Hotels.Rows(5)("HotelName")
            Else
                discHotel6.Value = ""
            End If
            If Hotels.Rows.Count > 6 AndAlso Hotels.Rows(6)("HotelName") IsNot DBNull.Value Then
                discHotel7.Value = Hotels.Rows(6)("HotelName")
            Else
                discHotel7.Value = ""
            End If
            If Hotels.Rows.Count > 7 AndAlso Hotels.Rows(7)("HotelName") IsNot DBNull.Value Then
                discHotel8.Value = Hotels.Rows(7)("HotelName")
            Else
                discHotel8.Value = ""
            End If
            If Hotels.Rows.Count > 8 AndAlso Hotels.Rows(8)("HotelName") IsNot DBNull.Value Then
                discHotel9.Value = Hotels.Rows(8)("HotelName")
            Else
                discHotel9.Value = ""
            End If
        End If

        ' Each value is attached to its own field, and then every field is collected into one
        ' ParameterFields set for the viewer.
        pHotel.CurrentValues.Add(discHotel)
        pDateRange.CurrentValues.Add(discDateRange)
        pClerk.CurrentValues.Add(discClerk)
        pRptLocation.CurrentValues.Add(discRptLocation)
        pDateFormat.CurrentValues.Add(discDateFormat)
        pCurrSymb.CurrentValues.Add(discCurrSymb)
        aTitle.CurrentValues.Add(discTitle)
        prptHotel1.CurrentValues.Add(discHotel1)
        prptHotel2.CurrentValues.Add(discHotel2)
        prptHotel3.CurrentValues.Add(discHotel3)
        prptHotel4.CurrentValues.Add(discHotel4)
        prptHotel5.CurrentValues.Add(discHotel5)
        prptHotel6.CurrentValues.Add(discHotel6)
        prptHotel7.CurrentValues.Add(discHotel7)
        prptHotel8.CurrentValues.Add(discHotel8)
        prptHotel9.CurrentValues.Add(discHotel9)

        clsparam.Add(pHotel)
        clsparam.Add(pDateRange)
        clsparam.Add(pClerk)
        clsparam.Add(pRptLocation)
        clsparam.Add(pDateFormat)
        clsparam.Add(pCurrSymb)
        clsparam.Add(aTitle)
        clsparam.Add(prptHotel1)
        clsparam.Add(prptHotel2)
        clsparam.Add(prptHotel3)
        clsparam.Add(prptHotel4)
        clsparam.Add(prptHotel5)
        clsparam.Add(prptHotel6)
        clsparam.Add(prptHotel7)
        clsparam.Add(prptHotel8)
        clsparam.Add(prptHotel9)

        '---------------
        mrptCompRates.SetDataSource(DT)
        ' The data source is set on the report before the report goes to the viewer. The parameter
        ' set is assigned after ReportSource, and then the first page is shown.
        crvCompetitor.ReportSource = mrptCompRates
        crvCompetitor.ParameterFieldInfo = clsparam
        crvCompetitor.Zoom(1)
        crvCompetitor.Visible = True
        crvCompetitor.Enabled = True
        crvCompetitor.ShowFirstPage()

        ' Walks the viewer's child controls in order and hides each one until the first PageView
        ' is reached. Controls after the PageView are left as they are.
        For i As Integer = 0 To Me.crvCompetitor.Controls.Count - 1
            If TypeOf Me.crvCompetitor.Controls.Item(i) Is PageView Then
                ' Inside the PageView, the first child whose TabControl has any pages gets its
                ' first tab caption set to m_sMsg_0xcb364c4e_Competitors_Rates. Both loops then
                ' stop.
                For j As Integer = 0 To Me.crvCompetitor.Controls.Item(i).Controls.Count - 1
                    If DirectCast(Me.crvCompetitor.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                        DirectCast(Me.crvCompetitor.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sMsg_0xcb364c4e_Competitors_Rates
                        Exit For
                    End If
                Next
                Exit For
            Else
                Me.crvCompetitor.Controls.Item(i).Visible = False
            End If

        Next

        Cursor.Current = Cursors.Default
        Me.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' value is compared with the integers 2 to 5. Any other value only flashes the wait cursor.
    ''' miCurrentTab records the tab, so pbRefresh_C_Click can replay the call.
    ''' </summary>
    Public Sub ChangeTab(ByVal value As RevenueManagement, Optional ByVal pbRefresh As Boolean = False)
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        Application.DoEvents()
        Select Case value
            ' The details tab is the only one that shows the status filter. It reloads only when
            ' pbRefresh is True, so switching to it without a refresh keeps the grid as it was.
            Case 2
                miCurrentTab = 2
                gbDetails.BringToFront()
                cboStatus.Visible = True
                Label5.Visible = True
                If pbRefresh = True Then
                    LoadDetails()
                End If
            ' Tabs 3 to 5 hide the status filter and always reload, whatever pbRefresh is.
            Case 3
                miCurrentTab = 3
                gbCurrentOccupancy.BringToFront()
                cboStatus.Visible = False
                Label5.Visible = False
                LoadCurrentOccupancy()
            Case 4
                gbProjectedOccupancy.BringToFront()
                miCurrentTab = 4
                cboStatus.Visible = False
                Label5.Visible = False
                LoadProjectedOccupancy()

            Case 5
                gbCompetitor.BringToFront()
                miCurrentTab = 5
                cboStatus.Visible = False
                Label5.Visible = False
                LoadCompetitors()

        End Select


        Cursor.Current = Cursors.Default
        Me.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Looks for the viewer's first direct child whose type is exactly StatusBar, makes it
    ''' invisible, and stops. A subclass of StatusBar would not match the type check.
    ''' </summary>
    <CLSCompliant(False)>
    Public Overloads Sub RemoveStatusBar(ByVal Reportviewer As CrystalReportViewer)
        Dim MyControl As Object
        Dim MyEnumerator As System.Collections.IEnumerator
        ' This StatusBar is made only so its runtime type can be compared, and it is disposed once
        ' the search ends.
        Dim MyControlToReplace As New StatusBar
        MyEnumerator = Reportviewer.Controls.GetEnumerator()

        While MyEnumerator.MoveNext()
            MyControl = MyEnumerator.Current
            If (MyControl.GetType Is MyControlToReplace.GetType) Then
                CType(MyControl, System.Windows.Forms.StatusBar).Visible = False
                Exit While
            End If
        End While


        MyControlToReplace.Dispose()
        MyControlToReplace = Nothing
    End Sub

    ''' <summary>
    ''' Finds the viewer's PageView children and the TabControls inside them. The last of each that
    ''' it meets is kept in myPageView and tbcReportTab, so after several calls these fields hold
    ''' the controls of the latest viewer searched.
    ''' </summary>
    Private Sub HideTabs(ByVal viewer As CrystalReportViewer)
        Try


            Dim MyControl As Object
            Dim MyEnumerator As System.Collections.IEnumerator
            MyEnumerator = viewer.Controls.GetEnumerator()

            Dim myInnerControl As Object
            Dim myInnerEnumerator As System.Collections.IEnumerator
            While MyEnumerator.MoveNext()
                MyControl = MyEnumerator.Current
                If (MyControl.GetType Is GetType(PageView)) Then
                    myPageView = CType(MyControl, PageView)
                    myInnerEnumerator = MyControl.controls.GetEnumerator()
                    While myInnerEnumerator.MoveNext()
                        myInnerControl = myInnerEnumerator.Current
                        If (myInnerControl.GetType Is GetType(TabControl)) Then
                            tbcReportTab = CType(myInnerControl, TabControl)
                        End If
                    End While
                End If
            End While
            ' Shrinks tab headers to one pixel and moves the tab control past its parent's edges.
            ' With Left -4, Width +8, Top -5 and Height +9, it overhangs by 4 px on the left and
            ' right, 5 px on top and 4 px below, so the header strip and borders are clipped off.
            ' The anchors keep it stretched when the parent resizes.
            With tbcReportTab
                .ItemSize = New System.Drawing.Size(0, 1)
                .SizeMode = TabSizeMode.Fixed
                .Dock = DockStyle.None
                .Left -= 4
                .Top -= 5
                .Width = .Parent.Width + 8
                .Height = .Parent.Height + 9
                .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                .Appearance = TabAppearance.Buttons
            End With
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Translates the form first, so the day captions set next replace whatever the translation
    ''' pass put there.
    ''' </summary>
    Private Sub frmRevDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        S.Text = m_sMsg_SUN_DayOfWeek
        M.Text = m_sMsg_MON_DayOfWeek
        T.Text = m_sMsg_TUE_DayOfWeek
        W.Text = m_sMsg_WED_DayOfWeek
        Th.Text = m_sMsg_THU_DayOfWeek
        F.Text = m_sMsg_FRI_DayOfWeek
        Sa.Text = m_sMsg_SAT_DayOfWeek

        grdRevDetails.DataSource = Nothing

        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        Application.DoEvents()

        ' Each of the three report viewers has its status bar hidden and its tab strip collapsed
        ' once, before any report is loaded into it.
        cboStatus.SelectedIndex = 0
        RemoveStatusBar(Me.crvCompetitor)
        RemoveStatusBar(Me.crvCurrentOccupancy)
        RemoveStatusBar(Me.crvProjectedOccupancy)
        HideTabs(Me.crvCompetitor)
        HideTabs(Me.crvCurrentOccupancy)
        HideTabs(Me.crvProjectedOccupancy)

        ' Cleared as the last setup step, after all three viewers have been adjusted.
        mblnFirstLoad = False

        Cursor.Current = Cursors.Default
        Me.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar popup. Left = 30 is the marker that Cal1_DateSelected reads to
    ''' know the start date is being edited. Visible and Enabled are flipped together, so they stay
    ''' in step only if nothing else changes one of them alone.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Top = 45
        Cal1.Left = 30
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            ' The popup starts on the current start date only when the trimmed text parses as a
            ' date. Otherwise it keeps its previous selection.
            If IsDate(Trim(Me.txtStartDate.Text)) Then
                Cal1.SetDate(CType(Trim(Me.txtStartDate.Text), Date))
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as pbStart_Click, but Left = 180 tells Cal1_DateSelected to treat the pick as
    ''' the end date.
    ''' </summary>
    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Top = 45
        Cal1.Left = 180
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(Me.txtEndDate.Text)) Then
                Cal1.SetDate(CType(Trim(Me.txtEndDate.Text), Date))
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Uses the popup's X position to decide which date was picked. At 30 it sets the start date
    ''' and recalculates the end date, and at 180 it takes the picked end date. The end date is
    ''' always capped at mdEndDate. For example, with miForecastdays = 30 and a start of 1 June, the
    ''' candidate end is 1 July. If mdEndDate is 20 June, the display shows 20 June.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs)
        Select Case Cal1.Location.X
            Case 30
                mdStartDate = e.Start.Date
                Me.txtStartDate.Text = Format(mdStartDate, VM_Date.VM_DateInfo.dtShortFormat)
                If mdEndDate < e.Start.AddDays(miForecastdays).Date Then
                    mdEndDisplayDate = mdEndDate
                Else
                    mdEndDisplayDate = CDate(e.Start.AddDays(miForecastdays))
                End If
                ' Moving MonthCal to the new start raises its DateChanged event, so the three
                ' month calendars follow the new start.
                Me.MonthCal.SetDate(e.Start)
            ' In the end-date case, mdStartDate and MonthCal are left as they were. Only
            ' mdEndDisplayDate changes.
            Case 180
                If mdEndDate < CDate(e.End.Date) Then
                    mdEndDisplayDate = mdEndDate
                Else
                    mdEndDisplayDate = CDate(e.End.Date)
                End If
        End Select
        ' Runs for every X value. If X is neither 30 nor 180, the text box just shows the existing
        ' mdEndDisplayDate again. The popup is then closed and the current tab is reloaded.
        Me.txtEndDate.Text = Format(mdEndDisplayDate, VM_Date.VM_DateInfo.dtShortFormat)
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
        pbRefresh_C_Click(sender, e)
    End Sub

    Private Sub pbRefresh_C_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh_C.Click
        ChangeTab(miCurrentTab, True)
    End Sub

    ''' <summary>
    ''' Only in calendar mode does this point CtrlMonthCalendar1 to 3 at the first, second and third
    ''' months after MonthCal's selection. For a selection of 15 Jan 2024 they cover 1 to 29 Feb, 1
    ''' to 31 Mar and 1 to 30 Apr.
    ''' </summary>
    Private Sub MonthCal_DateChanged1(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCal.DateChanged
        If enumMthMode = eMonthMode.Cal Then
            txtStartDate.Focus()
            Dim dt1, dt2, dt3, dt4 As Date
            ' Moving forward, MaxDate is first raised to the end of the target month, because the
            ' new MinDate would otherwise lie above the old MaxDate. With a start of 15 Jan, 15
            ' Mar gives 1 Mar, and one day less gives 29 Feb. Moving backward skips this, since a
            ' lower MinDate never passes MaxDate.
            If MonthCal.SelectionRange.Start >= CtrlMonthCalendar1.MinDate Then
                dt4 = MonthCal.SelectionRange.Start.AddMonths(2)
                dt4 = New Date(dt4.Year, MonthCal.SelectionRange.Start.AddMonths(2).Month, 1)
                dt4 = dt4.AddDays(-1)
                CtrlMonthCalendar1.MaxDate = dt4
            End If
            dt1 = MonthCal.SelectionRange.Start.AddMonths(1)
            dt1 = New Date(dt1.Year, MonthCal.SelectionRange.Start.AddMonths(1).Month, 1)
            CtrlMonthCalendar1.MinDate = dt1

            ' MaxDate is set to the last day of the MinDate month: 1 Feb plus (29 - 1) days gives
            ' 29 Feb in a leap year. Each calendar is limited to exactly one month.
            CtrlMonthCalendar1.MaxDate = CtrlMonthCalendar1.MinDate.AddDays(DateTime.DaysInMonth(CtrlMonthCalendar1.MinDate.Year, CtrlMonthCalendar1.MinDate.Month) - 1)


            ' The same raise-then-move order for the second calendar, shifted one month later. The
            ' third calendar below is shifted two months later.
            If MonthCal.SelectionRange.Start.AddMonths(1) >= CtrlMonthCalendar2.MinDate Then
                dt4 = MonthCal.SelectionRange.Start.AddMonths(3)
                dt4 = New Date(dt4.Year, MonthCal.SelectionRange.Start.AddMonths(3).Month, 1)
                dt4 = dt4.AddDays(-1)
                CtrlMonthCalendar2.MaxDate = dt4
            End If
            dt2 = MonthCal.SelectionRange.Start.AddMonths(2)
            dt2 = New Date(dt2.Year, MonthCal.SelectionRange.Start.AddMonths(2).Month, 1)
            CtrlMonthCalendar2.MinDate = dt2

            CtrlMonthCalendar2.MaxDate = CtrlMonthCalendar2.MinDate.AddDays(DateTime.DaysInMonth(CtrlMonthCalendar2.MinDate.Year, CtrlMonthCalendar2.MinDate.Month) - 1)

            If MonthCal.SelectionRange.Start.AddMonths(2) >= CtrlMonthCalendar3.MinDate Then
                dt4 = MonthCal.SelectionRange.Start.AddMonths(4)
                dt4 = New Date(dt4.Year, MonthCal.SelectionRange.Start.AddMonths(4).Month, 1)
                dt4 = dt4.AddDays(-1)
                CtrlMonthCalendar3.MaxDate = dt4
            End If
            dt3 = MonthCal.SelectionRange.Start.AddMonths(3)
            dt3 = New Date(dt3.Year, MonthCal.SelectionRange.Start.AddMonths(3).Month, 1)
            CtrlMonthCalendar3.MinDate = dt3

            CtrlMonthCalendar3.MaxDate = CtrlMonthCalendar3.MinDate.AddDays(DateTime.DaysInMonth(CtrlMonthCalendar3.MinDate.Year, CtrlMonthCalendar3.MinDate.Month) - 1)
            ' Lets the three calendars repaint before the handler returns.
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four calendars. sender is cast to ctrlMonthCalendar, so each control
    ''' wired here must be of that type, and the date picked in any of them becomes the new start
    ''' date.
    ''' </summary>
    Private Sub MonthCal_DateSelected1(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles CtrlMonthCalendar1.DateSelected,
        CtrlMonthCalendar2.DateSelected,
        CtrlMonthCalendar3.DateSelected,
        MonthCal.DateSelected
        If enumMthMode = eMonthMode.Cal Then
            Dim objMth As Controls.ctrlMonthCalendar = CType(sender, Controls.ctrlMonthCalendar)
            mdStartDate = objMth.SelectionStart.Date
            Me.txtStartDate.Text = Format(mdStartDate, VM_Date.VM_DateInfo.dtShortFormat)
            ' The end date is the start plus miForecastdays, capped at mdEndDate. With a start of
            ' 10 Mar, 14 forecast days and mdEndDate of 31 Dec, the end is 24 Mar.
            If mdEndDate < mdStartDate.AddDays(miForecastdays).Date Then
                mdEndDisplayDate = mdEndDate
            Else
                mdEndDisplayDate = mdStartDate.AddDays(miForecastdays)
            End If

            Me.txtEndDate.Text = Format(mdEndDisplayDate, VM_Date.VM_DateInfo.dtShortFormat)

            ' Always update Calendar.
            Me.pbRefresh_C_Click(Nothing, Nothing)
        End If

    End Sub
#End Region

End Class
