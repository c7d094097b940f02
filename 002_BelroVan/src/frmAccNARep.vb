' Shows one of several accounting and night-audit reports in a Crystal Reports viewer, chosen
' through the Mode property, and exports general ledger data to delimited, XML or IIF files. The
' caller sets ReportDate and Mode, and then Load and Enter both call RefreshReports.
' RefreshReports builds a report only while the viewer has no source, so the refresh button and a
' nonzero argument are the ways to force a rebuild. It reads the date boxes, names the subreport
' files for the mode, assembles a parameter list, fetches DataTables from Business.Reports and
' binds them to a ReportDocument from ReportFactory. The Mode setter, the combo handlers and the
' two calendar pop-ups all work on the same text boxes and mode field, and closing the form closes
' and disposes the report held in each report field.
Option Compare Text

Imports BelroVan.Business.Globals
Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Keeps one ReportDocument per report kind and the last fetched tables in fields. RefreshReports
''' overwrites the fields that the current mode uses and leaves the others as they were.
''' frmAccNARep_Closing then releases whatever documents are still held. Because the state lives in
''' fields rather than locals, a rebuild for one mode never clears tables or documents belonging to
''' another mode.
''' </summary>
Public Class frmAccNARep

    'translated string variables
    Public m_sMsg_Operator_Transaction_Log As String = "Operator Transaction Log"
    ''' <summary>
    ''' The Mode setter assigns one of these captions to GroupBox1, and ChangeViewerTitle copies
    ''' that caption onto the viewer tab. The GL mode switch compares the combo text against
    ''' m_sMsg_Detail and m_sMsg_Summary, so after translation those two must still match the text
    ''' of the cboGLReport items exactly.
    ''' </summary>
    Public m_sMsg_Daily_Transaction_Log As String = "Daily Transaction Log"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_Comp_Rooms As String = "Comp Rooms"
    Public m_sMsg_Rooms_Out_of_Service As String = "Rooms Out of Service"
    Public m_sMsg_Detail_Listing As String = "Detail Listing"
    Public m_sMsg_Detail_Summary As String = "Detail Summary"
    Public m_sMsg_Operator_Transaction_Summary As String = "Operator Transaction Summary"
    Public m_sMsg_Credit_Card_Transaction_Log As String = "Credit Card Transaction Log"
    Public m_sMsg_Room_A_Tax_Listing As String = "Room & Tax Listing"
    Public m_sMsg_Room_A_Tax_Summary As String = "Room & Tax Summary"
    Public m_sMsg_Tax_Exempt_Report As String = "Tax Exempt Report"
    Public m_sMsg_General_Ledger As String = "General Ledger"
    Public m_sMsg_General_Ledger_Summary As String = "General Ledger Summary"
    Public m_sMsg_SALES_Market_Segment As String = "SALES - Market Segment"
    Public m_sMsg_SALES_Referrals As String = "SALES - Referrals"
    Public m_sMsg_SALES_Reason_For_Stay As String = "SALES - Reason For Stay"
    Public m_sMsg_Invalid_date As String = "Invalid date!"
    Public m_sMsg_Detail As String = "Detail"
    Public m_sMsg_Room As String = "Room"
    Public m_sMsg_Code As String = "Code"
    Public m_sMsg_Tax_Reports As String = "Tax Reports"
    Public m_sMsg_Market_Segment_Report As String = "Market Segment Report"
    Public m_sMsg_Referral_Code_Report As String = "Referral Code Report"
    Public m_sMsg_Reason_For_Stay_Report As String = "Reason For Stay Report"
    Public m_sMsg_Italy_Statistic_Report As String = "Statistic Report"
    Public m_sMsg_Finished_Exporting_File As String = "Finished Exporting File!"
    Public m_sMsg_Please_enter_a_valid_date_range As String = "Please enter a valid date range."
    Public m_sMsg_Export_Error As String = "Export Error"
    Public m_sMsg_Summary As String = "Summary"
    Public m_sMsg_Report As String = "Report"

    Public m_sMsg_0xb5464faf_Daily_Report As String = "Daily Report"
    Public m_sMsg_LORDATIX_Elite_Recognition_Report As String = "LORDATIX Elite Recognition Report"

    ''' <summary>
    ''' Tables from the last RefreshReports run. m_dtPrimary feeds the main report of the current
    ''' mode, and the summary tables feed its subreports. A mode replaces only the tables it
    ''' fetches, so a table a mode does not touch still holds rows from an earlier mode.
    ''' frmAccNARep_Closing clears only the first three.
    ''' </summary>
    Private m_dtPrimary As New DataTable
    Private m_dtSummaryOne As New DataTable
    Private m_dtSummaryTwo As New DataTable
    Private m_dtSummaryThree As New DataTable
    Private m_dtSummaryFour As New DataTable
    Private m_dtSummaryFive As New DataTable
    Private m_dtSummarySix As New DataTable
    Private m_dtSummarySeven As New DataTable
    ''' <summary>
    ''' Prepaid deposit rows for the CRSPrepDep.rpt subreport of the card log. The CC_XLOG parameter
    ''' block reads its row count before the CC_XLOG fetch refills it. That read therefore sees the
    ''' table from the previous card log run, or the empty table created with the form on the first
    ''' run.
    ''' </summary>
    Private m_dtSummaryOneTwo As New DataTable

    ''' <summary>
    ''' Day the reports cover. Until the property is set it holds the default Date, whose year is 1.
    ''' RefreshReports replaces any year below 2000 with the day before Utility.AccountingTimeStamp.
    ''' </summary>
    Private m_ReportDate As Date
    ''' <summary>
    ''' Format flag read from NightAudit.GetVarFmt once per load. It is passed to the daily listing
    ''' queries and sent as the VarFmt report parameter.
    ''' </summary>
    Private m_VarFmt As Integer

    Private arrGroupName As ArrayList
    ''' <summary>
    ''' The 5 is only an initial capacity, so the list starts empty. The room tax branches pass this
    ''' list to the Business.Reports tax calls and then read entries 0 through 4. Those calls must
    ''' therefore leave at least five entries in the list, or the reads throw.
    ''' </summary>
    Private arrTaxList As New ArrayList(5)

    ''' <summary>
    ''' One ReportDocument per report kind. Each is kept so that frmAccNARep_Closing can close and
    ''' dispose it. The three sales modes share m_rptSalesHistory, so each sales run replaces the
    ''' document held there.
    ''' </summary>
    Private m_rptDailyAll As ReportDocument
    Private m_rptDailyDetail As ReportDocument
    Private m_rptDailyDetailSum As ReportDocument
    Private m_rptOperXLog As ReportDocument
    ''' <summary>
    ''' Declared without a type, so this field is Object. The Section2 and Section7 accesses in the
    ''' DAILY_XLOG branch therefore bind at run time against whatever class ReportFactory.Get
    ''' returns.
    ''' </summary>
    Private m_rptDailyXLog
    Private m_rptCCXLog As ReportDocument
    Private m_rptRmTaxList As ReportDocument
    Private m_rptRmTaxSum As ReportDocument
    Private m_rptRmTaxExempt As ReportDocument
    Private m_rptGL As ReportDocument
    Private m_rptGLSum As ReportDocument
    Private m_rptSalesHistory As ReportDocument
    Private m_rptItalyStatistic As ReportDocument
    Private m_rptLORDATIXEliteRecognition As ReportDocument
    Private m_rptGLSummary As ReportDocument
    Private m_rptCompRms As ReportDocument
    Private m_rptOpXLogSummary As ReportDocument


    Private m_rptOOS As ReportDocument

    ''' <summary>
    ''' Compared against frmExportOps.SelectedFormat in ExportGLReport. 3 selects XML, 4 selects the
    ''' IIF transaction layout, 1 selects commas, and any other value falls through to tab-delimited
    ''' text.
    ''' </summary>
    Public Enum eFormat
        COMMA_DELIMITED = 1
        TAB_DELIMITED = 2
        XML = 3
        IIF_QUICKBOOKS = 4
    End Enum
    ''' <summary>
    ''' Report kinds. The numbers arrive through the Integer Mode property and are sent back to the
    ''' parent as NAReport = CLOSE_ALL (-1) when the form is hidden, so they must keep the same
    ''' numbering the caller uses.
    ''' </summary>
    Private Enum eMode
        CLOSE_ALL = -1
        DAILY_ALL = 0
        DAILY_COMPROOMS = 1
        DAILY_OUTOFSERVICE = 2
        DAILY_DETAILLISTING = 3
        DAILY_DETAILLISTINGSUMMARY = 4
        OPERATOR_XLOG = 5
        OPERATOR_XLOGSUMMARY = 6
        DAILY_XLOG = 7
        CC_XLOG = 8
        ROOMTAXLISTING = 9
        GENERALLEDGER = 10
        GENERALLEDGER_SUMMARY = 11
        SALES_MKTSEG = 12
        SALES_REFERRAL = 13
        SALES_REASONFORSTAY = 14
        REV_TAXSUMMARY = 15
        TAX_EXEMPT = 16
        ITALY_STATISTIC = 17
        LORDATIX_ELITE = 18
    End Enum
    ''' <summary>
    ''' True only while frmAccNARep_Load sets the starting combo indexes. During that time
    ''' cboReport_SelectedIndexChanged ignores the programmatic change and does not switch Mode.
    ''' </summary>
    Private m_bSetup As Boolean
    Private m_iMode As eMode
    Private m_RunTime As Date
    Private m_datAuditDate As Date
    ''' <summary>
    ''' Posting code table that the Mode setter loads for DAILY_XLOG, the extra ALL row appended to
    ''' it, and the sorted view bound to cboAcctCode.
    ''' </summary>
    Private mdtPostingCodes As DataTable
    Private mdrPostingCodes As DataRow
    Private mdvPostingCodes As DataView
    ''' <summary>
    ''' Set from Country.IsItalyLocal during Load, before the first RefreshReports. It picks the
    ''' _Italy layouts for the operator and daily transaction logs and supplies the IsItaly value
    ''' sent to those reports.
    ''' </summary>
    Private isItalyLocal As Boolean = False

    '*** Property Procedure ***
    Public Property Mode() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)
            ' The setter takes an Integer and stores it as eMode without a range check. A value
            ' outside the enum matches no Case below, so only the resets run and GroupBox1 keeps
            ' its old caption. Setting Mode never rebuilds the report; that happens only on the
            ' next RefreshReports that finds the viewer without a source.
            m_iMode = Value
            'default some checkbox properties
            cbAdjust.Checked = False
            ' Every assignment first unticks, hides and disables cbAdjust and cbExcludeDtl and
            ' disables both date boxes. Each Case then turns back on only the controls its report
            ' uses. As a result, options from a previous mode never carry over.
            cbAdjust.Visible = False
            cbAdjust.Enabled = False
            cbExcludeDtl.Checked = False
            cbExcludeDtl.Visible = False
            cbExcludeDtl.Enabled = False
            txtFrom.Enabled = False
            txtTo.Enabled = False
            Select Case m_iMode
                Case eMode.OPERATOR_XLOG
                    Me.GroupBox1.Text = m_sMsg_Operator_Transaction_Log
                    cbAdjust.Visible = True
                    cbAdjust.Enabled = True
                Case eMode.DAILY_XLOG
                    Me.GroupBox1.Text = m_sMsg_Daily_Transaction_Log
                    cbAdjust.Visible = True
                    cbAdjust.Enabled = True
                    cbExcludeDtl.Visible = True
                    cbExcludeDtl.Enabled = True
                    txtFrom.Enabled = True
                    txtTo.Enabled = True
                    ' Both boxes take m_ReportDate as it is at this moment. ReportDate must
                    ' therefore be assigned before Mode for the daily log to open on the right
                    ' day. If ReportDate is still unset, the boxes show the default Date.
                    txtFrom.Text = m_ReportDate.ToShortDateString
                    txtTo.Text = m_ReportDate.ToShortDateString

                    ' The posting codes are reloaded each time Mode becomes DAILY_XLOG, and one
                    ' synthetic row is appended. That row has AcctCodeID 0 and the translated ALL
                    ' text padded with spaces. RefreshReports treats a SelectedValue of 0 as no
                    ' account filter, so no real posting code may use ID 0.
                    mdtPostingCodes = Business.Cashiering.GetPostingCodes()
                    mdrPostingCodes = mdtPostingCodes.NewRow()
                    mdrPostingCodes.Item("AcctCodeID") = 0
                    Dim sCode As String = "ALL"
                    Dim sKey As String
                    sKey = Translate.TranslatePhrase(Nothing, "sRep_" & sCode)
                    ' sCode is the non-empty constant ALL, so the IIf always yields the translated
                    ' phrase. IIf evaluates both arguments before choosing, and the translation
                    ' has already run on the line above anyway.
                    sKey = CStr(IIf(sCode.Length > 0, sKey, sCode))

                    mdrPostingCodes.Item("AcctCode") = " " & sKey & " "
                    mdrPostingCodes.Item("ComboDesc") = " - " & sKey & " - "
                    mdtPostingCodes.Rows.Add(mdrPostingCodes)


                    mdvPostingCodes = New DataView(mdtPostingCodes)
                    mdvPostingCodes.Sort = "AcctCode"
                    ' SelectedValue yields the AcctCodeID of the chosen row. RefreshReports reads
                    ' it with CInt to decide between the filtered and unfiltered log queries.
                    cboAcctCode.DataSource = mdvPostingCodes
                    cboAcctCode.ValueMember = "AcctCodeID"
                    cboAcctCode.DisplayMember = "ComboDesc"


                Case eMode.DAILY_ALL
                    Me.GroupBox1.Text = m_sMsg_0xb5464faf_Daily_Report
                Case eMode.DAILY_COMPROOMS
                    Me.GroupBox1.Text = m_sMsg_Comp_Rooms
                Case eMode.DAILY_OUTOFSERVICE
                    Me.GroupBox1.Text = m_sMsg_Rooms_Out_of_Service
                Case eMode.DAILY_DETAILLISTING
                    Me.GroupBox1.Text = m_sMsg_Detail_Listing
                Case eMode.DAILY_DETAILLISTINGSUMMARY
                    Me.GroupBox1.Text = m_sMsg_Detail_Summary
                Case eMode.OPERATOR_XLOGSUMMARY
                    Me.GroupBox1.Text = m_sMsg_Operator_Transaction_Summary
                Case eMode.CC_XLOG
                    Me.GroupBox1.Text = m_sMsg_Credit_Card_Transaction_Log
                Case eMode.ROOMTAXLISTING
                    Me.GroupBox1.Text = m_sMsg_Room_A_Tax_Listing
                Case eMode.REV_TAXSUMMARY
                    Me.GroupBox1.Text = m_sMsg_Room_A_Tax_Summary
                Case eMode.TAX_EXEMPT
                    Me.GroupBox1.Text = m_sMsg_Tax_Exempt_Report
                Case eMode.GENERALLEDGER
                    Me.GroupBox1.Text = m_sMsg_General_Ledger
                Case eMode.GENERALLEDGER_SUMMARY
                    Me.GroupBox1.Text = m_sMsg_General_Ledger_Summary
                Case eMode.SALES_MKTSEG
                    Me.GroupBox1.Text = m_sMsg_SALES_Market_Segment
                    ' The three sales modes tick ChkIncludeTax on every Mode assignment.
                    ' RefreshReports later shows or hides the box based on the TaxInclusive system
                    ' parameter, and the box's state picks the argument passed to the sales query.
                    ChkIncludeTax.Checked = True
                Case eMode.SALES_REFERRAL
                    Me.GroupBox1.Text = m_sMsg_SALES_Referrals
                    ChkIncludeTax.Checked = True
                Case eMode.SALES_REASONFORSTAY
                    Me.GroupBox1.Text = m_sMsg_SALES_Reason_For_Stay
                    ChkIncludeTax.Checked = True
                Case eMode.ITALY_STATISTIC
                    Me.GroupBox1.Text = m_sMsg_Italy_Statistic_Report
                Case eMode.LORDATIX_ELITE
                    Me.GroupBox1.Text = m_sMsg_LORDATIX_Elite_Recognition_Report
            End Select

            GroupBox1.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Plain backing for m_ReportDate. Setting it does not change a report already shown. Its value
    ''' is used when the form loads, when Mode is set to DAILY_XLOG, and on the next rebuild.
    ''' </summary>
    Public Property ReportDate() As Date
        Get
            Return m_ReportDate
        End Get
        Set(ByVal Value As Date)
            m_ReportDate = Value
        End Set
    End Property

    Private Sub PrepForm()
    End Sub

    ''' <summary>
    ''' Renames the viewer's first document tab. It walks the viewer's child controls in order and
    ''' hides every control that comes before the first PageView. Inside that PageView it casts each
    ''' child to TabControl and sets page 0's text on the first one that has pages. Controls after
    ''' the PageView are left untouched. If there is no PageView at all, every child ends up hidden.
    ''' A PageView child that is not a TabControl makes CType throw.
    ''' </summary>
    Private Sub ChangeViewerTitle(ByVal sNewTitle As String)
        Dim index, indexTo As Integer
        index = 0
        indexTo = 0

        ' index advances only past non-PageView controls. Reaching a PageView always ends the
        ' outer loop, whether or not a tab was renamed.
        While index < m_CrystalViewer.Controls.Count
            If TypeOf m_CrystalViewer.Controls(index) Is CrystalDecisions.Windows.Forms.PageView Then
                While indexTo < m_CrystalViewer.Controls(index).Controls.Count
                    If CType(m_CrystalViewer.Controls(index).Controls(indexTo), System.Windows.Forms.TabControl).TabPages.Count > 0 Then
                        CType(Me.m_CrystalViewer.Controls(index).Controls(indexTo), System.Windows.Forms.TabControl).TabPages(0).Text = sNewTitle
                        Exit While
                    End If
                    indexTo += 1
                End While
                Exit While
            Else
                Me.m_CrystalViewer.Controls(index).Visible = False
                index += 1
            End If
        End While
    End Sub

    ''' <summary>
    ''' Builds and shows the report for m_iMode, but only when the viewer has no ReportSource.
    ''' iNewSource is an Integer tested as a Boolean, so any nonzero value clears the source first
    ''' and forces a rebuild. The work runs in three passes over m_iMode: pick date ranges, set
    ''' controls and subreport names, then fetch data and bind. The parameter list is assembled
    ''' between the second and third passes.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim iNumSub As Integer = 0
        Dim sPrimary As String
        Dim sSecondOne As String
        Dim sSecondTwo As String
        Dim sSub2 As String 'deposit totals (summary)
        Dim sSub3 As String 'ledger summary
        Dim sSub4 As String 'rev tax detail report (summary)
        Dim sSub5 As String 'report title
        Dim sLicencedTo As String
        Dim sTranslated As String
        Dim dtStartDate, dtEndDate As Date

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If iNewSource Then m_CrystalViewer.ReportSource = Nothing

        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False

            ' The default Date has year 1, so an unassigned ReportDate falls back to the day
            ' before Utility.AccountingTimeStamp. Any date from the year 2000 on is kept as given.
            If m_ReportDate.Year < 2000 Then m_ReportDate = Utility.AccountingTimeStamp.AddDays(-1)

            sPrimary = ""
            sSecondOne = ""
            sSecondTwo = ""
            sSub2 = ""
            sSub3 = ""
            sSub4 = ""
            sSub5 = ""

            ' Both GL boxes are checked in every mode, not only the GL ones. If either holds a
            ' non-date, the method shows the message and returns with the viewer hidden and still
            ' without a source. The next Enter or refresh then tries again.
            If Not IsDate(txtGLFrom.Text) Then
                MsgBox(m_sMsg_Invalid_date)

                Exit Sub
            End If

            If Not IsDate(txtGLTo.Text) Then
                MsgBox(m_sMsg_Invalid_date)

                Exit Sub
            End If


            ' First pass: only the daily log and the GL modes keep a date range in locals. Other
            ' modes read m_ReportDate or the tax date boxes directly when they fetch.
            Select Case m_iMode
                Case eMode.DAILY_XLOG
                    ' Both boxes must parse as dates. If either does not, the log covers only the
                    ' single report date.
                    If IsDate(Trim(txtFrom.Text)) AndAlso IsDate(Trim(txtTo.Text)) Then
                        dtStartDate = CDate(Trim(txtFrom.Text))
                        dtEndDate = CDate(Trim(txtTo.Text))
                    Else
                        dtStartDate = m_ReportDate
                        dtEndDate = m_ReportDate
                    End If

                Case eMode.GENERALLEDGER, eMode.GENERALLEDGER_SUMMARY
                    ' Any combo text other than the Detail caption switches to the summary through
                    ' the Mode setter. The setter also updates m_iMode, so the later passes follow
                    ' GENERALLEDGER_SUMMARY. Option Compare Text makes this comparison
                    ' case-insensitive.
                    If Trim(cboGLReport.Text) <> m_sMsg_Detail Then
                        Mode = eMode.GENERALLEDGER_SUMMARY
                    End If
                    ' Only the From box is tested here, because the To box was already confirmed
                    ' as a date at the top of the method.
                    If IsDate(Trim(txtGLFrom.Text)) Then
                        dtStartDate = Trim(txtGLFrom.Text)
                        dtEndDate = Trim(txtGLTo.Text)
                    Else
                        dtStartDate = m_ReportDate
                        dtEndDate = m_ReportDate
                    End If
            End Select

            ' Second pass: shows or hides the option controls for the mode and names the subreport
            ' files that parameters and data will be routed to. iNumSub decides which subreport
            ' parameter groups are added later. Above 0 adds the _Sum group, 2 or more adds the
            ' Cash group and balances, and 5 or more adds the deposit, ledger and revenue groups.
            Select Case m_iMode
                Case eMode.DAILY_ALL '0
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    ' The statistics recap is the main report here, and these five names are its
                    ' subreports. The third pass binds the detail listing, listing summary,
                    ' deposit totals, ledger summary and exempt revenue tables to them in that
                    ' order. iNumSub 5 makes this the only mode that reaches the Cash and deposit
                    ' groups.
                    sPrimary = "AccNADRDetailListing.rpt"
                    sSecondTwo = "AccNADRDetailListingSum.rpt"
                    sSub2 = "AccNADRDepTotals.rpt"
                    sSub3 = "AccNADRLedgerSum.rpt"
                    sSub4 = "AccNADRExemptRev.rpt"
                    iNumSub = 5
                Case eMode.DAILY_COMPROOMS '1
                    grpRoomTax.Enabled = False
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False


                    ' A mode whose report has no subreport leaves every name empty and iNumSub at
                    ' 0, so none of the subreport parameter groups are added for it.
                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0
                Case eMode.DAILY_OUTOFSERVICE '2
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0
                Case eMode.DAILY_DETAILLISTING '3
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    ' The detail listing's subreport is the listing summary, so sPrimary names a
                    ' subreport file here, not the main layout.
                    sPrimary = "AccNADRDetailListingSum.rpt"
                    sSecondTwo = String.Empty

                    iNumSub = 1 'therefore m_dtSummaryOne
                Case eMode.DAILY_DETAILLISTINGSUMMARY '4
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0
                Case eMode.OPERATOR_XLOG '5
                    Me.cbAdjust.Enabled = True
                    Me.cbAdjust.Visible = True
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = "AccNADROperTransSumView.rpt"
                    sSecondTwo = String.Empty

                    iNumSub = 1 'therefore m_dtSummaryOne
                Case eMode.OPERATOR_XLOGSUMMARY '6
                    Me.cbAdjust.Enabled = True
                    Me.cbAdjust.Visible = True
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0
                Case eMode.DAILY_XLOG '7
                    Me.cbAdjust.Enabled = True
                    Me.cbAdjust.Visible = True
                    Me.cbExcludeDtl.Enabled = True
                    Me.cbExcludeDtl.Visible = True
                    Me.cbSummary.Enabled = True
                    Me.cbSummary.Visible = True

                    grpRoomTax.Enabled = True
                    grpRoomTax.Visible = True
                    grpGL.Enabled = False
                    grpGL.Visible = False
                    grpRoomTax.Text = ""
                    cboReport.Visible = False
                    ' cboReport and cboAcctCode share one spot in grpRoomTax. The daily log brings
                    ' the account code combo forward and relabels it, and ROOMTAXLISTING swaps the
                    ' two back.
                    cboReport.SendToBack()
                    cboAcctCode.Visible = True
                    cboAcctCode.BringToFront()
                    lblReport.Text = m_sMsg_Code


                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0

                Case eMode.CC_XLOG '8
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    ' The card log has two subreports: the card summary named by sPrimary, and the
                    ' prepaid deposit list named by sSecondOne. The prepaid deposit list gets its
                    ' own four parameters below.
                    sPrimary = "AccNADRCCTransSum.rpt"
                    sSecondOne = "CRSPrepDep.rpt"
                    sSecondTwo = String.Empty

                    iNumSub = 1 'therefore m_dtSummaryOne
                Case eMode.ROOMTAXLISTING '9
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    ' A doubled ampersand shows one literal & in a Windows Forms caption, giving
                    ' Room & Tax Reports, instead of underlining the next letter.
                    grpRoomTax.Text = m_sMsg_Room & " && " & m_sMsg_Tax_Reports
                    grpRoomTax.Enabled = True
                    grpRoomTax.Visible = True
                    cboReport.Visible = True
                    cboReport.BringToFront()
                    cboAcctCode.Visible = False
                    cboAcctCode.SendToBack()
                    lblReport.Text = m_sMsg_Report
                    grpGL.Enabled = False
                    grpGL.Visible = False


                    sPrimary = "AccNADRRevTaxDtl.rpt"
                    sSecondTwo = String.Empty

                    iNumSub = 1 'therefore m_dtSummaryOne
                Case eMode.GENERALLEDGER '10
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = True
                    grpGL.Visible = True

                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0

                Case eMode.GENERALLEDGER_SUMMARY
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = True
                    grpGL.Visible = True


                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0
                Case eMode.SALES_MKTSEG
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0

                    sSub5 = m_sMsg_Market_Segment_Report

                    ' Reads row 0 of the first table of the system parameters. ChkIncludeTax is
                    ' visible only when TaxInclusive is true, and its checked state later picks
                    ' the argument passed to the sales query.
                    If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0)("TaxInclusive")) Then
                        ChkIncludeTax.Visible = True
                    Else : ChkIncludeTax.Visible = False
                    End If
                Case eMode.SALES_REFERRAL
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0

                    sSub5 = m_sMsg_Referral_Code_Report
                    If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0)("TaxInclusive")) Then
                        ChkIncludeTax.Visible = True
                    Else : ChkIncludeTax.Visible = False
                    End If
                Case eMode.SALES_REASONFORSTAY
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = String.Empty
                    sSecondTwo = String.Empty
                    iNumSub = 0

                    sSub5 = m_sMsg_Reason_For_Stay_Report
                    If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0)("TaxInclusive")) Then
                        ChkIncludeTax.Visible = True
                    Else : ChkIncludeTax.Visible = False
                    End If
                ' Both tax range modes keep grpRoomTax visible, so the report combo and date boxes
                ' stay available for switching among the three tax reports.
                Case eMode.REV_TAXSUMMARY '15
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = True
                    grpRoomTax.Visible = True
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = ""
                    sSecondTwo = String.Empty
                    iNumSub = 0
                Case eMode.TAX_EXEMPT
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = True
                    grpRoomTax.Visible = True
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    sPrimary = ""
                    sSecondTwo = String.Empty
                    iNumSub = 0
                ' ITALY_STATISTIC and LORDATIX_ELITE leave sPrimary and sSecondTwo as the empty strings
                ' set above.
                Case eMode.ITALY_STATISTIC
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    iNumSub = 0
                    sSub5 = m_sMsg_Italy_Statistic_Report
                Case eMode.LORDATIX_ELITE
                    Me.cbAdjust.Enabled = False
                    Me.cbAdjust.Visible = False
                    Me.cbSummary.Enabled = False
                    Me.cbSummary.Visible = False
                    grpRoomTax.Enabled = False
                    grpRoomTax.Visible = False
                    grpGL.Enabled = False
                    grpGL.Visible = False

                    iNumSub = 0
                    sSub5 = m_sMsg_LORDATIX_Elite_Recognition_Report
            End Select


            ' Each ParameterField gets a ParameterFieldName matching the report and a ReportName
            ' choosing the main report or a subreport. The same name, such as HotelName, appears
            ' in several groups that differ only by ReportName. Every value is prepared on each
            ' run, but only the fields added to Plist reach the viewer.
            Dim Plist As ParameterFields
            Plist = New ParameterFields

            Dim prmHotelName As New ParameterField
            Dim prmStartDate As New ParameterField
            Dim prmEndDate As New ParameterField
            Dim prmClerk As New ParameterField
            Dim prmLocation As New ParameterField
            Dim prmDateFormat As New ParameterField
            Dim prmCurrSymbol As New ParameterField
            Dim prmIsItaly As New ParameterField
            Dim prmTitle As New ParameterField
            Dim prmClosingBalanceGL As New ParameterField
            Dim prmOpeningBalanceGL As New ParameterField
            Dim prmOpeningBalanceCL As New ParameterField
            Dim prmSuppressMtdYtd As New ParameterField
            Dim prmVarFmt As New ParameterField
            Dim prmReportDate As New ParameterField

            Dim prmHotelName_Sum As New ParameterField
            Dim prmStartDate_Sum As New ParameterField
            Dim prmEndDate_Sum As New ParameterField
            Dim prmClerk_Sum As New ParameterField
            Dim prmLocation_Sum As New ParameterField
            Dim prmDateFormat_Sum As New ParameterField
            Dim prmCurrSymbol_Sum As New ParameterField
            Dim prmSuppressMtdYtd_Sum As New ParameterField
            Dim prmVarFmt_Sum As New ParameterField

            Dim prmTaxCode1 As New ParameterField
            Dim prmTaxCode2 As New ParameterField
            Dim prmTaxCode3 As New ParameterField
            Dim prmTaxCode4 As New ParameterField
            Dim prmTaxCode5 As New ParameterField

            Dim prmHotelNameCash As New ParameterField
            Dim prmStartDateCash As New ParameterField
            Dim prmEndDateCash As New ParameterField
            Dim prmClerkCash As New ParameterField
            Dim prmLocationCash As New ParameterField
            Dim prmDateFormatCash As New ParameterField
            Dim prmCurrSymbolCash As New ParameterField
            Dim prmSuppressMtdYtdCash As New ParameterField
            Dim prmVarFmtCash As New ParameterField

            Dim prmClosingBalanceGL_Cash As New ParameterField
            Dim prmOpeningBalanceGL_Cash As New ParameterField
            Dim prmOpeningBalanceCL_Cash As New ParameterField
            Dim prmCurrSymbol_DepTot As New ParameterField
            Dim prmSuppressMtdYtd_DepTot As New ParameterField
            Dim prmWarning As New ParameterField
            Dim prmCurrSymbol_Ledger As New ParameterField
            Dim prmCurrSymbol_Rev As New ParameterField
            Dim prmSuppressMtdYtd_Rev As New ParameterField
            Dim prmVarFmt_Rev As New ParameterField

            Dim prmCurrSymbol_CRS As New ParameterField
            Dim prmTitle_CRS As New ParameterField
            Dim prmDayOf As New ParameterField
            Dim prmDateFormat_CRS As New ParameterField

            Dim discValueCurrSymbol_CRS As New ParameterDiscreteValue
            Dim discValueTitle_CRS As New ParameterDiscreteValue
            Dim discValueDayOf As New ParameterDiscreteValue
            Dim discValueDateFormat_CRS As New ParameterDiscreteValue
            Dim discValueHotelName As New ParameterDiscreteValue
            Dim discValueStartDate As New ParameterDiscreteValue
            Dim discValueEndDate As New ParameterDiscreteValue
            Dim discValueReportDate As New ParameterDiscreteValue
            Dim discValueClerk As New ParameterDiscreteValue
            Dim discValueLocation As New ParameterDiscreteValue
            Dim discValueDateFormat As New ParameterDiscreteValue
            Dim discValueCurrSymbol As New ParameterDiscreteValue
            Dim discValueIsItaly As New ParameterDiscreteValue
            Dim discValueTitle As New ParameterDiscreteValue
            Dim discValueClosingBalanceGL As New ParameterDiscreteValue
            Dim discValueOpeningBalanceGL As New ParameterDiscreteValue
            Dim discValueOpeningBalanceCL As New ParameterDiscreteValue
            Dim discValueCityLedger71 As New ParameterDiscreteValue
            Dim discValueSuppressMtdYtd As New ParameterDiscreteValue
            Dim discValueVarFmt As New ParameterDiscreteValue
            Dim discValueCurrSymbol_Sum As New ParameterDiscreteValue
            Dim discValueCurrSymbolCash As New ParameterDiscreteValue
            Dim discValueCurrSymbol_DepTot As New ParameterDiscreteValue
            Dim discValueCurrSymbol_Ledger As New ParameterDiscreteValue
            Dim discValueCurrSymbol_Rev As New ParameterDiscreteValue
            Dim discValueWarning As New ParameterDiscreteValue
            Dim discValueTaxCode1 As New ParameterDiscreteValue
            Dim discValueTaxCode2 As New ParameterDiscreteValue
            Dim discValueTaxCode3 As New ParameterDiscreteValue
            Dim discValueTaxCode4 As New ParameterDiscreteValue
            Dim discValueTaxCode5 As New ParameterDiscreteValue

            'report text parameters
            prmHotelName.ParameterFieldName = "HotelName"
            prmStartDate.ParameterFieldName = "StartDate"
            prmEndDate.ParameterFieldName = "EndDate"
            prmClerk.ParameterFieldName = "Clerk"
            prmLocation.ParameterFieldName = "ReportLocation"
            prmDateFormat.ParameterFieldName = "DateFormat"
            prmCurrSymbol.ParameterFieldName = "CurrSymb"
            prmIsItaly.ParameterFieldName = "IsItaly"
            prmTitle.ParameterFieldName = "Title"
            prmClosingBalanceGL.ParameterFieldName = "ClosingBalanceGL"
            prmOpeningBalanceGL.ParameterFieldName = "OpeningBalanceGL"
            prmOpeningBalanceCL.ParameterFieldName = "OpeningBalanceCL"
            prmSuppressMtdYtd.ParameterFieldName = "SuppressMtdYtd"
            prmVarFmt.ParameterFieldName = "VarFmt"
            prmReportDate.ParameterFieldName = "ReportDate"

            prmHotelName_Sum.ParameterFieldName = "HotelName"
            prmStartDate_Sum.ParameterFieldName = "StartDate"
            prmEndDate_Sum.ParameterFieldName = "EndDate"
            prmClerk_Sum.ParameterFieldName = "Clerk"
            prmLocation_Sum.ParameterFieldName = "ReportLocation"
            prmDateFormat_Sum.ParameterFieldName = "DateFormat"
            prmCurrSymbol_Sum.ParameterFieldName = "CurrSymb"
            prmSuppressMtdYtd_Sum.ParameterFieldName = "SuppressMtdYtd"
            prmVarFmt_Sum.ParameterFieldName = "VarFmt"

            prmTaxCode1.ParameterFieldName = "TaxCode1"
            prmTaxCode2.ParameterFieldName = "TaxCode2"
            prmTaxCode3.ParameterFieldName = "TaxCode3"
            prmTaxCode4.ParameterFieldName = "TaxCode4"
            prmTaxCode5.ParameterFieldName = "TaxCode5"

            prmHotelNameCash.ParameterFieldName = "HotelName"
            prmStartDateCash.ParameterFieldName = "StartDate"
            prmEndDateCash.ParameterFieldName = "EndDate"
            prmClerkCash.ParameterFieldName = "Clerk"
            prmLocationCash.ParameterFieldName = "ReportLocation"
            prmDateFormatCash.ParameterFieldName = "DateFormat"
            prmCurrSymbolCash.ParameterFieldName = "CurrSymb"
            prmSuppressMtdYtdCash.ParameterFieldName = "SuppressMtdYtd"
            prmVarFmtCash.ParameterFieldName = "VarFmt"

            prmClosingBalanceGL_Cash.ParameterFieldName = "ClosingBalanceGL"
            prmOpeningBalanceGL_Cash.ParameterFieldName = "OpeningBalanceGL"
            prmOpeningBalanceCL_Cash.ParameterFieldName = "OpeningBalanceCL"
            prmCurrSymbol_DepTot.ParameterFieldName = "CurrSymb"
            prmSuppressMtdYtd_DepTot.ParameterFieldName = "SuppressMtdYtd"
            prmWarning.ParameterFieldName = "Warning"
            prmCurrSymbol_Ledger.ParameterFieldName = "CurrSymb"
            prmCurrSymbol_Rev.ParameterFieldName = "CurrSymb"
            prmSuppressMtdYtd_Rev.ParameterFieldName = "SuppressMtdYtd"
            prmVarFmt_Rev.ParameterFieldName = "VarFmt"

            'For reports with subreports pass parameters to subreports as well
            prmHotelName_Sum.ReportName = sPrimary
            prmStartDate_Sum.ReportName = sPrimary
            prmEndDate_Sum.ReportName = sPrimary
            prmClerk_Sum.ReportName = sPrimary
            prmLocation_Sum.ReportName = sPrimary
            prmDateFormat_Sum.ReportName = sPrimary
            prmCurrSymbol_Sum.ReportName = sPrimary
            prmSuppressMtdYtd_Sum.ReportName = sPrimary
            prmVarFmt_Sum.ReportName = sPrimary

            prmTaxCode1.ReportName = sPrimary
            prmTaxCode2.ReportName = sPrimary
            prmTaxCode3.ReportName = sPrimary
            prmTaxCode4.ReportName = sPrimary
            prmTaxCode5.ReportName = sPrimary

            prmCurrSymbol_CRS.ReportName = sSecondOne
            prmTitle_CRS.ReportName = sSecondOne
            prmDayOf.ReportName = sSecondOne
            prmDateFormat_CRS.ReportName = sSecondOne
            prmCurrSymbol_CRS.ParameterFieldName = "CurrSymb"
            prmTitle_CRS.ParameterFieldName = "Title"
            prmDayOf.ParameterFieldName = "DayOf"
            prmDateFormat_CRS.ParameterFieldName = "DateFormat"

            prmHotelNameCash.ReportName = sSecondTwo
            prmStartDateCash.ReportName = sSecondTwo
            prmEndDateCash.ReportName = sSecondTwo
            prmClerkCash.ReportName = sSecondTwo
            prmLocationCash.ReportName = sSecondTwo
            prmDateFormatCash.ReportName = sSecondTwo
            prmCurrSymbolCash.ReportName = sSecondTwo
            prmSuppressMtdYtdCash.ReportName = sSecondTwo
            prmVarFmtCash.ReportName = sSecondTwo
            prmClosingBalanceGL_Cash.ReportName = sSecondTwo
            prmOpeningBalanceGL_Cash.ReportName = sSecondTwo
            prmOpeningBalanceCL_Cash.ReportName = sSecondTwo

            prmCurrSymbol_DepTot.ReportName = sSub2
            prmSuppressMtdYtd_DepTot.ReportName = sSub2
            prmWarning.ReportName = sSub2

            prmCurrSymbol_Ledger.ReportName = sSub3

            prmCurrSymbol_Rev.ReportName = sSub4
            prmSuppressMtdYtd_Rev.ReportName = sSub4
            prmVarFmt_Rev.ReportName = sSub4

            ' The hotel name is followed by a space and VM_Date._Now, so the caption also carries
            ' the time of the run.
            discValueHotelName.Value = Utility.GetHotelName & " " & VM_Date._Now

            ' The date captions differ by mode. DAILY_XLOG, REV_TAXSUMMARY and TAX_EXEMPT read the
            ' text boxes when both hold dates, and otherwise show the report date. The GL
            ' modes use the range from the first pass. Every other mode shows the report date as
            ' both start and end. Each caption is the day name from GetDayOfWeek, a comma and a
            ' space, then the short date.
            Select Case m_iMode
                Case eMode.DAILY_XLOG, eMode.REV_TAXSUMMARY, eMode.TAX_EXEMPT
                    If IsDate(Trim(txtFrom.Text)) AndAlso IsDate(Trim(txtTo.Text)) Then
                        discValueStartDate.Value = Utility.GetDayOfWeek(CDate(Trim(txtFrom.Text)), 1) & ", " & CDate(Trim(txtFrom.Text)).ToShortDateString
                        discValueEndDate.Value = Utility.GetDayOfWeek(CDate(Trim(txtTo.Text)), 1) & ", " & CDate(Trim(txtTo.Text)).ToShortDateString
                    Else
                        discValueStartDate.Value = Utility.GetDayOfWeek(m_ReportDate, 1) & ", " & m_ReportDate.ToShortDateString
                        discValueEndDate.Value = Utility.GetDayOfWeek(m_ReportDate, 1) & ", " & m_ReportDate.ToShortDateString
                    End If
                Case eMode.GENERALLEDGER, eMode.GENERALLEDGER_SUMMARY
                    discValueStartDate.Value = Utility.GetDayOfWeek(dtStartDate, 1) & ", " & dtStartDate.ToShortDateString
                    discValueEndDate.Value = Utility.GetDayOfWeek(dtEndDate, 1) & ", " & dtEndDate.ToShortDateString
                Case Else
                    discValueStartDate.Value = Utility.GetDayOfWeek(m_ReportDate, 1) & ", " & m_ReportDate.ToShortDateString
                    discValueEndDate.Value = Utility.GetDayOfWeek(m_ReportDate, 1) & ", " & m_ReportDate.ToShortDateString
            End Select

            ' The location is the translation of sRep_ACCOUNTING. The IIf tests the length of a
            ' constant that is never empty, so the translated text is always used.
            discValueClerk.Value = VM_EmpLogIn.EmpLogIn
            sLicencedTo = "ACCOUNTING"
            sTranslated = Translate.TranslatePhrase(Nothing, "sRep_" & sLicencedTo)
            sTranslated = CStr(IIf(sLicencedTo.Length > 0, sTranslated, sLicencedTo))
            discValueLocation.Value = sTranslated
            discValueDateFormat.Value = VM_Date.VM_DateInfo.dtShortFormat
            discValueCurrSymbol.Value = VM_Format.CurrSymb(True)
            discValueIsItaly.Value = isItalyLocal
            discValueTitle.Value = sSub5
            discValueVarFmt.Value = m_VarFmt
            discValueReportDate.Value = m_ReportDate

            ' These balance queries run on every rebuild, whatever the mode. Only the standalone
            ' detail listing and the all-reports run actually send the balances to a report.
            discValueClosingBalanceGL.Value = Business.Reports.DailyReportDetailGuestLedClosingBalance(m_ReportDate)
            discValueOpeningBalanceGL.Value = Business.Reports.DailyReportDetailGuestLedOpeningBalance(m_ReportDate)
            discValueOpeningBalanceCL.Value = Business.Reports.DailyReportCityLedOpenBal(m_ReportDate, "D1")
            discValueCityLedger71.Value = Business.Reports.DailyReportCityLedOpenBal(m_ReportDate, "71")

            discValueSuppressMtdYtd.Value = Business.Reports.GetSysParameterSuppressMtdYtd()
            ' In the all-reports run the _Sum and Cash subreports get an empty currency symbol.
            ' Every other mode passes the normal symbol. The deposit totals, ledger and revenue
            ' values always carry the normal symbol.
            If m_iMode = eMode.DAILY_ALL Then    'if all reports
                discValueCurrSymbol_Sum.Value = ""
                discValueCurrSymbolCash.Value = ""
            Else    ' not all reports
                discValueCurrSymbol_Sum.Value = discValueCurrSymbol.Value
                discValueCurrSymbolCash.Value = discValueCurrSymbol.Value
            End If
            discValueCurrSymbol_DepTot.Value = discValueCurrSymbol.Value 'symbol for Deposit totals
            discValueCurrSymbol_Ledger.Value = discValueCurrSymbol.Value 'symbol for ledger
            discValueCurrSymbol_Rev.Value = discValueCurrSymbol.Value 'symbol for rev

            'begin empty date bug kludge
            If CreditCard.IsCCLicensed() AndAlso Not LicenseKey.TokenizeOnly AndAlso Not Business.CreditCard.IsBatchSettled(m_ReportDate) Then
                discValueWarning.Value = 1
            Else
                discValueWarning.Value = 0
            End If
            'end empty date bug kludge
            discValueCurrSymbol_CRS.Value = discValueCurrSymbol.Value

            sLicencedTo = "CRS Prepaid Deposit"
            sTranslated = Translate.TranslatePhrase(Nothing, "sRep_" & sLicencedTo)
            sTranslated = CStr(IIf(sLicencedTo.Length > 0, sTranslated, sLicencedTo))
            ' The prepaid deposit title is the translation of sRep_CRS Prepaid Deposit. As with
            ' the location, the IIf always picks the translated text.
            discValueTitle_CRS.Value = sTranslated

            discValueDayOf.Value = m_ReportDate
            discValueDateFormat_CRS.Value = discValueDateFormat.Value

            'populate param collections
            prmCurrSymbol_CRS.CurrentValues.Add(discValueCurrSymbol_CRS)
            prmTitle_CRS.CurrentValues.Add(discValueTitle_CRS)
            prmDayOf.CurrentValues.Add(discValueDayOf)
            prmDateFormat_CRS.CurrentValues.Add(discValueDateFormat_CRS)

            prmHotelName.CurrentValues.Add(discValueHotelName)
            prmStartDate.CurrentValues.Add(discValueStartDate)
            prmEndDate.CurrentValues.Add(discValueEndDate)
            prmClerk.CurrentValues.Add(discValueClerk)
            prmLocation.CurrentValues.Add(discValueLocation)
            prmDateFormat.CurrentValues.Add(discValueDateFormat)
            prmCurrSymbol.CurrentValues.Add(discValueCurrSymbol)
            prmIsItaly.CurrentValues.Add(discValueIsItaly)
            prmTitle.CurrentValues.Add(discValueTitle)
            prmClosingBalanceGL.CurrentValues.Add(discValueClosingBalanceGL)
            prmOpeningBalanceGL.CurrentValues.Add(discValueOpeningBalanceGL)
            prmOpeningBalanceCL.CurrentValues.Add(discValueOpeningBalanceCL)
            prmSuppressMtdYtd.CurrentValues.Add(discValueSuppressMtdYtd)
            prmVarFmt.CurrentValues.Add(discValueVarFmt)
            prmReportDate.CurrentValues.Add(discValueReportDate)

            prmHotelName_Sum.CurrentValues.Add(discValueHotelName)
            prmStartDate_Sum.CurrentValues.Add(discValueStartDate)
            prmEndDate_Sum.CurrentValues.Add(discValueEndDate)
            prmClerk_Sum.CurrentValues.Add(discValueClerk)
            prmLocation_Sum.CurrentValues.Add(discValueLocation)
            prmDateFormat_Sum.CurrentValues.Add(discValueDateFormat)
            prmCurrSymbol_Sum.CurrentValues.Add(discValueCurrSymbol_Sum)
            prmSuppressMtdYtd_Sum.CurrentValues.Add(discValueSuppressMtdYtd)
            prmVarFmt_Sum.CurrentValues.Add(discValueVarFmt)

            prmHotelNameCash.CurrentValues.Add(discValueHotelName)
            prmStartDateCash.CurrentValues.Add(discValueStartDate)
            prmEndDateCash.CurrentValues.Add(discValueEndDate)
            prmClerkCash.CurrentValues.Add(discValueClerk)
            prmLocationCash.CurrentValues.Add(discValueLocation)
            prmDateFormatCash.CurrentValues.Add(discValueDateFormat)
            prmCurrSymbolCash.CurrentValues.Add(discValueCurrSymbolCash)
            prmSuppressMtdYtdCash.CurrentValues.Add(discValueSuppressMtdYtd)
            prmVarFmtCash.CurrentValues.Add(discValueVarFmt)

            prmOpeningBalanceGL_Cash.CurrentValues.Add(discValueOpeningBalanceGL)
            prmClosingBalanceGL_Cash.CurrentValues.Add(discValueClosingBalanceGL)
            prmOpeningBalanceCL_Cash.CurrentValues.Add(discValueOpeningBalanceCL)
            prmCurrSymbol_DepTot.CurrentValues.Add(discValueCurrSymbol_DepTot)
            prmSuppressMtdYtd_DepTot.CurrentValues.Add(discValueSuppressMtdYtd)
            prmWarning.CurrentValues.Add(discValueWarning)  'to suppress warning portion of setup
            prmCurrSymbol_Ledger.CurrentValues.Add(discValueCurrSymbol_Ledger)
            prmCurrSymbol_Rev.CurrentValues.Add(discValueCurrSymbol_Rev)
            prmSuppressMtdYtd_Rev.CurrentValues.Add(discValueSuppressMtdYtd)
            prmVarFmt_Rev.CurrentValues.Add(discValueVarFmt)

            '***********************************************************************'
            Plist.Add(prmHotelName)
            ' The Italy statistic and LORDATIX elite reports take a single ReportDate in place of
            ' StartDate and EndDate.
            If m_iMode <> eMode.ITALY_STATISTIC _
                AndAlso m_iMode <> eMode.LORDATIX_ELITE Then
                Plist.Add(prmStartDate)
                Plist.Add(prmEndDate)
            Else
                Plist.Add(prmReportDate)
            End If
            ' Clerk and location are added in every mode. Later branches can still discard the
            ' whole list, as DAILY_COMPROOMS and DAILY_OUTOFSERVICE do with Plist.Clear.
            Plist.Add(prmClerk)
            Plist.Add(prmLocation)

            ' DateFormat is left out for the all-reports run, the card log and the three sales
            ' modes. The all-reports run also skips it in its subreport groups. The card log sets
            ' it directly on the document later.
            If (m_iMode <> eMode.DAILY_ALL AndAlso _
                m_iMode <> eMode.CC_XLOG AndAlso _
                m_iMode <> eMode.SALES_MKTSEG AndAlso _
                m_iMode <> eMode.SALES_REASONFORSTAY AndAlso _
                m_iMode <> eMode.SALES_REFERRAL) Then
                Plist.Add(prmDateFormat)
            End If
            Plist.Add(prmCurrSymbol)

            ' Month and year to date suppression and VarFmt go to the main report only in the
            ' three daily listing modes.
            If (m_iMode = eMode.DAILY_ALL OrElse _
                m_iMode = eMode.DAILY_DETAILLISTING OrElse _
                m_iMode = eMode.DAILY_DETAILLISTINGSUMMARY) Then
                Plist.Add(prmSuppressMtdYtd)
                Plist.Add(prmVarFmt)
            End If

            ' Additional circular CC report - MULTI
            Dim prmShowCCMain As ParameterField
            Dim prmDiscValCCMain As ParameterDiscreteValue
            Dim prmShowPrepDep As ParameterField
            Dim prmDiscValPrepDep As ParameterDiscreteValue

            ' Adds the two show flags by Name for the card log. The prepaid flag tests
            ' m_dtSummaryOneTwo before this run's fetch below refills it. The CC branch later sets
            ' both flags again on the document from the fresh table. And does not short-circuit,
            ' so Rows.Count is read even when the license flag is false.
            If m_iMode = eMode.CC_XLOG Then
                prmShowCCMain = New ParameterField
                prmShowCCMain.Name = "ShowCCMain"
                prmDiscValCCMain = New ParameterDiscreteValue
                prmShowPrepDep = New ParameterField
                prmShowPrepDep.Name = "ShowCRSPrepDep"
                prmDiscValPrepDep = New ParameterDiscreteValue

                If LicenseKey.CRBestWestern2 And m_dtSummaryOneTwo.Rows.Count > 0 Then
                    prmDiscValPrepDep.Value = 1
                Else : prmDiscValPrepDep.Value = 0
                End If
                prmShowPrepDep.DefaultValues.Add(prmDiscValPrepDep)
                prmShowPrepDep.CurrentValues.Add(prmDiscValPrepDep)
                prmShowPrepDep.HasCurrentValue = True

                prmDiscValCCMain.Value = 1
                prmShowCCMain.DefaultValues.Add(prmDiscValCCMain)
                prmShowCCMain.CurrentValues.Add(prmDiscValCCMain)
                prmShowCCMain.HasCurrentValue = True

                Plist.Add(prmShowPrepDep)
                Plist.Add(prmShowCCMain)
            End If

            'additional sales history prompt
            If m_iMode = eMode.SALES_MKTSEG _
                OrElse m_iMode = eMode.SALES_REASONFORSTAY _
                OrElse m_iMode = eMode.SALES_REFERRAL _
                OrElse m_iMode = eMode.ITALY_STATISTIC Then
                ' Title carries sSub5, the caption chosen in the second pass. The elite
                ' recognition mode also sets sSub5 but does not add Title to the list.
                Plist.Add(prmTitle)
            End If

            ' Only the standalone detail listing sends the three balances to its main report. In
            ' the all-reports run the same fields are aimed at sPrimary further down.
            If m_iMode = eMode.DAILY_DETAILLISTING Then
                Plist.Add(prmClosingBalanceGL)
                Plist.Add(prmOpeningBalanceGL)
                Plist.Add(prmOpeningBalanceCL)
            End If

            ' Subreport group for sPrimary. The card log skips the header fields but keeps
            ' currency and date format. OPERATOR_XLOG and DAILY_ALL skip the date format.
            ' Suppression and VarFmt reach the subreport only in DAILY_ALL and
            ' DAILY_DETAILLISTING, because the other modes with iNumSub above 0 are excluded by
            ' the list below.
            If iNumSub > 0 Then
                If m_iMode <> eMode.CC_XLOG Then
                    Plist.Add(prmHotelName_Sum)
                    Plist.Add(prmStartDate_Sum)
                    Plist.Add(prmEndDate_Sum)
                    Plist.Add(prmClerk_Sum)
                    Plist.Add(prmLocation_Sum)
                End If
                If m_iMode <> eMode.OPERATOR_XLOG AndAlso _
                    m_iMode <> eMode.DAILY_ALL Then
                    Plist.Add(prmDateFormat_Sum)
                End If
                Plist.Add(prmCurrSymbol_Sum)
                If Not (m_iMode = eMode.ROOMTAXLISTING OrElse _
                    m_iMode = eMode.CC_XLOG OrElse _
                    m_iMode = eMode.TAX_EXEMPT OrElse _
                    m_iMode = eMode.REV_TAXSUMMARY OrElse _
                    m_iMode = eMode.OPERATOR_XLOG) Then
                    Plist.Add(prmSuppressMtdYtd_Sum)
                    Plist.Add(prmVarFmt_Sum)
                End If
            End If

            ' Only DAILY_ALL reaches this block. The balance fields, which were created without a
            ' ReportName, are now aimed at sPrimary so the detail listing subreport receives them.
            ' The Cash copies go to sSecondTwo.
            If iNumSub >= 2 Then
                Plist.Add(prmHotelNameCash)
                Plist.Add(prmStartDateCash)
                Plist.Add(prmEndDateCash)
                Plist.Add(prmClerkCash)
                Plist.Add(prmLocationCash)
                If m_iMode <> eMode.DAILY_ALL Then Plist.Add(prmDateFormatCash)
                Plist.Add(prmCurrSymbolCash)
                Plist.Add(prmSuppressMtdYtdCash)
                Plist.Add(prmVarFmtCash)
                Plist.Add(prmOpeningBalanceGL_Cash)
                Plist.Add(prmClosingBalanceGL_Cash)
                Plist.Add(prmOpeningBalanceCL_Cash)
                prmClosingBalanceGL.ReportName = sPrimary
                prmOpeningBalanceGL.ReportName = sPrimary
                prmOpeningBalanceCL.ReportName = sPrimary
                Plist.Add(prmClosingBalanceGL)
                Plist.Add(prmOpeningBalanceGL)
                Plist.Add(prmOpeningBalanceCL)

            End If

            ' Parameters for the deposit totals (sSub2), ledger summary (sSub3) and exempt revenue
            ' (sSub4) subreports, added only in the all-reports run.
            If iNumSub >= 5 Then
                Plist.Add(prmCurrSymbol_DepTot)    'sub3/dep tot
                Plist.Add(prmSuppressMtdYtd_DepTot)    'sub3/dep tot
                Plist.Add(prmWarning)             'sub3/dep tot - This is to suppress the warning discrete value when creating the report
                Plist.Add(prmCurrSymbol_Ledger)    'sub3/ledger summary
                Plist.Add(prmCurrSymbol_Rev)    'sub3/rev summary
                Plist.Add(prmSuppressMtdYtd_Rev)
                Plist.Add(prmVarFmt_Rev)
            End If

            Dim prmTaxExemptCode1 As ParameterField
            Dim prmTaxExemptCode2 As ParameterField

            Dim prmTaxExemptCodeVal1 As ParameterDiscreteValue
            Dim prmTaxExemptCodeVal2 As ParameterDiscreteValue

            ' The room tax listing also sends RTSingleOcc and RTDoubleOcc from their
            ' Business.Reports calls. It passes m_ReportDate.Date so any time of day is dropped.
            If m_iMode = eMode.ROOMTAXLISTING Then
                prmTaxExemptCode1 = New ParameterField()
                prmTaxExemptCode2 = New ParameterField()
                prmTaxExemptCodeVal1 = New ParameterDiscreteValue()
                prmTaxExemptCodeVal2 = New ParameterDiscreteValue()

                prmTaxExemptCode1.ParameterFieldName = "RTSingleOcc"
                prmTaxExemptCode2.ParameterFieldName = "RTDoubleOcc"

                prmTaxExemptCodeVal1.Value = Business.Reports.DailyReportRTSingleOcc(m_ReportDate.Date)
                prmTaxExemptCodeVal2.Value = Business.Reports.DailyReportRTDoubleOcc(m_ReportDate.Date)

                prmTaxExemptCode1.CurrentValues.Add(prmTaxExemptCodeVal1)
                prmTaxExemptCode2.CurrentValues.Add(prmTaxExemptCodeVal2)

                Plist.Add(prmTaxExemptCode1)
                Plist.Add(prmTaxExemptCode2)
            End If

            ' Third pass: fetch the tables for the mode. When the main table has rows, load the
            ' layout, bind data to it and its subreports, give the viewer Plist and the document,
            ' and retitle the tab. An empty result brings lblWarning forward and returns with the
            ' viewer hidden and ReportSource still Nothing, so the next Enter or refresh tries
            ' again.
            Select Case m_iMode
                Case eMode.DAILY_ALL '0
                    m_dtPrimary = Business.Reports.DailyReportStatRecap(m_ReportDate, m_VarFmt)
                    m_dtSummaryOne = Business.Reports.DailyReportDetailListing(m_ReportDate, m_VarFmt)
                    m_dtSummaryTwo = Business.Reports.DailyReportDetailListingSummary(m_ReportDate, m_VarFmt)

                    m_dtSummaryThree = Business.Reports.DailyReportDepositTotals(m_ReportDate)
                    m_dtSummaryFour = Business.Reports.DailyReportLedgerSummary(m_ReportDate)
                    m_dtSummaryFive = Business.Reports.DailyReportExemptRevenueSummary(m_ReportDate, m_VarFmt)
                    ' Only the recap table's row count decides whether the report is shown; the
                    ' subreport tables may be empty.
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptDailyAll = ReportFactory.Get("AccNADRStatRecap", False, False)

                        m_rptDailyAll.SetDataSource(m_dtPrimary)
                        ' OpenSubreport finds each subreport by the file name set in the second
                        ' pass, so those strings must match the embedded subreport names exactly.
                        m_rptDailyAll.OpenSubreport(sPrimary).SetDataSource(m_dtSummaryOne)
                        m_rptDailyAll.OpenSubreport(sSecondTwo).SetDataSource(m_dtSummaryTwo)
                        m_rptDailyAll.OpenSubreport(sSub2).SetDataSource(m_dtSummaryThree)
                        m_rptDailyAll.OpenSubreport(sSub3).SetDataSource(m_dtSummaryFour)
                        m_rptDailyAll.OpenSubreport(sSub4).SetDataSource(m_dtSummaryFive)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptDailyAll
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.DAILY_COMPROOMS '1
                    ' Uses the same fetch as DAILY_OUTOFSERVICE, bound to a different layout.
                    ' Plist is cleared, so the viewer gets no parameter fields at all for this
                    ' report.
                    m_dtPrimary = Business.Reports.OutofServiceRooms(m_ReportDate)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptCompRms = ReportFactory.Get("AccNADRcompRms", False, False)
                        m_rptCompRms.SetDataSource(m_dtPrimary)
                        Plist.Clear()
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptCompRms
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.DAILY_OUTOFSERVICE '2
                    m_dtPrimary = Business.Reports.OutofServiceRooms(m_ReportDate)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptOOS = ReportFactory.Get("AccNADROutofService", False, False)
                        m_rptOOS.SetDataSource(m_dtPrimary)
                        Plist.Clear()
                        ' The out-of-service report keeps only the date format parameter.
                        Plist.Add(prmDateFormat)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptOOS
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.DAILY_DETAILLISTING '3
                    ' The listing summary is fetched only after the main table proves to have
                    ' rows. It is then bound to the sPrimary subreport.
                    m_dtPrimary = Business.Reports.DailyReportDetailListing(m_ReportDate, m_VarFmt)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptDailyDetail = ReportFactory.Get("AccNADRDetailListing", False, False)
                        m_rptDailyDetail.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        m_dtSummaryOne = Business.Reports.DailyReportDetailListingSummary(m_ReportDate, m_VarFmt)
                        m_rptDailyDetail.OpenSubreport(sPrimary).SetDataSource(m_dtSummaryOne)
                        Me.m_CrystalViewer.ReportSource = m_rptDailyDetail
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else : Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.DAILY_DETAILLISTINGSUMMARY '4
                    m_dtPrimary = Business.Reports.DailyReportDetailListingSummary(m_ReportDate, m_VarFmt)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptDailyDetailSum = ReportFactory.Get("AccNADRDetailListingSum", False, False)
                        m_rptDailyDetailSum.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptDailyDetailSum
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.OPERATOR_XLOG '5
                    m_dtPrimary = Business.Reports.DailyReportOperatorTrans(m_ReportDate, "")
                    ' AdjVoidsOnly runs before the row check. When the Adjust box removes every
                    ' row, the warning shows instead of an empty report.
                    If cbAdjust.Checked Then AdjVoidsOnly(m_dtPrimary)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        Dim report_name As String
                        If isItalyLocal = False Then
                            report_name = "AccNARDOperTransView"
                        Else
                            report_name = "AccNARDOperTransView_Italy"
                        End If

                        ' Both layout names carry the same subreport, which receives the summary
                        ' table through sPrimary below.
                        m_rptOperXLog = ReportFactory.Get(report_name, False, False)
                        m_rptOperXLog.SetDataSource(m_dtPrimary)

                        ' IsItaly is applied to Plist through the business helper after the layout
                        ' is chosen. Plist reaches the viewer only after that call.
                        Business.Reports.SetParamFieldValue(Plist, "IsItaly", isItalyLocal, "")


                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        m_dtSummaryOne = Business.Reports.DailyReportOperatorTransSummary(m_ReportDate, "")
                        ' In this mode sPrimary is AccNADROperTransSumView.rpt, the same layout
                        ' OPERATOR_XLOGSUMMARY shows on its own.
                        m_rptOperXLog.OpenSubreport(sPrimary).SetDataSource(m_dtSummaryOne)
                        Me.m_CrystalViewer.ReportSource = m_rptOperXLog
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.OPERATOR_XLOGSUMMARY '6
                    m_dtPrimary = Business.Reports.DailyReportOperatorTransSummary(m_ReportDate, "")
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptOpXLogSummary = ReportFactory.Get("AccNADROperTransSumView", False, False)
                        m_rptOpXLogSummary.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptOpXLogSummary
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If

                Case eMode.DAILY_XLOG '7
                    ' A SelectedValue of 0 is the ALL row added by the Mode setter and means no
                    ' filter. A positive ID goes through CInt and CStr, so the WHERE text holds
                    ' only an integer. These calls read the dtStartDate and dtEndDate set above.
                    If CInt(cboAcctCode.SelectedValue) > 0 Then
                        m_dtPrimary = Business.Reports.DailyReportOperatorTransAll(dtStartDate, dtEndDate, "Where AcctCodeID = " & CStr(CInt(cboAcctCode.SelectedValue)), cbExcludeDtl.Checked)
                    Else
                        m_dtPrimary = Business.Reports.DailyReportOperatorTransAll(dtStartDate, dtEndDate, "", cbExcludeDtl.Checked)
                    End If



                    ' As in the operator log, the adjust filter runs before the empty check.
                    ' cbExcludeDtl only changes the query call above.
                    If cbAdjust.Checked Then AdjVoidsOnly(m_dtPrimary)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        Dim report_name As String
                        If isItalyLocal = False Then
                            report_name = "AccNADRDailyTransLog"
                        Else
                            report_name = "AccNADRDailyTransLog_Italy"
                        End If

                        m_rptDailyXLog = ReportFactory.Get(report_name, False, False)
                        m_rptDailyXLog.SetDataSource(m_dtPrimary)
                        ' Summary mode hides the detail column headings and the whole of Section3,
                        ' and shows Text3, Text18, Field25 and Field26 instead. Detail mode
                        ' reverses each of these. Field6 and Field22 stay shown and Text20 stays
                        ' hidden either way. Both branches set every listed object explicitly, so
                        ' the result does not depend on the state of the layout from
                        ' ReportFactory. These object names must exist in both the plain and the
                        ' _Italy layouts.
                        If cbSummary.Checked Then
                            m_rptDailyXLog.Section2.ReportObjects("Text1").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text4").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text3").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text5").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text6").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text8").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text10").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text11").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text12").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text13").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text14").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text15").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text16").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text18").ObjectFormat.EnableSuppress = False

                            m_rptDailyXLog.Section3.SectionFormat.EnableSuppress = True
                            m_rptDailyXLog.Section7.ReportObjects("Field6").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section7.ReportObjects("Field22").ObjectFormat.EnableSuppress = False

                            m_rptDailyXLog.Section7.ReportObjects("Line1").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section7.ReportObjects("Field25").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section7.ReportObjects("Field26").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section7.ReportObjects("Text17").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section7.ReportObjects("Text20").ObjectFormat.EnableSuppress = True
                        Else
                            m_rptDailyXLog.Section2.ReportObjects("Text1").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text4").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text3").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section2.ReportObjects("Text5").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text6").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text8").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text10").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text11").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text12").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text13").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text14").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text15").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text16").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section2.ReportObjects("Text18").ObjectFormat.EnableSuppress = True

                            m_rptDailyXLog.Section3.SectionFormat.EnableSuppress = False
                            m_rptDailyXLog.Section7.ReportObjects("Field6").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section7.ReportObjects("Field22").ObjectFormat.EnableSuppress = False

                            m_rptDailyXLog.Section7.ReportObjects("Line1").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section7.ReportObjects("Field25").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section7.ReportObjects("Field26").ObjectFormat.EnableSuppress = True
                            m_rptDailyXLog.Section7.ReportObjects("Text17").ObjectFormat.EnableSuppress = False
                            m_rptDailyXLog.Section7.ReportObjects("Text20").ObjectFormat.EnableSuppress = True
                        End If
                        Business.Reports.SetParamFieldValue(Plist, "IsItaly", isItalyLocal, "")

                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptDailyXLog
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.CC_XLOG '8
                    m_dtPrimary = Business.Reports.DailyReportCCTrans(m_ReportDate)
                    m_dtSummaryOne = Business.Reports.DailyReportCCTransSummary(m_ReportDate)
                    ' Prepaid deposits come from a stored procedure. Its date argument is
                    ' m_ReportDate, converted through CStr and CDate and then formatted by
                    ' VM_Date.ToSql inside single quotes.
                    m_dtSummaryOneTwo = SQLServer.ExecSQLReturnDT("Exec usp_VM_CRSPrepaidDeposit '" + _
                        VM_Date.ToSql(CDate(Trim(CStr(m_ReportDate)))) + "' ", "vw_VM_CRSPrepaidDeposit")
                    ' Unlike the other modes, the layout is loaded before the row check, so it is
                    ' fetched even when the warning ends up showing.
                    m_rptCCXLog = ReportFactory.Get("AccNADRCCTrans", False, False)
                    'if either table has rows, show the report
                    If m_dtPrimary.Rows.Count > 0 OrElse m_dtSummaryOneTwo.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        ' This branch never assigns ParameterFieldInfo. Every value is set
                        ' directly on the document with SetParameterValue, and the three-argument
                        ' form aims a value at the named subreport.
                        m_rptCCXLog.SetDataSource(m_dtPrimary)
                        m_rptCCXLog.OpenSubreport(sPrimary).SetDataSource(m_dtSummaryOne)

                        m_rptCCXLog.OpenSubreport("CRSPrepDep.rpt").SetDataSource(m_dtSummaryOneTwo)

                        Dim sKey As String

                        ' ReportLocation here comes from Translate_sStr, not from the sRep_ lookup
                        ' used to fill discValueLocation.
                        sKey = Translate.Translate_sStr("ACCOUNTING", False)

                        m_rptCCXLog.SetParameterValue("HotelName", Utility.GetHotelName & " " & VM_Date._Now)
                        m_rptCCXLog.SetParameterValue("StartDate", discValueStartDate.Value)
                        m_rptCCXLog.SetParameterValue("EndDate", discValueStartDate.Value)
                        m_rptCCXLog.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                        m_rptCCXLog.SetParameterValue("ReportLocation", sKey)
                        m_rptCCXLog.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
                        m_rptCCXLog.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))

                        ' The same show-flag test as in the parameter block, but now checked
                        ' against the table fetched in this run.
                        If LicenseKey.CRBestWestern2 And m_dtSummaryOneTwo.Rows.Count > 0 Then
                            m_rptCCXLog.SetParameterValue("ShowCRSPrepDep", 1)
                        Else : m_rptCCXLog.SetParameterValue("ShowCRSPrepDep", 0)
                        End If
                        m_rptCCXLog.SetParameterValue("ShowCCMain", 1)

                        'Collection
                        m_rptCCXLog.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "AccNADRCCTransSum.rpt")
                        m_rptCCXLog.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "AccNADRCCTransSum.rpt")

                        m_rptCCXLog.SetParameterValue("Title", Translate.Translate_sStr("CRS Prepaid Deposit", False), "CRSPrepDep.rpt")
                        m_rptCCXLog.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "CRSPrepDep.rpt")
                        m_rptCCXLog.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat, "CRSPrepDep.rpt")
                        Me.m_CrystalViewer.ReportSource = m_rptCCXLog
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If


                Case eMode.ROOMTAXLISTING '9
                    ' The tax detail table uses m_ReportDate for both ends of its range.
                    ' arrTaxList is passed in here and read back afterwards for the five tax code
                    ' captions.
                    m_dtPrimary = Business.Reports.DailyReportRmTaxListing(m_ReportDate)
                    m_dtSummaryFive = Business.Reports.RevTaxDetailReport(m_ReportDate, m_ReportDate, arrTaxList)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptRmTaxList = ReportFactory.Get("AccNADRRmTaxListing", False, False)
                        m_rptRmTaxList.SetDataSource(m_dtPrimary)
                        m_rptRmTaxList.OpenSubreport("AccNADRRevTaxDtl.rpt").SetDataSource(m_dtSummaryFive) 'must be set before rep source is set for this
                        ' These tax code fields carry ReportName sPrimary, which is
                        ' AccNADRRevTaxDtl.rpt, so the five codes reach the subreport rather than
                        ' the listing. They are added only after rows are found.
                        discValueTaxCode1.Value = CStr(arrTaxList(0))
                        discValueTaxCode2.Value = CStr(arrTaxList(1))
                        discValueTaxCode3.Value = CStr(arrTaxList(2))
                        discValueTaxCode4.Value = CStr(arrTaxList(3))
                        discValueTaxCode5.Value = CStr(arrTaxList(4))
                        prmTaxCode1.CurrentValues.Add(discValueTaxCode1)
                        prmTaxCode2.CurrentValues.Add(discValueTaxCode2)
                        prmTaxCode3.CurrentValues.Add(discValueTaxCode3)
                        prmTaxCode4.CurrentValues.Add(discValueTaxCode4)
                        prmTaxCode5.CurrentValues.Add(discValueTaxCode5)
                        Plist.Add(prmTaxCode1)
                        Plist.Add(prmTaxCode2)
                        Plist.Add(prmTaxCode3)
                        Plist.Add(prmTaxCode4)
                        Plist.Add(prmTaxCode5)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptRmTaxList
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.GENERALLEDGER '10
                    ' Uses the range from the first pass, so a GL report over several days needs a
                    ' date in each GL box.
                    m_dtPrimary = Business.Reports.DailyReportGeneralLedger(dtStartDate, dtEndDate)

                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptGL = ReportFactory.Get("AccNADRGenLedger", False, False)
                        m_rptGL.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptGL
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.GENERALLEDGER_SUMMARY
                    m_dtPrimary = Business.Reports.DailyReportGeneralLedgerSummary(dtStartDate, dtEndDate)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptGLSum = ReportFactory.Get("AccNADRGenLedgerSum", False, False)
                        m_rptGLSum.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptGLSum
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.SALES_MKTSEG
                    ' A ticked ChkIncludeTax passes 0 and an unticked one passes 1. The three
                    ' sales modes share the AccNADRSalesHistory layout and differ only in their
                    ' query and their Title.
                    m_dtPrimary = Business.Reports.DailyReportSalesMktSeg(m_ReportDate, IIf(ChkIncludeTax.Checked, 0, 1))
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptSalesHistory = ReportFactory.Get("AccNADRSalesHistory", False, False)
                        m_rptSalesHistory.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptSalesHistory
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else : Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If

                Case eMode.SALES_REFERRAL
                    m_dtPrimary = Business.Reports.DailyReportSalesReferral(m_ReportDate, IIf(ChkIncludeTax.Checked, 0, 1))
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptSalesHistory = ReportFactory.Get("AccNADRSalesHistory", False, False)
                        m_rptSalesHistory.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptSalesHistory
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else : Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If

                Case eMode.SALES_REASONFORSTAY
                    m_dtPrimary = Business.Reports.DailyReportSalesReasonForStay(m_ReportDate, IIf(ChkIncludeTax.Checked, 0, 1))
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptSalesHistory = ReportFactory.Get("AccNADRSalesHistory", False, False)
                        m_rptSalesHistory.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptSalesHistory
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else : Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.REV_TAXSUMMARY '15
                    ' Both date boxes must parse for a range to be used. Otherwise the summary
                    ' covers only the report date.
                    If IsDate(Trim(txtFrom.Text)) AndAlso IsDate(Trim(txtTo.Text)) Then
                        m_dtSummaryFive = Business.Reports.CreateRevTaxSummary(CDate(Trim(txtFrom.Text)), CDate(Trim(txtTo.Text)), arrTaxList)
                    Else
                        m_dtSummaryFive = Business.Reports.CreateRevTaxSummary(m_ReportDate, m_ReportDate, arrTaxList)
                    End If
                    If m_dtSummaryFive.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptRmTaxSum = ReportFactory.Get("AccNADRRevTaxDtlSum", False, False)
                        m_rptRmTaxSum.SetDataSource(m_dtSummaryFive)
                        ' These new tax code fields have no ReportName, so they target the
                        ' summary's main report. The listing's fields, by contrast, go to its
                        ' subreport. The discrete values declared earlier are reused for them.
                        Dim prmTaxCode1Sum As New ParameterField
                        Dim prmTaxCode2Sum As New ParameterField
                        Dim prmTaxCode3Sum As New ParameterField
                        Dim prmTaxCode4Sum As New ParameterField
                        Dim prmTaxCode5Sum As New ParameterField
                        prmTaxCode1Sum.ParameterFieldName = "TaxCode1"
                        prmTaxCode2Sum.ParameterFieldName = "TaxCode2"
                        prmTaxCode3Sum.ParameterFieldName = "TaxCode3"
                        prmTaxCode4Sum.ParameterFieldName = "TaxCode4"
                        prmTaxCode5Sum.ParameterFieldName = "TaxCode5"
                        discValueTaxCode1.Value = CStr(arrTaxList(0))
                        discValueTaxCode2.Value = CStr(arrTaxList(1))
                        discValueTaxCode3.Value = CStr(arrTaxList(2))
                        discValueTaxCode4.Value = CStr(arrTaxList(3))
                        discValueTaxCode5.Value = CStr(arrTaxList(4))
                        prmTaxCode1Sum.CurrentValues.Add(discValueTaxCode1)
                        prmTaxCode2Sum.CurrentValues.Add(discValueTaxCode2)
                        prmTaxCode3Sum.CurrentValues.Add(discValueTaxCode3)
                        prmTaxCode4Sum.CurrentValues.Add(discValueTaxCode4)
                        prmTaxCode5Sum.CurrentValues.Add(discValueTaxCode5)
                        Plist.Add(prmTaxCode1Sum)
                        Plist.Add(prmTaxCode2Sum)
                        Plist.Add(prmTaxCode3Sum)
                        Plist.Add(prmTaxCode4Sum)
                        Plist.Add(prmTaxCode5Sum)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptRmTaxSum
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else : Me.lblWarning.BringToFront()

                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If
                Case eMode.TAX_EXEMPT
                    If IsDate(Trim(txtFrom.Text)) AndAlso IsDate(Trim(txtTo.Text)) Then
                        ' Same range rule as the revenue tax summary: both boxes must hold dates,
                        ' or else only the report date is used.
                        m_dtPrimary = Business.Reports.DailyReportRmTaxExempt(CDate(Trim(txtFrom.Text)), CDate(Trim(txtTo.Text)))

                    Else
                        m_dtPrimary = Business.Reports.DailyReportRmTaxExempt(m_ReportDate, m_ReportDate)

                    End If
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptRmTaxExempt = ReportFactory.Get("AccNADRRmTaxExempt", False, False)
                        m_rptRmTaxExempt.SetDataSource(m_dtPrimary)

                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptRmTaxExempt
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else : Me.lblWarning.BringToFront()

                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If

                Case eMode.ITALY_STATISTIC
                    m_dtPrimary = Business.Reports.ItalyStatReport(m_ReportDate)
                    If m_dtPrimary.Rows.Count > 0 Then
                        ' The Italy and elite modes set GroupBox1.Text to the same caption the
                        ' Mode setter gives them, just before ChangeViewerTitle copies it onto the
                        ' tab.
                        Me.GroupBox1.Text = m_sMsg_Italy_Statistic_Report
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptItalyStatistic = ReportFactory.Get("ItalyStatReport", False, False)
                        m_rptItalyStatistic.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptItalyStatistic
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If

                Case eMode.LORDATIX_ELITE
                    m_dtPrimary = Business.Reports.LORDATIXEliteRecognition(m_ReportDate)
                    If m_dtPrimary.Rows.Count > 0 Then
                        Me.GroupBox1.Text = m_sMsg_LORDATIX_Elite_Recognition_Report
                        Me.lblWarning.Visible = False
                        lblWarning.SendToBack()
                        m_rptLORDATIXEliteRecognition = ReportFactory.Get("LORDATIX_EliteRecognition", False, False)
                        m_rptLORDATIXEliteRecognition.SetDataSource(m_dtPrimary)
                        Me.m_CrystalViewer.ParameterFieldInfo = Plist
                        Me.m_CrystalViewer.ReportSource = m_rptLORDATIXEliteRecognition
                        ChangeViewerTitle(Me.GroupBox1.Text)
                    Else
                        Me.lblWarning.BringToFront()
                        Me.lblWarning.Visible = True
                        Exit Sub
                    End If

            End Select


            ' Only a successful build reaches these lines. The group box is repainted, the zoom is
            ' set with Zoom(1), and the viewer is made visible on its first page.
            GroupBox1.Refresh()
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.ShowFirstPage()

        End If
        ' Reached after a build and also when the viewer already had a source and nothing was
        ' rebuilt.
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Keeps only adjustment or void rows. A row is deleted when its AdjTransID is DBNull and its
    ''' trimmed Void text is not X. For example, a row with a null AdjTransID and a blank Void is
    ''' dropped, a row with Void X stays, and a row with AdjTransID 42 stays. For rows already
    ''' accepted, Delete only marks them, and AcceptChanges then removes them. Rows.Count afterwards
    ''' counts only the kept rows, which the callers' empty checks rely on.
    ''' </summary>
    Private Sub AdjVoidsOnly(ByRef dt As DataTable)
        Dim dr As DataRow
        For Each dr In dt.Rows
            If dr.Item("AdjTransID") Is System.Convert.DBNull AndAlso _
                Trim(CStr(dr.Item("Void"))) <> "X" Then 'only regular income, not regular & adj/Payment, not only adj/payment
                dr.Delete()
            End If
        Next
        dt.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Order matters here. The form is translated first. Then m_bSetup is raised while the combos
    ''' get their starting index, so cboReport_SelectedIndexChanged does not reset Mode. Then the
    ''' date boxes and isItalyLocal are filled, and RefreshReports needs isItalyLocal for its layout
    ''' choice.
    ''' </summary>
    Private Sub frmAccNARep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Translate.TranslateForm(Me)
        m_RunTime = VM_Date.gdatDefaultDate
        ' m_VarFmt is read once per load and reused by every later refresh.
        m_VarFmt = NightAudit.GetVarFmt
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_G")
        cbAdjust.Checked = False
        m_bSetup = True
        cboReport.SelectedIndex = 0
        cboGLReport.SelectedIndex = 0
        ' From and To start at ReportDate, and the GL boxes copy them. ReportDate must therefore
        ' be set before the form loads for every date-driven report to open on the right day.
        txtFrom.Text = m_ReportDate.ToShortDateString
        txtGLFrom.Text = txtFrom.Text
        txtTo.Text = m_ReportDate.ToShortDateString
        txtGLTo.Text = txtTo.Text
        isItalyLocal = Country.IsItalyLocal()
        m_bSetup = False
        ' The report is built when the form is first shown too (Mono raises no Enter for a
        ' screen opened inside the accounting window); Enter then finds it built.
        RefreshReports()

    End Sub


    ''' <summary>
    ''' Calls RefreshReports with no argument, so a report is built only when the viewer has no
    ''' source, for example after an earlier attempt showed the warning. An existing report is left
    ''' as it is.
    ''' </summary>
    Private Sub frmAccNARep_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        RefreshReports()
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Hover shows the _B close image, and MouseLeave restores the _G image that Load also sets.
    ''' </summary>
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_G")
    End Sub


    ''' <summary>
    ''' Hover shows the _C refresh image, and MouseLeave restores the _G image that Load also sets.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing the source first is what makes RefreshReports rebuild, with the same effect as
    ''' passing a nonzero argument. The rebuild uses whatever Mode and date boxes hold at that
    ''' moment.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Me.m_CrystalViewer.ReportSource = Nothing
        RefreshReports()

    End Sub

    ''' <summary>
    ''' Hides the form instead of closing it, so the report documents stay open until the form
    ''' actually closes. When the parent form is named frmAccounting, its NAReport is set to
    ''' CLOSE_ALL, which is -1.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ChkIncludeTax.Visible = False
        Me.Hide()
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).NAReport = eMode.CLOSE_ALL
        End If
    End Sub

    Private Sub m_CrystalViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_CrystalViewer.Load

    End Sub
    ''' <summary>
    ''' Replaces the first item of the viewer's toolbar with a button that has the same image but
    ''' runs ExportButton_Click. It expects Controls(1) to be the ToolStrip and item 0 to be a
    ''' ToolStripButton; either cast throws otherwise.
    ''' </summary>
    Private Sub AlterCrystalExportButton()
        Dim oTool As Windows.Forms.ToolStrip
        Dim oBtn As ToolStripButton
        Dim oExportBtn As ToolStripButton
        oTool = CType(m_CrystalViewer.Controls(1), ToolStrip)
        oBtn = CType(oTool.Items(0), ToolStripButton)
        oTool.Items.Remove(oBtn)
        oExportBtn = New ToolStripButton("", oBtn.Image, AddressOf ExportButton_Click)
        oExportBtn.ToolTipText = "Export report to disk"
        oTool.Items.Insert(0, oExportBtn)
    End Sub
    ''' <summary>
    ''' Exports whatever report the viewer currently holds to DailyReport.xls under
    ''' Utility.VM_ReportPath, whatever the mode. The viewer must hold a ReportDocument for the cast
    ''' and the export to work.
    ''' </summary>
    Private Sub ExportButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim rprtExport As ReportDocument
        rprtExport = CType(Me.m_CrystalViewer.ReportSource, ReportDocument)
        Dim exportPath As String = Utility.VM_ReportPath & "DailyReport.xls"
        rprtExport.Export(GetExcelExportOptions(exportPath))
    End Sub

    ''' <summary>
    ''' Builds options for an Excel export to a disk file at exportPath, using default Excel format
    ''' options.
    ''' </summary>
    Private Function GetExcelExportOptions(ByVal exportPath As String) As ExportOptions
        Dim options As ExportOptions
        Dim dfdOptions As DiskFileDestinationOptions
        Dim excelFormatOptions As ExcelFormatOptions

        options = New ExportOptions
        dfdOptions = New DiskFileDestinationOptions
        excelFormatOptions = New ExcelFormatOptions

        dfdOptions.DiskFileName = exportPath
        options.ExportDestinationType = ExportDestinationType.DiskFile
        options.ExportFormatType = ExportFormatType.Excel
        options.ExportDestinationOptions = dfdOptions
        options.ExportFormatOptions = excelFormatOptions

        Return options
    End Function

    ''' <summary>
    ''' The viewer's source is cleared first, so the viewer no longer refers to a document while
    ''' each one is closed and then disposed. Each report field is checked for Nothing, because only
    ''' the modes run in this session built their documents.
    ''' </summary>
    Private Sub frmAccNARep_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing


        m_CrystalViewer.ReportSource = Nothing
        If m_rptDailyAll IsNot Nothing Then m_rptDailyAll.Close() : m_rptDailyAll.Dispose()
        If m_rptDailyDetail IsNot Nothing Then m_rptDailyDetail.Close() : m_rptDailyDetail.Dispose()
        If m_rptDailyDetailSum IsNot Nothing Then m_rptDailyDetailSum.Close() : m_rptDailyDetailSum.Dispose()
        If m_rptOperXLog IsNot Nothing Then m_rptOperXLog.Close() : m_rptOperXLog.Dispose()
        If m_rptDailyXLog IsNot Nothing Then m_rptDailyXLog.Close() : m_rptDailyXLog.Dispose()
        If m_rptCCXLog IsNot Nothing Then m_rptCCXLog.Close() : m_rptCCXLog.Dispose()
        If m_rptRmTaxList IsNot Nothing Then m_rptRmTaxList.Close() : m_rptRmTaxList.Dispose()
        If m_rptRmTaxSum IsNot Nothing Then m_rptRmTaxSum.Close() : m_rptRmTaxSum.Dispose()
        If m_rptRmTaxExempt IsNot Nothing Then m_rptRmTaxExempt.Close() : m_rptRmTaxExempt.Dispose()
        If m_rptGL IsNot Nothing Then m_rptGL.Close() : m_rptGL.Dispose()
        If m_rptGLSum IsNot Nothing Then m_rptGLSum.Close() : m_rptGLSum.Dispose()
        If m_rptSalesHistory IsNot Nothing Then m_rptSalesHistory.Close() : m_rptSalesHistory.Dispose()
        If m_rptItalyStatistic IsNot Nothing Then m_rptItalyStatistic.Close() : m_rptItalyStatistic.Dispose()
        If m_rptLORDATIXEliteRecognition IsNot Nothing Then m_rptLORDATIXEliteRecognition.Close() : m_rptLORDATIXEliteRecognition.Dispose()
        If m_rptCompRms IsNot Nothing Then m_rptCompRms.Close() : m_rptCompRms.Dispose()
        If m_rptOpXLogSummary IsNot Nothing Then m_rptOpXLogSummary.Close() : m_rptOpXLogSummary.Dispose()
        If m_rptOOS IsNot Nothing Then m_rptOOS.Close() : m_rptOOS.Dispose()

        m_rptDailyAll = Nothing
        m_rptDailyDetail = Nothing
        m_rptDailyDetailSum = Nothing
        m_rptOperXLog = Nothing
        m_rptOpXLogSummary = Nothing
        m_rptDailyXLog = Nothing
        m_rptCCXLog = Nothing
        m_rptRmTaxList = Nothing
        m_rptGL = Nothing
        m_rptGLSummary = Nothing
        m_rptSalesHistory = Nothing
        m_rptCompRms = Nothing
        m_rptOOS = Nothing


        ' Only the main and first two summary tables are cleared here. Clear removes their rows
        ' but keeps their columns.
        m_dtPrimary.Clear()
        m_dtSummaryOne.Clear()
        m_dtSummaryTwo.Clear()

    End Sub

    ''' <summary>
    ''' Toggles Cal1 under the From box. Cal1 is shared with the To box, and its Left value tells
    ''' Cal1_DateChanged which box to fill: 384 here and 544 for To. These two numbers must change
    ''' together. A second click hides the calendar again. It opens on the box's date, or on the
    ''' accounting timestamp when the box holds no date.
    ''' </summary>
    Private Sub pbFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbFrom.Click

        Try
            Cal1.Top = 65
            Cal1.Left = 384
            Cal1.Visible = (Not (Cal1.Visible))
            Cal1.Enabled = (Not (Cal1.Enabled))

            If Cal1.Visible Then
                If IsDate(Trim(txtFrom.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtFrom.Text)))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the From button, but with Left 544. If the From calendar is open, clicking To
    ''' toggles it shut and moves it rather than retargeting it, so a second click on To is needed
    ''' to open it.
    ''' </summary>
    Private Sub pbTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbTo.Click
        Try
            Cal1.Top = 65
            Cal1.Left = 544
            Cal1.Visible = (Not (Cal1.Visible))
            Cal1.Enabled = (Not (Cal1.Enabled))
            If Cal1.Visible Then
                If IsDate(Trim(txtTo.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtTo.Text)))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills the box matching Cal1.Left; for example, Left 544 writes the picked day into txtTo.
    ''' The calendar is hidden in Finally, even when Left matches neither box. DateSelected fires on
    ''' a pick, not while scrolling months.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Left
                Case 384
                    txtFrom.Text = e.Start.ToShortDateString
                Case 544
                    txtTo.Text = e.Start.ToShortDateString
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Switches among the three tax reports in grpRoomTax: index 0 is the room tax listing, 1 the
    ''' revenue tax summary and 2 tax exempt. Invalid date boxes are refilled first, with To taking
    ''' From. Mode is set before the boxes are enabled because the setter disables them, and the
    ''' listing uses only the report date so its boxes stay off. The report is rebuilt only on the
    ''' next refresh.
    ''' </summary>
    Private Sub cboReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReport.SelectedIndexChanged
        If Not (m_bSetup) Then
            If Not (IsDate(txtFrom.Text)) Then txtFrom.Text = m_ReportDate.ToShortDateString
            If Not (IsDate(txtTo.Text)) Then txtTo.Text = txtFrom.Text

            Select Case cboReport.SelectedIndex
                Case -1

                Case 0
                    Mode = eMode.ROOMTAXLISTING
                    txtFrom.Enabled = False
                    txtTo.Enabled = False
                Case 1
                    Mode = eMode.REV_TAXSUMMARY
                    txtFrom.Enabled = True
                    txtTo.Enabled = True
                Case 2
                    Mode = eMode.TAX_EXEMPT
                    txtFrom.Enabled = True
                    txtTo.Enabled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same toggle scheme as the From button, but using Cal2 for the GL boxes with the same Left
    ''' values of 384 and 544.
    ''' </summary>
    Private Sub pbGLFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGLFrom.Click
        Try
            Cal2.Top = 65
            Cal2.Left = 384
            Cal2.Visible = (Not (Cal2.Visible))
            Cal2.Enabled = (Not (Cal2.Enabled))
            If Cal2.Visible Then
                If IsDate(Trim(txtGLFrom.Text)) Then
                    Cal2.SetDate(CDate(Trim(txtGLFrom.Text)))
                Else
                    Cal2.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal2.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens Cal2 under the GL To box at Left 544. Clicking it while the GL From calendar is open
    ''' closes that calendar instead.
    ''' </summary>
    Private Sub pbGLTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGLTo.Click
        Try
            Cal2.Top = 65
            Cal2.Left = 544
            Cal2.Visible = (Not (Cal2.Visible))
            Cal2.Enabled = (Not (Cal2.Enabled))
            If Cal2.Visible Then
                If IsDate(Trim(txtGLTo.Text)) Then
                    Cal2.SetDate(CDate(Trim(txtGLTo.Text)))
                Else
                    Cal2.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal2.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Cal2.Left picks txtGLFrom or txtGLTo, just as Cal1 does for the tax boxes, and the calendar
    ''' is hidden afterwards.
    ''' </summary>
    Private Sub Cal2_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal2.DateSelected
        Try
            Select Case Cal2.Left
                Case 384
                    txtGLFrom.Text = e.Start.ToShortDateString
                Case 544
                    txtGLTo.Text = e.Start.ToShortDateString
            End Select
        Catch ex As Exception
        Finally
            Cal2.Visible = False
            Cal2.Enabled = False
        End Try
    End Sub


    ''' <summary>
    ''' Exports the GL data for the two GL date boxes, not the report currently shown. Both boxes
    ''' must hold dates before the format dialog opens. The table is renamed GL_Report_Export, the
    ''' name ExportGLReport checks before writing IIF transactions. An empty result writes nothing
    ''' and shows no message. The dialog is disposed on every path.
    ''' </summary>
    Private Sub pbExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExport.Click
        Dim frmExp As frmExportOps
        Dim dtExport As DataTable
        frmExp = New frmExportOps
        If IsDate(Trim(txtGLFrom.Text)) AndAlso IsDate(Trim(txtGLTo.Text)) Then

            If frmExp.ShowDialog = Windows.Forms.DialogResult.OK Then

                Cursor.Current = Cursors.WaitCursor

                dtExport = Business.Reports.DailyReportGeneralLedgerToExport(CDate(Trim(txtGLFrom.Text)), CDate(Trim(txtGLTo.Text)))
                dtExport.TableName = "GL_Report_Export"

                If Not (dtExport Is Nothing) AndAlso dtExport.Rows.Count > 0 Then
                    ExportGLReport(frmExp.SelectedFormat, frmExp.SelectedPath, dtExport, CDate(Trim(txtGLFrom.Text)), CDate(Trim(txtGLTo.Text)))
                    MsgBox(m_sMsg_Finished_Exporting_File)
                End If

                Cursor.Current = Cursors.Arrow
            End If
        Else : MsgBox(m_sMsg_Please_enter_a_valid_date_range)
        End If
        frmExp.Dispose()

    End Sub

    Private Sub pbExport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbExport.MouseEnter
        pbExport.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbExportB")
    End Sub

    Private Sub pbExport_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbExport.MouseLeave
        pbExport.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbExportG")
    End Sub

    ''' <summary>
    ''' Writes dt to sExportPath in the chosen format. XML wraps dt in a DataSet named GLReport and
    ''' serializes it. IIF writes tab-separated TRNS and SPL lines grouped by column 5. The other
    ''' formats write a header line and one line per row, dropping the AcctCodeID column and the
    ''' last column. The XML and IIF branches add dt to a new DataSet, which throws if dt already
    ''' belongs to another DataSet.
    ''' </summary>
    Public Sub ExportGLReport(ByVal pFormat As eFormat, ByVal sExportPath As String, ByRef dt As DataTable, ByVal datStartDate As Date, ByVal datEndDate As Date)
        Dim dr As DataRow
        Dim cvsHeader As String = ""
        Dim delimit As Char
        Dim index1, index2 As Integer
        Dim sFullStr As String
        Dim inx As Integer
        Dim sIntNum, sFracNum, sHoldUp As String

        Dim sRepName As String = ""
        If pFormat = eFormat.XML Then
            Dim ds As DataSet
            Dim xmlFile As TextWriter
            ds = New DataSet("GLReport")
            ds.Tables.Add(dt)
            Dim xs As New XmlSerializer(GetType(DataSet))
            xmlFile = New StreamWriter(sExportPath)
            xs.Serialize(xmlFile, ds)
            xmlFile.Close()

        ElseIf pFormat = eFormat.IIF_QUICKBOOKS Then 'quickbooks format
            Dim ds As DataSet
            Dim fslNew As FileStream
            Dim swrNew As StreamWriter
            ds = New DataSet("GLReport")
            ds.Tables.Add(dt)

            fslNew = New FileStream(sExportPath, FileMode.Create, System.IO.FileAccess.ReadWrite)
            swrNew = New StreamWriter(fslNew)
            ' FileMode.Create truncates an existing file, so seeking to the end lands at position
            ' 0.
            swrNew.BaseStream.Seek(0, SeekOrigin.End)

            Dim tab As Char = Chr(9)
            Dim lastGroup As Integer = 0
            Dim groupCount As Integer = 0
            ' Transactions are written only for a table named GL_Report_Export. For any other
            ' name, the file gets a single line from sRepName, which is still empty at that point.
            If dt.TableName = "GL_Report_Export" Then
                Dim recHdrA, recHdrS, recHdrE As String
                ' The three header lines declare the record layouts: TRNS and SPL with type, date,
                ' account, description, amount and name, then the bare ENDTRNS marker.
                recHdrA = "!TRNS" & tab & "TRNSTYPE" & tab & "DATE" & tab & "ACCNT" & tab & "DESCRIPTION" & tab & "AMOUNT" & tab & "NAME"
                recHdrS = "!SPL" & tab & "TRNSTYPE" & tab & "DATE" & tab & "ACCNT" & tab & "DESCRIPTION" & tab & "AMOUNT" & tab & "NAME"
                recHdrE = "!ENDTRNS"
                sRepName = "ENDTRNS"
                swrNew.WriteLine(recHdrA)
                swrNew.WriteLine(recHdrS)
                swrNew.WriteLine(recHdrE)
                For Each dr In dt.Rows
                    ' Column 5 groups rows into journal entries: a new value starts a TRNS line,
                    ' and rows repeating it become SPL lines. Columns 0 to 3 give date, account,
                    ' description and amount, and the name is a fixed text. For group values 7, 7,
                    ' 8, row one writes TRNS, row two SPL, and row three ENDTRNS and then TRNS;
                    ' the line after the loop closes the last entry. lastGroup starts at 0, so a
                    ' first row whose column 5 is 0 is written as SPL.
                    If lastGroup <> CInt(dr.ItemArray(5)) Then
                        ' groupCount becomes 1 only after an SPL line is written, so no ENDTRNS
                        ' comes before the first TRNS.
                        If groupCount > 0 Then
                            swrNew.WriteLine(sRepName)
                        End If
                        Dim TRNSRec As String
                        TRNSRec = "TRNS" + tab + "GENERAL JOURNAL" + tab + CDate(dr.ItemArray(0)).ToShortDateString + tab + Trim(dr.ItemArray(1).ToString) + tab + Trim(dr.ItemArray(2).ToString) + tab + dr.ItemArray(3).ToString + tab + "BELROVAN"
                        swrNew.WriteLine(TRNSRec)
                        lastGroup = CInt(dr.ItemArray(5))
                    Else
                        'keep writing the SPLRec
                        Dim SPLRec As String
                        SPLRec = "SPL" + tab + "GENERAL JOURNAL" + tab + CDate(dr.ItemArray(0)).ToShortDateString + tab + Trim(dr.ItemArray(1).ToString) + tab + Trim(dr.ItemArray(2).ToString) + tab + dr.ItemArray(3).ToString + tab + "BELROVAN"
                        swrNew.WriteLine(SPLRec)
                        groupCount = 1
                    End If
                Next
            End If
            swrNew.WriteLine(sRepName)
            swrNew.Flush()
            swrNew.Close()
        Else
            ' COMMA_DELIMITED uses a comma. TAB_DELIMITED, or any other value that reaches this
            ' branch, uses a tab.
            If pFormat = eFormat.COMMA_DELIMITED Then
                delimit = ","
            Else : delimit = Chr(9)
            End If
            index1 = 0
            index2 = 0
            Dim fslNew As FileStream
            Dim swrNew As StreamWriter
            fslNew = New FileStream(sExportPath, FileMode.Create, System.IO.FileAccess.ReadWrite)
            swrNew = New StreamWriter(fslNew)
            swrNew.BaseStream.Seek(0, SeekOrigin.End)
            If dt.Rows.Count > 0 Then
                ' Header: columns 0 through Count - 2 are named, skipping AcctCodeID, so the last
                ' column is never written. A delimiter follows every name except the one for
                ' column Count - 2. For columns Date, Account, Amount and Extra with commas, this
                ' gives Date,Account,Amount.
                While index1 < dt.Columns.Count - 1
                    'skip the last Column
                    If Trim(dt.Columns(index1).ColumnName) <> "AcctCodeID" Then
                        cvsHeader = cvsHeader + _
                            dt.Columns(index1).ColumnName
                        If index1 < dt.Columns.Count - 2 Then
                            cvsHeader = cvsHeader + delimit
                        End If
                    End If

                    index1 += 1
                End While
                swrNew.WriteLine(cvsHeader)
                swrNew.Flush()
                index1 = 0
                index2 = 0
                While index2 <= dt.Rows.Count - 1
                    sFullStr = ""
                    ' Data lines use the same columns and the same delimiter rule as the header,
                    ' so fields stay aligned under their names.
                    For index1 = 0 To dt.Columns.Count - 2
                        sIntNum = ""
                        sFracNum = ""
                        sHoldUp = ""
                        ' AcctCodeID is skipped in the header and data rows.
                        If Trim(dt.Columns(index1).ColumnName) <> "AcctCodeID" Then 'suppress acctcodeid
                            Try
                                If Not (dt.Rows(index2).Item(index1) Is System.Convert.DBNull) Then
                                    ' String and Date columns are written as trimmed text. Decimal
                                    ' columns are cut, not rounded, to at most two fraction
                                    ' digits, and whole values get .00: 12.345 gives 12.34, 7
                                    ' gives 7.00, and 3.5 stays 3.5. Any other type is written as
                                    ' trimmed text.
                                    If dt.Columns(index1).DataType Is " ".GetType OrElse dt.Columns(index1).DataType Is Today.GetType Then
                                        sFullStr = sFullStr & Trim(CStr(dt.Rows(index2).Item(index1)))
                                    ElseIf dt.Columns(index1).DataType Is 0D.GetType Then
                                        sHoldUp = CStr(dt.Rows(index2).Item(index1)) & ""
                                        inx = InStr(sHoldUp, ".")
                                        If inx > 0 Then
                                            sIntNum = Microsoft.VisualBasic.Left(sHoldUp, inx - 1)
                                            sFracNum = Microsoft.VisualBasic.Right(sHoldUp, sHoldUp.Length - inx)
                                            sFracNum = Microsoft.VisualBasic.Left(sFracNum, 2)
                                            sFullStr = sFullStr & sIntNum & "." & sFracNum
                                        Else
                                            sFullStr = sFullStr & sHoldUp & ".00"
                                        End If
                                    Else : sFullStr = sFullStr & Trim(CStr(dt.Rows(index2).Item(index1)))
                                    End If
                                    If index1 < dt.Columns.Count - 2 Then
                                        sFullStr = sFullStr & delimit
                                    End If
                                Else
                                    ' A DBNull becomes a single space followed by the usual
                                    ' delimiter, so later columns stay aligned.
                                    sFullStr = sFullStr & " " 'so empty strings will not lead to skewed columns
                                    If index1 < dt.Columns.Count - 2 Then
                                        sFullStr = sFullStr & delimit
                                    End If
                                End If
                            Catch ex As Exception
                                ' A conversion error shows its message under the Export Error
                                ' caption and ends the export at the current row.
                                MsgBox(ex.Message, , m_sMsg_Export_Error)
                                Exit Sub
                            End Try
                        End If
                    Next
                    swrNew.WriteLine(sFullStr)

                    ' index2 Mod 5000 is 0 for row 0 and for every 5000th row after it, so the
                    ' first line is flushed too. DoEvents lets the form process messages during a
                    ' long export.
                    If index2 Mod 5000 = 0 Then 'flush every 5000 lines
                        Application.DoEvents()
                        swrNew.Flush()
                    End If
                    index2 += 1
                End While
                swrNew.Flush()
                swrNew.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the GL combo's text to a GL mode, but only while the combo is visible. The text is
    ''' matched against the translated Detail and Summary captions, case-insensitively under Option
    ''' Compare Text. Any other text leaves Mode unchanged.
    ''' </summary>
    Private Sub cboGLReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGLReport.SelectedIndexChanged
        If cboGLReport.Visible Then
            If Trim(cboGLReport.Text) = m_sMsg_Detail Then
                Mode = eMode.GENERALLEDGER
            ElseIf Trim(cboGLReport.Text) = m_sMsg_Summary Then
                Mode = eMode.GENERALLEDGER_SUMMARY
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mapping as SelectedIndexChanged, run when the user commits a pick. For such a pick both
    ''' handlers can run and set the same Mode, and each assignment repeats the setter's control
    ''' resets.
    ''' </summary>
    Private Sub cboGLReport_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGLReport.SelectionChangeCommitted
        If cboGLReport.Visible Then
            If Trim(cboGLReport.Text) = m_sMsg_Detail Then
                Mode = eMode.GENERALLEDGER
            ElseIf Trim(cboGLReport.Text) = m_sMsg_Summary Then
                Mode = eMode.GENERALLEDGER_SUMMARY
            End If
        End If
    End Sub
End Class
