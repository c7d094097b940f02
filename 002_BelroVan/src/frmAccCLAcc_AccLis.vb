' Shows city ledger accounts in a grid that can be narrowed by a start and end account and a
' member code, and sorted by account or by company. Load binds an unfiltered table, fills the
' combos, then fills the sort combo. Selecting the first sort item fires Accounts, which builds a
' WHERE/ORDER BY fragment from the combo texts and rebinds the grid. Refresh and print also go
' through Accounts, and print sends the resulting table to CLAcctList. Double-clicking a row looks
' up its account, stores the CLID in gCLID and raises LoadCLAccount.
Option Compare Text
Imports BelroVan.Business

Public Class frmAccCLAcc_AccLis
    Dim mdsMemAccLis As New DataSet      ' Dataset with all accounting info
    ''' <summary>
    ''' Table currently bound to the grid. SetupgrdCLAccListing_C1 and Accounts replace it, and
    ''' pbPrint_Click prints it.
    ''' </summary>
    Dim mdtAccounts As New DataTable      ' datatable with all accounting info
    Dim mdsAllAcctsPrd As New DataSet

    ''' <summary>
    ''' Each combo gets its own list, so two combos never share one list and its binding position on
    ''' the form.
    ''' </summary>
    Dim marrMem As ArrayList              ' Array Member Code
    Dim marrAcc As ArrayList              ' Array Account code
    Dim marrAcc_End As ArrayList          ' Array Account code for ending acct

    Dim dv As DataView

    'Added for new click functionality
    Public Delegate Sub dgtLoadCLAccount(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    Public Event LoadCLAccount As dgtLoadCLAccount
    ''' <summary>
    ''' Overridable hook so a derived form can act on the selection before or instead of raising
    ''' LoadCLAccount.
    ''' </summary>
    Protected Overridable Sub sbLoadCLAccount(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent LoadCLAccount(Me, e)
    End Sub

    ''' <summary>
    ''' These texts are public so they can be replaced from outside. Accounts and grdStyle use
    ''' whatever values they hold when they run.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_CL_ACCT As String = "CL ACCT"
    Public m_sMsg_C_L_ACCT As String = "C/L ACCT"
    Public m_sMsg_COMPANY As String = "COMPANY"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_ACCOUNT_NAME As String = "ACCOUNT NAME"
    Public m_sMsg_CONTACT_NAME As String = "CONTACT NAME"
    Public m_sMsg_CITY As String = "CITY"
    Public m_sMsg_PHONE As String = "PHONE"
    Public m_sMsg_EMAIL As String = "EMAIL"
    Public m_sMsg_0x7a1b09f0_ACCOUNTING As String = "ACCOUNTING"

    ' Added functions to fill the cbo's
    Private Sub frmAccCLAcc_AccLis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Globals.Translate.TranslateForm(Me)


        ' Setup empty grid and then fill the combos and add items.
        Call SetupgrdCLAccListing_C1()
        Call FillCbos()
        ' Must come last: setting SelectedIndex fires cboSorting_SelectedIndexChanged, and
        ' Accounts then reads the combos FillCbos has just filled. This reloads the grid with
        ' ORDER BY CLAcct.
        Call AddItemsToSortCbo()

        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub

    Public Sub FillCbos()

        marrAcc = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
        ' The blank first entry lets an end of the range stay open, because Accounts treats empty
        ' text as no bound.
        marrAcc.Insert(0, New ComboArray("", 0))
        With cboStaAcc
            .DataSource = marrAcc
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        marrAcc_End = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
        marrAcc_End.Insert(0, New ComboArray("", 0))
        With cboEndAcc
            .DataSource = marrAcc_End
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With


        marrMem = Utility.BuildComboArray("CLMemberCode", "MemberCode", "MemberCodeID", "", "", "", "", True)
        ' The "ALL" entry (ID -1) comes first. Accounts drops the member filter when the box text
        ' equals m_sMsg_ALL.
        marrMem.Insert(0, New ComboArray(m_sMsg_ALL, -1))
        With cboMemCode
            .DataSource = marrMem
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
    End Sub

    Public Sub AddItemsToSortCbo()
        ' Index 0 must be the account item, since Accounts sorts by CLAcct only when the text
        ' matches m_sMsg_CL_ACCT and sorts by Company for anything else.
        cboSorting.Items.Insert(0, m_sMsg_CL_ACCT)
        cboSorting.Items.Insert(1, m_sMsg_COMPANY)
        cboSorting.SelectedIndex = 0
    End Sub

    Private Sub cboSorting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSorting.SelectedIndexChanged
        Call Accounts()
    End Sub


    Private Sub cboStaAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStaAcc.Leave
        ' Enter, Click and Leave all call the same Leave helper, and KeyUp calls the KeyUp helper.
        ' The end-account combo below is wired the same way.
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(Me.cboStaAcc)
    End Sub

    Private Sub cboStaAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboStaAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(Me.cboStaAcc, e)
    End Sub

    Private Sub cboStaAcc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStaAcc.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(Me.cboStaAcc)
    End Sub

    Private Sub cboStaAcc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStaAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(Me.cboStaAcc)
    End Sub

    Private Sub cboEndAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndAcc.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(Me.cboEndAcc)
    End Sub

    Private Sub cboEndAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboEndAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(Me.cboEndAcc, e)
    End Sub

    Private Sub cboEndAcc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndAcc.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(Me.cboEndAcc)
    End Sub

    Private Sub cboEndAcc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(Me.cboEndAcc)
    End Sub

    ''' <summary>
    ''' Assumes the bound table has at least seven columns in the order account, code, name,
    ''' contact, city, phone, email. A narrower table makes the index lookups throw. Called after
    ''' every rebind in this form.
    ''' </summary>
    Private Sub grdStyle()
        With grdCLAccListing_C1
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Width = 80
            .Splits(0).DisplayColumns(1).Width = 60
            .Splits(0).DisplayColumns(2).Width = 130
            .Splits(0).DisplayColumns(3).Width = 130
            .Splits(0).DisplayColumns(4).Width = 140
            .Splits(0).DisplayColumns(5).Width = 140
            .Splits(0).DisplayColumns(6).Width = 140

            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            .Columns(0).Caption = m_sMsg_C_L_ACCT
            .Columns(1).Caption = m_sMsg_CODE
            .Columns(2).Caption = m_sMsg_ACCOUNT_NAME
            .Columns(3).Caption = m_sMsg_CONTACT_NAME
            .Columns(4).Caption = m_sMsg_CITY
            .Columns(5).Caption = m_sMsg_PHONE
            .Columns(6).Caption = m_sMsg_EMAIL

            .Splits(0).ColumnCaptionHeight = 30


        End With

    End Sub

    ''' <summary>
    ''' sFilter goes unchanged to CityLedger.dtAccLis. Accounts passes text that starts with WHERE
    ''' or ORDER BY, and the default empty text loads every account. On failure the error is shown
    ''' and the grid stays unbound.
    ''' </summary>
    Private Sub SetupgrdCLAccListing_C1(Optional ByVal sFilter As String = "")
        ' Date started: 4/2/2008 4:43:03 PM
        ' Abstract:     Grid Setup
        ' D=Debit  W=Withdrawal   R=Refund

        Try
            ' Unbinds before the table is replaced, and the grid is bound again only after the new
            ' table exists.
            grdCLAccListing_C1.DataSource = Nothing

            mdtAccounts = CityLedger.dtAccLis(sFilter)

            grdCLAccListing_C1.DataSource = mdtAccounts

            Call grdStyle()

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Worked example: start "A100", end empty, member "ALL", sort on account gives " WHERE  (
    ''' clacct &gt;= 'A100' )  ORDER BY CLAcct ". With both ends empty and "ALL", only the ORDER BY
    ''' part is sent.
    ''' </summary>
    Public Sub Accounts()
        'Filter data 


        ' Declare the variables
        Dim sCbo As String
        Dim sStrWhere As String
        Dim sEndAcc As String
        Dim sStaAcc As String
        Dim sAnd As String

        'Get the strings to figure out what items are selected
        sCbo = cboMemCode.Text

        ' The where portion of the SQL statement
        sStrWhere = ""
        ' sAnd stays empty when no account bound is set, so the member clause can then open the
        ' condition without a leading AND.
        sAnd = ""
        sAnd = ""


        sStaAcc = Trim(cboStaAcc.Text)
        sEndAcc = Trim(cboEndAcc.Text)

        ' Put in the account numbers
        If Len(Trim(sStaAcc)) > 0 Then
            If Len(Trim(sEndAcc)) > 0 Then
                ' Quotes are doubled, so O'Neil becomes 'O''Neil'. BETWEEN includes both ends, and
                ' a start above the end returns no rows.
                sStrWhere = " ( clacct BETWEEN '" & Replace(sStaAcc, "'", "''") & "' AND '" & Replace(sEndAcc, "'", "''") & "' ) "
                sAnd = " AND "
            Else
                sStrWhere = " ( clacct >= '" & Replace(sStaAcc, "'", "''") & "' ) "
                sAnd = " AND "
            End If
        Else

            If Len(Trim(sEndAcc)) > 0 Then
                sStrWhere = " ( clacct <= '" & Replace(sEndAcc, "'", "''") & "' ) "
                sAnd = " AND "
            End If

        End If

        'Put in the member code
        If Len(Trim(sCbo)) > 0 And Not UCase(Trim(sCbo)) = m_sMsg_ALL.ToUpper Then   ' TRANSLATE
            ' Only the member box text is used, not its ID. Under Option Compare Text the test
            ' against "ALL" ignores case anyway.
            sStrWhere = sStrWhere & sAnd & " ( MemberCode = '" & Replace(sCbo, "'", "''") & "' ) "
        End If

        ' Creates the where part of the sql statement
        If Len(Trim(sStrWhere)) > 0 Then sStrWhere = " WHERE " & sStrWhere

        ' Compared with the translated m_sMsg_CL_ACCT. Option Compare
        ' Text makes the match case-insensitive. Any other text, including an empty box, sorts by
        ' Company.
        If Trim(cboSorting.Text) = Trim(m_sMsg_CL_ACCT) Then
            sStrWhere = sStrWhere & " ORDER BY CLAcct "
        Else
            sStrWhere = sStrWhere & " ORDER BY Company "
        End If


        ' No Try here, so a failed load goes to the caller. Refresh and print catch it, but the
        ' sort combo handler does not.
        grdCLAccListing_C1.DataSource = Nothing
        mdtAccounts = CityLedger.dtAccLis(sStrWhere)
        grdCLAccListing_C1.DataSource = mdtAccounts
        Call grdStyle()

    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hover shows the _B image, and MouseLeave restores the _G image set in Load.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        'display the data 
        Try
            Call Accounts()

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click

        Dim cacctlist As New CLAcctList

        ' DoEvents lets the wait cursor appear before the reload and print start.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        'First refresh the table
        Try
            ' Reloads first so the printout matches the current filters and sort. On failure the
            ' cursor is reset and nothing is printed.
            Call Accounts()
        Catch ex As System.Exception
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Arrow
            Exit Sub
        End Try

        ' The printer receives the same table object that the grid shows.
        cacctlist.AcctTable = mdtAccounts
        cacctlist.ApplicationArea = m_sMsg_0x7a1b09f0_ACCOUNTING
        cacctlist.ShowPrintDialog = True
        cacctlist.PrintAccounts()

        Cursor.Current = Cursors.Arrow
        Application.DoEvents()

    End Sub

    Private Sub grdCLAccListing_C1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCLAccListing_C1.DoubleClick
        Dim dt As DataTable
        Dim e1 As New SelectSearchIDEventArgs

        ' Column 0 holds the account of the current row, and CLID is looked up again from that
        ' account.
        dt = CityLedger.GetCityledgerByCLAcct(grdCLAccListing_C1.Columns(0).Value)

        ' With no matching account, nothing is set and no event is raised.
        If dt.Rows.Count > 0 Then
            ' The ID is written to the global gCLID as well as passed in the event args.
            gCLID = CInt(dt.Rows(0)("CLID"))

            e1.CLID = gCLID 'clid
            sbLoadCLAccount(e1)

        End If


    End Sub
End Class
