' Posts a new transaction to the current folio, or adjusts the description and override amount of
' an existing folio row, when Save is clicked. Option Compare Text makes string tests such as the
' status checks against "IN", "OUT" and "CXL" case-insensitive. Both paths check the typed amount
' against fixed ceilings, the remaining city ledger credit and account code rules, and collect
' every failure into one message before anything is written. Card account codes pass through an
' authorization dialog first. Rows are then added to dtTransLog or vw_VM_UpdCashTransLog and
' written by SaveTransLog, followed by tax rows, city ledger entries and a mobile update. A
' successful save reloads the folio through LoadFormData and resets the entry area with
' btnCancel_Click.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Cashiering
Imports BelroVan.Business.Globals

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for both save modes. mblnAddNew chooses between posting a new row built from
    ''' txtAmount and adjusting the grid's current row from txtOverride. Nothing is written unless
    ''' mblnDirty is set and the folio status test below passes. Validation failures show one
    ''' combined message and leave the input in place. A cancelled dialog calls btnCancel_Click and
    ''' exits.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' This one DataView variable is reused for every account code lookup and is always set to
        ' dtAcctCodes.DefaultView. Each RowFilter set through it therefore also changes what later
        ' DefaultView reads return.
        Dim dv As DataView
        Dim strMsg As String = ""
        Dim drTransLog As DataRow
        Dim drTaxTransLog As DataRow
        ' Child tax rows of the row being adjusted. They are added to dsTransLog while the
        ' adjustment loop edits them.
        Dim ddChildTaxes As DataTable
        ' CashTransLogID of the row just saved, either the new posting or the adjustment row.
        Dim intParentID As Integer = 0
        ' Sign applied to amounts: 1 when the account code is flagged IsDebit, -1 otherwise. It is
        ' reassigned from the account code in each branch before use, and the case 2 tax
        ' calculation flips it.
        Dim dblPostFactor As Decimal = 1
        ' CashTransLogID of each new tax adjustment row; the detail rows for that tax are posted
        ' under it.
        Dim intChildTransLogID As Integer = 0
        ' Authorization ID returned by a card dialog. It stays 0 when no card dialog ran, and the
        ' finish-status update is skipped for 0.
        Dim intCCAuthID As Integer = 0
        ' Chooses how the taxable base is found in the adjustment path. 0 uses the override amount
        ' as typed; 1 and 2 go through GetRoomChargeSum, and 2 also flips the post factor.
        Dim intAcctCodeTaxcal As Integer = 0
        '*** To define the role of all childres taxes
        Dim dblOverrideAmt As Decimal
        ' Reused for two purposes: the amount sent to the city ledger in the add path, and the
        ' per-tax difference to post in the adjustment path.
        Dim dblParentAmt As Decimal = System.Decimal.Zero
        ' Current value of a child tax row: its OverrideAmt when that is present and nonzero,
        ' otherwise its PostingAmount.
        Dim dblOverrideSum As Decimal
        ' ID of the row being adjusted. It identifies the original for card lookups, the
        ' adjustment row, the child taxes and the city ledger posting.
        Dim intOriginalTransLogID As Integer = 0

        ' Card reference text made of the last four characters of the card number field and the
        ' authorization code. When it is empty, the reference falls back to the city ledger
        ' company name or the typed reference.
        Dim sReference As String = "" '*** String

        '*** To specify whether the save button was clicked
        '*** To allow a timer to set mblnSaving = false
        mblnSaving = True
        ' Focus moves to the Save button before any entry field is read.
        btnSave.Focus()

        '*** To stamp the current date time
        Dim TaxDate As Date = Utility.AccountingTimeStamp

        ' House accounts always pass. AndAlso binds tighter than OrElse, so for other folios the
        ' test is (pre-check-in posting allowed, or status IN or OUT) and (pre-check-in posting
        ' not allowed, or status not CXL). With mbAllowPostPreCheckIn set, any status except CXL
        ' passes. Without it, only IN and OUT pass. When the whole test fails, the handler does
        ' nothing.
        If (mbAllowPostPreCheckIn OrElse Me.getResStatus = "IN" OrElse Me.getResStatus = "OUT") AndAlso
            (Not mbAllowPostPreCheckIn OrElse Me.getResStatus <> "CXL") OrElse
            Me.mintFolioType = FolioType.HouseAcct Then

            '*** To validate the actual charge amount
            If txtAmount.Value <> "" Then
                ' Hard ceiling checked first, in both modes. An amount of 1,000,000 or more shows
                ' its own message and exits at once, without collecting the other errors.
                If CDec(txtAmount.Value) >= 1000000 Then
                    MsgBox(m_sMsg_Amount_must_be_less_than & " " & VM_Format.CurrSymb(False) & "1,000,000.00!")

                    txtAmount.Focus()
                    Exit Sub
                End If
            End If
            '***
            '*** To validate the override amount
            If txtOverride.Value <> "" Then
                ' Same ceiling for the override field. It also applies in add mode whenever that
                ' field holds a value.
                If CDec(txtOverride.Value) >= 1000000 Then
                    MsgBox(m_sMsg_Amount_must_be_less_than & " " & VM_Format.CurrSymb(False) & "1,000,000.00!")

                    txtOverride.Focus()
                    Exit Sub
                End If
            End If

            ' With mblnAddNew set, a new row is posted from txtAmount. In the Else branch, the row
            ' selected in the grid is edited using txtOverride. Either path needs mblnDirty.
            If mblnAddNew Then
                If mblnDirty Then
                    '*** To post a new cashier transaction
                    If mintCurrentAcctCodeID > 0 Then
                        ' A new posting needs an account code ID above zero. From here on, each
                        ' failed check appends a line to strMsg and moves focus to its field, so
                        ' after several failures focus ends on the last field checked.
                        If txtDescription.Text = "" Then
                            strMsg = strMsg & m_sMsg_0x6d4c9852_Cannot_leave_the_Description_bl & vbCrLf
                            txtDescription.Focus()
                        End If
                        ' Empty, zero and negative amounts are all rejected. For example, 0 and -5
                        ' both add the message.
                        If txtAmount.Value = "" OrElse CDec(txtAmount.Value) <= 0 Then
                            strMsg = strMsg & m_sMsg_0x030bf024_Amount_cannot_be & " " & VM_Format.CurrSymb(False) & "0.00!" & vbCrLf
                            txtAmount.Focus()
                        End If

                        '************************************************************************************
                        '*** To test if the amount has no more than 2 decimal places
                        If VM_EmpLogIn.EmployeeID <> 1 AndAlso txtAmount.Value <> "" AndAlso CDec(txtAmount.Value) - CDec(Format(CDec(txtAmount.Value), "0.00")) <> System.Decimal.Zero Then
                            ' The test above compares the amount with itself formatted to two
                            ' places. 12.347 formats to 12.35, the difference is nonzero, and the
                            ' message is added. 12.50 formats to 12.50 and passes. Employee ID 1
                            ' skips this check.
                            strMsg = strMsg & m_sMsg_0xf0cfe9dd_Amount_must_have_no_more_than_2 & vbCrLf
                            txtAmount.Focus()
                        End If

                        '*** To test if the cashier has enough credit to post the charge
                        If mintCLID <> 0 AndAlso mdecCLCreditAvailable <> 0 AndAlso txtAmount.Value <> "" AndAlso (mdecCLCreditAvailable - CDec(txtAmount.Value)) < 0 Then
                            ' Runs only when the folio has a city ledger account with nonzero
                            ' available credit, so an available credit of 0 turns the check off.
                            ' Example: 500 available and an amount of 650 gives 500 - 650 = -150,
                            ' and the message shows the 150 excess in currency format.
                            strMsg = strMsg & m_sMsg_0xc6c1aec9_City_Ledger_Credit_Limit_exceed & " " & Format((-1) * (mdecCLCreditAvailable - CDec(txtAmount.Value)), "C") & vbCrLf
                            txtAmount.Focus()
                        End If

                        ' The first row of the filtered view is taken as the current account code,
                        ' so the code is expected to exist in dtAcctCodes.
                        dv = dtAcctCodes.DefaultView
                        dv.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
                        ' Account codes of type 2 with posting type 16 get a separate ceiling. The
                        ' card-processing block below handles these same codes as card
                        ' transactions.
                        If dv.Item(0).Item("AcctTypeID") = 2 AndAlso
                            dv.Item(0).Item("AcctPostingTypeID") = 16 AndAlso txtAmount.Value <> "" Then
                            ' Mexico-local or unlicensed sites allow up to 1,000,000; licensed
                            ' sites elsewhere allow up to 100,000. Example: 150,000 passes on a
                            ' Mexico-local site but is refused on a licensed site outside Mexico.
                            If isMexicoLocal OrElse Not isCCLicensed Then
                                '** Test Mexico charge limit
                                If CDec(txtAmount.Value) >= 1000000 Then
                                    strMsg = strMsg & m_sMsg_0xb8745e2a_Credit_card_charge_must_be_less & " " & VM_Format.CurrSymb(False) & "1,000,000.00!" & vbCrLf
                                    txtAmount.Focus()
                                End If
                            Else
                                '** Test US charge limit
                                If CDec(txtAmount.Value) >= 100000 Then
                                    strMsg = strMsg & m_sMsg_0xb8745e2a_Credit_card_charge_must_be_less & " " & VM_Format.CurrSymb(False) & "100,000.00!" & vbCrLf
                                    txtAmount.Focus()
                                End If
                            End If

                        End If

                        ' Account codes with IsSystemCode = 1 can be posted only by employee ID 1.
                        If dv.Item(0).Item("IsSystemCode") = 1 AndAlso
                            VM_EmpLogIn.EmployeeID <> 1 Then
                            strMsg = strMsg & m_sMsg_0x676b3a65_Cannot_modify_System_Codes & vbCrLf
                            txtAmount.Focus()
                        End If
                        dv = Nothing
                        ' All collected errors are shown together. With any error, nothing is
                        ' posted and the form keeps its input.
                        If strMsg <> "" Then
                            MsgBox(strMsg)
                        Else
                            '*** To test whether a credit card transaction
                            Dim ndvAcctCodes As DataView = dtAcctCodes.DefaultView
                            ' DefaultView returns the same DataView object that dv used above, so
                            ' this only reapplies the filter to that one shared view.
                            ndvAcctCodes.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
                            '***
                            '*** To determine post factor
                            If ndvAcctCodes.Count > 0 Then
                                ' IsDebit sets the sign. Debit codes post positive amounts; all
                                ' other codes post negative amounts.
                                If ndvAcctCodes.Item(0).Item("IsDebit") Then
                                    dblPostFactor = 1
                                Else
                                    dblPostFactor = -1
                                End If

                                ' The card dialog runs only on licensed sites that are not in
                                ' token-only mode. The dialog receives the negated signed amount:
                                ' a credit code with 200 gives -200 × -1 = 200, and a debit code
                                ' gives -200.
                                If isCCLicensed AndAlso
                                    Not LicenseKey.TokenizeOnly AndAlso ndvAcctCodes.Item(0)("AcctTypeID") = 2 AndAlso
                                    ndvAcctCodes.Item(0)("AcctPostingTypeID") = 16 Then 'credit card transaction
                                    ' The two processor types tested here use the EMV form, and
                                    ' every other processor uses frmFroCC. Both forms get the same
                                    ' mode, card type, folio reference and amount.
                                    If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Vantiv OrElse
                                        CreditCard.CCProcessorType() = CreditCard.CCProcessor.Vantiv_TSYS Then
                                        Dim frmCCPay_EMV As New frmFroCC_EMV
                                        '*** To get the CC Authorization form
                                        If mintFolioType = FolioType.HouseAcct Then
                                            ' House accounts use the house transfer mode;
                                            ' reservations and groups use the charge mode.
                                            frmCCPay_EMV.Mode = CreditCard.CCFormMode.CCHouseTransFER   '*** 6
                                        Else
                                            frmCCPay_EMV.Mode = CreditCard.CCFormMode.CCChargeNoDepDiff   '*** 4 CHARGE
                                        End If

                                        frmCCPay_EMV.CCPayTypeID = CInt(ndvAcctCodes.Item(0)("CreditCardTypeID")) '*** To define which credit card type is processed
                                        ' Only the ID that matches the folio type is set. For a
                                        ' house account the transaction log ID is 0, because the
                                        ' new row has not been created yet.
                                        Select Case mintFolioType ' To set the reference ID of the folio type, e.g. resSubFolioID
                                            Case FolioType.Reservation
                                                frmCCPay_EMV.ResSubFolioID = mintFolioID
                                            Case FolioType.Group
                                                frmCCPay_EMV.GroupSubFolioID = mintFolioID
                                            Case FolioType.HouseAcct
                                                frmCCPay_EMV.CashTransLogID = 0
                                        End Select
                                        frmCCPay_EMV.ChargeAmount = -CDec(txtAmount.Value) * dblPostFactor
                                        ' OK continues with the returned authorization. Any other
                                        ' result cancels the whole entry through btnCancel_Click
                                        ' and exits.
                                        If frmCCPay_EMV.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                            '*** To assign the return AuthID in the credit card
                                            intCCAuthID = frmCCPay_EMV.CCAuthID
                                            '*** To save the returned last 4 card digits, hyphen, original authorization code if created from a prepay. This for the reference
                                            sReference = Strings.Right(frmCCPay_EMV.txtCCNum.Text, 4) & " - " & frmCCPay_EMV.OrigAuthCode
                                            '*** To check the selected credit card type is equal to selected account code credit type
                                            If frmCCPay_EMV.CCPayTypeID <> frmCCPay_EMV.CCTypeID Then
                                                ' Reached when the picked card type differs from the
                                                ' account code's card type. This local dtAcctCodes
                                                ' hides the form-level table inside this block. It
                                                ' holds the account codes mapped to the picked card
                                                ' type that share the current code's IsDebit and
                                                ' GuestLedger values.
                                                Dim dtAcctCodes As DataTable = CreditCard.GetAcctCodesByPayType(frmCCPay_EMV.CCTypeID, ndvAcctCodes.Item(0)("IsDebit"), ndvAcctCodes.Item(0)("GuestLedger"))
                                                If Not dtAcctCodes Is Nothing AndAlso dtAcctCodes.Rows.Count > 0 Then  '*** To check if the selected CC account code record is greater than zero 
                                                    ' With several matches the user picks one; if that
                                                    ' dialog is not confirmed, mintCurrentAcctCodeID
                                                    ' keeps its old value. A single match is taken
                                                    ' directly. No match cancels the entry.
                                                    If dtAcctCodes.Rows.Count > 1 Then
                                                        '*** To show multiple account code selected by user. This case, a credit card can be mapped to multiple account code.
                                                        Dim frmAcctCodes As New frmFroCasDetPayType
                                                        frmAcctCodes.PaymentTypes = dtAcctCodes
                                                        If frmAcctCodes.ShowDialog(Me) = DialogResult.OK Then
                                                            ' ndvAcctCodes keeps its filter on the earlier ID,
                                                            ' so the remaining checks in this block still read
                                                            ' the original code's row. The new ID is first used
                                                            ' when the posting row is built.
                                                            mintCurrentAcctCodeID = frmAcctCodes.AcctCodeID
                                                        End If
                                                    Else
                                                        '*** This case, a credit card is only mapped to one account code.
                                                        mintCurrentAcctCodeID = dtAcctCodes.Rows(0)("AcctCodeID") '*** To get the selected new payAcctCodeID and assigned to mintCurrentAcctCodeID
                                                    End If
                                                Else
                                                    ' No account code exists for the picked card type,
                                                    ' so the entry is cancelled without posting.
                                                    Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                                    Exit Sub
                                                End If
                                            End If
                                        Else
                                            Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                            Exit Sub
                                        End If
                                    Else
                                        ' Same flow as the EMV form but without the card type
                                        ' comparison, so the account code is never switched on
                                        ' this path.
                                        Dim frmCCPay As New frmFroCC

                                        '*** To get the CC Authorization form
                                        If mintFolioType = FolioType.HouseAcct Then
                                            frmCCPay.Mode = CreditCard.CCFormMode.CCHouseTransFER   '*** 6
                                        Else
                                            frmCCPay.Mode = CreditCard.CCFormMode.CCChargeNoDepDiff   '*** 4 CHARGE
                                        End If
                                        frmCCPay.CCPayTypeID = CInt(ndvAcctCodes.Item(0)("CreditCardTypeID")) '*** To define which credit card type is processed
                                        Select Case mintFolioType ' To set the reference ID of the folio type, e.g. resSubFolioID
                                            Case FolioType.Reservation
                                                frmCCPay.ResSubFolioID = mintFolioID
                                            Case FolioType.Group
                                                frmCCPay.GroupSubFolioID = mintFolioID
                                            Case FolioType.HouseAcct
                                                frmCCPay.CashTransLogID = 0
                                        End Select
                                        frmCCPay.ChargeAmount = -CDec(txtAmount.Value) * dblPostFactor
                                        If frmCCPay.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                            '*** To assign the return AuthID in the credit card
                                            intCCAuthID = frmCCPay.CCAuthID
                                            '*** To save the returned last 4 card digits, hyphen, original authorization code if created from a prepay. This for the reference
                                            sReference = Strings.Right(frmCCPay.txtCCNum.Text, 4) & " - " & frmCCPay.OrigAuthCode

                                        Else
                                            Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                            Exit Sub
                                        End If
                                    End If
                                End If

                                '*** To confirm the posting to the city ledger account
                                If mintFolioType <> FolioType.HouseAcct Then
                                    ' Non-house folios get a confirmation in two cases, both only
                                    ' when mblnBillAll is off. The first is a folio whose
                                    ' SubFolioTypeID is not 2, posting a guest ledger code of type
                                    ' 2 with posting type 17. The second is a folio with
                                    ' SubFolioTypeID 2, posting a type 1 code whose posting type
                                    ' is neither 1 nor 2. Choosing Cancel abandons the entry.
                                    If (CInt(dtFolio.Rows(0)("SubFolioTypeID")) <> 2 AndAlso Not mblnBillAll AndAlso
                                        CBool(ndvAcctCodes.Item(0)("GuestLedger")) AndAlso CInt(ndvAcctCodes.Item(0)("AcctTypeID")) = 2 AndAlso
                                        CInt(ndvAcctCodes.Item(0)("AcctPostingTypeID")) = 17) OrElse
                                        (CInt(dtFolio.Rows(0)("SubFolioTypeID")) = 2 AndAlso Not mblnBillAll AndAlso
                                        CInt(ndvAcctCodes.Item(0)("AcctTypeID")) = 1 AndAlso CInt(ndvAcctCodes.Item(0)("AcctPostingTypeID")) <> 1 AndAlso
                                        CInt(ndvAcctCodes.Item(0)("AcctPostingTypeID")) <> 2) Then
                                        If MsgBox(m_sMsg_The_City_Ledger_Account_a, MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                                            Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                            Exit Sub
                                        End If
                                    End If
                                End If

                                '*** Refunds over the set amount require a supervisor
                                If Not VM_EmpLogIn.Supervisor AndAlso CBool(ndvAcctCodes.Item(0)("IsDebit")) AndAlso
                                    CBool(ndvAcctCodes.Item(0)("GuestLedger")) AndAlso CInt(ndvAcctCodes.Item(0)("AcctTypeID")) = 2 Then
                                    ' Applies to non-supervisors posting a guest ledger debit code
                                    ' of type 2 with posting type 12 or 13. A missing or zero
                                    ' RefundsOverAmt turns the limit off. Otherwise an amount
                                    ' strictly above the limit is refused and the entry cancelled.
                                    ' Example: with 500 set, 600 is refused and 500 passes.
                                    If CInt(ndvAcctCodes.Item(0)("AcctPostingTypeID")) = 12 OrElse CInt(ndvAcctCodes.Item(0)("AcctPostingTypeID")) = 13 Then
                                        Dim dtSysParam As DataTable = Business.Supervisor.GetSystemParamDT()
                                        If dtSysParam.Rows.Count > 0 AndAlso Not IsDBNull(dtSysParam.Rows(0)("RefundsOverAmt")) AndAlso
                                            CDec(dtSysParam.Rows(0)("RefundsOverAmt")) <> 0 AndAlso
                                            CDec(txtAmount.Value) > CDec(dtSysParam.Rows(0)("RefundsOverAmt")) Then
                                            MsgBox(m_sMsg_Refunds_over & " " & Format(CDec(dtSysParam.Rows(0)("RefundsOverAmt")), "C") & " " & m_sMsg_require_a_Supervisor)
                                            Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                            ndvAcctCodes = Nothing

                            ' The new row goes into dtTransLog. Only the folio key that matches
                            ' the folio type is set, and the other two stay empty.
                            Dim drTLogDt As DataRow = dtTransLog.NewRow ' New transaction or add new detail charge record
                            Select Case mintFolioType
                                Case FolioType.Reservation
                                    drTLogDt.Item("ResSubFolioID") = mintFolioID
                                Case FolioType.Group
                                    drTLogDt.Item("GroupSubFolioID") = mintFolioID
                                Case FolioType.HouseAcct
                                    drTLogDt.Item("HouseAcctID") = mintFolioID
                            End Select
                            drTLogDt.Item("PostedDate") = Utility.AccountingTimeStamp
                            drTLogDt.Item("AcctCodeID") = mintCurrentAcctCodeID
                            drTLogDt.Item("Description") = txtDescription.Text
                            dv = dtAcctCodes.DefaultView
                            dv.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
                            ' Non-debit codes store the amount negated, so 100 typed becomes -100.
                            ' Debit codes with the Quantity flag show the quantity prompt first.
                            ' Declining the prompt cancels the entry and clears mblnSaving before
                            ' exiting.
                            If dv.Count > 0 AndAlso dv.Item(0).Item("IsDebit") = 0 Then
                                drTLogDt.Item("PostingAmount") = -CDec(txtAmount.Value)
                            Else
                                If dv.Item(0).Item("Quantity") = True Then
                                    If PopUpQuantityForm() = False Then
                                        Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                        mblnSaving = False
                                        Exit Sub
                                    End If
                                End If
                                drTLogDt.Item("PostingAmount") = CDec(txtAmount.Value)
                            End If
                            dv = Nothing
                            drTLogDt.Item("PostedByID") = VM_EmpLogIn.EmployeeID
                            drTLogDt.Item("Void") = 0
                            ' The reference is chosen in this order: the card text from the
                            ' authorization, then the city ledger company name cut to 21
                            ' characters, then the typed reference. Appending an empty string
                            ' turns a null Company into an empty string before Left is applied.
                            If sReference <> "" Then
                                drTLogDt.Item("Reference") = sReference
                            Else
                                If mintCLID <> 0 Then
                                    Dim dtCLAccount As DataTable = GetCLAccount(mintCLID)
                                    If dtCLAccount.Rows.Count > 0 Then
                                        Dim dr As DataRow = dtCLAccount.Rows(0)
                                        drTLogDt.Item("Reference") = Strings.Left(dr("Company") & "", 21)
                                        dr = Nothing
                                    End If
                                End If

                            End If

                            ' The typed reference is used only when neither the card text nor the
                            ' company name filled the column.
                            If IsDBNull(drTLogDt.Item("Reference")) OrElse CStr(drTLogDt.Item("Reference")) = "" Then
                                drTLogDt.Item("Reference") = txtReference.Text
                            End If

                            ' A non-empty sQtyReference replaces whatever was chosen above. It is
                            ' written in front of the typed reference, separated by a space.
                            If sQtyReference <> "" Then
                                drTLogDt.Item("Reference") = sQtyReference & " " & txtReference.Text
                            End If

                            ' The city ledger ID is stored only when the folio has one; otherwise
                            ' the column stays empty.
                            If mintCLID <> 0 Then
                                drTLogDt.Item("CLID") = mintCLID
                            End If

                            ' The row is added and saved at once, and its CashTransLogID is read
                            ' back only after SaveTransLog. The card, tax and city ledger steps
                            ' below all depend on that ID, so this order has to stay.
                            dtTransLog.Rows.Add(drTLogDt)

                            SaveTransLog()
                            intParentID = drTLogDt.Item("CashTransLogID")

                            ' Any nonzero authorization ID counts as true here. The authorization
                            ' is then marked finished and linked to the new row.
                            If intCCAuthID Then
                                '*** To update the status to finish
                                CreditCard.UpdateCCAuthStatus(intCCAuthID, CreditCard.CCAuthStatus.Finished, intParentID, False)
                            End If

                            '** Now posting taxes if any
                            Dim intRevTaxCode As Integer
                            Dim intSalesTaxCode As Integer

                            dv = dtAcctCodes.DefaultView
                            ' The filter is set again on the saved row's account code, which
                            ' differs from the first selection when the card dialog switched it.
                            dv.RowFilter = "AcctCodeID = " & drTLogDt.Item("AcctCodeID")

                            If (dv.Count > 0) Then
                                ' TaxableTypeID chooses the tax method. SalesTaxID is the code
                                ' passed to AddSalesTax.
                                intRevTaxCode = dv.Item(0).Item("TaxableTypeID")
                                intSalesTaxCode = dv.Item(0).Item("SalesTaxID")
                                TaxDate = Utility.AccountingTimeStamp

                                ' Inclusive codes get AddRevTaxes and exclusive codes get
                                ' AddSalesTax; any other TaxableTypeID posts no tax. The
                                ' SaveTransLog after this writes the rows these calls add.
                                Select Case intRevTaxCode
                                    Case VM_RevTypes.Inclusive
                                        AddRevTaxes(drTLogDt, TaxDate)
                                    Case VM_RevTypes.Exclusive
                                        AddSalesTax(drTLogDt, TaxDate, intSalesTaxCode)
                                End Select

                                SaveTransLog()
                                '*** Need to apply the transaction amount to the city ledger
                                If mintCLID <> 0 AndAlso dv.Item(0).Item("AcctTypeID") = 2 Then

                                    '*** When this transaction is a guest ledger chagre the
                                    '*** amount must be negated in order to post to the c/l
                                    If dtAcctCodes.DefaultView.Item(0).Item("GuestLedger") = True Then
                                        dblParentAmt = -drTLogDt.Item("PostingAmount")
                                    Else
                                        dblParentAmt = drTLogDt.Item("PostingAmount")
                                    End If

                                    '*** We are depending on the resdate.AuditDate to be in sync
                                    TaxDate = Utility.AccountingTimeStamp
                                    ' Posting type 17 goes to PostCLXfer, with the folio ID in the
                                    ' slot for its folio type and 0 in the other two. Otherwise, a
                                    ' code whose DetailDailyCategory equals mintD1RepCat goes to
                                    ' PostCLPmt. Any other code posts nothing to the ledger.
                                    If dv.Item(0).Item("AcctPostingTypeID") = 17 Then
                                        PostCLXfer(TaxDate, VM_EmpLogIn.EmployeeID, mintCLID,
                                                   CInt(IIf(mintFolioType = FolioType.Reservation, mintFolioID, 0)),
                                                   CInt(IIf(mintFolioType = FolioType.Group, mintFolioID, 0)),
                                                   CInt(IIf(mintFolioType = FolioType.HouseAcct, mintFolioID, 0)),
                                                   intParentID, mintCurrentAcctCodeID, txtDescription.Text,
                                                   dblParentAmt, False)
                                        '*** If this is Daily 1 detail post to CL as pmt or ADJ
                                    ElseIf Not IsDBNull(dv.Item(0).Item("DetailDailyCategory")) AndAlso dv.Item(0).Item("DetailDailyCategory") = mintD1RepCat Then
                                        PostCLPmt(TaxDate, VM_EmpLogIn.EmployeeID, mintCLID,
                                                  intParentID, mintCurrentAcctCodeID, txtDescription.Text,
                                                  dblParentAmt, False)
                                    End If
                                End If  '* Post to CL
                            End If
                            dv = Nothing

                            ' Setting dv to Nothing left the DefaultView's filter in place, so
                            ' these reads return the posted code's row. A non-debit type 2 code
                            ' with posting type 12 opens the change calculation form.
                            If dtAcctCodes.DefaultView.Item(0).Item("AcctTypeID") = 2 AndAlso
                            dtAcctCodes.DefaultView.Item(0).Item("AcctPostingTypeID") = 12 AndAlso
                            dtAcctCodes.DefaultView.Item(0).Item("IsDebit") = 0 AndAlso
                            txtAmount.Value <> "" Then

                                '*** Show the form for selecting the proper earning tax code
                                '*** to record the amount of tax that was refunded.
                                PopUpCalcChangeForm()
                            End If

                            '*** To send folio detail to VM Mobile
                            If mintFolioType = 1 Then
                                ' Only folio type 1 is sent to the mobile app.
                                TwoWay.SendFolioDetail2MobileApp(mintFolioID)
                            End If

                            ' The folio is reloaded so the grid shows the new rows, and then the
                            ' entry area is reset.
                            LoadFormData(mintFolioID, mintFolioType, "")
                            btnCancel_Click(New System.Object, New System.EventArgs)
                        End If
                    End If
                End If
            Else
                ' Editing an existing row. Validation follows the add path but checks txtOverride.
                ' When mblnDirtyDescription is set, the override amount is not required, so a
                ' description-only change can be saved.
                If mblnDirty Then
                    If txtDescription.Text = "" Then
                        strMsg = strMsg & m_sMsg_0x6d4c9852_Cannot_leave_the_Description_bl & vbCrLf
                    End If
                    If Not mblnDirtyDescription Then
                        If txtOverride.Value = "" OrElse CDec(txtOverride.Value) <= 0 Then
                            strMsg = strMsg & m_sMsg_0x030bf024_Amount_cannot_be & " " & VM_Format.CurrSymb(False) & " 0.00!" & vbCrLf
                            txtOverride.Focus()
                        End If
                    End If

                    '*** Format check
                    If VM_EmpLogIn.EmployeeID <> 1 AndAlso (Not String.IsNullOrWhiteSpace(txtOverride.Value)) AndAlso ((CDec(txtOverride.Value) - CDec(Format(CDec(txtOverride.Value), "0.00"))) <> 0) Then
                        ' Same two-decimal test as for new postings, applied to the override.
                        ' Blank or whitespace-only overrides skip it.
                        strMsg = strMsg & m_sMsg_0xf0cfe9dd_Amount_must_have_no_more_than_2 & vbCrLf
                        txtOverride.Focus()
                    End If

                    'Amount validation for City Ledger
                    If mintCLID <> 0 AndAlso mdecCLCreditAvailable <> 0 AndAlso txtOverride.Value <> "" AndAlso (mdecCLCreditAvailable - CDec(txtOverride.Value)) < 0 Then
                        ' Same credit limit rule as the add path, using the override amount.
                        ' Example: 300 available and an override of 350 reports an excess of 50.
                        strMsg = strMsg & m_sMsg_0xc6c1aec9_City_Ledger_Credit_Limit_exceed & " " & Format((-1) * (mdecCLCreditAvailable - CDec(txtOverride.Value)), "C") & vbCrLf
                        txtOverride.Focus()
                    End If
                    dv = dtAcctCodes.DefaultView
                    dv.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
                    ' The card ceilings of the add path are applied to the override: 1,000,000 on
                    ' Mexico-local or unlicensed sites, 100,000 elsewhere.
                    If dv.Item(0).Item("AcctTypeID") = 2 AndAlso
                        dv.Item(0).Item("AcctPostingTypeID") = 16 AndAlso txtOverride.Value <> "" Then
                        If isMexicoLocal OrElse Not isCCLicensed Then
                            '*** Test Mexico charge limit
                            If CDec(txtOverride.Value) >= 1000000 Then
                                strMsg = strMsg & m_sMsg_0xb8745e2a_Credit_card_charge_must_be_less & " " & VM_Format.CurrSymb(False) & "1,000,000.00!" & vbCrLf
                                txtOverride.Focus()
                            End If
                        Else
                            '*** Test US charge limit
                            If CDec(txtOverride.Value) >= 100000 Then
                                strMsg = strMsg & m_sMsg_0xb8745e2a_Credit_card_charge_must_be_less & " " & VM_Format.CurrSymb(False) & "100,000.00!" & vbCrLf
                                txtOverride.Focus()
                            End If
                        End If
                    End If
                    ' The system code rule also blocks edits by anyone but employee ID 1.
                    If dv.Item(0).Item("IsSystemCode") = 1 AndAlso VM_EmpLogIn.EmployeeID <> 1 Then
                        strMsg = strMsg & m_sMsg_0x676b3a65_Cannot_modify_System_Codes & vbCrLf
                        txtOverride.Focus()
                    End If
                    dv = Nothing
                    ' Any error stops the edit before the row is touched, including its
                    ' description.
                    If strMsg <> "" Then
                        MsgBox(strMsg)
                    Else
                        ' The edited row is found by its position mintCurrentRow in the view's
                        ' current order, so that index has to match the grid selection. The
                        ' description is written to the row in every case, even when no override
                        ' is applied.
                        Dim rowView As DataRowView = dsTransLog.Tables("vw_VM_UpdCashTransLog").DefaultView.Item(mintCurrentRow)
                        Dim strFinalReason As String
                        Dim maxLen As Integer = 21
                        '*** This will update the description of the transaction
                        rowView.BeginEdit()
                        rowView.Item("Description") = txtDescription.Text
                        rowView.EndEdit()
                        ' An override is applied only when the field was changed and holds
                        ' something other than empty or "0". The grid's column 14 must be false,
                        ' and the typed value must differ from the stored OverrideAmt or no
                        ' override may be stored yet. Example: for a debit code with 80 stored,
                        ' typing 80 again changes only the description.
                        If mblnDirtyOverride AndAlso txtOverride.Value <> "" AndAlso txtOverride.Value <> "0" Then
                            If CBool(Not (Me.grdCharges.Columns(14).Value)) AndAlso
                                (IsDBNull(rowView.Item("OverrideAmt")) OrElse
                                 CDec(rowView.Item("OverrideAmt")) <> CDec(txtOverride.Value)) Then
                                ' The original row's ID is taken before any change to the row, for
                                ' use by every later step.
                                intOriginalTransLogID = CInt(rowView.Item("CashTransLogID"))

                                dv = dtAcctCodes.DefaultView
                                dv.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
                                If dv.Count > 0 Then
                                    If dv.Item(0).Item("IsDebit") Then
                                        dblPostFactor = 1
                                    Else
                                        dblPostFactor = -1
                                    End If
                                    '*** To define the account codes rev type no tax.
                                    If dtAcctCodes.DefaultView.Item(0).Item("AcctRevTypeID") = 6 AndAlso
                                        dtAcctCodes.DefaultView.Item(0).Item("AcctTypeID") = 1 AndAlso
                                        dtAcctCodes.DefaultView.Item(0).Item("TaxableTypeID") = 1 AndAlso
                                        Not IsDBNull(dtAcctCodes.DefaultView.Item(0).Item("AcctPostingTypeID")) AndAlso
                                        dtAcctCodes.DefaultView.Item(0).Item("AcctPostingTypeID") = 1 Then
                                        ' intAcctCodeTaxcal becomes 1 for debit codes or 2 for
                                        ' credit codes, but only for type 1 codes with
                                        ' AcctRevTypeID 6, TaxableTypeID 1 and posting type 1.
                                        ' Every other code stays at 0. The DefaultView read here
                                        ' is the same filtered view as dv.
                                        If dtAcctCodes.DefaultView.Item(0).Item("IsDebit") Then
                                            intAcctCodeTaxcal = 1
                                        Else
                                            intAcctCodeTaxcal = 2
                                        End If
                                    Else
                                        intAcctCodeTaxcal = 0
                                    End If
                                    ' Card adjustments. For a debit code, the original
                                    ' authorization is found by the original row's ID. If it is
                                    ' not settled, its credit is updated to the override; if it is
                                    ' settled, the adjustment is refused and cancelled. For a
                                    ' credit code, a new card dialog runs against the original row
                                    ' with ChargeAmount = -override × -1, so an override of 80
                                    ' sends 80.
                                    If isCCLicensed AndAlso
                                        Not LicenseKey.TokenizeOnly AndAlso dv.Item(0).Item("AcctTypeID") = 2 AndAlso
                                        dv.Item(0).Item("AcctPostingTypeID") = 16 Then 'credit card transaction
                                        If dblPostFactor = 1 Then    '*** This block is only valid for negative amount
                                            '*** To get the original Auth number and original transaction ID
                                            Dim drAuth As DataTable = CreditCard.GetCCAuthByTransLogID(intOriginalTransLogID)
                                            '*** Check if the credit card not voided or settled, now allow f/o to void
                                            If drAuth.Rows.Count > 0 AndAlso Not CreditCard.IsSettled(CInt(drAuth.Rows(0).Item("CCAuthID"))) Then
                                                CreditCard.UpdateCredit(drAuth.Rows(0).Item("CCAuthID"), txtOverride.Value)
                                            Else
                                                '*** For credit card transaction adjustment after folio got settled or void. Need to authorize this charge.
                                                MsgBox(m_sMsg_Credit_Card_Settled_or_Au, MsgBoxStyle.OkOnly)
                                                Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                                Exit Sub
                                            End If
                                        Else

                                            If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Vantiv OrElse
                                                CreditCard.CCProcessorType() = CreditCard.CCProcessor.Vantiv_TSYS Then
                                                Dim frmCCPay_EMV As New frmFroCC_EMV
                                                '*** To get the CC Authorization form
                                                frmCCPay_EMV.Mode = CreditCard.CCFormMode.CCChargeNoDepDiff   '*** 4
                                                frmCCPay_EMV.CCPayTypeID = CInt(dv.Item(0).Item("CreditCardTypeID")) '*** To define which credit card type is processed
                                                frmCCPay_EMV.CashTransLogID = intOriginalTransLogID
                                                frmCCPay_EMV.ChargeAmount = -CDec(txtOverride.Value) * dblPostFactor
                                                If frmCCPay_EMV.ShowDialog(Me) <> DialogResult.OK Then
                                                    Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                                    Exit Sub
                                                End If
                                            Else
                                                Dim frmCCPay As New frmFroCC

                                                '*** To get the CC Authorization form
                                                frmCCPay.Mode = CreditCard.CCFormMode.CCChargeNoDepDiff   '*** 4
                                                frmCCPay.CCPayTypeID = CInt(dv.Item(0).Item("CreditCardTypeID")) '*** To define which credit card type is processed
                                                frmCCPay.CashTransLogID = intOriginalTransLogID
                                                frmCCPay.ChargeAmount = -CDec(txtOverride.Value) * dblPostFactor
                                                If frmCCPay.ShowDialog(Me) <> DialogResult.OK Then
                                                    Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                                    Exit Sub
                                                End If
                                            End If
                                        End If

                                        '*** Refunds over the set amount require a supervisor
                                        If Not VM_EmpLogIn.Supervisor AndAlso CBool(dv.Item(0).Item("IsDebit")) AndAlso
                                            CBool(dv.Item(0).Item("GuestLedger")) AndAlso CInt(dv.Item(0).Item("AcctTypeID")) = 2 Then
                                            If CInt(dv.Item(0).Item("AcctPostingTypeID")) = 12 OrElse CInt(dv.Item(0).Item("AcctPostingTypeID")) = 13 Then
                                                Dim dtSysParam As DataTable = Business.Supervisor.GetSystemParamDT()
                                                If dtSysParam.Rows.Count > 0 AndAlso Not IsDBNull(dtSysParam.Rows(0)("RefundsOverAmt")) AndAlso
                                                    CDec(dtSysParam.Rows(0)("RefundsOverAmt")) <> 0 AndAlso
                                                    CDec(txtOverride.Value) > CDec(dtSysParam.Rows(0)("RefundsOverAmt")) Then
                                                    MsgBox(m_sMsg_Refunds_over & " " & Format(CDec(dtSysParam.Rows(0)("RefundsOverAmt")), "C") & " " & m_sMsg_require_a_Supervisor)
                                                    Me.btnCancel_Click(New System.Object, New System.EventArgs)
                                                    Exit Sub
                                                End If
                                            End If
                                        End If
                                        '** End Credit Card Adjustment **
                                    End If
                                End If
                                dv = Nothing
                                TaxDate = Utility.AccountingTimeStamp
                                strFinalReason = ""
                                ' The reason dialog limits input to maxLen, which is 21
                                ' characters.
                                Dim dlgReason As New frmCancelReason
                                dlgReason.lblFormCaption.Text = m_sMsg_0xf5108262_Please_enter_the_reason_for_the
                                dlgReason.txtEntry.MaxLength = maxLen
                                dlgReason.txtEntry.Focus()
                                dlgReason.Text = m_sMsg_0x141e81bf_Reason_for_Adjustment
                                ' Put up cancel reason dialog
                                If dlgReason.ShowDialog(Me) = DialogResult.OK Then
                                    strFinalReason = Trim(dlgReason.txtEntry.Text)
                                End If
                                ' The dialog comes back with the "required" caption until a
                                ' non-blank reason is entered. Cancel does not leave this loop;
                                ' only a confirmed non-blank entry ends it.
                                Do While Len(strFinalReason) = 0
                                    dlgReason.Text = m_sMsg_0x038bffe0_Reason_for_Adjustment_Required
                                    If dlgReason.ShowDialog(Me) = DialogResult.OK Then
                                        strFinalReason = Trim(dlgReason.txtEntry.Text)
                                    End If
                                Loop

                                rowView.BeginEdit()
                                ' The stored override carries the post factor's sign, so an
                                ' override of 80 on a credit code is stored as -80.
                                rowView.Item("OverrideAmt") = CDec(txtOverride.Value) * dblPostFactor
                                rowView.Item("OverrideDate") = TaxDate
                                rowView.Item("OverrideBy") = VM_EmpLogIn.EmployeeID
                                rowView.Item("Void") = 0
                                rowView.EndEdit()

                                ' The adjustment row posts the negation of dblOverrideAmt, as it
                                ' stands after GetOverrideAmount is called with the original row's
                                ' ID.
                                dblOverrideAmt = rowView.Item("OverrideAmt")
                                Cashiering.GetOverrideAmount(intOriginalTransLogID, dblOverrideAmt)

                                dblOverrideAmt = -dblOverrideAmt

                                ' The adjustment row copies the folio keys and CLID from the
                                ' edited row, and its OriginalTransLogID points at the edited row.
                                ' ParentTransLogID keeps the edited row's parent when it has one;
                                ' otherwise the edited row becomes the parent.
                                drTransLog = rowView.DataView.Table.NewRow()
                                drTransLog.Item("ResSubFolioID") = rowView.Item("ResSubFolioID")
                                drTransLog.Item("PostedDate") = TaxDate
                                drTransLog.Item("AcctCodeID") = rowView.Item("AcctCodeID")
                                drTransLog.Item("Description") = rowView.Item("Description")
                                ' The reason comes first and the old reference follows, cut to 21
                                ' characters in total. Example: "Rate error" and "ABC" give "Rate
                                ' error ABC".
                                drTransLog.Item("Reference") = Strings.Left(strFinalReason & " " & Trim((rowView.Item("Reference") & "")), 21)
                                drTransLog.Item("PostingAmount") = dblOverrideAmt
                                drTransLog.Item("PostedByID") = VM_EmpLogIn.EmployeeID
                                drTransLog.Item("Void") = 0
                                drTransLog.Item("OriginalTransLogID") = intOriginalTransLogID
                                drTransLog.Item("GroupSubFolioID") = rowView.Item("GroupSubFolioID")
                                drTransLog.Item("HouseAcctID") = rowView.Item("HouseAcctID")
                                If IsDBNull(rowView.Item("ParentTransLogID")) Then
                                    drTransLog.Item("ParentTransLogID") = intOriginalTransLogID
                                Else
                                    drTransLog.Item("ParentTransLogID") = rowView.Item("ParentTransLogID")
                                End If
                                drTransLog.Item("AutoPostType") = 0
                                drTransLog.Item("CLID") = rowView.Item("CLID")

                                rowView.DataView.Table.Rows.Add(drTransLog)

                                ' Saving here gives the adjustment row its CashTransLogID before
                                ' OverrideOnOwnerHistoryDetail receives the new OverrideAmt.
                                SaveTransLog()
                                '*** This code added for the new table OwnerHistoryDetail
                                Cashiering.OverrideOnOwnerHistoryDetail(intOriginalTransLogID, rowView.Item("OverrideAmt"), 0)

                                intParentID = drTransLog.Item("CashTransLogID")
                                '*** Taxes have to be adjusted as well
                                Dim ddRevTax As DataTable
                                Dim dtRevTax As DataTable
                                Dim dtSalesTax As DataTable = Nothing
                                Dim decRevTotalAmount As Decimal        '*** To post the same total tax amount if the overall tax amount is partially given including non tax-able amount

                                '*** Check for existing revenue tax
                                ddRevTax = Cashiering.GetRevTax(0)
                                ' The original row's child taxes are added to dsTransLog while the
                                ' loop below edits them, and removed again by name after the city
                                ' ledger step. A DataSet does not accept two tables with the same
                                ' name, so that removal lets the next adjustment add the table
                                ' again.
                                ddChildTaxes = Cashiering.GetChildTaxes(intOriginalTransLogID)

                                dsTransLog.Tables.Add(ddChildTaxes)

                                '*** To set total tax amount
                                Select Case intAcctCodeTaxcal
                                    '*** For all taxable plus nontaxable amounts
                                    Case 0
                                        decRevTotalAmount = CDec(txtOverride.Value)

                                        '*** For taxable amount only
                                    Case 1
                                        decRevTotalAmount = GetRoomChargeSum(CDec(txtOverride.Value), intOriginalTransLogID)

                                        '*** Exept only given tax amount, flag=2
                                    Case 2
                                        decRevTotalAmount = GetRoomChargeSum(CDec(txtOverride.Value), drTransLog.Item("ParentTransLogID"))
                                        '*** Invert the post factor to get the total tax amount with proper debit
                                        dblPostFactor = dblPostFactor * -1
                                End Select

                                ' Each child tax of the original is brought in line with the tax
                                ' on the new base. Example: with a base of 100, factor 1 and an 8%
                                ' tax, the target rounds to 8.00; against a current 10.00, a
                                ' difference of -2.00 is posted.
                                For Each drChildTax As DataRow In ddChildTaxes.Rows
                                    If Not IsDBNull(drChildTax.Item("OverrideAmt")) AndAlso drChildTax.Item("OverrideAmt") <> 0 Then
                                        dblOverrideSum = CDec(drChildTax.Item("OverrideAmt"))
                                    Else
                                        dblOverrideSum = CDec(drChildTax.Item("PostingAmount"))
                                    End If

                                    dblParentAmt = 0
                                    ' When the child tax has detail rows, the target is the sum of
                                    ' each detail code's rounded tax. Example: details at 5% and
                                    ' 3% on a base of 100 give 5.00 + 3.00 = 8.00. Without
                                    ' details, the child's own account code supplies the rate.
                                    dtRevTax = Cashiering.GetTransLogDtl(CInt(drChildTax.Item("CashTransLogID")))
                                    '***If odd tax posted greater than one, the adjust page would not work
                                    '***Cause there is no odd tax posting detail count equal=1 at any such time

                                    If Not dtRevTax Is Nothing AndAlso dtRevTax.Rows.Count > 0 Then
                                        '*** To sum up total tax amount if more than 1 tax amount are given

                                        For Each rwRevTax As DataRow In dtRevTax.Rows
                                            dtSalesTax = Cashiering.GetRevTaxCode(CInt(rwRevTax("AcctCodeID")))
                                            ' Each detail code is rounded to two places before
                                            ' summing, so the total can differ by a cent from
                                            ' rounding one combined rate.
                                            dblParentAmt += VM_Round((decRevTotalAmount * dblPostFactor * CDec(dtSalesTax.Rows(0)("TaxPercent"))) / 100, 2)
                                        Next
                                        '*** Remove new tax posted on birst charge
                                        dblParentAmt = dblParentAmt - dblOverrideSum
                                    Else
                                        '*** To sum up if 1 tax amount is given
                                        dtSalesTax = Cashiering.GetRevTaxCode(CInt(drChildTax.Item("AcctCodeID")))
                                        dblParentAmt = VM_Round((decRevTotalAmount * dblPostFactor * CDec(dtSalesTax.Rows(0)("TaxPercent"))) / 100, 2) - dblOverrideSum
                                    End If

                                    ' A zero difference posts nothing and leaves the child row
                                    ' unchanged. Otherwise a tax row is added to
                                    ' vw_VM_UpdCashTransLog, with OriginalTransLogID pointing at
                                    ' the child tax and ParentTransLogID at the edited charge. The
                                    ' child's OverrideAmt moves by the difference: a posting of 10
                                    ' with no override and a difference of -2 gives an override of
                                    ' 8.
                                    If dblParentAmt <> System.Decimal.Zero Then
                                        TaxDate = Utility.AccountingTimeStamp
                                        drTaxTransLog = dsTransLog.Tables("vw_VM_UpdCashTransLog").NewRow
                                        drTaxTransLog.Item("ResSubFolioID") = rowView.Item("ResSubFolioID")
                                        drTaxTransLog.Item("PostedDate") = TaxDate
                                        drTaxTransLog.Item("AcctCodeID") = CInt(drChildTax.Item("AcctCodeID"))
                                        drTaxTransLog.Item("Description") = CStr(drChildTax.Item("Description"))
                                        drTaxTransLog.Item("PostingAmount") = dblParentAmt
                                        drTaxTransLog.Item("PostedByID") = VM_EmpLogIn.EmployeeID
                                        drTaxTransLog.Item("Void") = 0
                                        drTaxTransLog.Item("OriginalTransLogID") = CInt(drChildTax.Item("CashTransLogID"))
                                        drTaxTransLog.Item("GroupSubFolioID") = rowView.Item("GroupSubFolioID")
                                        drTaxTransLog.Item("HouseAcctID") = rowView.Item("HouseAcctID")
                                        drTaxTransLog.Item("ParentTransLogID") = intOriginalTransLogID
                                        drTaxTransLog.Item("CLID") = rowView.Item("CLID")

                                        dsTransLog.Tables("vw_VM_UpdCashTransLog").Rows.Add(drTaxTransLog)
                                        drChildTax.Item("OverrideDate") = TaxDate

                                        drChildTax.Item("OverrideBy") = VM_EmpLogIn.EmployeeID

                                        If dblParentAmt <> System.Decimal.Zero Then
                                            If Not IsDBNull(drChildTax.Item("OverrideAmt")) Then
                                                drChildTax.Item("OverrideAmt") += dblParentAmt
                                            Else
                                                drChildTax.Item("OverrideAmt") = drChildTax.Item("PostingAmount") + dblParentAmt
                                            End If
                                            drTaxTransLog.Item("PostingAmount") = dblParentAmt
                                        Else
                                            If Not (dtSalesTax Is Nothing) Then
                                                If Not IsDBNull(dtSalesTax.Rows(0).Item("TaxPercent")) Then
                                                    If Not IsDBNull(drChildTax.Item("OverrideAmt")) Then
                                                        drChildTax.Item("OverrideAmt") += VM_Round((decRevTotalAmount * dblPostFactor * CDec(dtSalesTax.Rows(0)("TaxPercent"))) / 100, 2) - drChildTax.Item("PostingAmount")
                                                    Else
                                                        drChildTax.Item("OverrideAmt") = (drChildTax.Item("PostingAmount") + VM_Round((decRevTotalAmount * dblPostFactor * CDec(dtSalesTax.Rows(0)("TaxPercent"))) / 100, 2)) - drChildTax.Item("PostingAmount")
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' Saved before reading the new tax row's CashTransLogID,
                                        ' which the detail rows below are posted under.
                                        SaveTransLog()

                                        intChildTransLogID = CInt(drTaxTransLog.Item("CashTransLogID"))

                                        '*** Adjust the childtax details
                                        For Each drRevTaxChild As DataRow In dtRevTax.Rows
                                            ' Each detail is posted with the difference between
                                            ' its code's rounded tax on the base and its posted
                                            ' amount. These detail amounts are computed without
                                            ' the post factor.
                                            dtSalesTax = Cashiering.GetRevTaxCode(CInt(drRevTaxChild("AcctCodeID")))
                                            TaxDate = Utility.AccountingTimeStamp
                                            '*** PostCashTransLogDtl is defined at cashiering level
                                            Cashiering.PostCashTransLogDtl(intChildTransLogID, CInt(drRevTaxChild("AcctCodeID")), CDec(VM_Round((decRevTotalAmount * CDec(dtSalesTax.Rows(0)("TaxPercent"))) / 100, 2) - drRevTaxChild("PostingAmount")), TaxDate)
                                        Next
                                    End If
                                Next

                                ' City ledger handling follows the add path. It posts
                                ' dblOverrideAmt against the edited row's ID instead of the new
                                ' row's, and here PostCLPmt is reached only for house accounts.
                                SaveTransLog()
                                '*** Need to apply the transaction amount to the city ledger
                                dv = dtAcctCodes.DefaultView
                                dv.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
                                If dv.Count > 0 AndAlso
                                    mintCLID <> 0 AndAlso
                                    dv.Item(0).Item("AcctTypeID") = 2 Then
                                    '*** When this transaction is a guest ledger chagre the
                                    '*** amount must be negated in order to post to the c/l
                                    If dv.Item(0).Item("GuestLedger") = True Then
                                        ' dblOverrideAmt already holds the negated override, so
                                        ' guest ledger codes send the override with the sign it
                                        ' was stored with.
                                        dblOverrideAmt = -dblOverrideAmt
                                    End If
                                    '*** We are depending on the resdate.AuditDate to be in sync
                                    TaxDate = Utility.AccountingTimeStamp
                                    If dv.Item(0).Item("AcctPostingTypeID") = 17 Then
                                        PostCLXfer(TaxDate, VM_EmpLogIn.EmployeeID, mintCLID,
                                                   CInt(IIf(mintFolioType = FolioType.Reservation, mintFolioID, 0)),
                                                   CInt(IIf(mintFolioType = FolioType.Group, mintFolioID, 0)),
                                                   CInt(IIf(mintFolioType = FolioType.HouseAcct, mintFolioID, 0)),
                                                   intOriginalTransLogID, mintCurrentAcctCodeID, txtDescription.Text,
                                                   dblOverrideAmt, False)
                                        '*** If this is house account detail post to CL as pmt or ADJ
                                    ElseIf mintFolioType = FolioType.HouseAcct AndAlso
                                    Not IsDBNull(dv.Item(0).Item("DetailDailyCategory")) AndAlso dv.Item(0).Item("DetailDailyCategory") = mintD1RepCat Then
                                        PostCLPmt(TaxDate, VM_EmpLogIn.EmployeeID, mintCLID,
                                                  intOriginalTransLogID, mintCurrentAcctCodeID, txtDescription.Text,
                                                  dblOverrideAmt, False)
                                    End If
                                End If  '*** Post to CL
                                dv = Nothing

                                dsTransLog.Tables.Remove("vw_VM_UpdChildTaxes")
                            End If
                        End If

                        ' The SaveTransLog below runs whether or not an override was applied, and
                        ' it writes the description change.
                        rowView = Nothing
                        '***
                        SaveTransLog()

                        '*** Send folio detail to VM Mobile
                        If mintFolioType = 1 Then
                            TwoWay.SendFolioDetail2MobileApp(mintFolioID)
                        End If

                        ' The folio is reloaded and the entry area reset, the same as at the end
                        ' of the add path.
                        LoadFormData(mintFolioID, mintFolioType, "")

                        btnCancel_Click(New System.Object, New System.EventArgs)
                    End If
                End If
            End If
            ' Reached only when the handler runs to its end. The early exits leave mblnSaving set,
            ' except the quantity-prompt cancel, which clears it itself.
            mblnSaving = False
        End If

    End Sub
End Class
