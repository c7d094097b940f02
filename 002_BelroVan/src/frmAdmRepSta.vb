' Builds a statistical recap of reservations for a date range and shows it in a Crystal Reports
' viewer on this form. The load handler fills in default dates and options. The two calendar
' buttons share one calendar control, and its Top position records which date box it is editing.
' The refresh button clears the viewer's report source and calls RefreshReports, which fetches the
' detail rows, reads current-period and optional last-year summary figures, passes them to the
' report as named parameters and binds the report to the viewer. Option Compare Text makes every
' string comparison here case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmAdmRepSta
    ''' <summary>
    ''' Public caption text: RefreshReports writes it onto the first tab page inside the viewer
    ''' after each rebuild.
    ''' </summary>
    Public m_sMsg_ROOM_TYPE_COMMON_AREA As String = "Statistical Recap"
    ''' <summary>
    ''' Value compared with the day-of-week combo text to mean no day filter; because comparisons
    ''' ignore case, "All" and "all" match it too.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"

    ''' <summary>
    ''' Detail rows from GetStatisticsRecap, bound as the report's data source; when it has rows at
    ''' the start of a rebuild, it and the open report are cleared first.
    ''' </summary>
    Private m_dtStats As New DataTable("Reservations")
    Private m_dtSummary As New DataTable("Summary")
    Private arrOper As ArrayList
    ''' <summary>
    ''' Report currently shown in the viewer; it is closed before a rebuild that finds old rows and
    ''' is closed and disposed when the form closes.
    ''' </summary>
    Private m_rpt As ReportDocument


#Region "Private Methods"
    ''' <summary>
    ''' Maps a three-letter day abbreviation to 1 for Sunday through 7 for Saturday, so "Wed" gives
    ''' 4; case is ignored, and any other text, including an empty string, gives 0.
    ''' </summary>
    Private Function DayInNumber(ByVal DayInput As String) As Integer
        Select Case DayInput
            Case "Sun" : Return 1
            Case "Mon" : Return 2
            Case "Tue" : Return 3
            Case "Wed" : Return 4
            Case "Thu" : Return 5
            Case "Fri" : Return 6
            Case "Sat" : Return 7
            Case Else : Return 0
        End Select
    End Function
    ''' <summary>
    ''' Builds the report only while the viewer has no report source, so repeated calls with a
    ''' report still attached only reset the cursor; a nonzero iNewSource forces a rebuild by
    ''' clearing the source first.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        Dim sDayOfWeek As String = ""
        ' Runs validation on the focused control before its text is read, so an edit still in
        ' progress is committed or rejected before the query uses it.
        Me.Validate()

        If iNewSource <> 0 Then
            'New report -- reset the report source
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then
            'These are the main reports, run them only once per change of 
            '  selection
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' sDayOfWeek stays empty when the combo shows the ALL value or is blank, and otherwise
            ' holds the trimmed day text sent to the detail query.
            If Trim(cboDayOfWeek.Text) <> m_sMsg_ALL.ToUpper AndAlso Trim(cboDayOfWeek.Text) <> "" Then
                sDayOfWeek = Trim(cboDayOfWeek.Text)
            End If

            ' Rows left from a previous run are discarded and the report built from them is closed
            ' before new data is requested.
            If m_dtStats.Rows.Count > 0 Then
                'clean the table 
                m_dtStats.Clear()
                m_rpt.Close()
            End If


            ' The fourth argument is True only when a specific day is chosen; the last one is 0
            ' when Include Tax is checked and 1 when it is not, so the same tax flag is passed to
            ' every summary query below.
            m_dtStats = Reports.GetStatisticsRecap(txtResArrival1.Text, txtResArrival2.Text, cbIncLastYear.Checked, cboDayOfWeek.Text.ToUpper <> m_sMsg_ALL.ToUpper, sDayOfWeek, IIf(ChkIncludeTax.Checked, 0, 1))

            ' With no rows, the warning label replaces the viewer and the method exits with
            ' ReportSource still Nothing, so the next refresh tries again.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Cursor.Current = Cursors.Arrow
                Exit Sub
            End If
            lblWarning.Visible = False
            lblWarning.SendToBack()
            ' Drops the old report reference and detaches the viewer before a new report object is
            ' fetched.
            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing
            '***************************************************************"
            ' Get the Summary for the period
            '***************************************************************"
            Dim dtSummary As New DataTable("Summary")
            Dim dtSummaryInc As New DataTable

            Dim CurMonth, CurYear As Integer

            ' A chosen day puts its combo index into both CurMonth and CurYear, so index 3 gives 3
            ' and 3; ALL or blank gives the 1 to 7 span; an index outside 1 to 7 leaves both at 0.
            If Trim(cboDayOfWeek.Text) <> m_sMsg_ALL AndAlso Trim(cboDayOfWeek.Text) <> "" Then
                Select Case cboDayOfWeek.SelectedIndex
                    Case 1
                        CurMonth = 1
                        CurYear = 1
                    Case 2
                        CurMonth = 2
                        CurYear = 2
                    Case 3
                        CurMonth = 3
                        CurYear = 3
                    Case 4
                        CurMonth = 4
                        CurYear = 4
                    Case 5
                        CurMonth = 5
                        CurYear = 5
                    Case 6
                        CurMonth = 6
                        CurYear = 6
                    Case 7
                        CurMonth = 7
                        CurYear = 7
                End Select
            Else
                CurMonth = 1
                CurYear = 7
            End If

            'get the report
            m_rpt = ReportFactory.Get("ManRepStatRecap", False, False)

            ' Twenty-seven parameters, each with a single discrete value; field N is paired with
            ' value N when the current values are added below.
            Dim CrParams As New ParameterFields()
            Dim param1 As New ParameterField()
            Dim param2 As New ParameterField()
            Dim param3 As New ParameterField()
            Dim param4 As New ParameterField()
            Dim param5 As New ParameterField()
            Dim param6 As New ParameterField()
            Dim param7 As New ParameterField()
            Dim param8 As New ParameterField()
            Dim param9 As New ParameterField()
            Dim param10 As New ParameterField()
            Dim param11 As New ParameterField()
            Dim param12 As New ParameterField()
            Dim param13 As New ParameterField()
            Dim param14 As New ParameterField()
            Dim param15 As New ParameterField()
            Dim param16 As New ParameterField()
            Dim param17 As New ParameterField()
            Dim param18 As New ParameterField()
            Dim param19 As New ParameterField()
            Dim param20 As New ParameterField()
            Dim param21 As New ParameterField()
            Dim param22 As New ParameterField()
            Dim param23 As New ParameterField()
            Dim param24 As New ParameterField()
            Dim param25 As New ParameterField()
            Dim param26 As New ParameterField()
            Dim param27 As New ParameterField()
            Dim paramfield1 As New ParameterDiscreteValue()
            Dim paramfield2 As New ParameterDiscreteValue()
            Dim paramfield3 As New ParameterDiscreteValue()
            Dim paramfield4 As New ParameterDiscreteValue()
            Dim paramfield5 As New ParameterDiscreteValue()
            Dim paramfield6 As New ParameterDiscreteValue()
            Dim paramfield7 As New ParameterDiscreteValue()
            Dim paramfield8 As New ParameterDiscreteValue()
            Dim paramfield9 As New ParameterDiscreteValue()
            Dim paramfield10 As New ParameterDiscreteValue()
            Dim paramfield11 As New ParameterDiscreteValue()
            Dim paramfield12 As New ParameterDiscreteValue()
            Dim paramfield13 As New ParameterDiscreteValue()
            Dim paramfield14 As New ParameterDiscreteValue()
            Dim paramfield15 As New ParameterDiscreteValue()
            Dim paramfield16 As New ParameterDiscreteValue()
            Dim paramfield17 As New ParameterDiscreteValue()
            Dim paramfield18 As New ParameterDiscreteValue()
            Dim paramfield19 As New ParameterDiscreteValue()
            Dim paramfield20 As New ParameterDiscreteValue()
            Dim paramfield21 As New ParameterDiscreteValue()
            Dim paramfield22 As New ParameterDiscreteValue()
            Dim paramfield23 As New ParameterDiscreteValue()
            Dim paramfield24 As New ParameterDiscreteValue()
            Dim paramfield25 As New ParameterDiscreteValue()
            Dim paramfield26 As New ParameterDiscreteValue()
            Dim paramfield27 As New ParameterDiscreteValue()

            ' Define the Data for the parameters
            param1.ParameterFieldName = "HotelName"
            param2.ParameterFieldName = "StartDate"
            param3.ParameterFieldName = "EndDate"
            param4.ParameterFieldName = "Clerk"
            param5.ParameterFieldName = "ReportLocation"
            param6.ParameterFieldName = "DateFormat"
            param7.ParameterFieldName = "CurrSymb"

            param8.ParameterFieldName = "OccPercent"
            param9.ParameterFieldName = "ADR"
            param10.ParameterFieldName = "WComps"
            param11.ParameterFieldName = "RevPar"
            param12.ParameterFieldName = "PercentOfBase"
            param13.ParameterFieldName = "PercentOfTier"

            param14.ParameterFieldName = "OccPercentLastYear"
            param15.ParameterFieldName = "ADRLastYear"
            param16.ParameterFieldName = "WCompsLastYear"
            param17.ParameterFieldName = "RevParLastYear"
            param18.ParameterFieldName = "PercentOfBaseLastYear"
            param19.ParameterFieldName = "PercentOfTierLastYear"

            param20.ParameterFieldName = "AdultsLastYear"
            param21.ParameterFieldName = "KidsLastYear"
            param22.ParameterFieldName = "AVEGLastYear"

            param23.ParameterFieldName = "ShowLastYear"

            param24.ParameterFieldName = "Adults"
            param25.ParameterFieldName = "Kids"
            param26.ParameterFieldName = "AVEG"

            param27.ParameterFieldName = "Current"

            ' Set the values for the parameters
            paramfield1.Value = Business.Utility.GetHotelName & Globals.VM_Date._Now 'SOAR 12390 July,03 2013
            paramfield2.Value = txtResArrival1.Text
            paramfield3.Value = txtResArrival2.Text
            paramfield4.Value = Globals.VM_EmpLogIn.EmpLogIn

            ' Translated captions fall back to fixed English text whenever the translation comes
            ' back empty.
            Dim sTrans As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT")
            If Len(sTrans) > 0 Then
                paramfield5.Value = sTrans
            Else
                paramfield5.Value = "MANAGEMENT"
            End If

            sTrans = Globals.Translate.TranslatePhrase(Nothing, "sStr_Current")
            If Len(sTrans) > 0 Then
                paramfield27.Value = sTrans
            Else
                paramfield27.Value = "Current"
            End If

            paramfield6.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            paramfield7.Value = Globals.VM_Format.CurrSymb(True)

            ' The current-period summary is read by column position from the first row: columns 0
            ' to 5 go to occupancy, ADR, WComps, RevPar, percent of base and percent of tier, and
            ' 6 to 8 to adults, kids and AVEG. CDec throws on DBNull or text that is not numeric.
            dtSummaryInc = Business.Utility.GetStatisticRecapC(Trim(txtResArrival1.Text), Trim(txtResArrival2.Text), CurMonth, CurYear, IIf(ChkIncludeTax.Checked, 0, 1))

            paramfield8.Value = CDec(dtSummaryInc.Rows(0)(0)) 'rmOccPer

            paramfield9.Value = CDec(dtSummaryInc.Rows(0)(1)) 'rmADR

            paramfield10.Value = CDec(dtSummaryInc.Rows(0)(2))
            paramfield11.Value = CDec(dtSummaryInc.Rows(0)(3))
            paramfield12.Value = CDec(dtSummaryInc.Rows(0)(4))
            paramfield13.Value = CDec(dtSummaryInc.Rows(0)(5))
            paramfield24.Value = CDec(dtSummaryInc.Rows(0)(6)) 'Adults
            paramfield25.Value = CDec(dtSummaryInc.Rows(0)(7)) 'Kids
            paramfield26.Value = CDec(dtSummaryInc.Rows(0)(8)) 'Aveg

            ' ShowLastYear is sent as the opposite of the Include Last Year checkbox: False when
            ' it is checked and True when it is not.
            If cbIncLastYear.Checked Then
                paramfield23.Value = False
            Else
                paramfield23.Value = True
            End If

            ' Same Values from Last Year
            paramfield14.Value = 0
            ' All nine last-year values start at zero and stay zero when the checkbox is off or
            ' the last-year query returns no rows.
            paramfield15.Value = 0
            paramfield16.Value = 0
            paramfield17.Value = 0
            paramfield18.Value = 0
            paramfield19.Value = 0
            paramfield20.Value = 0
            paramfield21.Value = 0
            paramfield22.Value = 0
            If cbIncLastYear.Checked Then
                If dtSummaryInc.Rows.Count > 0 Then
                    dtSummaryInc.Clear()
                End If
                ' The last-year query gets the combo's SelectedIndex directly instead of CurMonth
                ' and CurYear, and it uses the same column layout as the current-period summary.
                dtSummaryInc = Business.Utility.GetSumLY_ForStatics(Trim(txtResArrival1.Text), Trim(txtResArrival2.Text), cboDayOfWeek.SelectedIndex, IIf(ChkIncludeTax.Checked, 0, 1))
                If dtSummaryInc.Rows.Count > 0 Then
                    paramfield14.Value = CDec(dtSummaryInc.Rows(0)(0)) 'rmOccPer
                    paramfield15.Value = CDec(dtSummaryInc.Rows(0)(1)) 'rmADR
                    paramfield16.Value = CDec(dtSummaryInc.Rows(0)(2))
                    paramfield17.Value = CDec(dtSummaryInc.Rows(0)(3))
                    paramfield18.Value = CDec(dtSummaryInc.Rows(0)(4))
                    paramfield19.Value = CDec(dtSummaryInc.Rows(0)(5))
                    paramfield20.Value = CDec(dtSummaryInc.Rows(0)(6)) 'Adults
                    paramfield21.Value = CDec(dtSummaryInc.Rows(0)(7)) 'Kids
                    paramfield22.Value = CDec(dtSummaryInc.Rows(0)(8)) 'Aveg
                End If
            End If

            ' Each discrete value is attached to its matching parameter field, so the field
            ' carries one value when the viewer receives it.
            param1.CurrentValues.Add(paramfield1)
            param2.CurrentValues.Add(paramfield2)
            param3.CurrentValues.Add(paramfield3)
            param4.CurrentValues.Add(paramfield4)
            param5.CurrentValues.Add(paramfield5)
            param6.CurrentValues.Add(paramfield6)
            param7.CurrentValues.Add(paramfield7)
            param8.CurrentValues.Add(paramfield8)
            param9.CurrentValues.Add(paramfield9)
            param10.CurrentValues.Add(paramfield10)
            param11.CurrentValues.Add(paramfield11)
            param12.CurrentValues.Add(paramfield12)
            param13.CurrentValues.Add(paramfield13)
            param14.CurrentValues.Add(paramfield14)
            param15.CurrentValues.Add(paramfield15)
            param16.CurrentValues.Add(paramfield16)
            param17.CurrentValues.Add(paramfield17)
            param18.CurrentValues.Add(paramfield18)
            param19.CurrentValues.Add(paramfield19)
            param20.CurrentValues.Add(paramfield20)
            param21.CurrentValues.Add(paramfield21)
            param22.CurrentValues.Add(paramfield22)
            param23.CurrentValues.Add(paramfield23)
            param24.CurrentValues.Add(paramfield24)
            param25.CurrentValues.Add(paramfield25)
            param26.CurrentValues.Add(paramfield26)
            param27.CurrentValues.Add(paramfield27)

            ' Setting the parameters in the collection      
            CrParams.Add(param1)
            ' Fields are added in a different order from their numbering, with 23 to 26 ahead of
            ' 20 to 22; each field keeps its own name.
            CrParams.Add(param2)
            CrParams.Add(param3)
            CrParams.Add(param4)
            CrParams.Add(param5)
            CrParams.Add(param6)
            CrParams.Add(param7)
            CrParams.Add(param8)
            CrParams.Add(param9)
            CrParams.Add(param10)
            CrParams.Add(param11)
            CrParams.Add(param12)
            CrParams.Add(param13)
            CrParams.Add(param14)
            CrParams.Add(param15)
            CrParams.Add(param16)
            CrParams.Add(param17)
            CrParams.Add(param18)
            CrParams.Add(param19)
            CrParams.Add(param23)
            CrParams.Add(param24)
            CrParams.Add(param25)
            CrParams.Add(param26)
            CrParams.Add(param20)
            CrParams.Add(param21)
            CrParams.Add(param22)
            CrParams.Add(param27)


            ' The detail rows are bound to the report first, then the viewer gets the parameters
            ' and finally the report itself.
            m_rpt.SetDataSource(m_dtStats)
            m_CrystalViewer.ParameterFieldInfo = CrParams
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            Dim iLoopCount, iLoopCount2 As Integer
            ' Hides every viewer child control before the first PageView; afterwards iLoopCount
            ' holds the PageView's index, or the control count if there is no PageView.
            While iLoopCount < m_CrystalViewer.Controls.Count AndAlso Not TypeOf (m_CrystalViewer.Controls.Item(iLoopCount)) Is CrystalDecisions.Windows.Forms.PageView
                m_CrystalViewer.Controls.Item(iLoopCount).Visible = False
                iLoopCount += 1
            End While

            If iLoopCount < m_CrystalViewer.Controls.Count Then
                ' Each child of the PageView is cast to TabControl, and the first one that has tab
                ' pages gets its first tab renamed to the caption field. A child of another type
                ' would throw here.
                While iLoopCount2 < m_CrystalViewer.Controls.Item(iLoopCount).Controls.Count
                    If CType(m_CrystalViewer.Controls.Item(iLoopCount).Controls.Item(iLoopCount2), TabControl).TabPages.Count > 0 Then
                        CType(m_CrystalViewer.Controls.Item(iLoopCount).Controls.Item(iLoopCount2), TabControl).TabPages(0).Text = m_sMsg_ROOM_TYPE_COMMON_AREA
                        Exit While
                    End If
                    iLoopCount2 += 1
                End While
            End If

        End If

        ' Reached after a rebuild and also when a report was already attached; the no-data path
        ' resets the cursor itself before exiting.
        Cursor.Current = Cursors.Arrow
    End Sub

#End Region

#Region "Form Events"
    Private Sub frmAdmRepSta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs first, so the dates and options set below are not overwritten by
        ' translated control text.
        Business.Globals.Translate.TranslateForm(Me)

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        ' The default range runs from the start of the current system period to the accounting
        ' timestamp.
        txtResArrival1.Text = Utility.PeriodStartDate(Utility.GetSysCurrentPeriod).ToShortDateString
        txtResArrival2.Text = Utility.AccountingTimeStamp.ToShortDateString
        AddHandler cboDayOfWeek.KeyDown, AddressOf Utility.ComboKeyDown
        ' The index is set to 0 here and again after the picture boxes are resized; a KeyDown
        ' handler from Utility is attached to the combo.
        cboDayOfWeek.SelectedIndex = 0
        cbIncLastYear.Checked = True

        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)


        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        cboDayOfWeek.SelectedIndex = 0

        'Hide or show "Include Tax" checkbox
        If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxInclusive")) Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If
    End Sub



    '************************************************************************
    '   Purpose : Set the print button color to bright when the mouse is 
    '               on him 
    '   Inputs  : sender - object on the form executing the sub
    '             e - event arguments
    '   Returns : nothing
    '   Notes   : none
    '************************************************************************
    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    '************************************************************************
    '   Purpose : Set the print button color to its gray color when
    '               the mouse leave him 
    '   Inputs  : sender - object on the form executing the sub
    '             e - event arguments
    '   Returns : nothing
    '   Notes   : none
    '************************************************************************
    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '************************************************************************
        '   Purpose : Close the form
        '   Inputs  : sender - object on the form executing the sub
        '             e - event arguments
        '   Returns : nothing
        '   Notes   : none
        '************************************************************************
        Me.Close()
    End Sub

    ''' <summary>
    ''' Places the shared calendar at Top 39 and toggles it. Cal1_DateChanged relies on that exact
    ''' Top value to know the start box is being edited.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39 : Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                ' An empty start box opens the calendar one month before the accounting timestamp;
                ' text that CDate cannot parse throws and is swallowed by the empty Catch.
                If Trim(txtResArrival1.Text) <> "" Then
                    Cal1.SetDate(CDate(txtResArrival1.Text))
                Else
                    Cal1.SetDate(DateAdd(DateInterval.Month, -1, Utility.AccountingTimeStamp))
                End If

                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            ' Top 78 marks the end-date box for Cal1_DateChanged; an empty box opens the calendar
            ' on the accounting timestamp.
            Cal1.Top = 78 : Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                If Trim(txtResArrival2.Text) <> "" Then
                    Cal1.SetDate(CDate(txtResArrival2.Text))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If


                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' Cal1.Top picks the target box. A start date later than the end date, or an end date
            ' earlier than the start date, is ignored, so the range can never be reversed through
            ' the calendar.
            Select Case Cal1.Top
                Case 39 'First Date
                    ' If the other box holds text CDate cannot parse, the exception is swallowed
                    ' and neither box changes.
                    If e.Start <= CDate(txtResArrival2.Text) Then
                        ' Assigning the Date to Text converts it with the current culture's
                        ' format.
                        txtResArrival1.Text = e.Start
                    End If
                Case 78 'Second Date
                    If e.Start >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = e.Start
                    End If
            End Select
        Catch ex As Exception

        Finally
            ' The calendar is hidden and disabled whether the chosen date was accepted, rejected
            ' or caused an exception.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Shows the "_C" image while the pointer is over the button; leaving restores the "_G"
        ' image set at load.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Both date boxes must parse as dates; if either does not, nothing is refreshed and the
    ''' current report stays visible.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        '################################################################
        '       Refresh the reports
        '################################################################
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
        ' Clearing the source here has the same effect as passing a nonzero iNewSource, so
        ' RefreshReports always builds a new report on this click.
        m_CrystalViewer.ReportSource = Nothing

        RefreshReports()
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        ' Puts the cursor back to the arrow whenever the form is activated, after the base
        ' handling.
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmAdmRepSta_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer and releases it before the form closes.
        m_CrystalViewer.ReportSource = Nothing
        ' m_rpt is still Nothing if no report was ever built, so nothing is closed or disposed in
        ' that case.
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
        End If
    End Sub

#End Region

End Class
