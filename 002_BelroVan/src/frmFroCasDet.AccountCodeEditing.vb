' Handles choosing, checking and loading account codes for postings on a cashiering form, using
' the shared dtAcctCodes table to look up each code's type and flags. Typed codes are matched in
' cboAcctCode_Validating, which hands off to cboAcctCode_SelectionChangeCommitted. That handler
' fills the description, sets up city-ledger billing, or opens a side dialog and then resets
' through btnCancel_Click. Choosing a grid row saves pending work, then EditAccountCode loads the
' row into the entry controls. btnCancel_Click clears the dirty flags and rebinds the grid, blanks
' the inputs through EditAccountCode, then reopens them for a new posting when the reservation
' status allows it. Option Compare Text makes string tests such as getResStatus() = "IN" ignore
' case.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Shared
Imports BelroVan.Shared.Contracts

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

    'EM - CR: Tourist Tax

    Private Function GetRoomChargeSum(decOverride As Decimal, iTransLogID As Integer) As Decimal
        ' Holds the result for the Finally block, so every path returns either the database sum or
        ' decOverride.
        Dim decRoomChargeSum As Decimal

        Try
            Dim strSQL As String = ""
            strSQL = " Select Sum(PostingAmount) as RoomChargeSum "
            strSQL &= " From CashieringTransLog CTL "
            strSQL &= " Join AccountingCode AC On CTL.AcctCodeID = AC.AcctCodeID "
            ' Covers the transaction itself and any rows whose ParentTransLogID points to it, so a
            ' posting and its child lines are summed together.
            strSQL &= " Where (CashTransLogID = " & iTransLogID & " Or ParentTransLogID = " & iTransLogID & " ) And "
            strSQL &= " AC.AcctPostingTypeID = 1 And AC.AcctRevTypeID = 6 And AC.AcctTypeID = 1 And AC.TaxableTypeID = 1 "

            Dim dtRoomCharge = Globals.SQLServer.ExecSQLReturnDT(strSQL, "NewTable")
            If Not dtRoomCharge Is Nothing AndAlso dtRoomCharge.Rows.Count > 0 Then
                ' With no matching rows, SQL SUM still returns one row holding NULL. Converting
                ' DBNull to Decimal throws, and the Catch then returns decOverride. Example: a
                ' posting of 80 with one matching child of 20 returns 100.
                decRoomChargeSum = dtRoomCharge.Rows(0)("RoomChargeSum")
            Else
                decRoomChargeSum = decOverride
            End If
        Catch ex As Exception
            decRoomChargeSum = decOverride
        Finally
            ' Finally runs after both the Try and the Catch, so the function result is set exactly
            ' once, from whichever branch ran.
            GetRoomChargeSum = decRoomChargeSum
        End Try

    End Function
    Private Sub cboAcctCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAcctCode.KeyPress
        ' Enter moves focus to the amount box, which raises Validating on the combo box first.
        If e.KeyChar = Chr(13) Then
            txtAmount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Text that is not blank is looked up by code. Blank text goes straight to the commit handler,
    ''' which cancels the entry when no item above index 0 is selected.
    ''' </summary>
    Private Sub cboAcctCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboAcctCode.Validating
        'Make sure all entered, and then advance selection to proper item
        If Len(RTrim(cboAcctCode.Text)) <> 0 Then
            ' The filter is set on the table's shared DefaultView and stays in place afterward, so
            ' each method here sets its own RowFilter before reading.
            Dim dvData As DataView = dtAcctCodes.DefaultView

            ' Only the first four characters are matched, so typing "1000 Room" finds AcctCode
            ' "1000". Leading blanks are dropped: under Mono a click in the box does not select
            ' the blank entry's " ", so what is typed follows it.
            dvData.RowFilter = "AcctCode = '" & RTrim(VB.Left(LTrim(cboAcctCode.Text), 4)) & "'"
            If dvData.Count > 0 Then
                ' If the combo box's items lack the found ID, SelectedValue ends up Nothing or 0
                ' and the check below cancels validation.
                cboAcctCode.SelectedValue = CInt(dvData(0)("AcctCodeID"))
                If cboAcctCode.SelectedValue Is Nothing OrElse cboAcctCode.SelectedValue = 0 Then
                    Debug.WriteLine("cboAcctCode_Validate(): Cancel = True")
                    e.Cancel = True
                Else
                    ' mblnNoTab tells the commit handler not to send TAB, because focus is already
                    ' leaving the control.
                    mblnNoTab = True
                    cboAcctCode_SelectionChangeCommitted(sender, New System.EventArgs())
                End If
            Else
                Debug.WriteLine("cboAcctCode_Validate(): Cancel = True")
                e.Cancel = True
            End If
            dvData = Nothing

            ' Both lookup failures share one message, and the selection is reset to 0 so no stale
            ' code stays chosen.
            If e.Cancel Then
                MsgBox(m_sMsg_Invalid_Account_Code)
                cboAcctCode.SelectedValue = 0
            End If
        Else
            mblnNoTab = True
            cboAcctCode_SelectionChangeCommitted(sender, New System.EventArgs())
        End If
    End Sub

    Private Sub cboAcctCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctCode.SelectionChangeCommitted
        Debug.WriteLine("cboAcctCode_SelectionChangeCommitted")
        Dim strMsg As String = ""
        Dim dt As DataTable
        ' Index 0 counts as no selection, and that path resets the whole entry through
        ' btnCancel_Click.
        If cboAcctCode.SelectedIndex > 0 Then

            'CR - Split Payment Account START
            If isItalyLocal Then
                ' Split Payment is accepted only when the folio has a city ledger ID, its
                ' PaymentMethodID is CityLedger, FolioAddID is 2, and that account's SplitPayment
                ' flag is set. Otherwise the user is told and the entry is cancelled.
                If cboAcctCode.SelectedValue = splitPaymentAcctCodeID Then
                    Dim blnHasCityLedgerAcct As Boolean = False
                    If mintFolioCLID <> 0 Then
                        If CInt(dtFolio.Rows(0)("PaymentMethodID")) = PaymentMethodEnum.CityLedger AndAlso
                    CInt(dtFolio.Rows(0)("FolioAddID")) = 2 Then
                            Dim dtCityLedgerAcct As DataTable = CityLedger.GetCityledgerByCLID(mintFolioCLID)
                            If dtCityLedgerAcct IsNot Nothing AndAlso dtCityLedgerAcct.Rows.Count > 0 Then
                                If Not IsDBNull(dtCityLedgerAcct.Rows(0)("SplitPayment")) Then
                                    blnHasCityLedgerAcct = CBool(dtCityLedgerAcct.Rows(0)("SplitPayment"))
                                End If
                            End If
                        End If
                    End If
                    'EM-CR-Show City Ledger Account that has Split Payment Disable
                    If Not blnHasCityLedgerAcct Then
                        MsgBox("'Split Payment' can only be posted to Folio with enabled City Ledger Account!")
                        btnCancel_Click(sender, e)
                        Return
                    End If
                End If
            End If
            'CR - Split Payment Account END

            Dim dvData As DataView = dtAcctCodes.DefaultView
            ' Also read later by the tourist-tax check, and updated again by EditAccountCode.
            mintCurrentAcctCodeID = cboAcctCode.SelectedValue

            dvData.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
            If dvData.Count > 0 Then
                txtDescription.Enabled = dvData(0)("AllowDesc")
            End If

            ' Replaces whatever the user typed with the stored code and description from the
            ' matched row.
            txtDescription.Text = CStr(dvData(0)("Description"))
            cboAcctCode.Text = CStr(dvData(0)("AcctCode"))

            ' City-ledger state is cleared first, so it stays zero unless the branch below picks
            ' an account.
            mdecCLCreditAvailable = 0
            mintCLID = 0
            'IF THE ACCOUNT IS CITY LEDGER
            If CInt(dvData(0)("AcctTypeID")) = 2 Then
                'decide if it is going to a different City Ledger
                If CInt(dvData(0)("AcctPostingTypeID")) = 17 OrElse _
                    (Not IsDBNull(dvData(0)("DetailDailyCategory")) AndAlso CInt(dvData(0)("DetailDailyCategory")) = mintD1RepCat) Then

                    ' For AcctTypeID 2 with posting type 17, or with a DetailDailyCategory equal
                    ' to mintD1RepCat, the user confirms the folio's own city ledger or picks
                    ' another in GuestList. Cancelling the picker cancels the entry.
                    dt = Cashiering.GetCLAccount(mintFolioCLID)
                    If dt.Rows.Count > 0 Then
                        With dt.Rows(0)
                            strMsg = Trim(CStr(.Item("CLAcct")) & _
                                        " : " & CStr(.Item("Company")))
                        End With
                    End If

                    ' AndAlso skips the prompt when the folio has no city ledger and goes straight
                    ' to the picker.
                    If mintFolioCLID <> 0 AndAlso MsgBox(m_sMsg_This_charge_will_be_bille & " " & strMsg, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        mintCLID = mintFolioCLID
                        mdecCLCreditAvailable = Cashiering.GetCLBalance(mintCLID)
                    Else
                        Dim f As New Controls.GuestList()
                        f.FroResGuestMode = 1
                        f.miCLID = mintFolioCLID

                        If f.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                            mintCLID = f.miCLID
                            mdecCLCreditAvailable = Cashiering.GetCLBalance(mintCLID)
                        Else
                            btnCancel_Click(sender, e)
                            Return
                        End If
                    End If
                    ' City-ledger postings take no free reference. AcctTypeID 2 with posting type
                    ' 16 is handled the same way below.
                    txtReference.Enabled = False
                End If
            End If

            If CInt(dvData(0)("AcctTypeID")) = 2 AndAlso CInt(dvData(0)("AcctPostingTypeID")) = 16 Then
                txtReference.Enabled = False
            End If
            dvData = Nothing

            'SET THE BILL TO ACCOUNT
            If mintFolioCLID <> 0 OrElse mintCLID <> 0 Then   'IF SUBFOLIO WILL BE BILLED TO A COMPANY, PICK UP THE FLAG
                ' The folio's city ledger wins over the one just picked. Both IIf arguments are
                ' plain fields, so evaluating both has no side effects.
                dt = Cashiering.GetCLAccount(IIf(mintFolioCLID = 0, mintCLID, mintFolioCLID))

                If dt.Rows.Count > 0 Then
                    With dt.Rows(0)
                        mblnBillAll = .Item("BillAll")
                    End With
                End If
            End If
            'EM - CR: Tourist Tax

            If isItalyLocal Then
                ' The ?. operator gives Nothing when touristTaxGenInfo is Nothing, and If treats
                ' that as False. The tourist-tax code opens its own editor, reloads the form on
                ' OK, and then always resets, so it never posts through these inputs.
                If touristTaxGenInfo?.AcctCodeID = mintCurrentAcctCodeID Then
                    Dim touristTaxEditForm As New FrmFroCasTouristTaxEdit
                    touristTaxEditForm.ResSubFolioId = mintFolioID
                    touristTaxEditForm.ShowDialog()
                    If touristTaxEditForm.DialogResult = DialogResult.OK Then
                        LoadFormData(mintFolioID, mintFolioType, "")
                    End If
                    btnCancel_Click(sender, e)
                    Return
                End If
            End If

            ' mblnNoTab is used once and cleared. Otherwise TAB moves the user on to the next
            ' field.
            If mblnNoTab Then
                mblnNoTab = False
            Else
                SendKeys.Send("{TAB}")
            End If
            ' Marks a pending entry, which gridselection saves through btnSave_Click before moving
            ' to another row.
            mblnDirty = True
        Else
            btnCancel_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Blanks and disables every input first, then reloads them from the selected grid row:
    ''' description from column 5, reference from 6, amount from 7. It enables fields according to
    ''' the account row and the transaction's detail.
    ''' </summary>
    Private Sub EditAccountCode()

        mblnAddNew = False

        cboAcctCode.Enabled = False
        txtAmount.Enabled = False
        txtDescription.Enabled = False
        txtReference.Enabled = False
        txtOverride.Enabled = False
        cmdDetail.Enabled = False
        cmdCCInfo.Visible = False

        txtAmount.Text = ""
        txtDescription.Text = ""
        txtReference.Text = ""
        txtOverride.Text = ""
        sQtyReference = ""
        If dtTransLog.Rows.Count > 0 Then
            ' AndAlso binds tighter than OrElse, so this reads: folio type 3, OR (posting allowed
            ' by status AND not a cancelled reservation when pre-check-in posting is on). Example:
            ' flag on and status "CXL" gives False. Flag off and status "IN" gives True.
            If mintFolioType = 3 OrElse (mbAllowPostPreCheckIn OrElse getResStatus() = "IN" OrElse getResStatus() = "OUT") AndAlso (Not mbAllowPostPreCheckIn OrElse getResStatus() <> "CXL") Then
                cboAcctCode.SelectedValue = 0
                If grdCharges.SelectedRows.Count > 0 Then
                    If IsNumeric(grdCharges.Columns("AcctCodeID").Value) Then
                        cboAcctCode.SelectedValue = grdCharges.Columns("AcctCodeID").Value
                    End If
                End If
                If cboAcctCode.SelectedIndex > 0 Then
                    txtDescription.Text = grdCharges.Columns(5).Value & ""
                    txtReference.Text = grdCharges.Columns(6).Value & ""
                    txtAmount.Value = grdCharges.Columns(7).Value

                    Try
                        Dim dvData As DataView = dtAcctCodes.DefaultView

                        dvData.RowFilter = "AcctCodeID = " & CStr(cboAcctCode.SelectedValue)
                        If dvData.Count > 0 Then
                            If CInt(dvData(0)("AcctTypeID")) = 2 AndAlso CInt(dvData(0)("AcctPostingTypeID")) = 16 Then
                                cmdCCInfo.Visible = True
                                ' mblnUserClicked is True only inside gridselection, so these
                                ' checks and messages run only when a row is picked by the user.
                                ' Exit Try skips the rest of the setup, leaving the override and
                                ' description disabled.
                                If isCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso mblnUserClicked Then
                                    If Utility.AccountingTimeStamp.Date > CDate(grdCharges.Columns("PostedDate").Value) Then
                                        MsgBox(m_sMsg_Cannot_modify_previous_da)
                                        Exit Try
                                    Else
                                        Dim dtAuth As DataTable = CreditCard.GetCCAuthByTransLogID(grdCharges.Columns("CashTransLogID").Value)
                                        If dtAuth.Rows.Count > 0 Then
                                            If CreditCard.IsSettled(dtAuth.Rows(0)("CCAuthID")) Then
                                                MsgBox(m_sMsg_Cannot_Edit_Settled_Credi)
                                                Exit Try
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' Column 14 cannot be edited in the grid (see
                            ' grdCharges_BeforeColEdit). When it is False, the description and the
                            ' city-ledger balance are set from the account row.
                            If Not grdCharges.Columns(14).Value Then
                                txtDescription.Enabled = dvData(0)("AllowDesc")
                                If Not IsDBNull(grdCharges.Columns("CLID").Value) AndAlso
                                    ((CInt(dvData(0)("AcctTypeID")) = 2 AndAlso CInt(dvData(0)("AcctPostingTypeID")) = 17) OrElse
                                     (Not IsDBNull(dvData(0)("DetailDailyCategory")) AndAlso
                                      CInt(dvData(0)("DetailDailyCategory")) = mintD1RepCat)) Then

                                    mintCLID = grdCharges.Columns("CLID").Value
                                    mdecCLCreditAvailable = BelroVan.Business.Cashiering.GetCLBalance(mintCLID)
                                Else
                                    mdecCLCreditAvailable = 0
                                    mintCLID = 0
                                End If

                                ' The override stays enabled only when the transaction has no
                                ' detail, and an existing number check disables it again below.
                                If Not Cashiering.TransLogHasDetail(grdCharges.Columns("CashTransLogID").Value) Then
                                    txtOverride.Enabled = True
                                End If
                            End If
                        End If

                        If Cashiering.TransLogHasTrans(grdCharges.Columns("CashTransLogID").Value) Then
                            cmdDetail.Enabled = True
                        End If

                        If Cashiering.TransLogHasDetail(grdCharges.Columns("CashTransLogID").Value) Then
                            cmdDetail.Enabled = True
                            txtOverride.Text = "(" & m_sMsg_Detail_Exists & ")"
                        End If

                        If Cashiering.NumberCheckExistsByTransLogID(grdCharges.Columns("CashTransLogID").Value) Then
                            txtOverride.Enabled = False
                        End If

                        dvData = Nothing
                    Catch ex As Exception
                        ' Errors are rethrown as a new Exception carrying only the original
                        ' message.
                        Throw New Exception(ex.Message)
                    End Try
                End If
                ' Recorded even when the selection is 0, so the tourist-tax test below compares
                ' against the row just loaded.
                mintCurrentAcctCodeID = cboAcctCode.SelectedValue
                If isItalyLocal Then
                    If touristTaxGenInfo IsNot Nothing Then
                        If touristTaxGenInfo.AcctCodeID = mintCurrentAcctCodeID Then
                            btnTTSetup.Visible = True
                            ' Tourist-tax rows show the setup button instead of allowing an
                            ' override.
                            txtOverride.Enabled = False
                        Else
                            btnTTSetup.Visible = False
                        End If
                    Else
                        btnTTSetup.Visible = False
                    End If
                End If
                ' Cleared after loading, so values set by code do not count as user edits.
                mblnDirtyOverride = False
                mblnDirtyDescription = False
                mblnDirty = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Order matters here. The grid selection is cleared before EditAccountCode, so it sets
    ''' SelectedValue to 0 and leaves the inputs blank. The add-new fields are then reopened only
    ''' when the status check allows it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        mblnDirty = False
        mblnDirtyOverride = False
        mblnDirtyDescription = False
        btnTTSetup.Visible = False

        With grdCharges
            .SelectedRows.Clear()
            .MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.NoMarquee
            .Rebind(True)
        End With
        EditAccountCode()

        ' Same precedence rule as in EditAccountCode: (flag off AND status IN or OUT) OR (flag on
        ' AND status not CXL) OR folio type 3.
        If Not mbAllowPostPreCheckIn AndAlso (getResStatus() = "IN" OrElse getResStatus() = "OUT") OrElse ' VEC-241745 Condition set for blocking of No-Show Posting
           (mbAllowPostPreCheckIn AndAlso getResStatus() <> "CXL") OrElse mintFolioType = 3 Then 'CR Allow Post Pre Check-In
            mblnAddNew = True
            txtAmount.Enabled = True
            txtReference.Enabled = True
            cboAcctCode.Enabled = True
        End If

        If isItalyLocal AndAlso getResStatus() = "OUT" Then
            DisablePostingInputs(False)
        End If

    End Sub
    Private Sub grdCharges_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdCharges.BeforeColEdit
        ' Column 14 is never edited in place.
        If e.ColIndex = 14 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub grdCharges_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdCharges.RowColChange
        Debug.WriteLine("grdCharges_RowColChange")
        'IF SELECTION LOADING, NOD
        If blnLoadingForm OrElse mblnSaving Then
            Exit Sub
        End If

        gridselection()
    End Sub

    Private Sub gridselection()
        Try

            Dim intRow As Integer = grdCharges.Row
            If mblnSaving = False Then
                ' Saves any pending entry for the previous row before the new row is loaded.
                btnSave_Click(New Object(), New System.EventArgs())
            End If
            grdCharges.SelectedRows.Clear()
            grdCharges.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
            ' EditAccountCode reads SelectedRows.Count, so the row must be selected before it is
            ' called.
            grdCharges.SelectedRows.Add(intRow)
            mintCurrentRow = intRow
            grdCharges.Row = mintCurrentRow
            ' Set only around this call, so the checks in EditAccountCode run only for row changes
            ' made by the user.
            mblnUserClicked = True
            EditAccountCode()
            mblnUserClicked = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SaveAccountCode()
        ' The grid is rebuilt after saving so it shows the stored transaction.
        SaveTransLog()
        Setup_grdCharges()
    End Sub

End Class
