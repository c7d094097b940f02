' Saves, validates and navigates travel agent records on this form, using the shared
' mdtTravelAgent table. The Save, Cancel and New/Delete buttons and the IATA combo drive a small
' state machine held in m_FormState, and each state change is followed by ClearAgent so the
' controls match it. SaveAgent first calls ValidateData, which reports failure through the shared
' mValidated flag. It then either edits the row whose TravelAgentID equals mTravelAgentID or, in
' insert mode, adds a new row. After that it reloads the tables and returns to browse mode with no
' agent selected. Option Compare Text makes string comparisons such as the blank checks below
' case-insensitive.
Option Compare Text
Imports BelroVan.Shared.Contracts
Partial Public Class frmSAMTraAgt
    Inherits System.Windows.Forms.Form

#Region "Variables"


#End Region

    ''' <summary>
    ''' Copies every control on the form into a travel agent row, writes the table back through
    ''' Globals.Tables.Update, then reloads the data and resets the screen. Optional text fields are
    ''' trimmed, and a blank field is stored as DBNull rather than an empty string.
    ''' </summary>
    Private Sub SaveAgent()
        Dim drNew As DataRow
        Dim intCount As Integer
        'Validate entries
        Me.Validate()
        ' ValidateData sets mValidated to False only when a check fails, so the flag is put back
        ' to True before leaving. Without that reset, every later save would stop here even after
        ' the user corrected the field.
        ValidateData()
        If mValidated = False Then
            mValidated = True
            Exit Sub
        End If


        ' Finds the edited agent by a linear scan on TravelAgentID. Only a matching row is
        ' written, and Exit For stops after the first match.
        For intCount = 0 To mdtTravelAgent.Rows.Count - 1
            If CInt(mdtTravelAgent.Rows(intCount).Item("TravelAgentID")) = mTravelAgentID Then
                ' Moves the form's binding position to this row, so controls bound to
                ' mdtTravelAgent show the record being saved.
                Me.BindingContext.Item(mdtTravelAgent).Position = intCount
                mdtTravelAgent.Rows(intCount).Item("IATA") = Trim(cboIATA.Text)
                mdtTravelAgent.Rows(intCount).Item("AgencyName") = Trim(txtAgency.Text)
                mdtTravelAgent.Rows(intCount).Item("Addr1") = Trim(txtAddr1.Text)
                If txtAddr2.Text = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("Addr2") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("Addr2") = Trim(txtAddr2.Text)
                End If
                If txtCity.Text = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("City") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("City") = Trim(txtCity.Text)
                End If
                If txtState.Text = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("State") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("State") = Trim(txtState.Text)
                End If
                If txtZip.Text = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("Zip") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("Zip") = Trim(txtZip.Text)
                End If
                ' A SelectedValue of -1 marks the blank country entry and is stored as DBNull.
                If cboCountry.SelectedValue = -1 Then
                    mdtTravelAgent.Rows(intCount).Item("CountryID") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("CountryID") = cboCountry.SelectedValue
                End If
                If txtFedID.Text = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("FedID") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("FedID") = Trim(txtFedID.Text)
                End If
                If txtTaxNumber.Text = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("TaxNumber") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("TaxNumber") = Trim(txtTaxNumber.Text)
                End If
                If txtVATNumber.Text = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("VATNumber") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("VATNumber") = Trim(txtVATNumber.Text)
                End If

                ' The 1099 flag is stored as 1 or 0 from the Yes radio button, so anything other
                ' than Yes counts as 0.
                If rdo1099Yes.Checked = True Then
                    mdtTravelAgent.Rows(intCount).Item("Form1099") = 1
                Else
                    mdtTravelAgent.Rows(intCount).Item("Form1099") = 0
                End If
                ' Index 0 is the empty source entry, so only a real selection is saved as the
                ' source code ID.
                If cboSource.SelectedIndex > 0 Then
                    mdtTravelAgent.Rows(intCount).Item("TASourceCodeID") = cboSource.SelectedValue
                Else
                    mdtTravelAgent.Rows(intCount).Item("TASourceCodeID") = DBNull.Value
                End If

                If Trim(txtContactFName.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("ContactFName") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("ContactFName") = Trim(txtContactFName.Text)
                End If

                If Trim(txtContactLName.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("ContactLName") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("ContactLName") = Trim(txtContactLName.Text)
                End If
                If Trim(txtCountryCode.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("CountryCode") = DBNull.Value
                Else
                    ' A non-numeric country code is skipped, which leaves the value already in the
                    ' row unchanged instead of raising an error.
                    If IsNumeric(Trim(txtCountryCode.Text)) Then
                        mdtTravelAgent.Rows(intCount).Item("CountryCode") = CInt(txtCountryCode.Text)
                    End If
                End If

                If Trim(txtAreaCode.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("AreaCode") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("AreaCode") = Trim(txtAreaCode.Text)
                End If

                If Trim(txtFaxAreaCode.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("FaxAreaCode") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("FaxAreaCode") = Trim(txtFaxAreaCode.Text)
                End If
                If Trim(txtPhone.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("Telephone") = DBNull.Value
                Else
                    ' Phone and fax numbers go through Business.Utility.OnlyNumeric instead of
                    ' Trim before they are stored.
                    mdtTravelAgent.Rows(intCount).Item("Telephone") = Business.Utility.OnlyNumeric(txtPhone.Text)
                End If
                If Trim(txtPhoneExt.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("TelExt") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("TelExt") = txtPhoneExt.Text
                End If
                If Trim(txtFax.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("Fax") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("Fax") = Business.Utility.OnlyNumeric(txtFax.Text)
                End If
                If Trim(txtFaxExt.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("FaxExt") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("FaxExt") = Trim(txtFaxExt.Text)
                End If

                If Trim(txtEmail.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("Email") = DBNull.Value
                Else
                    mdtTravelAgent.Rows(intCount).Item("Email") = Trim(txtEmail.Text)
                End If

                ' A blank commission is saved as 0. ValidateData allows a blank commission only
                ' for the non-commissionable type, so for example a NonComm agent with an empty
                ' box is stored with Commission = 0.
                If Trim(txtCommission.Text) = String.Empty Then
                    mdtTravelAgent.Rows(intCount).Item("Commission") = 0
                Else
                    mdtTravelAgent.Rows(intCount).Item("Commission") = CDec(Trim(txtCommission.Text))
                End If
                If rdoEnableYes.Checked = True Then
                    mdtTravelAgent.Rows(intCount).Item("EnableTAIncentive") = 1
                Else
                    mdtTravelAgent.Rows(intCount).Item("EnableTAIncentive") = 0
                End If

                ' The agent type is coded from the radio buttons: Regular is 1, NonComm is 2,
                ' PrePaidComm is 3 and InHouseSales is 4. If none is checked, the column keeps its
                ' old value.
                If rdoRegular.Checked = True Then
                    mdtTravelAgent.Rows(intCount).Item("TravelAgentTypeID") = 1
                ElseIf rdoNonComm.Checked = True Then
                    mdtTravelAgent.Rows(intCount).Item("TravelAgentTypeID") = 2
                ElseIf rdoPrePaidComm.Checked = True Then
                    mdtTravelAgent.Rows(intCount).Item("TravelAgentTypeID") = 3
                ElseIf rdoInHouseSales.Checked = True Then
                    mdtTravelAgent.Rows(intCount).Item("TravelAgentTypeID") = 4
                End If

                mdtTravelAgent.Rows(intCount).Item("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
                mdtTravelAgent.Rows(intCount).Item("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)
                mdtTravelAgent.Rows(intCount).Item("Remarks") = txtComments.Text

                ' The table is written back to storage, then AcceptChanges marks its rows as
                ' unchanged so the saved edits are not treated as pending on a later update.
                BelroVan.Business.Globals.Tables.Update(mdtTravelAgent)
                mdtTravelAgent.AcceptChanges()


                Exit For


            End If
        Next

        ' Insert path. It runs only when no agent is loaded (mTravelAgentID = 0) and an IATA
        ' number was typed into txtIATA, not chosen in cboIATA.
        If mTravelAgentID = 0 And Not Trim(txtIATA.Text) = String.Empty Then
            drNew = mdtTravelAgent.NewRow()
            drNew.Item("IATA") = Trim(txtIATA.Text)
            drNew.Item("AgencyName") = Trim(txtAgency.Text)
            drNew.Item("Addr1") = Trim(txtAddr1.Text)
            If Trim(txtAddr2.Text) = String.Empty Then
                drNew.Item("Addr2") = DBNull.Value
            Else
                drNew.Item("Addr2") = Trim(txtAddr2.Text)
            End If
            If Trim(txtCity.Text) = String.Empty Then
                drNew.Item("City") = DBNull.Value
            Else
                drNew.Item("City") = Trim(txtCity.Text)
            End If
            If Trim(txtState.Text) = String.Empty Then
                drNew.Item("State") = DBNull.Value
            Else
                drNew.Item("State") = Trim(txtState.Text)
            End If
            If Trim(txtZip.Text) = String.Empty Then
                drNew.Item("Zip") = DBNull.Value
            Else
                drNew.Item("Zip") = Trim(txtZip.Text)
            End If
            ' Same -1 convention for "no country" as in the update path.
            If cboCountry.SelectedValue = -1 Then
                drNew.Item("CountryID") = DBNull.Value
            Else
                drNew.Item("CountryID") = cboCountry.SelectedValue
            End If
            If Trim(txtFedID.Text) = String.Empty Then
                drNew.Item("FedID") = DBNull.Value
            Else
                drNew.Item("FedID") = Trim(txtFedID.Text)
            End If

            If Trim(txtTaxNumber.Text) = String.Empty Then
                drNew.Item("TaxNumber") = DBNull.Value
            Else
                drNew.Item("TaxNumber") = Trim(txtTaxNumber.Text)
            End If

            If Trim(txtVATNumber.Text) = String.Empty Then
                drNew.Item("VATNumber") = DBNull.Value
            Else
                drNew.Item("VATNumber") = Trim(txtVATNumber.Text)
            End If

            If rdo1099Yes.Checked = True Then
                drNew.Item("Form1099") = 1
            Else
                drNew.Item("Form1099") = 0
            End If
            ' For new rows, the source is tested by SelectedValue -1 rather than by SelectedIndex
            ' as in the update path.
            If cboSource.SelectedValue <> -1 Then
                drNew.Item("TASourceCodeID") = cboSource.SelectedValue
            Else
                drNew.Item("TASourceCodeID") = DBNull.Value
            End If

            If Trim(txtContactFName.Text) = String.Empty Then
                drNew.Item("ContactFName") = DBNull.Value
            Else
                drNew.Item("ContactFName") = Trim(txtContactFName.Text)
            End If

            If Trim(txtContactLName.Text) = String.Empty Then
                drNew.Item("ContactLName") = DBNull.Value
            Else
                drNew.Item("ContactLName") = Trim(txtContactLName.Text)
            End If
            If Trim(txtCountryCode.Text) = String.Empty Then
                drNew.Item("CountryCode") = DBNull.Value
            Else
                ' For new rows the country code is stored as trimmed text, without the numeric
                ' check used when updating.
                drNew.Item("CountryCode") = Trim(txtCountryCode.Text)
            End If

            If Trim(txtAreaCode.Text) = String.Empty Then
                drNew.Item("AreaCode") = DBNull.Value
            Else
                drNew.Item("AreaCode") = Trim(txtAreaCode.Text)
            End If

            If Trim(txtFaxAreaCode.Text) = String.Empty Then
                drNew.Item("FaxAreaCode") = DBNull.Value
            Else
                drNew.Item("FaxAreaCode") = Trim(txtFaxAreaCode.Text)
            End If
            If Trim(txtPhone.Text) = String.Empty Then
                drNew.Item("Telephone") = DBNull.Value
            Else
                drNew.Item("Telephone") = Business.Utility.OnlyNumeric(txtPhone.Text)
            End If
            If Trim(txtPhoneExt.Text) = String.Empty Then
                drNew.Item("TelExt") = DBNull.Value
            Else
                drNew.Item("TelExt") = Trim(txtPhoneExt.Text)
            End If
            If Trim(txtFax.Text) = String.Empty Then
                drNew.Item("Fax") = DBNull.Value
            Else
                drNew.Item("Fax") = Business.Utility.OnlyNumeric(txtFax.Text)
            End If
            If Trim(txtFaxExt.Text) = String.Empty Then
                drNew.Item("faxext") = DBNull.Value
            Else
                drNew.Item("faxext") = Trim(txtFaxExt.Text)
            End If

            If Trim(txtEmail.Text) = String.Empty Then
                drNew.Item("email") = DBNull.Value
            Else
                drNew.Item("email") = Trim(txtEmail.Text)
            End If

            If rdoRegular.Checked = True Then
                drNew.Item("TravelAgentTypeID") = 1
            ElseIf rdoNonComm.Checked = True Then
                drNew.Item("TravelAgentTypeID") = 2
            ElseIf rdoPrePaidComm.Checked = True Then
                drNew.Item("TravelAgentTypeID") = 3
            ElseIf rdoInHouseSales.Checked = True Then
                drNew.Item("TravelAgentTypeID") = 4
            End If

            If Trim(txtCommission.Text) = String.Empty Then
                drNew.Item("Commission") = 0
            Else
                ' Commission is stored as the trimmed text and left to the column's type for
                ' conversion.
                drNew.Item("Commission") = Trim(txtCommission.Text)
            End If

            If rdoEnableYes.Checked = True Then
                drNew.Item("EnableTAIncentive") = 1
            Else
                drNew.Item("EnableTAIncentive") = 0
            End If

            ' New rows get fixed phone type IDs of 0 and 1, not the values chosen in cboPhoneType1
            ' and cboPhoneType2.
            drNew.Item("PhoneTypeID1") = 0
            drNew.Item("PhoneTypeID2") = 1
            drNew.Item("Remarks") = Trim(txtComments.Text)
            ' The row must be added to the table before Update, otherwise the insert is not part
            ' of the changes written back.
            mdtTravelAgent.Rows.Add(drNew)
            BelroVan.Business.Globals.Tables.Update(mdtTravelAgent)
            mdtTravelAgent.AcceptChanges()
            'Update combo
            marrAgents = Business.Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
            ' Puts an empty entry with ID -1 at the top of the list. Every "-1 means no agent"
            ' test on cboIATA in this form depends on that entry.
            marrAgents.Insert(0, New Business.ComboArray(String.Empty, -1))
            cboIATA.DataSource = marrAgents
            cboIATA.DisplayMember = "Description"
            cboIATA.ValueMember = "ID"
        End If
        'Set mode
        mdtTravelAgent = BelroVan.Business.Globals.Tables.TravelAgent("")
        mdtTravelAgentStatistic = BelroVan.Business.Globals.Tables.TravelAgentStatistic("order by AcctPeriodID")

        ' Every save that passes validation ends in browse mode with no agent selected and the
        ' dirty flag cleared, and ClearAgent resets the controls to match.
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        m_bDirty = False
        ClearAgent(m_FormState)




    End Sub

    ''' <summary>
    ''' The Save button simply delegates to SaveAgent.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        SaveAgent()
    End Sub

    ''' <summary>
    ''' Cancel always drops back to browse mode with no agent selected, discarding whatever the
    ''' controls hold.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        'Cancel or clear screen if no source chosen.
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        ClearAgent(m_FormState)
    End Sub
    ''' <summary>
    ''' One button acts as New, Delete or Clear depending on m_FormState. From empty browse it
    ''' starts an insert. With an agent selected it deletes. During an insert it clears the screen.
    ''' During an update it first offers to cancel the changes.
    ''' </summary>
    Private Sub pbNew_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbNew_Delete.Click
        Dim lDeleteResult As eDeleteResult = eDeleteResult.CANCELED
        Select Case m_FormState
            Case eFormMode.BROWSE_NO_SOURCE_SELECTED
                'Move to insert a new agent
                m_FormState = eFormMode.INSERT
                ClearAgent(m_FormState)
            Case eFormMode.BROWSE_SOURCE_SELECTED
                ' Deletion is only attempted for a real agent, never for the -1 blank entry.
                If cboIATA.SelectedValue <> -1 Then
                    'Delete whole agent
                    lDeleteResult = OnDelete()
                End If
                ' The screen is reset only when OnDelete reports DELETED. A canceled delete leaves
                ' the agent shown.
                If lDeleteResult = eDeleteResult.DELETED Then
                    m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                    ClearAgent(m_FormState)
                End If
            Case eFormMode.INSERT
                'Clear screen
                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                ClearAgent(m_FormState)
            Case eFormMode.UPDATE_SOURCE_SELECTED
                ' In update mode a confirmed cancel restores the agent's saved values first.
                ' OnDelete is then called whether or not the user confirmed.
                If cboIATA.SelectedValue <> -1 Then
                    If MsgBox(m_sMsg_Cancel_changes_to & Trim(cboIATA.Text), MsgBoxStyle.Information + MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        'Reset last agent details, controls etc
                        CancelAllChanges()
                    End If
                    'Delete whole agent
                    lDeleteResult = OnDelete()
                End If
                If lDeleteResult = eDeleteResult.DELETED Then
                    m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                    ClearAgent(m_FormState)
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Reloads the current agent from the table by clearing in BROWSE_SOURCE_SELECTED mode and then
    ''' restoring the remembered combo index. If the clear moved the selection, restoring the index
    ''' raises SelectedIndexChanged, which repopulates the agent.
    ''' </summary>
    Private Sub CancelAllChanges()
        Dim TempAgentIndex As Integer
        TempAgentIndex = cboIATA.SelectedIndex
        m_FormState = eFormMode.BROWSE_SOURCE_SELECTED
        ClearAgent(m_FormState)
        cboIATA.SelectedIndex = TempAgentIndex
    End Sub
    ''' <summary>
    ''' Hover effect: the Save image switches between the translated "_B" variant on enter and the
    ''' "_G" variant on leave.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub
    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub
    ''' <summary>
    ''' The same hover swap, for the Cancel button.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    ''' <summary>
    ''' Loads the chosen agent into the form. The FormLoaded guard stops combo binding during form
    ''' load from triggering this.
    ''' </summary>
    Private Sub cboIATA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIATA.SelectedIndexChanged
        If FormLoaded Then

            ' The selected ID becomes mTravelAgentID, which SaveAgent later uses to find the row
            ' to update.
            mTravelAgentID = cboIATA.SelectedValue

            If cboIATA.SelectedValue = -1 Then
                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                ClearAgent(m_FormState)
            Else
                m_FormState = eFormMode.BROWSE_SOURCE_SELECTED
                pbNew_Delete.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                ' The agent is populated first, then its statistics, and the period warning comes
                ' last because it reads mAcctPeriodID and the accounting-period position.
                PopulateAgent()
                MoveTravelAgentStatistics()
                SetNullPeriodWarning()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows a warning label when the current accounting period row has DBNull in column 1. For
    ''' example, with mAcctPeriodID = 5 it reads "Period 5 Not Set". When mAcctPeriodID is 0 the
    ''' label is left as it is.
    ''' </summary>
    Private Sub SetNullPeriodWarning()
        If Not mAcctPeriodID = 0 Then
            If mdtAccountingPeriod.Rows(mcmAccountingPeriod.Position).Item(1) Is DBNull.Value Then
                lblNullPeriod.Text = "Period " & mAcctPeriodID.ToString & " Not Set"
                lblNullPeriod.Visible = True
            Else
                lblNullPeriod.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the required fields in a fixed order and stops at the first failure: IATA, then
    ''' agency name, then address 1, then commission, then phone. On failure it shows a message,
    ''' sets mValidated to False and moves focus to the offending control.
    ''' </summary>
    Private Sub ValidateData()
        ' During an insert the IATA number comes from txtIATA. Otherwise it must be the text shown
        ' in cboIATA.
        If m_FormState = eFormMode.INSERT Then
            If txtIATA.Text = "" Then
                MsgBox(m_sMsg_IATA_number_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
                mValidated = False
                txtIATA.Focus()
                Exit Sub
            End If
        Else
            If cboIATA.Text = "" Then
                MsgBox(m_sMsg_IATA_number_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
                mValidated = False
                cboIATA.Focus()
                Exit Sub
            End If
        End If
        If txtAgency.Text = "" Then
            MsgBox(m_sMsg_Agency_name_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            txtAgency.Focus()
            Exit Sub
        End If
        If txtAddr1.Text = "" Then
            MsgBox(m_sMsg_Address_1_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            txtAddr1.Focus()
            Exit Sub
        End If
        ' Commission may be left blank only when the agent type is non-commissionable.
        If txtCommission.Text = "" Then
            If rdoNonComm.Checked = False Then
                MsgBox(m_sMsg_Commission_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
                mValidated = False
                txtCommission.Focus()
                Exit Sub
            End If
        End If
        ' Both the phone number and the area code are required. A blank area code alone still
        ' fails, and focus still goes to txtPhone.
        If Trim(txtPhone.Text) = "" OrElse Trim(txtAreaCode.Text) = "" Then
            MsgBox(m_sMsg_Phone_may_not_be_blank, MsgBoxStyle.OkOnly, "")
            mValidated = False
            txtPhone.Focus()
            Exit Sub
        End If
    End Sub

End Class
