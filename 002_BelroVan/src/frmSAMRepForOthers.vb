' Windows form that runs sales-and-marketing forecast reports over an arrival date range and shows
' them in a Crystal Reports viewer, one report family per mode. A caller sets Mode, which stores
' the eMode value and relabels the form through PrepForm. The refresh button then rebuilds the
' report: the demographic mode goes to RefreshReportsDemographic, the company mode with the detail
' box ticked goes to ShowCompanyDetailedReport, and other modes go to RefreshReports. Each path
' fetches a DataTable, loads a report from ReportFactory, binds the table and parameters, and
' renames the viewer's first tab. The two date text boxes are shared input for every path and are
' edited by typing or through the single calendar Cal1.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business.frmConst
Imports BelroVan.Business

Public Class frmSAMRepForOthers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report families the form can show. For SOURCE through GUESTINCENTIVE and for DISCOUNTCODE,
    ''' the numeric value is also the selector RefreshReports passes to
    ''' Reports.GetForecastOtherReports; for example, DISCOUNTCODE is 8 and passes 8.
    ''' </summary>
    Private Enum eMode
        SOURCE = 0
        TRAVELAGENT
        CITYLEDGER
        MARKETSEGMENT
        REFCODE
        REASONFORSTAY
        GUESTINCENTIVE
        ROOMTYPE
        DISCOUNTCODE
        DEMOGRAPHIC
    End Enum
    ''' <summary>Callers' names for the eMode values (set through Mode).</summary>
    Public Enum ExecutionMode
        ''' <summary>
        ''' Each member takes its eMode number, so Market is 3 and selects MARKETSEGMENT when it is
        ''' cast to Integer and assigned to Mode.
        ''' </summary>
        Source = eMode.SOURCE
        Travel = eMode.TRAVELAGENT
        City = eMode.CITYLEDGER
        Market = eMode.MARKETSEGMENT
        Referal = eMode.REFCODE
        Reason = eMode.REASONFORSTAY
        Guest = eMode.GUESTINCENTIVE
        Discount = eMode.DISCOUNTCODE
        Demographic = eMode.DEMOGRAPHIC
    End Enum

    ''' <summary>
    ''' Display strings for group captions, report titles, tab captions and messages, preset in
    ''' English. Because they are public fields, other code can replace them before a refresh reads
    ''' them.
    ''' </summary>
    Public m_sMsg_Company As String = "Company"
    Public m_sMsg_Travel_Agent As String = "Travel Agent"
    Public m_sMsg_City_Ledger As String = "City Ledger"
    Public m_sMsg_Market_Segment As String = "Market Segment"
    Public m_sMsg_Referral_Code As String = "Referral Code"
    Public m_sMsg_Reason_For_Stay As String = "Reason For Stay"
    Public m_sMsg_Guest_Incentive As String = "Guest Incentive"
    Public m_sMsg_Discount_Codes As String = "Discount Codes"
    Public m_sMsg_Demographic_Analysis_Report As String = "Demographic Analysis Report"
    Public m_sMsg_Room_Type As String = "Room Type"
    Public m_sMsg_Invalid_Date_format As String = "Invalid Date format."
    Public m_sMsg_Company_Detail_Report As String = "Company Detail Report"
    Public m_sMsg_Demographic_Summary_Analysis_Report As String = "Demographic Summary Analysis Report"
    Public m_sMsg_Demographic_Detail_Analysis_Report As String = "Demographic Detail Analysis Report"
    Public m_sMsg_Demographic As String = "Demographic"

    ''' <summary>
    ''' Result of the last standard forecast. RefreshReports replaces it with the table returned by
    ''' GetForecastOtherReports and uses its row count to decide whether the previous report must be
    ''' closed first.
    ''' </summary>
    Dim m_dtStats As New DataTable("Reservations")
    Dim m_dtSummary As DataTable = New DataTable("Summary")
    Dim arrOper As System.Collections.ArrayList
    ''' <summary>
    ''' Report bound to the viewer for the standard modes; it is closed before the next load when
    ''' m_dtStats still holds rows from a previous run.
    ''' </summary>
    Dim m_rpt As ReportDocument
    Dim m_rptDemographic As ReportDocument
    ''' <summary>
    ''' Demographic data and report, handled the same way as m_dtStats and m_rpt but used only by
    ''' RefreshReportsDemographic.
    ''' </summary>
    Dim m_dtDemographic As DataTable = New DataTable("Demographic")
    ''' <summary>
    ''' Company detail data and report, used only by ShowCompanyDetailedReport.
    ''' </summary>
    Dim m_dtCpompanyDetailed As DataTable = New DataTable("CpompanyDetailed ")
    Dim m_rptCpompanyDetailed As ReportDocument
    ''' <summary>
    ''' Selected report family. It is set through Mode and read by PrepForm, the load handler,
    ''' pbRefresh_Click and both refresh methods.
    ''' </summary>
    Dim m_iMode As eMode


    Public Sub New()
        MyBase.New()

        InitializeComponent()


    End Sub


    ''' <summary>
    ''' Setting a value stores it as the mode and immediately resets the form through PrepForm, so
    ''' every mode change also clears any report shown and resets the dates.
    ''' </summary>
    Public Property Mode() As Integer
        Set(ByVal Value As Integer)

            m_iMode = Value
            PrepForm()
        End Set
        Get
        End Get
    End Property

    ''' <summary>
    ''' Returns the form to its starting state for the current mode. It drops any shown report and
    ''' defaults the range to the accounting date plus 13 days, a 14-day window for which
    ''' MoreThan2Wk computes to 0. It then restores the date box colours and sets the group caption.
    ''' Only SOURCE shows the company-detail check box.
    ''' </summary>
    Private Sub PrepForm()
        m_CrystalViewer.ReportSource = Nothing
        txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtResArrival2.Text = Utility.AccountingTimeStamp.AddDays(13).ToShortDateString
        txtResArrival1.ForeColor = System.Drawing.Color.Black
        txtResArrival1.BackColor = System.Drawing.Color.White
        txtResArrival2.ForeColor = System.Drawing.Color.Black
        txtResArrival2.BackColor = System.Drawing.Color.White
        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalStart.Refresh()

        Select Case m_iMode

            Case eMode.SOURCE
                GroupBox1.Text = m_sMsg_Company

            Case eMode.TRAVELAGENT
                GroupBox1.Text = m_sMsg_Travel_Agent

            Case eMode.CITYLEDGER
                GroupBox1.Text = m_sMsg_City_Ledger

            Case eMode.MARKETSEGMENT
                GroupBox1.Text = m_sMsg_Market_Segment

            Case eMode.REFCODE
                GroupBox1.Text = m_sMsg_Referral_Code

            Case eMode.REASONFORSTAY
                GroupBox1.Text = m_sMsg_Reason_For_Stay

            Case eMode.GUESTINCENTIVE
                GroupBox1.Text = m_sMsg_Guest_Incentive

            Case eMode.DISCOUNTCODE
                GroupBox1.Text = m_sMsg_Discount_Codes

            Case eMode.DEMOGRAPHIC
                GroupBox1.Text = m_sMsg_Demographic_Analysis_Report
        End Select

        If m_iMode = eMode.SOURCE Then
            ChkCompanyDetailed.Visible = True
        Else
            ChkCompanyDetailed.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Builds and shows the forecast report for every mode except DEMOGRAPHIC. After validating the
    ''' dates and computing the MoreThan2Wk flag, it rebuilds only when the viewer has no report
    ''' source, which pbRefresh_Click ensures by clearing it first. Each mode picks the link and
    ''' display column names and the header, fetches data with its selector, and binds everything to
    ''' the SAMRepOtherForecasts report. The tab renaming at the end runs even when no rebuild
    ''' happened.
    ''' </summary>
    Private Sub RefreshReports()

        Dim LinkField As String
        Dim DisplayField As String
        Dim sHeader As String
        Dim Summary As String
        Dim sMsg_SALES_AND_MARKETING As String
        Dim MoreThan2Wk As Integer = 0
        ' Raises validation on the form's active control before the date boxes are read.
        Validate()

        ' Or evaluates both sides; if either box fails IsDate, a message is shown and nothing is
        ' rebuilt.
        If Not IsDate(txtResArrival1.Text) Or Not IsDate(txtResArrival2.Text) Then
            MsgBox(m_sMsg_Invalid_Date_format)
            Exit Sub
        ElseIf DateDiff(DateInterval.Day, CDate(txtResArrival1.Text), CDate(txtResArrival2.Text)) > 13 Then
            MoreThan2Wk = 1
        Else
            MoreThan2Wk = 0
        End If

        ' The viewer stays hidden while the data is fetched and the report is built.
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' m_dtStats still holds the previous result at this point, so its rows are cleared and
            ' the matching report is closed before a new one is loaded.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
            End If

            Select Case m_iMode
                Case eMode.SOURCE

                    ' With the detail box ticked, the company mode hands over entirely to
                    ' ShowCompanyDetailedReport and skips the rest of this method, including the
                    ' tab renaming.
                    If ChkCompanyDetailed.Checked = True Then
                        ShowCompanyDetailedReport()
                        Exit Sub
                    End If

                    ' LinkField and DisplayField are the column names the report receives as its
                    ' ID and Desc parameters. The selector argument 0 matches eMode.SOURCE, and
                    ' the tax argument is 1 only when ChkIncludeTax is ticked.
                    LinkField = "ACCT"
                    DisplayField = "NAME"
                    sHeader = m_sMsg_Company
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 0, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

                Case eMode.TRAVELAGENT
                    LinkField = "IATA"
                    DisplayField = "Agency"
                    sHeader = m_sMsg_Travel_Agent
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 1, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

                Case eMode.CITYLEDGER
                    LinkField = "Acct"
                    DisplayField = "Company"
                    sHeader = m_sMsg_City_Ledger
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 2, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

                Case eMode.MARKETSEGMENT
                    LinkField = "Mkt Seg ID"
                    DisplayField = "Desc"

                    sHeader = m_sMsg_Market_Segment
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 3, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

                Case eMode.REFCODE
                    LinkField = "Referral Code"
                    DisplayField = "Desc"

                    sHeader = m_sMsg_Referral_Code
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 4, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

                Case eMode.REASONFORSTAY
                    LinkField = "Reason"
                    DisplayField = "Desc"

                    sHeader = m_sMsg_Reason_For_Stay
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 5, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

                Case eMode.GUESTINCENTIVE
                    LinkField = "Incentive"
                    DisplayField = "Guest"

                    sHeader = m_sMsg_Guest_Incentive
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 6, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

                Case eMode.DISCOUNTCODE
                    LinkField = "Discount Code"
                    DisplayField = "Desc"

                    sHeader = m_sMsg_Discount_Codes
                    ' The selector 8 equals DISCOUNTCODE's eMode value, the same pattern as every
                    ' case above.
                    m_dtStats = Reports.GetForecastOtherReports(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 8, Summary, IIf(ChkIncludeTax.Checked = True, 1, 0), MoreThan2Wk)

            End Select

            ' The group caption switches from the PrepForm label to the report header.
            GroupBox1.Text = sHeader

            ' An empty result shows lblWarning over a hidden, disabled viewer and leaves
            ' ReportSource empty, so the next refresh also rebuilds.
            If m_dtStats.Rows.Count <= 0 Then

                lblWarning.BringToFront() '05-029605
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False


                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack() '05-029605
            End If

            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing
            m_rpt = ReportFactory.Get("SAMRepOtherForecasts", False, False)

            ' Nine named fields plus MoreThan2Wk reach the viewer through ParameterFieldInfo,
            ' while DateFormat and CurrSymb are set on the report itself.
            Dim paramFields As New ParameterFields
            Dim ParamField1 As New ParameterField
            Dim ParamField2 As New ParameterField
            Dim ParamField3 As New ParameterField
            Dim ParamField4 As New ParameterField
            Dim ParamField5 As New ParameterField
            Dim ParamField6 As New ParameterField
            Dim ParamField7 As New ParameterField
            Dim ParamField8 As New ParameterField
            Dim ParamField9 As New ParameterField
            Dim DiscreteParamValue1 As New ParameterDiscreteValue
            Dim DiscreteParamValue2 As New ParameterDiscreteValue
            Dim DiscreteParamValue3 As New ParameterDiscreteValue
            Dim DiscreteParamValue4 As New ParameterDiscreteValue
            Dim DiscreteParamValue5 As New ParameterDiscreteValue
            Dim DiscreteParamValue6 As New ParameterDiscreteValue
            Dim DiscreteParamValue7 As New ParameterDiscreteValue
            Dim DiscreteParamValue8 As New ParameterDiscreteValue
            Dim DiscreteParamValue9 As New ParameterDiscreteValue


            ParamField1.ParameterFieldName = "HotelName"
            ParamField2.ParameterFieldName = "StartDate"
            ParamField3.ParameterFieldName = "EndDate"
            ParamField4.ParameterFieldName = "Clerk"
            ParamField5.ParameterFieldName = "ReportLocation"
            ParamField6.ParameterFieldName = "Title"
            ParamField7.ParameterFieldName = "DayOfWeek"
            ParamField8.ParameterFieldName = "ID"
            ParamField9.ParameterFieldName = "Desc"

            ' HotelName is the hotel name joined directly to Globals.VM_Date._Now. StartDate and
            ' EndDate pass the text exactly as typed, without reformatting.
            DiscreteParamValue1.Value = Utility.GetHotelName & Globals.VM_Date._Now
            DiscreteParamValue2.Value = CStr(txtResArrival1.Text)
            DiscreteParamValue3.Value = CStr(txtResArrival2.Text)
            DiscreteParamValue4.Value = Globals.VM_EmpLogIn.EmpLogIn

            ' ReportLocation uses the translated phrase and falls back to the English literal when
            ' the translation comes back empty.
            sMsg_SALES_AND_MARKETING = CStr(Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING"))
            If Len(sMsg_SALES_AND_MARKETING) > 0 Then
                DiscreteParamValue5.Value = sMsg_SALES_AND_MARKETING
            Else
                DiscreteParamValue5.Value = "SALES AND MARKETING"
            End If

            DiscreteParamValue6.Value = sHeader
            ' DayOfWeek is the start date's .NET DayOfWeek number, with Sunday as 0, so a Monday
            ' start sends 1.
            DiscreteParamValue7.Value = CInt(CDate(txtResArrival1.Text).DayOfWeek)
            DiscreteParamValue8.Value = LinkField
            DiscreteParamValue9.Value = DisplayField

            ParamField1.CurrentValues.Add(DiscreteParamValue1)
            ParamField2.CurrentValues.Add(DiscreteParamValue2)
            ParamField3.CurrentValues.Add(DiscreteParamValue3)
            ParamField4.CurrentValues.Add(DiscreteParamValue4)
            ParamField5.CurrentValues.Add(DiscreteParamValue5)
            ParamField6.CurrentValues.Add(DiscreteParamValue6)
            ParamField7.CurrentValues.Add(DiscreteParamValue7)
            ParamField8.CurrentValues.Add(DiscreteParamValue8)
            ParamField9.CurrentValues.Add(DiscreteParamValue9)

            paramFields.Add(ParamField1)
            paramFields.Add(ParamField2)
            paramFields.Add(ParamField3)
            paramFields.Add(ParamField4)
            paramFields.Add(ParamField5)
            paramFields.Add(ParamField6)
            paramFields.Add(ParamField7)
            paramFields.Add(ParamField8)
            paramFields.Add(ParamField9)

            Dim ParamField10 As New CrystalDecisions.Shared.ParameterField
            Dim DiscreteParamValue10 As New CrystalDecisions.Shared.ParameterDiscreteValue

            ParamField10.ParameterFieldName = "MoreThan2Wk"
            DiscreteParamValue10.Value = MoreThan2Wk
            ParamField10.CurrentValues.Add(DiscreteParamValue10)
            paramFields.Add(ParamField10)

            ' Binds the fetched table and sets the two report-level parameters before the viewer
            ' receives the report.
            m_rpt.SetDataSource(m_dtStats)
            m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
            m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))


            m_CrystalViewer.ParameterFieldInfo = paramFields
            m_CrystalViewer.ReportSource = m_rpt
            ' Zoom(1) and ShowFirstPage reset the view. DoEvents processes pending window messages
            ' before the viewer is shown and enabled.
            m_CrystalViewer.Zoom(1)

            m_CrystalViewer.ShowFirstPage()

            Application.DoEvents()
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
        End If

        '05-04-2011 - 446: Make tab name meaningful to report.
        Dim tabText As String = ""
        ' Tab caption per mode. DEMOGRAPHIC has no case here because pbRefresh_Click never routes
        ' it to this method, and any unmatched mode leaves the caption empty.
        Select Case m_iMode
            Case eMode.CITYLEDGER : tabText = m_sMsg_City_Ledger
            Case eMode.GUESTINCENTIVE : tabText = m_sMsg_Guest_Incentive
            Case eMode.MARKETSEGMENT : tabText = m_sMsg_Market_Segment
            Case eMode.REASONFORSTAY : tabText = m_sMsg_Reason_For_Stay
            Case eMode.REFCODE : tabText = m_sMsg_Referral_Code
            Case eMode.ROOMTYPE : tabText = m_sMsg_Room_Type
            Case eMode.SOURCE : tabText = m_sMsg_Company
            Case eMode.TRAVELAGENT : tabText = m_sMsg_Travel_Agent
            Case eMode.DISCOUNTCODE : tabText = m_sMsg_Discount_Codes
        End Select

        Dim CountControlGR As Integer = 0
        Dim CountControlGR2 As Integer = 0
        ' Walks the viewer's child controls in order, hiding each one until it meets the first
        ' PageView. Inside that PageView, the first child that has tab pages, treated as a
        ' TabControl, gets its first page renamed, and then the outer loop stops. Controls after
        ' the PageView keep their visibility.
        For CountControlGR = 0 To m_CrystalViewer.Controls.Count - 1
            If TypeOf (m_CrystalViewer.Controls(CountControlGR)) Is CrystalDecisions.Windows.Forms.PageView Then
                For CountControlGR2 = 0 To m_CrystalViewer.Controls(CountControlGR).Controls.Count - 1
                    If CType(m_CrystalViewer.Controls(CountControlGR).Controls(CountControlGR2), TabControl).TabPages.Count > 0 Then
                        CType(m_CrystalViewer.Controls(CountControlGR).Controls(CountControlGR2), TabControl).TabPages.Item(0).Text = tabText
                        Exit For
                    End If
                Next
                Exit For
            Else
                m_CrystalViewer.Controls(CountControlGR).Visible = False
            End If
        Next


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow


    End Sub

    ''' <summary>
    ''' Translates the form's controls and loads the idle refresh image. The tax check box is shown,
    ''' already ticked, only when the first row of the system parameters has TaxInclusive true. For
    ''' SOURCE the company-detail box is also moved to 200,40; PrepForm only toggles its visibility,
    ''' so this placement applies only when Mode is set before the form loads.
    ''' </summary>
    Private Sub frmSAMRepForOthers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        If Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxInclusive") Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

        If m_iMode = eMode.SOURCE Then

            ChkCompanyDetailed.Visible = True
            ChkCompanyDetailed.Left = 200
            ChkCompanyDetailed.Top = 40
        Else
            ChkCompanyDetailed.Visible = False
        End If

    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles a calendar pick. Cal1.Top tells which date the calendar was opened for, because
    ''' pbArrivalStart_Click places it at 39 and pbArrivalEnd_Click at 69. A start pick also moves
    ''' the end to 13 days later, so March 1 gives March 14; an end pick is kept only if it is not
    ''' before the current start. Any exception, such as unparsable start text, is swallowed, and
    ''' the calendar is hidden in every case.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected


        Try
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = CStr(e.Start.ToShortDateString)
                    txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString

                Case 69
                    If e.Start >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = CStr(e.Start.ToShortDateString)
                    End If
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub


    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing the report source here is what makes RefreshReports and RefreshReportsDemographic
    ''' rebuild instead of only renaming the tab.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        If m_iMode = eMode.DEMOGRAPHIC Then
            RefreshReportsDemographic()
        Else
            RefreshReports()
        End If

    End Sub


    ''' <summary>
    ''' Typing a start date re-enables the end date box if it had been disabled.
    ''' </summary>
    Private Sub txtResArrival1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged

        If txtResArrival2.Enabled = False Then txtResArrival2.Enabled = True
    End Sub


    ''' <summary>
    ''' Resets the cursor to the arrow each time the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Detaches the report from the viewer as the form closes.
    ''' </summary>
    Private Sub frmSAMRepForOthers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar at the start-date position; Top = 39 is the marker
    ''' Cal1_DateChanged reads. When shown, the calendar opens on the current start date. If the
    ''' start text cannot be parsed, the exception is ignored and the calendar stays shown on its
    ''' previous date.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(CDate(txtResArrival1.Text))
                Cal1.BringToFront() '05-029693: Set calendar to front otherwise, it is beneath the refresh button.
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the start button, but uses Top = 69 and opens on the end date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 69
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(CDate(txtResArrival2.Text))
                Cal1.BringToFront() '05-029693: Set calendar to front otherwise, it is beneath the refresh button.
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the demographic analysis report, using the same rebuild rule and empty-result
    ''' handling as RefreshReports but without the two-week flag. Data comes from the
    ''' usp_VM_Demographic procedure. ChkSumDemographic chooses between the summary and detail
    ''' header and sets the SumOption value, and the date range and tax flag are also passed as
    ''' report parameters.
    ''' </summary>
    Private Sub RefreshReportsDemographic()

        Dim LinkField As String
        Dim DisplayField As String
        Dim sHeader As String
        Dim StrSQL As String = ""

        Validate()

        If Not IsDate(txtResArrival1.Text) Or Not IsDate(txtResArrival2.Text) Then
            MsgBox(m_sMsg_Invalid_Date_format)
            Exit Sub
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Clears the previous demographic table and closes its report before fetching again.
            If m_dtDemographic.Rows.Count > 0 Then
                m_dtDemographic.Clear()
                m_rptDemographic.Close()
            End If

            ' The link and display columns are fixed to the market segment columns for this
            ' report.
            LinkField = "Mkt Seg ID"
            DisplayField = "Desc"
            sHeader = CStr(IIf(ChkSumDemographic.Checked = True, m_sMsg_Demographic_Summary_Analysis_Report, m_sMsg_Demographic_Detail_Analysis_Report))
            GroupBox1.Text = sHeader

            ' Builds the procedure call as text: both dates are converted with VM_Date.ToSql and
            ' quoted, followed by 0 and then 1 or 0 for the tax box. With tax ticked, the call
            ' ends in ',0,1.
            StrSQL = "Exec usp_VM_Demographic '" & Globals.VM_Date.ToSql(CDate(txtResArrival1.Text)) _
                   & "','" & Globals.VM_Date.ToSql(CDate(txtResArrival2.Text)) _
                   & "',0," & IIf(ChkIncludeTax.Checked = True, 1, 0)

            m_dtDemographic = Globals.SQLServer.ExecSQLReturnDT(StrSQL, "NewTable")

            ' No rows means the same warning display and early exit as in RefreshReports.
            If m_dtDemographic.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            m_rptDemographic = Nothing
            m_CrystalViewer.ReportSource = Nothing
            m_rptDemographic = ReportFactory.Get("DemographicReport", False, False)

            Dim paramFields As New ParameterFields
            Dim ParamField1 As New ParameterField
            Dim ParamField2 As New ParameterField
            Dim ParamField3 As New ParameterField
            Dim ParamField4 As New ParameterField
            Dim ParamField5 As New ParameterField
            Dim ParamField6 As New ParameterField
            Dim ParamField7 As New ParameterField
            Dim ParamField8 As New ParameterField
            Dim ParamField9 As New ParameterField
            Dim ParamField10 As New ParameterField

            Dim DiscreteParamValue1 As New ParameterDiscreteValue
            Dim DiscreteParamValue2 As New ParameterDiscreteValue
            Dim DiscreteParamValue3 As New ParameterDiscreteValue
            Dim DiscreteParamValue4 As New ParameterDiscreteValue
            Dim DiscreteParamValue5 As New ParameterDiscreteValue
            Dim DiscreteParamValue6 As New ParameterDiscreteValue
            Dim DiscreteParamValue7 As New ParameterDiscreteValue
            Dim DiscreteParamValue8 As New ParameterDiscreteValue
            Dim DiscreteParamValue9 As New ParameterDiscreteValue
            Dim DiscreteParamValue10 As New ParameterDiscreteValue

            ParamField1.ParameterFieldName = "HotelName"
            ParamField2.ParameterFieldName = "StartDate"
            ParamField3.ParameterFieldName = "EndDate"
            ParamField4.ParameterFieldName = "Clerk"
            ParamField5.ParameterFieldName = "ReportLocation"
            ParamField6.ParameterFieldName = "Title"
            ParamField7.ParameterFieldName = "DayOfWeek"
            ParamField8.ParameterFieldName = "ID"
            ParamField9.ParameterFieldName = "Desc"
            ParamField10.ParameterFieldName = "SumOption"

            DiscreteParamValue1.Value = Utility.GetHotelName & Globals.VM_Date._Now
            DiscreteParamValue2.Value = CStr(txtResArrival1.Text)
            DiscreteParamValue3.Value = CStr(txtResArrival2.Text)
            DiscreteParamValue4.Value = Globals.VM_EmpLogIn.EmpLogIn
            Dim sMsg_SALES_AND_MARKETING As String = CStr(Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING"))

            If Len(sMsg_SALES_AND_MARKETING) > 0 Then
                DiscreteParamValue5.Value = sMsg_SALES_AND_MARKETING
            Else
                DiscreteParamValue5.Value = "SALES AND MARKETING"
            End If
            DiscreteParamValue6.Value = sHeader
            DiscreteParamValue7.Value = CInt(CDate(txtResArrival1.Text).DayOfWeek)
            DiscreteParamValue8.Value = LinkField
            DiscreteParamValue9.Value = DisplayField
            ' SumOption is 1 when the summary box is ticked and 0 otherwise, matching the header
            ' chosen above.
            DiscreteParamValue10.Value = IIf(ChkSumDemographic.Checked = True, 1, 0)

            ParamField1.CurrentValues.Add(DiscreteParamValue1)
            ParamField2.CurrentValues.Add(DiscreteParamValue2)
            ParamField3.CurrentValues.Add(DiscreteParamValue3)
            ParamField4.CurrentValues.Add(DiscreteParamValue4)
            ParamField5.CurrentValues.Add(DiscreteParamValue5)
            ParamField6.CurrentValues.Add(DiscreteParamValue6)
            ParamField7.CurrentValues.Add(DiscreteParamValue7)
            ParamField8.CurrentValues.Add(DiscreteParamValue8)
            ParamField9.CurrentValues.Add(DiscreteParamValue9)
            ParamField10.CurrentValues.Add(DiscreteParamValue10)

            paramFields.Add(ParamField1)
            paramFields.Add(ParamField2)
            paramFields.Add(ParamField3)
            paramFields.Add(ParamField4)
            paramFields.Add(ParamField5)
            paramFields.Add(ParamField6)
            paramFields.Add(ParamField10)

            m_rptDemographic.SetDataSource(m_dtDemographic)
            m_rptDemographic.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
            m_rptDemographic.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))


            'New parameters for the reports
            m_rptDemographic.SetParameterValue("@StartDay", CDate(txtResArrival1.Text))
            m_rptDemographic.SetParameterValue("@EndDay", CDate(txtResArrival2.Text))
            ' The tax flag sent here is the same value passed to the procedure, so the report
            ' parameter and the fetched data agree.
            m_rptDemographic.SetParameterValue("@iTaxInclusive", IIf(ChkIncludeTax.Checked = True, 1, 0))


            m_CrystalViewer.ParameterFieldInfo = paramFields
            m_CrystalViewer.ReportSource = m_rptDemographic
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.ShowFirstPage()

            Application.DoEvents()
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True

        End If

        ' Same tab-renaming walk as RefreshReports, always captioned with the Demographic text.
        Dim tabText As String = m_sMsg_Demographic
        Dim CountControlGR As Integer = 0
        Dim CountControlGR2 As Integer = 0
        For CountControlGR = 0 To m_CrystalViewer.Controls.Count - 1
            If TypeOf (m_CrystalViewer.Controls(CountControlGR)) Is CrystalDecisions.Windows.Forms.PageView Then
                For CountControlGR2 = 0 To m_CrystalViewer.Controls(CountControlGR).Controls.Count - 1
                    If CType(m_CrystalViewer.Controls(CountControlGR).Controls(CountControlGR2), TabControl).TabPages.Count > 0 Then
                        CType(m_CrystalViewer.Controls(CountControlGR).Controls(CountControlGR2), TabControl).TabPages.Item(0).Text = tabText
                        Exit For
                    End If
                Next
                Exit For
            Else
                m_CrystalViewer.Controls(CountControlGR).Visible = False
            End If
        Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow


    End Sub


    ''' <summary>
    ''' Shows the company detail forecast for SOURCE when ChkCompanyDetailed is ticked. It always
    ''' rebuilds: it closes the previous detail report if that report's table had rows, then runs
    ''' udf_VM_CompanyDetail over the date range with the tax flag. The report gets five viewer
    ''' fields plus DateFormat and CurrSymb. Any exception, including unparsable dates, shows a
    ''' critical message box headed by the report title, and the cursor is reset in every case.
    ''' </summary>
    Private Sub ShowCompanyDetailedReport()

        Dim paramFields As New ParameterFields
        Dim ParamField1 As New ParameterField
        Dim ParamField6 As New ParameterField
        Dim ParamField7 As New ParameterField
        Dim ParamField2 As New ParameterField
        Dim ParamField3 As New ParameterField
        Dim ParamField4 As New ParameterField
        Dim ParamField5 As New ParameterField

        Dim DiscreteParamValue1 As New ParameterDiscreteValue
        Dim DiscreteParamValue6 As New ParameterDiscreteValue
        Dim DiscreteParamValue7 As New ParameterDiscreteValue
        Dim DiscreteParamValue2 As New ParameterDiscreteValue
        Dim DiscreteParamValue3 As New ParameterDiscreteValue
        Dim DiscreteParamValue4 As New ParameterDiscreteValue
        Dim DiscreteParamValue5 As New ParameterDiscreteValue


        Dim StrSQL As String = ""

        Try


            GroupBox1.Text = m_sMsg_Company_Detail_Report

            m_CrystalViewer.ReportSource = Nothing

            If m_dtCpompanyDetailed.Rows.Count > 0 Then
                m_dtCpompanyDetailed.Clear()
                m_rptCpompanyDetailed.Close()
            End If

            m_rptCpompanyDetailed = Nothing

            m_rptCpompanyDetailed = ReportFactory.Get("ForecastCompanyDetailed", False, False)

            ' Same quoting pattern as the demographic call, but with only the two dates and the
            ' tax flag; with tax unticked, the call ends in ',0.
            StrSQL = "Exec udf_VM_CompanyDetail '" & Globals.VM_Date.ToSql(CDate(txtResArrival1.Text)) & "','"
            StrSQL = StrSQL & Globals.VM_Date.ToSql(CDate(txtResArrival2.Text)) & "'," & IIf(ChkIncludeTax.Checked = True, 1, 0)

            m_dtCpompanyDetailed = Globals.SQLServer.ExecSQLReturnDT(StrSQL, "NewTable")


            ParamField1.ParameterFieldName = "HotelName"
            ParamField2.ParameterFieldName = "Clerk"
            ParamField3.ParameterFieldName = "ReportLocation"
            ParamField4.ParameterFieldName = "Title"
            ParamField5.ParameterFieldName = "DateRange"

            DiscreteParamValue1.Value = Utility.GetHotelName & Globals.VM_Date._Now
            DiscreteParamValue2.Value = Globals.VM_EmpLogIn.EmpLogIn
            Dim sMsg_SALES_AND_MARKETING As String = CStr(Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING"))

            If Len(sMsg_SALES_AND_MARKETING) > 0 Then
                DiscreteParamValue3.Value = sMsg_SALES_AND_MARKETING
            Else
                DiscreteParamValue3.Value = "SALES AND MARKETING"
            End If
            DiscreteParamValue4.Value = m_sMsg_Company_Detail_Report

            ' DateRange is a single string made of both dates in the short date format joined by "
            ' - ", whereas the other reports send start and end separately.
            DiscreteParamValue5.Value = Format(CDate(txtResArrival1.Text), Globals.VM_Date.VM_DateInfo.dtShortFormat) & " - " & Format(CDate(txtResArrival2.Text), Globals.VM_Date.VM_DateInfo.dtShortFormat)

            ParamField1.CurrentValues.Add(DiscreteParamValue1)
            ParamField2.CurrentValues.Add(DiscreteParamValue2)
            ParamField3.CurrentValues.Add(DiscreteParamValue3)
            ParamField4.CurrentValues.Add(DiscreteParamValue4)
            ParamField5.CurrentValues.Add(DiscreteParamValue5)


            paramFields.Add(ParamField1)
            paramFields.Add(ParamField2)
            paramFields.Add(ParamField3)
            paramFields.Add(ParamField4)
            paramFields.Add(ParamField5)

            m_rptCpompanyDetailed.SetDataSource(m_dtCpompanyDetailed)
            m_rptCpompanyDetailed.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
            m_rptCpompanyDetailed.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))


            m_CrystalViewer.ParameterFieldInfo = paramFields
            m_CrystalViewer.ReportSource = m_rptCpompanyDetailed
            m_CrystalViewer.Zoom(1)

            m_CrystalViewer.ShowFirstPage()

            Application.DoEvents()
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True

            Dim CountControlGR As Integer = 0
            Dim CountControlGR2 As Integer = 0
            ' Same hide-until-PageView walk as the other paths, captioned with the company detail
            ' title.
            For CountControlGR = 0 To m_CrystalViewer.Controls.Count - 1
                If TypeOf (m_CrystalViewer.Controls(CountControlGR)) Is CrystalDecisions.Windows.Forms.PageView Then
                    For CountControlGR2 = 0 To m_CrystalViewer.Controls(CountControlGR).Controls.Count - 1
                        If CType(m_CrystalViewer.Controls(CountControlGR).Controls(CountControlGR2), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(CountControlGR).Controls(CountControlGR2), TabControl).TabPages.Item(0).Text = m_sMsg_Company_Detail_Report
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    m_CrystalViewer.Controls(CountControlGR).Visible = False
                End If
            Next

        Catch ex As Exception
            MsgBox(m_sMsg_Company_Detail_Report & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        End Try
    End Sub


End Class
