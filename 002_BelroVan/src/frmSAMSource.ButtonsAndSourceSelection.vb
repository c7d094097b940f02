' Saves, cancels, creates and deletes sales source codes on this form, and reacts when a source is
' picked in the source combo. Save copies control values into mdtSalesSourceCode, either editing
' the rows whose SourceCodeID equals mSourceCodeID or adding a new row when that ID is 0. It then
' pushes the table through Globals.Tables.Update, reloads the combo and tables, and calls
' AddSalesSourceTotals once per accounting period. The handlers share m_FormState, m_bDirty,
' mSourceCodeID and mValidated, and each one ends by calling ClearSource or PopulateSource so the
' controls match the new state. Option Compare Text makes text tests such as the "Yes" check
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmSAMSource
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Me.Validate runs the focused control's validation first, so pending edits reach the controls
    ''' before ValidateData reads them. ValidateData reports failure by leaving mValidated False.
    ''' The flag is set back to True before exiting, so the next save attempt starts from True.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbSave.Click
        Dim i As Integer
        Dim drNewRow As DataRow
        Dim icdm As DataView

        Me.Validate()
        ValidateData()
        If mValidated = False Then
            mValidated = True
            Exit Sub
        End If

        ' The filter is built from the number, so an mSourceCodeID of 42 gives "SourceCodeID =
        ' 42". CurrentRows leaves deleted rows out of the view.
        icdm = New DataView(mdtSalesSourceCode, "SourceCodeID = " & CStr(mSourceCodeID), "SourceCodeID", DataViewRowState.CurrentRows)

        If icdm.Count > 0 Then

            ' Every matching row receives the same values, so the loop does the same work whether
            ' one row matches or several.
            For Each drv As DataRowView In icdm
                drv.BeginEdit()
                ' An empty source box keeps the stored code rather than clearing it.
                If txtSource.Text <> "" Then drv("SourceCode") = txtSource.Text
                If txtCompany.Text = "" Then drv("CompanyName") = System.DBNull.Value Else drv("CompanyName") = txtCompany.Text
                If txtAddr1.Text = "" Then drv("Addr1") = System.DBNull.Value Else drv("Addr1") = txtAddr1.Text
                If txtAddr2.Text = "" Then drv("Addr2") = System.DBNull.Value Else drv("Addr2") = txtAddr2.Text
                If txtCity.Text = "" Then drv("City") = System.DBNull.Value Else drv("City") = txtCity.Text
                If txtState.Text = "" Then drv("State") = System.DBNull.Value Else drv("State") = txtState.Text
                If txtZip.Text = "" Then drv("Zip") = System.DBNull.Value Else drv("Zip") = txtZip.Text
                ' Option Strict Off lets SelectedValue be compared late-bound. A missing value or
                ' any ID of 0 or below is stored as DBNull.
                If cboCountry.SelectedValue = Nothing OrElse cboCountry.SelectedValue <= 0 Then drv("CountryID") = System.DBNull.Value Else drv("CountryID") = cboCountry.SelectedValue
                ' -1 is the value of the blank entry in these combos, and it is stored as DBNull.
                If cboCategoryCode.SelectedValue = -1 Then drv("CategoryCodeID") = System.DBNull.Value Else drv("CategoryCodeID") = cboCategoryCode.SelectedValue
                If rdoOverrideYes.Checked Then drv("RateOverride") = 1 Else drv("RateOverride") = 0
                ' Empty text and a value of zero both become DBNull. For example, "0.00" gives
                ' DBNull and "89.5" gives 89.5.
                If txtOverrideWkDay.Text = "" OrElse CType(txtOverrideWkDay.Text, Decimal) = 0 Then drv("OverrideRateWkDay") = System.DBNull.Value Else drv("OverrideRateWkDay") = CType(txtOverrideWkDay.Text, Decimal)
                If txtOverrideWkEnd.Text = "" OrElse CType(txtOverrideWkEnd.Text, Decimal) = 0 Then drv("OverrideRateWkEnd") = System.DBNull.Value Else drv("OverrideRateWkEnd") = CType(txtOverrideWkEnd.Text, Decimal)
                If cboDiscountWkDay.SelectedValue = -1 Then drv("DiscountCodeWkDayID") = System.DBNull.Value Else drv("DiscountCodeWkDayID") = cboDiscountWkDay.SelectedValue
                If cboDiscountWkEnd.SelectedValue = -1 Then drv("DiscountCodeWkEndID") = System.DBNull.Value Else drv("DiscountCodeWkEndID") = cboDiscountWkEnd.SelectedValue
                If cboMarket.SelectedValue = -1 Then drv("MarketSegmentID") = System.DBNull.Value Else drv("MarketSegmentID") = cboMarket.SelectedValue
                If cboReferal.SelectedValue = -1 Then drv("ReferralCodeID") = System.DBNull.Value Else drv("ReferralCodeID") = cboReferal.SelectedValue
                ' The status value is written as it stands, with no -1 to DBNull mapping.
                drv("SourceActive") = cboStatus.SelectedValue
                If txtContactFName.Text = "" Then drv("ContactFName") = System.DBNull.Value Else drv("ContactFName") = txtContactFName.Text
                If txtContactLName.Text = "" Then drv("ContactLName") = System.DBNull.Value Else drv("ContactLName") = txtContactLName.Text
                If txtCountryCode.Text = "" Then drv("CountryCode") = System.DBNull.Value Else drv("CountryCode") = txtCountryCode.Text
                ' A box holding only "()" counts as empty. Otherwise the text is trimmed before it
                ' is stored.
                If txtAreaCode.Text = "()" Or txtAreaCode.Text = "" Then drv("AreaCode") = System.DBNull.Value Else drv("AreaCode") = Trim(txtAreaCode.Text)
                If txtFaxAreaCode.Text = "()" Or txtFaxAreaCode.Text = "" Then drv("FaxAreaCode") = System.DBNull.Value Else drv("FaxAreaCode") = Trim(txtFaxAreaCode.Text)
                ' DataRow lookup by column name falls back to a case-insensitive match, so
                ' "TelePhone" and "telephone" reach the same column when only one such column
                ' exists. The stored number keeps only the output of Utility.OnlyNumeric.
                If txtPhone.Text = "" Then drv("TelePhone") = System.DBNull.Value Else drv("telephone") = Utility.OnlyNumeric(txtPhone.Text)
                If txtPhoneExt.Text = "" Then drv("TelExt") = System.DBNull.Value Else drv("TelExt") = txtPhoneExt.Text
                If txtFax.Text = "" Then drv("Fax") = System.DBNull.Value Else drv("Fax") = Utility.OnlyNumeric(txtFax.Text)
                If txtFaxExt.Text = "" Then drv("FaxExt") = System.DBNull.Value Else drv("FaxExt") = txtFaxExt.Text
                If txtEmail.Text = "" Then drv("Email") = System.DBNull.Value Else drv("Email") = txtEmail.Text
                If rdoTW_UpdateCRS_Yes.Checked Then drv("TW_UpdateCRS") = 1 Else drv("TW_UpdateCRS") = 0

                ' Exiting here skips EndEdit and the database update. Fields already assigned in
                ' this pass are discarded with the row's pending edit.
                If cboRatPrivate.Text = "" Then
                    drv.CancelEdit()
                    MsgBox(m_sMsg_Select_the_RATE_PRIVATE_Option)
                    Exit Sub
                ElseIf cboRatPrivate.Text = "Yes" Then
                    ' Under Option Compare Text, "yes" also matches. Any other non-empty text
                    ' stores False.
                    drv("RatePrivate") = True
                Else
                    drv("RatePrivate") = False
                End If

                ' The tax fields come from form-level fields rather than from controls. The insert
                ' path below sets TaxStatus from cboTax instead and does not write the exemption
                ' fields.
                drv("TaxStatus") = miTaxStatus
                drv("ExemptFixedFee") = miExemptFixedFee
                drv("ExemptFlatTax") = miExemptFlatTax
                drv("RevTaxExemptCodeID") = miRevTaxExemptCode
                drv("SalesTaxExemptCodeID") = miSalesTaxExemptCode
                ' The phone types are always written as integers, with no DBNull case.
                drv("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
                drv("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)
                drv("Remarks") = txtComments.Text
                drv("TaxNumber") = txtTaxNumber.Text
                drv("VATNumber") = txtVATNumber.Text

                If cboDocType.Text = "" Then
                    drv("DocType") = System.DBNull.Value
                Else
                    drv("DocType") = cboDocType.Text
                End If

                ' EndEdit commits the proposed values, so the row is marked Modified and
                ' Globals.Tables.Update sends it.
                drv.EndEdit()

            Next

        ElseIf mSourceCodeID = 0 And txtSource.Text <> "" Then

            ' This branch runs only when no row matched, mSourceCodeID is 0 and the source box has
            ' text. In any other case nothing is changed before the Update call. ValidateData runs
            ' a second time here with the same reset of mValidated.
            ValidateData()
            If mValidated = False Then
                mValidated = True
                Exit Sub
            End If

            ' NewRow only creates a detached row with the table's schema. The table is untouched
            ' until Rows.Add, so an early exit below adds nothing.
            drNewRow = mdtSalesSourceCode.NewRow
            drNewRow("SourceCode") = txtSource.Text
            ' Unlike the edit path, an empty company name is stored as empty text, not DBNull.
            drNewRow("CompanyName") = txtCompany.Text
            If txtAddr1.Text = "" Then
                drNewRow("Addr1") = System.DBNull.Value
            Else
                drNewRow("Addr1") = txtAddr1.Text
            End If
            If txtAddr2.Text = "" Then
                drNewRow("Addr2") = System.DBNull.Value
            Else
                drNewRow("Addr2") = txtAddr2.Text
            End If
            If txtCity.Text = "" Then
                drNewRow("City") = System.DBNull.Value
            Else
                drNewRow("City") = txtCity.Text
            End If
            If txtState.Text = "" Then
                drNewRow("State") = System.DBNull.Value
            Else
                drNewRow("State") = txtState.Text
            End If
            If txtZip.Text = "" Then
                drNewRow("Zip") = System.DBNull.Value
            Else
                drNewRow("Zip") = txtZip.Text
            End If
            ' Whether CountryID is DBNull depends on the combo's text here, not on its value.
            If cboCountry.Text = "" Then
                drNewRow("CountryID") = System.DBNull.Value
            Else
                drNewRow("CountryID") = cboCountry.SelectedValue
            End If
            If txtContactFName.Text = "" Then
                drNewRow("ContactFName") = System.DBNull.Value
            Else
                drNewRow("ContactFName") = txtContactFName.Text
            End If
            If txtContactLName.Text = "" Then
                drNewRow("ContactLName") = System.DBNull.Value
            Else
                drNewRow("ContactLName") = txtContactLName.Text
            End If
            If txtCountryCode.Text = "" Then
                drNewRow("CountryCode") = System.DBNull.Value
            Else
                drNewRow("CountryCode") = txtCountryCode.Text
            End If
            If txtAreaCode.Text = "()" Or txtAreaCode.Text = "" Then
                drNewRow("AreaCode") = System.DBNull.Value
            Else
                ' The area code is stored untrimmed here, while the fax area code below is
                ' trimmed.
                drNewRow("AreaCode") = txtAreaCode.Text
            End If
            If txtFaxAreaCode.Text = "()" Or txtFaxAreaCode.Text = "" Then
                drNewRow("FaxAreaCode") = System.DBNull.Value
            Else
                drNewRow("FaxAreaCode") = Trim(txtFaxAreaCode.Text)
            End If
            If txtPhone.Text = "" Then
                drNewRow("Telephone") = System.DBNull.Value
            Else
                ' RemoveFormatting is used here, whereas the edit path uses Utility.OnlyNumeric.
                drNewRow("Telephone") = RemoveFormatting(txtPhone.Text)
            End If
            If txtPhoneExt.Text = "" Then
                drNewRow("TelExt") = System.DBNull.Value
            Else
                drNewRow("TelExt") = txtPhoneExt.Text
            End If
            If txtFax.Text = "" Then
                drNewRow("fax") = System.DBNull.Value
            Else
                drNewRow("fax") = RemoveFormatting(txtFax.Text)
            End If
            If txtFaxExt.Text = "" Then
                drNewRow("faxext") = System.DBNull.Value
            Else
                drNewRow("faxext") = txtFaxExt.Text
            End If
            If txtEmail.Text = "" Then
                drNewRow("email") = System.DBNull.Value
            Else
                drNewRow("email") = txtEmail.Text
            End If
            ' RateOverride becomes 1 unless "No" is checked, so with neither radio checked it is
            ' 1. The edit path sets 1 only when "Yes" is checked.
            If rdoOverrideNo.Checked Then
                drNewRow("RateOverride") = 0
            Else
                drNewRow("RateOverride") = 1
            End If
            If txtOverrideWkDay.Text = "" Then
                drNewRow("OverrideRateWkDay") = System.DBNull.Value
            Else
                ' The override rates are stored as raw text, and "0" is kept rather than turned
                ' into DBNull as the edit path does.
                drNewRow("OverrideRateWkDay") = txtOverrideWkDay.Text
            End If
            If txtOverrideWkEnd.Text = "" Then
                drNewRow("OverrideRateWkEnd") = System.DBNull.Value
            Else
                drNewRow("OverrideRateWkEnd") = txtOverrideWkEnd.Text
            End If
            ' Only a status value of 1 gives an active source. Every other value stores 0.
            If cboStatus.SelectedValue = 1 Then
                drNewRow("SourceActive") = 1
            Else
                drNewRow("SourceActive") = 0
            End If
            If cboTax.SelectedValue = -1 Then
                drNewRow("TaxStatus") = System.DBNull.Value
            Else
                drNewRow("TaxStatus") = cboTax.SelectedValue
            End If
            If cboDiscountWkDay.SelectedValue = -1 Then
                drNewRow("DiscountCodeWkDayID") = System.DBNull.Value
            Else
                drNewRow("DiscountCodeWkDayID") = cboDiscountWkDay.SelectedValue
            End If
            If cboDiscountWkEnd.SelectedValue = -1 Then
                drNewRow("DiscountCodeWkEndID") = System.DBNull.Value
            Else
                drNewRow("DiscountCodeWkEndID") = cboDiscountWkEnd.SelectedValue
            End If
            If cboMarket.SelectedValue = -1 Then
                drNewRow("MarketSegmentID") = System.DBNull.Value
            Else
                drNewRow("MarketSegmentID") = cboMarket.SelectedValue
            End If

            If cboReferal.SelectedValue = -1 Then
                drNewRow("ReferralCodeID") = System.DBNull.Value
            Else
                drNewRow("ReferralCodeID") = cboReferal.SelectedValue
            End If
            If cboCategoryCode.SelectedValue = -1 Then
                drNewRow("CategoryCodeID") = System.DBNull.Value
            Else
                drNewRow("CategoryCodeID") = cboCategoryCode.SelectedValue
            End If
            ' Exiting here drops the detached new row, and the table stays unchanged.
            If cboRatPrivate.Text = "" Then
                MsgBox(m_sMsg_Select_the_RATE_PRIVATE_Option)
                Exit Sub
            ElseIf cboRatPrivate.Text = "Yes" Then
                drNewRow("RatePrivate") = True
            Else
                drNewRow("RatePrivate") = False
            End If
            drNewRow("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
            drNewRow("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)
            drNewRow("Remarks") = txtComments.Text
            drNewRow("TaxNumber") = txtTaxNumber.Text
            drNewRow("VATNumber") = txtVATNumber.Text

            If cboDocType.Text = "" Then
                drNewRow("DocType") = System.DBNull.Value
            Else
                drNewRow("DocType") = cboDocType.Text
            End If

            ' Rows.Add attaches the row in the Added state, so Update inserts it.
            mdtSalesSourceCode.Rows.Add(drNewRow)
        End If

        Try

            ' AcceptChanges runs only after Update succeeds and marks all rows Unchanged. On
            ' failure, RejectChanges removes Added rows and restores Modified ones to their
            ' original values, so the in-memory table matches its state before the save.
            Globals.Tables.Update(mdtSalesSourceCode)
            mdtSalesSourceCode.AcceptChanges()

        Catch ex As Exception
            ExceptionHandler.CatchError(ex, "add new company code", True)
            mdtSalesSourceCode.RejectChanges()

            MsgBox(ExceptionHandler.Message, , m_sMsg_Can_not_save_company_code)
            Exit Sub

        End Try

        ' The combo list is rebuilt so a new or renamed code appears. The blank entry with ID -1
        ' goes first, and cboSource_SelectedIndexChanged treats that entry as "no source
        ' selected".
        marrSource = Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", "", "", "", "", True)

        marrSource.Insert(0, New ComboArray("", -1))
        cboSource.DataSource = marrSource
        cboSource.DisplayMember = "Description"
        cboSource.ValueMember = "ID"

        mdtSalesSourceCode = Globals.Tables.SalesSourceCode("")

        mdtSalesSourceTotal = Globals.Tables.SalesSourceTotal("order by AcctPeriodID")

        ' After the reload, the first column of the last row is taken as mSourceCodeID, both after
        ' an edit and after an insert. The value stays in mSourceCodeID while the period loop
        ' below runs.
        mSourceCodeID = CInt(mdtSalesSourceCode.Rows(mdtSalesSourceCode.Rows.Count - 1).Item(0))

        ' Each accounting period row sets mAcctPeriodID from its first column before
        ' AddSalesSourceTotals runs, so 12 periods mean 12 calls. mAcctPeriodID is left at the
        ' last period.
        For i = 0 To mdtAccountingPeriod.Rows.Count - 1
            mAcctPeriodID = CInt(mdtAccountingPeriod.Rows(i).Item(0))
            AddSalesSourceTotals()
        Next i

        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        m_bDirty = False
        ' The extra parentheses pass m_FormState as an expression, so ClearSource cannot change
        ' the field even through a ByRef parameter.
        ClearSource((m_FormState))

    End Sub
    ''' <summary>
    ''' Cancel returns to the no-selection state and does not change m_bDirty.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click

        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        ClearSource((m_FormState))

    End Sub
    ''' <summary>
    ''' The button's action depends on m_FormState. iReturn starts as CANCELED, so the form is
    ''' cleared only when OnDelete actually returns DELETED.
    ''' </summary>
    Private Sub pbNew_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbNew_Delete.Click
        Dim iReturn As eDeleteResult = eDeleteResult.CANCELED

        Select Case m_FormState
            ' With nothing selected, the button starts a new entry.
            Case eFormMode.BROWSE_NO_SOURCE_SELECTED
                m_FormState = eFormMode.INSERT
                ClearSource((m_FormState))

            Case eFormMode.BROWSE_SOURCE_SELECTED
                'delete, but only if user has selected a valid code (not --new--)
                If cboSource.SelectedValue <> -1 Then
                    iReturn = OnDelete()
                End If
                If iReturn = eDeleteResult.DELETED Then
                    m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                    ClearSource((m_FormState))
                End If

            ' During an insert, the button abandons the new entry.
            Case eFormMode.INSERT
                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                ClearSource((m_FormState))

            Case eFormMode.UPDATE_SOURCE_SELECTED
                ' If the user answers Yes, the edits are reverted and nothing is deleted. If the
                ' user answers No, or nothing was changed, the code goes on to OnDelete.
                If m_bDirty Then
                    If MsgBox(m_sMsg_Cancel_changes_to & Trim(cboSource.Text) & "?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        CancelAllChanges()
                        Exit Sub
                    End If
                End If

                iReturn = OnDelete()
                If iReturn = eDeleteResult.DELETED Then
                    m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                    ClearSource((m_FormState))
                End If
        End Select

    End Sub
    ''' <summary>
    ''' In both selected states, the controls are reloaded from the data and the state is kept. In
    ''' the insert and no-selection states, the form is cleared to the no-selection state.
    ''' </summary>
    Private Sub CancelAllChanges()

        Select Case m_FormState

            Case Is = eFormMode.BROWSE_SOURCE_SELECTED

                PopulateSource()
                Exit Sub

            Case Is = eFormMode.UPDATE_SOURCE_SELECTED

                PopulateSource()
                Exit Sub

            Case Is = eFormMode.INSERT

                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                ClearSource((m_FormState))
                Exit Sub

            Case Is = eFormMode.BROWSE_NO_SOURCE_SELECTED

                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                ClearSource((m_FormState))
                Exit Sub

        End Select

    End Sub
    ''' <summary>
    ''' The mouse handlers swap the button image between its "_B" variant on entry and its "_G"
    ''' variant on leave. Both come from the "frmSAM_pics" translated image set.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub
    Private Sub pbSave_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
    Private Sub pbCancel_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    Private Sub cboSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSource.SelectedIndexChanged

        ' The mFormLoaded check stops this handler from acting on selection changes made before
        ' the form has finished loading.
        If mFormLoaded Then

            ' The blank first entry yields -1, which clears the form.
            mSourceCodeID = CInt(cboSource.SelectedValue)

            If mSourceCodeID = -1 Then

                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                m_bDirty = False
                ClearSource((m_FormState))
            Else

                m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                m_bDirty = False

                ' The controls are filled first, then the totals are moved, and then the period
                ' warning is refreshed. The warning reads mAcctPeriodID and the current accounting
                ' period position.
                PopulateSource()
                MoveSalesSourceTotals()
                SetNullPeriodWarning()

            End If

        End If

    End Sub
    ''' <summary>
    ''' The warning label appears when the second column of the accounting period row at
    ''' mcmAccountingPeriod's position is DBNull. For example, with mAcctPeriodID 7, {0} in the
    ''' message becomes "7". When mAcctPeriodID is 0, the label is left as it was.
    ''' </summary>
    Private Sub SetNullPeriodWarning()
        If mAcctPeriodID <> 0 Then
            If mdtAccountingPeriod.Rows(mcmAccountingPeriod.Position).Item(1) Is System.Convert.DBNull Then
                lblNullPeriod.Text = String.Format(m_sMsg_0x07102839_Period_0_Not_Set, mAcctPeriodID.ToString)
                lblNullPeriod.Visible = True
            Else
                lblNullPeriod.Visible = False
            End If
        End If

    End Sub
End Class
