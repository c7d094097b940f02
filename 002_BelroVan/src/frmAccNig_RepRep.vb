' Drives the night-audit reports panel: the user picks an audit day, opens single reports on
' screen, or batch-prints and emails nine Crystal Reports for that day. Load sets the day, the
' email directory and the per-employee copies, email and format preferences. Each view icon either
' hands a report code and the day to a hosting frmAccounting or opens a docked frmAccNARep. The
' generate icon checks the copy counts, then GenerateReports calls the Print methods in a fixed
' order; each one fetches data, binds subreports, sets parameters, exports and mails the file,
' prints, and pauses. All of them read the day from txtDayOf and share the filtered view
' m_dvEmail.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business

Partial Public Class frmAccNig_RepRep
    ''' <summary>
    ''' Report codes for the viewer form. Each view handler sends a literal integer to
    ''' frmAccounting.NAReport in one branch and the matching member to OpenForm in the other, for
    ''' example 5 and OPERATOR_XLOG for the operator log. Renumbering a member therefore also means
    ''' changing those literals.
    ''' </summary>
    Private Enum eNAReport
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
    ''' The message and file-name strings are Public fields, so code outside the form can overwrite
    ''' them before reports are built. Short values such as OperTrans become export file base names
    ''' under Utility.VM_ReportPath. The longer pairs become an email subject, prefixed with the
    ''' hotel name, and an email body, each followed by the trimmed audit day.
    ''' </summary>
    Public m_sMsg_Invalid_N_of_copies_requested As String = "Invalid # of copies requested"
    Public m_sMsg_Email_feature_requires_local_SMPT_or_MS_Ou As String = "Email feature requires local SMPT or MS Outlook Account."
    Public m_sMsg_This_report_can_be_mailed_manually_from As String = "This report can be mailed (manually) from"
    ''' <summary>
    ''' Export base name for the operator log. With PDF chosen, the file path is VM_ReportPath &amp;
    ''' "OperTrans" &amp; ".pdf".
    ''' </summary>
    Public m_sMsg_OperTrans As String = "OperTrans"
    ''' <summary>
    ''' The subject is built as hotel name &amp; " - " &amp; this text &amp; " " &amp; day. The
    ''' shorter phrase on the next line, followed by the same day, becomes the body.
    ''' </summary>
    Public m_sMsg_Night_Audit_Report_Operator_Transaction_L As String = "Night Audit Report: Operator Transaction Log for"
    Public m_sMsg_Operator_Transaction_Log_for As String = "Operator Transaction Log for"
    Public m_sMsg_DailyTrans As String = "DailyTrans"
    Public m_sMsg_Night_Audit_Report_Daily_Transaction_Log_ As String = "Night Audit Report: Daily Transaction Log for"
    Public m_sMsg_Daily_Transaction_Log_for As String = "Daily Transaction Log for"
    Public m_sMsg_RoomTax As String = "RoomTax"
    ''' <summary>
    ''' Used only for the Word export of the room and tax listing. Its PDF and Excel exports use
    ''' RoomTax, so the Word file has a different base name from the other two formats.
    ''' </summary>
    Public m_sMsg_ReportsRoomTax As String = "ReportsRoomTax"
    Public m_sMsg_Night_Audit_Report_Room_A_Tax_Listing_for As String = "Night Audit Report: Room & Tax Listing for"
    Public m_sMsg_Room_A_Tax_Listing_for As String = "Room & Tax Listing for"
    Public m_sMsg_CCTrans As String = "CCTrans"
    Public m_sMsg_Night_Audit_Report_CC_Transaction_Log_for As String = "Night Audit Report: CC Transaction Log for"
    Public m_sMsg_CC_Transaction_Log_for As String = "CC Transaction Log for"
    Public m_sMsg_DailyReport As String = "DailyReport"
    Public m_sMsg_Night_Audit_Report_Daily_Report_for As String = "Night Audit Report: Daily Report for"
    Public m_sMsg_Daily_Report_for As String = "Daily Report for"
    Public m_sMsg_GLJournal As String = "GLJournal"
    Public m_sMsg_Night_Audit_Report_GL_Journal_for As String = "Night Audit Report: GL Journal for"
    Public m_sMsg_GL_Journal_for As String = "GL Journal for"
    Public m_sMsg_MktSeg As String = "MktSeg"
    Public m_sMsg_Night_Audit_Report_Market_Segment_for As String = "Night Audit Report: Market Segment for"
    Public m_sMsg_Market_Segment_for As String = "Market Segment for"
    Public m_sMsg_ReasonForStay As String = "ReasonForStay"
    Public m_sMsg_Night_Audit_Report_Reason_For_Stay_for As String = "Night Audit Report: Reason For Stay for"
    Public m_sMsg_Reason_For_Stay_for As String = "Reason For Stay for"
    Public m_sMsg_Referrals As String = "Referrals"
    Public m_sMsg_Night_Audit_Report_Referral_Method_for As String = "Night Audit Report: Referral Method for"
    Public m_sMsg_Referral_Method_for As String = "Referral Method for"
    ''' <summary>
    ''' Backing field of DayOf. Load and the DayOf setter write it, and the calendar opens on it.
    ''' Picking a date only rewrites txtDayOf, though, and every report and view reads the day from
    ''' that textbox, not from this field.
    ''' </summary>
    Private m_SystemDate As Date
    ''' <summary>
    ''' Per-employee report preferences. This empty named table is replaced in Load by
    ''' SecEmpAuditRepPref, and LoadPreferences then copies its rows into the controls.
    ''' </summary>
    Private m_dtEmpRpt As New DataTable("SecEmpAuditRepPref")
    ''' <summary>
    ''' Email directory read in Load. The Print methods filter its rows on per-report flag columns
    ''' (OpTran, TransLog, RmTax, CC, DailyRep, GL, MktSeg, RFS, RefCode) and send the report to
    ''' each row's EmailAdd.
    ''' </summary>
    Private m_dtEmail As New DataTable
    ''' <summary>
    ''' Filtered view over m_dtEmail shared by every Print method. Each method reassigns
    ''' RowStateFilter and RowFilter before its loop, so no filter carries over from the previous
    ''' report.
    ''' </summary>
    Private m_dvEmail As DataView
    ''' <summary>
    ''' Cached from Globals.Country in Load. It shows the Italian fiscal-document and statistics
    ''' controls and makes PrintDailyReport also call ItalyStatReport.
    ''' </summary>
    Private isItalyLocal As Boolean = False

    ''' <summary>
    ''' The setter stores the day and shows it in short-date form in txtDayOf. If it is set before
    ''' the form loads, that text survives Load, because Load keeps any valid date already in the
    ''' box instead of defaulting to the previous day.
    ''' </summary>
    Public Property DayOf() As Date
        Get
            Return m_SystemDate
        End Get
        Set(ByVal Value As Date)
            m_SystemDate = Value
            txtDayOf.Text = m_SystemDate.ToShortDateString
        End Set
    End Property

    ''' <summary>
    ''' Hover shows the translated highlighted image. Leaving restores the _g variant from the same
    ''' frmSAM_pics set.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbGenReports.MouseEnter
        pbGenReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGenRep")
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbGenReports.MouseLeave
        pbGenReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGenRep_g")
    End Sub

    ''' <summary>
    ''' Load works in a set order. It translates the form, initialises audit reports for the
    ''' logged-in employee, reads the email directory, and settles the audit day. It then applies
    ''' licence- and country-based visibility, loads the saved preferences, and caches the Italy
    ''' flag and its controls last.
    ''' </summary>
    Private Sub frmAccNig_RepRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Runs for the logged-in employee's ID before the preference rows are queried further
        ' down.
        NightAudit.InitAuditReports((Globals.VM_EmpLogIn.EmployeeID))

        m_dtEmail = Globals.Tables.EmailDirectory
        ' Both checks guard the DataView: a missing or empty directory leaves m_dvEmail as
        ' Nothing, which GenerateReports later tests.
        If Not m_dtEmail Is Nothing Then
            If m_dtEmail.Rows.Count > 0 Then
                m_dvEmail = New DataView(m_dtEmail)
            End If
        End If

        ' On a first load the box is empty or unparsable, so the day defaults to one day before
        ' the accounting timestamp; a timestamp on day 10 gives day 9. Or evaluates both sides,
        ' which is harmless because IsDate of an empty string is False.
        If Trim$(txtDayOf.Text) = String.Empty Or Not IsDate(Trim$(txtDayOf.Text)) Then
            m_SystemDate = Utility.AccountingTimeStamp.AddDays(-1)
        Else
            ' A valid date already in the box, for instance one written by the DayOf setter, is
            ' kept as the audit day.
            m_SystemDate = CDate(Trim$(txtDayOf.Text))
        End If
        ' Shows the accommodation export button only for one configured country code; see
        ' SetSwedishAccomodationReportVisibility.
        SetSwedishAccomodationReportVisibility()

        ' The view icon and label for code 18 appear only under this licence flag. The same flag
        ' also decides whether the CC report shows its CRS prepaid deposit section.
        If Globals.LicenseKey.CRBestWestern2 Then
            lblLORDATIXElite.Visible = True
            pbLORDATIXElite.Visible = True
        End If
        ' Rewrites the box in the current culture's short-date format, so a date typed in another
        ' accepted form is normalised before any report parses it again.
        txtDayOf.Text = m_SystemDate.ToShortDateString
        ' Resets the calendar icon to 25 by 22 pixels and repaints it.
        pbDayOf.Size = New Size(25, 22)
        pbDayOf.Refresh()

        m_dtEmpRpt = Globals.Tables.SecEmpAuditRepPref("")
        ' Runs after the date is settled. It only touches the copies, email and format controls,
        ' so it cannot change the day.
        LoadPreferences()

        isItalyLocal = Globals.Country.IsItalyLocal

        ' Only Italy-local installations see the Documenti Fiscali print icon and the Italy
        ' statistic view icon. Elsewhere these controls keep their designer visibility.
        If (isItalyLocal) Then
            lblDocumentiFiscali.Visible = True
            pbDocumentiFiscali.Visible = True

            lblItalyStatisticReport.Visible = True
            pbItalyStatisticReport.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Copies each saved preference row into one report's three controls: the copy count text, the
    ''' email check box and the format combo index. ReportID 1 to 9 follow the order in which
    ''' GenerateReports runs the reports: operator log, transaction log, room tax, CC, daily report,
    ''' GL journal, market segment, reason for stay and referral. Other IDs are ignored, and if an
    ''' ID appears twice the later row wins.
    ''' </summary>
    Private Sub LoadPreferences()
        Dim dRow As DataRow
        For Each dRow In m_dtEmpRpt.Rows
            Select Case CInt(dRow.Item("ReportID"))
                Case 1
                    ' These assignments rely on implicit conversion: Copies becomes text, Email a
                    ' Boolean and FormatID the combo index. In the Print methods, index 0 means
                    ' PDF, 1 Word and 2 Excel.
                    txtCopiesOT.Text = dRow.Item("Copies")
                    cbEmail_OT.Checked = dRow.Item("Email")
                    cboOT_Format.SelectedIndex = dRow.Item("FormatID")
                Case 2
                    txtCopiesTL.Text = dRow.Item("Copies")
                    cbEmail_TL.Checked = dRow.Item("Email")
                    cboTL_Format.SelectedIndex = dRow.Item("FormatID")
                Case 3
                    txtCopiesRT.Text = dRow.Item("Copies")
                    cbEmail_RT.Checked = dRow.Item("Email")
                    cboRT_Format.SelectedIndex = dRow.Item("FormatID")
                Case 4
                    txtCopiesCCB.Text = dRow.Item("Copies")
                    cbEmail_CCB.Checked = dRow.Item("Email")
                    cboCCB_Format.SelectedIndex = dRow.Item("FormatID")
                Case 5
                    txtCopiesDR.Text = dRow.Item("Copies")
                    cbEmail_DR.Checked = dRow.Item("Email")
                    cboDR_Format.SelectedIndex = dRow.Item("FormatID")
                Case 6
                    txtCopiesGLJ.Text = dRow.Item("Copies")
                    cbEmail_GLJ.Checked = dRow.Item("Email")
                    cboGLJ_Format.SelectedIndex = dRow.Item("FormatID")
                Case 7
                    txtCopiesMktSeg.Text = dRow.Item("Copies")
                    cbEmail_MktSeg.Checked = dRow.Item("Email")
                    cboMktSeg_Format.SelectedIndex = dRow.Item("FormatID")
                Case 8
                    txtCopiesMktRFS.Text = dRow.Item("Copies")
                    cbEmail_MktRFS.Checked = dRow.Item("Email")
                    cboMktRFS_Format.SelectedIndex = dRow.Item("FormatID")
                Case 9
                    txtCopiesMktRM.Text = dRow.Item("Copies")
                    cbEmail_MktRM.Checked = dRow.Item("Email")
                    cboMktRM_Format.SelectedIndex = dRow.Item("FormatID")
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Toggles the month calendar at a fixed spot over the form. When it becomes visible it is set
    ''' to m_SystemDate and brought to the front. Visible and Enabled flip together, so a second
    ''' click hides and disables it. Any exception is swallowed, leaving the calendar as it was.
    ''' </summary>
    Private Sub pbDayOf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDayOf.Click
        Try
            Cal1.Top = 47
            Cal1.Left = 112
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then Cal1.SetDate(m_SystemDate) : Cal1.BringToFront()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the user picks a date in the calendar. A date at or after the current accounting
    ''' timestamp is replaced with the day before that timestamp. For example, with the timestamp on
    ''' day 10, picking day 12 puts day 9 in the box. Only txtDayOf changes; m_SystemDate keeps its
    ''' old value.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DateRangeEventArgs) _
            Handles Cal1.DateSelected
        Try
            If e.Start >= Utility.AccountingTimeStamp() Then
                txtDayOf.Text = Utility.AccountingTimeStamp.AddDays(-1).ToShortDateString
            Else
                txtDayOf.Text = e.Start.ToShortDateString
            End If
        Catch ex As Exception

        Finally
            ' Finally hides and disables the calendar whether or not the date was accepted, and
            ' even if formatting threw.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Every view handler follows one pattern. When hosted inside frmAccounting, it passes the
    ''' audit day and a report code to the parent, which shows the report; under Option Compare Text
    ''' the name test ignores case. Otherwise it opens a docked frmAccNARep, and only for employees
    ''' with AccessACCOUNTING, which is tested on that branch alone.
    ''' </summary>
    Private Sub pbViewOpTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewOpTrans.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 5 'OPERATOR_XLOG
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.OPERATOR_XLOG)
        End If
    End Sub

    ''' <summary>
    ''' Daily transaction log: code 7 to the parent, DAILY_XLOG otherwise.
    ''' </summary>
    Private Sub pbViewTransLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewTransLog.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 7 'DAILY_XLOG
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.DAILY_XLOG)
        End If
    End Sub

    ''' <summary>
    ''' Room and tax listing: code 9 to the parent, ROOMTAXLISTING otherwise.
    ''' </summary>
    Private Sub pbViewRmTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewRmTax.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 9 'ROOMTAXLISTING
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.ROOMTAXLISTING)
        End If
    End Sub

    ''' <summary>
    ''' Credit-card transaction log: code 8 to the parent, CC_XLOG otherwise.
    ''' </summary>
    Private Sub pbViewCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewCC.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 8 'CC_XLOG
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.CC_XLOG)
        End If
    End Sub

    ''' <summary>
    ''' The daily report icon maps to DAILY_ALL (0), not to one of the detail members.
    ''' </summary>
    Private Sub pbViewDailyRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewDailyRpt.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 0 'DAILY_ALL
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.DAILY_ALL)
        End If
    End Sub

    ''' <summary>
    ''' General ledger: code 10 to the parent, GENERALLEDGER otherwise.
    ''' </summary>
    Private Sub pbViewGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewGL.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 10 '= eNAReport.GENERALLEDGER
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.GENERALLEDGER)
        End If
    End Sub

    ''' <summary>
    ''' Market segment: code 12 to the parent, SALES_MKTSEG otherwise.
    ''' </summary>
    Private Sub pbViewMktSeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewMktSeg.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 12 '= eNAReport.SALES_MKTSEG
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.SALES_MKTSEG)
        End If
    End Sub

    ''' <summary>
    ''' Reason for stay: code 14 to the parent, SALES_REASONFORSTAY otherwise.
    ''' </summary>
    Private Sub pbviewRsForStay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbviewRsForStay.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 14 '= eNAReport.SALES_REASONFORSTAY
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.SALES_REASONFORSTAY)
        End If
    End Sub

    ''' <summary>
    ''' Referral: code 13 to the parent, SALES_REFERRAL otherwise. Its code sits before reason for
    ''' stay in the enum, although the icons are handled in the opposite order.
    ''' </summary>
    Private Sub pbViewReferral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbViewReferral.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 13 '= eNAReport.SALES_REFERRAL
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.SALES_REFERRAL)
        End If
    End Sub

    ''' <summary>
    ''' Italy statistics: code 17 to the parent, ITALY_STATISTIC otherwise. The icon is made visible
    ''' only when Load finds an Italy-local installation.
    ''' </summary>
    Private Sub pbItalyStatisticReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbItalyStatisticReport.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 17 ' ITALY_STATISTIC
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.ITALY_STATISTIC)
        End If
    End Sub

    ''' <summary>
    ''' Detail listing: code 3 to the parent, DAILY_DETAILLISTING otherwise, routed like the other
    ''' view icons.
    ''' </summary>
    Private Sub pbViewDailyDetailRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 3 '= eNAReport.DAILY_DETAILLISTING
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.DAILY_DETAILLISTING)
        End If
    End Sub

    ''' <summary>
    ''' Opens a new borderless frmAccNARep for the given mode and the day in txtDayOf. It is an MDI
    ''' child of this form's own parent, placed at the top-left and docked to fill that container. A
    ''' new instance is created on every call, so repeated clicks open several report windows.
    ''' </summary>
    Private Sub OpenForm(ByVal Valor As eNAReport)

        Dim X As frmAccNARep
        X = New frmAccNARep
        X.ReportDate = CType(txtDayOf.Text, Date)
        X.Mode = Valor
        X.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        X.StartPosition = FormStartPosition.Manual
        X.Left = 0
        X.Top = 0
        X.MdiParent = Me.ParentForm
        X.Dock = DockStyle.Fill
        X.Update()
        X.Show()
    End Sub


    ''' <summary>
    ''' Generate icon. Nothing is printed or mailed unless every copy count passes OptionsValid. A
    ''' single bad box blocks the whole batch and shows the invalid-copies message.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGenReports.Click
        If OptionsValid() Then
            GenerateReports()
        Else
            MsgBox(m_sMsg_Invalid_N_of_copies_requested)
        End If
    End Sub

    ''' <summary>
    ''' Checks all nine copy boxes without stopping at the first failure. A blank box is valid and
    ''' later counts as zero copies; any other text must pass IsNumeric. IsNumeric also accepts
    ''' values such as 2.5 or -1. GenerateReports converts them with CType to Integer, which rounds
    ''' half to even, so 2.5 gives 2 and 3.5 gives 4. A negative count does not skip the data
    ''' queries, but it prints nothing.
    ''' </summary>
    Private Function OptionsValid() As Boolean
        Dim bValid As Boolean = True

        If Len(Trim$(txtCopiesOT.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesOT.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesTL.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesTL.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesRT.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesRT.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesCCB.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesCCB.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesDR.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesDR.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesGLJ.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesGLJ.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesMktSeg.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesMktSeg.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesMktRFS.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesMktRFS.Text)) Then
                bValid = False
            End If
        End If

        If Len(Trim$(txtCopiesMktRM.Text)) > 0 Then
            If Not IsNumeric(Trim$(txtCopiesMktRM.Text)) Then
                bValid = False
            End If
        End If

        Return bValid
    End Function

    ''' <summary>
    ''' Runs the nine reports in preference order, each with its own copy count, format index and
    ''' email flag. Translation switches to the system language for the whole batch and switches
    ''' back in Finally, even when a report throws. An exception in any Print method stops the
    ''' remaining ones and is shown in a message box. Reports already printed or mailed stay sent.
    ''' </summary>
    Private Sub GenerateReports()
        Try
            Globals.Translate.BeginTranslateWithSystemLanguage()
            ' The wait cursor is reset on both the normal and the exception path. With 15-second
            ' pauses between reports, a batch can run for minutes.
            Cursor.Current = Cursors.WaitCursor
            Dim iCopies As Integer

            ' Without an email directory every email box is cleared. Each Print method then sees
            ' bEMail = False and never filters the Nothing m_dvEmail. The cleared boxes stay
            ' cleared on screen for later runs.
            If m_dvEmail Is Nothing Then
                cbEmail_OT.Checked = False
                cbEmail_TL.Checked = False
                cbEmail_RT.Checked = False
                cbEmail_CCB.Checked = False
                cbEmail_DR.Checked = False
                cbEmail_GLJ.Checked = False
                cbEmail_MktSeg.Checked = False
                cbEmail_MktRFS.Checked = False
                cbEmail_MktRM.Checked = False
            End If

            ' Blank or non-numeric text yields zero copies, and a report with zero copies and no
            ' email returns at once. The same block repeats before each Print call.
            If Len(Trim$(txtCopiesOT.Text)) > 0 Then
                If IsNumeric(txtCopiesOT.Text) Then
                    iCopies = CType(Trim(txtCopiesOT.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            ' The combo's SelectedIndex is passed as the format. Only 0, 1 and 2 match an export
            ' case in the Print methods.
            PrintOpTrans(iCopies, cboOT_Format.SelectedIndex, cbEmail_OT.Checked)


            If Len(Trim$(txtCopiesTL.Text)) > 0 Then
                If IsNumeric(txtCopiesTL.Text) Then
                    iCopies = CType(Trim(txtCopiesTL.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintDailyTransLog(iCopies, cboTL_Format.SelectedIndex, cbEmail_TL.Checked)

            If Len(Trim$(txtCopiesRT.Text)) > 0 Then
                If IsNumeric(txtCopiesRT.Text) Then
                    iCopies = CType(Trim(txtCopiesRT.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintRoomTaxListing(iCopies, cboRT_Format.SelectedIndex, cbEmail_RT.Checked)

            If Len(Trim$(txtCopiesCCB.Text)) > 0 Then
                If IsNumeric(txtCopiesCCB.Text) Then
                    iCopies = CType(Trim(txtCopiesCCB.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintCCTrans(iCopies, cboCCB_Format.SelectedIndex, cbEmail_CCB.Checked)

            If Len(Trim$(txtCopiesDR.Text)) > 0 Then
                If IsNumeric(txtCopiesDR.Text) Then
                    iCopies = CType(Trim(txtCopiesDR.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintDailyReport(iCopies, cboDR_Format.SelectedIndex, cbEmail_DR.Checked)

            If Len(Trim$(txtCopiesGLJ.Text)) > 0 Then
                If IsNumeric(txtCopiesGLJ.Text) Then
                    iCopies = CType(Trim(txtCopiesGLJ.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintGeneralLedgerJournal(iCopies, cboGLJ_Format.SelectedIndex, cbEmail_GLJ.Checked)

            If Len(Trim$(txtCopiesMktSeg.Text)) > 0 Then
                If IsNumeric(txtCopiesMktSeg.Text) Then
                    iCopies = CType(Trim(txtCopiesMktSeg.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintMarketSegment(iCopies, cboMktSeg_Format.SelectedIndex, cbEmail_MktSeg.Checked)

            If Len(Trim$(txtCopiesMktRFS.Text)) > 0 Then
                If IsNumeric(txtCopiesMktRFS.Text) Then
                    iCopies = CType(Trim(txtCopiesMktRFS.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintReasonForStay(iCopies, cboMktRFS_Format.SelectedIndex, cbEmail_MktRFS.Checked)

            If Len(Trim$(txtCopiesMktRM.Text)) > 0 Then
                If IsNumeric(txtCopiesMktRM.Text) Then
                    iCopies = CType(Trim(txtCopiesMktRM.Text), Integer)
                Else
                    iCopies = 0
                End If
            Else
                iCopies = 0
            End If

            PrintReferralMethod(iCopies, cboMktRM_Format.SelectedIndex, cbEmail_MktRM.Checked)
            Cursor.Current = Cursors.Arrow
        Catch ex As Exception
            Cursor.Current = Cursors.Arrow
            MsgBox(ex.Message)
        Finally
            Globals.Translate.EndTranslateWithSystemLanguage()
        End Try

    End Sub

    ''' <summary>
    ''' Sends one report file to one address, trying three transports in turn and stopping at the
    ''' first success: the application's SMTP helper, then Outlook through COM interop, then
    ''' System.Web.Mail. Returns True if any of them sends. The callers in this form ignore the
    ''' result, so a failure only surfaces through the final message box.
    ''' </summary>
    Private Function EmailReport(ByVal sExportPath As String, ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String) As Boolean
        Dim bSentMail As Boolean
        Try

            ' Any exception from the helper counts as a failed send and moves on to Outlook.
            If Globals.UtilityEmail.SendEmail_Smtp(sTo, sSubject, sBody, sExportPath, False) Then
                bSentMail = True
            Else
                bSentMail = False
            End If
        Catch
            bSentMail = False
        End Try

        If Not bSentMail Then
            ' Only ExternalException, the base type of COM exceptions, is caught here. Any other
            ' exception from Outlook leaves EmailReport and reaches the caller, which in a batch
            ' run is the handler in GenerateReports.
            Try ' ******************* External Mail using MS Outlook Application Account
                Dim xlApp As New Microsoft.Office.Interop.Outlook.Application
                Dim oNameSpace As Microsoft.Office.Interop.Outlook.NameSpace
                oNameSpace = xlApp.GetNamespace("MAPI")
                ' Logs on to MAPI without a profile name or password, shows no logon dialog, and
                ' starts a new session.
                oNameSpace.Logon(Nothing, Nothing, False, True)
                Dim oMailItem As Microsoft.Office.Interop.Outlook.MailItem = xlApp.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

                oMailItem.To = sTo
                oMailItem.Subject = sSubject
                oMailItem.Body = sBody

                ' Attaches the exported file by path, so the file has to exist when Outlook adds
                ' it.
                oMailItem.Attachments.Add(sExportPath)

                'Send e-mail without user confirmation
                oMailItem.Send()
                ' Reaching this point after Send counts as success, so the third transport is
                ' skipped.
                bSentMail = True
            Catch oExternalException As System.Runtime.InteropServices.ExternalException
                bSentMail = False
            End Try
        End If

        If Not bSentMail Then
            ' Last resort: a plain-text message through System.Web.Mail with the report attached.
            ' SmtpMail.SmtpServer is not set here, so the library's default server applies.
            Dim oMsg As New System.Web.Mail.MailMessage
            Dim oAttachment1 As System.Web.Mail.MailAttachment = _
                                New System.Web.Mail.MailAttachment(sExportPath)
            Dim sFrom As String = Utility.GetHotelEmail
            If Len(Trim$(sFrom)) = 0 Then
                ' Blank or whitespace hotel email falls back to this fixed sender address.
                sFrom = "reports@hotel.example"

            End If
            oMsg.To = sTo
            oMsg.From = sFrom
            oMsg.Body = sBody
            oMsg.Subject = sSubject
            oMsg.BodyFormat = System.Web.Mail.MailFormat.Text
            oMsg.Attachments.Add(oAttachment1)
            Try
                System.Web.Mail.SmtpMail.Send(oMsg)
                bSentMail = True
                oMsg = Nothing
                oAttachment1 = Nothing
            Catch ex As Exception
                ' Only a failure of this last transport is reported to the user. The message names
                ' the export path so the file can be sent by hand, and the function then returns
                ' False.
                MsgBox(m_sMsg_Email_feature_requires_local_SMPT_or_MS_Ou & " " & vbNewLine & _
                     m_sMsg_This_report_can_be_mailed_manually_from & " " & vbNewLine & vbNewLine & _
                     sExportPath)
            End Try
        End If
        Return bSentMail
    End Function

    ''' <summary>
    ''' Builds the operator transaction log for the audit day with a summary subreport, then emails
    ''' and prints it. Like the other Print methods, it does nothing unless copies are requested or
    ''' email is checked. It also returns without output when the main query has no rows, even if
    ''' email was requested.
    ''' </summary>
    Private Sub PrintOpTrans(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpDailyReport As New DataTable
        Dim tmpDailyReportSum As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        tmpDailyReport = Reports.DailyReportOperatorTrans(CDate(Trim$(txtDayOf.Text)), "")
        ' An empty main table ends the method before any report object exists, so the summary
        ' query does not run either.
        If tmpDailyReport.Rows.Count <= 0 Then Exit Sub
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNARDOperTransView", False, False)
        oRepDoc.SetDataSource(tmpDailyReport)

        tmpDailyReportSum = Reports.DailyReportOperatorTransSummary(CDate(Trim$(txtDayOf.Text)), "")
        ' The summary subreport gets its own table. Its parameters are set further down by passing
        ' the subreport file name as the third SetParameterValue argument.
        Dim oSb As ReportDocument = oRepDoc.OpenSubreport("AccNADROperTransSumView.rpt")
        oSb.SetDataSource(tmpDailyReportSum)

        ' Uses the translated ACCOUNTING label, falling back to the English word when the
        ' translation comes back empty.
        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_ACCOUNTING")
        If sReportLocation.Length <= 0 Then
            sReportLocation = "ACCOUNTING"
        End If
        ' main report
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        ' StartDate and EndDate both take the textbox text, so the report spans one day.
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        ' summary sub report
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & Globals.VM_Date._Now, "AccNADROperTransSumView.rpt")
        ' The subreport parameters repeat the main ones except DateFormat, which is not sent to
        ' this subreport.
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text, "AccNADROperTransSumView.rpt")
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text, "AccNADROperTransSumView.rpt")
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn, "AccNADROperTransSumView.rpt")
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation, "AccNADROperTransSumView.rpt")
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "AccNADROperTransSumView.rpt")

        ' Email path: exports once to a fixed file name under VM_ReportPath, then mails that file
        ' to each flagged recipient. Format index 0 is PDF, 1 Word, and 2 Excel through
        ' GetExcelExportOptions; any other index exports nothing and leaves sFile empty.
        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_OperTrans & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_OperTrans & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_OperTrans & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            ' Resets the shared view's filters; OpTran=1 keeps only the directory rows flagged for
            ' this report.
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            m_dvEmail.RowFilter = "OpTran=1"
            For Each oRowView As DataRowView In m_dvEmail
                ' A recipient is mailed only if the export file exists, so an empty sFile sends
                ' nothing for this report.
                If System.IO.File.Exists(sFile) Then
                    EmailReport(sFile, oRowView.Item("EmailAdd"), _
                        Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_Operator_Transaction_L & " " & _
                        Trim$(txtDayOf.Text), _
                         m_sMsg_Operator_Transaction_Log_for & " " & Trim$(txtDayOf.Text))
                End If
            Next
        End If

        ' The default printer from a fresh PrinterSettings is copied to the report first, so both
        ' empty checks below test the same default name. With a default printer, the report prints
        ' straight to it. With none, the dialog asks for a printer and Cancel skips printing.
        ' Pages 1 to 999 print collated, iNumCopies times.
        If iNumCopies > 0 Then
            Dim PD As New PrintDialog
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If PD.PrinterSettings.PrinterName = String.Empty Then
                    If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = PD.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        ' Waits 15000 ms before returning, so each report that gets this far adds 15 seconds. With
        ' the eight Print methods that call it, a full batch pauses for two minutes in total.
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' Daily transaction log. It follows the operator-log sequence without a subreport, using
    ''' DailyReportOperatorTransAll for the audit day with the default date, an empty string and
    ''' False as the other arguments.
    ''' </summary>
    Private Sub PrintDailyTransLog(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpDailyReport As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        tmpDailyReport = Reports.DailyReportOperatorTransAll(CDate(Trim$(txtDayOf.Text)), Globals.VM_Date.gdatDefaultDate, "", False)
        ' No rows means no export, mail or print, and the method also skips its 15-second pause.
        If tmpDailyReport.Rows.Count <= 0 Then Exit Sub
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRDailyTransLog", False, False)
        oRepDoc.SetDataSource(tmpDailyReport)
        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_ACCOUNTING")
        If sReportLocation.Length <= 0 Then
            sReportLocation = "ACCOUNTING"
        End If

        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))

        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_DailyTrans & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_DailyTrans & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_DailyTrans & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' TransLog=1 selects this report's recipients; each one is mailed the file exported
            ' just above.
            m_dvEmail.RowFilter = "TransLog=1"
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_Daily_Transaction_Log_ & " " & _
                    Trim$(txtDayOf.Text), _
                     m_sMsg_Daily_Transaction_Log_for & " " & Trim$(txtDayOf.Text))
            Next
        End If

        If iNumCopies > 0 Then
            Dim PD As New System.Windows.Forms.PrintDialog
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If PD.PrinterSettings.PrinterName = String.Empty Then
                    If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = PD.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' Room and tax listing with a revenue tax detail subreport. Both tables are fetched before the
    ''' empty check, so the tax detail query runs even when the listing has no rows and the method
    ''' then exits.
    ''' </summary>
    Private Sub PrintRoomTaxListing(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpRoomTaxListing As New DataTable
        Dim tmpRevTaxDetail As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        tmpRoomTaxListing = Reports.DailyReportRmTaxListing(CDate(Trim$(txtDayOf.Text)))
        ' Filled by RevTaxDetailReport and read back as elements 0 to 4 further down. The 5 is
        ' only the initial capacity, so at least five entries have to be in the list by the time
        ' the TaxCode parameters are set.
        Dim aryTaxCodes As New ArrayList(5)
        ' Start and end of the tax detail range are both the audit day.
        tmpRevTaxDetail = Reports.RevTaxDetailReport(CDate(Trim$(txtDayOf.Text)), CDate(Trim$(txtDayOf.Text)), aryTaxCodes)
        If tmpRoomTaxListing.Rows.Count <= 0 Then Exit Sub
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRRmTaxListing", False, False)
        oRepDoc.SetDataSource(tmpRoomTaxListing)

        Dim oSb3 As ReportDocument = oRepDoc.OpenSubreport("AccNADRRevTaxDtl.rpt")
        oSb3.SetDataSource(tmpRevTaxDetail)

        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_ACCOUNTING")
        If sReportLocation.Length <= 0 Then
            sReportLocation = "ACCOUNTING"
        End If

        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        ' Single and double occupancy figures are queried separately for the audit day and passed
        ' as main-report parameters.
        oRepDoc.SetParameterValue("RTSingleOcc", Reports.DailyReportRTSingleOcc(CDate(Trim$(txtDayOf.Text))))
        oRepDoc.SetParameterValue("RTDoubleOcc", Reports.DailyReportRTDoubleOcc(CDate(Trim$(txtDayOf.Text))))

        ' changes for revised tax detail report
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & Globals.VM_Date._Now, "AccNADRRevTaxDtl.rpt")
        ' The tax detail subreport receives the same header, date, clerk, location, date-format
        ' and currency values as the main report.
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text, "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text, "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn, "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation, "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "AccNADRRevTaxDtl.rpt")

        ' The five tax codes reach the subreport as TaxCode1 to TaxCode5, in the order they sit in
        ' the list.
        oRepDoc.SetParameterValue("TaxCode1", aryTaxCodes(0), "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("TaxCode2", aryTaxCodes(1), "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("TaxCode3", aryTaxCodes(2), "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("TaxCode4", aryTaxCodes(3), "AccNADRRevTaxDtl.rpt")
        oRepDoc.SetParameterValue("TaxCode5", aryTaxCodes(4), "AccNADRRevTaxDtl.rpt")

        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_RoomTax & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_ReportsRoomTax & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_RoomTax & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' RmTax=1 selects this report's recipients.
            m_dvEmail.RowFilter = "RmTax=1"
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_Room_A_Tax_Listing_for & " " & _
                    Trim$(txtDayOf.Text), _
                     m_sMsg_Room_A_Tax_Listing_for & " " & Trim$(txtDayOf.Text))
            Next
        End If

        If iNumCopies > 0 Then
            Dim PD As New PrintDialog
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then

                If PD.PrinterSettings.PrinterName = String.Empty Then
                    If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = PD.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' Credit-card transaction log with a summary subreport and a CRS prepaid deposit subreport.
    ''' The deposit table comes from usp_VM_CRSPrepaidDeposit, called with the audit day formatted
    ''' by VM_Date.ToSql inside quotes.
    ''' </summary>
    Private Sub PrintCCTrans(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpCCTrans As New DataTable
        Dim tmpCCTransSum As New DataTable
        Dim tmpCRDRPreDep As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        tmpCCTrans = Reports.DailyReportCCTrans(CDate(Trim$(txtDayOf.Text)))
        If tmpCCTrans.Rows.Count <= 0 Then Exit Sub
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRCCTrans", False, False)
        oRepDoc.SetDataSource(tmpCCTrans)
        ' The summary table is fetched only after the main table proved non-empty.
        tmpCCTransSum = Reports.DailyReportCCTransSummary(CDate(Trim$(txtDayOf.Text)))
        Dim oSb As ReportDocument = oRepDoc.OpenSubreport("AccNADRCCTransSum.rpt")
        oSb.SetDataSource(tmpCCTransSum)

        tmpCRDRPreDep = Globals.SQLServer.ExecSQLReturnDT("Exec usp_VM_CRSPrepaidDeposit '" & Globals.VM_Date.ToSql(CDate(Trim$(txtDayOf.Text))) & "' ", "NewTable")
        Dim oSb2 As ReportDocument = oRepDoc.OpenSubreport("CRSPrepDep.rpt")
        oSb2.SetDataSource(tmpCRDRPreDep)


        ' This report takes its location label from Translate_sStr, with no fallback to the
        ' English word.
        Dim sReportLocation As String = Globals.Translate.Translate_sStr("ACCOUNTING", False)
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        ' The deposit section is shown only with the licence flag and at least one deposit row.
        ' And evaluates both sides, which costs nothing here because the rows were already
        ' fetched.
        If (Globals.LicenseKey.CRBestWestern2 And tmpCRDRPreDep.Rows.Count > 0) Then
            oRepDoc.SetParameterValue("ShowCRSPrepDep", 1)
        Else
            oRepDoc.SetParameterValue("ShowCRSPrepDep", 0)
        End If

        ' ShowCCMain is always 1 from this form.
        oRepDoc.SetParameterValue("ShowCCMain", 1)
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "AccNADRCCTransSum.rpt")
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "AccNADRCCTransSum.rpt")

        ' CRS Prepaid Deposit translation
        oRepDoc.SetParameterValue("Title", Globals.Translate.Translate_sStr("CRS Prepaid Deposit", False), "CRSPrepDep.rpt")
        ' The deposit subreport's title is translated, and it gets the same currency symbol and
        ' date format as the main report.
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "CRSPrepDep.rpt")
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "CRSPrepDep.rpt")

        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_CCTrans & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_CCTrans & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_CCTrans & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' CC=1 selects this report's recipients.
            m_dvEmail.RowFilter = "CC=1"
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_CC_Transaction_Log_for & " " & _
                    Trim$(txtDayOf.Text), _
                     m_sMsg_CC_Transaction_Log_for & " " & Trim$(txtDayOf.Text))
            Next
        End If

        If iNumCopies > 0 Then
            Dim PD As New PrintDialog
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If PD.PrinterSettings.PrinterName = String.Empty Then
                    If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = PD.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' Builds the main daily report: a statistics recap with five subreports (detail listing, its
    ''' summary, deposit totals, ledger summary and exempt revenue). The subreport file names sit in
    ''' locals, so the same string opens each subreport and addresses its parameters.
    ''' </summary>
    Private Sub PrintDailyReport(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)

        Dim sDetailListing As String = "AccNADRDetailListing.rpt"
        Dim sDetailListingSum As String = "AccNADRDetailListingSum.rpt"
        Dim sDepTotals As String = "AccNADRDepTotals.rpt"
        Dim sGenLedSum As String = "AccNADRLedgerSum.rpt"
        Dim sExemptRev As String = "AccNADRExemptRev.rpt"

        Dim tmpStatRecap As DataTable
        Dim tmpDetailListing As DataTable
        Dim tmpDetailListingSum As DataTable
        Dim tmpDepTotals As DataTable
        Dim tmpGeneralLedger As DataTable
        Dim tmpExemptRev As DataTable

        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        ' The currency setting goes both to several queries and to the VarFmt parameter of the
        ' main report and three subreports, so data and layout use one format.
        Dim iVarFormat As Integer = Globals.CurrencySetting
        Dim iReportDate As Date = CDate(Trim$(txtDayOf.Text))

        tmpStatRecap = Reports.DailyReportStatRecap(iReportDate, iVarFormat)
        ' The guest ledger opening and closing balances and the city ledger opening balance are
        ' computed before the empty check. These queries therefore run even when the recap has no
        ' rows.
        Dim dOpeningBalanceGL As Decimal = Reports.DailyReportDetailGuestLedOpeningBalance(iReportDate)
        Dim dClosingBalanceGL As Decimal = Reports.DailyReportDetailGuestLedClosingBalance(iReportDate)
        Dim dOpeningBalanceCL As Decimal = Reports.DailyReportCityLedOpenBal(iReportDate, "D1")
        ' System switch passed as SuppressMtdYtd to the main report and to four subreports: detail
        ' listing, its summary, deposit totals and exempt revenue.
        Dim bSuppressMtdYtd As Boolean = Reports.GetSysParameterSuppressMtdYtd()

        ' The recap table decides everything: with no rows, nothing is built, printed or mailed.
        If tmpStatRecap.Rows.Count <= 0 Then Exit Sub
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRStatRecap", False, False)
        oRepDoc.SetDataSource(tmpStatRecap)

        ' The five subreport tables are fetched only after the recap proved non-empty.
        tmpDetailListing = Reports.DailyReportDetailListing(iReportDate, iVarFormat)
        tmpDetailListingSum = Reports.DailyReportDetailListingSummary(iReportDate, iVarFormat)
        tmpDepTotals = Reports.DailyReportDepositTotals(iReportDate)
        tmpGeneralLedger = Reports.DailyReportLedgerSummary(iReportDate)
        tmpExemptRev = Reports.DailyReportExemptRevenueSummary(iReportDate, iVarFormat)

        ' ItalyStatReport runs for the audit day only when isItalyLocal is set, before the
        ' subreports are bound.
        If isItalyLocal Then
            Reports.ItalyStatReport(iReportDate)
        End If

        oRepDoc.OpenSubreport(sDetailListing).SetDataSource(tmpDetailListing)
        oRepDoc.OpenSubreport(sDetailListingSum).SetDataSource(tmpDetailListingSum)
        oRepDoc.OpenSubreport(sDepTotals).SetDataSource(tmpDepTotals)
        oRepDoc.OpenSubreport(sGenLedSum).SetDataSource(tmpGeneralLedger)
        oRepDoc.OpenSubreport(sExemptRev).SetDataSource(tmpExemptRev)

        ' The daily report uses the fixed English location label, while most other reports here
        ' translate it.
        Const sReportLocation As String = "ACCOUNTING"

        ' main report changes
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        ' The main report shows start and end as the weekday name from Utility.GetDayOfWeek, a
        ' comma and the short date. The subreports get the raw textbox text instead.
        oRepDoc.SetParameterValue("StartDate", Utility.GetDayOfWeek(CDate(Trim$(txtDayOf.Text)), 1) & ", " & _
             CDate(Trim$(txtDayOf.Text)).ToShortDateString)
        oRepDoc.SetParameterValue("EndDate", Utility.GetDayOfWeek(CDate(Trim$(txtDayOf.Text)), 1) & ", " & _
             CDate(Trim$(txtDayOf.Text)).ToShortDateString)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        oRepDoc.SetParameterValue("SuppressMtdYtd", bSuppressMtdYtd)
        oRepDoc.SetParameterValue("VarFmt", iVarFormat)

        ' detail listing changes
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & Globals.VM_Date._Now, sDetailListing)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text, sDetailListing)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text, sDetailListing)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn, sDetailListing)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation, sDetailListing)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), sDetailListing)
        oRepDoc.SetParameterValue("SuppressMtdYtd", bSuppressMtdYtd, sDetailListing)
        ' The detail listing and its summary both receive the same three balances computed above.
        oRepDoc.SetParameterValue("OpeningBalanceGL", dOpeningBalanceGL, sDetailListing)
        oRepDoc.SetParameterValue("ClosingBalanceGL", dClosingBalanceGL, sDetailListing)
        oRepDoc.SetParameterValue("OpeningBalanceCL", dOpeningBalanceCL, sDetailListing)

        ' detail listing summary changes
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & Globals.VM_Date._Now, sDetailListingSum)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text, sDetailListingSum)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text, sDetailListingSum)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn, sDetailListingSum)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation, sDetailListingSum)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), sDetailListingSum)
        oRepDoc.SetParameterValue("SuppressMtdYtd", bSuppressMtdYtd, sDetailListingSum)
        oRepDoc.SetParameterValue("OpeningBalanceGL", dOpeningBalanceGL, sDetailListingSum)
        oRepDoc.SetParameterValue("ClosingBalanceGL", dClosingBalanceGL, sDetailListingSum)
        oRepDoc.SetParameterValue("OpeningBalanceCL", dOpeningBalanceCL, sDetailListingSum)

        ' deposit changes
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), sDepTotals)
        ' Deposit totals gets only currency, the suppress switch and, below, the warning flag.
        oRepDoc.SetParameterValue("SuppressMtdYtd", bSuppressMtdYtd, sDepTotals)

        ' general ledger changes
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), sGenLedSum)

        ' exempt revenue changes
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), sExemptRev)
        oRepDoc.SetParameterValue("SuppressMtdYtd", bSuppressMtdYtd, sExemptRev)

        ' General changes
        oRepDoc.SetParameterValue("VarFmt", iVarFormat, sDetailListing)
        oRepDoc.SetParameterValue("VarFmt", iVarFormat, sDetailListingSum)
        oRepDoc.SetParameterValue("VarFmt", iVarFormat, sExemptRev)

        ' added following logic to the daily report to properly generate the warning message about batches NOT being closed. 
        ' This information is printed if any errors occur that require the training user to perform settle functions.
        If (CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso Not CreditCard.IsBatchSettled(CDate(Me.txtDayOf.Text))) Then
            oRepDoc.SetParameterValue("Warning", 1, sDepTotals)
        Else
            oRepDoc.SetParameterValue("Warning", 0, sDepTotals)
        End If

        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_DailyReport & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_DailyReport & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_DailyReport & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' DailyRep=1 selects this report's recipients.
            m_dvEmail.RowFilter = "DailyRep=1"
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_Daily_Report_for & " " & _
                    Trim$(txtDayOf.Text), _
                     m_sMsg_Daily_Report_for & " " & Trim$(txtDayOf.Text))
            Next
        End If

        If iNumCopies > 0 Then
            Dim pd As New PrintDialog
            pd.Document = New Printing.PrintDocument
            pd.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If pd.PrinterSettings.PrinterName = String.Empty Then
                    If pd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = pd.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' General ledger journal for one day; the audit day is passed as both ends of the range.
    ''' </summary>
    Private Sub PrintGeneralLedgerJournal(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpGLReport As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        tmpGLReport = Reports.DailyReportGeneralLedger(CDate(Trim$(txtDayOf.Text)), CDate(Trim$(txtDayOf.Text)))
        If tmpGLReport.Rows.Count <= 0 Then Exit Sub

        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRGenLedger", False, False)
        oRepDoc.SetDataSource(tmpGLReport)
        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_ACCOUNTING")
        If sReportLocation.Length <= 0 Then
            sReportLocation = "ACCOUNTING"
        End If

        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)

        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_GLJournal & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_GLJournal & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_GLJournal & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' GL=1 selects this report's recipients.
            m_dvEmail.RowFilter = "GL=1"
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_GL_Journal_for & " " & _
                    Trim$(txtDayOf.Text), _
                     m_sMsg_GL_Journal_for & " " & Trim$(txtDayOf.Text))
            Next
        End If

        If iNumCopies > 0 Then
            Dim PD As New PrintDialog
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If PD.PrinterSettings.PrinterName = String.Empty Then
                    If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = PD.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' Market segment sales report. The TaxInclusive value in the first row of the system
    ''' parameters sets the tax flag passed to the query: tax-inclusive gives 0, otherwise 1. The
    ''' comparison of that Object with True is done late-bound.
    ''' </summary>
    Private Sub PrintMarketSegment(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpDailyReport As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        Dim iIsTax As Integer
        Dim boTaxIncl As Object = Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxInclusive")
        If boTaxIncl = True Then
            iIsTax = 0
        Else : iIsTax = 1
        End If
        tmpDailyReport = Reports.DailyReportSalesMktSeg(CDate(Trim$(txtDayOf.Text)), iIsTax)
        If tmpDailyReport.Rows.Count <= 0 Then Exit Sub
        ' The same AccNADRSalesHistory template serves market segment, reason for stay and
        ' referral; only the data and the Title parameter differ.
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRSalesHistory", False, False)
        oRepDoc.SetDataSource(tmpDailyReport)

        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_ACCOUNTING")
        If sReportLocation.Length <= 0 Then
            sReportLocation = "ACCOUNTING"
        End If
        ' The title is translated with an English fallback, in the same way as the location label.
        Dim sReportTitle As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_Market Segment Report")
        If sReportTitle.Length <= 0 Then
            sReportTitle = "Market Segment Report"
        End If

        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("Title", sReportTitle)
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_MktSeg & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_MktSeg & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_MktSeg & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' MktSeg=1 selects this report's recipients.
            m_dvEmail.RowFilter = "MktSeg=1"
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_Market_Segment_for & " " & _
                    Trim$(txtDayOf.Text), _
                     m_sMsg_Market_Segment_for & " " & Trim$(txtDayOf.Text))
            Next
        End If

        If iNumCopies > 0 Then
            Dim PD As New PrintDialog
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If PD.PrinterSettings.PrinterName = String.Empty Then
                    If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = PD.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' Reason-for-stay sales report. It is built like the market segment report, including the tax
    ''' flag, but its title is a fixed English string.
    ''' </summary>
    Private Sub PrintReasonForStay(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpDailyReport As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        Dim iIsTax As Integer
        Dim boTaxIncl As Object = Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxInclusive")
        If boTaxIncl = True Then
            iIsTax = 0
        Else : iIsTax = 1
        End If
        tmpDailyReport = Reports.DailyReportSalesReasonForStay(CDate(Trim$(txtDayOf.Text)), iIsTax)
        If tmpDailyReport.Rows.Count <= 0 Then Exit Sub
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRSalesHistory", False, False)
        oRepDoc.SetDataSource(tmpDailyReport)

        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_ACCOUNTING")
        If sReportLocation.Length <= 0 Then
            sReportLocation = "ACCOUNTING"
        End If
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        oRepDoc.SetParameterValue("Title", "Reason For Stay Report")
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_ReasonForStay & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_ReasonForStay & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_ReasonForStay & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' RFS=1 selects this report's recipients.
            m_dvEmail.RowFilter = "RFS=1"
            ' The hotel name and the day are read once before the loop, not once per recipient.
            Dim sHotelName As String = Utility.GetHotelName
            Dim sInitDate As String = Trim$(txtDayOf.Text)
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    sHotelName & " - " & m_sMsg_Night_Audit_Report_Reason_For_Stay_for & " " & _
                    sInitDate, _
                     m_sMsg_Reason_For_Stay_for & " " & sInitDate)
            Next
        End If

        If iNumCopies > 0 Then
            Dim pd As New PrintDialog
            pd.Document = New Printing.PrintDocument
            pd.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If pd.PrinterSettings.PrinterName = String.Empty Then
                    If pd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = pd.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
        Globals.DeviceServer.MySleep(15000)
    End Sub

    ''' <summary>
    ''' Referral sales report, the last one in the batch. TaxInclusive is converted with CBool
    ''' rather than compared as an Object, which gives the same 0/1 flag. No pause follows it, so
    ''' the batch ends as soon as printing returns.
    ''' </summary>
    Private Sub PrintReferralMethod(ByVal iNumCopies As Integer, ByVal iFormat As Integer, ByVal bEMail As Boolean)
        Dim tmpDailyReport As New DataTable
        If iNumCopies = 0 AndAlso Not bEMail Then Exit Sub
        Dim iIsTax As Integer
        If CBool(Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxInclusive")) Then
            iIsTax = 0
        Else : iIsTax = 1
        End If
        tmpDailyReport = Reports.DailyReportSalesReferral(CDate(Trim$(txtDayOf.Text)), iIsTax)
        If tmpDailyReport.Rows.Count <= 0 Then Exit Sub
        Dim oRepDoc As ReportDocument = ReportFactory.Get("AccNADRSalesHistory", False, False)
        oRepDoc.SetDataSource(tmpDailyReport)

        Dim sReportLocation As String = Globals.Translate.TranslatePhrase(Nothing, "sStr_ACCOUNTING")
        If sReportLocation.Length <= 0 Then
            sReportLocation = "ACCOUNTING"
        End If
        oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        oRepDoc.SetParameterValue("StartDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("EndDate", txtDayOf.Text)
        oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        oRepDoc.SetParameterValue("ReportLocation", sReportLocation)
        ' The title is a fixed English string, like the one for reason for stay.
        oRepDoc.SetParameterValue("Title", "Referral Code Report")
        oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
        If bEMail Then
            Dim sFile As String = ""
            Select Case iFormat
                Case 0
                    sFile = Utility.VM_ReportPath & m_sMsg_Referrals & ".pdf"
                    oRepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                Case 1
                    sFile = Utility.VM_ReportPath & m_sMsg_Referrals & ".doc"
                    oRepDoc.ExportToDisk(ExportFormatType.WordForWindows, sFile)
                Case 2
                    sFile = Utility.VM_ReportPath & m_sMsg_Referrals & ".xls"
                    oRepDoc.Export(GetExcelExportOptions(sFile))
            End Select
            m_dvEmail.RowStateFilter = DataViewRowState.CurrentRows
            ' RefCode=1 selects this report's recipients.
            m_dvEmail.RowFilter = "RefCode=1"
            For Each oRowView As DataRowView In m_dvEmail
                EmailReport(sFile, oRowView.Item("EmailAdd"), _
                    Utility.GetHotelName & " - " & m_sMsg_Night_Audit_Report_Referral_Method_for & " " & _
                    Trim$(txtDayOf.Text), _
                     m_sMsg_Referral_Method_for & " " & Trim$(txtDayOf.Text))
            Next
        End If

        If iNumCopies > 0 Then
            Dim PD As New PrintDialog
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
            If oRepDoc.PrintOptions.PrinterName = "" Then
                If PD.PrinterSettings.PrinterName = String.Empty Then
                    If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newPrinter As String = PD.PrinterSettings.PrinterName
                        oRepDoc.PrintOptions.PrinterName = newPrinter
                        oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                    End If
                Else
                    oRepDoc.PrintOptions.PrinterName = PD.PrinterSettings.PrinterName
                    oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
                End If
            Else
                oRepDoc.PrintToPrinter(iNumCopies, True, 1, 999)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds export options for an Excel file at the given path with default Excel format
    ''' settings. Format index 2 exports through these options with Export, while PDF and Word use
    ''' ExportToDisk.
    ''' </summary>
    Public Function GetExcelExportOptions(ByVal exportPath As String) As ExportOptions
        Dim exportOpts As New ExportOptions
        Dim diskOpts As New DiskFileDestinationOptions
        Dim excelOpts As New ExcelFormatOptions

        diskOpts.DiskFileName = exportPath
        exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
        exportOpts.ExportFormatType = ExportFormatType.Excel
        exportOpts.ExportDestinationOptions = diskOpts
        exportOpts.ExportFormatOptions = excelOpts

        Return exportOpts
    End Function

    ''' <summary>
    ''' Prints the Italian fiscal documents for the audit day on demand, outside the batch. Three
    ''' table-valued functions supply the detail, a summary by type and rate, and totals by rate.
    ''' Each is called with the day as yyyy-MM-dd, so the SQL literal does not depend on the display
    ''' culture. Nothing happens when the detail has no rows, and nothing is mailed.
    ''' </summary>
    Private Sub pbDocumentiFiscali_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDocumentiFiscali.Click
        Dim oRepDoc As ReportDocument
        Dim PD As New PrintDialog
        Dim sSql As String = ""

        sSql = "Select * From dbo.udf_VM_ItalyFiscalDocuments('" & Format(CDate(txtDayOf.Text), "yyyy-MM-dd") & "') Order By InvoiceType, InvoiceNumber, TaxRate"
        Dim tmpDailyReport As DataTable = Globals.SQLServer.ExecSQLReturnDT(sSql, "NewTable")

        If tmpDailyReport.Rows.Count > 0 Then
            oRepDoc = ReportFactory.Get("ItalyFiscalDocuments", False, False)
            oRepDoc.SetDataSource(tmpDailyReport)

            ' The summary and total queries run only when the detail query returned rows.
            sSql = "Select * From dbo.udf_VM_ItalyFiscalDocSummary('" & Format(CDate(txtDayOf.Text), "yyyy-MM-dd") & "') Order By InvoiceType, TaxRate"
            Dim tmpSummaryReport As DataTable = Globals.SQLServer.ExecSQLReturnDT(sSql, "NewTable")
            Dim summaryReportDocument As ReportDocument = oRepDoc.OpenSubreport("ItalyFiscalDocSummary.rpt")
            summaryReportDocument.SetDataSource(tmpSummaryReport)

            sSql = "Select * From dbo.udf_VM_ItalyFiscalDocTotal('" & Format(CDate(txtDayOf.Text), "yyyy-MM-dd") & "') Order By TaxRate"
            Dim tmpTotalReport As DataTable = Globals.SQLServer.ExecSQLReturnDT(sSql, "NewTable")
            Dim totalReportDocument As ReportDocument = oRepDoc.OpenSubreport("ItalyFiscalDocTotal.rpt")
            totalReportDocument.SetDataSource(tmpTotalReport)


            oRepDoc.SetParameterValue("Title", "Documenti Fiscali")
            oRepDoc.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
            oRepDoc.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            oRepDoc.SetParameterValue("ReportLocation", "Accounting")
            oRepDoc.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
            ' DateRange shows the single day in the VM short-date format.
            oRepDoc.SetParameterValue("DateRange", Format(CDate(txtDayOf.Text), Globals.VM_Date.VM_DateInfo.dtShortFormat))
            oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))

            ' changes to subreport "ItalyFiscalDocSummary.rpt"
            oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "ItalyFiscalDocSummary.rpt")

            ' changes to subreport "ItalyFiscalDocTotal.rpt"
            oRepDoc.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "ItalyFiscalDocTotal.rpt")

            ' The print dialog is always shown. Copies, collation and printer name are copied into
            ' new settings and printed with default page settings.
            PD.Document = New Printing.PrintDocument
            PD.PrinterSettings = New Printing.PrinterSettings
            If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim newPrinterSettings As New Printing.PrinterSettings
                newPrinterSettings.Copies = PD.PrinterSettings.Copies
                newPrinterSettings.Collate = PD.PrinterSettings.Collate
                newPrinterSettings.PrinterName = PD.PrinterSettings.PrinterName
                Dim newPageSettings As New Printing.PageSettings
                ' The False argument keeps the report's own page settings instead of reformatting
                ' them to the printer.
                oRepDoc.PrintToPrinter(newPrinterSettings, newPageSettings, False)
            End If
            ' The report is closed and its data source cleared whether the dialog was confirmed or
            ' cancelled.
            oRepDoc.Close()
            oRepDoc.SetDataSource(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Exports the accommodation report for a range chosen in FrmAccNig_DateRange, which opens
    ''' preset to the previous calendar month. Subtracting today's day number gives the last day of
    ''' the previous month, held in monthBegin. Subtracting that month's length minus one then gives
    ''' its first day. For example, on day 15 after a 30-day month, monthBegin is 15 days back and
    ''' startDate 29 days before that.
    ''' </summary>
    Private Sub btnSwedishAccomodation_Click(sender As Object, e As EventArgs) Handles btnSwedishAccomodation.Click

        Dim swedishAccomodationExport = New BelroVan.Reporting.Sweden.SwedishAccomodationExport
        Dim today = Utility.AccountingTimeStamp()
        Dim monthBegin = today.AddDays(-1 * today.Day)
        Dim monthLenght = System.DateTime.DaysInMonth(monthBegin.Year, monthBegin.Month)
        Dim startDate = monthBegin.AddDays(-1 * monthLenght + 1)
        Dim defaultRange = New BelroVan.[Shared].Contracts.DateRange()

        defaultRange.StartDate = startDate
        defaultRange.EndDate = monthBegin

        Dim frm = New FrmAccNig_DateRange(defaultRange)
        frm.ShowDialog()

        ' Export and the success message happen only when the dialog returns OK. An exception from
        ' Export is not caught here.
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            swedishAccomodationExport.Export(frm.Dates.StartDate, frm.Dates.EndDate)
            MsgBox("Successfully exported Accomodation Report!")
        End If

    End Sub

    ''' <summary>
    ''' Shows the accommodation button only when the first property-info row has Country 142. With
    ''' no table, no rows or a null Country, the button keeps its current visibility. Public, and
    ''' called from Load.
    ''' </summary>
    Public Sub SetSwedishAccomodationReportVisibility()
        Dim dt = Globals.Tables.PropertyInfo("")
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("Country")) Then
            Dim countryCode = CInt(dt.Rows(0)("Country"))
            btnSwedishAccomodation.Visible = countryCode = 142
        End If

    End Sub

    ''' <summary>
    ''' View icon for code 18. Load shows it only under the licence flag tested there.
    ''' </summary>
    Private Sub pbLORDATIXElite_Click(sender As Object, e As EventArgs) Handles pbLORDATIXElite.Click
        If Me.ParentForm.Name = "frmAccounting" Then
            CType(Me.ParentForm, frmAccounting).ReportDate = CType(txtDayOf.Text, Date)
            CType(Me.ParentForm, frmAccounting).NAReport = 18  'LORDATIX_ELITE
        Else
            If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenForm(eNAReport.LORDATIX_ELITE)
        End If
    End Sub
End Class
