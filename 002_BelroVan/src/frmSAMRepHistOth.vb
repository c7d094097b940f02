' Shows a history report for one category (company, travel agent, city ledger, market segment,
' referral code, reason for stay or discount code) in the embedded Crystal Reports viewer, for a
' period picked in cboPeriod. The Mode setter picks the category, the title and which check boxes
' are visible, and clears the viewer. pbRefresh_Click turns the combo selection into a period
' number and a last-year flag, then calls RefreshReports. RefreshReports fetches a DataTable
' through Reports.GetHistoryReports, fills nine report parameters and binds the SAMRepHistory
' report. In company mode with ChkCompanyDetailed checked, ShowCompanyDetailedReport takes over
' and runs udf_VM_CompanyDetail over dates parsed from the combo text. RefreshReports reads the
' mode, period and last-year fields instead of taking arguments, so those fields must be set
' before it runs.
Option Compare Text

Imports BelroVan.Business

Public Class frmSAMRepHistOth
  ''' <summary>
  ''' Public caption strings for report titles, the group box text and the first and second column
  ''' headers passed to the report.
  ''' </summary>
  Public m_sMsg_Company_Detail_Report As String = "Company Detail Report"
  Public m_rptCpompanyDetail As String = "Company Detail"
  Public m_sMsg_Company_History As String = "Company History"
  Public m_sMsg_Travel_Agent_History As String = "Travel Agent History"
  Public m_sMsg_City_Ledger_History As String = "City Ledger History"
  Public m_sMsg_Market_Segment_History As String = "Market Segment History"
  Public m_sMsg_Referral_Code_History As String = "Referral Code History"
  Public m_sMsg_Reason_For_Stay_History As String = "Reason For Stay History"
  Public m_sMsg_Guest_Incentive As String = "Guest Incentive"
  Public m_sMsg_Discount_Code_History As String = "Discount Code History"
  Public m_sMsg_ACCT As String = "ACCT"
  Public m_sMsg_NAME As String = "NAME"
  Public m_sMsg_IATA As String = "IATA"
  Public m_sMsg_Agency As String = "Agency"
  Public m_sMsg_Company As String = "Company"
  Public m_sMsg_Mkt_Seg As String = "Mkt Seg"
  Public m_sMsg_Desc As String = "Desc"
  Public m_sMsg_Referral As String = "Referral"
  Public m_sMsg_Reason As String = "Reason"
  Public m_sMsg_Discount As String = "Discount"
  ''' <summary>
  ''' Same text as m_sMsg_Referral and m_sMsg_Desc, but used only as the referral-code column
  ''' headers in RefreshReports.
  ''' </summary>
  Public m_sMsg_0x43025479_Referral As String = "Referral"
  Public m_sMsg_0x00042253_Desc As String = "Desc"

  Public Sub New()
    MyBase.New()

    'This Is required by the Windows Form Designer.
    InitializeComponent()
    ' Runs after InitializeComponent so that the form's controls exist when they are translated.
    Globals.Translate.TranslateForm(Me)
  End Sub

  ''' <summary>
  ''' Each value is also the category number RefreshReports passes to Reports.GetHistoryReports: 0
  ''' to 5 and 8. GUESTINCENTIVE and ROOMTYPE have no branch there.
  ''' </summary>
  Private Enum eMode
    SOURCE = 0
    TRAVELAGENT = 1
    CITYLEDGER = 2
    MARKETSEGMENT = 3
    REFCODE = 4
    REASONFORSTAY = 5
    GUESTINCENTIVE = 6
    ROOMTYPE = 7
    DISCOUNTCODE = 8
  End Enum
  ''' <summary>Callers' names for the eMode values (set through Mode).</summary>
  Public Enum ExecutionMode
    ''' <summary>
    ''' Each member equals an eMode value, so a caller's Integer assigned to Mode casts straight
    ''' back to eMode. GUESTINCENTIVE and ROOMTYPE have no member here.
    ''' </summary>
    Source = eMode.SOURCE
    Travel = eMode.TRAVELAGENT
    City = eMode.CITYLEDGER
    Market = eMode.MARKETSEGMENT
    Referal = eMode.REFCODE
    Reason = eMode.REASONFORSTAY
    Discount = eMode.DISCOUNTCODE
  End Enum

#Region "MEMBERS"

  ''' <summary>
  ''' Rows behind the SAMRepHistory report. RefreshReports replaces this table on each load, and
  ''' clears it first when the previous load had rows.
  ''' </summary>
  Private m_dtStats As New DataTable("Reservations")
  Private m_dtSummary As New DataTable("Summary")
  Private arrOper As ArrayList
  ''' <summary>
  ''' Report bound to the viewer by RefreshReports. It is closed before the next load only when
  ''' m_dtStats still held rows.
  ''' </summary>
  Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
  ''' <summary>
  ''' Period list bound to cboPeriod. It is treated as two equal halves, and its half-count also
  ''' drives the last-year period arithmetic in pbRefresh_Click.
  ''' </summary>
  Private marrPeriods As ArrayList
  ''' <summary>
  ''' Date range shown in the report header. It is shifted back one year when m_bLastYear is set.
  ''' </summary>
  Private m_StartDate As Date
  Private m_EndDate As Date
  Private m_iMode As eMode
  Private m_iPeriod As Integer
  ''' <summary>
  ''' Set by pbRefresh_Click when the chosen combo text contains "Previous Year". It changes the
  ''' zero-total filter column and the report dates.
  ''' </summary>
  Private m_bLastYear As Boolean
  ''' <summary>
  ''' False while the combo is being filled, so that its SelectedValueChanged events do not
  ''' overwrite m_iPeriod.
  ''' </summary>
  Private m_bLoaded As Boolean
  Private msTitle As String
  ''' <summary>
  ''' Data and report for the company detail view, kept separate from m_dtStats and m_rpt.
  ''' </summary>
  Private m_dtCpompanyDetailed As New DataTable("CpompanyDetailed ")
  Private m_rptCpompanyDetailed As CrystalDecisions.CrystalReports.Engine.ReportDocument


#End Region

#Region "PROPERTIES"

  ''' <summary>
  ''' The setter resets the period to the current system period and clears the viewer. Nothing is
  ''' shown again until RefreshReports reloads with a null ReportSource.
  ''' </summary>
  Public Property Mode() As Integer
    Get

    End Get
    Set(ByVal Value As Integer)
      m_iMode = CType(Value, eMode)
      m_iPeriod = GetSysCurrentPeriod()
      m_CrystalViewer.ReportSource = Nothing
      ' The exclude-zero box is shown again here and then hidden in the cases below where
      ' RefreshReports ignores it: market segment, referral code, reason for stay and discount
      ' code.
      chkExZeroTot.Visible = True
      chkExZeroTot.Checked = False
      ChkCompanyDetailed.Visible = False
      Select Case m_iMode
        Case eMode.SOURCE
          msTitle = m_sMsg_Company_History
          ' The detailed-report option applies only to company mode. It is hidden again by the
          ' line above whenever the mode changes.
          ChkCompanyDetailed.Visible = True
        Case eMode.TRAVELAGENT
          msTitle = m_sMsg_Travel_Agent_History
        Case eMode.CITYLEDGER
          msTitle = m_sMsg_City_Ledger_History
        Case eMode.MARKETSEGMENT
          msTitle = m_sMsg_Market_Segment_History
          chkExZeroTot.Visible = False
        Case eMode.REFCODE
          msTitle = m_sMsg_Referral_Code_History
          chkExZeroTot.Visible = False
        Case eMode.REASONFORSTAY
          msTitle = m_sMsg_Reason_For_Stay_History
          chkExZeroTot.Visible = False
        Case eMode.GUESTINCENTIVE
          msTitle = m_sMsg_Guest_Incentive
        Case eMode.DISCOUNTCODE
          msTitle = m_sMsg_Discount_Code_History
          chkExZeroTot.Visible = False
      End Select

      GroupBox1.Text = msTitle

    End Set
  End Property


  ''' <summary>
  ''' Loads only when the viewer has no report source, so each caller clears ReportSource first.
  ''' With the same source still set, the call just restores the cursor.
  ''' </summary>
  Private Sub RefreshReports()
    Dim sFirstCol As String = ""
    Dim sSecondCol As String = ""
    Dim sWhere As String = ""
    Validate()

    ' Both loaders fill ReportSource, so a non-null value means the current report is already
    ' loaded for the current mode and period.
    If m_CrystalViewer.ReportSource Is Nothing Then
      '' Load it
      m_CrystalViewer.Visible = False
      Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      If m_dtStats.Rows.Count > 0 Then
        m_dtStats.Clear()
        m_rpt.Close()
      End If

      Select Case m_iMode

        Case eMode.SOURCE
          ' The company detail report uses its own data and report objects and resets the cursor
          ' itself, so this path returns early.
          If ChkCompanyDetailed.Checked = True Then
            ShowCompanyDetailedReport()
            Exit Sub
          Else
            sFirstCol = m_sMsg_ACCT
            sSecondCol = m_sMsg_NAME

            ' The filter targets the revenue column of the year being shown. For example, with
            ' last year selected, only rows where MTDLastYearRev <> 0 are kept.
            If chkExZeroTot.Checked Then
              If m_bLastYear Then
                sWhere = "MTDLastYearRev <> 0"
              Else
                sWhere = "MTDCurrentRev <> 0"
              End If
              ' The last argument is 0 when taxes are included and 1 when they are not. The second
              ' argument is the category number that matches the eMode value.
              m_dtStats = Reports.GetHistoryReports(m_iPeriod, 0, m_bLastYear, sWhere, CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
            Else
              m_dtStats = Reports.GetHistoryReports(m_iPeriod, 0, m_bLastYear, "", CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
            End If
          End If

        Case eMode.TRAVELAGENT
          sFirstCol = m_sMsg_IATA
          sSecondCol = m_sMsg_Agency

          If chkExZeroTot.Checked Then
            If m_bLastYear Then
              sWhere = "MTDLastYearRev <> 0"
            Else
              sWhere = "MTDCurrentRev <> 0"
            End If
            m_dtStats = Reports.GetHistoryReports(m_iPeriod, 1, m_bLastYear, sWhere, CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
          Else
            m_dtStats = Reports.GetHistoryReports(m_iPeriod, 1, m_bLastYear, "", CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
          End If

        Case eMode.CITYLEDGER
          sFirstCol = m_sMsg_ACCT
          sSecondCol = m_sMsg_Company

          If chkExZeroTot.Checked Then
            If m_bLastYear Then
              sWhere = "MTDLastYearRev <> 0"
            Else
              sWhere = "MTDCurrentRev <> 0"
            End If
            m_dtStats = Reports.GetHistoryReports(m_iPeriod, 2, m_bLastYear, sWhere, CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
          Else
            m_dtStats = Reports.GetHistoryReports(m_iPeriod, 2, m_bLastYear, "", CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
          End If

        Case eMode.MARKETSEGMENT
          sFirstCol = m_sMsg_Mkt_Seg
          sSecondCol = m_sMsg_Desc
          m_dtStats = Reports.GetHistoryReports(m_iPeriod, 3, m_bLastYear, "", CInt(IIf(ChkIncludeTax.Checked, 0, 1)))

        Case eMode.REFCODE
          sFirstCol = m_sMsg_0x43025479_Referral
          sSecondCol = m_sMsg_0x00042253_Desc
          m_dtStats = Reports.GetHistoryReports(m_iPeriod, 4, m_bLastYear, "", CInt(IIf(ChkIncludeTax.Checked, 0, 1)))

        Case eMode.REASONFORSTAY
          sFirstCol = m_sMsg_Reason
          sSecondCol = m_sMsg_Desc
          m_dtStats = Reports.GetHistoryReports(m_iPeriod, 5, m_bLastYear, "", CInt(IIf(ChkIncludeTax.Checked, 0, 1)))

        Case eMode.DISCOUNTCODE
          sFirstCol = m_sMsg_Discount
          sSecondCol = m_sMsg_Desc
          m_dtStats = Reports.GetHistoryReports(m_iPeriod, 8, m_bLastYear, "", CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
      End Select


      ' An empty result shows the warning label in place of the viewer and stops before any report
      ' is built.
      If m_dtStats.Rows.Count <= 0 Then
        lblWarning.BringToFront()
        lblWarning.Visible = True
        m_CrystalViewer.Visible = False
        m_CrystalViewer.Enabled = False
        Exit Sub
      Else
        lblWarning.Visible = False
        lblWarning.SendToBack()

        ' For example, a last-year refresh keeps the start and end of the same period but moves
        ' both dates back one year, so the header matches the MTDLastYearRev data.
        m_StartDate = PeriodStartDate(m_iPeriod)
        m_EndDate = PeriodEndDate(m_iPeriod)
        If m_bLastYear = True Then
          m_StartDate = m_StartDate.AddYears(-1)
          m_EndDate = m_EndDate.AddYears(-1)
        End If

        m_rpt = Nothing
        m_CrystalViewer.ReportSource = Nothing
        ' A fresh report object on each load; the old one is dropped after its source is cleared.
        m_rpt = ReportFactory.Get("SAMRepHistory", False, False)

        '' Set the report parameters.
        Dim Parameters As New CrystalDecisions.Shared.ParameterFields
        Dim curParam As New CrystalDecisions.Shared.ParameterField
        Dim curParam2 As New CrystalDecisions.Shared.ParameterField
        Dim curParam3 As New CrystalDecisions.Shared.ParameterField
        Dim curParam4 As New CrystalDecisions.Shared.ParameterField
        Dim curParam5 As New CrystalDecisions.Shared.ParameterField
        Dim curParam6 As New CrystalDecisions.Shared.ParameterField
        Dim curParam7 As New CrystalDecisions.Shared.ParameterField
        Dim curParam8 As New CrystalDecisions.Shared.ParameterField
        Dim curParam9 As New CrystalDecisions.Shared.ParameterField
        Dim TitleParamValue1 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue2 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue3 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue4 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue5 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue6 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue7 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue8 As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim TitleParamValue9 As New CrystalDecisions.Shared.ParameterDiscreteValue

        ' These names must match the parameters defined in the SAMRepHistory report, or the viewer
        ' cannot apply them.
        curParam.ParameterFieldName = "HotelName"
        curParam2.ParameterFieldName = "StartDate"
        curParam3.ParameterFieldName = "EndDate"
        curParam4.ParameterFieldName = "Clerk"
        curParam5.ParameterFieldName = "ReportLocation"
        curParam6.ParameterFieldName = "Title"
        curParam7.ParameterFieldName = "ID"
        curParam8.ParameterFieldName = "Desc"
        curParam9.ParameterFieldName = "CurrSymb"

        ' Hotel name and current time joined into one header value.
        TitleParamValue1.Value = GetHotelName() & VM_Date._Now
        TitleParamValue2.Value = m_StartDate.ToShortDateString
        TitleParamValue3.Value = m_EndDate.ToShortDateString
        TitleParamValue4.Value = VM_EmpLogIn.EmpLogIn

        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
        ' An empty translation falls back to the English text.
        If Len(sReportLocation) > 0 Then
          TitleParamValue5.Value = sReportLocation
        Else
          TitleParamValue5.Value = "SALES AND MARKETING"
        End If
        TitleParamValue6.Value = msTitle

        ' The mode-specific column headers chosen in the Select Case above, such as IATA and
        ' Agency for travel agents.
        TitleParamValue7.Value = sFirstCol
        TitleParamValue8.Value = sSecondCol
        TitleParamValue9.Value = VM_Format.CurrSymb(True)

        curParam.CurrentValues.Add(TitleParamValue1)
        curParam2.CurrentValues.Add(TitleParamValue2)
        curParam3.CurrentValues.Add(TitleParamValue3)
        curParam4.CurrentValues.Add(TitleParamValue4)
        curParam5.CurrentValues.Add(TitleParamValue5)
        curParam6.CurrentValues.Add(TitleParamValue6)
        curParam7.CurrentValues.Add(TitleParamValue7)
        curParam8.CurrentValues.Add(TitleParamValue8)
        curParam9.CurrentValues.Add(TitleParamValue9)

        Parameters.Add(curParam)
        Parameters.Add(curParam2)
        Parameters.Add(curParam3)
        Parameters.Add(curParam4)
        Parameters.Add(curParam5)
        Parameters.Add(curParam6)
        Parameters.Add(curParam7)
        Parameters.Add(curParam8)
        Parameters.Add(curParam9)

        m_rpt.SetDataSource(m_dtStats)
        m_CrystalViewer.ParameterFieldInfo = Parameters
        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.ShowFirstPage()
        m_CrystalViewer.Visible = True
        m_CrystalViewer.Enabled = True

        '' Forces Crystal Reports window To display
        System.Windows.Forms.Application.DoEvents()

        '' Custom Page Tab name
        Dim Count As Integer = 0, Count1 As Integer = 0
        ' Hides every viewer child before the first PageView. Inside that PageView, it renames the
        ' first tab of the first child with pages to the report title, then stops the outer loop.
        Do While Count < m_CrystalViewer.Controls.Count
          If TypeOf m_CrystalViewer.Controls(Count) Is CrystalDecisions.Windows.Forms.PageView Then
            Do While Count1 < m_CrystalViewer.Controls(Count).Controls.Count
              If CType(m_CrystalViewer.Controls.Item(Count).Controls.Item(Count1), TabControl).TabPages.Count > 0 Then
                CType(m_CrystalViewer.Controls.Item(Count).Controls.Item(Count1), TabControl).TabPages.Item(0).Text = msTitle
                Exit Do
              End If
              Count1 += 1
            Loop
            Exit Do
          Else
            m_CrystalViewer.Controls(Count).Visible = False
          End If
          Count += 1
        Loop

      End If
    End If

    Cursor.Current = System.Windows.Forms.Cursors.Arrow

  End Sub

#End Region

#Region "EVENTS"

  ''' <summary>
  ''' Fills the combo once, then selects the current system period. The tax check box appears only
  ''' when the system parameter TaxInclusive is true, and then starts checked.
  ''' </summary>
  Private Sub frmSAMRepHistOth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    m_bLoaded = False
    ' m_bLoaded is false here, so the binding events raised while the combo fills leave m_iPeriod
    ' alone.
    If marrPeriods Is Nothing Then SetupComboBox()

    m_bLoaded = True
    m_iPeriod = GetSysCurrentPeriod()
    cboPeriod.SelectedValue = m_iPeriod

    If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxInclusive")) Then
      ChkIncludeTax.Visible = True
      ChkIncludeTax.Checked = True
    Else
      ChkIncludeTax.Visible = False
    End If
  End Sub

  ''' <summary>
  ''' Loads period rows from usp_GetPeriodSelect and trims them to the configured period count
  ''' before binding them to cboPeriod.
  ''' </summary>
  Private Sub SetupComboBox()
    Dim iSysPeriodCount As Integer
    iSysPeriodCount = SysParamPeriodCount()


    marrPeriods = BuildComboArray_From_SP("dbo.usp_GetPeriodSelect", "Description", "ID", "", "", "", "ID")

    ' Each pass removes the last item of each half. For example, with 26 items and 12 configured
    ' periods: remove index 25 (25 left), then index (25+1)/2-1 = 12 (24 left). 24/2 is 12, so the
    ' loop stops.
    If iSysPeriodCount < (marrPeriods.Count() / 2) Then '' Only show periods that are configured in sysparam
      While ((marrPeriods.Count / 2) > iSysPeriodCount)
        marrPeriods.RemoveAt(marrPeriods.Count - 1)
        marrPeriods.RemoveAt(((marrPeriods.Count + 1) / 2) - 1)
      End While
    End If

    cboPeriod.DataSource = marrPeriods
    cboPeriod.DisplayMember = "Description"
    cboPeriod.ValueMember = "ID"

    ' Added in code, so calling SetupComboBox again would attach ComboKeyDown a second time. Load
    ' calls it only while marrPeriods is Nothing.
    AddHandler cboPeriod.KeyDown, AddressOf ComboKeyDown
  End Sub

  Private Sub pbPrint_MouseEnter(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
    Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
  End Sub

  Private Sub pbPrint_MouseLeave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
    Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
  End Sub

  Private Sub pbRefresh_MouseEnter(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
    Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
  End Sub

  Private Sub pbRefresh_MouseLeave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
    Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
  End Sub

  ''' <summary>
  ''' Clears the viewer so RefreshReports actually reloads, and takes the period from the combo. A
  ''' value of -1 falls back to the current system period.
  ''' </summary>
  Private Sub pbRefresh_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
    m_CrystalViewer.ReportSource = Nothing
    If cboPeriod.SelectedValue <> -1 Then
      m_iPeriod = CInt(cboPeriod.SelectedValue)
    Else
      m_iPeriod = GetSysCurrentPeriod()
    End If

    ' Option Compare Text makes this match case-insensitive. The offset is half the list plus one:
    ' with 24 items, a selected value of 20 becomes period 20 - 13 = 7.
    If InStr(cboPeriod.Text, "Previous Year") > 0 Then
      m_bLastYear = True
      m_iPeriod = m_iPeriod - ((marrPeriods.Count / 2) + 1)
    Else
      m_bLastYear = False
    End If

    RefreshReports()
  End Sub

  ''' <summary>
  ''' Resets the cursor when the form regains focus, which also covers load paths that exit before
  ''' the cursor is restored.
  ''' </summary>
  Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
  End Sub

  Private Sub cboPeriod_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPeriod.SelectedValueChanged
    ' Ignored during load. After that, it keeps m_iPeriod in step with the combo, though
    ' pbRefresh_Click still recomputes the period itself.
    If m_bLoaded Then
      m_iPeriod = CType(cboPeriod.SelectedValue, Integer)
    End If
  End Sub

  ''' <summary>
  ''' Detaches the report from the viewer as the form closes.
  ''' </summary>
  Private Sub frmSAMRepHist_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
    m_CrystalViewer.ReportSource = Nothing
  End Sub
