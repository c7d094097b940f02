' Runs the dialog that settles and closes one POS ticket. On load it splits the ticket's non-void
' items into sales, paid tips, taxes and earlier payments, and shows the balance due. The
' payment-method combo then branches by posting type: card dialogs store an authorization,
' charge-to selection picks a folio, and cash-type methods offer a change calculator. Each path
' only enables OK. btnOK_Click then calls ValidatePayment, posts any additional tip, the negative
' payment item and any card or folio follow-up, and offers to close and print once the balance
' reaches zero. Option Compare Text makes string comparisons in this class case-insensitive.
Option Compare Text

Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.POS
Imports BelroVan.Business
Imports BelroVan.Business.CreditCard
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts

Public Class frmPOS_CloseTicket

#Region " PROPERTIES "
    ''' <summary>
    ''' Status codes for credit-card authorizations; only PreSettle is used here, passed to
    ''' UpdateCCAuthStatus after a card payment is posted.
    ''' </summary>
    Private Enum CCAuthStatus
        AuthOnly = 1
        AuthReversed = 2
        PreSettle = 3
        Settled = 4
        Voided = 5
        PreAuth = 6
    End Enum

    ''' <summary>
    ''' Prompt and label strings used by MsgBox calls and by cboChargeTo. Room, Group and Account
    ''' are added to the combo in that order, so index 0 is Room, 1 is Group and 2 is Account
    ''' throughout the class.
    ''' </summary>
    Private m_sMsg_Ticket_paid_in_full_wish_to_close As String = "Ticket is paid in full. Do you wish to close it?"
    Private m_sMsg_Ticket_paid_in_full_wish_to_print As String = "Ticket is paid in full. Do you wish to print it?"
    Private m_sMsg_Room As String = "Room"
    Private m_sMsg_Group As String = "Group"
    Private m_sMsg_Account As String = "Account"
    Private m_sMsg_Need_valid_Room_Group As String = "Need to have valid Room/Group to charge to!"
    Private m_sMsg_Invalid_Balance_Amount As String = "Balance can not be less than 0.00!"
    Private m_sMsg_Invalid_Payment_Amount As String = "Invalid payment amount!"
    Private m_sMsg_Select_Payment_Type As String = "Please select Payment Method!"
    Private m_sMsg_Payment_greater_than_balance As String = "Payment is greater than the Balance!"
    Private m_sMsg_Payment_Only_2_Decimals As String = "Payment may contain only 2 Decimals!"
    Private m_sMsg_Printer_Error As String = "Printer Error!"
    Private m_sMsg_Pending_Ticket_Items As String = "There are still Pending Ticket Items!"
    Private m_sMsg_Room_Not_Available As String = "Room not available for billing!"

    ''' <summary>
    ''' Ticket and revenue center are fixed at construction; every service call in the dialog is
    ''' scoped to them.
    ''' </summary>
    Private ReadOnly _TicketID As Integer
    Private ReadOnly _RevenueCenterID As Integer
    Private ReadOnly _oPOS As IPOSService
    Private revenueCenter As POS_RevenueCenter
    Private billToFolios As List(Of POS_BillToFolio)
    Private paymentMethods As List(Of POS_PaymentMethod)
    ''' <summary>
    ''' Authorization chosen or created by a card dialog; 0 means none, and ValidatePayment refuses
    ''' a credit-card payment until it is positive. ccReference and ccAuthCode are set and cleared
    ''' together with it.
    ''' </summary>
    Private ccAuthID As Integer = 0
    Private ccReference As String = ""
    Private ccAuthCode As String = ""
    Private oPOS_Crypto As IPOS_Crypto = New POS_Crypto
    ''' <summary>
    ''' Running totals filled once in Load from the ticket items. Payments are stored as negative
    ''' posting amounts, so adding paidTotal reduces what is owed.
    ''' </summary>
    Private itemsTotal As Decimal = 0.0
    Private taxTotal As Decimal = 0.0
    Private tipPaid As Decimal = 0.0
    Private tipAddl As Decimal = 0.0
    Private paidTotal As Decimal = 0.0
    Private tipPercent As Decimal = 0.0
    ''' <summary>
    ''' Amount still owed; recomputed when the additional tip changes and used to decide whether a
    ''' payment is required at all.
    ''' </summary>
    Private balance As Decimal = 0.0
    ''' <summary>
    ''' Set when any ticket item still has MonitorStatus 1; this blocks the close prompt in
    ''' btnOK_Click even if the balance is zero.
    ''' </summary>
    Private pendingTicketItems As Boolean = False
    ''' <summary>
    ''' Folio picked for a charge-to payment; reset to 0 whenever the charge-to target or account
    ''' number changes, so a stale folio can never be posted.
    ''' </summary>
    Private folioID As Integer = 0
    Private configPOS As POS_Config
