' Shows a Crystal Reports occupancy forecast for a date range and set of weekdays chosen on the
' form. The refresh button clears the viewer and, depending on whether the logged-in employee ID
' is 1, runs one of two near-identical build paths. Each path checks the two date boxes, encodes
' the checked weekdays through GetDOW, fetches rows from Reports.RevMngProjOcc, binds them to a
' report from ReportFactory with a set of viewer parameters, and retitles the viewer tab. One
' month calendar serves both date boxes, and its Top position records which box opened it. The
' form-level table and two report documents persist between refreshes and are released on close;
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business.Globals

Public Class frmRevMngProjOcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the rows of the most recent refresh. A nonzero row count is how both refresh paths
    ''' know a previous report exists that must be closed before rebuilding.
    ''' </summary>
    Dim m_dtStats As New DataTable("Reservations")
    Dim m_dtSummary As New DataTable("Summary")
    Dim arrOper As ArrayList
    ''' <summary>
    ''' Report built by RefreshReports for employee ID 1, while m_rptNA below is the one
    ''' RefreshReportsNonAdm builds. Each stays alive while shown in the viewer and is closed and
    ''' disposed when the form closes.
    ''' </summary>
    Dim m_rpt As ReportDocument
    Dim m_rptNA As ReportDocument
    ''' <summary>
    ''' Short checkbox captions for Sunday through Saturday. Load writes them over the checkbox
    ''' texts after TranslateForm runs, so these values are what the user sees. By default Sunday
    ''' and Saturday share a letter, as do Tuesday and Thursday.
    ''' </summary>
    Public m_sMsg_SUN_DayOfWeek As String = "S"
    Public m_sMsg_MON_DayOfWeek As String = "M"
    Public m_sMsg_TUE_DayOfWeek As String = "T"
    Public m_sMsg_WED_DayOfWeek As String = "W"
    Public m_sMsg_THU_DayOfWeek As String = "T"
    Public m_sMsg_FRI_DayOfWeek As String = "F"
    Public m_sMsg_SAT_DayOfWeek As String = "S"
    ''' <summary>
    ''' Tab title used by the non-admin path; RefreshReports writes an equivalent literal instead.
    ''' </summary>
    Public m_sMsg_Est_Occ_For As String = "Estimated Occupancy Forecast"


    ''' <summary>
    ''' sFilter is ByRef: each checked day appends its two-letter code and a space to whatever the
    ''' caller passed, while the return value is built separately. Worked example: Sunday and
    ''' Wednesday checked gives "1001000" and appends "Su We ". With nothing checked the result is
    ''' "0000000" and sFilter is unchanged.
    ''' </summary>
    Private Function GetDOW(ByRef sFilter As String) As String

        Dim sSelectedDOW As String = ""

        Try

            ' This function returns a string representing the days of the week the user has selected in the forms DOW selection control (checkboxes)
            ' It returns a 7 digit string ex: "1010010" to resemble the days of the week Sunday, Monday, Tuesday, Wednesday, Thursday, Friday, Saturday
            ' where a "1" represents a selected day of the week and "0" represents a day that was not selected.


            If S.Checked = True Then ''Sunday
                sSelectedDOW = sSelectedDOW & "1"
                sFilter = sFilter & "Su "
            Else
                sSelectedDOW = sSelectedDOW & "0"
            End If
            If M.Checked = True Then ''Monday
                sSelectedDOW = sSelectedDOW & "1"
                sFilter = sFilter & "Mo "
            Else
                sSelectedDOW = sSelectedDOW & "0"
            End If
            If T.Checked = True Then ''Tuesday
                sSelectedDOW = sSelectedDOW & "1"
                sFilter = sFilter & "Tu "
            Else
                sSelectedDOW = sSelectedDOW & "0"
            End If
            If W.Checked = True Then ''Wednesday
                sSelectedDOW = sSelectedDOW & "1"
                sFilter = sFilter & "We "
            Else
                sSelectedDOW = sSelectedDOW & "0"
            End If
            If Th.Checked = True Then ''Thursday
                sSelectedDOW = sSelectedDOW & "1"
                sFilter = sFilter & "Th "
            Else
                sSelectedDOW = sSelectedDOW & "0"
            End If
            If F.Checked = True Then ''Friday
                sSelectedDOW = sSelectedDOW & "1"
                sFilter = sFilter & "Fr "
            Else
                sSelectedDOW = sSelectedDOW & "0"
            End If
            If Sa.Checked = True Then 'Saturday
                sSelectedDOW = sSelectedDOW & "1"
                sFilter = sFilter & "Sa "
            Else
                sSelectedDOW = sSelectedDOW & "0"
            End If

        Catch ex As Exception
            ' Any exception falls back to all seven days, but sFilter keeps whatever day codes
            ' were appended before the failure.
            sSelectedDOW = "1111111"
        Finally
            ' Assigning in Finally makes the function return the built string or the fallback on
            ' both paths.
            GetDOW = sSelectedDOW
        End Try

    End Function

    ''' <summary>
    ''' Builds the admin version of the report. iNewSource is tested as a Boolean, so any nonzero
    ''' value forces a rebuild. With the default 0, the rebuild happens only when the viewer has no
    ''' report, which pbRefresh_Click guarantees by clearing it first.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        ' Declared Object so it can be passed to GetDOW's ByRef String parameter and later hold
        ' the trend-adjustment label.
        Dim sFilter As Object = ""
        Dim sDOWFilter As String

        Dim i As Integer
        Dim j As Integer


        ' Form.Validate raises validation on the control losing focus before the date boxes are
        ' read.
        Validate()

        If iNewSource Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If (m_CrystalViewer.ReportSource Is Nothing) Then
            ' Both boxes must parse as dates; otherwise the method returns with the viewer
            ' untouched.
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then
                Exit Sub
            End If
            ' The viewer stays hidden during the rebuild and is shown again only once the new
            ' report is bound.
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
            ' Rows exist only after an earlier run of this method loaded data and created m_rpt.
            ' That old table is therefore cleared and its report closed before being replaced.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
            End If

            ' The day string, for example "0111110" for Monday to Friday, goes to the data query
            ' together with the comparison combo's index.
            sDOWFilter = GetDOW(sFilter)
            ' CDate raises on unparsable text in either box, so both are checked above.
            m_dtStats = Reports.RevMngProjOcc(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sDOWFilter, cboComparisson.SelectedIndex)

            ' An empty result brings the warning label in front of the hidden, disabled viewer and
            ' returns before the cursor reset at the end of the method.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            ' This overwrites the day codes GetDOW appended. From here sFilter carries only the
            ' trend-adjustment label, which later becomes the DOWFilter parameter value.
            sFilter = "Forecast Trend Adj: "
            ' Prefixing "0" turns an empty parameter into 0 and leaves digits intact, so "2"
            ' becomes "02", which is 2. Values other than 0, 1 or 2 leave the label as just
            ' "Forecast Trend Adj: ".
            Select Case CInt("0" & RevMan.GetRevMgmtParam("ForecastTrendAdj"))
                Case 0
                    sFilter += "#1 None"
                Case 1
                    sFilter += "#2 Historical"
                Case 2
                    sFilter += "#3 Pickup"
            End Select

            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing

            ' The old reference is dropped and the viewer detached above before a fresh report
            ' document is fetched by name.
            m_rpt = ReportFactory.Get("RevMngProjOcc", False, False)

            ' Each report parameter is a ParameterField named as in the report and typed as a
            ' string. It gets one discrete current value and is then added to the collection the
            ' viewer receives.
            Dim paramFields As ParameterFields = New ParameterFields()

            Dim HotelName As ParameterField = New ParameterField()
            Dim StartDate As ParameterField = New ParameterField()
            Dim EndDate As ParameterField = New ParameterField()
            Dim Clerk As ParameterField = New ParameterField()
            Dim ReportLocation As ParameterField = New ParameterField()
            Dim Filter As ParameterField = New ParameterField()
            Dim DateFormat As ParameterField = New ParameterField()
            Dim Currency As ParameterField = New ParameterField()
            Dim AuditDate As ParameterField = New ParameterField()
            Dim PriorYR As ParameterField = New ParameterField()
            Dim Comparison As ParameterField = New ParameterField()
            Dim strDOW As ParameterField = New ParameterField()

            HotelName.ParameterFieldName = "HotelName"
            HotelName.ParameterValueType = ParameterValueKind.StringParameter
            StartDate.ParameterFieldName = "StartDate"
            StartDate.ParameterValueType = ParameterValueKind.StringParameter
            EndDate.ParameterFieldName = "EndDate"
            EndDate.ParameterValueType = ParameterValueKind.StringParameter
            Clerk.ParameterFieldName = "Clerk"
            Clerk.ParameterValueType = ParameterValueKind.StringParameter
            ReportLocation.ParameterFieldName = "ReportLocation"
            ReportLocation.ParameterValueType = ParameterValueKind.StringParameter
            Filter.ParameterFieldName = "Filter"
            Filter.ParameterValueType = ParameterValueKind.StringParameter
            DateFormat.ParameterFieldName = "DateFormat"
            DateFormat.ParameterValueType = ParameterValueKind.StringParameter
            Currency.ParameterFieldName = "CurrSymb"
            Currency.ParameterValueType = ParameterValueKind.StringParameter
            AuditDate.ParameterFieldName = "AuditDate"
            AuditDate.ParameterValueType = ParameterValueKind.StringParameter
            PriorYR.ParameterFieldName = "PriorYear"
            PriorYR.ParameterValueType = ParameterValueKind.StringParameter
            Comparison.ParameterFieldName = "ComparisonFilter"
            Comparison.ParameterValueType = ParameterValueKind.StringParameter
            strDOW.ParameterFieldName = "DOWFilter"
            strDOW.ParameterValueType = ParameterValueKind.StringParameter

            Dim HotelNameValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim dateutStartValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim dateutEndValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim ClerkValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim ReportLocationValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim FilterValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim DateFormatValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim CurrencValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim AuditDateValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim PriorYRValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim ComparisonValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim strDOWValue As ParameterDiscreteValue = New ParameterDiscreteValue()

            HotelNameValue.Value = BelroVan.Business.Utility.GetHotelName() & VM_Date._Now
            dateutStartValue.Value = txtResArrival1.Text
            dateutEndValue.Value = txtResArrival2.Text
            ClerkValue.Value = VM_EmpLogIn.EmpLogIn
            ' Falls back to the English heading when the translation lookup returns an empty
            ' string.
            Dim sMsg_TheName_y_Hotel As String = Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")
            If Len(sMsg_TheName_y_Hotel) > 0 Then
                ReportLocationValue.Value = sMsg_TheName_y_Hotel
            Else
                ReportLocationValue.Value = "REVENUE MANAGEMENT"
            End If
            ' AuditDate is the accounting timestamp moved back one calendar year; AddYears turns
            ' February 29 into February 28.
            AuditDateValue.Value = Utility.AccountingTimeStamp.AddYears(-1)

            ' ComparisonFilter receives the combo index, which Load sets to 0. This is the same
            ' value passed to the data query.
            ComparisonValue.Value = cboComparisson.SelectedIndex
            strDOWValue.Value = sFilter

            ' DateFormat passes the same short format that Load used to fill the date boxes.
            DateFormatValue.Value = VM_Date.VM_DateInfo.dtShortFormat
            CurrencValue.Value = VM_Format.CurrSymb(True)
            ' PriorYear is "1" only when ForecastComparisons in the first SystemParam row equals
            ' 1. The setting is re-read from the database on every refresh.
            If SQLServer.ExecSQLReturnDT("SELECT  ForecastComparisons FROM SystemParam", "NewTable").Rows(0).Item("ForecastComparisons") = 1 Then
                PriorYRValue.Value = "1"
            Else
                PriorYRValue.Value = "0"
            End If

            HotelName.CurrentValues.Add(HotelNameValue)
            StartDate.CurrentValues.Add(dateutStartValue)
            EndDate.CurrentValues.Add(dateutEndValue)
            Clerk.CurrentValues.Add(ClerkValue)
            ReportLocation.CurrentValues.Add(ReportLocationValue)
            Filter.CurrentValues.Add(FilterValue)
            DateFormat.CurrentValues.Add(DateFormatValue)
            Currency.CurrentValues.Add(CurrencValue)
            AuditDate.CurrentValues.Add(AuditDateValue)
            PriorYR.CurrentValues.Add(PriorYRValue)
            Comparison.CurrentValues.Add(ComparisonValue)
            strDOW.CurrentValues.Add(strDOWValue)

            ' The viewer receives exactly these eleven fields.
            paramFields.Add(HotelName)
            paramFields.Add(StartDate)
            paramFields.Add(EndDate)
            paramFields.Add(Clerk)
            paramFields.Add(ReportLocation)
            paramFields.Add(DateFormat)
            paramFields.Add(Comparison)
            paramFields.Add(strDOW)
            paramFields.Add(Currency)
            paramFields.Add(AuditDate)
            paramFields.Add(PriorYR)

            ' The data table is bound to the report and the parameters to the viewer before the
            ' report becomes ReportSource, so the first render has both.
            m_rpt.SetDataSource(m_dtStats)
            m_CrystalViewer.ParameterFieldInfo = paramFields

            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)

            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            ' Force page tab title text to omit paths
            For i = 0 To m_CrystalViewer.Controls.Count - 1
                ' Walks the viewer's child controls in order and hides every one that comes before
                ' the first PageView. At the PageView it retitles a tab page and stops, so
                ' controls after the PageView are left as they are.
                If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                    For j = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                        ' Each child of the PageView is cast to TabControl, and only the first
                        ' page of the first one that has pages is retitled.
                        If CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = "Estimated Occupancy Forecast"
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    m_CrystalViewer.Controls(i).Visible = False
                End If
            Next

        End If

        ' Reached on the success path and when the viewer already had a report.
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Same flow as RefreshReports, but it builds the non-admin report into m_rptNA, adds two
    ''' numeric occupancy-level parameters and titles the tab from m_sMsg_Est_Occ_For. A change to
    ''' the shared steps usually needs making in both methods.
    ''' </summary>
    Private Sub RefreshReportsNonAdm(Optional ByVal iNewSource As Integer = 0)

        Dim sFilter As Object = ""
        Dim sDOWFilter As String

        Dim i As Integer
        Dim j As Integer


        Validate()


        If iNewSource Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If (m_CrystalViewer.ReportSource Is Nothing) Then
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then
                Exit Sub
            End If
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
            ' Rows are present only after an earlier load through this method, which also created
            ' m_rptNA.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rptNA.Close()
            End If

            sDOWFilter = GetDOW(sFilter)
            ' Same query and arguments as the admin path, so both reports are fed the identical
            ' table.
            m_dtStats = Reports.RevMngProjOcc(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sDOWFilter, cboComparisson.SelectedIndex)

            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            ' As in RefreshReports, this replaces GetDOW's day codes, so DOWFilter receives the
            ' trend label.
            sFilter = "Forecast Trend Adj: "
            Select Case CInt("0" & RevMan.GetRevMgmtParam("ForecastTrendAdj"))
                Case 0
                    sFilter += "#1 None"
                Case 1
                    sFilter += "#2 Historical"
                Case 2
                    sFilter += "#3 Pickup"
            End Select

            m_rptNA = Nothing
            m_CrystalViewer.ReportSource = Nothing


            m_rptNA = ReportFactory.Get("RevMngProjOccNonAdm", False, False)

            Dim paramFields As ParameterFields = New ParameterFields()

            Dim HotelName As ParameterField = New ParameterField()
            Dim StartDate As ParameterField = New ParameterField()
            Dim EndDate As ParameterField = New ParameterField()
            Dim Clerk As ParameterField = New ParameterField()
            Dim ReportLocation As ParameterField = New ParameterField()
            Dim Filter As ParameterField = New ParameterField()
            Dim DateFormat As ParameterField = New ParameterField()
            Dim Currency As ParameterField = New ParameterField()
            Dim AuditDate As ParameterField = New ParameterField()
            Dim PriorYR As ParameterField = New ParameterField()
            Dim Comparison As ParameterField = New ParameterField()
            Dim strDOW As ParameterField = New ParameterField()
            Dim OCCLevelMed As ParameterField = New ParameterField()
            Dim OCCLevelHi As ParameterField = New ParameterField()

            HotelName.ParameterFieldName = "HotelName"
            HotelName.ParameterValueType = ParameterValueKind.StringParameter
            StartDate.ParameterFieldName = "StartDate"
            StartDate.ParameterValueType = ParameterValueKind.StringParameter
            EndDate.ParameterFieldName = "EndDate"
            EndDate.ParameterValueType = ParameterValueKind.StringParameter
            Clerk.ParameterFieldName = "Clerk"
            Clerk.ParameterValueType = ParameterValueKind.StringParameter
            ReportLocation.ParameterFieldName = "ReportLocation"
            ReportLocation.ParameterValueType = ParameterValueKind.StringParameter
            Filter.ParameterFieldName = "Filter"
            Filter.ParameterValueType = ParameterValueKind.StringParameter
            DateFormat.ParameterFieldName = "DateFormat"
            DateFormat.ParameterValueType = ParameterValueKind.StringParameter
            Currency.ParameterFieldName = "CurrSymb"
            Currency.ParameterValueType = ParameterValueKind.StringParameter
            AuditDate.ParameterFieldName = "AuditDate"
            AuditDate.ParameterValueType = ParameterValueKind.StringParameter
            PriorYR.ParameterFieldName = "PriorYear"
            PriorYR.ParameterValueType = ParameterValueKind.StringParameter
            Comparison.ParameterFieldName = "ComparisonFilter"
            Comparison.ParameterValueType = ParameterValueKind.StringParameter
            strDOW.ParameterFieldName = "DOWFilter"
            strDOW.ParameterValueType = ParameterValueKind.StringParameter
            OCCLevelMed.ParameterFieldName = "OCCLevelsMed"
            OCCLevelMed.ParameterValueType = ParameterValueKind.NumberParameter
            OCCLevelHi.ParameterFieldName = "OCCLevelsHi"
            OCCLevelHi.ParameterValueType = ParameterValueKind.NumberParameter

            Dim HotelNameValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim dateutStartValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim dateutEndValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim ClerkValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim ReportLocationValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim FilterValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim DateFormatValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim CurrencValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim AuditDateValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim PriorYRValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim ComparisonValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim strDOWValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim OCCLevelMedValue As ParameterDiscreteValue = New ParameterDiscreteValue()
            Dim OCCLevelHiValue As ParameterDiscreteValue = New ParameterDiscreteValue()

            HotelNameValue.Value = BelroVan.Business.Utility.GetHotelName() & VM_Date._Now
            dateutStartValue.Value = txtResArrival1.Text
            dateutEndValue.Value = txtResArrival2.Text
            ClerkValue.Value = VM_EmpLogIn.EmpLogIn
            Dim sMsg_TheName_y_Hotel As String = Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")
            If Len(sMsg_TheName_y_Hotel) > 0 Then
                ReportLocationValue.Value = sMsg_TheName_y_Hotel
            Else
                ReportLocationValue.Value = "REVENUE MANAGEMENT"
            End If
            AuditDateValue.Value = Utility.AccountingTimeStamp.AddYears(-1)

            ComparisonValue.Value = cboComparisson.SelectedIndex
            strDOWValue.Value = sFilter
            ' Both thresholds come from the revenue-management parameters. They are declared above
            ' as NumberParameter, unlike every other field here, which is a string.
            OCCLevelMedValue.Value = RevMan.GetRevMgmtParam("OccLevelMed")
            OCCLevelHiValue.Value = RevMan.GetRevMgmtParam("OccLevelHi")


            DateFormatValue.Value = VM_Date.VM_DateInfo.dtShortFormat
            CurrencValue.Value = VM_Format.CurrSymb(True)
            If SQLServer.ExecSQLReturnDT("SELECT  ForecastComparisons FROM SystemParam", "NewTable").Rows(0).Item("ForecastComparisons") = 1 Then
                PriorYRValue.Value = "1"
            Else
                PriorYRValue.Value = "0"
            End If

            HotelName.CurrentValues.Add(HotelNameValue)
            StartDate.CurrentValues.Add(dateutStartValue)
            EndDate.CurrentValues.Add(dateutEndValue)
            Clerk.CurrentValues.Add(ClerkValue)
            ReportLocation.CurrentValues.Add(ReportLocationValue)
            Filter.CurrentValues.Add(FilterValue)
            DateFormat.CurrentValues.Add(DateFormatValue)
            Currency.CurrentValues.Add(CurrencValue)
            AuditDate.CurrentValues.Add(AuditDateValue)
            PriorYR.CurrentValues.Add(PriorYRValue)
            Comparison.CurrentValues.Add(ComparisonValue)
            strDOW.CurrentValues.Add(strDOWValue)
            OCCLevelMed.CurrentValues.Add(OCCLevelMedValue)
            OCCLevelHi.CurrentValues.Add(OCCLevelHiValue)

            paramFields.Add(HotelName)
            paramFields.Add(StartDate)
            paramFields.Add(EndDate)
            paramFields.Add(Clerk)
            paramFields.Add(ReportLocation)
            paramFields.Add(DateFormat)
            paramFields.Add(Comparison)
            paramFields.Add(strDOW)
            paramFields.Add(Currency)
            paramFields.Add(AuditDate)
            paramFields.Add(PriorYR)
            paramFields.Add(OCCLevelMed)
            paramFields.Add(OCCLevelHi)

            m_rptNA.SetDataSource(m_dtStats)
            m_CrystalViewer.ParameterFieldInfo = paramFields

            m_CrystalViewer.ReportSource = m_rptNA
            m_CrystalViewer.Zoom(1)

            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            ' Force page tab title text to omit paths
            For i = 0 To m_CrystalViewer.Controls.Count - 1
                If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                    For j = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                        If CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sMsg_Est_Occ_For
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    m_CrystalViewer.Controls(i).Visible = False
                End If
            Next

        End If

        Cursor.Current = Cursors.Arrow

    End Sub