#End Region

#Region "CreateTable"

  ''' <summary>
  ''' Builds the company detail report from udf_VM_CompanyDetail. Any exception is shown in a
  ''' message box, and the cursor is restored either way.
  ''' </summary>
  Private Sub ShowCompanyDetailedReport()
    Dim Parameters As New CrystalDecisions.Shared.ParameterFields
    Dim curParam As New CrystalDecisions.Shared.ParameterField
    Dim curParam2 As New CrystalDecisions.Shared.ParameterField
    Dim curParam3 As New CrystalDecisions.Shared.ParameterField
    Dim curParam4 As New CrystalDecisions.Shared.ParameterField
    Dim curParam5 As New CrystalDecisions.Shared.ParameterField
    Dim TitleParamValue1 As New CrystalDecisions.Shared.ParameterDiscreteValue
    Dim TitleParamValue2 As New CrystalDecisions.Shared.ParameterDiscreteValue
    Dim TitleParamValue3 As New CrystalDecisions.Shared.ParameterDiscreteValue
    Dim TitleParamValue4 As New CrystalDecisions.Shared.ParameterDiscreteValue
    Dim TitleParamValue5 As New CrystalDecisions.Shared.ParameterDiscreteValue
    Dim iRowIdx As Integer
    Dim iColIdx As Integer
    Dim sSQL As String = ""
    Try
      GroupBox1.Text = (m_sMsg_Company_Detail_Report)
      ' The previous report is closed only when the last run returned rows, matching what
      ' RefreshReports does with m_rpt.
      If m_dtCpompanyDetailed.Rows.Count > 0 Then
        ''Clear table and report
        m_dtCpompanyDetailed.Clear()
        m_rptCpompanyDetailed.Close()
      End If
      m_rptCpompanyDetailed = Nothing
      m_CrystalViewer.ReportSource = Nothing
      m_rptCpompanyDetailed = ReportFactory.Get("ForecastCompanyDetailed", False, False)
      Dim strStartdate As String, strEndDate As String
      ' Expects the combo text in the form "start - end" with ten-character dates. Characters 1–10
      ' give the start date, and characters 14–23 give the end date after the three-character " -
      ' " separator. An empty text uses the audit date for both.
      If Len(cboPeriod.Text) > 0 Then
        strStartdate = Mid(cboPeriod.Text, 1, 10)
        strEndDate = Mid(cboPeriod.Text, 14, 10)
      Else
        strStartdate = GetAuditDate()
        strEndDate = GetAuditDate()
      End If

      sSQL = "Exec udf_VM_CompanyDetail '" & VM_Date.ToSql(CDate(strStartdate)) & "','"
      ' This flag is 1 when taxes are included, the opposite of the value RefreshReports passes to
      ' GetHistoryReports.
      sSQL = sSQL & VM_Date.ToSql(CDate(strEndDate)) & "'," & IIf(ChkIncludeTax.Checked, 1, 0)
      m_dtCpompanyDetailed = SQLServer.ExecSQLReturnDT(sSQL, "NewTable")

      curParam.ParameterFieldName = "HotelName"
      curParam2.ParameterFieldName = "Clerk"
      curParam3.ParameterFieldName = "ReportLocation"
      curParam4.ParameterFieldName = "Title"
      curParam5.ParameterFieldName = "DateRange"

      TitleParamValue1.Value = GetHotelName() & VM_Date._Now
      TitleParamValue2.Value = VM_EmpLogIn.EmpLogIn

      Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
      If Len(sReportLocation) > 0 Then
        TitleParamValue3.Value = sReportLocation
      Else
        TitleParamValue3.Value = "SALES AND MARKETING"
      End If

      ' Title uses its own translation key, with an English fallback when that key returns an
      ' empty string.
      sReportLocation = Globals.Translate.TranslatePhrase(Nothing, "sRep_Company Detail")
      If Len(sReportLocation) > 0 Then
        TitleParamValue4.Value = sReportLocation
      Else
        TitleParamValue4.Value = "Company Detail"
      End If

      ' Both dates are re-parsed from the combo text and formatted with the system short date
      ' format for the header.
      TitleParamValue5.Value = Format(CDate(strStartdate), VM_Date.VM_DateInfo.dtShortFormat) & " - " & Format(CDate(strEndDate), VM_Date.VM_DateInfo.dtShortFormat)
      curParam.CurrentValues.Add(TitleParamValue1)
      curParam2.CurrentValues.Add(TitleParamValue2)
      curParam3.CurrentValues.Add(TitleParamValue3)
      curParam4.CurrentValues.Add(TitleParamValue4)
      curParam5.CurrentValues.Add(TitleParamValue5)

      Parameters.Add(curParam)
      Parameters.Add(curParam2)
      Parameters.Add(curParam3)
      Parameters.Add(curParam4)
      Parameters.Add(curParam5)

      m_rptCpompanyDetailed.SetDataSource(m_dtCpompanyDetailed)
      ' These two values are set directly on the report rather than through the viewer's parameter
      ' list.
      m_rptCpompanyDetailed.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
      m_rptCpompanyDetailed.SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True))
      m_CrystalViewer.ParameterFieldInfo = Parameters
      m_CrystalViewer.ReportSource = m_rptCpompanyDetailed
      m_CrystalViewer.Zoom(1)
      m_CrystalViewer.ShowFirstPage()
      '' Forces Crystal Reports window To display
      System.Windows.Forms.Application.DoEvents()
      m_CrystalViewer.Visible = True
      m_CrystalViewer.Enabled = True

      '' Custom Page Tab name
      iRowIdx = 0
      iColIdx = 0
      ' Same tab-renaming walk as in RefreshReports, but it uses the fixed "Company Detail"
      ' caption.
      Do While iRowIdx < m_CrystalViewer.Controls.Count
        If TypeOf m_CrystalViewer.Controls(iRowIdx) Is CrystalDecisions.Windows.Forms.PageView Then
          Do While iColIdx < m_CrystalViewer.Controls(iRowIdx).Controls.Count
            If CType(m_CrystalViewer.Controls.Item(iRowIdx).Controls.Item(iColIdx), TabControl).TabPages.Count > 0 Then
              CType(m_CrystalViewer.Controls.Item(iRowIdx).Controls.Item(iColIdx), TabControl).TabPages.Item(0).Text = m_rptCpompanyDetail
              Exit Do
            End If
            iColIdx = iColIdx + 1
          Loop
          Exit Do
        Else
          m_CrystalViewer.Controls(iRowIdx).Visible = False
        End If
        iRowIdx = iRowIdx + 1
      Loop

    Catch ex As Exception
      MsgBox(m_sMsg_Company_Detail_Report & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
    Finally
      Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Try
  End Sub

#End Region

End Class
