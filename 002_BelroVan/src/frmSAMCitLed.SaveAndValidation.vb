' Validates and saves edits to the city ledger account chosen in cboAccount, and handles the
' form's postcode lookup and rate-override toggling. Choosing an account sets mCLID and the form
' state. Save runs ValidateData, which clears mValidated on the first broken rule. If validation
' passes, Save copies every control into the mdtCityLedger row whose CLID equals mCLID, writes
' that table through Tables.Update, rebuilds the account list and clears the screen. Cancel drops
' edits without writing, and Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text

Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Partial Class frmSAMCitLed
    Inherits System.Windows.Forms.Form

#Region "City Ledger Account - Update Mode"

    ''' <summary>
    ''' ValidateData only ever sets mValidated to False, so a failed check is reset to True here and
    ''' the next click starts from a passing flag.
    ''' </summary>
    Private Sub pbSave_Click(sender As System.Object, e As System.EventArgs) Handles pbSave.Click
        ValidateData()
        If mValidated = False Then
            mValidated = True
            Exit Sub
        End If

        ' Runs only after validation has passed and before any field is copied into the row.
        CheckCLModDetail()

        Dim i As Integer
        ' The row is found by matching CLID against mCLID, which cboAccount_SelectedIndexChanged
        ' sets. If no row matches, nothing is written, but the form is still cleared below.
        For i = 0 To mdtCityLedger.Rows.Count - 1
            If CInt(mdtCityLedger.Rows(i)("CLID")) = mCLID Then
                mdtCityLedger.Rows(i)("MemberCodeID") = cboAccount.SelectedValue
                mdtCityLedger.Rows(i)("Company") = txtCompany.Text
                mdtCityLedger.Rows(i)("Addr1") = txtAddress1.Text
                ' Optional text boxes follow one rule: an empty box stores DBNull, so the column
                ' is NULL rather than an empty string. Text of only spaces is not empty under this
                ' test and is stored as it is.
                If txtAddress2.Text = "" Then : mdtCityLedger.Rows(i)("Addr2") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("Addr2") = txtAddress2.Text : End If
                If txtCity.Text = "" Then : mdtCityLedger.Rows(i)("City") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("City") = txtCity.Text : End If
                If txtState.Text = "" Then : mdtCityLedger.Rows(i)("State") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("State") = txtState.Text : End If
                If txtZip.Text = "" Then : mdtCityLedger.Rows(i)("Zip") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("Zip") = txtZip.Text : End If
                ' For lookup combos, both Nothing and -1 mean no choice and store NULL. The -1
                ' matches the value given to the blank first entry of the account list below.
                If cboCountry.SelectedValue Is Nothing OrElse cboCountry.SelectedValue = -1 Then : mdtCityLedger.Rows(i)("CountryID") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("CountryID") = cboCountry.SelectedValue : End If
                If cboMember.SelectedValue Is Nothing OrElse cboMember.SelectedValue = -1 Then : mdtCityLedger.Rows(i)("MemberCodeID") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("MemberCodeID") = cboMember.SelectedValue : End If
                If txtBillAddress1.Text = "" Then : mdtCityLedger.Rows(i)("BillAddr1") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("BillAddr1") = txtBillAddress1.Text : End If
                If txtBillAddress2.Text = "" Then : mdtCityLedger.Rows(i)("BillAddr2") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("BillAddr2") = txtBillAddress2.Text : End If
                If txtBillCity.Text = "" Then : mdtCityLedger.Rows(i)("BillCity") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("BillCity") = txtBillCity.Text : End If
                If txtState1.Text = "" Then : mdtCityLedger.Rows(i)("BillState") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("BillState") = txtState1.Text : End If
                If txtBillZip.Text = "" Then : mdtCityLedger.Rows(i)("BillZip") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("BillZip") = txtBillZip.Text : End If
                If cboBillCountry.SelectedValue Is Nothing OrElse cboBillCountry.SelectedValue = -1 Then : mdtCityLedger.Rows(i)("BillCountryID") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("BillCountryID") = cboBillCountry.SelectedValue : End If
                If cboTerms.SelectedValue Is Nothing OrElse cboTerms.SelectedValue = -1 Then : mdtCityLedger.Rows(i)("TermTypeID") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("TermTypeID") = cboTerms.SelectedValue : End If
                ' Numeric fields are converted with CDec or CInt, so any non-empty text here must
                ' parse as a number in the current culture.
                If txtDiscount.Text = "" Then : mdtCityLedger.Rows(i)("NetDiscount") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("NetDiscount") = CDec(txtDiscount.Text) : End If
                If txtDiscountDays.Text = "" Then : mdtCityLedger.Rows(i)("DiscWithinDays") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("DiscWithinDays") = CInt(txtDiscountDays.Text) : End If
                If txtCreditLimit.Text = "" Then : mdtCityLedger.Rows(i)("CreditLimit") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("CreditLimit") = CDec(txtCreditLimit.Text) : End If
                If txtComments.Text = "" Then : mdtCityLedger.Rows(i)("Remarks") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("Remarks") = txtComments.Text : End If
                If txtContactFName.Text = "" Then : mdtCityLedger.Rows(i)("ContactFName") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("ContactFName") = txtContactFName.Text : End If
                If txtContactLName.Text = "" Then : mdtCityLedger.Rows(i)("ContactLName") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("ContactLName") = txtContactLName.Text : End If
                If txtCountryCode.Text = "" Then : mdtCityLedger.Rows(i)("CountryCode") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("CountryCode") = txtCountryCode.Text : End If
                If txtAreaCode.Text = "" Then : mdtCityLedger.Rows(i)("AreaCode") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("AreaCode") = txtAreaCode.Text : End If
                If txtFaxAreaCode.Text = "" Then : mdtCityLedger.Rows(i)("FaxAreaCode") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("FaxAreaCode") = txtFaxAreaCode.Text : End If
                ' Phone and fax keep only the text that Utility.OnlyNumeric returns, cut to the
                ' combined length of the two telephone parts. For example, with parts of 3 and 4,
                ' "555-123-4567" would keep "5551234".
                If txtPhone.Text = "" Then : mdtCityLedger.Rows(i)("TelePhone") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("TelePhone") = Strings.Left(Utility.OnlyNumeric(txtPhone.Text), VM_App.iTelephonePart2 + VM_App.iTelephonePart3) : End If
                If txtPhoneExt.Text = "" Then : mdtCityLedger.Rows(i)("TelExt") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("TelExt") = txtPhoneExt.Text : End If
                If txtFax.Text = "" Then : mdtCityLedger.Rows(i)("Fax") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("Fax") = Strings.Left(Utility.OnlyNumeric(txtFax.Text), VM_App.iTelephonePart2 + VM_App.iTelephonePart3) : End If
                If txtFaxExt.Text = "" Then : mdtCityLedger.Rows(i)("FaxExt") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("FaxExt") = txtFaxExt.Text : End If
                If txtEmail.Text = "" Then : mdtCityLedger.Rows(i)("Email") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("Email") = txtEmail.Text : End If
                ' BillAll is always 1 or 0 and is never NULL.
                If rdo1.Checked = True Then : mdtCityLedger.Rows(i)("BillAll") = 1
                Else : mdtCityLedger.Rows(i)("BillAll") = 0 : End If
                mdtCityLedger.Rows(i)("AllowOverride") = cboOverride.SelectedValue
                ' Unlike the other optional fields, blank override rates store 0 rather than NULL.
                ' cboOverride_SelectionChangeCommitted empties these boxes when an override is not
                ' allowed, so they save as 0.
                If txtOverride.Text = "" Then : mdtCityLedger.Rows(i)("OverrideRateWkDay") = 0
                Else : mdtCityLedger.Rows(i)("OverrideRateWkDay") = CDec(txtOverride.Text) : End If
                mdtCityLedger.Rows(i)("RatePrivate") = cboPrivate.SelectedValue
                If txtWkendOverride.Text = "" Then : mdtCityLedger.Rows(i)("OverrideRateWkEnd") = 0
                Else : mdtCityLedger.Rows(i)("OverrideRateWkEnd") = CDec(txtWkendOverride.Text) : End If
                ' The test here uses the combo's Text, not its SelectedValue.
                If cboTaxExempt.Text = "" Then : mdtCityLedger.Rows(i)("TaxStatus") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("TaxStatus") = cboTaxExempt.SelectedValue : End If
                mdtCityLedger.Rows(i)("StatusActive") = cboStatus.SelectedValue
                If txtAllow1.Text = "" Then : mdtCityLedger.Rows(i)("AllowedtoBook1") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("AllowedtoBook1") = txtAllow1.Text : End If
                If txtAllow2.Text = "" Then : mdtCityLedger.Rows(i)("AllowedtoBook2") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("AllowedtoBook2") = txtAllow2.Text : End If
                If txtAllow3.Text = "" Then : mdtCityLedger.Rows(i)("AllowedtoBook3") = DBNull.Value
                Else : mdtCityLedger.Rows(i)("AllowedtoBook3") = txtAllow3.Text : End If
                ' CInt turns a Nothing SelectedValue into 0, so a phone type with no selection is
                ' stored as 0 rather than NULL.
                mdtCityLedger.Rows(i)("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
                mdtCityLedger.Rows(i)("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)

                Try
                    ' AcceptChanges runs only after a successful write, so the table's rows are
                    ' marked unchanged only once the database has taken them.
                    Tables.Update(mdtCityLedger)
                    mdtCityLedger.AcceptChanges()
                Catch ex As Exception
                    ExceptionHandler.CatchError(ex, "update existing city ledger codes", True)

                    ' RejectChanges returns the in-memory row to its last accepted values, so the
                    ' table matches what was stored. The form is then cleared and the account list
                    ' is not rebuilt.
                    mdtCityLedger.RejectChanges()
                    MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_update_City_Ledger_code)
                    ClearAccount(True)

                    Exit Sub
                End Try

                ' The account list is rebuilt so that it reflects the saved data. The blank entry
                ' is inserted at index 0 with ID -1, which is the value that ValidateData and
                ' cboAccount_SelectedIndexChanged test for.
                marrCLAccounts.Clear()
                marrCLAccounts = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
                marrCLAccounts.Insert(0, New ComboArray("", -1))
                cboAccount.DataSource = marrCLAccounts
                cboAccount.DisplayMember = "Description"
                cboAccount.ValueMember = "ID"
                m_bDirty = False
                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                Exit For
            End If
        Next

        ' Runs whether or not a matching row was found, so the form always returns to a cleared
        ' screen after a validated save.
        m_bDirty = False
        ClearAccount(True)
    End Sub

    ''' <summary>
    ''' Cancel discards edits without touching mdtCityLedger. Unlike Save, it also refreshes the
    ''' Save and Cancel buttons through UpdateSaveCancelButtons.
    ''' </summary>
    Private Sub pbCancel_Click(sender As System.Object, e As System.EventArgs) Handles pbCancel.Click
        m_bDirty = False
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        UpdateSaveCancelButtons()

        ClearAccount(True)
    End Sub

#End Region


#Region "City Ledger Account - Add Mode"

    ''' <summary>
    ''' Enter in a non-empty postcode box starts a lookup. A valid UK postcode fills the address,
    ''' city and country, while any other postcode fills the city and state. With one result row the
    ''' fields fill at once. With several rows, frmSelectZipCityCountry lets the user pick one, and
    ''' a RowNumber below 0 leaves the fields untouched. Zero rows change nothing.
    ''' </summary>
    Private Sub txtZip_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtZip.KeyDown
        If e.KeyData = Keys.Enter AndAlso txtZip.TextLength > 0 Then
            Dim dt As DataTable
            If Utility.IsValidUKZip(txtZip.Text) Then
                dt = Utility.GetCityStreetByUKZip(txtZip.Text)
                ' The state is cleared as soon as a postcode counts as UK, before any results are
                ' checked, because the UK branch fills no state.
                txtState.Text = ""
                If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                    Select Case dt.Rows.Count
                        Case 1
                            ' IIf yields the column text in both branches, so the field simply
                            ' takes the column's string value.
                            txtAddress1.Text = IIf((CStr(dt.Rows(0)("Addr1")) = ""), "", (CStr(dt.Rows(0)("Addr1"))))
                            txtCity.Text = IIf((CStr(dt.Rows(0)("City")) = ""), "", (CStr(dt.Rows(0)("City"))))
                            txtAddress2.Text = IIf((CStr(dt.Rows(0)("Addr2")) = ""), "", (CStr(dt.Rows(0)("Addr2"))))
                            cboCountry.SelectedValue = 159 'United Kingdom of Great Britain & Northern Ireland
                        Case Is > 1
                            Try
                                Using fSel As New frmSelectZipCityCountry()
                                fSel.DT = dt
                                fSel.ShowDialog()
                                If fSel.RowNumber >= 0 Then
                                    txtAddress1.Text = IIf((CStr(dt.Rows(fSel.RowNumber)("Addr1")) = ""), "", (CStr(dt.Rows(fSel.RowNumber)("Addr1"))))
                                    txtCity.Text = IIf((CStr(dt.Rows(fSel.RowNumber)("City")) = ""), "", (CStr(dt.Rows(fSel.RowNumber)("City"))))
                                    txtAddress2.Text = IIf((CStr(dt.Rows(fSel.RowNumber)("Addr2")) = ""), "", (CStr(dt.Rows(fSel.RowNumber)("Addr2"))))
                                    cboCountry.SelectedValue = 159 'United Kingdom of Great Britain & Northern Ireland
                                End If
                                ' Using disposes the dialog even when reading the chosen row fails,
                                ' and that error is shown.
                                End Using
                            Catch ex As Exception
                                ' Any error from the picker, or from reading the chosen row, is
                                ' shown as a message and leaves the remaining fields as they were.
                                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                            End Try
                    End Select
                    ' Focus moves to the first address line only in the UK branch, and only when
                    ' rows were found.
                    txtAddress1.Focus()
                    txtAddress1.SelectionStart = 0
                End If
            Else
                ' Outside the UK branch, only the city and state change and the address lines are
                ' left alone.
                dt = Utility.GetCityStateByZip(txtZip.Text)
                Select Case dt.Rows.Count
                    Case 1
                        txtCity.Text = IIf((CStr(dt.Rows(0)("City")) = ""), "", (CStr(dt.Rows(0)("City"))))
                        txtState.Text = IIf((CStr(dt.Rows(0)("State")) = ""), "", (CStr(dt.Rows(0)("State"))))

                    Case Is > 1
                        Try
                            Using fSel As New frmSelectZipCityCountry()
                            fSel.DT = dt
                            fSel.ShowDialog()
                            If fSel.RowNumber >= 0 Then
                                txtCity.Text = IIf((CStr(dt.Rows(fSel.RowNumber)("City")) = ""), "", (CStr(dt.Rows(fSel.RowNumber)("City"))))
                                txtState.Text = IIf((CStr(dt.Rows(fSel.RowNumber)("State")) = ""), "", (CStr(dt.Rows(fSel.RowNumber)("State"))))

                            End If
                            End Using
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        End Try
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' The hover handlers swap the button image between its "_B" and "_G" variants from the
    ''' translated image set.
    ''' </summary>
    Private Sub pbSave_MouseEnter(sender As Object, e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' These two handlers have no Handles clause, so they run only if they are attached with
    ''' AddHandler. Both change pbCancel's image.
    ''' </summary>
    Private Sub pbCancel_mini_MouseEnter(sender As Object, e As System.EventArgs)
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_Blue")

    End Sub

    Private Sub pbCancel_mini_MouseLeave(sender As Object, e As System.EventArgs)
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_grey")
    End Sub

#End Region


    ''' <summary>
    ''' The FormLoaded guard keeps combo binding during load from loading an account. The mCLID set
    ''' here is the key that Save uses to find the row. The blank entry, -1, clears the screen, and
    ''' any other entry loads that account. Both cases reset the dirty flag.
    ''' </summary>
    Private Sub cboAccount_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboAccount.SelectedIndexChanged

        If FormLoaded Then
            'The method to bring in the data into the screen based on the user's selection of an account
            mCLID = CInt(cboAccount.SelectedValue)

            If (cboAccount.SelectedValue = -1) Then
                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                m_bDirty = False
                ClearAccount(False)
            Else
                m_FormState = eFormMode.BROWSE_SOURCE_SELECTED
                m_bDirty = False
                'Call method to populate data into the screen
                PopulateAccount()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure. Each failure shows a message,
    ''' focuses the control at fault and sets mValidated to False. Passing every check leaves the
    ''' flag as it was.
    ''' </summary>
    Private Sub ValidateData()
        If cboAccount.SelectedValue = -1 Then
            MsgBox(m_sMsg_Account_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            cboAccount.Focus()
            Exit Sub
        End If

        If txtCompany.Text = "" Then
            MsgBox(m_sMsg_Company_name_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            txtCompany.Focus()
            Exit Sub
        End If

        If txtAddress1.Text = "" Then
            MsgBox(m_sMsg_Address1_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            txtAddress1.Focus()
            Exit Sub
        End If

        ' The terms check reports its failure with the description message.
        If cboTerms.SelectedValue = -1 Then
            MsgBox(m_sMsg_Description_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            cboTerms.Focus()
            Exit Sub
        End If

        ' Discount days are checked only when the discount is numeric. Non-numeric days then
        ' default silently to "30", while numeric days must be from 1 to 90. For example, a
        ' discount of "2" with blank days becomes 30 days, and "120" is rejected. A blank discount
        ' skips this check.
        If IsNumeric(Trim(txtDiscount.Text)) Then
            If Not IsNumeric(txtDiscountDays.Text) Then
                txtDiscountDays.Text = "30"
            Else
                ' Or evaluates both sides. CInt rounds, so "0.4" becomes 0 and fails the lower
                ' bound. The upper bound uses CDbl, so "90.4" is over 90 and is rejected.
                If (CInt(txtDiscountDays.Text) < 1) Or (CDbl(txtDiscountDays.Text) > 90) Then
                    MsgBox(m_sMsg_Discount_within_days_must_be_between1and90_days, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
                    mValidated = False
                    txtDiscountDays.Focus()
                    Exit Sub
                End If
            End If
        End If


        ' Only an empty box fails here. The digits themselves are reduced and cut when the row is
        ' saved.
        If txtPhone.Text = "" Then
            MsgBox(m_sMsg_Phone_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            txtPhone.Focus()
            Exit Sub
        End If

        ' The three required combos below use -1 as their blank value, the same convention as
        ' cboAccount.
        If cboOverride.SelectedValue = -1 Then
            MsgBox(m_sMsg_Rate_override_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            cboOverride.Focus()
            Exit Sub
        End If

        If cboPrivate.SelectedValue = -1 Then
            MsgBox(m_sMsg_Rate_private_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            cboPrivate.Focus()
            Exit Sub
        End If

        If cboStatus.SelectedValue = -1 Then
            MsgBox(m_sMsg_Status_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            cboStatus.Focus()
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Reports whether a key counts as a modifying keystroke. The tests run on the key code read as
    ''' a character, not on the typed character, so Keys.A (65) reads as 'A' and passes.
    ''' </summary>
    Private Function IsModKey(e As System.Windows.Forms.KeyEventArgs) As Boolean


        Dim retVal As Boolean
        retVal = False

        If System.Char.IsLetterOrDigit(ChrW(e.KeyValue)) = True Then
            retVal = True
        ElseIf System.Char.IsPunctuation(ChrW(e.KeyValue)) = True Then
            retVal = True
        ElseIf System.Char.IsWhiteSpace(ChrW(e.KeyValue)) = True Then
            retVal = True
        ElseIf System.Char.IsSymbol(ChrW(e.KeyValue)) Then
            retVal = True
        Else

            ' Keys.Back is code 8, a control character that none of the character tests match, so
            ' it is listed here by name.
            Select Case e.KeyCode
                Case Keys.Delete, Keys.Back
                    'Had to handle backspace and Delete keys since these were not getting detected in the above code.
                    retVal = True
            End Select
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, not for changes made in code. Index 0
    ''' enables both override boxes. Any other index empties and disables them, so Save then stores
    ''' 0 for both rates.
    ''' </summary>
    Private Sub cboOverride_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboOverride.SelectionChangeCommitted

        If cboOverride.SelectedIndex = 0 Then
            txtOverride.Enabled = True
            txtWkendOverride.Enabled = True
        Else
            txtOverride.Text = ""
            txtWkendOverride.Text = ""
            txtWkendOverride.Text = ""
            txtOverride.Enabled = False
            txtWkendOverride.Enabled = False
        End If
    End Sub

End Class
