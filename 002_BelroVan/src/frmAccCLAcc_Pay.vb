' Records payments against a city ledger account and spreads them over that account's invoices.
' Setting CLID loads the account and payment-method lists, binds the company name and fills the
' payments grid. Selecting a payment row loads that payment's invoice detail into the second grid.
' Posting first writes a cashiering transaction log row and then a payment row that stores the
' log's ID, with the amount's sign taken from the method's IsDebit flag; card methods must get
' through a card dialog before anything is written. Ticking or clearing Apply on an invoice adds
' or removes a distribution, and voiding removes distributions, the payment and its log entry.
' Fields such as gCLID, mintPayRow and mintCrDb carry state between handlers, so later handlers
' depend on earlier ones having set them.
Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports BelroVan.Business

Public Class frmAccCLAcc_Pay
    ''' <summary>
    ''' Setting the ID drives the whole load in a fixed order: the combo lists are filled before the
    ''' account combo is positioned, the company textbox is bound next, and ShowData runs last
    ''' because it reads gCLID.
    ''' </summary>
    Public Property CLID() As Integer
        Get
            Return gCLID
        End Get
        Set(ByVal intCLID As Integer)
            ' Holding yeahGo True makes cboAccNum_SelectionChangeCommitted ignore the combo
            ' changes this setter makes, so the account is not loaded twice.
            yeahGo = True
            gCLID = intCLID
            FillupPayMethod()
            FillupSelection()

            ' This only finds a match because FillupSelection has just filled the list, whose
            ' values are CLIDs.
            cboAccNum.SelectedValue = gCLID
            FillTextbox(gCLID)
            DropCbo()
            ShowData()
            yeahGo = False
        End Set
    End Property

    ''' <summary>
    ''' Message and header texts are public fields; the handlers below show them and write the grid
    ''' headers from them, so changing one changes what the user sees.
    ''' </summary>
    Public m_sMsg_Please_Select_a_Payment_to_void_first As String = "Please Select a Payment to void, first"
    Public m_sMsg_This_Payment_has_been_partially_distributed As String = "This Payment has been partially distributed!"
    Public m_sMsg_Continue_with_Void As String = "Continue with Void?"
    Public m_sMsg_Void_Payment As String = "Void Payment"
    Public m_sMsg_Cannot_Void_Settled_Credit_or_Debit_Card_Payments As String = "Cannot Void Settled Credit or Debit Card Payments!"

    Public m_sMsg_DATE As String = "DATE"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_ACCOUNT_INFO As String = "ACCOUNT INFO"
    Public m_sMsg_AMOUNT As String = "AMOUNT"
    Public m_sMsg_APPLIED As String = "APPLIED"
    Public m_sMsg_REMAINING As String = "REMAINING"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_INVOICE_Num As String = "INVOICE #"
    Public m_sMsg_PAYMENTS As String = "PAYMENTS"
    Public m_sMsg_BALANCE As String = "BALANCE"
    Public m_sMsg_APPLY As String = "APPLY"
    Public m_sMsg_AMOUNT_APPLIED As String = "AMOUNT APPLIED"

    Public m_sMsg_Select_the_CL_Account_first As String = "Select the CL Account first"
    Public m_sMsg_Please_select_the_Payment_method As String = "Please select the Payment method!"
    Public m_sMsg_Select_a_Payment_Method As String = "Select a Payment Method"
    Public m_sMsg_Please_enter_a_valid_amount As String = "Please enter a valid amount"
    Public m_sMsg_Invalid_Amount As String = "Invalid Amount"
    Public m_sMsg_Please_enter_the_Check_Number As String = "Please enter the Check Number"
    Public m_sMsg_Credit_card_charge_must_be_less_than As String = "Credit card charge must be less than"
    Public m_sMsg_Please_enter_a_Comment As String = "Please enter a Comment"
    Public m_sMsg_Payment_exceeds_amount_remaining As String = "Payment exceeds amount remaining!"
    Public m_sMsg_Cannot_Apply_Credit_to_a_Credit As String = "Cannot Apply Credit to a Credit!"
    Public m_sMsg_Adjustment_exceeds_amount_remaining As String = "Adjustment exceeds amount remaining!"
    Public m_sMsg_Cannot_Apply_Debit_to_a_Debit As String = "Cannot Apply Debit to a Debit!"
    Public m_sMsg_Please_select_a_Payment_to_Apply As String = "Please select a Payment to Apply!"
    Public m_sMsg_The_posting_code_you_selected_is_a_debit_code_NOT_a_payment_code_Do_you_wish_to_continue As String = "The posting code you selected is a debit code NOT a payment code. Do you wish to continue?"
    Public m_sMsg_Debit_Posting_Code As String = "Debit Posting Code"
    Public m_sMsg_CASH As String = "CASH"

    ''' <summary>
    ''' True while the CLID setter or the Load handler runs; the account combo handler does nothing
    ''' while it is set.
    ''' </summary>
    Private yeahGo As Boolean
    Private mdsCLAcct As New DataSet
    Private mdsCLPay As New DataSet
    Private mdtPayMethod As New DataTable
    Private mdsCLInvDet As New DataSet
    Private marrCLAcct As ArrayList
    Private marrCLPayMethods As ArrayList
    ''' <summary>
    ''' Declared Decimal but used as a sign: -1 for non-debit (payment) methods and 1 for debit
    ''' methods. Posting multiplies amounts by it, and the distribution logic in
    ''' grdAcc_Pay_Inv_AfterEdit branches on it. Selecting a payment row or posting a payment sets
    ''' it.
    ''' </summary>
    Private mintCrDb As Decimal
    ''' <summary>
    ''' Grid row of the selected payment. 0 means no payment because row 0 is the header row.
    ''' </summary>
    Private mintPayRow As Integer
    ''' <summary>
    ''' True while ShowData rebinds the payments grid, so grdAcc_Pay_Pay_SelChange and grdStyle_Inv
    ''' skip the work they would otherwise do in response.
    ''' </summary>
    Private mblnLoading As Boolean
    ''' <summary>
    ''' grdStyle_Inv copies gCLID here, and DelFromPayDisTbl uses it when writing the void to the
    ''' account's detail log.
    ''' </summary>
    Public mintCLID As Integer
    Public mintCLInvID As Integer
    ''' <summary>
    ''' grdStyle_Inv sets this from the selected payment row, and DelFromPayDisTbl sets it from the
    ''' row being voided.
    ''' </summary>
    Public mintPaymentID As Integer
    Public miAcctCodeID As Integer
    ''' <summary>
    ''' Card authorization ID returned by the card dialog; pbPost_Click clears it at the start of
    ''' every post.
    ''' </summary>
    Private mintCCAuthID As Integer

    Private isMexicoLocal As Boolean
    Private isCCLicensed As Boolean
    ''' <summary>
    ''' Card charges must be strictly below this amount. The constructor sets it.
    ''' </summary>
    Private maxCCAmount As Decimal

    ''' <summary>
    ''' The most recent payment row built by AddNewToPaymentTbl.
    ''' </summary>
    Private mRow As DataRow

