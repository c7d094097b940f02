' Drives the guest-record form's editing states and its per-control event handlers.
' SetupSourceControls maps an eFormMode value onto the new/remove picture button, the incentive
' grid and the enabled state of the guest fields, then refreshes Save/Cancel. Key handlers on the
' code, phone and fax boxes advance focus or insert a dash, and mark the form dirty through
' m_bDirty and UpdateSaveCancelButtons. Leave handlers capitalise names and fill address, city,
' state and country from the zip or state. Payment handlers swap between a typed account number
' and a combo of stored numbers, and btnView shows a card number only after an encryption-key
' check, a supervisor check and a security log entry. The GDPR buttons delete, back up or export
' the record identified by mGuestHistoryID, and Option Compare Text makes every string =
' comparison in this file case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmSAMGuestP
    Inherits Form

    Private Enum eDeleteResult
        DELETED
        CANCELED
        UNKNOWN_ERROR
    End Enum

    ''' <summary>
    ''' Editing states of the form. m_FormState holds the current one, and SetupSourceControls turns
    ''' each into a control layout. The two BROWSE states differ by whether a guest is chosen, and
    ''' UPDATE_SOURCE_INSERT is the only state that hides the new/remove picture button.
    ''' </summary>
    Private Enum eFormMode
        BROWSE_NO_SOURCE_SELECTED
        BROWSE_SOURCE_SELECTED
        UPDATE_SOURCE_SELECTED
        UPDATE_SOURCE_INSERT
    End Enum


#Region "GUI CONTROLS"

    ''' <summary>
    ''' Applies the control layout for Mode. With no guest selected, the picture button shows the
    ''' 'new' image, the incentive grid is hidden and the guest fields are disabled. The two
    ''' selected states show the 'remove' image and enable the fields, and the insert state hides
    ''' the picture button. UpdateSaveCancelButtons runs last for every mode, so the buttons reflect
    ''' the new layout.
    ''' </summary>
    Private Sub SetupSourceControls(ByVal Mode As eFormMode)

        Select Case Mode
            Case eFormMode.BROWSE_NO_SOURCE_SELECTED
                pbNew_Delete.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbNew_tiny")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True
                grdIncentive.Enabled = False
                grdIncentive.Visible = False
                ' txtGuestFName.Enabled stands in for the whole field group. The block runs only
                ' when the first-name box is currently enabled, so a field toggled on its own
                ' elsewhere keeps its state if the first-name box is already disabled.
                If txtGuestFName.Enabled = True Then
                    txtGuestFName.Enabled = False
                    txtGuestLName.Enabled = False
                    txtEffectiveDate.Enabled = False
                    txtBday.Enabled = False
                    txtAddr1.Enabled = False
                    txtAddr2.Enabled = False
                    txtCity.Enabled = False
                    txtState.Enabled = False
                    txtZip.Enabled = False
                    cboCountry.Enabled = False
                    txtCountryCode.Enabled = False
                    txtAreaCode.Enabled = False
                    txtFaxAreaCode.Enabled = False
                    txtPhone.Enabled = False
                    txtPhoneExt.Enabled = False
                    txtFax.Enabled = False
                    txtFaxExt.Enabled = False
                    txtEmail.Enabled = False
                    cboPayment.Enabled = False
                    txtAccountNumber.Enabled = False
                    ' cboAccNum is disabled here, but none of the enabling branches below touch
                    ' it. Otherwise its enabled state comes only from the payment and
                    ' account-number handlers.
                    cboAccNum.Enabled = False
                    txtExpiration.Enabled = False
                    txtComments.Enabled = False
                    txtFranchiseNumber.Enabled = False
                    txtDriversLicense.Enabled = False
                    txtDriversLicenseState.Enabled = False
                    cboConfPref.Enabled = False
                    chkDoNotMail.Enabled = False
                    chkOptIn.Enabled = False
                    cboTaxStatus.Enabled = False
                    cboMarketSegment.Enabled = False
                    cboSource.Enabled = False
                    cboReferral.Enabled = False
                    cboReason4Stay.Enabled = False
                    cboMailing1.Enabled = False
                    cboMailing2.Enabled = False
                    cboMailing3.Enabled = False
                    cboMailing4.Enabled = False
                    cboGuestType.Enabled = False
                    txtTaxNumber.Enabled = False
                End If
            Case eFormMode.BROWSE_SOURCE_SELECTED
                pbNew_Delete.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRemove")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True
                grdIncentive.Enabled = True
                grdIncentive.Visible = True
                ' The same guard in reverse: fields are enabled only while the first-name box is
                ' still disabled, so switching between two enabled modes leaves every field as it
                ' was.
                If txtGuestFName.Enabled = False Then
                    txtGuestFName.Enabled = True
                    txtGuestLName.Enabled = True
                    txtEffectiveDate.Enabled = True
                    txtBday.Enabled = True
                    txtAddr1.Enabled = True
                    txtAddr2.Enabled = True
                    txtCity.Enabled = True
                    txtState.Enabled = True
                    txtZip.Enabled = True
                    cboCountry.Enabled = True
                    txtCountryCode.Enabled = True
                    txtAreaCode.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtFax.Enabled = True
                    txtFaxExt.Enabled = True
                    txtEmail.Enabled = True
                    cboPayment.Enabled = True
                    ' txtAccountNumber stays disabled in every enabled mode.
                    ' cboPayment_SelectedIndexChanged or cboAccNum_SelectedIndexChanged enable it
                    ' when a payment type or a stored number is chosen.
                    txtAccountNumber.Enabled = False
                    txtExpiration.Enabled = True
                    txtComments.Enabled = True
                    txtFranchiseNumber.Enabled = True
                    txtDriversLicense.Enabled = True
                    txtDriversLicenseState.Enabled = True
                    cboConfPref.Enabled = True
                    chkDoNotMail.Enabled = True
                    chkOptIn.Enabled = True
                    cboTaxStatus.Enabled = True
                    cboMarketSegment.Enabled = True
                    cboSource.Enabled = True
                    cboReferral.Enabled = True
                    cboReason4Stay.Enabled = True
                    cboMailing1.Enabled = True
                    cboMailing2.Enabled = True
                    cboMailing3.Enabled = True
                    cboMailing4.Enabled = True
                    cboGuestType.Enabled = True
                    txtTaxNumber.Enabled = True
                End If
            ' This layout is identical to BROWSE_SOURCE_SELECTED. The two states differ elsewhere;
            ' for example, cboPayment_SelectedIndexChanged shows btnView only in this mode.
            Case eFormMode.UPDATE_SOURCE_SELECTED
                pbNew_Delete.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRemove")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True
                grdIncentive.Enabled = True
                grdIncentive.Visible = True
                If txtGuestFName.Enabled = False Then
                    txtGuestFName.Enabled = True
                    txtGuestLName.Enabled = True
                    txtEffectiveDate.Enabled = True
                    txtBday.Enabled = True
                    txtAddr1.Enabled = True
                    txtAddr2.Enabled = True
                    txtCity.Enabled = True
                    txtState.Enabled = True
                    txtZip.Enabled = True
                    cboCountry.Enabled = True
                    txtCountryCode.Enabled = True
                    txtAreaCode.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtFax.Enabled = True
                    txtFaxExt.Enabled = True
                    txtEmail.Enabled = True
                    cboPayment.Enabled = True
                    txtAccountNumber.Enabled = False
                    txtExpiration.Enabled = True
                    txtComments.Enabled = True
                    txtFranchiseNumber.Enabled = True
                    txtDriversLicense.Enabled = True
                    txtDriversLicenseState.Enabled = True
                    cboConfPref.Enabled = True
                    chkDoNotMail.Enabled = True
                    chkOptIn.Enabled = True
                    cboTaxStatus.Enabled = True
                    cboMarketSegment.Enabled = True
                    cboSource.Enabled = True
                    cboReferral.Enabled = True
                    cboReason4Stay.Enabled = True
                    cboMailing1.Enabled = True
                    cboMailing2.Enabled = True
                    cboMailing3.Enabled = True
                    cboMailing4.Enabled = True
                    cboGuestType.Enabled = True
                    txtTaxNumber.Enabled = True
                End If
            ' Here the picture button is hidden and disabled instead of getting a new image, so
            ' neither the new nor the remove action is offered in this mode. The fields are
            ' enabled as in the selected states.
            Case eFormMode.UPDATE_SOURCE_INSERT
                pbNew_Delete.Visible = False
                pbNew_Delete.Enabled = False
                grdIncentive.Enabled = True
                grdIncentive.Visible = True
                If txtGuestFName.Enabled = False Then
                    txtGuestFName.Enabled = True
                    txtGuestLName.Enabled = True
                    txtEffectiveDate.Enabled = True
                    txtBday.Enabled = True
                    txtAddr1.Enabled = True
                    txtAddr2.Enabled = True
                    txtCity.Enabled = True
                    txtState.Enabled = True
                    txtZip.Enabled = True
                    cboCountry.Enabled = True
                    txtCountryCode.Enabled = True
                    txtAreaCode.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtFax.Enabled = True
                    txtFaxExt.Enabled = True
                    txtEmail.Enabled = True
                    cboPayment.Enabled = True
                    txtAccountNumber.Enabled = False
                    txtExpiration.Enabled = True
                    txtComments.Enabled = True
                    txtFranchiseNumber.Enabled = True
                    txtDriversLicense.Enabled = True
                    txtDriversLicenseState.Enabled = True
                    cboConfPref.Enabled = True
                    chkDoNotMail.Enabled = True
                    chkOptIn.Enabled = True
                    cboTaxStatus.Enabled = True
                    cboMarketSegment.Enabled = True
                    cboSource.Enabled = True
                    cboReferral.Enabled = True
                    cboReason4Stay.Enabled = True
                    cboMailing1.Enabled = True
                    cboMailing2.Enabled = True
                    cboMailing3.Enabled = True
                    cboMailing4.Enabled = True
                    cboGuestType.Enabled = True
                    txtTaxNumber.Enabled = True
                End If
        End Select

        ' This runs after every branch, so the Save and Cancel buttons match the layout just
        ' applied.
        UpdateSaveCancelButtons()

    End Sub