#Region " PopUp Calendar "
    ''' <summary>
    ''' Sets the day captions after TranslateForm so the letters replace any translated texts. The
    ''' date range starts at the accounting date and ends 14 days later, in the short format the
    ''' boxes are later parsed from, and the comparison combo starts at index 0. No report is built
    ''' until Refresh is clicked.
    ''' </summary>
    Private Sub frmRevMngProjOcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Translate.TranslateForm(Me)
        S.Text = m_sMsg_SUN_DayOfWeek
        M.Text = m_sMsg_MON_DayOfWeek
        T.Text = m_sMsg_TUE_DayOfWeek
        W.Text = m_sMsg_WED_DayOfWeek
        Th.Text = m_sMsg_THU_DayOfWeek
        F.Text = m_sMsg_FRI_DayOfWeek
        Sa.Text = m_sMsg_SAT_DayOfWeek

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")


        txtResArrival1.Text = Format(BelroVan.Business.Utility.AccountingTimeStamp.Date, VM_Date.VM_DateInfo.dtShortFormat)
        txtResArrival2.Text = Format(BelroVan.Business.Utility.AccountingTimeStamp.Date.AddDays(14), VM_Date.VM_DateInfo.dtShortFormat)

        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()


        cboComparisson.SelectedIndex = 0

    End Sub
    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Close()

    End Sub

    ''' <summary>
    ''' Shows or hides the shared calendar under the start box. Top = 39 is the marker
    ''' Cal1_DateChanged reads to know the start box asked. Both handlers simply invert visibility,
    ''' so clicking the end button while the calendar is open moves it to 78 and hides it.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

        Try
            Cal1.Top = 39
            Cal1.Left = 64

            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)

            If Cal1.Visible = True Then
                ' The calendar opens on the accounting date, not on the box's current value.
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Same as the start handler but at Top = 78, which sends a selected date to the end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

        Try

            Cal1.Top = 78
            Cal1.Left = 64

            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)

            If Cal1.Visible = True Then
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on DateSelected, which fires when a day is clicked, not while browsing months.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            ' Top records which button opened the calendar.
            Select Case Cal1.Top
                Case 39
                    ' A start date later than the current end is ignored. An accepted start resets
                    ' the end to start plus 13 days, so picking the 1st gives an end on the 14th,
                    ' whereas Load seeds a 14-day gap.
                    If e.Start <= CDate(txtResArrival2.Text) Then
                        txtResArrival1.Text = e.Start.ToShortDateString
                        txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString
                    End If
                Case 78
                    ' Only an end date on or after the current start is accepted.
                    If e.Start >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = e.Start
                    End If
            End Select

        Catch ex As Exception

        Finally
            ' Hides and disables the calendar whether the date was accepted, rejected, or CDate
            ' failed on unparsable box text.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Hovering swaps in the translated highlighted refresh image, and MouseLeave restores the one
    ''' Load set.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")

    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

    End Sub

    ''' <summary>
    ''' Clearing ReportSource first makes the chosen refresh method always rebuild. Employee ID 1
    ''' gets RefreshReports, and every other ID gets the non-admin report with occupancy-level
    ''' parameters.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click

        m_CrystalViewer.ReportSource = Nothing
        If VM_EmpLogIn.EmployeeID = 1 Then
            Call RefreshReports()
        Else
            Call RefreshReportsNonAdm()
        End If

    End Sub

    ''' <summary>
    ''' Resets the cursor whenever the form is activated, which also replaces a wait cursor left by
    ''' a refresh that returned on empty data.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)

        Cursor.Current = Cursors.Arrow

    End Sub

    Private Sub frmRevMngProjOcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer and releases both reports as the form closes.
        m_CrystalViewer.ReportSource = Nothing
        ' Each report is released only if its path ran at least once while the form was open;
        ' Close runs before Dispose.
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
        If m_rptNA IsNot Nothing Then m_rptNA.Close() : m_rptNA.Dispose()
    End Sub
End Class