#Region "Payments Grid Column Positions"
    ''' <summary>
    ''' Column indexes must match the column order the payments grid shows for the bound CLPayment
    ''' view. DelFromPayDisTbl reads the transaction log ID from column 12 without a constant.
    ''' </summary>
    Private Const colPAY_CID As Integer = 1     ' CLID
    Private Const colPAY_NFO As Integer = 4
    Private Const colPAY_AMT As Integer = 5
    Private Const colPAY_APD As Integer = 6
    Private Const colPAY_RMN As Integer = 7
    Private Const colPAY_PID As Integer = 9     ' PaymentID used for row identification and posting
    Private Const colPAY_ACT As Integer = 11    ' AcctCodeID used to look up the payment method
#End Region

#Region "Invoices Grid Column Positions"
    ''' <summary>
    ''' Column indexes in the invoice grid. colINV_APY is the Apply checkbox column and colINV_APD
    ''' is the optional amount typed to apply.
    ''' </summary>
    Private Const colINV_NUM As Integer = 2
    Private Const colINV_AMT As Integer = 4
    Private Const colINV_PMT As Integer = 5
    Private Const colINV_BAL As Integer = 6
    Private Const colINV_APY As Integer = 7
    Private Const colINV_APD As Integer = 8
    Private Const colINV_ID As Integer = 9      ' InvoiceID used for applying and row identification
