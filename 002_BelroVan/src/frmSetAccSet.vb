' Maintains accounting codes in a Windows form: a code is picked from a list, its row in a cached
' DataTable is copied into the controls, and edits are written back into that row, or into a new
' row, before the table is pushed to storage. InitializeForm loads the table and builds every
' lookup list, PopulateAccountingCode fills the controls from one row, and pbSave_Click checks
' input through ValidateData and then writes the controls back. Every handler finds the edited row
' by taking the code list's position minus one. Several selection handlers also write single
' fields into the cached row, so Cancel rejects table changes to undo them.
Option Compare Text
Option Explicit On

Imports Autofac
Imports BelroVan.Business
Imports BelroVan.Container

''' <summary>
''' The form works in two modes. In picker mode cboAccountingCode is visible and txtAccountingCode
''' is hidden. In edit mode (Add New or Modify) the two swap places. Many handlers test
''' cboAccountingCode.Visible to tell which mode is active.
''' </summary>
Public Class frmSetAccSet

    ''' <summary>
    ''' These public strings supply both message text and combo item text. Some handlers compare a
    ''' combo's Text with them (m_sMsg_City, m_sMsg_Guest), so an item and its field must keep the
    ''' same text for those tests to match.
    ''' </summary>
    Public m_sMsg_City As String = "City"
    Public m_sMsg_Guest As String = "Guest"
    ''' <summary>
    ''' Items are added as CR then DB, so the saved IsDebit value is the list index: CR stores 0 and
    ''' DB stores 1.
    ''' </summary>
    Public m_sMsg_UC_CR As String = "CR"
    Public m_sMsg_UC_DB As String = "DB"
    ''' <summary>
    ''' In most yes/no combos NO is added first and YES second, so a stored 0 or False maps to index
    ''' 0 and a stored 1 or True maps to index 1.
    ''' </summary>
    Public m_sMsg_UC_NO As String = "NO"
    Public m_sMsg_UC_YES As String = "YES"
    ''' <summary>
    ''' The taxable combo lists NO, REVENUE, SALES, and TaxableTypeID stores the index 0, 1 or 2.
    ''' Only index 2 (SALES) unlocks the sales tax combo.
    ''' </summary>
    Public m_sMsg_UC_REVENUE As String = "REVENUE"
    Public m_sMsg_UC_SALES As String = "SALES"
    Public m_sMsg_Could_not_save_code As String = "Could not save code."
    Public m_sMsg_Accounting_code_must_not_be_blank As String = "Accounting code must not be blank"
    Public m_sMsg_You_are_not_authorized_to_change_this_code As String = "You are not authorized to change this code."
    Public m_sMsg_Changes_will_not_be_saved As String = "Changes will not be saved."
    Public m_sMsg_Accounting_code_in_use As String = "Accounting code in use."
    Public m_sMsg_Ledger_type_must_not_be_blank As String = "Ledger type must not be blank"
    Public m_sMsg_Must_select_a_Daily_Detail_report_if_the_L As String = "Must select a Daily Detail report if the Ledger type is Guest"
    Public m_sMsg_DBCR_must_not_be_blank As String = "DB/CR must not be blank"
    Public m_sMsg_Description_must_not_be_blank As String = "Description must not be blank"
    Public m_sMsg_Override_description_must_not_be_blank As String = "Override description must not be blank"
    Public m_sMsg_Posting_category_must_not_be_blank As String = "Posting category must not be blank"
    Public m_sMsg_Allow_void_must_not_be_blank As String = "Allow void must not be blank"
    Public m_sMsg_Allow_void_Supervisor_must_not_be_blank As String = "Allow void Supervisor must not be blank"
    Public m_sMsg_Show_help_must_not_be_blank As String = "Show help must not be blank"
    Public m_sMsg_Code_active_must_not_be_blank As String = "Code active must not be blank"
    Public m_sMsg_Accounting_Code As String = "Accounting Code"
    Public m_sMsg_is_in_use As String = "is in use."
    Public m_sMsg_UC_REQUEST_CANCELED As String = "REQUEST CANCELED"
    Public m_sMsg_You_are_not_authorized_to_delete_this_code As String = "You are not authorized to delete this code."
    Public m_sMsg_Delete_Accounting_code As String = "Delete Accounting code"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_LC_delete_accounting_code As String = "delete accounting code"
    Public m_sMsg_Delete_failed As String = "Delete failed."
    Public m_sMsg_0xf758b345_Supervisor_Code_Only_must_not_b As String = "Supervisor Code Only must not be blank"
    Public m_sMsg_BelroVan As String = "BelroVan"

    ''' <summary>
    ''' Holds the cached accounting code rows. Row n belongs to entry n + 1 of cboAccountingCode,
    ''' because entry 0 is the blank item. Edits go into these rows, Globals.Tables.Update persists
    ''' them, and RejectChanges undoes whatever has not been saved yet.
    ''' </summary>
    Private mdtAccountingCode As DataTable
    ''' <summary>
    ''' Holds the result of the last ValidateData run. pbSave_Click sets it back to True after a
    ''' failed check so the next run starts clean.
    ''' </summary>
    Private mvalidated As Boolean
    ''' <summary>
    ''' Read once per InitializeForm. It decides whether the exempt-code label and combo are shown.
    ''' </summary>
    Private mItalyLocal As Boolean

    'array variables
    Private marrAccountingCode As ArrayList
    ''' <summary>
    ''' These lists back the combos of the same name. Every list except the credit-card list gets a
    ''' blank entry with ID -1 at position 0, and -1 is the value saved as DBNull.
    ''' </summary>
    Private marrPosting As ArrayList
    ''' <summary>
    ''' Filled with the sub-categories of one posting category at a time, so it must be rebuilt
    ''' whenever cboPostingCat changes.
    ''' </summary>
    Private marrPostingSub As ArrayList
    ''' <summary>
    ''' Holds candidate sales tax codes. They are other accounting codes, displayed by their
    ''' AcctCode text.
    ''' </summary>
    Private marrSales As ArrayList
    Private marrOperator As ArrayList
    Private marrDetailReport As ArrayList
    Private marrGLAccount1 As ArrayList
    Private marrGLAccount2 As ArrayList
    ''' <summary>
    ''' Not bound to any combo. It serves only for lookups between a credit card type ID and its
    ''' description, and its blank entry uses ID 0, not -1.
    ''' </summary>
    Private marrCreditCards As ArrayList
    Private marrExemptCodes As ArrayList

    ''' <summary>
    ''' Tells pbSave_Click to insert a new row (True) or to overwrite the row at the combo position
    ''' minus one (False).
    ''' </summary>
    Private mblnAddNew As Boolean
    ''' <summary>
    ''' Raised while InitializeForm and the ledger type handler rebuild the lists. The selection
    ''' handlers check it and return early.
    ''' </summary>
    Private m_bLoading As Boolean

    ''' <summary>
    ''' Lets a caller open the form on a given code. SelectionChangeCommitted fires only on user
    ''' changes, not on a value set in code, so the setter repeats the work of
    ''' cboAccountingCode_SelectedValue itself.
    ''' </summary>
    Public Property AcctCodeID() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)
            ' The value must be an AcctCodeID present in the list. PopulateAccountingCode then
            ' reads the row at the resulting position minus one.
            cboAccountingCode.SelectedValue = Value
            pbSave.Enabled = True
            EnableControls(True)
            PopulateAccountingCode()
            EnableControlsByUser()
        End Set
    End Property

    ''' <summary>
    ''' Turns the editable detail controls on or off together. The code combo, the code text box,
    ''' both G/L combos and the exempt-code combo are not touched here.
    ''' </summary>
    Private Sub EnableControls(ByVal bEnabled As Boolean)
        cboLedgerType.Enabled = bEnabled
        cboDebit.Enabled = bEnabled
        txtDescription.Enabled = bEnabled
        cboOverrideDesc.Enabled = bEnabled
        cboPostingCat.Enabled = bEnabled
        cboPostingSubCat.Enabled = bEnabled
        txtFixedAmount.Enabled = bEnabled
        cboCodeTaxable.Enabled = bEnabled
        cboSales.Enabled = bEnabled
        txtBudget.Enabled = bEnabled
        cboAllowVoid.Enabled = bEnabled
        cboAllowVoidSup.Enabled = bEnabled
        cboSupervisorCodeOnly.Enabled = bEnabled
        cbocodeActive.Enabled = bEnabled
        cboPromptQty.Enabled = bEnabled
        cboOperatorReport.Enabled = bEnabled
        cboDetailReport.Enabled = bEnabled
        btnElectronicInvoice.Enabled = bEnabled
    End Sub

    Private Sub frmSetAccSet_Load(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles MyBase.Load
        ' The form is translated first, so InitializeForm builds its lists with the form already
        ' translated.
        Globals.Translate.TranslateForm(Me)

        InitializeForm()
        ' The electronic invoice button is shown only for the Italian locale, and its handler
        ' opens a separate form keyed by AcctCodeID.
        btnElectronicInvoice.Visible = Globals.Country.IsItalyLocal()
    End Sub

    ''' <summary>
    ''' Puts the form back into picker mode with fresh data. It runs on load, again after every save
    ''' through frmSetAccSet_Load, and after a refused edit in ValidateData, where it throws away
    ''' the user's unsaved input.
    ''' </summary>
    Private Sub InitializeForm()
        ' The flag stays up until the last line so that no selection handler acts on the
        ' half-built lists.
        m_bLoading = True

        ' Fetching the table again here drops any field values that the selection handlers had
        ' written into the previous copy.
        mdtAccountingCode = Globals.Tables.AccountingCode("")
        mItalyLocal = Globals.Country.IsItalyLocal()

        SetupcboBoxes()
        ' ClearCode runs after the lists are bound, because it selects the -1 blank entries that
        ' SetupcboBoxes has just inserted.
        ClearCode()

        cboAccountingCode.Visible = True
        cboAccountingCode.Focus()
        btnAddNew.Visible = True
        btnDelete.Visible = False
        btnModify.Visible = False
        txtAccountingCode.Visible = False
        pbSave.Enabled = False
        cboPromptQty.Enabled = False

        ' Add mode is cleared here, so a save after InitializeForm updates the selected row unless
        ' Add New is pressed again.
        mblnAddNew = False

        lblExemptCode.Visible = mItalyLocal
        cboExemptCodes.Visible = mItalyLocal

        ' Every detail field starts locked until a code is chosen or Add New is pressed.
        EnableControls(False)

        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Builds or rebuilds every lookup list and its item-list combos. Each data-bound list follows
    ''' the same steps: unbind and clear the old list, fetch a new one, insert the blank entry, bind
    ''' it, and attach the shared key handler once.
    ''' </summary>
    Private Sub SetupcboBoxes()
        'setup the account code box
        'get account codes
        If Not marrAccountingCode Is Nothing Then
            ' Unbinding before clearing stops the combo from showing a list that is being emptied.
            ' On the first call the field is still Nothing, so this step is skipped.
            cboAccountingCode.DataSource = Nothing
            marrAccountingCode.Clear()
        End If
        marrAccountingCode = Utility.BuildComboArray("AccountingCode",
                                                     "Description",
                                                     "AcctCodeID",
                                                     "AcctCode",
                                                     "",
                                                     "",
                                                     "",
                                                     True)
        ' The blank entry at position 0 is what shifts every code one place from its DataTable
        ' row.
        marrAccountingCode.Insert(0, New ComboArray("", -1))
        cboAccountingCode.DataSource = marrAccountingCode
        cboAccountingCode.DisplayMember = "Description"
        cboAccountingCode.ValueMember = "ID"
        ' RemoveHandler before AddHandler keeps exactly one subscription to Utility.ComboKeyDown,
        ' even though this method runs again on every reload.
        RemoveHandler cboAccountingCode.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAccountingCode.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the ledger type box
        If cboLedgerType.Items.Count > 0 Then
            cboLedgerType.Items.Clear()
        End If
        ' City is added first and Guest second, so GuestLedger is saved as the index: City stores
        ' 0 and Guest stores 1.
        cboLedgerType.Items.Add(m_sMsg_City)
        cboLedgerType.Items.Add(m_sMsg_Guest)
        RemoveHandler cboLedgerType.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboLedgerType.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the debit/credit box
        If cboDebit.Items.Count > 0 Then
            cboDebit.Items.Clear()
        End If
        cboDebit.Items.Add(m_sMsg_UC_CR)
        cboDebit.Items.Add(m_sMsg_UC_DB)
        RemoveHandler cboDebit.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDebit.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the override description combo box
        If cboOverrideDesc.Items.Count > 0 Then
            cboOverrideDesc.Items.Clear()
        End If
        cboOverrideDesc.Items.Add(m_sMsg_UC_NO)
        cboOverrideDesc.Items.Add(m_sMsg_UC_YES)
        RemoveHandler cboOverrideDesc.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboOverrideDesc.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the taxable combo
        If cboCodeTaxable.Items.Count > 0 Then
            cboCodeTaxable.Items.Clear()
        End If
        cboCodeTaxable.Items.Add(m_sMsg_UC_NO)
        cboCodeTaxable.Items.Add(m_sMsg_UC_REVENUE)
        cboCodeTaxable.Items.Add(m_sMsg_UC_SALES)
        RemoveHandler cboCodeTaxable.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboCodeTaxable.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the posting category combo
        Dim where =
                If(cboLedgerType.SelectedIndex = 0,
                   "ShowOnCityLedger = 1",
                   "ShowOnGuestLedger = 1")

        If Not marrPosting Is Nothing Then
            cboPostingCat.DataSource = Nothing
            marrPosting.Clear()
        End If
        ' The filter depends on the ledger index chosen above. Items were just cleared and
        ' re-added, so the index is -1 here, which is not 0, and the guest filter
        ' "ShowOnGuestLedger = 1" applies. PopulateAccountingCode and the ledger handler later
        ' rebuild this list with the real ledger type.
        marrPosting = Utility.BuildComboArray("AcctType",
                                              "Description",
                                              "AcctTypeID",
                                              "",
                                              "",
                                              where,
                                              "",
                                              True)
        marrPosting.Insert(0, New ComboArray("", -1))
        cboPostingCat.DataSource = marrPosting
        cboPostingCat.DisplayMember = "Description"
        cboPostingCat.ValueMember = "ID"
        RemoveHandler cboPostingCat.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboPostingCat.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the posting sub category combo
        If Not marrPostingSub Is Nothing Then
            cboPostingSubCat.DataSource = Nothing
            marrPostingSub.Clear()
        End If

        ' The sub-category list is loaded only for category 1 or 2. Right after binding, the blank
        ' entry with value -1 is normally selected, so the else branch usually runs during setup.
        If cboPostingCat.SelectedValue = 1 Then
            marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                     "Description",
                                                     "AcctPostingTypeID",
                                                     "",
                                                     "",
                                                     "AcctTypeID = 1",
                                                     "",
                                                     True)
            marrPostingSub.Insert(0, New ComboArray("", -1))
            cboPostingSubCat.DataSource = marrPostingSub
            cboPostingSubCat.DisplayMember = "Description"
            cboPostingSubCat.ValueMember = "ID"
            RemoveHandler cboPostingSubCat.KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler cboPostingSubCat.KeyDown, AddressOf Utility.ComboKeyDown
        ElseIf cboPostingCat.SelectedValue = 2 Then
            marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                     "Description",
                                                     "AcctPostingTypeID",
                                                     "",
                                                     "",
                                                     "AcctTypeID = 2",
                                                     "",
                                                     True)
            marrPostingSub.Insert(0, New ComboArray("", -1))
            cboPostingSubCat.DataSource = marrPostingSub
            cboPostingSubCat.DisplayMember = "Description"
            cboPostingSubCat.ValueMember = "ID"
            RemoveHandler cboPostingSubCat.KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler cboPostingSubCat.KeyDown, AddressOf Utility.ComboKeyDown

            ' Category 2 has no fixed amount, budget, taxable or sales fields. They are locked,
            ' and taxable is reset to index 0 (NO).
            txtBudget.Enabled = False
            txtFixedAmount.Enabled = False
            cboCodeTaxable.Enabled = False
            cboSales.Enabled = False
            cboCodeTaxable.SelectedIndex = 0
        Else
            RemoveHandler cboPostingSubCat.KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler cboPostingSubCat.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        'setup the sales tax combo
        If Not marrSales Is Nothing Then
            cboSales.DataSource = Nothing
            marrSales.Clear()
        End If
        ' The combo is enabled again here, even if the branch above disabled it for category 2.
        cboSales.Enabled = True
        ' The filter limits the choices to codes with GuestLedger = 1 and AcctRevTypeID = 3, shown
        ' by their AcctCode text.
        marrSales = Utility.BuildComboArray("AccountingCode",
                                            "AcctCode",
                                            "AcctCodeID",
                                            "",
                                            "",
                                            "GuestLedger = 1 and AcctRevTypeID = 3",
                                            "",
                                            True)
        marrSales.Insert(0, New ComboArray("", -1))
        cboSales.DataSource = marrSales
        cboSales.DisplayMember = "Description"
        cboSales.ValueMember = "ID"
        RemoveHandler cboSales.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboSales.KeyDown, AddressOf Utility.ComboKeyDown

        'setup exempt codes combo
        If Not marrExemptCodes Is Nothing Then
            cboExemptCodes.DataSource = Nothing
            marrExemptCodes.Clear()
        End If

        marrExemptCodes = Utility.BuildComboArray("TaxExemptCode",
                                                  "TaxExemptCodeDesc",
                                                  "TaxExemptCodeID",
                                                  "",
                                                  "",
                                                  "",
                                                  "",
                                                  True)
        marrExemptCodes.Insert(0, New ComboArray("", -1))
        ' The exempt-code combo stays enabled whether or not it is visible. InitializeForm
        ' controls its visibility through mItalyLocal.
        cboExemptCodes.Enabled = True
        cboExemptCodes.DataSource = marrExemptCodes
        cboExemptCodes.DisplayMember = "Description"
        cboExemptCodes.ValueMember = "ID"
        RemoveHandler cboExemptCodes.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboExemptCodes.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the allow void combo
        If cboAllowVoid.Items.Count > 0 Then
            cboAllowVoid.Items.Clear()
        End If
        cboAllowVoid.Items.Add(m_sMsg_UC_NO)
        cboAllowVoid.Items.Add(m_sMsg_UC_YES)
        RemoveHandler cboAllowVoid.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAllowVoid.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the supervisor allow void combo
        If cboAllowVoidSup.Items.Count > 0 Then
            cboAllowVoidSup.Items.Clear()
        End If
        cboAllowVoidSup.Items.Add(m_sMsg_UC_NO)
        cboAllowVoidSup.Items.Add(m_sMsg_UC_YES)
        RemoveHandler cboAllowVoidSup.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAllowVoidSup.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the supervisor code only combo
        If cboSupervisorCodeOnly.Items.Count > 0 Then
            cboSupervisorCodeOnly.Items.Clear()
        End If
        ' This combo lists YES before NO, the reverse of the others. Saving stores the index into
        ' PlaceinHelp, so YES stores 0. On load a stored True selects index 1, which shows NO.
        cboSupervisorCodeOnly.Items.Add(m_sMsg_UC_YES)
        cboSupervisorCodeOnly.Items.Add(m_sMsg_UC_NO)
        RemoveHandler cboSupervisorCodeOnly.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboSupervisorCodeOnly.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the Prompt for qty combo
        If cboPromptQty.Items.Count > 0 Then
            cboPromptQty.Items.Clear()
        End If
        cboPromptQty.Items.Add(m_sMsg_UC_NO)
        cboPromptQty.Items.Add(m_sMsg_UC_YES)
        RemoveHandler cboPromptQty.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboPromptQty.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the code active combo box
        If cbocodeActive.Items.Count > 0 Then
            cbocodeActive.Items.Clear()
        End If
        cbocodeActive.Items.Add(m_sMsg_UC_NO)
        cbocodeActive.Items.Add(m_sMsg_UC_YES)
        RemoveHandler cbocodeActive.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cbocodeActive.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the g/l account 1 and 2 combos
        If Not marrGLAccount1 Is Nothing Then
            cboGLAccount1.DataSource = Nothing
            marrGLAccount1.Clear()
        End If
        If Not marrGLAccount2 Is Nothing Then
            cboGLAccount2.DataSource = Nothing
            marrGLAccount2.Clear()
        End If
        ' G/L 1 and G/L 2 each get their own list. Two combos bound to one list object would share
        ' a binding position, and a choice in one would then move the other.
        marrGLAccount1 = Utility.BuildComboArray("GLAccount",
                                                 "Description",
                                                 "GLAccountID",
                                                 "GLAcctNumber",
                                                 "",
                                                 "",
                                                 "",
                                                 True)
        marrGLAccount1.Insert(0, New ComboArray("", -1))
        cboGLAccount1.DataSource = marrGLAccount1
        cboGLAccount1.DisplayMember = "Description"
        cboGLAccount1.ValueMember = "ID"
        RemoveHandler cboGLAccount1.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboGLAccount1.KeyDown, AddressOf Utility.ComboKeyDown
        marrGLAccount2 = Utility.BuildComboArray("GLAccount",
                                                 "Description",
                                                 "GLAccountID",
                                                 "GLAcctNumber",
                                                 "",
                                                 "",
                                                 "",
                                                 True)
        marrGLAccount2.Insert(0, New ComboArray("", -1))
        cboGLAccount2.DataSource = marrGLAccount2
        cboGLAccount2.DisplayMember = "Description"
        cboGLAccount2.ValueMember = "ID"
        RemoveHandler cboGLAccount2.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboGLAccount2.KeyDown, AddressOf Utility.ComboKeyDown

        'setup operator report category combo
        If Not marrOperator Is Nothing Then
            cboOperatorReport.DataSource = Nothing
            marrOperator.Clear()
        End If
        marrOperator =
            Utility.BuildComboArray("ReportCategory",
                                    "CategoryHeading",
                                    "ReportCatID",
                                    "",
                                    "",
                                    "CategoryType='O'",
                                    "",
                                    True)

        marrOperator.Insert(0, New ComboArray("", -1))
        cboOperatorReport.DataSource = marrOperator
        cboOperatorReport.DisplayMember = "Description"
        cboOperatorReport.ValueMember = "ID"
        RemoveHandler cboOperatorReport.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboOperatorReport.KeyDown, AddressOf Utility.ComboKeyDown

        'setup detailed report category combo
        If Not marrDetailReport Is Nothing Then
            cboDetailReport.DataSource = Nothing
            marrDetailReport.Clear()
        End If
        ' Both report category types are loaded at first. PopulateAccountingCode and the ledger
        ' type handler later narrow the list to 'C' for City or 'G' for Guest.
        marrDetailReport = Utility.BuildComboArray("ReportCategory", "CategoryHeading", "ReportCatID", "", "",
                                                   "CategoryType = 'C' or CategoryType = 'G'",
                                                   "", True)
        marrDetailReport.Insert(0, New ComboArray("", -1))
        cboDetailReport.DataSource = marrDetailReport
        cboDetailReport.DisplayMember = "Description"
        cboDetailReport.ValueMember = "ID"
        RemoveHandler cboDetailReport.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDetailReport.KeyDown, AddressOf Utility.ComboKeyDown

        'setup the credit cards combo array
        If Not marrCreditCards Is Nothing Then
            ' The credit card list has no combo to unbind, so it is only cleared before being
            ' rebuilt.
            marrCreditCards.Clear()
        End If
        marrCreditCards = Utility.BuildComboArray("AcctCreditCardType",
                                                  "Description",
                                                  "CreditCardTypeID",
                                                  "",
                                                  "",
                                                  "",
                                                  "CreditCardTypeID",
                                                  True)
        ' The blank entry gets ID 0, which is also the value GetCreditCardID returns when nothing
        ' matches.
        marrCreditCards.Insert(0, New ComboArray("", 0))
    End Sub

    ''' <summary>
    ''' Finds the ID of the credit card type whose description matches sCC, ignoring case. When
    ''' nothing matches it returns 0, the ID of the blank entry, and pbSave_Click stores that value
    ''' as CreditCardTypeID.
    ''' </summary>
    Private Function GetCreditCardID(ByVal sCC As String) As Integer
        Dim i As Integer
        Dim iCCID As Integer

        iCCID = -1
        ' The loop bound is worked out once, while iCCID is still -1. The comparison then yields
        ' True (-1), and Count - 1 And -1 equals Count - 1, so every item is checked. Exit For
        ' stops the loop at the first match.
        For i = 0 To marrCreditCards.Count - 1 And iCCID = -1
            If UCase(marrCreditCards.Item(i).Description) = UCase(sCC) Then
                iCCID = CInt(marrCreditCards.Item(i).ID)
                Exit For
            End If
        Next i
        If iCCID = -1 Then
            iCCID = 0
        End If
        GetCreditCardID = iCCID
    End Function

    ''' <summary>
    ''' Returns the description for a credit card type ID, or an empty string when no entry has that
    ''' ID.
    ''' </summary>
    Private Function GetCreditCardDesc(ByVal pID As Integer) As String
        Dim item As ComboArray

        GetCreditCardDesc = ""
        For Each item In marrCreditCards
            If item.ID = pID Then
                GetCreditCardDesc = item.Description
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the position in the sub-category list, not an ID, of the entry whose text matches
    ''' the card description, ignoring case. When nothing matches it returns 0, which selects the
    ''' blank entry.
    ''' </summary>
    Private Function GetSubPostingTypeIndexMatchingCreditCard(ByVal sCC As String) As Integer
        'marrPostingSub must be set for accounts receivable before calling this
        'function
        Dim i As Integer
        Dim iSubIndex As Integer

        iSubIndex = -1
        ' The bound works as in GetCreditCardID: iSubIndex is -1 when the bound is computed, so
        ' the range is 0 to Count - 1.
        For i = 0 To marrPostingSub.Count - 1 And iSubIndex = -1
            If UCase(marrPostingSub.Item(i).Description) = UCase(sCC) Then
                iSubIndex = i
                Exit For
            End If
        Next i
        If iSubIndex = -1 Then
            iSubIndex = 0
        End If
        GetSubPostingTypeIndexMatchingCreditCard = iSubIndex
    End Function

    ''' <summary>
    ''' Checks the input, copies every control into the cached row (or a new row), works out
    ''' IsSystemCode, and pushes the table to storage. For the Italian locale it then refreshes
    ''' deduction codes, and finally it reloads the whole form.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles pbSave.Click
        Dim index As Integer
        Dim irowNew As DataRow

        ' The index is taken before validation, because ValidateData may call InitializeForm,
        ' which resets the combo selection.
        index = cboAccountingCode.SelectedIndex - 1
        ValidateData()
        ' After a failed check the flag is set back to True so the next attempt starts clean. The
        ' error message has already been shown.
        If Not mvalidated Then
            mvalidated = True
            Exit Sub
        End If

        If Not mblnAddNew Then
            ' Ledger, debit and yes/no fields are stored as combo indexes, so each combo's item
            ' order decides the stored value.
            mdtAccountingCode.Rows(index).Item("GuestLedger") = cboLedgerType.SelectedIndex
            mdtAccountingCode.Rows(index).Item("IsDebit") = cboDebit.SelectedIndex
            mdtAccountingCode.Rows(index).Item("AcctCode") = txtAccountingCode.Text
            mdtAccountingCode.Rows(index).Item("Description") = txtDescription.Text
            mdtAccountingCode.Rows(index).Item("AllowDesc") = cboOverrideDesc.SelectedIndex
            mdtAccountingCode.Rows(index).Item("AcctTypeID") = cboPostingCat.SelectedValue

            ' When the blank sub-category (-1) is chosen, or none at all, the column is set to
            ' DBNull and CreditCardTypeID keeps its current value.
            If cboPostingSubCat.SelectedValue Is Nothing OrElse
               CInt(cboPostingSubCat.SelectedValue) = -1 Then

                mdtAccountingCode.Rows(index).Item("AcctPostingTypeID") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("AcctPostingTypeID") = cboPostingSubCat.SelectedValue
                ' Only sub-category value 16 carries a credit card type, found by matching the
                ' sub-category's display text against the credit card descriptions.
                If cboPostingSubCat.SelectedValue = 16 Then
                    mdtAccountingCode.Rows(index).Item("CreditCardTypeID") =
                        GetCreditCardID(cboPostingSubCat.Text)
                Else
                    mdtAccountingCode.Rows(index).Item("CreditCardTypeID") = DBNull.Value
                End If
            End If
            ' A blank fixed amount is stored as DBNull. Any other text is stored as typed, and the
            ' DataTable converts it to the column type.
            If Trim(txtFixedAmount.Text) = "" Then
                mdtAccountingCode.Rows(index).Item("ChargeAmount") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("ChargeAmount") = txtFixedAmount.Text
            End If

            ' A taxable combo with no selection is stored as 0, the same value as NO.
            If cboCodeTaxable.SelectedIndex = -1 Then
                mdtAccountingCode.Rows(index).Item("TaxableTypeID") = 0
            Else
                mdtAccountingCode.Rows(index).Item("TaxableTypeID") = cboCodeTaxable.SelectedIndex
            End If

            ' The sales, exempt-code, G/L and report combos all follow one rule: a missing
            ' selection or the -1 blank entry becomes DBNull, and any other value is stored as the
            ' selected ID.
            If cboSales.SelectedValue Is Nothing OrElse
               CInt(cboSales.SelectedValue) = -1 Then

                mdtAccountingCode.Rows(index).Item("SalesTaxID") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("SalesTaxID") = cboSales.SelectedValue
            End If

            If cboExemptCodes.SelectedValue Is Nothing OrElse
                CInt(cboExemptCodes.SelectedValue) = -1 Then
                mdtAccountingCode.Rows(index).Item("TaxExemptCodeID") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("TaxExemptCodeID") = cboExemptCodes.SelectedValue
            End If

            If txtBudget.Text = "" Then
                mdtAccountingCode.Rows(index).Item("BudgetPercentage") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("BudgetPercentage") = txtBudget.Text
            End If

            ' These are stored as combo indexes. Because the supervisor-code-only combo lists YES
            ' first, choosing YES stores PlaceinHelp = 0.
            mdtAccountingCode.Rows(index).Item("AllowVoid") = cboAllowVoid.SelectedIndex
            mdtAccountingCode.Rows(index).Item("AllowVoidSup") = cboAllowVoidSup.SelectedIndex
            mdtAccountingCode.Rows(index).Item("PlaceinHelp") = cboSupervisorCodeOnly.SelectedIndex
            mdtAccountingCode.Rows(index).Item("Active") = cbocodeActive.SelectedIndex
            mdtAccountingCode.Rows(index).Item("Quantity") = cboPromptQty.SelectedIndex

            If cboGLAccount1.SelectedValue Is Nothing OrElse
               CInt(cboGLAccount1.SelectedValue) = -1 Then

                mdtAccountingCode.Rows(index).Item("GL1") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("GL1") = cboGLAccount1.SelectedValue
            End If
            If cboGLAccount2.SelectedValue Is Nothing OrElse
               CInt(cboGLAccount2.SelectedValue) = -1 Then

                mdtAccountingCode.Rows(index).Item("GL2") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("GL2") = cboGLAccount2.SelectedValue
            End If

            If cboOperatorReport.SelectedValue Is Nothing OrElse
               CInt(cboOperatorReport.SelectedValue) = -1 Then

                mdtAccountingCode.Rows(index).Item("OperatorRepCategory") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("OperatorRepCategory") = cboOperatorReport.SelectedValue
            End If
            If cboDetailReport.SelectedValue Is Nothing OrElse
               CInt(cboDetailReport.SelectedValue) = -1 Then

                mdtAccountingCode.Rows(index).Item("DetailDailyCategory") = DBNull.Value
            Else
                mdtAccountingCode.Rows(index).Item("DetailDailyCategory") = cboDetailReport.SelectedValue
            End If

            ' IsSystemCode is worked out from the values just written. For Guest rows, AcctTypeID
            ' 3 or 7 gives 1. For City rows, AcctTypeID 5 or 6 gives 1. Everything else gives 0.
            ' For example, a City row with AcctTypeID 6 gets 1, and a Guest row with AcctTypeID 6
            ' gets 0.
            If CBool(mdtAccountingCode.Rows(index).Item("GuestLedger")) = True Then
                If CInt(mdtAccountingCode.Rows(index).Item("AcctTypeID")) = 3 _
                    Or CInt(mdtAccountingCode.Rows(index).Item("AcctTypeID")) = 7 Then

                    mdtAccountingCode.Rows(index).Item("IsSystemCode") = 1
                Else
                    mdtAccountingCode.Rows(index).Item("IsSystemCode") = 0
                End If
            Else
                If (CInt(mdtAccountingCode.Rows(index).Item("AcctTypeID")) = 5 _
                Or CInt(mdtAccountingCode.Rows(index).Item("AcctTypeID")) = 6) Then

                    mdtAccountingCode.Rows(index).Item("IsSystemCode") = 1
                Else
                    mdtAccountingCode.Rows(index).Item("IsSystemCode") = 0
                End If
            End If

            ' An existing NULL is replaced with 0, and a stored value is kept.
            If IsDBNull(mdtAccountingCode.Rows(index).Item("PostSeparately")) Then
                mdtAccountingCode.Rows(index).Item("PostSeparately") = 0
            End If
            Try
                Globals.Tables.Update(mdtAccountingCode)
            Catch ex As Exception
                ' A failed update rolls back every pending change in the table. Unlike the add
                ' branch, this branch does not return, so the deduction refresh and the reload
                ' below still run.
                mdtAccountingCode.RejectChanges()
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, m_sMsg_Could_not_save_code)
            End Try
        Else
            ' Fills a fresh row with the same rules as the update branch. The row joins the table
            ' only after all fields are set.
            irowNew = mdtAccountingCode.NewRow()
            irowNew.Item("AcctCode") = txtAccountingCode.Text
            irowNew.Item("GuestLedger") = CInt(cboLedgerType.SelectedIndex)
            irowNew.Item("IsDebit") = CInt(cboDebit.SelectedIndex)
            irowNew.Item("Description") = txtDescription.Text
            irowNew.Item("AllowDesc") = cboOverrideDesc.SelectedIndex
            irowNew.Item("AcctTypeID") = cboPostingCat.SelectedValue
            ' Every new code gets AcctRevTypeID 6. Nothing on this form lets the user change that
            ' value.
            irowNew.Item("AcctRevTypeID") = 6

            If cboPostingSubCat.SelectedValue Is Nothing OrElse
               CInt(cboPostingSubCat.SelectedValue) = -1 Then
                irowNew.Item("AcctPostingTypeID") = DBNull.Value
            Else
                irowNew.Item("AcctPostingTypeID") = cboPostingSubCat.SelectedValue
                If cboPostingSubCat.SelectedValue = 16 Then
                    irowNew.Item("CreditCardTypeID") = GetCreditCardID(cboPostingSubCat.Text)
                Else
                    irowNew.Item("CreditCardTypeID") = DBNull.Value
                End If
            End If

            If Trim(txtFixedAmount.Text) = "" Then
                irowNew.Item("ChargeAmount") = DBNull.Value
            Else
                irowNew.Item("ChargeAmount") = txtFixedAmount.Text
            End If

            If CInt(cboCodeTaxable.SelectedIndex) = -1 Then
                irowNew.Item("TaxableTypeID") = 0
            Else
                irowNew.Item("TaxableTypeID") = cboCodeTaxable.SelectedIndex
            End If

            If cboSales.SelectedValue Is Nothing OrElse
               CInt(cboSales.SelectedValue) = -1 Then

                irowNew.Item("SalesTaxID") = DBNull.Value
            Else
                irowNew.Item("SalesTaxID") = cboSales.SelectedValue
            End If

            If cboExemptCodes.SelectedValue Is Nothing OrElse
                CInt(cboExemptCodes.SelectedValue) = -1 Then
                irowNew.Item("TaxExemptCodeID") = DBNull.Value
            Else
                irowNew.Item("TaxExemptCodeID") = cboExemptCodes.SelectedValue
            End If

            If Trim(txtBudget.Text) = "" Then
                irowNew.Item("BudgetPercentage") = DBNull.Value
            Else
                irowNew.Item("BudgetPercentage") = txtBudget.Text
            End If

            irowNew.Item("AllowVoid") = cboAllowVoid.SelectedIndex
            irowNew.Item("AllowVoidSup") = cboAllowVoidSup.SelectedIndex
            irowNew.Item("PlaceinHelp") = cboSupervisorCodeOnly.SelectedIndex
            irowNew.Item("Active") = cbocodeActive.SelectedIndex
            irowNew.Item("Quantity") = cboPromptQty.SelectedIndex

            If cboGLAccount1.SelectedValue Is Nothing OrElse
               CInt(cboGLAccount1.SelectedValue) = -1 Then

                irowNew.Item("GL1") = DBNull.Value
            Else
                irowNew.Item("GL1") = cboGLAccount1.SelectedValue
            End If

            If cboGLAccount2.SelectedValue Is Nothing OrElse
               CInt(cboGLAccount2.SelectedValue) = -1 Then

                irowNew.Item("GL2") = DBNull.Value
            Else
                irowNew.Item("GL2") = cboGLAccount2.SelectedValue
            End If

            If cboOperatorReport.SelectedValue Is Nothing OrElse
               CInt(cboOperatorReport.SelectedValue) = -1 Then

                irowNew.Item("OperatorRepCategory") = DBNull.Value
            Else
                irowNew.Item("OperatorRepCategory") = cboOperatorReport.SelectedValue
            End If

            If cboDetailReport.SelectedValue Is Nothing OrElse
               CInt(cboDetailReport.SelectedValue) = -1 Then

                irowNew.Item("DetailDailyCategory") = DBNull.Value
            Else
                irowNew.Item("DetailDailyCategory") = cboDetailReport.SelectedValue
            End If
            If CBool(irowNew.Item("GuestLedger")) Then
                If CInt(irowNew.Item("AcctTypeID")) = 3 _
                    Or CInt(irowNew.Item("AcctTypeID")) = 7 Then

                    irowNew.Item("IsSystemCode") = 1
                Else
                    irowNew.Item("IsSystemCode") = 0
                End If
            Else
                If CInt(irowNew.Item("AcctTypeID")) = 5 _
                    Or CInt(irowNew.Item("AcctTypeID")) = 6 Then

                    irowNew.Item("IsSystemCode") = 1
                Else
                    irowNew.Item("IsSystemCode") = 0
                End If
            End If
            ' New rows always start with PostSeparately = 0.
            irowNew.Item("PostSeparately") = 0

            ' The row is added just before the update. RejectChanges then removes it again if the
            ' update fails.
            mdtAccountingCode.Rows.Add(irowNew)
            Try
                Globals.Tables.Update(mdtAccountingCode)
            Catch ex As Exception
                mdtAccountingCode.RejectChanges()
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, m_sMsg_Could_not_save_code)
                Exit Sub
            End Try
        End If

        ' For the Italian locale the deduction codes are refreshed after each save.
        If Globals.Country.IsItalyLocal() Then
            Dim service = New Business.VatExemptionValidationService()

            service.UpdateDeductionCodes()
        End If

        ' Calling the load handler again translates the form and reinitializes it, so the table
        ' and every list are fetched fresh and the form returns to picker mode.
        frmSetAccSet_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Empties every detail control. Data-bound combos go to the -1 blank entry, item-list combos
    ''' go to index -1, and the fields a posting category can lock are unlocked again.
    ''' </summary>
    Private Sub ClearCode()
        ' The combo text is also cleared, so a typed-in value does not stay visible after the
        ' blank entry is selected.
        cboAccountingCode.SelectedValue = -1
        cboAccountingCode.Text = ""
        txtAccountingCode.Clear()
        cboLedgerType.SelectedIndex = -1
        cboDebit.SelectedIndex = -1
        txtDescription.Clear()
        cboOverrideDesc.SelectedIndex = -1
        cboPostingCat.SelectedValue = -1
        cboPostingSubCat.SelectedValue = -1
        txtFixedAmount.Clear()
        cboCodeTaxable.SelectedIndex = -1
        cboSales.SelectedValue = -1
        txtBudget.Clear()
        cboAllowVoid.SelectedIndex = -1
        cboAllowVoidSup.SelectedIndex = -1
        cboSupervisorCodeOnly.SelectedIndex = -1
        cbocodeActive.SelectedIndex = -1
        cboGLAccount1.SelectedValue = -1
        cboGLAccount2.SelectedValue = -1
        cboOperatorReport.SelectedValue = -1
        cboDetailReport.SelectedValue = -1
        ' These controls are re-enabled here because the category handlers may have locked them
        ' for the previous code.
        cboPostingSubCat.Enabled = True
        txtFixedAmount.Enabled = True
        txtBudget.Enabled = True
        cboCodeTaxable.Enabled = True
        cboSales.Enabled = True
        cboPromptQty.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Copies the selected code's row into the controls and rebuilds the category, sub-category and
    ''' detail report lists to match the row's ledger and category. For controls that the category
    ''' locks, it also writes DBNull into the cached row, so those columns are cleared in storage if
    ''' the code is saved next.
    ''' </summary>
    Private Sub PopulateAccountingCode()
        Dim index As Integer
        Dim strCC As String

        ' The combo position minus one is the row. For example, list entry 3 reads row 2, because
        ' entry 0 is the blank item.
        index = cboAccountingCode.SelectedIndex - 1

        'ledger type
        If mdtAccountingCode.Rows(index).Item("GuestLedger") = True Then
            cboLedgerType.SelectedIndex = 1
        Else
            cboLedgerType.SelectedIndex = 0
        End If

        'Debit/Credit
        If mdtAccountingCode.Rows(index).Item("IsDebit") = True Then
            cboDebit.SelectedIndex = 1
        Else
            cboDebit.SelectedIndex = 0
        End If

        'description
        txtDescription.Text = CStr(mdtAccountingCode.Rows(index).Item("Description"))

        'accouting code
        txtAccountingCode.Text = CStr(mdtAccountingCode.Rows(index).Item("AcctCode"))

        'allow desc over ride
        If mdtAccountingCode.Rows(index).Item("AllowDesc") = True Then
            cboOverrideDesc.SelectedIndex = 1
        Else
            cboOverrideDesc.SelectedIndex = 0
        End If

        'posting category; reset the posting category because the ledger type may have changed
        Dim where =
                If(cboLedgerType.SelectedIndex = 0,
                   "ShowOnCityLedger = 1",
                   "ShowOnGuestLedger = 1")

        ' The posting list is filtered by the row's ledger type, so it has to be rebuilt before
        ' the row's AcctTypeID can be selected from it.
        marrPosting = Utility.BuildComboArray("AcctType",
                                              "Description",
                                              "AcctTypeID",
                                              "",
                                              "",
                                              where,
                                              "",
                                              True)
        marrPosting.Insert(0, New ComboArray("", -1))
        cboPostingCat.DataSource = marrPosting
        cboPostingCat.DisplayMember = "Description"
        cboPostingCat.ValueMember = "ID"

        cboPostingCat.SelectedValue = mdtAccountingCode.Rows(index).Item("AcctTypeID")

        'posting sub category
        marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                 "Description",
                                                 "AcctPostingTypeID",
                                                 "",
                                                 "",
                                                 "AcctTypeID = " & cboPostingCat.SelectedValue,
                                                 "",
                                                 True)
        ' The sub-category list holds only entries for the category just selected, in the form
        ' "AcctTypeID = n".
        marrPostingSub.Insert(0, New ComboArray("", -1))
        cboPostingSubCat.DataSource = marrPostingSub
        cboPostingSubCat.DisplayMember = "Description"
        cboPostingSubCat.ValueMember = "ID"

        'enable or disable posting sub category
        If cboPostingCat.SelectedValue = 1 _
        Or cboPostingCat.SelectedValue = 2 Then

            cboPostingSubCat.Enabled = True
        Else
            cboPostingSubCat.Enabled = False
            ' Categories other than 1 and 2 have no sub-category, so the cached row loses its
            ' value here, not only the control.
            mdtAccountingCode.Rows(index).Item("AcctPostingTypeID") = DBNull.Value
        End If
        If mdtAccountingCode.Rows(index).Item("AcctPostingTypeID") Is DBNull.Value Then
            cboPostingSubCat.SelectedValue = -1
        ElseIf mdtAccountingCode.Rows(index).Item("AcctPostingTypeID") = 16 Then
            ' For a credit card sub-category the ID is mapped to its description and then to a
            ' list position. A description with no match selects position 0, the blank entry.
            If Not mdtAccountingCode.Rows(index).Item("CreditCardTypeID") Is System.Convert.DBNull Then
                strCC = GetCreditCardDesc(CInt(mdtAccountingCode.Rows(index).Item("CreditCardTypeID")))
                cboPostingSubCat.SelectedIndex = GetSubPostingTypeIndexMatchingCreditCard(strCC)
            Else
                ' With no card type stored, the sub-category is selected by its ID like any other
                ' value.
                cboPostingSubCat.SelectedValue = mdtAccountingCode.Rows(index).Item("AcctPostingTypeID")
            End If
        Else
            cboPostingSubCat.SelectedValue = mdtAccountingCode.Rows(index).Item("AcctPostingTypeID")
        End If

        'flat charge amount
        If cboPostingCat.SelectedValue = 1 Then
            txtFixedAmount.Enabled = True
        Else
            txtFixedAmount.Enabled = False
            ' Only category 1 keeps a fixed amount. For any other category the cached value is
            ' cleared.
            mdtAccountingCode.Rows(index).Item("ChargeAmount") = DBNull.Value
        End If
        If mdtAccountingCode.Rows(index).Item("ChargeAmount") Is DBNull.Value Then
            txtFixedAmount.Text = ""
        Else
            txtFixedAmount.Text = CStr(mdtAccountingCode.Rows(index).Item("ChargeAmount"))
        End If

        'Prompt for Qty - if true, set index to true
        If mdtAccountingCode.Rows(index).Item("Quantity") = True Then
            cboPromptQty.SelectedIndex = 1
        Else
            cboPromptQty.SelectedIndex = 0
        End If

        'codetaxable
        If cboPostingCat.SelectedValue = 1 Then
            cboCodeTaxable.Enabled = True
            If Not mdtAccountingCode.Rows(index).Item("TaxableTypeID") Is System.Convert.DBNull Then
                ' TaxableTypeID is used directly as the list index. For example, 2 selects SALES.
                cboCodeTaxable.SelectedIndex = CInt(mdtAccountingCode.Rows(index).Item("TaxableTypeID"))
            Else
                cboCodeTaxable.SelectedIndex = -1
            End If
        Else
            cboCodeTaxable.Enabled = False
            cboCodeTaxable.SelectedIndex = -1
        End If

        'sales codes
        If cboCodeTaxable.SelectedIndex = 2 Then
            cboSales.Enabled = True
        Else
            cboSales.Enabled = False
            ' Unless the code is taxable as SALES (index 2), the cached sales tax link is cleared.
            mdtAccountingCode.Rows(index).Item("SalesTaxID") = DBNull.Value
        End If

        If mdtAccountingCode.Rows(index).Item("SalesTaxID") Is DBNull.Value Then
            cboSales.SelectedValue = -1
        Else
            cboSales.SelectedValue = mdtAccountingCode.Rows(index).Item("SalesTaxID")
        End If

        'exempt codes
        If mdtAccountingCode.Rows(index).Item("TaxExemptCodeID") Is DBNull.Value Then
            ' The exempt code is loaded whatever the category or locale, so its combo keeps a
            ' value even while hidden.
            cboExemptCodes.SelectedValue = -1
        Else
            cboExemptCodes.SelectedValue = mdtAccountingCode.Rows(index).Item("TaxExemptCodeID")
        End If

        'budget
        If cboPostingCat.SelectedValue = 1 Then
            txtBudget.Enabled = True
        Else
            txtBudget.Enabled = False
            ' Only category 1 keeps a budget percentage. For any other category the cached value
            ' is cleared.
            mdtAccountingCode.Rows(index).Item("BudgetPercentage") = DBNull.Value
        End If

        If mdtAccountingCode.Rows(index).Item("BudgetPercentage") Is DBNull.Value Then
            txtBudget.Text = ""
        Else
            txtBudget.Text = CStr(mdtAccountingCode.Rows(index).Item("BudgetPercentage"))
        End If

        'allow void
        If mdtAccountingCode.Rows(index).Item("AllowVoid") = True Then
            cboAllowVoid.SelectedIndex = 1
        Else
            cboAllowVoid.SelectedIndex = 0
        End If

        'allowvoidSup
        cboAllowVoidSup.Enabled = Not mdtAccountingCode.Rows(index).Item("AllowVoid")
        ' Just above, the supervisor void choice was made editable only when AllowVoid is false,
        ' which matches cboAllowVoid_SelectionChangeCommitted. The stored value is shown in either
        ' case.
        If mdtAccountingCode.Rows(index).Item("AllowVoidSup") = True Then
            cboAllowVoidSup.SelectedIndex = 1
        Else
            cboAllowVoidSup.SelectedIndex = 0
        End If

        'supervisor code only
        If mdtAccountingCode.Rows(index).Item("PlaceinHelp") = True Then
            ' Because this combo lists YES first, a stored True selects index 1, shown as NO.
            cboSupervisorCodeOnly.SelectedIndex = 1
        Else
            cboSupervisorCodeOnly.SelectedIndex = 0
        End If

        'code active
        If mdtAccountingCode.Rows(index).Item("Active") = True Then
            cbocodeActive.SelectedIndex = 1
        Else
            cbocodeActive.SelectedIndex = 0
        End If

        'g/l account 1
        If mdtAccountingCode.Rows(index).Item("GL1") Is DBNull.Value Then
            cboGLAccount1.SelectedValue = -1
        Else
            cboGLAccount1.SelectedValue = mdtAccountingCode.Rows(index).Item("GL1")
        End If

        'g/l account 2
        If mdtAccountingCode.Rows(index).Item("GL2") Is DBNull.Value Then
            cboGLAccount2.SelectedValue = -1
        Else
            cboGLAccount2.SelectedValue = mdtAccountingCode.Rows(index).Item("GL2")
        End If

        'operator report category
        If mdtAccountingCode.Rows(index).Item("OperatorRepCategory") Is DBNull.Value Then
            cboOperatorReport.SelectedValue = -1
        Else
            cboOperatorReport.SelectedValue = mdtAccountingCode.Rows(index).Item("OperatorRepCategory")
        End If

        'detailed daily report category
        If cboLedgerType.SelectedIndex = 0 Then
            ' The detail report list is narrowed to 'C' categories for City rows and 'G'
            ' categories for Guest rows before the stored category is selected.
            marrDetailReport = Utility.BuildComboArray("ReportCategory",
                                                       "CategoryHeading",
                                                       "ReportCatID",
                                                       "",
                                                       "",
                                                       "CategoryType = 'C'",
                                                       "",
                                                       True)
        Else
            marrDetailReport = Utility.BuildComboArray("ReportCategory",
                                                       "CategoryHeading",
                                                       "ReportCatID",
                                                       "",
                                                       "",
                                                       "CategoryType = 'G'",
                                                       "",
                                                       True)

        End If
        marrDetailReport.Insert(0, New ComboArray("", -1))
        cboDetailReport.DataSource = marrDetailReport
        cboDetailReport.DisplayMember = "Description"
        cboDetailReport.ValueMember = "ID"
        ' If the stored category is not in the narrowed list, the selection cannot match any
        ' entry.
        If mdtAccountingCode.Rows(index).Item("DetailDailyCategory") Is DBNull.Value Then
            cboDetailReport.SelectedValue = -1
        Else
            cboDetailReport.SelectedValue = mdtAccountingCode.Rows(index).Item("DetailDailyCategory")
        End If

        'allow other buttons and toolbars
        btnAddNew.Visible = False
        ' With a code loaded, Delete is offered and Add New is hidden until Cancel or the blank
        ' entry brings picker mode back.
        btnDelete.Visible = True
        pbSave.Enabled = True
        mblnAddNew = False
        ' The electronic invoice button is enabled only once a saved code is loaded, because its
        ' handler needs the row's AcctCodeID.
        btnElectronicInvoice.Enabled = True

        'make button top list invisible so as to protect base and dynamic buttons
        If Strings.Left(UCase(Trim(cboAccountingCode.Text)), 2) = "GB" Then
            ' The selected entry's text is trimmed and upper-cased before its prefix is tested, so
            ' " gb10" counts as "GB". Each matching prefix hides Modify and ends the method early.
            btnModify.Visible = False
            Exit Sub
        End If

        'need to protect D1, D2
        If Strings.Left(UCase(Trim(cboAccountingCode.Text)), 2) = "D1" Then
            btnModify.Visible = False
            Exit Sub
        End If

        If Strings.Left(UCase(Trim(cboAccountingCode.Text)), 2) = "D2" Then
            btnModify.Visible = False
            Exit Sub
        End If

        'make Exchange Rate and House Account unchangeable
        If Strings.Left(UCase(Trim(cboAccountingCode.Text)), 1) = "7" Then
            btnModify.Visible = False
            Exit Sub
        End If

        If Strings.Left(UCase(Trim(cboAccountingCode.Text)), 1) = "8" Then
            btnModify.Visible = False
            Exit Sub
        End If
        ' Modify appears only when none of the protected prefixes matched.
        btnModify.Visible = True
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles pbSave.MouseEnter
        ' The save image is swapped for its hover version. The images come from the translated
        ' image set, so they follow the form's language.
        pbSave.Image =
            Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object,
                                  ByVal e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image =
            Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub

    ''' <summary>
    ''' The cancel image gets the same hover swap as the save image.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object,
                                    ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image =
            Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object,
                                    ByVal e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image =
            Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' Checks the input in a fixed order and stops at the first failure. Each failure shows a
    ''' message, sets mvalidated to False, and mostly moves focus to the control at fault.
    ''' pbSave_Click reads mvalidated after this call.
    ''' </summary>
    Private Sub ValidateData()
        Dim i As Integer
        Dim p_dtrAccountingCode As DataRow

        ' The flag starts True, and each check below can only clear it.
        mvalidated = True

        ' In picker mode a code must be selected. The -1 blank entry counts as none.
        If cboAccountingCode.Visible And cboAccountingCode.SelectedValue = -1 Then
            MsgBox(m_sMsg_Accounting_code_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboAccountingCode.Focus()
            Exit Sub
        End If

        If cboAccountingCode.Visible = True Then
            ' Only employee ID 1 may save changes to codes whose text starts with GB, D1, D2, 7 or
            ' 8. The test runs only in picker mode, because in edit mode the combo is hidden.
            If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
                'user cannot modify system codes which are preceded with "GB", "D1", "D2", "7" or "8"
                If Strings.Left(UCase(Trim(cboAccountingCode.Text)), 2) = "GB" Then
                    mvalidated = False
                ElseIf Strings.Left(UCase(Trim(cboAccountingCode.Text)), 2) = "D1" Then
                    mvalidated = False
                ElseIf Strings.Left(UCase(Trim(cboAccountingCode.Text)), 2) = "D2" Then
                    mvalidated = False
                ElseIf Strings.Left(UCase(Trim(cboAccountingCode.Text)), 1) = "7" Then
                    mvalidated = False
                ElseIf Strings.Left(UCase(Trim(cboAccountingCode.Text)), 1) = "8" Then
                    mvalidated = False
                End If

                'display a warning message if a user cannot modify system codes
                If Not mvalidated Then
                    MsgBox(m_sMsg_You_are_not_authorized_to_change_this_code _
                            & vbNewLine & vbNewLine _
                            & m_sMsg_Changes_will_not_be_saved,
                           MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
                    ' Reinitializing discards the pending edits. It also refetches the table, so
                    ' values that the handlers had written into cached rows are dropped as well.
                    InitializeForm()
                    Exit Sub
                End If
            End If
        End If

        ' In edit mode the code text box must not be empty. A value of spaces only passes this
        ' check.
        If txtAccountingCode.Visible And txtAccountingCode.Text = "" Then
            MsgBox(m_sMsg_Accounting_code_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            txtAccountingCode.Focus()
            Exit Sub
        End If

        ' While the text box is shown (add or modify), the typed code must not match any other
        ' row's code. The comparison is trimmed and ignores case, so "ab1 " clashes with "AB1".
        If txtAccountingCode.Visible = True Then
            'check for uniqueness of accounting code entry
            For i = 0 To mdtAccountingCode.Rows.Count - 1
                p_dtrAccountingCode = mdtAccountingCode.Rows(i)
                ' When modifying, the row at the combo position minus one is the code being
                ' edited, so it is skipped. When adding, every row is compared.
                If (mblnAddNew OrElse i <> cboAccountingCode.SelectedIndex - 1) AndAlso
                   Trim(UCase(txtAccountingCode.Text)) = Trim(UCase(p_dtrAccountingCode("AcctCode"))) Then
                    MsgBox(m_sMsg_Accounting_code_in_use, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
                    mvalidated = False
                    txtAccountingCode.Focus()
                    Exit Sub
                End If
            Next i
        End If

        'leger type
        If cboLedgerType.SelectedIndex = -1 Then
            MsgBox(m_sMsg_Ledger_type_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboLedgerType.Focus()
            Exit Sub
        End If

        ' Only for employee ID 1, a Guest code needs a detail daily report category, unless its
        ' text starts with GB. Other users skip this rule.
        If Globals.VM_EmpLogIn.EmployeeID = 1 _
            AndAlso cboLedgerType.Text = m_sMsg_Guest _
                AndAlso (Strings.Left(UCase(Trim(cboAccountingCode.Text)), 2) <> "GB" _
                   AndAlso Len(Trim(cboDetailReport.Text)) = 0) Then

            MsgBox(m_sMsg_Must_select_a_Daily_Detail_report_if_the_L, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboDetailReport.Focus()
            Exit Sub
        End If

        'debit/credit
        If cboDebit.SelectedIndex = -1 Then
            ' The remaining checks only require a choice in each required combo. The fixed amount,
            ' budget and G/L fields are optional.
            MsgBox(m_sMsg_DBCR_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboDebit.Focus()
            Exit Sub
        End If

        If txtDescription.Text = "" Then
            MsgBox(m_sMsg_Description_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            txtDescription.Focus()
            Exit Sub
        End If

        If cboOverrideDesc.SelectedIndex = -1 Then
            MsgBox(m_sMsg_Override_description_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboOverrideDesc.Focus()
            Exit Sub
        End If

        ' A posting category given as Nothing or as the -1 blank entry counts as missing.
        If cboPostingCat.SelectedValue Is Nothing OrElse CInt(cboPostingCat.SelectedValue) = -1 Then
            MsgBox(m_sMsg_Posting_category_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboPostingCat.Focus()
            Exit Sub
        End If

        If cboAllowVoid.SelectedIndex = -1 Then
            MsgBox(m_sMsg_Allow_void_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboAllowVoid.Focus()
            Exit Sub
        End If

        If cboAllowVoidSup.SelectedIndex = -1 Then
            MsgBox(m_sMsg_Allow_void_Supervisor_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboAllowVoidSup.Focus()
            Exit Sub
        End If


        ' Only the -1 index counts as blank here. Either YES or NO passes.
        If cboSupervisorCodeOnly.SelectedIndex = -1 Then
            MsgBox(m_sMsg_0xf758b345_Supervisor_Code_Only_must_not_b, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cboSupervisorCodeOnly.Focus()
            Exit Sub
        End If

        If cbocodeActive.SelectedIndex = -1 Then
            MsgBox(m_sMsg_Code_active_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            mvalidated = False
            cbocodeActive.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns to picker mode without saving. RejectChanges undoes every field the selection
    ''' handlers wrote into cached rows since the last save.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object,
                               ByVal e As EventArgs) Handles pbCancel.Click
        btnAddNew.Visible = True
        btnModify.Visible = False
        btnDelete.Visible = False
        cboAccountingCode.Visible = True
        txtAccountingCode.Visible = False
        cboAccountingCode.Focus()

        ' Rejecting must come before ClearCode. Otherwise the cached rows would keep values that
        ' were never saved and show them again on the next selection.
        mdtAccountingCode.RejectChanges()
        ClearCode()
        EnableControls(False)
        pbSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs only when the user commits a choice in the code list, not when code sets the value.
    ''' </summary>
    Private Sub cboAccountingCode_SelectedValue(ByVal sender As Object,
                                                ByVal e As EventArgs) _
    Handles cboAccountingCode.SelectionChangeCommitted

        ' While the form is being initialized, the list is not yet in a usable state.
        If m_bLoading Then Exit Sub

        ' Choosing the blank entry (-1) leaves the form as it is after InitializeForm: fields
        ' cleared and locked, only Add New offered.
        If cboAccountingCode.SelectedValue = -1 Then
            ClearCode()
            EnableControls(False)
            btnAddNew.Visible = True
            btnDelete.Visible = False
            btnModify.Visible = False
            pbSave.Enabled = False
            Exit Sub
        End If

        ' Controls are enabled first, PopulateAccountingCode then locks the fields the category
        ' does not allow, and the user-based limits come last so they cannot be undone by the
        ' earlier steps.
        pbSave.Enabled = True
        EnableControls(True)
        PopulateAccountingCode()
        EnableControlsByUser()
    End Sub

    ''' <summary>
    ''' For any employee other than ID 1, a City code is read-only: save, delete, modify and the
    ''' ledger choice are disabled.
    ''' </summary>
    Private Sub EnableControlsByUser()

        ' With Option Compare Text, this string test ignores case.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 AndAlso cboLedgerType.Text = m_sMsg_City Then
            btnDelete.Enabled = False
            pbSave.Enabled = False
            btnModify.Enabled = False
            cboLedgerType.Enabled = False
        End If
    End Sub

    Private Sub cboLedgerType_SelectionChangeCommitted(ByVal sender As Object,
                                                       ByVal e As EventArgs) _
    Handles cboLedgerType.SelectionChangeCommitted

        ' The whole rebuild runs only outside initialization. The reset of the category selection
        ' below runs either way.
        If Not m_bLoading Then
            ' A hidden combo means add or modify mode, where the ledger change reopens fields that
            ' a category may have locked. With a code selected, the change goes into the cached
            ' row instead. It stays there until InitializeForm fetches the table again or Cancel
            ' discards it.
            If cboAccountingCode.Visible = False Then
                txtBudget.Enabled = True
                txtFixedAmount.Enabled = True
                cboCodeTaxable.Enabled = True
                cboSales.Enabled = True
                cboPostingSubCat.Enabled = True
            Else
                mdtAccountingCode.Rows(cboAccountingCode.SelectedIndex - 1).Item("GuestLedger") = cboLedgerType.SelectedIndex
            End If

            ' The flag is raised while the category and report lists are rebound, so the other
            ' selection handlers stay idle.
            m_bLoading = True

            'reset posting category & detailed report category combo array
            Dim where As String

            where =
            If(cboLedgerType.SelectedIndex = 0,
               "ShowOnCityLedger = 1",
               "ShowOnGuestLedger = 1")

            ' The posting categories are filtered by the new ledger type. For example, choosing
            ' City (index 0) loads only types with ShowOnCityLedger = 1.
            marrPosting = Utility.BuildComboArray("AcctType",
                                                  "Description",
                                                  "AcctTypeID",
                                                  "",
                                                  "",
                                                  where,
                                                  "",
                                                  True)
            marrPosting.Insert(0, New ComboArray("", -1))
            cboPostingCat.DataSource = marrPosting
            cboPostingCat.DisplayMember = "Description"
            cboPostingCat.ValueMember = "ID"

            ' The detail report list is narrowed to 'C' categories for City and 'G' categories for
            ' Guest.
            If Trim(cboLedgerType.Text) = m_sMsg_City Then
                marrDetailReport = Utility.BuildComboArray("ReportCategory",
                                                           "CategoryHeading",
                                                           "ReportCatID",
                                                           "",
                                                           "",
                                                           "CategoryType = 'C'",
                                                           "",
                                                           True)
            Else
                marrDetailReport = Utility.BuildComboArray("ReportCategory",
                                                           "CategoryHeading",
                                                           "ReportCatID",
                                                           "",
                                                           "",
                                                           "CategoryType = 'G'",
                                                           "",
                                                           True)
            End If

            marrDetailReport.Insert(0, New ComboArray("", -1))

            ' Unbinding first lets Items.Clear run, which a bound combo does not allow, before the
            ' new list is bound.
            cboDetailReport.DataSource = Nothing
            cboDetailReport.Items.Clear()
            cboDetailReport.DataSource = marrDetailReport
            cboDetailReport.DisplayMember = "Description"
            cboDetailReport.ValueMember = "ID"
        End If

        ' The flag is lowered even when the block above was skipped.
        m_bLoading = False

        ' A ledger change always clears the posting category and sub-category and locks the
        ' sub-category. The user has to choose a category again before a save can pass validation.
        cboPostingCat.SelectedIndex = -1
        cboPostingSubCat.SelectedIndex = -1
        cboPostingSubCat.Enabled = False

        ' This runs last because the new ledger may be City, which locks the code for users other
        ' than employee ID 1.
        EnableControlsByUser()
    End Sub

    ''' <summary>
    ''' Reloads the sub-categories for the chosen posting category. In edit mode it also locks or
    ''' unlocks the money and tax fields. In picker mode it writes the category into the cached row.
    ''' </summary>
    Private Sub cboPostingCat_SelectionChangeCommitted(ByVal sender As Object,
                                                       ByVal e As EventArgs) _
    Handles cboPostingCat.SelectionChangeCommitted

        If m_bLoading Then Exit Sub

        ' In edit mode the controls alone carry the state. In picker mode the cached row is
        ' updated instead.
        If cboAccountingCode.Visible = False Then

            ' Category 1 allows every field and loads its own sub-categories.
            If cboPostingCat.SelectedValue = 1 Then
                txtBudget.Enabled = True
                txtFixedAmount.Enabled = True
                cboCodeTaxable.Enabled = True
                cboSales.Enabled = True
                cboPostingSubCat.Enabled = True

                marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                         "Description",
                                                         "AcctPostingTypeID",
                                                         "",
                                                         "",
                                                         "AcctTypeID = 1",
                                                         "",
                                                         True)
                marrPostingSub.Insert(0, New ComboArray("", -1))
                cboPostingSubCat.DataSource = marrPostingSub
                cboPostingSubCat.DisplayMember = "Description"
                cboPostingSubCat.ValueMember = "ID"

            ElseIf cboPostingCat.SelectedValue = 2 Then
                ' Category 2 has sub-categories but no budget, fixed amount, taxable or sales
                ' values, so those fields are cleared and locked.
                marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                         "Description",
                                                         "AcctPostingTypeID",
                                                         "",
                                                         "",
                                                         "AcctTypeID = 2",
                                                         "",
                                                         True)
                marrPostingSub.Insert(0, New ComboArray("", -1))
                cboPostingSubCat.DataSource = marrPostingSub
                cboPostingSubCat.DisplayMember = "Description"
                cboPostingSubCat.ValueMember = "ID"

                txtBudget.Enabled = False
                txtBudget.Clear()
                txtFixedAmount.Enabled = False
                txtFixedAmount.Clear()
                cboCodeTaxable.Enabled = False
                cboCodeTaxable.SelectedIndex = -1
                cboSales.Enabled = False
                cboSales.SelectedValue = -1
            Else
                ' Any other category gets the sub-category list for AcctTypeID = 0, and every
                ' dependent field is cleared and locked.
                marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                         "Description",
                                                         "AcctPostingTypeID",
                                                         "",
                                                         "",
                                                         "AcctTypeID = 0",
                                                         "",
                                                         True)
                marrPostingSub.Insert(0, New ComboArray("", -1))
                cboPostingSubCat.DataSource = marrPostingSub
                cboPostingSubCat.DisplayMember = "Description"
                cboPostingSubCat.ValueMember = "ID"
                txtBudget.Enabled = False
                txtBudget.Clear()
                txtFixedAmount.Enabled = False
                txtFixedAmount.Clear()
                cboCodeTaxable.Enabled = False
                cboCodeTaxable.SelectedIndex = -1
                cboSales.Enabled = False
                cboSales.SelectedValue = -1

                cboPostingSubCat.Enabled = False
                cboPostingSubCat.SelectedValue = -1

            End If
        Else
            ' Only the category is written to the cached row. The money and tax columns are
            ' cleared later, when PopulateAccountingCode next runs for this row.
            mdtAccountingCode.Rows(cboAccountingCode.SelectedIndex - 1).Item("AcctTypeID") = cboPostingCat.SelectedValue

            If cboLedgerType.SelectedIndex = 0 Then
                marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                         "Description",
                                                         "AcctPostingTypeID",
                                                         "",
                                                         "",
                                                         "AcctTypeID = " & cboPostingCat.SelectedValue,
                                                         "",
                                                         True)
            Else
                marrPostingSub = Utility.BuildComboArray("vw_VM_SetPostingCategories",
                                                         "Description",
                                                         "AcctPostingTypeID",
                                                         "",
                                                         "",
                                                         "AcctTypeID = " & cboPostingCat.SelectedValue,
                                                         "",
                                                         True)
            End If

            ' Both branches above use the same filter, so the list shows the sub-categories of the
            ' chosen category whatever the ledger.
            marrPostingSub.Insert(0, New ComboArray("", -1))
            cboPostingSubCat.DataSource = marrPostingSub
            cboPostingSubCat.DisplayMember = "Description"
            cboPostingSubCat.ValueMember = "ID"
        End If

        ' These lines run in every case, so the sub-category combo ends up cleared and enabled,
        ' even after the branch above locked it.
        cboPostingSubCat.SelectedIndex = -1
        cboPostingSubCat.Enabled = True

    End Sub

    ''' <summary>
    ''' Unlocks the sales tax combo only for SALES. In picker mode it stores the choice in the
    ''' cached row and reloads the whole form from that row.
    ''' </summary>
    Private Sub cboCodeTaxable_SelectionChangeCommitted(ByVal sender As Object,
                                                        ByVal e As EventArgs) _
    Handles cboCodeTaxable.SelectionChangeCommitted

        If m_bLoading Then Exit Sub

        If cboAccountingCode.Visible = False Then
            ' Only index 2 (SALES) needs a sales tax code. For any other choice the combo is
            ' locked and reset to the blank entry.
            If cboCodeTaxable.SelectedIndex = 2 Then
                cboSales.Enabled = True
            Else
                cboSales.Enabled = False
                cboSales.SelectedValue = -1
            End If
        Else
            mdtAccountingCode.Rows(cboAccountingCode.SelectedIndex - 1).Item("TaxableTypeID") = cboCodeTaxable.SelectedIndex
            ' Reloading from the row applies the sales rule through PopulateAccountingCode. Any
            ' control edits not yet written to the cached row are replaced by the row's values.
            PopulateAccountingCode()
        End If
    End Sub

    ''' <summary>
    ''' Gives early warning of a duplicate code when the text box loses focus, using the same
    ''' comparison as ValidateData. When there is no clash, the typed code is upper-cased.
    ''' </summary>
    Private Sub txtAccountingCode_Leave(ByVal sender As Object,
                                        ByVal e As EventArgs) Handles txtAccountingCode.Leave
        Dim i As Integer
        Dim p_dtrAccountingCode As DataRow

        ' Leave can fire while the text box is being hidden. The check applies only while the box
        ' is shown.
        If txtAccountingCode.Visible = False Then Exit Sub

        Dim blnCodeAlreadyExists As Boolean
        blnCodeAlreadyExists = False
        For i = 0 To mdtAccountingCode.Rows.Count - 1
            p_dtrAccountingCode = mdtAccountingCode.Rows(i)
            ' The add and modify rules are the same as in ValidateData: when modifying, the edited
            ' row's own code is not a clash.
            If (mblnAddNew OrElse i <> cboAccountingCode.SelectedIndex - 1) AndAlso
               Trim(UCase(txtAccountingCode.Text)) = Trim(UCase(p_dtrAccountingCode("AcctCode"))) Then
                MsgBox(m_sMsg_Accounting_code_in_use, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
                mvalidated = False
                blnCodeAlreadyExists = True
                txtAccountingCode.Focus()
                Exit Sub
            End If
        Next
        ' A code with no clash is stored upper-case. For example, "ab1" becomes "AB1".
        If Not blnCodeAlreadyExists Then txtAccountingCode.Text = UCase(txtAccountingCode.Text)
    End Sub

    ''' <summary>
    ''' Switches to edit mode with an empty record. mblnAddNew makes pbSave_Click insert a new row
    ''' instead of updating the selected one.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As Object,
                                ByVal e As EventArgs) Handles btnAddNew.Click

        ' Hiding the code combo tells the category and taxable handlers that they are in edit
        ' mode.
        cboAccountingCode.Visible = False
        txtAccountingCode.Visible = True
        txtAccountingCode.Focus()
        btnAddNew.Visible = False
        btnDelete.Visible = False
        btnModify.Visible = False
        ClearCode()
        EnableControls(True)
        pbSave.Enabled = True
        mblnAddNew = True
        ' The electronic invoice button is locked because its handler reads the row at the combo
        ' position, and a new code has no row yet.
        btnElectronicInvoice.Enabled = False
    End Sub

    ''' <summary>
    ''' Deletes the selected code after three checks: it must not be in use, the user must be
    ''' employee ID 1, and the user must confirm.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object,
                                ByVal e As EventArgs) Handles btnDelete.Click
        Dim IntTransactionID As Integer

        ' Any usage count above zero stops the delete before the permission check runs.
        IntTransactionID = NightAudit.AcctCodeUsageCount(CInt(cboAccountingCode.SelectedValue))

        If IntTransactionID > 0 Then
            MsgBox(m_sMsg_Accounting_Code & ": " & cboAccountingCode.Text & " " & m_sMsg_is_in_use,
                   vbInformation + MsgBoxStyle.OkOnly,
                   m_sMsg_UC_REQUEST_CANCELED)
            Exit Sub
        End If

        ' Users other than employee ID 1 get only a message, and nothing is removed.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_You_are_not_authorized_to_delete_this_code, MsgBoxStyle.OkOnly)
        Else
            If MsgBox(m_sMsg_Delete_Accounting_code & " " _
                          & cboAccountingCode.Text & "?", vbYesNo, m_sMsg_Caution) = MsgBoxResult.Yes Then

                ' The row is removed at the combo position minus one, the same mapping used for
                ' editing.
                If Me.BindingContext(mdtAccountingCode).Count > 0 Then
                    Me.BindingContext(mdtAccountingCode).RemoveAt(cboAccountingCode.SelectedIndex - 1)
                End If
                Try
                    Globals.Tables.Update(mdtAccountingCode)
                Catch ex As Exception
                    ExceptionHandler.CatchError(ex, m_sMsg_LC_delete_accounting_code, False)
                    ' A failed update restores the removed row, and the form stays on the code.
                    mdtAccountingCode.RejectChanges()
                    MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Delete_failed)
                    mdtAccountingCode.RejectChanges()
                    Exit Sub
                End Try
                ' After a successful update the table's pending changes are accepted, so a later
                ' Cancel cannot restore the deleted row.
                mdtAccountingCode.AcceptChanges()

                'reset array
                marrAccountingCode = Utility.BuildComboArray("AccountingCode",
                                                             "Description",
                                                             "AcctCodeID",
                                                             "AcctCode",
                                                             "",
                                                             "",
                                                             "",
                                                             True)
                ' The code list is rebuilt with its blank entry, so the deleted code disappears
                ' from the combo.
                marrAccountingCode.Insert(0, New ComboArray("", -1))
                cboAccountingCode.DataSource = marrAccountingCode
                cboAccountingCode.DisplayMember = "Description"
                cboAccountingCode.ValueMember = "ID"

                ' The detail controls are cleared, but the buttons and edit locks keep their last
                ' state.
                ClearCode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches to edit mode for the loaded code. The hidden combo still holds the selection that
    ''' pbSave_Click uses to find the row, and the controls are already enabled from selection.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object,
                                ByVal e As EventArgs) Handles btnModify.Click
        cboAccountingCode.Visible = False
        txtAccountingCode.Visible = True
        txtAccountingCode.Focus()
        btnAddNew.Visible = False
        btnDelete.Visible = True
        btnModify.Visible = False
        ' False here makes Save update the selected row instead of adding one.
        mblnAddNew = False
    End Sub

    ''' <summary>
    ''' Links the two void choices: allowing void (YES) forces the supervisor void choice to YES and
    ''' locks it, and NO unlocks it.
    ''' </summary>
    Private Sub cboAllowVoid_SelectionChangeCommitted(ByVal sender As Object,
                                                      ByVal e As EventArgs) Handles _
            cboAllowVoid.SelectionChangeCommitted
        ' On NO the supervisor choice becomes editable. If it was empty, it defaults to NO so
        ' validation does not fail on it.
        If cboAllowVoid.SelectedIndex = 0 Then
            cboAllowVoidSup.Enabled = True
            If cboAllowVoidSup.SelectedIndex < 0 Then
                cboAllowVoidSup.SelectedIndex = 0
            End If
        Else
            ' On YES the supervisor choice is forced to index 1 (YES) and locked, as
            ' PopulateAccountingCode does for stored rows.
            cboAllowVoidSup.SelectedIndex = 1
            cboAllowVoidSup.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the electronic invoice settings for the selected code as a modal window owned by this
    ''' form.
    ''' </summary>
    Private Sub btnElectronicInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElectronicInvoice.Click
        Dim iIndex As Integer
        Dim lAcctCodeID As Integer

        ' The selected code's AcctCodeID is read from its row, found as the combo position minus
        ' one. A code is always loaded when the button is enabled.
        iIndex = cboAccountingCode.SelectedIndex - 1
        lAcctCodeID = CInt(mdtAccountingCode.Rows(iIndex).Item("AcctCodeID"))
        Dim parentForm As System.Windows.Forms.IWin32Window = Me
        ' FormsHelper creates the form and passes the ID as the Autofac named parameter
        ' "acctCodeId". That name must match the target's constructor parameter.
        FormsHelper.Create(Of FrmSetAccDigitalInvoice)(New NamedParameter("acctCodeId", lAcctCodeID)).ShowDialog(parentForm)
    End Sub
End Class
