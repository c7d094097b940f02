' Shows and records operator cash-out figures and the operator transaction log for an audit date,
' in front-office or night-audit modes chosen through Mode. Assigning Mode rebuilds the operator,
' account type, account code and category combos and then calls RefreshForm, which reads cash-out
' rows from Business.NightAudit, pairs each operator's REPORTED and SYSTEM cash, check and card
' amounts, writes some of them back with UpdateOTCashOut, and reloads the transaction log.
' SetFilter narrows that log through its DataView from the combo selections, and the grid setup
' routines lay out columns by position. Shared state includes mstrOperFilter and mint1stEmpID, set
' when several operators are picked, and mblnLoading, which stops the date picker from refreshing
' while controls are bound. Printing builds cash-out or log reports from the same selections, and
' leaving or closing the form can advance the night audit status.
Option Compare Text

Public Class frmAccNig_OpeTra
    ''' <summary>
    ''' Transaction log for the audit date; SetFilter narrows what is shown through its
    ''' DefaultView.RowFilter rather than by reloading.
    ''' </summary>
    Private mdtTransDetail As DataTable
    ''' <summary>
    ''' Per-operator cash-out rows with PostedByID, Type (REPORTED or SYSTEM) and Cash, Checks and
    ''' Cards columns, read only in the night-audit modes.
    ''' </summary>
    Private mdtCashOut As DataTable
    ''' <summary>
    ''' Reused for two shapes: the totals block from GetOTCashOutTotal, or, when several operators
    ''' are chosen, the full per-operator table from GetOTCashOut.
    ''' </summary>
    Private mdtCashOutTotal As DataTable
    ''' <summary>
    ''' Operator list bound to cboOperators; ID 0 is the ALL entry and, in FO_OCO only, ID 9999 is
    ''' the MULTIPLE entry.
    ''' </summary>
    Private marrOperators As ArrayList
    Private marrAcctCodes As ArrayList
    Private marrAcctType As ArrayList
    Private marrCategory As ArrayList
    ''' <summary>
    ''' Starts True so nothing reacts to control changes during construction; MyFormNew clears it
    ''' once the date is set.
    ''' </summary>
    Private mblnLoading As Boolean = True
    ''' <summary>
    ''' Until Mode is assigned this holds the enum's zero value, FO_OCO.
    ''' </summary>
    Private mintMode As OCOMode
    ''' <summary>
    ''' Only read when Mode is assigned, to preselect the operator in the front-office modes, so
    ''' EmpID must be set before Mode.
    ''' </summary>
    Private mintEmpID As Integer = 0
    ''' <summary>
    ''' First operator ID in mstrOperFilter when MULTIPLE is chosen, otherwise 0; RefreshForm and
    ''' btnPrint_Click treat that operator's reported figures as the ones entered.
    ''' </summary>
    Private mint1stEmpID As Integer = 0
    ''' <summary>
    ''' True in the cash-out modes: limits the account combos to OCO=1 entries and is passed negated
    ''' to GetOTTransLog.
    ''' </summary>
    Private mblnOCO As Boolean = False
    ''' <summary>
    ''' Comma-separated operator IDs picked through frmOperSelect, e.g. "5,12"; empty unless
    ''' MULTIPLE was chosen in FO_OCO.
    ''' </summary>
    Private mstrOperFilter As String = ""
    ''' <summary>
    ''' Read once in the constructor; only CanViewSatDetails uses it, to decide whether the SAT
    ''' column shows.
    ''' </summary>
    Private _isMexTax As Boolean
    ''' <summary>
    ''' Raised through sbLoadCashDtl when a log row with a usable folio is double-clicked, carrying
    ''' the folio ID, type and status.
    ''' </summary>
    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' Captions and messages used by the grids, combos and double-click handler; being public
    ''' fields, they can be reassigned before the form uses them.
    ''' </summary>
    Public m_sMsg_OPERATOR_CASH_OUT As String = "OPERATOR CASH OUT"
    Public m_sMsg_OPERATOR_TRANSACTIONS As String = "OPERATOR TRANSACTIONS"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_MULTIPLE As String = "MULTIPLE"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_AMOUNT As String = "AMOUNT"
    Public m_sMsg_ADJUSTED As String = "ADJUSTED"
    Public m_sMsg_ORIG_DATE As String = "ORIG DATE"
    Public m_sMsg_FROM As String = "FROM"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_ACCOUNT_INFO As String = "ACCOUNT INFO"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_TIME As String = "TIME"
    Public m_sMsg_CASH As String = "CASH"
    Public m_sMsg_CHECKS As String = "CHECKS"
    Public m_sMsg_CARDS As String = "CARDS"
    Public m_sMsg_SUB_TOTAL As String = "SUB TOTAL"
    Public m_sMsg_Cannot_view_Folio_Detail_if_not_Checked_In_or_Checked_Out As String = "Cannot view Folio Detail if not Checked In or Checked Out!"
    Public m_sMsg_VD As String = "VD"

    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As BelroVan.Controls.CasFolioEventArgs)

    ''' <summary>
    ''' After construction only the audit date is set; nothing else is loaded until Mode is
    ''' assigned, and EmpID must be assigned first for the operator preselection to take effect.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Translation runs before MyFormNew, so the date format and value that MyFormNew applies
        ' are not overwritten by it.
        BelroVan.Business.Globals.Translate.TranslateForm(Me)
        MyFormNew()
        _isMexTax = BelroVan.Business.Globals.Country.IsMexicoLocal()
    End Sub

    ''' <summary>
    ''' Stores the value only; it has no visible effect until the next assignment of Mode.
    ''' </summary>
    Public Property EmpID() As Integer
        Get
            EmpID = mintEmpID
        End Get
        Set(ByVal Value As Integer)
            mintEmpID = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting Mode drives the whole load: the operator combo is bound first because RefreshForm
    ''' reads cboOperators, the account type combo before the category combo because
    ''' LoadPostingTypeCombo reads cboAcctType, and RefreshForm last.
    ''' </summary>
    Public Property Mode() As OCOMode
        Get
            Mode = mintMode
        End Get
        Set(ByVal Value As OCOMode)
            mintMode = Value

            ' get the operator combo to initialize
            LoadOperatorCombos()

            ' NA_Rpt_OCO and NA_Rpt_TransLog have no case here, so for them the group caption,
            ' date picker and panels stay as they were and mblnOCO keeps its previous value.
            Select Case mintMode
                ' Front-office cash-out: the date is fixed, the entry panel is shown with editable
                ' reported boxes, and the form is resized to fit the entry layout.
                Case OCOMode.FO_OCO
                    grpOperator.Text = m_sMsg_OPERATOR_CASH_OUT
                    mblnOCO = True
                    dtpAuditDate.Enabled = False
                    grpOCOEntry.BringToFront()
                    txtRepCash.ReadOnly = False
                    txtRepChecks.ReadOnly = False
                    txtRepCards.ReadOnly = False
                    Me.Size = New System.Drawing.Size(919, 611)
                    cboOperators.Enabled = True
                    ' Preselects the given employee; RefreshForm later makes the reported boxes
                    ' read-only again if this resolves to ALL (0).
                    cboOperators.SelectedValue = mintEmpID
                Case OCOMode.FO_TransLog
                    grpOperator.Text = m_sMsg_OPERATOR_TRANSACTIONS
                    mblnOCO = False
                    dtpAuditDate.Enabled = False
                    grpOCOEntry.BringToFront()
                    txtRepCash.ReadOnly = True
                    txtRepChecks.ReadOnly = True
                    txtRepCards.ReadOnly = True
                    ' The log view is locked to this employee because the combo is disabled on the
                    ' next line.
                    cboOperators.SelectedValue = mintEmpID
                    cboOperators.Enabled = False
                    Me.Size = New System.Drawing.Size(919, 611)
                ' Night-audit modes leave the operator unselected and let the audit date be
                ' changed, showing the read-only cash-out grids instead of the entry boxes.
                Case OCOMode.NA_OCO
                    grpOperator.Text = m_sMsg_OPERATOR_CASH_OUT
                    mblnOCO = True
                    dtpAuditDate.Enabled = True
                    grpOCODisplay.BringToFront()
                    cboOperators.Enabled = True
                Case OCOMode.NA_TransLog
                    grpOperator.Text = m_sMsg_OPERATOR_TRANSACTIONS
                    mblnOCO = False
                    dtpAuditDate.Enabled = True
                    grpOCODisplay.BringToFront()
                    cboOperators.Enabled = True
            End Select

            ' load form values
            LoadAcctCodeCombos(mblnOCO)
            ' Called after LoadAcctCodeCombos so cboAcctType is already bound with ALL selected,
            ' which leaves the category list unfiltered by type.
            LoadPostingTypeCombo(mblnOCO)
            RefreshForm()
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the operator list for the current mode; 0 and 9999 are sentinel IDs that
    ''' RefreshForm, SetFilter and the operator handler check for.
    ''' </summary>
    Private Sub LoadOperatorCombos()
        ' get the operator combo to initialize
        Select Case mintMode
            Case OCOMode.FO_OCO
                marrOperators = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_Operators", "ComboDescription", "EmployeeID", "", "", "", "", True)
                ' ALL is inserted at index 0 so it is the default selection and its ID 0 means no
                ' operator filter.
                marrOperators.Insert(0, New BelroVan.Business.ComboArray(" -   " & m_sMsg_ALL & "  - ", 0))
                ' MULTIPLE is offered only in FO_OCO; choosing it opens frmOperSelect in
                ' cboOperators_SelectedIndexChanged.
                marrOperators.Insert(1, New BelroVan.Business.ComboArray(" - " & m_sMsg_MULTIPLE & " - ", 9999))
                cboOperators.DataSource = marrOperators
                cboOperators.ValueMember = "ID"
                cboOperators.DisplayMember = "Description"
            Case Else
                marrOperators = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_Operators", "ComboDescription", "EmployeeID", "", "", "", "", True)
                marrOperators.Insert(0, New BelroVan.Business.ComboArray(" -  " & m_sMsg_ALL & "  - ", 0))
                cboOperators.DataSource = marrOperators
                cboOperators.ValueMember = "ID"
                cboOperators.DisplayMember = "Description"
        End Select
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Night-audit modes reload and, for NA_OCO, rewrite every operator's cash-out before binding
    ''' the grids; front-office modes fill the six amount boxes and differences for ALL, one
    ''' operator or several; every mode then reloads the transaction log and reapplies the filter.
    ''' </summary>
    Sub RefreshForm()
        ' called to get the current form data
        Dim drOCO As DataRow
        Dim i As System.Int32
        Dim intEmpID As Integer
        Dim decC As Decimal = 0
        Dim decCh As Decimal = 0
        Dim decCa As Decimal = 0
        Dim decSC As Decimal = 0
        Dim decSCh As Decimal = 0
        Dim decSCa As Decimal = 0
        Dim decPC As Decimal = 0
        Dim decPCh As Decimal = 0
        Dim decPCa As Decimal = 0

        Select Case mintMode
            Case OCOMode.NA_OCO, OCOMode.NA_TransLog
                'get the cash out data
                mdtCashOut = Business.NightAudit.GetOTCashOut(dtpAuditDate.Value)
                If mintMode = OCOMode.NA_OCO Then
                    ' Seeds intEmpID with the first row's operator so the grouping loop below
                    ' knows which operator it is collecting; an empty table skips the loop and
                    ' writes nothing.
                    i = 0
                    If mdtCashOut.Rows.Count > 0 Then
                        drOCO = mdtCashOut.Rows(i)
                        intEmpID = drOCO.Item("PostedByID")
                    End If
                    ' Rows are grouped by runs of equal PostedByID, so one operator's rows must be
                    ' adjacent. E.g. rows (5 REPORTED 100/0/20), (5 SYSTEM 90/0/20), (7 SYSTEM
                    ' 40/10/0) give one update for 5 with 100,0,20,90,0,20 and one for 7 with
                    ' 0,0,0,40,10,0.
                    Do While i <= mdtCashOut.Rows.Count - 1
                        drOCO = mdtCashOut.Rows(i)
                        ' Each row assigns rather than adds, so if a run held two rows of the same
                        ' type the later one's amounts are the ones written.
                        Select Case UCase(drOCO.Item("Type"))
                            Case "REPORTED"
                                decC = drOCO.Item("Cash")
                                decCh = drOCO.Item("Checks")
                                decCa = drOCO.Item("Cards")
                            Case "SYSTEM"
                                decSC = drOCO.Item("Cash")
                                decSCh = drOCO.Item("Checks")
                                decSCa = drOCO.Item("Cards")
                        End Select

                        ' Looks one row ahead so the end of the current operator's run can be
                        ' detected before the next row is processed.
                        i = i + 1
                        If i <= mdtCashOut.Rows.Count - 1 Then
                            drOCO = mdtCashOut.Rows(i)
                        End If

                        ' OrElse stops the PostedByID comparison once past the last row, where
                        ' drOCO still points at the final row.
                        If i > mdtCashOut.Rows.Count - 1 OrElse CInt(drOCO.Item("PostedByID")) <> intEmpID Then
                            'update the cashout data
                            Business.NightAudit.UpdateOTCashOut(dtpAuditDate.Value, intEmpID, decC, decCh, decCa, decSC, decSCh, decSCa)

                            'reset the counters
                            decC = 0
                            decCh = 0
                            decCa = 0
                            decSC = 0
                            decSCh = 0
                            decSCa = 0
                            ' Only picks up the next operator when a row exists; after the last
                            ' run intEmpID is left unchanged and the loop ends.
                            If i <= mdtCashOut.Rows.Count - 1 Then
                                intEmpID = drOCO.Item("PostedByID")
                            End If
                        End If
                    Loop
                End If

                'display the cash out report
                grdCashOut.DataSource = mdtCashOut

                'get the cash out total data block
                mdtCashOutTotal = Business.NightAudit.GetOTCashOutTotal(dtpAuditDate.Value, 0)
                ' Passes operator 0, the same value ALL uses in the front-office path, so this
                ' block covers all operators.
                grdCashOutTotal.DataSource = mdtCashOutTotal

                'display the totals report
                SetupCashOutGrids()
            ' Clearing the six boxes first means an operator with no rows, or a type missing from
            ' the result, shows zero.
            Case OCOMode.FO_OCO, OCOMode.FO_TransLog
                txtRepCash.Value = 0
                txtRepChecks.Value = 0
                txtRepCards.Value = 0
                txtSysCash.Value = 0
                txtSysChecks.Value = 0
                txtSysCards.Value = 0

                ' 0 (ALL) and any single operator ID take the totals query; 9999 (MULTIPLE) and
                ' anything outside that range take the per-operator branch.
                If cboOperators.SelectedValue >= 0 AndAlso cboOperators.SelectedValue < 9999 Then
                    'get the cash out for one operator or all operators
                    mdtCashOutTotal = Business.NightAudit.GetOTCashOutTotal(dtpAuditDate.Value, cboOperators.SelectedValue)
                    ' ALL shows combined figures, so the reported boxes are locked; a single
                    ' operator's reported figures can be edited.
                    If cboOperators.SelectedValue = 0 Then
                        txtRepCash.ReadOnly = True
                        txtRepChecks.ReadOnly = True
                        txtRepCards.ReadOnly = True
                    Else
                        txtRepCash.ReadOnly = False
                        txtRepChecks.ReadOnly = False
                        txtRepCards.ReadOnly = False
                    End If

                    ' The local sums are filled as well as the boxes because the difference boxes
                    ' below are computed from them.
                    For Each drOCO In mdtCashOutTotal.Rows
                        Select Case UCase(drOCO.Item("Type"))
                            Case "REPORTED"
                                decC = drOCO.Item("Cash")
                                decCh = drOCO.Item("Checks")
                                decCa = drOCO.Item("Cards")
                                txtRepCash.Value = drOCO.Item("Cash")
                                txtRepChecks.Value = drOCO.Item("Checks")
                                txtRepCards.Value = drOCO.Item("Cards")
                            Case "SYSTEM"
                                decSC = drOCO.Item("Cash")
                                decSCh = drOCO.Item("Checks")
                                decSCa = drOCO.Item("Cards")
                                txtSysCash.Value = drOCO.Item("Cash")
                                txtSysChecks.Value = drOCO.Item("Checks")
                                txtSysCards.Value = drOCO.Item("Cards")
                        End Select
                    Next
                Else
                    'get the total for the multiple operators
                    mdtCashOutTotal = Business.NightAudit.GetOTCashOut(dtpAuditDate.Value)
                    ' Reported figures stay editable for several operators because btnPrint_Click
                    ' saves them under the first chosen operator.
                    txtRepCash.ReadOnly = False
                    txtRepChecks.ReadOnly = False
                    txtRepCards.ReadOnly = False

                    ' Rows of operators not in mstrOperFilter are skipped entirely, so they affect
                    ' neither the sums nor any update.
                    For Each drOCO In mdtCashOutTotal.Rows
                        ' Both sides are wrapped in commas so only whole IDs match: with filter
                        ' "5,12" the text is ",5,12,", which contains ",12," but not ",2,".
                        If InStr("," & mstrOperFilter & ",", "," & CStr(drOCO.Item("PostedByID")) & ",", CompareMethod.Text) > 0 Then
                            Select Case UCase(drOCO.Item("Type"))
                                Case "REPORTED"
                                    ' Only the first chosen operator's REPORTED rows feed the
                                    ' displayed reported figures, and they are summed rather than
                                    ' replaced.
                                    If mint1stEmpID = CInt(drOCO.Item("PostedByID")) Then
                                        decC = decC + CDec(drOCO.Item("Cash"))
                                        decCh = decCh + CDec(drOCO.Item("Checks"))
                                        decCa = decCa + CDec(drOCO.Item("Cards"))
                                    Else
                                        ' For every other chosen operator, its SYSTEM amounts are
                                        ' looked up across the whole table; if it has several
                                        ' SYSTEM rows, the last one found is used.
                                        decPC = 0
                                        decPCh = 0
                                        decPCa = 0
                                        For Each drSys As DataRow In mdtCashOutTotal.Rows
                                            If CInt(drSys.Item("PostedByID")) = CInt(drOCO.Item("PostedByID")) AndAlso UCase(drSys.Item("Type")) = "SYSTEM" Then
                                                decPC = drSys.Item("Cash")
                                                decPCh = drSys.Item("Checks")
                                                decPCa = drSys.Item("Cards")
                                            End If
                                        Next
                                        ' An update is sent only when that operator has a non-zero
                                        ' reported cash, check or card amount.
                                        If CDec(drOCO.Item("Cash")) <> 0 OrElse CDec(drOCO.Item("Checks")) <> 0 OrElse CDec(drOCO.Item("Cards")) <> 0 Then
                                            ' decPC/decPCh/decPCa hold this operator's own SYSTEM
                                            ' row. The call passes Nothing for the reported
                                            ' amounts, and the held values are cleared afterwards
                                            ' so they are not reused for another operator.
                                            Business.NightAudit.UpdateOTCashOut(dtpAuditDate.Value, drOCO.Item("PostedByID"), Nothing, Nothing, Nothing, decPC, decPCh, decPCa)
                                        End If
                                        decPC = 0
                                        decPCh = 0
                                        decPCa = 0
                                    End If
                                ' SYSTEM rows of every chosen operator are summed, so the system
                                ' boxes show the combined total. E.g. operator 5 reported cash 100
                                ' and system cash 90, operator 12 system cash 30: reported shows
                                ' 100, system 120, and the difference -20.
                                Case "SYSTEM"
                                    decSC = decSC + CDec(drOCO.Item("Cash"))
                                    decSCh = decSCh + CDec(drOCO.Item("Checks"))
                                    decSCa = decSCa + CDec(drOCO.Item("Cards"))
                                    ' Kept separately from the running sums. Each non-first
                                    ' REPORTED row reloads its own operator's system figures.
                                    decPC = drOCO.Item("Cash")
                                    decPCh = drOCO.Item("Checks")
                                    decPCa = drOCO.Item("Cards")
                            End Select
                        End If
                    Next

                    ' for multiple operators, hard code the reported values
                    txtRepCash.Value = decC
                    txtRepChecks.Value = decCh
                    txtRepCards.Value = decCa
                    txtSysCash.Value = decSC
                    txtSysChecks.Value = decSCh
                    txtSysCards.Value = decSCa
                End If

                ' Differences are reported minus system, formatted as currency; the TextChanged
                ' handlers below keep them current when the reported boxes are edited.
                txtDiffCash.Text = Format(decC - decSC, "C")
                txtDiffChecks.Text = Format(decCh - decSCh, "C")
                txtDiffCards.Text = Format(decCa - decSCa, "C")

        End Select

        'get the transaction detail
        mdtTransDetail = Business.NightAudit.GetOTTransLog(dtpAuditDate.Value, Not mblnOCO)
        ' Reloaded on every refresh in every mode, so any previous RowFilter is lost until
        ' SetFilter reapplies it.
        grdTransDetail.DataSource = mdtTransDetail
        ' Gives the first grid row extra height and word wrap; this assumes the grid has at least
        ' one row after binding.
        With grdTransDetail.Rows(0)
            .Height = 40
            .StyleDisplay.WordWrap = True
        End With
        ' Must follow the binding because SetFilter sets the filter on the new table's DefaultView
        ' and then lays out the grid's columns.
        SetFilter()

    End Sub

    ''' <summary>
    ''' Sets the picker's format and the current audit date with mblnLoading raised, so
    ''' dtpAuditDate_ValueChanged does not call RefreshForm before Mode has bound the combos.
    ''' </summary>
    Private Sub MyFormNew()
        mblnLoading = True

        dtpAuditDate.Format = DateTimePickerFormat.Custom
        Me.dtpAuditDate.CustomFormat = Business.Globals.VM_Date.VM_DateInfo.dtLongFormat
        Me.dtpAuditDate.Value = Business.NightAudit.GetAuditDate

        mblnLoading = False
    End Sub

    Private Sub LoadPostingTypeCombo(ByVal blnOCO As Boolean)
        Dim strCriteria As String = ""

        'clear the combo
        cboCategory.DataSource = Nothing
        ' The DataSource is detached first so the Items collection can be cleared.
        cboCategory.Items.Clear()
        marrCategory = New ArrayList
        ' While loading, no query runs and the combo gets only the ALL entry.
        If Not mblnLoading Then
            ' Builds the criteria from the selected account type and the cash-out flag, e.g. type
            ' 3 in a cash-out mode gives "AcctTypeID=3 AND OCO=1", and neither gives an empty
            ' criteria.
            If cboAcctType.SelectedValue > 0 Then
                strCriteria &= "AcctTypeID=" & CStr(cboAcctType.SelectedValue)
            End If

            If blnOCO Then
                If strCriteria <> "" Then strCriteria &= " AND "
                strCriteria &= "OCO=1"
            End If

            marrCategory = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_AcctPostingType", "ComboDescription", "AcctPostingTypeID", "", "", strCriteria, "", True)
        End If

        ' ALL with ID 0 is added in every case, so SetFilter's 0 test means no category filter.
        marrCategory.Insert(0, New BelroVan.Business.ComboArray(m_sMsg_ALL, 0))

        ' Raised during binding so any handler that checks mblnLoading, such as the date picker's,
        ' does not refresh mid-bind.
        mblnLoading = True

        cboCategory.DataSource = marrCategory
        cboCategory.ValueMember = "ID"
        cboCategory.DisplayMember = "Description"
        mblnLoading = False
    End Sub

    ''' <summary>
    ''' Rebuilds the account type and account code combos, each with ALL (0) first, limited to OCO=1
    ''' entries in the cash-out modes.
    ''' </summary>
    Private Sub LoadAcctCodeCombos(ByVal blnOCO As Boolean)
        'clear the combos
        cboAcctType.DataSource = Nothing
        cboAcctType.Items.Clear()
        marrAcctType = New ArrayList
        ' When loading, the type combo is left empty with no ALL entry, unlike the code combo
        ' below, which always gets ALL.
        If Not mblnLoading Then
            If blnOCO Then
                marrAcctType = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_AcctType", "ComboDescription", "AcctTypeID", "", "", "OCO=1", "", True)
            Else
                marrAcctType = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_AcctType", "ComboDescription", "AcctTypeID", "", "", "", "", True)
            End If
            ' ALL is only added after a successful load here, so it sits at index 0 and is the
            ' default selection.
            marrAcctType.Insert(0, New BelroVan.Business.ComboArray(m_sMsg_ALL, 0))

            ' Raised around binding for the same reason as in LoadPostingTypeCombo.
            mblnLoading = True

            cboAcctType.DataSource = marrAcctType
            cboAcctType.ValueMember = "ID"
            cboAcctType.DisplayMember = "Description"
            mblnLoading = False
        End If

        'clear the combos
        cboAcctCodes.DataSource = Nothing
        cboAcctCodes.Items.Clear()
        marrAcctCodes = New ArrayList
        ' Same loading guard as above; the ALL entry below is added either way.
        If Not mblnLoading Then
            If blnOCO Then
                marrAcctCodes = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_AcctCodes", "ComboDescription", "AcctCodeID", "", "", "OCO=1", "", True)
            Else
                marrAcctCodes = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_AcctCodes", "ComboDescription", "AcctCodeID", "", "", "", "", True)
            End If
        End If
        marrAcctCodes.Insert(0, New BelroVan.Business.ComboArray(m_sMsg_ALL, 0))

        mblnLoading = True

        cboAcctCodes.DataSource = marrAcctCodes
        cboAcctCodes.ValueMember = "ID"
        cboAcctCodes.DisplayMember = "Description"
        mblnLoading = False
    End Sub

    ''' <summary>
    ''' Fires on user choice only, so programmatic SelectedValue changes elsewhere do not re-enter
    ''' it.
    ''' </summary>
    Private Sub cboAcctType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctType.SelectionChangeCommitted
        ' Choosing a real type clears the account code, which SetFilter would otherwise prefer
        ' over the type, and reloads categories limited to that type; choosing ALL leaves both as
        ' they were.
        If cboAcctType.SelectedValue <> 0 Then
            cboAcctCodes.SelectedValue = 0

            LoadPostingTypeCombo(mblnOCO)
        End If

        RefreshForm()
    End Sub

    Private Sub btnAccNig_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Swaps the print button between two translated images as the mouse enters and leaves; the
    ''' cancel button below does the same.
    ''' </summary>
    Private Sub btnPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' Wired to SelectionChangeCommitted, so it runs only on a user choice; the programmatic reset
    ''' to 0 below does not call it again.
    ''' </summary>
    Private Sub cboOperators_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOperators.SelectionChangeCommitted

        Dim i As Integer
        ' Any new choice first ends a previous multiple-operator selection.
        mstrOperFilter = ""
        mint1stEmpID = 0

        Select Case mintMode
            Case OCOMode.FO_OCO
                ' Only FO_OCO offers MULTIPLE; other modes and other choices just refresh with the
                ' new operator.
                Select Case cboOperators.SelectedValue
                    Case 0
                        'do nothing

                    Case 9999
                        'display the popup to select operators
                        Dim oOperSelect As New frmOperSelect

                        If oOperSelect.ShowDialog = DialogResult.OK Then
                            mstrOperFilter = ""
                            ' Joins the checked operators' IDs in list order, e.g. checking 5 and
                            ' 12 gives "5,12".
                            For i = 0 To oOperSelect.chkOperators.CheckedItems.Count - 1
                                If mstrOperFilter <> "" Then mstrOperFilter &= ","
                                mstrOperFilter = mstrOperFilter & DirectCast(oOperSelect.chkOperators.CheckedItems(i), BelroVan.Business.ComboArray).ID.ToString
                            Next i
                        End If
                        ' If the dialog is cancelled or nothing is checked, the combo falls back
                        ' to ALL so RefreshForm does not take the MULTIPLE branch with an empty
                        ' list.
                        If mstrOperFilter = "" Then
                            cboOperators.SelectedValue = 0
                        Else
                            ' The first ID in the list becomes mint1stEmpID, the operator whose
                            ' reported figures are shown and saved.
                            Dim strValues As String() = Split(mstrOperFilter, ",")
                            mint1stEmpID = strValues(0)
                        End If
                End Select
        End Select

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Picking an account code resets type and category to ALL because SetFilter ignores them
    ''' whenever a code is chosen.
    ''' </summary>
    Private Sub cboAcctCodes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctCodes.SelectionChangeCommitted
        cboAcctType.SelectedValue = 0
        cboCategory.SelectedValue = 0

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Combines the operator and account selections into one RowFilter on the transaction log, then
    ''' reapplies the column layout.
    ''' </summary>
    Private Sub SetFilter()
        Dim strFilter As String = ""

        ' A multiple-operator list takes priority over the combo's value; ALL (0) adds no operator
        ' condition.
        If mstrOperFilter <> "" Then
            strFilter = "PostedByID In (" & mstrOperFilter & ")"
        ElseIf cboOperators.SelectedValue <> 0 Then
            strFilter = "PostedByID = " & CStr(cboOperators.SelectedValue)
        End If

        ' An account code excludes the type and category conditions. E.g. filter "5,12", code ALL,
        ' type 3, category ALL gives "PostedByID In (5,12) AND AcctTypeID = 3".
        If cboAcctCodes.SelectedValue <> 0 Then
            If strFilter <> "" Then strFilter &= " AND "
            strFilter = strFilter & "AcctCodeID = " & CStr(cboAcctCodes.SelectedValue)
        Else
            If cboAcctType.SelectedValue <> 0 Then
                If strFilter <> "" Then strFilter &= " AND "
                strFilter = strFilter & "AcctTypeID = " & CStr(cboAcctType.SelectedValue)
            End If
            If cboCategory.SelectedValue <> 0 Then
                If strFilter <> "" Then strFilter &= " AND "
                strFilter = strFilter & "PostingTypeID = " & CStr(cboCategory.SelectedValue)
            End If
        End If

        ' Filtering the view leaves the table's rows in place, so changing a combo can narrow or
        ' widen the list without a new query.
        mdtTransDetail.DefaultView.RowFilter = strFilter

        SetupOTGrid()
    End Sub

    ''' <summary>
    ''' True for NA_OCO in any country and for NA_TransLog only when the Mexico setting is on; every
    ''' other mode hides the SAT column.
    ''' </summary>
    Private Function CanViewSatDetails() As Boolean
        Return (_isMexTax AndAlso mintMode = OCOMode.NA_TransLog) OrElse (mintMode = OCOMode.NA_OCO)
    End Function

    ''' <summary>
    ''' Columns are addressed by position, so the log query must keep its column order; at least 23
    ''' columns are assumed.
    ''' </summary>
    Private Sub SetupOTGrid()
        grdTransDetail.Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
        grdTransDetail.Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
        grdTransDetail.Styles.EmptyArea.BackColor = BelroVan.Business.Utility.GridCellBkgrColor
        grdTransDetail.BackColor = BelroVan.Business.Utility.GridBkgrColor
        grdTransDetail.ForeColor = BelroVan.Business.Utility.GridTextColor

        ' With the SAT column shown, the visible widths shrink so the total stays the same: 863
        ' without SAT, and 825 plus the 38-wide SAT column with it.
        Dim boolSat As Boolean = CanViewSatDetails()

        grdTransDetail.Cols(0).Visible = False
        grdTransDetail.Cols(1).Visible = False
        grdTransDetail.Cols(2).Visible = False
        grdTransDetail.Cols(3).Caption = m_sMsg_CODE
        grdTransDetail.Cols(3).Width = If(boolSat, 40, 42)
        grdTransDetail.Cols(4).Caption = m_sMsg_ROOM
        grdTransDetail.Cols(4).Width = If(boolSat, 48, 50)
        grdTransDetail.Cols(5).Caption = ""
        grdTransDetail.Cols(5).Width = If(boolSat, 14, 16)
        grdTransDetail.Cols(6).Caption = m_sMsg_GUEST_NAME
        grdTransDetail.Cols(6).Width = If(boolSat, 120, 130)
        grdTransDetail.Cols(7).Caption = m_sMsg_AMOUNT
        grdTransDetail.Cols(7).Width = If(boolSat, 70, 72)
        grdTransDetail.Cols(7).Format = "C"
        grdTransDetail.Cols(8).Caption = m_sMsg_ADJUSTED
        grdTransDetail.Cols(8).Width = If(boolSat, 70, 72)
        grdTransDetail.Cols(8).Format = "C"
        grdTransDetail.Cols(9).Caption = m_sMsg_VD
        grdTransDetail.Cols(9).Width = If(boolSat, 21, 23)
        grdTransDetail.Cols(10).Caption = m_sMsg_ORIG_DATE
        grdTransDetail.Cols(10).Width = If(boolSat, 78, 80)
        grdTransDetail.Cols(10).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTransDetail.Cols(11).Caption = m_sMsg_FROM
        grdTransDetail.Cols(11).Width = If(boolSat, 48, 50)
        grdTransDetail.Cols(12).Caption = m_sMsg_DESCRIPTION
        grdTransDetail.Cols(12).Width = If(boolSat, 124, 130)
        grdTransDetail.Cols(13).Caption = m_sMsg_ACCOUNT_INFO
        grdTransDetail.Cols(13).Width = If(boolSat, 100, 102)
        grdTransDetail.Cols(14).Caption = m_sMsg_CLERK
        grdTransDetail.Cols(14).Width = If(boolSat, 44, 46)
        grdTransDetail.Cols(15).Caption = m_sMsg_TIME
        grdTransDetail.Cols(15).Width = If(boolSat, 48, 50)
        grdTransDetail.Cols(15).Format = "hh:mmtt"
        ' Columns 16 to 21 stay hidden; 17 to 20 carry the folio IDs and statuses that
        ' grdTransDetail_DoubleClick reads.
        grdTransDetail.Cols(16).Visible = False
        grdTransDetail.Cols(17).Visible = False
        grdTransDetail.Cols(18).Visible = False
        grdTransDetail.Cols(19).Visible = False
        grdTransDetail.Cols(20).Visible = False
        grdTransDetail.Cols(21).Visible = False

        'MX SAT
        grdTransDetail.Cols(22).Caption = "SAT"
        ' The SAT column's visibility follows CanViewSatDetails; its width is set whether or not
        ' it shows.
        grdTransDetail.Cols(22).Visible = boolSat
        grdTransDetail.Cols(22).Width = 38
    End Sub

    ''' <summary>
    ''' Both grids are laid out by column position, so the cash-out queries must keep their column
    ''' order.
    ''' </summary>
    Private Sub SetupCashOutGrids()
        'set the grid styles
        grdCashOut.Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
        grdCashOut.Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
        grdCashOut.Styles.EmptyArea.BackColor = BelroVan.Business.Utility.GridCellBkgrColor
        grdCashOut.BackColor = BelroVan.Business.Utility.GridBkgrColor
        grdCashOut.ForeColor = BelroVan.Business.Utility.GridTextColor

        ' The grid's column count follows the table, so the fixed indices below up to 7 require at
        ' least 8 table columns.
        grdCashOut.Cols.Count = mdtCashOut.Columns.Count
        ' Free merging with AllowMerging on the clerk column lets adjacent cells with the same
        ' clerk name merge, so an operator's REPORTED and SYSTEM rows share one clerk cell.
        grdCashOut.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free

        grdCashOut.Cols(0).Visible = False
        grdCashOut.Cols(1).Visible = False

        grdCashOut.Cols(2).Caption = m_sMsg_CLERK
        grdCashOut.Cols(2).Width = 75
        grdCashOut.Cols(2).AllowMerging = True

        grdCashOut.Cols(3).Caption = ""
        grdCashOut.Cols(3).Width = 68

        grdCashOut.Cols(4).Caption = m_sMsg_CASH
        grdCashOut.Cols(4).Width = 92
        grdCashOut.Cols(4).Format = "C"
        grdCashOut.Cols(4).TextAlignFixed = C1.Win.[C1FlexGrid].TextAlignEnum.RightCenter

        grdCashOut.Cols(5).Caption = m_sMsg_CHECKS
        grdCashOut.Cols(5).Width = 92
        grdCashOut.Cols(5).Format = "C"
        grdCashOut.Cols(5).TextAlignFixed = C1.Win.[C1FlexGrid].TextAlignEnum.RightCenter

        grdCashOut.Cols(6).Caption = m_sMsg_CARDS
        grdCashOut.Cols(6).Width = 94
        grdCashOut.Cols(6).Format = "C"
        grdCashOut.Cols(6).TextAlignFixed = C1.Win.[C1FlexGrid].TextAlignEnum.RightCenter

        grdCashOut.Cols(7).Caption = m_sMsg_SUB_TOTAL
        grdCashOut.Cols(7).Width = 100
        grdCashOut.Cols(7).Format = "C"
        grdCashOut.Cols(7).TextAlignFixed = C1.Win.[C1FlexGrid].TextAlignEnum.RightCenter

        ' Sorting by clerk keeps each operator's rows together, which the merging above needs.
        grdCashOut.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

        'set the grid styles
        grdCashOutTotal.Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
        grdCashOutTotal.Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
        grdCashOutTotal.Styles.EmptyArea.BackColor = BelroVan.Business.Utility.GridCellBkgrColor
        grdCashOutTotal.BackColor = BelroVan.Business.Utility.GridBkgrColor
        grdCashOutTotal.ForeColor = BelroVan.Business.Utility.GridTextColor

        ' The totals grid sets no captions, and its columns 1 to 6 use the same widths as cash-out
        ' columns 2 to 7, so its figures line up under the cash-out grid.
        grdCashOutTotal.Cols.Count = mdtCashOutTotal.Columns.Count
        grdCashOutTotal.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free

        grdCashOutTotal.Cols(0).Visible = False
        grdCashOutTotal.Cols(1).Width = 75
        grdCashOutTotal.Cols(1).AllowMerging = True

        grdCashOutTotal.Cols(2).Width = 68

        grdCashOutTotal.Cols(3).Width = 92
        grdCashOutTotal.Cols(3).Format = "C"

        grdCashOutTotal.Cols(4).Width = 92
        grdCashOutTotal.Cols(4).Format = "C"

        grdCashOutTotal.Cols(5).Width = 94
        grdCashOutTotal.Cols(5).Format = "C"

        grdCashOutTotal.Cols(6).Width = 100
        grdCashOutTotal.Cols(6).Format = "C"
    End Sub


    ''' <summary>
    ''' A category choice clears the account code so SetFilter uses the category.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectionChangeCommitted
        cboAcctCodes.SelectedValue = 0

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Handles both Leave and FormClosed, so it can run twice; each case only raises the audit
    ''' status and never lowers it, and modes other than NA_OCO and NA_TransLog leave it alone.
    ''' </summary>
    Private Sub frmAccNig_OpeTra_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave, MyBase.FormClosed
        Dim dtAudit As Date
        Dim intStatus As BelroVan.Business.NightAudit.AuditStatus
        Dim dtLast As Date

        ' get the audit status
        BelroVan.Business.NightAudit.GetAuditStatus(dtAudit, intStatus, dtLast)

        Select Case Mode
            Case OCOMode.NA_OCO
                ' only update if current status is less than 4
                If intStatus < Business.NightAudit.AuditStatus.MeetingComplete Then
                    BelroVan.Business.NightAudit.SetAuditStatus(dtAudit, Business.NightAudit.AuditStatus.MeetingComplete)
                End If
            Case OCOMode.NA_TransLog
                ' only update if current status is less than 5
                If intStatus < Business.NightAudit.AuditStatus.OperCashoutComplete Then
                    BelroVan.Business.NightAudit.SetAuditStatus(dtAudit, Business.NightAudit.AuditStatus.OperCashoutComplete)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Opens folio detail for the selected log row: an active folio in column 17 is tried before an
    ''' arrival folio in column 18.
    ''' </summary>
    Private Sub grdTransDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTransDetail.DoubleClick
        Dim CasFolEA As New BelroVan.Controls.CasFolioEventArgs
        Dim strError As String = m_sMsg_Cannot_view_Folio_Detail_if_not_Checked_In_or_Checked_Out

        ' Ignores double-clicks on the header row.
        If grdTransDetail.RowSel < grdTransDetail.Rows.Fixed Then Exit Sub
        ' A non-zero active folio ID takes priority; its status in column 19 must be 1 or 2,
        ' otherwise the message is shown.
        If CInt(grdTransDetail.Item(grdTransDetail.RowSel, 17)) <> 0 Then
            If CInt(grdTransDetail.Item(grdTransDetail.RowSel, 19)) = 1 OrElse CInt(grdTransDetail.Item(grdTransDetail.RowSel, 19)) = 2 Then
                CasFolEA.FolioID = grdTransDetail.Item(grdTransDetail.Selection.r1, 17)
                CasFolEA.FolioType = BelroVan.Business.FolioMaster.FolTypes.ACTIVE
                CasFolEA.FolioStatus = grdTransDetail.Item(grdTransDetail.RowSel, 19)
                sbLoadCashDtl(CasFolEA)
            Else
                MsgBox(strError)
            End If
        Else
            ' With no active folio, the arrival folio in column 18 is used, with its status in
            ' column 20; a row with neither ID does nothing and shows no message.
            If CInt(grdTransDetail.Item(grdTransDetail.Selection.r1, 18)) <> 0 Then
                If CInt(grdTransDetail.Item(grdTransDetail.RowSel, 20)) = 1 OrElse CInt(grdTransDetail.Item(grdTransDetail.RowSel, 20)) = 2 Then
                    CasFolEA.FolioID = grdTransDetail.Item(grdTransDetail.Selection.r1, 18)
                    CasFolEA.FolioType = BelroVan.Business.FolioMaster.FolTypes.ARRIVAL
                    CasFolEA.FolioStatus = grdTransDetail.Item(grdTransDetail.RowSel, 20)
                    sbLoadCashDtl(CasFolEA)
                Else
                    MsgBox(strError)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Overridable so a derived form can change how the folio request is raised; the base version
    ''' raises LoadCashDtl for the host to handle.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As BelroVan.Controls.CasFolioEventArgs)

        RaiseEvent LoadCashDtl(Me, e)

    End Sub

    ''' <summary>
    ''' Skipped while mblnLoading is set, so the date set in MyFormNew does not trigger a refresh.
    ''' </summary>
    Private Sub dtpAuditDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpAuditDate.ValueChanged
        If Not mblnLoading Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Copies the current filter selections into a TransLogReport; a combo value of -1 is sent as
    ''' 0, which is the ALL value.
    ''' </summary>
    Private Sub PrintTransLog()
        Dim oRpt As New TransLogReport
        With oRpt
            .ReportDate = dtpAuditDate.Value
            If cboAcctCodes.SelectedValue <> -1 Then
                .AcctCodeId = cboAcctCodes.SelectedValue
            Else
                .AcctCodeId = 0
            End If
            ' Descriptions come from the combo text, so an unfiltered choice is sent as the ALL
            ' caption.
            .AcctCodeDesc = Trim(cboAcctCodes.Text)

            If cboAcctType.SelectedValue <> -1 Then
                .AcctTypeId = cboAcctType.SelectedValue
            Else
                .AcctTypeId = 0
            End If
            .AcctTypeDesc = Trim(cboAcctType.Text)

            If cboCategory.SelectedValue <> -1 Then
                .CategoryId = cboCategory.SelectedValue
            Else
                .CategoryId = 0
            End If
            .CategoryDesc = Trim(cboCategory.Text)

            If cboOperators.SelectedValue <> -1 Then
                .OperatorId = cboOperators.SelectedValue
            Else
                .OperatorId = 0
            End If
            .OperatorDesc = Trim(cboOperators.Text)

            .RefreshReport()
        End With
    End Sub

    ''' <summary>
    ''' Same as PrintTransLog but for the cash-out report, which also opens a print dialog and can
    ''' take a list of operators.
    ''' </summary>
    Private Sub PrintCashOut()
        Dim oRpt As New CashOutReport
        With oRpt
            .ShowPrintDialog = True
            .ReportDate = dtpAuditDate.Value
            ' With several operators chosen, their IDs go in as the list and their descriptions
            ' are joined with " : " in combo order.
            If mstrOperFilter <> "" Then
                .OperatorIDs = mstrOperFilter
                For Each oCbo As Business.ComboArray In cboOperators.Items
                    ' Uses the same comma-wrapped whole-ID match as RefreshForm.
                    If InStr("," & mstrOperFilter & ",", "," & oCbo.ID & ",", CompareMethod.Text) > 0 Then
                        If .OperatorDesc <> "" Then
                            .OperatorDesc &= " : "
                        End If
                        .OperatorDesc &= oCbo.Description
                    End If
                Next
            Else
                ' Otherwise a single ID is sent, 0 meaning ALL.
                .OperatorIDs = cboOperators.SelectedValue
                .OperatorDesc = Trim(cboOperators.Text)
            End If

            If cboAcctCodes.SelectedValue <> -1 Then
                .AcctCodeID = cboAcctCodes.SelectedValue
            Else
                .AcctCodeID = 0
            End If
            .AcctCodeDesc = Trim(cboAcctCodes.Text)

            If cboAcctType.SelectedValue <> -1 Then
                .AcctTypeID = cboAcctType.SelectedValue
            Else
                .AcctTypeID = 0
            End If
            .AcctTypeDesc = Trim(cboAcctType.Text)

            If cboCategory.SelectedValue <> -1 Then
                .CategoryID = cboCategory.SelectedValue
            Else
                .CategoryID = 0
            End If
            .CategoryDesc = Trim(cboCategory.Text)

            ' OperatorID is set from the combo in both cases, so with several operators it carries
            ' the MULTIPLE value 9999.
            If cboOperators.SelectedValue <> -1 Then
                .OperatorID = cboOperators.SelectedValue
            Else
                .OperatorID = 0
            End If

            .RefreshReport()
        End With
    End Sub


    ''' <summary>
    ''' In FO_OCO, saves the entered figures before printing the cash-out; every other mode only
    ''' prints.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim decSCash As Decimal = 0
        Dim decSChecks As Decimal = 0
        Dim decSCards As Decimal = 0

        Select Case mintMode
            Case OCOMode.FO_OCO

                ' Requires an operator choice and all six amount boxes filled before saving or
                ' printing anything.
                If cboOperators.SelectedIndex <> -1 AndAlso
                        txtRepCash.Value <> "" AndAlso
                         txtRepChecks.Value <> "" AndAlso
                         txtRepCards.Value <> "" AndAlso
                         txtSysCash.Value <> "" AndAlso
                         txtSysChecks.Value <> "" AndAlso
                         txtSysCards.Value <> "" Then
                    ' The reported boxes are editable only for a single operator or MULTIPLE, so
                    ' ALL prints without saving.
                    If Not txtRepCash.ReadOnly Then
                        ' On an Integer, Nothing is 0, so this branch runs only when MULTIPLE set
                        ' a first operator.
                        If mint1stEmpID <> Nothing Then
                            ' Replaces the combined system sums with the first operator's own
                            ' SYSTEM amounts, so the saved record pairs that operator's reported
                            ' and system figures; in the earlier example system cash drops from
                            ' 120 to 90.
                            mdtCashOutTotal = Business.NightAudit.GetOTCashOut(dtpAuditDate.Value)

                            For Each drOCO As DataRow In mdtCashOutTotal.Rows
                                If mint1stEmpID = CInt(drOCO.Item("PostedByID")) Then
                                    Select Case UCase(drOCO.Item("Type"))
                                        Case "SYSTEM"
                                            decSCash = decSCash + CDec(drOCO.Item("Cash"))
                                            decSChecks = decSChecks + CDec(drOCO.Item("Checks"))
                                            decSCards = decSCards + CDec(drOCO.Item("Cards"))
                                    End Select
                                End If
                            Next

                            txtSysCash.Value = decSCash
                            txtSysChecks.Value = decSChecks
                            txtSysCards.Value = decSCards
                        End If
                        ' Saves under the first chosen operator when several were picked,
                        ' otherwise under the selected operator, using the box values as shown.
                        Business.NightAudit.UpdateOTCashOut(dtpAuditDate.Value, IIf(mint1stEmpID = Nothing, CInt(cboOperators.SelectedValue), mint1stEmpID), txtRepCash.Value, txtRepChecks.Value, txtRepCards.Value, txtSysCash.Value, txtSysChecks.Value, txtSysCards.Value)
                    End If
                    ' Printing follows the save so the report reads the updated figures.
                    Me.PrintCashOut()
                End If
            Case OCOMode.FO_TransLog
                Me.PrintTransLog()
            Case OCOMode.NA_OCO
                Me.PrintCashOut()
            ' The report-only modes skip the Mode setter's layout and RefreshForm's cash-out
            ' loading and just print.
            Case OCOMode.NA_Rpt_OCO
                Me.PrintCashOut()
            Case OCOMode.NA_Rpt_TransLog
                Me.PrintTransLog()
            Case OCOMode.NA_TransLog
                Me.PrintTransLog()
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the cash difference current while typing, e.g. reported 150 against system 120 shows
    ''' 30 in currency format.
    ''' </summary>
    Private Sub txtRepCash_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepCash.TextChanged
        If IsNumeric(txtRepCash.Value) Then
            txtDiffCash.Text = Format(CDec(txtRepCash.Value) - CDec(txtSysCash.Value), "C")
        Else
            ' Any non-numeric entry, including an empty box, shows a zero difference.
            txtDiffCash.Text = Format(0, "C")
        End If


    End Sub

    Private Sub txtRepChecks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepChecks.TextChanged
        If IsNumeric(txtRepChecks.Value) Then
            txtDiffChecks.Text = Format(CDec(txtRepChecks.Value) - CDec(txtSysChecks.Value), "C")
        Else
            txtDiffChecks.Text = Format(0, "C")
        End If
    End Sub

    Private Sub txtRepCards_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepCards.TextChanged
        If IsNumeric(txtRepCards.Value) Then
            txtDiffCards.Text = Format(CDec(txtRepCards.Value) - CDec(txtSysCards.Value), "C")
        Else
            txtDiffCards.Text = Format(0, "C")
        End If

    End Sub

    ''' <summary>
    ''' FO modes are the front-office views, NA modes the night-audit views, and NA_Rpt modes only
    ''' print; FO_OCO is the zero value mintMode holds before Mode is set.
    ''' </summary>
    Public Enum OCOMode
        FO_OCO
        FO_TransLog
        NA_OCO
        NA_TransLog
        NA_Rpt_OCO
        NA_Rpt_TransLog
    End Enum
End Class