#End Region

#Region " CONSTRUCTOR "
    ''' <summary>
    ''' The POS service is kept for all later lookups and saves, and its config is read once here so
    ''' AllowCash is ready for folio lookups.
    ''' </summary>
    Public Sub New(ticketID As Integer, revenueCenterID As Integer, ByRef oPOS As IPOSService)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _TicketID = ticketID
        _RevenueCenterID = revenueCenterID
        _oPOS = oPOS
        configPOS = _oPOS.GetConfig()
    End Sub
#End Region

    ''' <summary>
    ''' Loads the revenue center first, because its tip account decides both tip-field visibility
    ''' and how tip items are classified in the loop below. It then totals the ticket and seeds the
    ''' combos.
    ''' </summary>
    Private Sub frmPOS_CloseTicket_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim _revCentersList As List(Of POS_RevenueCenter) = _oPOS.GetRevenueCenters(_RevenueCenterID)
        If Not _revCentersList Is Nothing Then
            If _revCentersList.Count > 0 Then
                revenueCenter = _revCentersList(0)

                ' Tip fields are shown only when the revenue center has a tip account; otherwise
                ' the tip percent is zeroed and the paid-tip box is blanked.
                If Not revenueCenter.TipAcctCodeID Is Nothing AndAlso revenueCenter.TipAcctCodeID > 0 Then
                    lblPaidTip.Visible = True
                    txtPaidTip.Visible = True
                    txtPaidTip.Enabled = True
                    lblAddlTip.Visible = True
                    txtAddlTip.Visible = True
                    txtAddlTip.Enabled = True
                    tipPercent = revenueCenter.TipPercent
                Else
                    lblPaidTip.Visible = False
                    txtPaidTip.Visible = False
                    txtPaidTip.Enabled = False
                    lblAddlTip.Visible = False
                    txtAddlTip.Visible = False
                    txtAddlTip.Enabled = False
                    txtPaidTip.Text = ""
                    tipPercent = 0.0
                End If
            End If
        End If

        ' Each non-void item falls into the first matching bucket. Items with a POS account code
        ' are sales. Items on the tip account are paid tips. Tax-coded items are taxes. Any other
        ' negative amount is an earlier payment. Remaining positive items count in no total.
        Dim ticketItems As List(Of POS_Item) = _oPOS.GetItems(_TicketID, 0)

        If Not ticketItems Is Nothing Then
            If ticketItems.Count > 0 Then
                For Each _ticketItem As POS_Item In ticketItems
                    If Not _ticketItem.Void Then
                        If Not _ticketItem.POS_AcctCodeID Is Nothing Then
                            itemsTotal = itemsTotal + _ticketItem.PostingAmount

                        ElseIf Not revenueCenter.TipAcctCodeID Is Nothing AndAlso revenueCenter.TipAcctCodeID <> 0 AndAlso _ticketItem.AcctCodeID = revenueCenter.TipAcctCodeID Then
                            tipPaid = tipPaid + _ticketItem.PostingAmount

                        ElseIf _oPOS.IsAcctCodeATax(_ticketItem.AcctCodeID) Then
                            taxTotal = taxTotal + _ticketItem.PostingAmount

                        ElseIf _ticketItem.PostingAmount < 0 Then
                            paidTotal = paidTotal + _ticketItem.PostingAmount

                        End If
                    End If

                    ' Checked outside the Void test, so a voided item that is still pending also
                    ' marks the ticket as pending.
                    If Not _ticketItem.MonitorStatus Is Nothing Then
                        If _ticketItem.MonitorStatus = 1 Then
                            pendingTicketItems = True
                        End If
                    End If

                Next
            End If
        End If

        txtTotal.Text = (itemsTotal + taxTotal).ToString("#0.00")
        txtPaidTip.Text = tipPaid.ToString("#0.00")
        txtPaidAmount.Text = paidTotal.ToString("#0.00")
        ' Worked example: items 40.00, tax 3.20, tip 0.00 and an earlier payment of -20.00 give a
        ' balance of 23.20.
        balance = (itemsTotal + taxTotal + tipPaid + paidTotal)
        txtBalance.Text = balance.ToString("#0.00")
        txtPayment.Text = (0.0).ToString("#0.00")

        ' Items are added in the order that the index checks elsewhere depend on; no target is
        ' preselected.
        cboChargeTo.Items.Clear()
        cboChargeTo.Items.Add(m_sMsg_Room)
        cboChargeTo.Items.Add(m_sMsg_Group)
        cboChargeTo.Items.Add(m_sMsg_Account)
        cboChargeTo.SelectedIndex = -1

        ' SelectedIndex -1 after binding so that no method is preselected and
        ' SelectionChangeCommitted fires only on a user choice.
        paymentMethods = _oPOS.GetPaymentMethods(_RevenueCenterID)
        cboPaymentMethod.DataSource = paymentMethods
        cboPaymentMethod.ValueMember = "PaymentMethodID"
        cboPaymentMethod.DisplayMember = "PaymentMethodDescription"
        cboPaymentMethod.SelectedIndex = -1

        ' If the total amount is Zero, do not require any payments.
        If balance = 0 Then
            txtPayment.Enabled = False
            cboPaymentMethod.Enabled = False
            btnOK.Text = "CLOSE TICKET"
            btnOK.Enabled = True
        Else
            btnOK.Text = "OK"
            btnOK.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the entered payment and the selected method form a postable
    ''' combination; shows a message and returns False otherwise. It also refreshes txtBalance,
    ''' which btnOK_Click later reads to decide whether to offer closing.
    ''' </summary>
    Private Function ValidatePayment() As Boolean

        ValidatePayment = False
        Dim varBalance As Decimal = 0.0

        ' A value that changes under VM_Round with 2 places is rejected before any balance math.
        If txtPayment.Text <> "" AndAlso IsNumeric(txtPayment.Text) AndAlso CDec(txtPayment.Text) <> modUtilities.VM_Round(CDec(txtPayment.Text), 2) Then
            MsgBox(m_sMsg_Payment_Only_2_Decimals)
        Else
            If txtAddlTip.Text.Length = 0 OrElse Not IsNumeric(txtAddlTip.Text) Then
                txtAddlTip.Text = "0.00"
            End If

            ' Recomputes the balance from the stored totals plus the additional tip, so edits to
            ' the tip box are reflected even if its Validated event has not fired. Example: 23.20
            ' owed plus a 5.00 tip minus a 28.20 payment leaves 0.00.
            varBalance = itemsTotal + taxTotal + tipPaid + CDec(txtAddlTip.Text) + paidTotal

            If txtPayment.Text <> "" AndAlso IsNumeric(txtPayment.Text) Then
                varBalance -= CDec(txtPayment.Text)
            End If

            ' An overpayment clears the payment box and leaves txtBalance unchanged. The later
            ' payment check then reports an invalid amount and returns False.
            If varBalance < 0.0 Then
                MsgBox(m_sMsg_Payment_greater_than_balance)
                txtPayment.Text = ""
            Else
                txtBalance.Text = varBalance.ToString("#0.00")
            End If
        End If

        ' The Else branch below covers the case where no method with a positive ID is selected;
        ' that is only acceptable when nothing is owed.
        If cboPaymentMethod.SelectedValue > 0 Then
            Dim selectedPayment As POS_AccountingCode = _oPOS.GetAccountingCode(cboPaymentMethod.SelectedValue)

            If Not selectedPayment Is Nothing Then
                ' Re-checks the displayed balance and payment because both are free text that the
                ' earlier block may have left blank or unchanged.
                If txtBalance.Text = "" OrElse Not IsNumeric(txtBalance.Text) OrElse CDec(txtBalance.Text) < 0.0 Then
                    MsgBox(m_sMsg_Invalid_Balance_Amount)
                    Exit Function
                End If

                If txtPayment.Text = "" OrElse Not IsNumeric(txtPayment.Text) OrElse CDec(txtPayment.Text) < 0.0 Then
                    MsgBox(m_sMsg_Invalid_Payment_Amount)
                    Exit Function
                End If

                ' Posting types 12 through 15 need nothing beyond a valid amount. A credit card
                ' needs a stored authorization. A charge needs a room or group folio.
                Select Case selectedPayment.AcctPostingTypeID
                    Case 12, 13
                        ValidatePayment = True

                    Case 14, 15
                        ValidatePayment = True

                    Case 16   'Credit Card
                        ' ccAuthID is set only by a card dialog that returned OK in
                        ' cboPaymentMethod_SelectionChangeCommitted.
                        If ccAuthID > 0 Then
                            ValidatePayment = True
                        End If

                    Case 17   'Pre-Check
                    Case 18   'Vale
                        ' Only Room (0) and Group (1) qualify here; the Account target falls
                        ' through to the message.
                        If cboChargeTo.SelectedIndex = 0 OrElse cboChargeTo.SelectedIndex = 1 Then
                            If folioID > 0 Then
                                ValidatePayment = True
                                Exit Function
                            End If
                        End If

                        MsgBox(m_sMsg_Need_valid_Room_Group)
                End Select

            Else
                MsgBox("Oops!")
            End If

        Else
            If balance <> 0 Then
                MsgBox(m_sMsg_Select_Payment_Type)
            Else
                ' Customer is not picking any payments but the ticket balance is Zero.
                ValidatePayment = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Linear search of the bound payment methods by ID; returns Nothing when no method matches.
    ''' </summary>
    Private Function GetPaymentMethod(acctCodeID As Integer) As POS_PaymentMethod
        For Each _PaymentMethod As POS_PaymentMethod In paymentMethods
            If _PaymentMethod.PaymentMethodID = acctCodeID Then
                GetPaymentMethod = _PaymentMethod
                Exit Function
            End If
        Next

    End Function

    ''' <summary>
    ''' Cancelling Validating keeps focus in the payment box until the amount has at most two
    ''' decimals, so the same rule in ValidatePayment is normally already met.
    ''' </summary>
    Private Sub txtPayment_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPayment.Validating
        If txtPayment.Text <> "" AndAlso IsNumeric(txtPayment.Text) AndAlso CDec(txtPayment.Text) <> modUtilities.VM_Round(CDec(txtPayment.Text), 2) Then
            MsgBox(m_sMsg_Payment_Only_2_Decimals)
            e.Cancel = True
            txtPayment.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the method-specific step as soon as a method is chosen. The amount is read from
    ''' txtPayment at this point, so it must be entered first for card charges and the change
    ''' calculator.
    ''' </summary>
    Private Sub cboPaymentMethod_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaymentMethod.SelectionChangeCommitted
        If cboPaymentMethod.SelectedValue > 0 Then
            Dim _paymentMethod As POS_AccountingCode = _oPOS.GetAccountingCode(cboPaymentMethod.SelectedValue)

            If Not _paymentMethod Is Nothing Then
                Select Case _paymentMethod.AcctPostingTypeID
                    Case 16   'Credit Card
                        ' With a tip account configured, a card payment reuses an existing
                        ' authorization from the ticket's earlier card payments (types 14 to 16)
                        ' instead of starting a new charge.
                        If revenueCenter.TipAcctCodeID > 0 Then
                            Dim existingTicketPayments As List(Of POS_Payment) = _oPOS.GetTicketPayments(_TicketID)

                            For Each _payment As POS_Payment In existingTicketPayments
                                If _payment.AcctPostingTypeID = 14 OrElse
                                   _payment.AcctPostingTypeID = 15 OrElse
                                   _payment.AcctPostingTypeID = 16 Then
                                    ' Account numbers longer than 16 characters are taken to be
                                    ' encrypted and are decrypted in place so the picker can show
                                    ' them.
                                    If _payment.AccountNumber.Length > 16 Then
                                        _payment.AccountNumber = oPOS_Crypto.DecryptData(_payment.AccountNumber)
                                    End If

                                    If _payment.IsPayment Then
                                    End If
                                End If
                            Next

                            ' The picker is limited to the card type of the chosen method; Exit
                            ' Sub skips the new-charge dialogs below.
                            Dim oPOS_PickAuth As New frmPOS_PickAuth(existingTicketPayments, _paymentMethod.CreditCardTypeID)

                            If oPOS_PickAuth.ShowDialog(Me) = DialogResult.OK Then
                                ccAuthID = oPOS_PickAuth.CCAuthID
                                ' Reference is the last four card digits plus the auth code, for
                                ' example "4321 - A1B2C3"; btnOK_Click later prefixes it to the
                                ' payment item's reference.
                                ccReference = Microsoft.VisualBasic.Right(oPOS_PickAuth.CCNum, 4) & " - " & oPOS_PickAuth.AuthCode
                                ccAuthCode = oPOS_PickAuth.AuthCode
                                btnOK.Enabled = True
                            Else
                                ccAuthID = 0
                                ccReference = ""
                                ccAuthCode = ""
                            End If

                            Exit Sub
                        End If

                        ' Processor types 5 and 7 use the EMV card dialog; every other processor
                        ' uses frmFroCC below. Both return the same fields and are disposed after
                        ' use.
                        If CCProcessorType() = 5 OrElse CCProcessorType() = 7 Then    'Moneris
                            Dim frmFroCCEMV As New frmFroCC_EMV
                            frmFroCCEMV.Mode = CCFormMode.Pay
                            frmFroCCEMV.CCPayTypeID = _paymentMethod.CreditCardTypeID
                            frmFroCCEMV.TicketID = _TicketID
                            frmFroCCEMV.HouseAcctID = revenueCenter.HouseAcctID
                            ' ChargeAmount is taken from the payment box as entered, so changing
                            ' the amount after this dialog leaves the authorization at the earlier
                            ' figure.
                            frmFroCCEMV.ChargeAmount = txtPayment.Text

                            If frmFroCCEMV.ShowDialog(Me) = DialogResult.OK Then
                                ccAuthID = frmFroCCEMV.CCAuthID
                                ccReference = Microsoft.VisualBasic.Right(frmFroCCEMV.txtCCNum.text, 4) & " - " & frmFroCCEMV.OrigAuthCode
                                ccAuthCode = frmFroCCEMV.OrigAuthCode
                                btnOK.Enabled = True
                            Else
                                ccAuthID = 0
                                ccReference = ""
                                ccAuthCode = ""
                            End If
                            frmFroCCEMV.Dispose()

                            Exit Sub
                        End If

                        ' Default card dialog for the remaining processor types; it follows the
                        ' same OK and cancel handling as the EMV branch.
                        Dim frmFroCC As New frmFroCC
                        frmFroCC.Mode = CCFormMode.Pay
                        frmFroCC.CCPayTypeID = _paymentMethod.CreditCardTypeID
                        frmFroCC.TicketID = _TicketID
                        frmFroCC.HouseAcctID = revenueCenter.HouseAcctID
                        frmFroCC.ChargeAmount = txtPayment.Text
                        '
                        ' Determine the Payment method that was selected and store the approriate data to post to the
                        ' Payment merchant account
                        '
                        If frmFroCC.ShowDialog(Me) = DialogResult.OK Then
                            ccAuthID = frmFroCC.CCAuthID
                            ccReference = Microsoft.VisualBasic.Right(frmFroCC.txtCCNum.text, 4) & " - " & frmFroCC.OrigAuthCode
                            ccAuthCode = frmFroCC.OrigAuthCode
                            btnOK.Enabled = True
                        Else
                            ccAuthID = 0
                            ccReference = ""
                            ccAuthCode = ""
                        End If
                        frmFroCC.Dispose()

                    ' Pre-Check forces the Account target; Charge only enables the target combo
                    ' and waits for the user to pick one.
                    Case 17   'Pre-Check
                        cboChargeTo.SelectedIndex = 2
                    Case 18   'Vale
                        cboChargeTo.Enabled = True
                        cboChargeTo.Focus()
                    ' Types 12 and 13 show the change calculator for the entered amount and enable
                    ' OK directly.
                    Case 12, 13
                        If txtPayment.Text <> "" Then PopUpCalcChangeForm()
                        btnOK.Enabled = True
                    Case Else
                        btnOK.Enabled = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the change calculator modally with the payment amount prefilled; nothing is read back
    ''' from it.
    ''' </summary>
    Private Sub PopUpCalcChangeForm()
        Dim oPOS_CalcChange As New frmFroChange
        oPOS_CalcChange.txtPaidAmount.Text = txtPayment.Text
        oPOS_CalcChange.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clears any previous account, folio and folioID first, so switching targets never keeps a
    ''' folio from the old target.
    ''' </summary>
    Private Sub cboChargeTo_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChargeTo.SelectionChangeCommitted
        txtAccountNumber.Text = ""
        txtFolio.Text = ""
        folioID = 0    'Need to reset the folioID

        ' Room and Account wait for a typed number that is looked up in txtAccountNumber_Leave.
        ' Group opens a search dialog and looks up folios right away.
        Select Case cboChargeTo.SelectedIndex
            Case 0
                txtAccountNumber.Enabled = True
                txtAccountNumber.Focus()
                lblAccountNumber.Text = m_sMsg_Room & " #"

            Case 2
                txtAccountNumber.Enabled = True
                txtAccountNumber.Focus()
                lblAccountNumber.text = m_sMsg_Account & " #"

            Case 1
                Dim oGenSearch As New GenSearch
                oGenSearch.Mode = GenSearch.SearchMode.Groups
                oGenSearch.ShowDialog(Me)

                If oGenSearch.GroupID > 0 Then
                    txtAccountNumber.Text = oGenSearch.GroupID.ToString
                    ' Bill-to type 3 selects group folios; the payment amount and the AllowCash
                    ' setting are passed along to the lookup.
                    billToFolios = _oPOS.GetBillToFolios(3, oGenSearch.GroupID, txtPayment.Text, configPOS.AllowCash)

                    If Not billToFolios Is Nothing AndAlso billToFolios.Count > 0 Then
                        Dim oPOS_PickFolio As New frmPOS_PickFolio(billToFolios)
                        If oPOS_PickFolio.ShowDialog = Windows.Forms.DialogResult.OK Then
                            folioID = oPOS_PickFolio.FolioID
                            btnOK.Enabled = True
                        Else
                            txtAccountNumber.Text = ""
                            txtFolio.Text = ""
                        End If
                    Else
                        txtAccountNumber.Text = ""
                        txtFolio.Text = ""
                        txtAccountNumber.Focus()
                    End If
                End If

                ' The Group label is set after the search whether or not a group was chosen.
                lblAccountNumber.text = m_sMsg_Group & " #"
        End Select
    End Sub

    ''' <summary>
    ''' Turns Enter into Tab, so leaving the box triggers the folio lookup in
    ''' txtAccountNumber_Leave.
    ''' </summary>
    Private Sub txtAccountNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountNumber.KeyPress
        Dim charKey As Char
        charKey = e.KeyChar

        Select Case charKey
            Case Chr(Windows.Forms.Keys.Enter)
                e.Handled = True
                SendKeys.Send("{tab}")
        End Select
    End Sub

    ''' <summary>
    ''' Looks up bill-to folios for a typed room or account number and lets the user pick one.
    ''' Cancelling or finding none clears the entry, so OK cannot use an unchecked number.
    ''' </summary>
    Private Sub txtAccountNumber_Leave(sender As Object, e As EventArgs) Handles txtAccountNumber.Leave
        folioID = 0    'Need to reset the folioID

        If cboChargeTo.SelectedIndex = 0 OrElse cboChargeTo.SelectedIndex = 2 Then   'Need to be proactive in validating Room/Account
            'Room/Account#
            If txtAccountNumber.Text.Length > 0 AndAlso IsNumeric(txtAccountNumber.Text) Then
                ' Combo index 0 maps to bill-to type 1 and index 2 to type 2; groups use type 3 in
                ' cboChargeTo_SelectionChangeCommitted.
                Select Case cboChargeTo.SelectedIndex '1 = Room; 2 = Account; 3 = Group
                    Case 0
                        billToFolios = _oPOS.GetBillToFolios(1, txtAccountNumber.Text, txtPayment.Text, configPOS.AllowCash)
                    Case 2
                        billToFolios = _oPOS.GetBillToFolios(2, txtAccountNumber.Text, txtPayment.Text, configPOS.AllowCash)
                End Select

                ' An empty or missing result is treated as not billable and shows the room message
                ' for both Room and Account.
                If Not billToFolios Is Nothing AndAlso billToFolios.Count > 0 Then
                    Dim oPOS_PickFolio As New frmPOS_PickFolio(billToFolios)
                    If oPOS_PickFolio.ShowDialog = DialogResult.OK Then
                        folioID = oPOS_PickFolio.FolioID
                        btnOK.Enabled = True
                        txtFolio.Text = oPOS_PickFolio.cboFolios.Text
                    Else
                        txtAccountNumber.Text = ""
                        txtFolio.Text = ""
                        txtAccountNumber.Focus()
                    End If
                Else
                    MsgBox(m_sMsg_Room_Not_Available)
                    txtAccountNumber.Text = ""
                    txtFolio.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. Validation runs first, then the additional tip is posted, then the
    ''' payment item, then any card or charge follow-up that needs the saved payment item, and last
    ''' the close and print prompts.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If ValidatePayment() Then
            ' Need to post a seperate Item as a Tip if there is an ADDITIONAL TIP on THIS Ticket 
            If (revenueCenter.TipAcctCodeID > 0 AndAlso txtAddlTip.Text.Length > 0 AndAlso IsNumeric(txtAddlTip.Text) AndAlso CDec(txtAddlTip.Text) > 0) Then
                ' The tip is posted as its own positive item on the tip account, so it raises the
                ' ticket total by the same amount the payment covers.
                Dim selectedPayment As POS_AccountingCode = _oPOS.GetAccountingCode(revenueCenter.TipAcctCodeID)

                If Not selectedPayment Is Nothing Then
                    Dim oTicketItems As New List(Of POS_Item)
                    Dim oTicketItemTip As New POS_Item
                    oTicketItemTip.HouseAcctID = revenueCenter.HouseAcctID
                    oTicketItemTip.TicketID = _TicketID
                    oTicketItemTip.AcctCodeID = selectedPayment.AcctCodeID
                    oTicketItemTip.Description = selectedPayment.AcctCode & "-" & selectedPayment.AcctDescription
                    oTicketItemTip.Reference = "#" & _TicketID.ToString
                    oTicketItemTip.PostedByID = Globals.VM_EmpLogIn.EmployeeID
                    oTicketItemTip.PostedDate = Utility.AccountingTimeStamp
                    oTicketItemTip.PostingAmount = CDec(txtAddlTip.Text)
                    oTicketItemTip.IsDirty = True
                    oTicketItems.Add(oTicketItemTip)
                    _oPOS.SaveItems(oTicketItems)
                End If
            End If

            ' A zero or blank payment posts nothing, which lets a fully paid ticket go straight to
            ' the close prompt.
            If txtPayment.Text.Length > 0 AndAlso IsNumeric(txtPayment.Text) AndAlso CDec(txtPayment.Text) > 0 Then
                Dim selectedPayment As POS_AccountingCode = _oPOS.GetAccountingCode(cboPaymentMethod.SelectedValue)

                If Not selectedPayment Is Nothing Then
                    Dim oTicketItems As New List(Of POS_Item)
                    Dim oTicketItem As New POS_Item
                    oTicketItem.HouseAcctID = revenueCenter.HouseAcctID
                    oTicketItem.TicketID = _TicketID
                    oTicketItem.AcctCodeID = selectedPayment.AcctCodeID
                    oTicketItem.Description = selectedPayment.AcctCode & "-" & selectedPayment.AcctDescription

                    If selectedPayment.AcctPostingTypeID = 16 AndAlso ccAuthID > 0 AndAlso ccReference.Length > 0 Then
                        ' Card reference joins the stored reference and ticket number and cuts it
                        ' to 21 characters. For example, "4321 - A1B2C3" and ticket 1052 give
                        ' "4321 - A1B2C3:#1052", which is 19 characters and so is kept whole.
                        oTicketItem.Reference = Microsoft.VisualBasic.Left(ccReference.Trim & ":#" & _TicketID.ToString, 21)
                    Else
                        oTicketItem.Reference = "#" & _TicketID.ToString
                    End If

                    oTicketItem.PostedByID = Globals.VM_EmpLogIn.EmployeeID
                    oTicketItem.PostedDate = Utility.AccountingTimeStamp
                    ' Payments are saved as negative amounts, matching how Load recognises earlier
                    ' payments in paidTotal.
                    oTicketItem.PostingAmount = -CDec(txtPayment.Text)
                    oTicketItem.IsDirty = True
                    oTicketItems.Add(oTicketItem)
                    _oPOS.SaveItems(oTicketItems)

                    Select Case selectedPayment.AcctPostingTypeID
                        Case 16   'Credit Card
                            Dim oCCPostMod As Integer
                            If CDec(txtPayment.Text) > 0 Then
                                oCCPostMod = 5
                            Else
                                oCCPostMod = 6
                            End If
                            ' Card detail is recorded with absolute amounts for both amount
                            ' arguments, together with the stored auth code.
                            PostCCAuthDtl(ccAuthID, oCCPostMod, Math.Abs(CDec(txtPayment.Text)), Math.Abs(CDec(txtPayment.Text)), "AA", ccAuthCode, 0, False)
                            ' The authorization is marked PreSettle and linked to the
                            ' CashTransLogID read from the payment item after SaveItems returns.
                            If ccAuthID > 0 Then _oPOS.UpdateCCAuthStatus(ccAuthID, CCAuthStatus.PreSettle, oTicketItems.Item(0).CashTransLogID)

                        Case 17   'Pre-Check

                        Case 18   'Vale
                            ' A charge adds a second, positive item on the chosen room or group
                            ' subfolio. It is linked back to the payment item through
                            ' BillFromTransLogID, so it must follow the first save.
                            oTicketItem = New POS_Item
                            If cboChargeTo.SelectedIndex = 0 Then
                                oTicketItem.ResSubFolioID = folioID
                            ElseIf cboChargeTo.SelectedIndex = 1 Then
                                oTicketItem.GroupSubFolioID = folioID
                            End If
                            oTicketItem.AcctCodeID = selectedPayment.AcctCodeID
                            oTicketItem.Description = selectedPayment.AcctCode & "-" & selectedPayment.AcctDescription
                            oTicketItem.Reference = Microsoft.VisualBasic.Left("#" & _TicketID.ToString & ":" & revenueCenter.RevenueCenterDescription, 21)
                            oTicketItem.PostedByID = Globals.VM_EmpLogIn.EmployeeID
                            oTicketItem.PostedDate = Utility.AccountingTimeStamp
                            oTicketItem.PostingAmount = CDec(txtPayment.Text)
                            oTicketItem.TicketID = _TicketID
                            oTicketItem.BillFromTransLogID = oTicketItems.Item(0).CashTransLogID
                            oTicketItem.IsDirty = True
                            oTicketItems.Add(oTicketItem)
                            ' The list passed here holds both the payment item and the new folio
                            ' item.
                            _oPOS.SaveItems(oTicketItems)
                    End Select
                End If
            End If

            ' txtBalance was refreshed by ValidatePayment, so zero here means this payment settled
            ' the ticket.
            If CDec(txtBalance.Text) = 0 Then
                ' Pending items only produce a message; the dialog still returns OK without
                ' closing the ticket.
                If pendingTicketItems Then
                    MsgBox(m_sMsg_Pending_Ticket_Items)
                Else
                    If MsgBox(m_sMsg_Ticket_paid_in_full_wish_to_close, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        _oPOS.CloseTicket(_TicketID)

                        ' The print prompt defaults to No. Printer failures are shown but do not
                        ' undo the close that has already happened.
                        If MsgBox(m_sMsg_Ticket_paid_in_full_wish_to_print, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Try
                                _oPOS.PrintTicket(_RevenueCenterID, _TicketID)
                            Catch ex As Exception
                                MsgBox(m_sMsg_Printer_Error & vbNewLine & vbNewLine & ex.Message)
                            End Try
                        End If
                    End If
                End If
            End If
            ' Reached after any successful validation, so the caller gets OK even when the ticket
            ' stays open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancel posts nothing; tip or payment items are written only in btnOK_Click.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by both buttons; sender is late-bound so the highlight color goes to whichever button
    ''' the mouse entered, and MouseLeave restores white.
    ''' </summary>
    Private Sub btnOK_MouseEnter(sender As Object, e As EventArgs) Handles btnOK.MouseEnter, btnCancel.MouseEnter
        sender.ForeColor = Color.FromArgb(242, 189, 25)
    End Sub

    Private Sub btnOK_MouseLeave(sender As Object, e As EventArgs) Handles btnOK.MouseLeave, btnCancel.MouseLeave
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Allows only digits, backspace, delete, minus and the decimal point in the payment box. A
    ''' minus is accepted here but a negative amount is rejected by ValidatePayment.
    ''' </summary>
    Private Sub txtPayment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPayment.KeyPress
        Dim charKey As Char
        charKey = e.KeyChar

        Select Case charKey
            Case Chr(Windows.Forms.Keys.Back), Chr(Windows.Forms.Keys.Delete), "-"c, "."c
                e.Handled = False
            Case "0"c To "9"c
                'If dot is already entered then cut off enthusiasm
                Dim pos As Integer = InStr(txtPayment.Text, ".", CompareMethod.Text)
                ' InStr is 1-based and SelectionStart is 0-based. For "12.34" the dot is at 3 and
                ' the length is 5, so a digit typed with the caret at 3 or later is blocked, while
                ' typing before the dot is allowed.
                If pos > 0 And txtPayment.Text.Length >= (pos + 2) Then
                    'Assuming 3 digit after dot is wrong!!!!!
                    If txtPayment.SelectionStart >= pos Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If

                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same digit filter for the paid-tip box, without the minus sign.
    ''' </summary>
    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaidTip.KeyPress
        Dim charKey As Char
        charKey = e.KeyChar

        Select Case charKey
            Case Chr(Windows.Forms.Keys.Back), ".", Chr(Windows.Forms.Keys.Delete)
                e.Handled = False
            Case "0"c To "9"c
                'If dot is already entered then cut off enthusiasm
                Dim pos As Integer = InStr(txtPaidTip.Text, ".", CompareMethod.Text)
                If pos > 0 And txtPaidTip.Text.Length >= (pos + 2) Then
                    'assuming 3 digit after dot is wrong!!!!!
                    If txtPaidTip.SelectionStart >= pos Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If

                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Runs for the additional-tip box only. A blank or non-numeric tip becomes 0.00, and then the
    ''' balance and button state are recomputed exactly as Load sets them.
    ''' </summary>
    Private Sub txtTip_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddlTip.Validated
        If txtAddlTip.Text.Length = 0 OrElse Not IsNumeric(txtAddlTip.Text) Then
            txtAddlTip.Text = "0.00"
        End If

        ' Example: a balance of 23.20 with an additional tip of 5.00 gives 28.20. With no tip and
        ' nothing owed it stays 0.00, and the button switches to CLOSE TICKET.
        balance = itemsTotal + taxTotal + tipPaid + CDec(txtAddlTip.Text) + paidTotal
        txtBalance.Text = balance.ToString("#0.00")

        If balance <> 0 Then
            txtPayment.Enabled = True
            cboPaymentMethod.Enabled = True
            btnOK.Text = "OK"
            btnOK.Enabled = False
        Else
            txtPayment.Enabled = False
            cboPaymentMethod.Enabled = False
            btnOK.Text = "CLOSE TICKET"
            btnOK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reruns the account lookup from the Leave handler when the box holds text and does not have
    ''' focus.
    ''' </summary>
    Private Sub btnLookup_Click(sender As Object, e As EventArgs) Handles btnLookup.Click
        If Not txtAccountNumber.Focused AndAlso Not String.IsNullOrWhiteSpace(txtAccountNumber.Text) Then
            txtAccountNumber_Leave(sender, e)
        End If
    End Sub
End Class
