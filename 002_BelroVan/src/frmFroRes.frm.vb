Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Form Properties"


    ' Remove once credit card process is streamlined
    ' Remove once tax table is integrated
#End Region

#Region "cboPaymentMethod_SelectionChangeCommitted"
    Private Sub cboPmtMethod_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboPmtMethod.SelectionChangeCommitted
        Try
            Dim intResID As Integer
            Dim sResFolioNumber As String
            ' Snapshot taken before ResetPmtMethod so the cancel paths can restore it. sPmtMethod
            ' holds the expiry text, not a method.
            Dim sPmtMethodID As String = txtPmtTypeValue.Text
            Dim sPmtMethod As String = txtExpDate.Text

            ' With bLoaded True, this bitwise And yields gResID itself, so any nonzero gResID
            ' passes, negative included.
            If bLoaded And gResID Then
                ResetPmtMethod()

                Select Case CType(cboPmtMethod.SelectedValue, AcctPostingType)
                Case AcctPostingType.CreditCard
                    'MM-7045
                    'Enable charge credit card window immediately
                    'when the current date is equal to or later than the Anticipated arrival date,
                    If CDate(txtArrival.Text) <= maDate.Date AndAlso mbNewRes = True Then
                        Exit Sub
                    End If

                    Me.Refresh()
                    Application.DoEvents()
                    Cursor.Current = Cursors.WaitCursor

                    'MM-5953
                    If CreditCard.IsCCLicensed() AndAlso Not Globals.LicenseKey.TokenizeOnly Then
                        If CreditCard.CCProcessorType() = CreditCard.CCProcessor.EMV OrElse CreditCard.CCProcessorType() = CreditCard.CCProcessor.Kount Then
                            Dim frmEmv As New frmFroCC_EMV
                            Dim dcBalance As Decimal = 0.0
                            Dim dcGuestCharge As Decimal
                            Dim intSubFoioType As Integer = 0
                            Dim intResSubFolioID As Integer
                            ' Assumes at least one subfolio row. An empty table throws here, and
                            ' the outer Catch shows the message.
                            intResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
                            dcBalance = CreditCard.GetFolioBalance(intResSubFolioID, 1, False)
                            intSubFoioType = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("SubFolioTypeID")
                            dcGuestCharge = CreditCard.GetFolioCharge(intResSubFolioID, 1, False, True, CInt(cboPmtMethod.SelectedValue))

                            ' If no branch matches, Mode keeps whatever the new form set for
                            ' itself.
                            If dcBalance = 0 AndAlso intSubFoioType = 3 AndAlso dcGuestCharge = 0 Then
                                'To open the Credit Card form in a manual entry-only (no swiping allowed) mode
                                frmEmv.Mode = CreditCard.CCFormMode.WebForm
                            ElseIf (CDate(txtArrival.Text) <= maDate.Date AndAlso miResStatus = 1) OrElse (frmEmv.mintPreAuthDays <> 0 AndAlso DateDiff(DateInterval.Day, maDate.Date, CDate(txtArrival.Text), vbSunday, FirstWeekOfYear.Jan1) <= frmEmv.mintPreAuthDays) Then
                                'To open the Credit Card form in a Charge Customer Credit Card mode
                                'when the reservation is checked-in or will be checked-in within the pre-auth days
                                frmEmv.Mode = CreditCard.CCFormMode.CCSwipeForm
                            ElseIf miResStatus = 3 OrElse miResStatus = 4 Then
                                'To open the Credit Card form in a manually keyed in, then swiped CC (manually swiped) mode,
                                'when the reservation is no show or checked-out or will be checked-out outside the pre-auth days
                                If frmEmv.mintPreAuthDays = 0 OrElse DateDiff(DateInterval.Day, maDate.Date, CDate(txtArrival.Text), vbSunday, FirstWeekOfYear.Jan1) > frmEmv.mintPreAuthDays Then
                                    frmEmv.Mode = CreditCard.CCFormMode.WebForm
                                End If
                            End If

                            frmEmv.ResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
                            frmEmv.PaymtMethodID = CInt(cboPmtMethod.SelectedValue)
                            'this works for the web form and manual form when there is no registered CC and returns as expected,
                            'but, for a registered in Credit Cards form, this function is disabled for data entry (because Swipe is active)
                            ' "InActiveObjects(ccs_txtCCNum)", which is why we insert the masked card number after updating
                            If txtPmtTypeValue.Text <> "" AndAlso frmEmv.txtCCNum.Text = "" Then
                                ' Prefill happens only when the guest-history payment method ID is
                                ' 16 and the screen already shows a value.
                                If Not IsDBNull(mdsFroRes.Tables("GuestHistory").Rows(0)("PaymentMethodID")) AndAlso CInt(mdsFroRes.Tables("GuestHistory").Rows(0)("PaymentMethodID")) = 16 Then

                                    Dim Val As Object = Globals.Crypto2011.DecryptData(mdsFroRes.Tables("GuestHistory").Rows(0)("AccountNumber"))
                                    ' A blank decrypted value leaves both the number and the
                                    ' expiry untouched. The frmFroCC path below has no such check.
                                    If Not String.IsNullOrWhiteSpace(Val) Then
                                        With frmEmv
                                            ' Selecting everything and then setting SelectedText
                                            ' replaces the full contents of the box.
                                            .txtCCNum.SelectionStart = 0
                                            .txtCCNum.SelectionLength = .txtCCNum.Text.Length
                                            .txtCCNum.SelectedText = Val
                                        End With

                                        'If the exp date of the reservation is filled then set the dates in the credit card form

                                        If Len(txtExpDate.Text) = 4 Then
                                            frmEmv.txtExpDate.Text = txtExpDate.Text
                                        Else

                                            'Reset it back to blank
                                            frmEmv.txtExpDate.Text = ""

                                        End If
                                    End If
                                End If
                            End If

                            frmEmv.ChargeAmount = 0.0
                            Cursor.Current = Cursors.Default

                            If frmEmv.ShowDialog(Me) = DialogResult.OK Then
                                ' Remove once credit card process is streamlined
                                If frmEmv.mstrCCNum = "" Then
                                    mstrCCNum = frmEmv.txtCCNum.Text
                                Else
                                    mstrCCNum = frmEmv.mstrCCNum

                                End If

                                ' Get CC Mask - (Customer Credit Type) Display credit card number.
                                txtPmtTypeValue.Text = Utility.GetCCMask(mstrCCNum, 4, "X", True, 4)
                                'Check if the card was swiped and the record was saved in the credit card auth table
                                If CreditCard.WasSwiped(frmEmv.CCAuthID) Then
                                    ' Only the first matching pattern is replaced. If neither is
                                    ' present, the mask shows without the swiped marker.
                                    If InStr(txtPmtTypeValue.Text, "-XXXX-XXXX") > 0 Then
                                        txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("-XXXX-XXXX", m_sMsg_0xf63c4145_SWIPED)
                                    ElseIf InStr(txtPmtTypeValue.Text, "XXXXXX-X") > 0 Then
                                        txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("XXXXXX-X", m_sMsg_0x63c416a2_SWIPED)
                                    End If
                                    'If card is swiped manually or there is data on the magnetic strip of a credit card, it is displayed with the text SWIPED. For example VISA XXXXXX-XXXX-X123 SWIPED.
                                End If
                                txtExpDate.Text = frmEmv.txtExpDate.Text
                                ' Legacy - Set to Read only: SWIPE columns
                                txtPmtTypeValue.ReadOnly = True
                                txtExpDate.ReadOnly = True
                                ' Legacy - SET: Reservation subfolio
                                intResID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResID")
                                sResFolioNumber = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioNumber")
                                ' ResID and FolioNumber must be read before the table is removed.
                                ' The reloaded table replaces it and becomes Rows(0) for
                                ' everything after.
                                mdsFroRes.Tables.Remove("ReservationSubFolio")
                                mdsFroRes.Tables.Add(Reservation.GetReservationSubFolio(intResID, sResFolioNumber))

                                ' ResStatus is the property, separate from miResStatus. Assigning
                                ' a card or account moves status 4 to 3, and the deposit branch
                                ' moves 3 back to 4.
                                If ResStatus = 4 Then
                                    UpdateResStatusChange(3)
                                End If

                                mintCCAuthID = frmEmv.CCAuthID
                                ' Card and city ledger are exclusive. Taking a card clears the
                                ' account, and choosing an account clears mstrCCNum.
                                miCLID = 0

                            Else
                                ' legacy code - Place here for new form acct saved
                                cboPmtMethod.SelectedValue = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("PaymentMethodID"))
                                ResetPmtMethod()
                                txtPmtTypeValue.Text = sPmtMethodID
                                txtExpDate.Text = sPmtMethod
                            End If
                            frmEmv.Dispose()
                            ' Skips the frmFroCC path below, which runs only when EMV/Kount is not
                            ' in use.
                            Exit Select
                        End If
                    End If


                    ' Fallback card form. If unlicensed or tokenize-only, it is always opened in
                    ' WebForm mode.
                    Dim frmCard As New frmFroCC

                    If CreditCard.IsCCLicensed() AndAlso Not Globals.LicenseKey.TokenizeOnly Then

                        Dim dcBalance As Decimal = 0.0
                        Dim dcGuestCharge As Decimal
                        Dim intSubFoioType As Integer = 0
                        Dim intResSubFolioID As Integer
                        intResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
                        dcBalance = CreditCard.GetFolioBalance(intResSubFolioID, 1, False)
                        intSubFoioType = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("SubFolioTypeID")
                        dcGuestCharge = CreditCard.GetFolioCharge(intResSubFolioID, 1, False, True, CInt(cboPmtMethod.SelectedValue))

                        If dcBalance = 0 AndAlso intSubFoioType = 3 AndAlso dcGuestCharge = 0 Then
                            'To open the Credit Card form in a manual entry-only (no swiping allowed) mode
                            frmCard.Mode = CreditCard.CCFormMode.WebForm
                        ElseIf (CDate(txtArrival.Text) <= maDate.Date AndAlso miResStatus = 1) OrElse (frmCard.mintPreAuthDays <> 0 AndAlso DateDiff(DateInterval.Day, maDate.Date, CDate(txtArrival.Text), vbSunday, FirstWeekOfYear.Jan1) <= frmCard.mintPreAuthDays) Then
                            'To open the Credit Card form in a Charge Customer Credit Card mode
                            'when the reservation is checked-in or will be checked-in within the pre-auth days
                            frmCard.Mode = CreditCard.CCFormMode.CCSwipeForm
                        ElseIf (miResStatus = 3 OrElse miResStatus = 4) AndAlso (frmCard.mintPreAuthDays = 0 OrElse DateDiff(DateInterval.Day, maDate.Date, CDate(txtArrival.Text), vbSunday, FirstWeekOfYear.Jan1) > frmCard.mintPreAuthDays) Then
                            'To open the Credit Card form in a manually keyed in, then swiped CC (manually swiped) mode,
                            'when the reservation is no show or checked-out or will be checked-out outside the pre-auth days
                            frmCard.Mode = CreditCard.CCFormMode.WebForm
                        End If
                    Else
                        frmCard.Mode = CreditCard.CCFormMode.WebForm
                    End If


                    frmCard.ResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
                    frmCard.PaymtMethodID = CInt(cboPmtMethod.SelectedValue)
                    'this works for the web form and manual form when there is no registered CC and returns as expected,
                    'but, for a registered in Credit Cards form, this function is disabled for data entry (because Swipe is active)
                    ' "InActiveObjects(ccs_txtCCNum)", which is why we insert the masked card number after updating
                    If txtPmtTypeValue.Text <> "" AndAlso frmCard.txtCCNum.Text = "" Then
                        If Not IsDBNull(mdsFroRes.Tables("GuestHistory").Rows(0)("PaymentMethodID")) AndAlso CInt(mdsFroRes.Tables("GuestHistory").Rows(0)("PaymentMethodID")) = 16 Then
                            With frmCard
                                .txtCCNum.SelectionStart = 0
                                .txtCCNum.SelectionLength = .txtCCNum.Text.Length
                                .txtCCNum.SelectedText = Globals.Crypto2011.DecryptData(mdsFroRes.Tables("GuestHistory").Rows(0)("AccountNumber"))
                            End With

                            'If the exp date of the reservation is filled then set the dates in the credit card form
                            If Len(txtExpDate.Text) = 4 Then
                                frmCard.txtExpDate.Text = txtExpDate.Text
                            Else

                                'Reset it back to blank
                                frmCard.txtExpDate.Text = ""

                            End If

                        End If
                    End If

                    frmCard.ChargeAmount = 0.0

                    Cursor.Current = Cursors.Default

                    If frmCard.ShowDialog(Me) = DialogResult.OK Then
                        ' Remove once credit card process is streamlined

                        If frmCard.mstrCCNum = "" Then
                            mstrCCNum = frmCard.txtCCNum.Text
                        Else
                            mstrCCNum = frmCard.mstrCCNum

                        End If

                        ' Get CC Mask - (Customer Credit Type) Display credit card number.
                        txtPmtTypeValue.Text = Utility.GetCCMask(mstrCCNum, 4, "X", True, 4)
                        If CreditCard.WasSwiped(frmCard.CCAuthID) Then
                            If InStr(txtPmtTypeValue.Text, "-XXXX-XXXX") > 0 Then
                                txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("-XXXX-XXXX", m_sMsg_0xf63c4145_SWIPED)
                            ElseIf InStr(txtPmtTypeValue.Text, "XXXXXX-X") > 0 Then
                                txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("XXXXXX-X", m_sMsg_0x63c416a2_SWIPED)
                            End If
                        End If
                        txtExpDate.Text = frmCard.txtExpDate.Text

                        ' Legacy - Set to Read only: SWIPE columns
                        txtPmtTypeValue.ReadOnly = True
                        txtExpDate.ReadOnly = True

                        ' Legacy - SET: Reservation subfolio
                        intResID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResID")
                        sResFolioNumber = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioNumber")
                        mdsFroRes.Tables.Remove("ReservationSubFolio")
                        mdsFroRes.Tables.Add(Reservation.GetReservationSubFolio(intResID, sResFolioNumber))

                        If ResStatus = 4 Then
                            UpdateResStatusChange(3)
                        End If

                        mintCCAuthID = frmCard.CCAuthID
                        miCLID = 0
                    Else
                        ' legacy code - Place here for new form acct saved
                        cboPmtMethod.SelectedValue = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("PaymentMethodID"))
                        ResetPmtMethod()
                        txtPmtTypeValue.Text = sPmtMethodID
                        txtExpDate.Text = sPmtMethod

                    End If

                    frmCard.Dispose()

                Case AcctPostingType.CityLedger
                    Dim frmCLAcct As New frmFroResGuestList
                    ' Shown before the dialog result is known, so it stays visible after a cancel.
                    btnViewCL.Visible = True
                    frmCLAcct.FroResGuestMode = frmFroResGuestList.FormMode.CityLedger
                    If frmCLAcct.ShowDialog(Me) = DialogResult.OK Then
                        miCLID = frmCLAcct.miCLID
                        'DotNet2010 NOTE: If any problem comes, check the value of sCLAccount, since it was sAccount previously in this code...
                        txtPmtTypeValue.Text = frmCLAcct.sCLAccount & ": " & frmCLAcct.sCLCompany
                        mstrCCNum = ""
                        If Not mdsFroRes.Tables("ReservationSubFolio") Is Nothing AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then

                            ' For subfolio types 3 and 4 the billing check only warns. The account
                            ' stays selected.
                            If CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("SubFolioTypeID")) = 4 OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("SubFolioTypeID")) = 3 Then
                                ' When Delete Or Add New Reservation
                                If Not Reservation.CLAllowToBillValidate(miCLID) Then
                                    MsgBox(m_sMsg_0x801ed79a_This_City_Ledger_Account_allows)
                                End If
                            End If
                        End If

                        txtPmtTypeValue.ReadOnly = True
                        If ResStatus = 4 Then
                            UpdateResStatusChange(3)
                        End If
                        ' Remembering the applied account stops a repeat prompt for the same
                        ' account. Declining leaves it unset, so reselecting asks again.
                        If gResID > 0 AndAlso Reservation.CheckOverRide(miCLID, 1) AndAlso mintCityLedgerAppliedID <> miCLID Then
                            If MsgBox(m_sMsg_Special_rates_exist_for_this_City_Ledger_Account_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes Then
                                Reservation.UpdateResRateOverRide(gResID, miCLID, 1)
                                mintCityLedgerAppliedID = miCLID
                            End If
                        End If
                        ' Any nonzero account ID counts as True.
                        If miCLID Then
                            'MM-6204
                            'If the selected CL Acct is SB Only, change the "None Private" Rate Type to CL RO more recent one
                            'regardless if the Rate Type is related with the Rate Code that is not applied to the SB Only CL
                            If Reservation.CheckRatePrivate(miCLID) Then cboRatePrivate.SelectedValue = -1
                            Dim dtCityLedger As DataTable = CityLedger.GetCityledgerByCLID(miCLID)

                            ' Remove once tax table is integrated
                            If Not dtCityLedger Is Nothing AndAlso dtCityLedger.Rows.Count > 0 Then
                                ' A null TaxStatus skips the whole tax block. The exemption fields
                                ' then keep the previous account's values and SetUpTax is not
                                ' called.
                                If Not IsDBNull(dtCityLedger.Rows(0)("TaxStatus")) Then
                                    miTaxStatus = CInt(dtCityLedger.Rows(0)("TaxStatus"))

                                    If dtCityLedger.Rows(0)("ExemptFixedFee") IsNot DBNull.Value Then
                                        ' Kept as 1/0 integers and turned back into Booleans when
                                        ' written to the reservation row.
                                        miExemptFixedFee = If(CBool(dtCityLedger.Rows(0)("ExemptFixedFee")) = True, 1, 0)
                                    Else
                                        miExemptFixedFee = 0
                                    End If

                                    If dtCityLedger.Rows(0)("ExemptFlatTax") IsNot DBNull.Value Then
                                        miExemptFlatTax = If(CBool(dtCityLedger.Rows(0)("ExemptFlatTax")) = True, 1, 0)
                                    Else
                                        miExemptFlatTax = 0
                                    End If

                                    ' The reason text is set when any exemption applies and
                                    ' cleared otherwise.
                                    If miTaxStatus <> 0 OrElse miExemptFixedFee <> 0 OrElse miExemptFlatTax <> 0 Then
                                        msExemptTaxReason = m_sMsg_City_Ledger_Acct
                                    Else
                                        msExemptTaxReason = ""
                                    End If

                                    If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                                        mdsFroRes.Tables("Reservation").Rows(0)("TaxStatus") = miTaxStatus
                                        mdsFroRes.Tables("Reservation").Rows(0)("ExemptFixedFee") = If(miExemptFixedFee = 1, True, False)
                                        mdsFroRes.Tables("Reservation").Rows(0)("ExemptFlatTax") = If(miExemptFlatTax = 1, True, False)
                                        mdsFroRes.Tables("Reservation").Rows(0)("ExemptTaxReason") = msExemptTaxReason
                                    End If
                                    SetUpTax()
                                End If
                            End If
                        End If

                        ' Runs after any override or private-rate change so the displayed rates
                        ' pick them up.
                        UpdateRateInfo()

                    Else
                        If gResID > 0 AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
                            ' Reverts the combo only when no account was chosen before. With an
                            ' earlier account the combo stays on city ledger and only the text is
                            ' restored.
                            If miCLID = 0 Then

                                ' legacy code
                                cboPmtMethod.SelectedValue = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("PaymentMethodID")
                                ResStatus = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResStatusID"))
                            End If
                        End If
                        ResetPmtMethod()
                        txtPmtTypeValue.Text = sPmtMethodID
                        txtExpDate.Text = sPmtMethod
                    End If
                    frmCLAcct.Dispose()
                Case Else 'Deposited
                    ' CDec throws on a blank or non-numeric deposit, which ends in the outer
                    ' message. Zero counts as deposited. Group reservations keep their status.
                    If ResStatus = 3 AndAlso CDec(txtDeposit.Text) >= 0 Then
                        If gResGroupID = 0 Then UpdateResStatusChange(4)
                    End If
                    miCLID = 0
                    mintCCAuthID = 0

                    'this txt value causes problems with new credit card select
                    txtPmtTypeValue.Text = ""
                    txtExpDate.Text = ""

                    ' Remove once credit card process is streamlined
                    mstrCCNum = ""
                End Select

                Try
                    ' The change row is written only when the combo differs from the subfolio's
                    ' stored method. After a card save the subfolio was reloaded, so if the reload
                    ' already carries the new method, the two are equal and no row is added.
                    If gResID > 0 AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("PaymentMethodID")) AndAlso cboPmtMethod.SelectedValue <> CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("PaymentMethodID")) Then
                        Dim strOldPaymentDesc As String = ""
                        Dim strNewPaymentDesc As String = ""
                        Dim tbl As DataTable = Reservation.GetPaymentMethod(CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("PaymentMethodID")))
                        ' A missing method row leaves the description empty.
                        If tbl.Rows.Count > 0 Then strOldPaymentDesc = CStr(tbl.Rows(0)("PaymentMethod"))
                        tbl = Reservation.GetPaymentMethod(CInt(cboPmtMethod.SelectedValue))
                        If tbl.Rows.Count > 0 Then strNewPaymentDesc = CStr(tbl.Rows(0)("PaymentMethod"))
                        ' Both descriptions are cut to their first 30 characters, so a
                        ' 35-character name loses its last 5.
                        AddNewModDetailRow(m_sMsg_0x61d4d5ad_Payment_Method, Microsoft.VisualBasic.Left(strOldPaymentDesc, 30), Microsoft.VisualBasic.Left(strNewPaymentDesc, 30), 0)
                    End If
                Catch
                End Try
            End If
        Catch ex As Exception
            ' Changes made before the failure are not rolled back.
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "btnNewReq_Click"
    Private Sub btnNewReq_Click(sender As System.Object, e As System.EventArgs) Handles btnNewReq.Click
        ' Any nonzero reservation ID opens the request form.
        If gResID Then
            Dim frmReq As New frmFroResMulti
            frmReq.Mode = frmFroResMulti.FormMode.SpecialReqRes
            frmReq.ShowDialog()
            frmReq.Dispose()
            ' Refreshed after the dialog closes, whatever its result.
            CheckForSpecialRequestStatus()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Zeroes override rates from today onward for weekend dates only, or weekday dates only. Past
    ''' tiers are untouched.
    ''' </summary>
    Private Sub ClearOverrides(ByVal blnWeekEnd As Boolean)
        Dim odt As DataTable = Reservation.GetResRateTierLevels(gResID)
        For Each dr As DataRow In odt.Rows
            ' Comparing date parts includes today's tier.
            If CDate(dr("TierDate")).Date >= maDate.Date Then
                If blnWeekEnd Then
                    If Cashiering.IsWeekEnd(CDate(dr("TierDate"))) Then
                        dr("OverRideRate") = 0
                    End If
                Else
                    If Not Cashiering.IsWeekEnd(CDate(dr("TierDate"))) Then
                        ' DataColumn lookup by name ignores case when there is no exact match, so
                        ' this spelling reaches the same column as the weekend branch.
                        dr("OverrideRate") = 0
                    End If
                End If
            End If
        Next
        ' Written back once after the loop, then the rate display is refreshed.
        Reservation.UpdateDataTable(odt)
        UpdateRateInfo()
    End Sub

End Class