#End Region

    ''' <summary>
    ''' The card limit is 100000 only when the site is not Mexico-local and card processing is
    ''' licensed; every other case gets 1000000. For example, a 150000 card charge is rejected under
    ''' the first limit and allowed under the second.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        isMexicoLocal = Business.Globals.Country.IsMexicoLocal()
        isCCLicensed = CreditCard.IsCCLicensed()
        If Not isMexicoLocal AndAlso isCCLicensed Then
            maxCCAmount = 100000D
        Else
            maxCCAmount = 1000000D
        End If
    End Sub

    ''' <summary>
    ''' Translates the form and styles the empty payments grid; yeahGo stays set while this runs so
    ''' combo handlers stay quiet.
    ''' </summary>
    Private Sub frmAccCLAcc_Pay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Business.Globals.Translate.TranslateForm(Me)
        yeahGo = True
        grdAcc_Pay_Inv.Styles.EmptyArea.BackColor = Utility.GridBkgrColor
        Call grdStyle_Pay()
        yeahGo = False
    End Sub

    Private Sub FillupSelection()
        ' Account list built from the CityLedger table, showing CLAcct with CLID as the value, so
        ' cboAccNum.SelectedValue is a CLID.
        marrCLAcct = BuildComboArray("CityLedger", "CLAcct", "CLID", , , , "CLAcct", True)
        With cboAccNum
            .DataSource = marrCLAcct
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
    End Sub


    Private Sub FillupPayMethod()
        ' A blank entry with ID -1 is inserted at index 0 so ClearTxtBoxes and the debit warning
        ' can reset the combo to "no method". mdtPayMethod is the lookup table that later handlers
        ' filter by AcctCodeID to read IsDebit, AcctPostingTypeID and CreditCardTypeID.
        marrCLPayMethods = BuildComboArray("vw_VM_CLPaymentMethods", "Description", "AcctCodeID", "AcctCode", , , "AcctCode", True)
        marrCLPayMethods.Insert(0, New ComboArray("", -1))
        With cboPayment
            .DataSource = marrCLPayMethods
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedIndex = -1
        End With

        mdtPayMethod = CityLedger.GetCLPayMethod()
    End Sub

    ''' <summary>
    ''' Runs when the user commits an account choice, and also from cboAccNum_Leave. Choosing a new
    ''' account resets mintPayRow so ShowData selects the first payment.
    ''' </summary>
    Private Sub cboAccNum_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccNum.SelectionChangeCommitted
        If Not yeahGo Then
            ' A value of -1 empties the company name, both grids and the entry fields without
            ' loading anything.
            If cboAccNum.SelectedValue = -1 Then
                mintPayRow = 0
                txtCompany.Text = ""
                grdAcc_Pay_Pay.DataSource = Nothing
                grdAcc_Pay_Inv.DataSource = Nothing
                Call ClearTxtBoxes()
            Else
                gCLID = CInt(cboAccNum.SelectedValue)
                mintPayRow = 0
                FillTextbox(gCLID)
                ShowData()
                Call ClearTxtBoxes()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hooks the shared key handler onto both combos.
    ''' </summary>
    Private Sub DropCbo()
        AddHandler cboAccNum.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler cboPayment.KeyDown, AddressOf Business.Utility.ComboKeyDown
    End Sub

    Private Sub FillTextbox(ByVal intCLID As Integer)
        mdsCLAcct = CityLedger.GetPriInv_Acct(intCLID)

        ' Old bindings are cleared first because a control cannot hold two bindings for the same
        ' Text property.
        txtCompany.DataBindings.Clear()
        txtCompany.DataBindings.Add(New Binding("Text", mdsCLAcct.Tables("cityledger"), "Company"))
    End Sub

    Private Sub ClearTxtBoxes()
        ' -1 matches the blank entry that FillupPayMethod inserts.
        cboPayment.SelectedValue = -1
        txtAmount.Text = ""
        txtAccountInfo.Text = ""
    End Sub

    ''' <summary>
    ''' Reloads the payments for gCLID and then restores the selection. If mintPayRow still fits the
    ''' new row count, that row is reselected; otherwise the first data row is chosen. For example,
    ''' with mintPayRow 5 and only three payments (Rows.Count 4), row 1 is selected.
    ''' </summary>
    Private Sub ShowData()
        mdsCLPay = CityLedger.GetCLPayments(gCLID)
        ' Rebinding and deselecting raise SelChange; with mblnLoading set, those events do not
        ' load invoice detail for a half-built grid.
        mblnLoading = True
        grdAcc_Pay_Pay.DataSource = mdsCLPay.Tables("CLPayment").DefaultView
        grdStyle_Pay()
        For Each Row As C1.Win.C1FlexGrid.Row In grdAcc_Pay_Pay.Rows
            Row.Selected = False
        Next
        mblnLoading = False
        grdAcc_Pay_Pay.Refresh()
        If mintPayRow <> 0 AndAlso mintPayRow <= (grdAcc_Pay_Pay.Rows.Count - 1) Then
            grdAcc_Pay_Pay.Rows(mintPayRow).Selected = True
        ElseIf grdAcc_Pay_Pay.Rows.Count > 1 Then
            mintPayRow = 1
            grdAcc_Pay_Pay.Rows(1).Selected = True
        End If
        ' Selection was set from code, so the handler is called directly to recompute mintCrDb and
        ' reload the invoice grid.
        grdAcc_Pay_Pay_SelChange(Me, New EventArgs)

    End Sub


    ''' <summary>
    ''' Public entry point for voiding the selected payment. RowSel of 0 or less means the header or
    ''' nothing is selected. After the void, btnCancel_Click reloads the grids and selects the first
    ''' payment.
    ''' </summary>
    Public Sub VoidPayment_Pre()

        If grdAcc_Pay_Pay.RowSel <= 0 Then
            MsgBox(m_sMsg_Please_Select_a_Payment_to_void_first)
            Exit Sub
        End If
        Call DelFromPayDisTbl()
        Call btnCancel_Click(New Object, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Voids the selected payment. The user confirms if part of it is already applied. Voiding
    ''' stops if a linked card authorization is settled. Otherwise the distributions and the payment
    ''' are deleted, the cashiering log row is voided, any card authorization is marked reversed,
    ''' and the void is written to the account's detail log.
    ''' </summary>
    Private Sub DelFromPayDisTbl()
        Dim intTranLogID As Integer
        Dim dtCCAuth As DataTable
        Dim drCCAuth As DataRow
        Dim blnContinue As Boolean = True
        Dim intRow As Integer = grdAcc_Pay_Pay.RowSel
        Dim intCCAuthID As Integer = 0

        '//chk amount applied, if > 0 THEN are u sure u want 2 void it??
        If grdAcc_Pay_Pay.Item(intRow, colPAY_APD) <> 0 Then
            If MsgBox(m_sMsg_This_Payment_has_been_partially_distributed & vbNewLine & m_sMsg_Continue_with_Void, MsgBoxStyle.YesNo, m_sMsg_Void_Payment) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        mintPaymentID = CInt(grdAcc_Pay_Pay.Item(intRow, colPAY_PID))
        ' Column 12 of the payments grid holds the cashiering transaction log ID written when the
        ' payment was posted.
        intTranLogID = CInt(grdAcc_Pay_Pay.Item(intRow, 12))

        ' Card authorizations are found through the transaction log ID, which pbPost_Click links
        ' when it marks the authorization Charged; only the first matching row is examined.
        dtCCAuth = CreditCard.GetCCAuthByTransLogID(intTranLogID)
        If dtCCAuth.Rows.Count > 0 Then
            drCCAuth = dtCCAuth.Rows(0)
            intCCAuthID = CInt(drCCAuth("CCAuthID"))
            If CreditCard.IsSettled(CInt(drCCAuth("CCAuthID"))) Then
                blnContinue = False
                MsgBox(m_sMsg_Cannot_Void_Settled_Credit_or_Debit_Card_Payments)
            End If
        End If

        If blnContinue Then
            ' Distributions are removed before the payment itself, and the log row is voided
            ' afterwards.
            CityLedger.DelDistribution(mintPaymentID)
            CityLedger.DelPayment(mintPaymentID)
            Cashiering.VoidTransLog(intTranLogID, Business.Utility.AccountingTimeStamp, Globals.VM_EmpLogIn.EmployeeID, "")

            'Reverse the associated credit card authorization if there was one
            If intCCAuthID <> 0 Then
                CreditCard.UpdateCCAuthStatus(intCCAuthID, CreditCard.CCAuthStatus.Reversed, intTranLogID, False)
            End If

            ' The account info and the amount, formatted as currency, are recorded together with
            ' the timestamp and the clerk's ID.
            CityLedger.AddModDetail(mintCLID, m_sMsg_Void_Payment, CStr(grdAcc_Pay_Pay.Item(intRow, colPAY_NFO)), Format(grdAcc_Pay_Pay.Item(intRow, colPAY_AMT), "C"), Business.Utility.ServerTimeStamp, Globals.VM_EmpLogIn.EmployeeID)
        End If
    End Sub

    Public Sub CheckKeys(ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case 0 To 8
            Case Keys.Tab
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Acts only outside ShowData's reload and only for a selected data row. The payment's
    ''' AcctCodeID (column 11) is looked up in mdtPayMethod to set mintCrDb; if no method matches,
    ''' mintCrDb keeps its previous value. The invoice grid is rebuilt on every call, even when the
    ''' row is skipped.
    ''' </summary>
    Private Sub grdAcc_Pay_Pay_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAcc_Pay_Pay.SelChange
        Dim intPayRow As Integer = grdAcc_Pay_Pay.RowSel

        If Not mblnLoading AndAlso intPayRow > 0 AndAlso grdAcc_Pay_Pay.Rows(intPayRow).Selected Then
            If grdAcc_Pay_Pay.Cols.Count >= colPAY_ACT Then
                Dim mdvPayMethod As DataView

                mdvPayMethod = mdtPayMethod.DefaultView
                ' Each handler sets its own filter on the shared DefaultView of mdtPayMethod
                ' before reading it, because the view keeps whatever filter was set last.
                mdvPayMethod.RowFilter = ("AcctCodeID = " & grdAcc_Pay_Pay.Item(intPayRow, colPAY_ACT))
                If mdvPayMethod.Count > 0 Then
                    If Not CBool(mdvPayMethod.Item(0).Item("IsDebit")) Then
                        mintCrDb = -1
                    Else
                        mintCrDb = 1
                    End If
                End If
                mdvPayMethod = Nothing

                mintPayRow = intPayRow
            End If
        End If

        Call grdStyle_Inv()

    End Sub

    ''' <summary>
    ''' Styles the payments grid by fixed column index and writes the headers after binding. The
    ''' binding's own captions are replaced, so the header text comes from the m_sMsg fields.
    ''' </summary>
    Private Sub grdStyle_Pay()
        Dim intRow As Integer
        Dim intCol As Integer

        With grdAcc_Pay_Pay
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            ' The header styling covers row 0, columns 1 through 9.
            Dim rngHeader As C1.Win.C1FlexGrid.CellRange = grdAcc_Pay_Pay.GetCellRange(0, 1, 0, 9)
            rngHeader.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            rngHeader.StyleNew.ForeColor = Utility.GridHeaderTextColor
            rngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            rngHeader.StyleNew.WordWrap = True

            'FormatPayCLAcc_Pay_Grd
            .Cols(0).Visible = False
            .Cols(1).Visible = False

            'DATE
            .Cols(2).Width = 94
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).AllowEditing = False

            'TYPE
            .Cols(3).Width = 130
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).AllowEditing = False

            'ACCOUNT INFO
            .Cols(4).Width = 160
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).AllowEditing = False

            'AMOUNT
            .Cols(5).Width = 100
            .Cols(5).AllowEditing = False

            'AMOUNT APPLIED
            .Cols(6).Width = 100
            .Cols(6).AllowEditing = False

            'REMAINING
            .Cols(7).Width = 100
            .Cols(7).AllowEditing = False

            'CLERK
            .Cols(8).Width = 60
            .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).Format = "C"
            .Cols(6).Format = "C"
            .Cols(7).Format = "C"

            'hidden
            For intCol = 9 To (grdAcc_Pay_Pay.Cols.Count - 1)
                .Cols(intCol).Visible = False
            Next

            For intRow = 1 To grdAcc_Pay_Pay.Rows.Count - 1
                ' The style belongs to the column, so one row with a positive applied amount tints
                ' the whole Applied column.
                If Val(CInt(grdAcc_Pay_Pay.Item(intRow, 6))) > 0 Then
                    .Cols(6).StyleNew.BackColor = System.Drawing.Color.AliceBlue
                End If
            Next

            'Format - Headers
            grdAcc_Pay_Pay.Item(0, 0) = ""
            grdAcc_Pay_Pay.Item(0, 1) = ""
            grdAcc_Pay_Pay.Item(0, 2) = m_sMsg_DATE
            grdAcc_Pay_Pay.Item(0, 3) = m_sMsg_TYPE
            grdAcc_Pay_Pay.Item(0, 4) = m_sMsg_ACCOUNT_INFO
            grdAcc_Pay_Pay.Item(0, 5) = m_sMsg_AMOUNT
            grdAcc_Pay_Pay.Item(0, 6) = m_sMsg_APPLIED
            grdAcc_Pay_Pay.Item(0, 7) = m_sMsg_REMAINING
            grdAcc_Pay_Pay.Item(0, 8) = m_sMsg_CLERK
            grdAcc_Pay_Pay.Item(0, 9) = ""

            .Rows(0).Height = 30

        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the invoice grid for the payment at mintPayRow. The grid is emptied first, so it
    ''' stays blank while loading or when no payment is selected. Columns 1–6 are read-only, column
    ''' 7 is a Boolean Apply checkbox and column 8 holds the amount to apply, which the user may
    ''' type before ticking Apply.
    ''' </summary>
    Private Sub grdStyle_Inv()
        Dim intRow As Integer
        Dim intCol As Integer

        grdAcc_Pay_Inv.DataSource = Nothing

        If Not mblnLoading AndAlso mintPayRow > 0 Then
            If grdAcc_Pay_Pay.Cols.Count >= colPAY_ACT Then
                ' The payment ID and CLID stored here are reused by DelFromPayDisTbl and by the
                ' account log entry.
                mintPaymentID = CInt(grdAcc_Pay_Pay.Item(mintPayRow, colPAY_PID))
                mintCLID = gCLID

                mdsCLInvDet = CityLedger.GetCLPaymentsDetail_forPayGrd(mintCLID, mintPaymentID)
                grdAcc_Pay_Inv.DataSource = mdsCLInvDet.Tables("CLInvoices_summary")

                With grdAcc_Pay_Inv
                    .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

                    Dim rngHeader As C1.Win.C1FlexGrid.CellRange = grdAcc_Pay_Inv.GetCellRange(0, 1, 0, 8)
                    rngHeader.StyleNew.BackColor = Utility.GridHeaderBkgrColor
                    rngHeader.StyleNew.ForeColor = Utility.GridHeaderTextColor
                    rngHeader.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    rngHeader.StyleNew.WordWrap = True

                    .Cols(0).Visible = False
                    .Cols(1).AllowEditing = False
                    .Cols(2).AllowEditing = False
                    .Cols(3).AllowEditing = False
                    .Cols(4).AllowEditing = False
                    .Cols(5).AllowEditing = False
                    .Cols(6).AllowEditing = False

                    'how to change columns widths
                    .Cols(1).Width = 93
                    .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
                    .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                    .Cols(2).Width = 80
                    .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                    .Cols(3).Width = 60
                    .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                    .Cols(4).Width = 112
                    .Cols(4).Format = "c"

                    .Cols(5).Width = 112
                    .Cols(5).Format = "c"

                    .Cols(6).Width = 112
                    .Cols(6).Format = "C"

                    .Cols(7).Width = 60
                    .Cols(7).DataType = GetType(Boolean)
                    .Cols(8).Width = 114
                    .Cols(8).Format = "c"
                    For intRow = 1 To grdAcc_Pay_Inv.Rows.Count - 1
                        .Cols(8).StyleNew.BackColor = System.Drawing.Color.AliceBlue
                    Next

                    For intRow = 1 To grdAcc_Pay_Inv.Rows.Count - 1
                        .Cols(6).StyleNew.ForeColor = System.Drawing.Color.Red
                    Next

                    'hidden
                    For intCol = 9 To (grdAcc_Pay_Inv.Cols.Count - 1)
                        .Cols(intCol).Visible = False
                    Next

                    'Format - Headers
                    grdAcc_Pay_Inv.Item(0, 0) = ""
                    grdAcc_Pay_Inv.Item(0, 1) = m_sMsg_DATE
                    grdAcc_Pay_Inv.Item(0, 2) = m_sMsg_INVOICE_Num
                    grdAcc_Pay_Inv.Item(0, 3) = m_sMsg_CLERK
                    grdAcc_Pay_Inv.Item(0, 4) = m_sMsg_AMOUNT
                    grdAcc_Pay_Inv.Item(0, 5) = m_sMsg_PAYMENTS
                    grdAcc_Pay_Inv.Item(0, 6) = m_sMsg_BALANCE
                    grdAcc_Pay_Inv.Item(0, 7) = m_sMsg_APPLY
                    grdAcc_Pay_Inv.Item(0, 8) = m_sMsg_AMOUNT_APPLIED

                    .Rows(0).Height = 30

                    ' Rows are sorted by invoice number. grdAcc_Pay_Inv_AfterEdit reads values by
                    ' grid row, so it follows the sorted order.
                    .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, colINV_NUM)

                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hover swaps between the highlighted and grey button images; MouseLeave and KeyUp restore the
    ''' grey one.
    ''' </summary>
    Private Sub pbPost_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPost.MouseEnter
        pbPost.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPostBox")
    End Sub

    Private Sub pbPost_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPost.MouseLeave
        pbPost.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPostBox_G")
    End Sub

    ''' <summary>
    ''' Validates the account, the method and the amount, then looks up the chosen method to set
    ''' mintCrDb and picks a posting path by AcctPostingTypeID. Each path writes the cashiering log
    ''' row before the payment row, because the payment stores the log's ID. A cancelled card
    ''' dialog, or a method missing from mdtPayMethod, posts nothing, yet the amount and info are
    ''' still cleared and the grid reloaded.
    ''' </summary>
    Private Sub pbPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPost.Click

        Dim frmCC As frmFroCC
        Dim frmCCEMV As frmFroCC_EMV
        Dim strCCInfo As String
        Dim intTransLogID As Integer

        mintCCAuthID = 0                                    ' Must be reset before processing next payment

        If cboAccNum.Text = "" Then
            MsgBox(m_sMsg_Select_the_CL_Account_first)
            cboAccNum.Focus()
            Exit Sub
        End If

        If cboPayment.Text = "" Then
            MessageBox.Show(m_sMsg_Please_select_the_Payment_method, m_sMsg_Select_a_Payment_Method, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cboPayment.Focus()
            Exit Sub
        End If

        ' OrElse short-circuits, so CDec only runs on text that passed IsNumeric. Zero and
        ' negative amounts such as "-5" are rejected; the sign comes from the method, not from the
        ' user.
        If txtAmount.Text = "" OrElse Not IsNumeric(txtAmount.Text) OrElse CDec(txtAmount.Text) <= 0 Then
            MessageBox.Show(m_sMsg_Please_enter_a_valid_amount, m_sMsg_Invalid_Amount, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAmount.Focus()
            Exit Sub
        End If

        Dim dvPayMeth As DataView

        dvPayMeth = mdtPayMethod.DefaultView
        dvPayMeth.RowFilter = ("AcctCodeID = " & cboPayment.SelectedValue)
        If dvPayMeth.Count > 0 Then
            If Not CBool(dvPayMeth.Item(0).Item("IsDebit")) Then
                mintCrDb = -1
            Else
                mintCrDb = 1
            End If
            Select Case CInt(dvPayMeth.Item(0).Item("AcctPostingTypeID"))
                Case 12
                    ' For type 12 the account info is forced to the CASH text, and any typed info
                    ' is replaced.
                    txtAccountInfo.Text = m_sMsg_CASH
                    intTransLogID = AddNewToCashTranLog(txtAccountInfo.Text)
                    Call AddNewToPaymentTbl(intTransLogID)
                Case 13
                    If txtAccountInfo.Text = "" Then
                        ' Type 13 needs the info box filled in.
                        MsgBox(m_sMsg_Please_enter_the_Check_Number, MsgBoxStyle.Information)
                        txtAccountInfo.Focus()
                        Exit Sub
                    End If
                    ' Prefixing gives a reference such as "CK# 1234"; the log keeps only 21
                    ' characters and the payment keeps 25.
                    txtAccountInfo.Text = "CK# " & txtAccountInfo.Text
                    intTransLogID = AddNewToCashTranLog(txtAccountInfo.Text)
                    Call AddNewToPaymentTbl(intTransLogID)
                Case 16
                    ' The comparison is >=, so an amount equal to the limit is refused: with a
                    ' limit of 100000, 100000.00 is rejected and 99999.99 passes.
                    If CDec(txtAmount.Text) >= maxCCAmount Then
                        MessageBox.Show(m_sMsg_Credit_card_charge_must_be_less_than & " " & Globals.VM_Format.CurrSymb(False) & " " & Format(maxCCAmount, "N2") & "!", m_sMsg_Invalid_Amount, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtAmount.Focus()
                        Exit Sub
                    End If

                    ' The EMV dialog is used only when cards are licensed, the licence is not
                    ' tokenize-only and the processor is one of the two listed types. Every other
                    ' case falls through to the standard card dialog below.
                    If isCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly Then
                        If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Bambora OrElse _
                           CreditCard.CCProcessorType() = CreditCard.CCProcessor.PaymentechEMV Then
                            frmCCEMV = New frmFroCC_EMV
                            frmCCEMV.Mode = CreditCard.CCFormMode.AddCreditCharge
                            frmCCEMV.CCPayTypeID = CType(CInt(dvPayMeth.Item(0).Item("CreditCardTypeID")), CreditCard.CCType)
                            frmCCEMV.CashTransLogID = 0
                            frmCCEMV.ChargeAmount = CDec(txtAmount.Text)

                            If frmCCEMV.ShowDialog() = DialogResult.OK Then
                                mintCCAuthID = frmCCEMV.CCAuthID
                                ' Account info becomes the last four characters of the card number
                                ' box, a dash and the authorization code.
                                strCCInfo = Microsoft.VisualBasic.Right(frmCCEMV.txtCCNum.Text, 4) & " - " & frmCCEMV.OrigAuthCode
                                txtAccountInfo.Text = strCCInfo
                                intTransLogID = AddNewToCashTranLog(strCCInfo)
                                Call AddNewToPaymentTbl(intTransLogID)
                                ' Marking the authorization Charged with the new log ID is what
                                ' lets DelFromPayDisTbl find it later by transaction log ID.
                                CreditCard.UpdateCCAuthStatus(mintCCAuthID, CreditCard.CCAuthStatus.Charged, intTransLogID, False)
                            End If
                            frmCCEMV.Dispose()

                            ' Skips the standard card dialog after the EMV path has run, whatever
                            ' the EMV dialog returned.
                            Exit Select
                        End If
                    End If

                    frmCC = New frmFroCC
                    frmCC.Mode = CreditCard.CCFormMode.AddCreditCharge
                    frmCC.CCPayTypeID = CType(CInt(dvPayMeth.Item(0).Item("CreditCardTypeID")), CreditCard.CCType)
                    frmCC.CashTransLogID = 0
                    frmCC.ChargeAmount = CDec(txtAmount.Text)

                    ' Only an OK result posts; any other result leaves the database untouched.
                    If frmCC.ShowDialog() = DialogResult.OK Then
                        mintCCAuthID = frmCC.CCAuthID

                        strCCInfo = Microsoft.VisualBasic.Right(frmCC.txtCCNum.Text, 4) & " - " & frmCC.OrigAuthCode
                        txtAccountInfo.Text = strCCInfo
                        intTransLogID = AddNewToCashTranLog(strCCInfo)
                        Call AddNewToPaymentTbl(intTransLogID)

                        'Update the Cash Record to show the Alt Payment Meth (Visa, MC, Amex)
                        CreditCard.UpdateCCAuthStatus(mintCCAuthID, CreditCard.CCAuthStatus.Charged, intTransLogID, False)

                    End If
                    frmCC.Dispose()

                Case 17
                    ' Type 17 needs a comment in the info box.
                    If txtAccountInfo.Text = "" Then
                        MsgBox(m_sMsg_Please_enter_a_Comment, MsgBoxStyle.Information)
                        txtAccountInfo.Focus()
                        Exit Sub
                    End If
                    intTransLogID = AddNewToCashTranLog(txtAccountInfo.Text)
                    Call AddNewToPaymentTbl(intTransLogID)
                Case Else
                    intTransLogID = AddNewToCashTranLog(txtAccountInfo.Text)
                    Call AddNewToPaymentTbl(intTransLogID)
            End Select

        End If
        dvPayMeth = Nothing

        ' Early Exit Sub paths keep the user's input; reaching here clears it.
        txtAmount.Text = ""
        txtAccountInfo.Text = ""

        Call ShowData()

    End Sub

    ''' <summary>
    ''' Appends a payment row to the CLPayment table that ShowData loaded and saves that table. The
    ''' amount is signed by mintCrDb, so 250 entered with a non-debit method is stored as -250.
    ''' Account info is cut to 25 characters.
    ''' </summary>
    Private Sub AddNewToPaymentTbl(ByVal intTransLogID As Integer)


        mRow = mdsCLPay.Tables("CLPayment").NewRow
        'Populate fields
        mRow("PaymentDate") = Utility.AccountingTimeStamp
        mRow("PostedByID") = Globals.VM_EmpLogIn.EmployeeID
        mRow("CLID") = cboAccNum.SelectedValue
        mRow("PaymentAmount") = CDec(txtAmount.Text) * mintCrDb
        mRow("AcctCodeID") = cboPayment.SelectedValue
        mRow("AccountInfo") = Microsoft.VisualBasic.Left(txtAccountInfo.Text, 25)
        mRow("CashTransLogID") = intTransLogID
        mdsCLPay.Tables("CLPayment").Rows.Add(mRow)
        Globals.SQLServer.UpdateDataset(mdsCLPay, "CLPayment")

    End Sub

    ''' <summary>
    ''' Creates one cashiering transaction log row and returns its new CashTransLogID. The ID is
    ''' read from the row after UpdateDataset, so the save must write the generated key back into
    ''' the row.
    ''' </summary>
    Private Function AddNewToCashTranLog(Optional ByVal strReference As String = "") As Integer
        Dim dsCashTrans As New DataSet
        Dim dsHous As New DataSet
        Dim intTransLogID As Integer

        dsCashTrans = CityLedger.GetNewCashierTransLog()
        Dim mRow As DataRow = dsCashTrans.Tables("CashieringTransLog").NewRow
        mRow("PostedDate") = Utility.AccountingTimeStamp
        dsHous = CityLedger.GetCLPay_HouAcctID
        ' The house account comes from the first row of Pay_HouAcctID, so that table must return
        ' at least one row.
        mRow("HouseAcctID") = CInt(dsHous.Tables("Pay_HouAcctID").Rows(0).Item("HouseAcctID"))
        mRow("AcctCodeID") = cboPayment.SelectedValue
        ' The description joins the trimmed account text and company name with " - " and keeps the
        ' first 30 characters.
        mRow("Description") = Microsoft.VisualBasic.Left(RTrim(cboAccNum.Text) & " - " & RTrim(txtCompany.Text), 30)
        ' Uses the same signed amount as the payment row, so the log and the payment agree.
        mRow("PostingAmount") = CDec(txtAmount.Text) * mintCrDb ' s/b a negative number
        mRow("PostedByID") = Globals.VM_EmpLogIn.EmployeeID
        mRow("Void") = 0
        mRow("CLID") = gCLID
        mRow("Reference") = Microsoft.VisualBasic.Left(strReference, 21)
        dsCashTrans.Tables("CashieringTransLog").Rows.Add(mRow)
        Globals.SQLServer.UpdateDataset(dsCashTrans, "CashieringTransLog")
        intTransLogID = CInt(mRow("CashTransLogID"))

        Return intTransLogID
    End Function

    Private Sub pbPost_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pbPost.KeyUp
        pbPost.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPostBox_G")
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    ''' <summary>
    ''' Resets to no payment, clears the entry fields and reloads. Because mintPayRow is 0, ShowData
    ''' selects the first payment. The void and distribution paths call this too, so the selection
    ''' returns to row 1 after each of them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        grdAcc_Pay_Inv.DataSource = Nothing
        mintPayRow = 0
        ClearTxtBoxes()
        ShowData()
        cboPayment.Focus()
    End Sub

    ''' <summary>
    ''' Handles only the Apply column, and only when a payment row is selected. Otherwise the cell
    ''' is cleared again.
    ''' </summary>
    Private Sub grdAcc_Pay_Inv_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAcc_Pay_Inv.AfterEdit

        ' Post/void an Accounts payment distribution
        Dim intPayRow As Integer
        Dim intInvRow As Integer
        Dim decRemain As Decimal
        Dim decApply As Decimal
        Dim decAmt As Decimal

        If grdAcc_Pay_Pay.Rows.Selected.Count > 0 Then
            Select Case e.Col
                Case colINV_APY
                    ' Applying takes the typed amount from column 8, or the payment's remaining
                    ' amount when none is typed, made positive. For a non-debit payment (mintCrDb
                    ' -1) the invoice balance must be positive, and the amount is capped by that
                    ' balance and by the remaining amount. Example: remaining shown as -100 and
                    ' balance 60 gives -100+60 < 0, so -60 is distributed. Balance 150 with 120
                    ' typed passes the balance test, but -120 is below -100, so -100 is
                    ' distributed.
                    If grdAcc_Pay_Inv.Item(e.Row, colINV_APY) = 1 Then
                        intPayRow = mintPayRow
                        intInvRow = e.Row
                        decRemain = CDec(grdAcc_Pay_Pay.Item(intPayRow, colPAY_RMN))
                        decApply = CDec(grdAcc_Pay_Inv.Item(intInvRow, colINV_APD))
                        If decApply = 0 Then
                            decApply = decRemain
                        End If

                        decAmt = CDec(grdAcc_Pay_Inv.Item(intInvRow, colINV_BAL))

                        If decApply < 0 Then decApply = decApply * -1

                        If mintCrDb = -1 Then
                            If decAmt > 0 Then
                                If ((decApply * mintCrDb) + decAmt) >= 0 Then
                                    If (decApply * mintCrDb) >= decRemain Then
                                        CityLedger.DistributePayment(CInt(grdAcc_Pay_Pay.Item(intPayRow, colPAY_PID)), CInt(grdAcc_Pay_Inv.Item(intInvRow, colINV_ID)), decApply * mintCrDb)
                                    Else
                                        decApply = decRemain * mintCrDb
                                        CityLedger.DistributePayment(CInt(grdAcc_Pay_Pay.Item(intPayRow, colPAY_PID)), CInt(grdAcc_Pay_Inv.Item(intInvRow, colINV_ID)), decApply * mintCrDb)
                                    End If
                                Else
                                    decApply = decAmt
                                    CityLedger.DistributePayment(CInt(grdAcc_Pay_Pay.Item(intPayRow, colPAY_PID)), CInt(grdAcc_Pay_Inv.Item(intInvRow, colINV_ID)), decApply * mintCrDb)
                                End If
                            Else
                                MsgBox(m_sMsg_Cannot_Apply_Credit_to_a_Credit)
                                grdAcc_Pay_Inv.Item(e.Row, colINV_APY) = 0
                                Exit Sub
                            End If
                        ElseIf decAmt < 0 Then
                            If ((decApply * mintCrDb) + decAmt) <= 0 Then
                                If (decApply * mintCrDb) <= decRemain Then
                                    CityLedger.DistributePayment(CInt(grdAcc_Pay_Pay.Item(intPayRow, colPAY_PID)), CInt(grdAcc_Pay_Inv.Item(intInvRow, colINV_ID)), decApply * mintCrDb)
                                Else
                                    decApply = decRemain
                                    CityLedger.DistributePayment(CInt(grdAcc_Pay_Pay.Item(intPayRow, colPAY_PID)), CInt(grdAcc_Pay_Inv.Item(intInvRow, colINV_ID)), decApply * mintCrDb)
                                End If
                            Else
                                decApply = decAmt
                                CityLedger.DistributePayment(CInt(grdAcc_Pay_Pay.Item(intPayRow, colPAY_PID)), CInt(grdAcc_Pay_Inv.Item(intInvRow, colINV_ID)), decApply * mintCrDb)
                            End If
                        Else
                            ' Reached when a debit payment meets an invoice whose balance is zero
                            ' or positive; the Apply tick is undone.
                            MsgBox(m_sMsg_Cannot_Apply_Debit_to_a_Debit)
                            grdAcc_Pay_Inv.Item(e.Row, colINV_APY) = 0
                            Exit Sub
                        End If
                    Else
                        'Void the payment from the distribution
                        intPayRow = mintPayRow
                        intInvRow = e.Row
                        ' Clearing Apply removes the distribution for this payment and invoice
                        ' pair.
                        CityLedger.DelDistribution(CInt(grdAcc_Pay_Pay.Item(intPayRow, colPAY_PID)), CInt(grdAcc_Pay_Inv.Item(intInvRow, colINV_ID)))
                    End If
                    ' Reloads both grids, so the new applied and remaining amounts show and the
                    ' selection returns to the first payment.
                    Call btnCancel_Click(sender, New System.EventArgs)
            End Select
        Else
            MsgBox(m_sMsg_Please_select_a_Payment_to_Apply)
            grdAcc_Pay_Inv.Item(e.Row, colINV_APY) = 0
            Exit Sub
        End If
    End Sub

    Private Sub cboAccNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAccNum.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboAccNum, e)
    End Sub

    ''' <summary>
    ''' Leaving the combo finishes the autocomplete and then treats the typed account as a committed
    ''' choice, so it loads without a mouse selection.
    ''' </summary>
    Private Sub cboAccNum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccNum.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboAccNum)
        Call cboAccNum_SelectionChangeCommitted(sender, e)
    End Sub

    Private Sub cboPayment_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayment.SelectionChangeCommitted
        ' Checks only real methods; the blank entry has ID -1. Choosing a debit method asks for
        ' confirmation, defaulting to No. Answering No resets the combo to the blank entry;
        ' answering Yes moves focus to the amount.
        If cboPayment.SelectedValue > 0 Then
            Dim dvPayMeth As DataView

            dvPayMeth = mdtPayMethod.DefaultView
            dvPayMeth.RowFilter = ("AcctCodeID = " & cboPayment.SelectedValue)
            If dvPayMeth.Count > 0 Then
                If CBool(dvPayMeth.Item(0).Item("IsDebit")) Then
                    If MsgBox(m_sMsg_The_posting_code_you_selected_is_a_debit_code_NOT_a_payment_code_Do_you_wish_to_continue, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, m_sMsg_Debit_Posting_Code) = MsgBoxResult.No Then
                        cboPayment.SelectedIndex = 0
                    Else
                        txtAmount.Focus()
                    End If
                End If
            End If
            dvPayMeth = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Rounds the amount to two decimals when focus leaves. Empty or non-numeric text makes CDec
    ''' throw and is left as typed, so pbPost_Click's validation rejects it later.
    ''' </summary>
    Private Sub txtAmount_Leave(sender As Object, e As EventArgs) Handles txtAmount.Leave
        Try
            txtAmount.Text = CStr(VM_Round(CDec(txtAmount.Text), 2))
        Catch ex As Exception
            Return
        End Try
    End Sub
End Class
