' Reacts to user edits on a record-editing form. Key presses that IsModKey accepts, and combo
' selections the user commits, set m_bDirty, put m_FormState into UPDATE_SOURCE_SELECTED and then
' call UpdateSaveCancelButtons. Leaving the postal-code box looks up address, city, state and
' country and can show a picker when there are several matches. Leaving the state box infers the
' country. The phone, fax and country-code boxes move focus or add a dash once enough digits are
' typed. m_bFormHasFocus is tracked by the form's focus events and read by txtState_Leave. Option
' Compare Text makes the = and <> string tests here ignore case.
Option Compare Text

Imports BelroVan.Business
Imports System.ComponentModel

Partial Public Class frmSAMCitLed
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' SelectedValue is an Object, so this is a late-bound compare with -1. While it matches,
    ''' leaving the box sends focus straight back, so the user stays on the account box until
    ''' another value is chosen. DoEvents lets the queued focus change be processed before the
    ''' handler returns.
    ''' </summary>
    Private Sub cboAccount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccount.Leave
        If cboAccount.SelectedValue = -1 Then
            cboAccount.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub


    Private Sub txtContactFName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactFName.Leave
        If Len(Trim(txtContactFName.Text)) > 0 Then
            ' The Mid statement overwrites only the first character, in place, so the rest of the
            ' text keeps its case: "mcDONALD" becomes "McDONALD". The Trim test skips empty or
            ' all-blank text. Text that starts with a space, such as " anna", passes the test but
            ' is left unchanged, because its first character is the space.
            Mid(txtContactFName.Text, 1, 1) = UCase(Mid(txtContactFName.Text, 1, 1))
        End If
    End Sub


    Private Sub txtContactLName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactLName.Leave
        ' Uses the same first-letter rule as the first-name box, on one line.
        If Len(Trim(txtContactLName.Text)) > 0 Then Mid(txtContactLName.Text, 1, 1) = UCase(Mid(txtContactLName.Text, 1, 1))
    End Sub


    ''' <summary>
    ''' Activated and Enter set m_bFormHasFocus to True. Deactivate, FormClosing and Leave set it to
    ''' False. txtState_Leave checks the flag so it does nothing when focus leaves because the whole
    ''' form lost activation.
    ''' </summary>
    Private Sub frmSAMCitLed_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.m_bFormHasFocus = True
    End Sub


    ''' <summary>
    ''' The parameter is declared as CancelEventArgs, but it still handles FormClosing because
    ''' FormClosingEventArgs derives from CancelEventArgs and VB relaxes the delegate signature.
    ''' </summary>
    Private Sub frmSAMCitLed_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.FormClosing
        Me.m_bFormHasFocus = False
    End Sub


    Private Sub frmSAMCitLed_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.m_bFormHasFocus = False
    End Sub


    Private Sub frmSAMCitLed_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Me.m_bFormHasFocus = True
    End Sub


    Private Sub frmSAMCitLed_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.m_bFormHasFocus = False
    End Sub


    ''' <summary>
    ''' Each text-box KeyUp handler below follows the same pattern. When IsModKey accepts the key,
    ''' it marks the record dirty, switches the form mode, and only then refreshes Save/Cancel, so
    ''' the refresh runs after both fields have changed. Keys that IsModKey rejects leave all three
    ''' untouched.
    ''' </summary>
    Private Sub txtCity_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCity.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtAddress1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAddress1.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtAddress2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAddress2.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtBillAddress1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBillAddress1.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtBillAddress2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBillAddress2.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtBillCity_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBillCity.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtBillZip_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBillZip.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtCompany_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCompany.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtContactFName_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtContactFName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtContactLName_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtContactLName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtEmail_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtEmail.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtFaxExt_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFaxExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    ''' <summary>
    ''' The three Allow boxes each have their own handler with the identical dirty-marking block.
    ''' Each box is wired separately through its own Handles clause.
    ''' </summary>
    Private Sub txtAllow1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAllow1.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtAllow2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAllow2.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtAllow3_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAllow3.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtComments_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtComments.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    ''' <summary>
    ''' No IsModKey filter is needed here. WinForms raises SelectionChangeCommitted only for a
    ''' selection the user makes, not for code that assigns SelectedValue. So a country set by the
    ''' zip or state lookups does not reach this path.
    ''' </summary>
    Private Sub cboTerms_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTerms.SelectionChangeCommitted
        'Not IF MOD KEY function all comboxes
        m_bDirty = True
        m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
        Me.UpdateSaveCancelButtons()
    End Sub


    Private Sub cboTaxExempt_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxExempt.SelectionChangeCommitted
        'Not IF MOD KEY function all comboxes
        m_bDirty = True
        m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
        Me.UpdateSaveCancelButtons()
    End Sub


    Private Sub cboStatus_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatus.SelectionChangeCommitted
        'Not IF MOD KEY function all comboxes
        m_bDirty = True
        m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
        Me.UpdateSaveCancelButtons()
    End Sub


    Private Sub cboPrivate_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrivate.SelectionChangeCommitted
        'Not IF MOD KEY function all comboxes
        m_bDirty = True
        m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
        Me.UpdateSaveCancelButtons()
    End Sub


    Private Sub cboMember_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMember.SelectionChangeCommitted
        'Not IF MOD KEY function all comboxes
        m_bDirty = True
        m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
        Me.UpdateSaveCancelButtons()
    End Sub


    Private Sub cboBillCountry_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBillCountry.SelectionChangeCommitted
        'Not IF MOD KEY function all comboxes
        m_bDirty = True
        m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
        Me.UpdateSaveCancelButtons()
    End Sub


    ''' <summary>
    ''' The override, discount, credit-limit and extension boxes mark the record dirty in the same
    ''' way. Their values are not checked here.
    ''' </summary>
    Private Sub txtWkendOverride_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtWkendOverride.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtOverride_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtOverride.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtDiscount_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDiscount.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtCreditLimit_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCreditLimit.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    Private Sub txtPhoneExt_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPhoneExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
    End Sub


    ''' <summary>
    ''' Runs only when the box holds text. A postcode that IsValidUKZip accepts is looked up through
    ''' the UK address source. Any other text goes to the city/state/country lookup.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        If txtZip.TextLength > 0 Then
            Dim dt As DataTable
            If Utility.IsValidUKZip(txtZip.Text) Then
                dt = Utility.GetCityStreetByUKZip(txtZip.Text)
                ' In the UK branch the state box is cleared before the rows are checked, so it
                ' ends up blank even when the lookup returns no rows.
                txtState.Text = ""
                ' The empty Then and ElseIf bodies make a missing table or zero rows do nothing at
                ' all. No fields are filled and focus is not moved to the address box.
                If dt Is Nothing Then : ElseIf dt.Rows.Count = 0 Then : Else
                    If dt.Rows.Count = 1 Then
                        txtAddress1.Text = IIf(CType(dt.Rows(0).Item("Addr1"), String) = "", "", CType(dt.Rows(0).Item("Addr1"), String))
                        txtCity.Text = IIf(CType(dt.Rows(0).Item("City"), String) = "", "", CType(dt.Rows(0).Item("City"), String))
                        txtAddress2.Text = IIf(CType(dt.Rows(0).Item("Addr2"), String) = "", "", CType(dt.Rows(0).Item("Addr2"), String))
                        ' Every UK fill, whether from a single match or a picked row, sets the
                        ' country combo to the fixed value 159.
                        cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        Dim f As Controls.frmSelectZipCityCountry = Nothing
                        Try
                            Dim result As DialogResult
                            f = New Controls.frmSelectZipCityCountry
                            f.DT = dt
                            result = f.ShowDialog()
                            ' A RowNumber of zero or more indexes the row the user picked in dt. A
                            ' negative RowNumber leaves every field as it was. The DialogResult
                            ' stored in result is not consulted.
                            If f.RowNumber >= 0 Then
                                txtAddress1.Text = IIf(CType(dt.Rows(f.RowNumber).Item("Addr1"), String) = "", "", CType(dt.Rows(f.RowNumber).Item("Addr1"), String))
                                txtCity.Text = IIf(CType(dt.Rows(f.RowNumber).Item("City"), String) = "", "", CType(dt.Rows(f.RowNumber).Item("City"), String))
                                txtAddress2.Text = IIf(CType(dt.Rows(f.RowNumber).Item("Addr2"), String) = "", "", CType(dt.Rows(f.RowNumber).Item("Addr2"), String))
                                cboCountry.SelectedValue = 159
                            End If
                            ' The dialog is disposed on the success path and again in the Catch.
                            ' This releases it whether the row copy succeeds or throws. The
                            ' exception text is then shown to the user.
                            f.Dispose()
                        Catch ex As Exception
                            If f IsNot Nothing Then f.Dispose()
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                    ' Focus and a caret at position 0 go to the first address line after any
                    ' non-empty UK lookup, even when the picker was closed without a choice.
                    txtAddress1.Focus()
                    txtAddress1.SelectionStart = 0
                End If
            Else
                ' In this branch the table is used without a Nothing check. One row fills city,
                ' state and country directly. Several rows open the same picker as the UK branch.
                dt = Utility.GetCityStateCountryByZip(txtZip.Text)
                If dt.Rows.Count = 1 Then
                    txtCity.Text = IIf(CType(dt.Rows(0).Item("City"), String) = "", "", CType(dt.Rows(0).Item("City"), String))
                    txtState.Text = IIf(CType(dt.Rows(0).Item("State"), String) = "", "", CType(dt.Rows(0).Item("State"), String))
                    ' A CountryID of zero or less is stored as 0, and a positive one is kept: -1
                    ' becomes 0, 44 stays 44. IIf evaluates both arguments, so the CountryID is
                    ' converted in every case.
                    cboCountry.SelectedValue = IIf(CType(dt.Rows(0).Item("CountryID"), Integer) > 0, CType(dt.Rows(0).Item("CountryID"), Integer), 0)
                ElseIf dt.Rows.Count > 1 Then
                    Dim f As Controls.frmSelectZipCityCountry = Nothing
                    Try
                        Dim result As DialogResult
                        f = New Controls.frmSelectZipCityCountry
                        f.DT = dt
                        result = f.ShowDialog()
                        If f.RowNumber >= 0 Then
                            txtCity.Text = IIf(CType(dt.Rows(f.RowNumber).Item("City"), String) = "", "", CType(dt.Rows(f.RowNumber).Item("City"), String))
                            txtState.Text = IIf(CType(dt.Rows(f.RowNumber).Item("State"), String) = "", "", CType(dt.Rows(f.RowNumber).Item("State"), String))
                            cboCountry.SelectedValue = IIf(CType(dt.Rows(f.RowNumber).Item("CountryID"), Integer) > 0, CType(dt.Rows(f.RowNumber).Item("CountryID"), Integer), 0)
                        End If
                        f.Dispose()
                    Catch ex As Exception
                        If f IsNot Nothing Then f.Dispose()
                        MessageBox.Show(ex.Message)
                    End Try
                End If
                ' In the non-UK branch focus moves to the city box whatever the row count,
                ' including zero.
                txtCity.Focus()
            End If
        End If
    End Sub


    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        ' Skips all of the work when the form has lost focus, for example when the user switches
        ' to another window.
        If Not m_bFormHasFocus Then Exit Sub
        ' The dirty test reads txtState1, not txtState. Any non-empty text there marks the record
        ' dirty on every exit from the state box.
        If txtState1.Text <> "" Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
        ' The country is inferred only when the state box holds non-blank text. A blank state
        ' leaves the country combo as it is.
        If Trim(txtState.Text) <> "" Then
            ' A 7-character postal code that IsValidCanadianZip accepts settles the country at 31.
            ' The method exits early, so the state-based checks below never run for it.
            If txtZip.Text.Length = 7 Then
                If Utility.IsValidCanadianZip(txtZip.Text) Then
                    cboCountry.SelectedValue = 31
                    Exit Sub
                End If
            End If
            ' A state accepted by IsValidCanadianState also gives 31. Otherwise the country
            ' becomes 1 only when no positive country is set. With country 0 the result is 1; with
            ' country 44 it stays 44.
            If Utility.IsValidCanadianState(txtState.Text) Then
                cboCountry.SelectedValue = 31
            ElseIf cboCountry.SelectedValue <= 0 Then
                cboCountry.SelectedValue = 1
            End If
        End If
    End Sub


    Private Sub txtCountryCode_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCountryCode.KeyUp
        ' Auto-advance fires once the trimmed text is exactly three characters and numeric. Typing
        ' "044" moves focus to the next control in tab order, while "04" or "0A4" stays put.
        If Len(Trim(txtCountryCode.Text)) = 3 Then
            If IsNumeric(Trim(txtCountryCode.Text)) Then
                Dim ctlNext As Control = Me.GetNextControl(DirectCast(txtCountryCode, System.Windows.Forms.Control), True)
                If ctlNext.CanFocus Then
                    ctlNext.Focus()
                    ' The dirty marking is nested inside the advance check. Edits that leave the
                    ' code short of three digits, or where the next control cannot take focus, do
                    ' not mark the record dirty here.
                    If IsModKey(e) Then
                        m_bDirty = True
                        m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
                        Me.UpdateSaveCancelButtons()
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub txtAreaCode_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAreaCode.KeyUp
        ' The required length comes from Globals.VM_App.iTelephonePart1, not a fixed number. On a
        ' full numeric code only m_bDirty is set. m_FormState and the Save/Cancel buttons are left
        ' as they are, and no IsModKey check is made.
        If Len(Trim(txtAreaCode.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtAreaCode.Text)) Then
                Dim ctlNext As Control = Me.GetNextControl(DirectCast(txtAreaCode, System.Windows.Forms.Control), True)
                If ctlNext.CanFocus Then
                    ctlNext.Focus()
                    m_bDirty = True
                End If
            End If
        End If
    End Sub


    Private Sub txtPhone_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPhone.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
        ' Or evaluates both tests and needs no short-circuit here. Only Delete and Backspace take
        ' part in the trimming step below.
        If e.KeyValue = Keys.Delete Or e.KeyValue = Keys.Back Then
            ' When a deletion leaves exactly iTelephonePart2 characters, one more is removed and
            ' the caret goes to the end. If that length were 3, backspacing "555-" gives "555",
            ' which is cut to "55". The dash test below then fails, so the dash is not sent back
            ' immediately.
            If Len(Trim(txtPhone.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtPhone.Text = Microsoft.VisualBasic.Left$(txtPhone.Text, Len(txtPhone.Text) - 1)
                txtPhone.Select(txtPhone.TextLength, 0)
            End If
        End If
        ' Reaching exactly iTelephonePart2 numeric characters types a dash through SendKeys, so
        ' "555" becomes "555-". The dash raises its own KeyUp, but "555-" fails the length and
        ' numeric tests, so no second dash follows.
        If Len(Trim(txtPhone.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtPhone.Text)) Then
                SendKeys.Send("-")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Unlike txtAreaCode, this box marks dirty through IsModKey on every key, before the advance
    ''' check. It moves focus once the numeric length equals iTelephonePart1.
    ''' </summary>
    Private Sub txtFaxAreaCode_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFaxAreaCode.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
        If Len(Trim(txtFaxAreaCode.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtFaxAreaCode.Text)) Then
                Dim ctlNext As Control = Me.GetNextControl(DirectCast(txtFaxAreaCode, System.Windows.Forms.Control), True)
                If ctlNext.CanFocus Then ctlNext.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses the same trimming and dash-insertion rules as txtPhone, applied to the fax number.
    ''' </summary>
    Private Sub txtFax_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFax.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
            Me.UpdateSaveCancelButtons()
        End If
        If e.KeyValue = Keys.Delete Or e.KeyValue = Keys.Back Then
            If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtFax.Text = Microsoft.VisualBasic.Left$(txtFax.Text, Len(txtFax.Text) - 1)
                txtFax.Select(txtFax.TextLength, 0)
            End If
        End If
        If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtFax.Text)) Then
                SendKeys.Send("-")
            End If
        End If
    End Sub


End Class