#End Region

#Region "CONTROL EVENTS"

    ' ***************************************************************************
    ' CONDITION: Enter
    ' USE:       Ask the user to select a guest record when none is selected
    ' ***************************************************************************
    Private Sub GroupBox4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox4.Enter
        ' The handler only warns and does not move focus away. Entering the group with no guest
        ' selected shows the message every time.
        If m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED Then
            MsgBox(m_sMsg_Please_select_a_guest_record, MsgBoxStyle.Information)
            Exit Sub
        End If


    End Sub

    ' ***************************************************************************
    ' EVENT: Leave 
    ' USE:   Uppercase text in Control
    ' ***************************************************************************
    Private Sub txtGuestLName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuestLName.Leave
        ' The Trim check skips blank names, but the Mid$ statement replaces the first raw
        ' character. 'smith' becomes 'Smith', while ' smith' keeps its leading space and its first
        ' letter is not capitalised.
        If Len(Trim(txtGuestLName.Text)) > 0 Then
            Mid$(txtGuestLName.Text, 1, 1) = UCase$(Mid$(txtGuestLName.Text, 1, 1))
        End If
    End Sub

    ' ***************************************************************************
    ' EVENT: Leave 
    ' USE:   Uppercase text in Control
    ' ***************************************************************************
    Private Sub txtGuestFName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuestFName.Leave

        ' Same rule as the last-name box: 'anna' becomes 'Anna', while ' anna' is left unchanged
        ' because its first character is the space.
        If Len(Trim(txtGuestFName.Text)) > 0 Then
            Mid$(txtGuestFName.Text, 1, 1) = UCase$(Mid$(txtGuestFName.Text, 1, 1))
        End If
    End Sub

    ' *************************************************************************
    ' CONDITION: Load
    ' USE:       set tab order on Select Index Changed
    ' PARAMS:    Credit card number
    ' *************************************************************************
    Private Sub cboPayment_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPayment.SelectedIndexChanged

        ' The handler does nothing until FormLoaded is set, so filling the combo during load does
        ' not clear the account number or move focus.
        If FormLoaded Then
            If cboPayment.SelectedValue IsNot Nothing Then
                ' Payment value 17 switches to picking a stored account number: the text box is
                ' hidden and disabled, and cboAccNum is shown, enabled and focused.
                If CInt(cboPayment.SelectedValue) = 17 Then
                    txtAccountNumber.Visible = False
                    txtAccountNumber.Enabled = False
                    cboAccNum.Enabled = True
                    cboAccNum.Visible = True
                    cboAccNum.Focus()
                Else
                    ' Any other value returns to a typed number. Value 16 in
                    ' UPDATE_SOURCE_SELECTED also shows btnView; this handler only makes btnView
                    ' visible and never hides it again.
                    If CInt(cboPayment.SelectedValue) = 16 And m_FormState = eFormMode.UPDATE_SOURCE_SELECTED Then
                        btnView.Visible = True
                    End If
                    txtAccountNumber.Visible = True
                    txtAccountNumber.Enabled = True
                    ' Clearing the text and resetting cboAccNum to index 0 drops any number picked
                    ' for the previous payment type. The reset also raises
                    ' cboAccNum_SelectedIndexChanged, which ignores index 0.
                    txtAccountNumber.Text = ""
                    cboAccNum.SelectedIndex = 0
                    cboAccNum.Enabled = False
                    cboAccNum.Visible = False
                End If
            End If
        End If

    End Sub

    ' *************************************************************************
    ' CONDITION:  Select Index Changed
    ' USE:        Allow for alternative formats of credit card number
    ' PARAMS:     Credit card number
    ' *************************************************************************
    Private Sub cboAccNum_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAccNum.SelectedIndexChanged

        If FormLoaded Then
            ' Index 0 is treated as the no-selection entry, so only a real pick copies the number
            ' and switches back to the text box. For example, choosing index 2 puts that entry's
            ' text into txtAccountNumber, stores its SelectedValue in mintCLID and moves focus to
            ' the expiration box.
            If cboAccNum.SelectedIndex > 0 Then
                cboAccNum.Enabled = False
                cboAccNum.Visible = False
                txtAccountNumber.Text = cboAccNum.Text
                txtAccountNumber.Visible = True
                txtAccountNumber.Enabled = True
                mintCLID = CInt(cboAccNum.SelectedValue)
                txtExpiration.Focus()
            End If
        End If
    End Sub
    ' ***************************************************************************
    ' EVENT: Leave 
    ' USE:   Find City/Country based on State
    ' ***************************************************************************
    Private Sub txtState_Leave(sender As Object, e As EventArgs) Handles txtState.Leave
        Dim strState As String

        ' The handler acts only while m_bFormHasFocus is set, so losing focus to another window
        ' does not change the country.
        If m_bFormHasFocus Then

            strState = Trim(txtState.Text)
            ' The country is decided from the zip first, then the state. A 7-character zip that
            ' IsValidCanadianZip accepts sets country 31. Otherwise, a state that
            ' IsValidCanadianState accepts sets 31. Otherwise, country 1 is filled in only when no
            ' country is chosen (value 0 or less), so an existing choice is kept. A zip of any
            ' other length, such as 5 characters, skips the zip test and goes straight to the
            ' state test.
            If Not (strState = "") Then
                If txtZip.Text.Length = 7 Then
                    If Business.Utility.IsValidCanadianZip(txtZip.Text) Then
                        cboCountry.SelectedValue = 31
                    Else
                        If Business.Utility.IsValidCanadianState(txtState.Text) Then
                            cboCountry.SelectedValue = 31
                        Else
                            If cboCountry.SelectedValue <= 0 Then
                                cboCountry.SelectedValue = 1
                            End If
                        End If
                    End If
                Else
                    If Business.Utility.IsValidCanadianState(txtState.Text) Then
                        cboCountry.SelectedValue = 31
                    Else
                        If cboCountry.SelectedValue <= 0 Then
                            cboCountry.SelectedValue = 1
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ' ***************************************************************************
    ' CONDITION: Character added to text
    ' USE:       auto tab after 3 characters entered into Country Code control
    ' PARAMS:    KeyEventArgs 
    ' ***************************************************************************
    Private Sub txtCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountryCode.KeyUp

        ' The length is fixed at 3 here, whereas the area-code boxes read iTelephonePart1. Focus
        ' advances only when all three characters are numeric, so '1a2' stays in the box.
        If Len(Trim(txtCountryCode.Text)) = 3 Then
            If IsNumeric(Trim(txtCountryCode.Text)) Then
                With Me.GetNextControl(txtCountryCode, True)
                    If .CanFocus Then .Focus()
                End With
            End If
        End If

        ' Keys that IsModKey accepts mark the record dirty and refresh Save/Cancel, whether or not
        ' focus moved.
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If

    End Sub

    ' ***************************************************************************
    ' CONDITION: Character added to text
    ' USE:       auto tab after 3 characters entered into Area Code control
    ' PARAMS:    KeyEventArgs 
    ' ***************************************************************************
    Private Sub txtAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyUp

        ' A new VM_App instance supplies the configured phone segment lengths on each key release.
        With New Business.Globals.VM_App
            ' Focus moves to the next control in tab order once the trimmed text reaches
            ' iTelephonePart1 characters and is numeric.
            If Len(Trim(txtAreaCode.Text)) = .iTelephonePart1 Then
                If IsNumeric(Trim(txtAreaCode.Text)) Then
                    With Me.GetNextControl(txtAreaCode, True)
                        If .CanFocus Then .Focus()
                    End With
                End If
            End If

            If IsModKey(e) Then
                m_bDirty = True
                UpdateSaveCancelButtons()
            End If
        End With

    End Sub
    ' ***************************************************************************
    ' CONDITION: Character added to text
    ' USE:       insert "-" after 3 characters entered into Phone control and 
    '            handle backspace, delete key so "-" is placed in correct position
    ' PARAMS:    KeyEventArgs 
    ' ***************************************************************************
    Private Sub txtPhone_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyUp

        With New Business.Globals.VM_App
            ' Backspace/Delete handling must run before the dash check. If iTelephonePart2 is 3
            ' and the box holds '555-', Backspace leaves '555'. This step trims it to '55' so the
            ' check below cannot type the dash straight back, which would otherwise make it
            ' impossible to delete past the dash. The caret is then returned to the end of the
            ' text.
            If e.KeyValue = System.Windows.Forms.Keys.Back Or e.KeyValue = System.Windows.Forms.Keys.Delete Then
                If Len(Trim(txtPhone.Text)) = .iTelephonePart2 Then
                    txtPhone.Text = Microsoft.VisualBasic.Left(txtPhone.Text, Len(txtPhone.Text) - 1)
                    txtPhone.Select(txtPhone.TextLength, 0)
                End If
            End If

            ' When the trimmed text reaches iTelephonePart2 numeric characters, SendKeys types '-'
            ' into the focused box, which is still this one during KeyUp. This gives, for example,
            ' '555-'.
            If Len(Trim(txtPhone.Text)) = .iTelephonePart2 Then
                If IsNumeric(Trim(txtPhone.Text)) Then
                    SendKeys.Send("-")
                End If
            End If

            ' Dirty tracking is separate from formatting, so a key that IsModKey accepts marks the
            ' form dirty even when no dash was inserted.
            If IsModKey(e) Then
                m_bDirty = True
                UpdateSaveCancelButtons()
            End If
        End With

    End Sub

    ' ***************************************************************************
    ' CONDITION: Character added to text
    ' USE:       auto tab after 3 characters entered into Fax Area Code control
    ' PARAMS:    KeyEventArgs 
    ' ***************************************************************************
    Private Sub txtFaxAreaCode_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFaxAreaCode.KeyUp

        ' Same auto-advance rule as txtAreaCode_KeyUp, with iTelephonePart1 as the fax area-code
        ' length.
        With New Business.Globals.VM_App
            If Len(Trim(txtFaxAreaCode.Text)) = .iTelephonePart1 Then
                If IsNumeric(Trim(txtFaxAreaCode.Text)) Then
                    With Me.GetNextControl(txtFaxAreaCode, True)
                        If .CanFocus Then .Focus()
                    End With
                End If
            End If

            If IsModKey(e) Then
                m_bDirty = True
                UpdateSaveCancelButtons()
            End If

        End With

    End Sub

    ' ***************************************************************************
    ' CONDITION: Character added to text
    ' USE:       insert "-" after 3 characters entered into Fax control and 
    '            handle backspace, delete key so "-" is placed in correct position
    ' PARAMS:    KeyEventArgs 
    ' ***************************************************************************
    Private Sub txtFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyUp

        With New Business.Globals.VM_App
            ' Same order as txtPhone_KeyUp: the trim after Backspace/Delete comes first, so a dash
            ' the user deletes is not re-inserted at once by the check below.
            If e.KeyValue = System.Windows.Forms.Keys.Back Or e.KeyValue = System.Windows.Forms.Keys.Delete Then
                If Len(Trim(txtFax.Text)) = .iTelephonePart2 Then
                    txtFax.Text = Microsoft.VisualBasic.Left(txtFax.Text, Len(txtFax.Text) - 1)
                    txtFax.Select(txtFax.TextLength, 0)
                End If
            End If

            If Len(Trim(txtFax.Text)) = .iTelephonePart2 Then
                If IsNumeric(Trim(txtFax.Text)) Then
                    SendKeys.Send("-")
                End If
            End If

            If IsModKey(e) Then
                m_bDirty = True
                UpdateSaveCancelButtons()
            End If
        End With

    End Sub

    ' ***************************************************************************
    ' CONDITION: Leave 
    ' USE:       Find City/State and Country based on Zip/Postal Code
    ' ***************************************************************************
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtZip.Leave
        Dim dt As DataTable
        ' An empty zip does nothing. A zip that IsValidUKZip accepts is looked up for address
        ' lines and city; any other zip is looked up for city, state and country ID.
        If (txtZip.TextLength > 0) Then

            If Business.Utility.IsValidUKZip(txtZip.Text) Then
                dt = Business.Utility.GetCityStreetByUKZip(txtZip.Text)
                ' The UK lookup returns no state, so the state box is cleared before results are
                ' applied, even when no rows come back.
                txtState.Text = ""

                ' With one row, both address lines and the city are filled directly and the
                ' country is set to 159. With several rows, frmSelectZipCityCountry lets the user
                ' pick one, and a negative RowNumber leaves the fields unchanged. Focus goes to
                ' txtAddr1 only when at least one row was found.
                If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                    If dt.Rows.Count = 1 Then
                        txtAddr1.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAddr2.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        Dim f As Controls.frmSelectZipCityCountry = Nothing
                        ' Any exception from the picker or from reading the chosen row is shown in
                        ' a message box instead of leaving the Leave handler. The Finally block
                        ' disposes the dialog on both paths.
                        Try
                            f = New Controls.frmSelectZipCityCountry
                            f.DT = dt
                            f.ShowDialog()

                            If f.RowNumber >= 0 Then
                                txtAddr1.Text = IIf(dt.Rows(f.RowNumber)("Addr1").ToString() = "", "", dt.Rows(f.RowNumber)("Addr1").ToString())
                                txtCity.Text = IIf(dt.Rows(f.RowNumber)("City").ToString() = "", "", dt.Rows(f.RowNumber)("City").ToString())
                                txtAddr2.Text = IIf(dt.Rows(f.RowNumber)("Addr2").ToString() = "", "", dt.Rows(f.RowNumber)("Addr2").ToString())
                                cboCountry.SelectedValue = 159
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        Finally
                            If f IsNot Nothing Then f.Dispose()
                        End Try
                    End If
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                End If
            Else
                dt = Business.Utility.GetCityStateCountryByZip(txtZip.Text)

                ' A single match fills city and state directly. The country gets the row's
                ' CountryID when it is positive, otherwise 0.
                If dt.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    cboCountry.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)
                ElseIf dt.Rows.Count > 1 Then
                    Dim f As Controls.frmSelectZipCityCountry = Nothing
                    Try
                        f = New Controls.frmSelectZipCityCountry
                        f.DT = dt
                        f.ShowDialog()

                        If f.RowNumber >= 0 Then
                            Dim iCountryID As Integer = IIf(IsDBNull(dt.Rows(f.RowNumber)("CountryID")), 0, dt.Rows(f.RowNumber)("CountryID"))
                            txtCity.Text = IIf(dt.Rows(f.RowNumber)("City").ToString() = "", "", dt.Rows(f.RowNumber)("City").ToString())
                            txtState.Text = IIf(dt.Rows(f.RowNumber)("State").ToString() = "", "", dt.Rows(f.RowNumber)("State").ToString())
                            cboCountry.SelectedValue = IIf(iCountryID > 0, iCountryID, 0)
                        End If

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    Finally
                        If f IsNot Nothing Then f.Dispose()
                    End Try
                End If
                ' Focus moves to txtCity whatever the lookup returned, including no rows.
                txtCity.Focus()
            End If

        End If
    End Sub

    ' ***************************************************************************
    ' CONDITION: btnView Click
    ' USE:       View Credit Card Number
    ' PARAMS:    Credit card number
    ' ***************************************************************************
    Private Sub btnView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnView.Click

        ' In training mode the key check is skipped. Otherwise, an empty gstrPrivateDEK ends the
        ' method with the mismatch message, before any supervisor prompt or log entry.
        If Not Business.Globals.VM_App.bTrainingMode Then
            '  Make sure KEY is correct; if not, don't bother
            If gstrPrivateDEK = "" Then
                MsgBox(m_sMsg_Database_encryption_does_not_match_removable_encryption_key & vbNewLine & vbNewLine & m_sMsg_You_will_not_be_able_to_view_Credit_Card_Numbers, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, m_sMsg_Encryption_Key_Mismatch)
                Exit Sub
            End If
        End If

        ' A user who is not a supervisor must pass frmIsSupervisor in supervisor mode. Any result
        ' other than OK disposes the dialog and stops, leaving the number hidden.
        If Not Business.Globals.VM_EmpLogIn.Supervisor Then
            Dim f As New frmIsSupervisor
            f.Mode = frmIsSupervisor.eMode.eSupervisor
            f.txtUsr.Focus()
            f.ShowDialog(Me)

            If f.DialogResult <> Windows.Forms.DialogResult.OK Then
                f.Dispose()
                Exit Sub
            Else
                'security log here
                Business.Utility.SetSecurityLog("View CC#", Business.Globals.VM_EmpLogIn.EmployeeID, f.SupervisorID,
                                                            mGuestHistoryID, True, Business.Utility.eSecLog.ViewCreditCard)
            End If
            f.Dispose()
        Else
            ' A supervisor is logged as both the acting and the approving employee, whereas the
            ' other path logs f.SupervisorID as approver. Both entries use eSecLog.ViewCreditCard
            ' and mGuestHistoryID.
            Business.Utility.SetSecurityLog("View CC#", Business.Globals.VM_EmpLogIn.EmployeeID, Business.Globals.VM_EmpLogIn.EmployeeID,
                                                        mGuestHistoryID, True, Business.Utility.eSecLog.ViewCreditCard)
        End If
        ' Showing the number is a visibility swap: txtAccNum replaces txtAccountNumber. This step
        ' is reached only after a security log entry has been written.
        txtAccNum.Visible = True
        txtAccountNumber.Visible = False
    End Sub

    ' ***************************************************************************
    ' CONDITION: Leave
    ' USE:       Ensure txtEmail is valid email
    ' PARAMS:    Email Text
    ' ***************************************************************************
    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating

        Dim sEmail As String
        sEmail = CType(sender, Windows.Forms.TextBox).Text
        ' An empty address is accepted. An address that IsValidEMail rejects refocuses the box,
        ' shows the message and sets e.Cancel, which keeps focus in txtEmail until the address is
        ' fixed or cleared.
        If Not sEmail = "" Then
            If Not Business.Utility.IsValidEMail(sEmail) = True Then
                CType(sender, Windows.Forms.TextBox).Focus()
                MsgBox(m_sMsg_Invalid_Email_Address, vbInformation)
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    ' **************************************************************************************
    ' CONDITION: Mouse over 
    ' USE:       Turn on boarder when mouse is over the GDPR Delete button
    ' PARAMS:    sender, e
    ' **************************************************************************************
    Private Sub btnGDPRDelete_MouseEnter(sender As Object, e As EventArgs) Handles btnGDPRDelete.MouseEnter
        ' Hovering changes only the caption colour, to RGB(242,189,25); MouseLeave sets it back to
        ' white.
        btnGDPRDelete.ForeColor = Color.FromArgb(242, 189, 25)
    End Sub

    ' **************************************************************************************
    ' CONDITION: Mouse move away from object
    ' USE:       Turn off boarder when mouse is moved away from the GDPR Delete button
    ' PARAMS:    sender, e
    ' **************************************************************************************
    Private Sub btnGDPRDelete_MouseLeave(sender As Object, e As EventArgs) Handles btnGDPRDelete.MouseLeave
        btnGDPRDelete.ForeColor = Color.White
    End Sub

    ' **************************************************************************************
    ' CONDITION: Mouse over 
    ' USE:       Turn on boarder when mouse is over the GDPR export button
    ' PARAMS:    sender, e
    ' **************************************************************************************
    Private Sub btnGDPRExport_MouseEnter(sender As Object, e As EventArgs) Handles btnGDPRExport.MouseEnter
        ' Same hover colour as the delete button; MouseLeave below restores white.
        btnGDPRExport.ForeColor = Color.FromArgb(242, 189, 25)
    End Sub

    ' **************************************************************************************
    ' CONDITION: Mouse move away from object
    ' USE:       Turn off boarder when mouse is moved away from the GDPR export button
    ' PARAMS:    sender, e
    ' **************************************************************************************
    Private Sub btnGDPRExport_MouseLeave(sender As Object, e As EventArgs) Handles btnGDPRExport.MouseLeave
        btnGDPRExport.ForeColor = Color.White
    End Sub

    ' *************************************************************************************
    ' CONDITION: Click
    ' USE:       Delete record in table with GDPR rules
    ' PARAMS:    sender, e
    ' *************************************************************************************
    Private Sub btnGDPRDelete_Click(sender As Object, e As EventArgs) Handles btnGDPRDelete.Click
        Dim dtDate As DateTime
        Dim strTimeStamp As String
        Dim strBkupName As String

        ' Business.GDPR.AllowDelete decides whether this guest history record may be deleted. When
        ' it refuses, only the unable-to-delete message is shown.
        If Business.GDPR.AllowDelete(mGuestHistoryID) Then

            ' DefaultButton2 makes No the default, so pressing Enter cancels the irreversible
            ' delete.
            Dim msgReply As MsgBoxResult = MsgBox(m_sMsg_GDPR_Cannot_be_reversed, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If msgReply = MsgBoxResult.Yes Then

                'Delete guest record
                Business.GDPR.DeleteByGuestHistoryID(mGuestHistoryID)

                ' The backup prompt comes after the deletion, so a backup taken here already
                ' excludes the deleted guest. Declining skips the backup, but the deletion stands.
                Dim backupReply As MsgBoxResult = MsgBox(m_sMsg_GDPR_create_backup, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                If backupReply = MsgBoxResult.Yes Then

                    dtDate = Business.Utility.AccountingTimeStamp()
                    ' The name joins the accounting date, with slashes replaced by underscores, to
                    ' the current clock time as zero-padded hhmmss. For example, hour 9, minute 5,
                    ' second 30 gives '090530'. The date part comes from AccountingTimeStamp and
                    ' the time part from Now.
                    strTimeStamp = dtDate.ToShortDateString.Replace("/", "_") & "_" & CStr(Now.Hour).PadLeft(2, "0"c) & CStr(Now.Minute).PadLeft(2, "0"c) & CStr(Now.Second).PadLeft(2, "0"c)

                    ' strBkupName starts as Nothing, which VB string concatenation treats as
                    ' empty, so the name is 'GDPR_VM_' followed by the timestamp and '.dbk'.
                    strBkupName += "GDPR_VM_" & strTimeStamp & ".dbk"
                    Cursor.Current = Cursors.WaitCursor
                    ' The wait cursor is shown for the length of the backup, which writes the file
                    ' into VM_BackupDir under the name built above.
                    Business.NightAudit.BackupDatabase(Business.Utility.VM_BackupDir() & strBkupName, True, False)
                    Cursor.Current = Cursors.Default
                    MsgBox(m_sMsg_Backup_Complete)
                End If
            End If
        Else
            MsgBox(m_sMsg_Unable_to_GDPR_delete)
        End If
    End Sub

    ' ****************************************************************************************
    ' CONDITION: Click
    ' USE:       Export the record in export table that has the guest history id selected
    ' PARAMS:    sender, e
    ' ****************************************************************************************
    Private Sub btnGDPRExport_Click(sender As Object, e As EventArgs) Handles btnGDPRExport.Click
        ' The CSV path is built from VM_SharePath, a Reports folder and the guest history ID. For
        ' example, ID 42 gives a file ending in 'Reports\GDPR_GuestHistory_42.csv', and exporting
        ' the same ID again targets the same file name.
        Dim filePath As String = Business.Utility.VM_SharePath() & "Reports" & "\" & "GDPR_GuestHistory_" & mGuestHistoryID.ToString & ".csv"
        Business.GDPR.ExportGuestHistoryByID(mGuestHistoryID, filePath)
        ' The message shows the full path so the user can find the exported file.
        MsgBox(m_sMsg_Record_Exported_to & filePath)
    End Sub

#End Region

End Class
