' Builds a new group-history row from the form's contact, address and booking fields, and resets
' the form to a blank new-group state. AddNewGroupHistory only acts when mbNewGroup is set. It
' fills a detached row of the GuestHistory table in mdsFroResGro and adds it only after every
' check passes. ClearTextBoxes empties the controls and resets the module flags, IDs and command
' list that the rest of the form reads. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Shared.Contracts.CommandHandlers
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Messaging
Imports BelroVan.Business.Events
Imports System.Linq
Imports BelroVan.Shared.Common.Messaging
Imports BelroVan.Shared.Contracts.Handlers
Imports BelroVan.Shared.Common.Utilities.Extensions
Imports BelroVan.Shared.Contracts.Commands
Imports ElectronicLocks.Common
Imports BelroVan.Business.Commands
Imports BelroVan.Business.CommandHandlers
Imports BelroVan.Business.Games.Constant

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Controls "

#End Region

#Region " Private Methods "

    Private Sub AddNewGroupHistory()
        Dim iRow As DataRow
        ' Strips non-digits, then keeps only as many leading digits as the two configured
        ' telephone parts allow. For example, if the parts total 7, "555-123-4567" becomes
        ' "5551234567" and then "5551234". This value is used only when the telephone box is not
        ' blank.
        Dim strTelephone As String = Strings.Left(Utility.OnlyNumeric(txtTelephone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
        Dim strFax As String = Strings.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)

        ' The row from NewRow stays detached until Rows.Add at the end. Any Exit Sub or exception
        ' before that drops it without touching the table.
        If mbNewGroup Then
            iRow = mdsFroResGro.Tables("GuestHistory").NewRow

            ' Group name, contact last name and contact first name are required. Each blank one
            ' shows a message and stops, in that order, so only the first missing field is
            ' reported.
            If txtGroupName.Text <> "" Then
                iRow("GroupName") = txtGroupName.Text
            Else
                MsgBox(m_sMsg_Please_enter_the_Group_Na & "...", MsgBoxStyle.Information)
                Exit Sub
            End If

            If txtContactLName.Text <> "" Then
                iRow("LastName") = txtContactLName.Text
            Else
                MsgBox(m_sMsg_Please_enter_the_Contact_Last & "...", MsgBoxStyle.Information)
                Exit Sub
            End If

            If txtContactFName.Text <> "" Then
                iRow("FirstName") = txtContactFName.Text
            Else
                MsgBox(m_sMsg_Please_enter_the_Contact_First & "...", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Optional text fields are written only when non-blank. Blank fields leave the column
            ' at its table default rather than storing an empty string.
            If txtAdd1.Text <> "" Then
                iRow("Addr1") = txtAdd1.Text
            End If
            If txtAdd2.Text <> "" Then
                iRow("Addr2") = txtAdd2.Text
            End If
            If txtCity.Text <> "" Then
                iRow("City") = txtCity.Text
            End If
            If txtState.Text <> "" Then
                iRow("State") = txtState.Text
            End If
            If txtZip.Text <> "" Then
                iRow("Zip") = txtZip.Text
            End If
            ' The country is tested by its displayed text, but the stored value is the selected
            ' key converted to Integer.
            If cboCountry.Text <> "" Then
                iRow("CountryID") = CType(cboCountry.SelectedValue, Integer)
            End If
            If txtCountryCode.Text <> "" Then
                iRow("CountryCode") = txtCountryCode.Text
            End If
            If txtAreaCode.Text <> "" Then
                iRow("AreaCode") = txtAreaCode.Text
            End If
            If txtTelephone.Text <> "" Then
                iRow("Telephone") = strTelephone
            End If
            If txtFax.Text <> "" Then
                iRow("Fax") = strFax
            End If
            If txtEmail.Text <> "" Then
                iRow("Email") = txtEmail.Text
            End If

            ' A blank payment method raises an exception instead of showing a message box. The
            ' caller must catch it, and focus is moved to the combo first so the user lands on it.
            If cboPmtMethod.Text = "" Then
                cboPmtMethod.Focus()
                Throw New Exception(m_sMsg_Please_select_the_Method)
            ElseIf cboPmtMethod.SelectedValue > 0 Then
                iRow("PaymentMethodID") = CType(cboPmtMethod.SelectedValue, Integer)
            End If
            ' Only value 17 stores the card link ID, and only when miCLID is positive. Value 16
            ' and every other value add nothing here.
            Select Case cboPmtMethod.SelectedValue
                Case 16
                Case 17
                    If miCLID > 0 Then
                        iRow("CLID") = miCLID
                    End If
            End Select
            ' Lookup combos store their key only when it is positive, so 0 or negative selections
            ' leave the column unset.
            If cboIATA.SelectedValue > 0 Then
                iRow("TravelAgentID") = CType(cboIATA.SelectedValue, Integer)
            End If
            If cboMarket.SelectedValue > 0 Then
                iRow("MarketSegmentID") = CType(cboMarket.SelectedValue, Integer)
            End If
            If cboReason.SelectedValue > 0 Then
                iRow("ReasonForStayID") = CType(cboReason.SelectedValue, Integer)
            End If
            If cboReferral.SelectedValue > 0 Then
                iRow("ReferralMethodID") = CType(cboReferral.SelectedValue, Integer)
            End If
            If cboSource.SelectedValue > 0 Then
                iRow("SourceCodeID") = CType(cboSource.SelectedValue, Integer)
            End If
            If cboPhoneType1.Text <> "" Then
                iRow("PhoneTypeID1") = CType(cboPhoneType1.SelectedValue, Integer)
            End If
            If cboPhoneType2.Text <> "" Then
                iRow("PhoneTypeID2") = CType(cboPhoneType2.SelectedValue, Integer)
            End If
            ' When the Fall 2013 group mode is on, the planner code is reduced to letters and
            ' digits before it is stored.
            If mblnIsFall2013Groups Then
                iRow("FranchiseMemberCode") = Utility.OnlyAlphaNumeric(txtGroupPlannerLORDATIX.Text, False, False)
            End If
            ' Marks the row as a group-history record with notifications turned off, whatever the
            ' form's notification setting is.
            iRow("GroupHistory") = 1
            iRow("AllowNotification") = False
            mdsFroResGro.Tables("GuestHistory").Rows.Add(iRow)

        End If
    End Sub

    ''' <summary>
    ''' Returns every field, grid, button and module-level state value to the state expected for
    ''' entering a new group.
    ''' </summary>
    Private Sub ClearTextBoxes()
        txtHSPGroupID.Text = ""
        txtHSPGroupID.Enabled = True
        txtSearchGroupID.Text = ""
        txtGroupID.Text = ""
        txtHSPGroupID.Text = ""
        txtEventName.Text = ""
        txtArrival.Text = ""
        txtDeparture.Text = ""
        txtDepReq.Text = ""
        txtDepositDue.Text = ""
        txtDepPaid.Text = ""
        txtAllocationDrop.Text = ""
        txtAllocationDrop.BackColor = Utility.ColorWhite
        txtAllocationDrop.ReadOnly = False
        ' The allocation-drop days box gets the module default instead of being emptied.
        txtAllocDropDays.Text = mstrAllocDropDays
        txtBalance.Text = ""
        txtGroupStatus.Text = ""
        txtSpecialRequest.Text = ""
        ' Arrival and departure editing and their calendar buttons are re-enabled. Room allocation
        ' stays off until a group exists.
        txtArrival.ReadOnly = False
        btnCal1.Enabled = True
        txtDeparture.ReadOnly = False
        btnCal2.Enabled = True
        btnRoomAll.Enabled = False

        txtGroupName.Text = ""
        txtContactFName.Text = ""
        txtContactLName.Text = ""
        txtAdd1.Text = ""
        txtAdd2.Text = ""
        txtCity.Text = ""
        txtZip.Text = ""
        txtCountryCode.Text = ""
        txtFaxCountry.Text = ""
        txtAreaCode.Text = ""
        txtFaxArea.Text = ""
        txtTelephone.Text = ""
        txtFax.Text = ""
        txtEmail.Text = ""
        txtState.Text = ""
        ' Defaults the country to the property's own country, or to -1 when the property has none
        ' recorded.
        cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboIATA.SelectedIndex = -1
        cboMarket.SelectedValue = 0
        ' The payment, tax and source combos are cleared by value here and then set by index
        ' further down. The later index assignment is the state that remains.
        cboPmtMethod.SelectedValue = ""
        txtPmtTypeValue.Text = ""
        txtExpDate.Text = ""
        cboReason.SelectedValue = 0
        cboDiscount.SelectedValue = -1
        cboReferral.SelectedValue = 0
        cboSource.SelectedValue = ""
        cboTax.SelectedValue = ""
        cboConf.SelectedIndex = -1
        txtComments.Text = ""
        txtInternal.Text = ""
        ' Resets the card link ID so a later AddNewGroupHistory cannot attach a previous group's
        ' card.
        miCLID = 0
        cboGuaranteeType.SelectedIndex = -1
        cboPkg.SelectedIndex = -1
        cboTax.SelectedIndex = -1
        cboPmtMethod.SelectedIndex = 0
        cboLanguage.SelectedIndex = -1
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1

        ' Hides the buttons that apply only to an existing group.
        btnReactivate.Visible = False
        btnNewArrival.Visible = False
        btnRemoveCRSCode.Visible = False
        btnSyncGroup.Visible = False
        btnReSync.Visible = False

        mstrCCNum = ""
        mblnDropAll = False

        ' Clears cell contents only, so the grid keeps its rows, columns and formatting.
        grdRmAllocation.Clear(ClearFlags.Content)
        mblnEditMode = False
        m_intActivityID = 0
        mblnSettingupGrid = False
        miSelActivityID = 0
        txtActivityCharge.Text = ""
        txtActivityTax.Text = ""
        txtActivityTotal.Text = ""
        txtActivityCharge.Text = ""
        lblSelectedActivity.Text = ""
        ChkAllowFDPickUp.Checked = True

        mstrGroupCode = ""
        txtBWGroupID.Text = ""
        txtBWRatePlanCode.Text = ""
        cboGroupType.SelectedIndex = -1
        txtGroupPlannerLORDATIX.Text = ""
        mstrGroupPlannerLORDATIX = ""
        txteLeadID.Text = ""
        cboBookingChannel.SelectedIndex = 0
        cboGuaranteeMethod.SelectedIndex = 0
        cboCancelPolicy.SelectedIndex = 0
        txtGroupOnlineURL.Text = ""
        txtBWComments.Text = ""
        grdRestrictions.Clear(ClearFlags.Content)
        ' Discards pending commands queued for the previous group.
        maCmdList.Clear()

        mstrLORDATIX_PromotionCodeID = 1
        mstrLORDATIXTier = ""

        mblnAllowNotification = False

        ' Rebuilds the drop-code list for the active mode: two choices in Fall 2013 mode,
        ' otherwise four. mstrAllocDropCode must be a valid index for the list that was just
        ' loaded.
        cboAllocDropCode.Items.Clear()
        If mblnIsFall2013Groups Then
            cboAllocDropCode.Items.AddRange(New Object() {"Standard", "Rolling"})
            cboAllocDropCode.SelectedIndex = mstrAllocDropCode
        Else
            cboAllocDropCode.Items.AddRange(New Object() {"Days before Arrival", "Arrival Date", "Departure Date", "Days from Audit Date"})
            cboAllocDropCode.SelectedIndex = mstrAllocDropCode
        End If
        cboAllocDropCode.Enabled = True
        ' Manual drop days can be edited only outside Fall 2013 mode.
        txtAllocDropDays.Enabled = Not mblnIsFall2013Groups
        ' Unbinding the activity grids removes the previous group's activity data from view.
        grdActivities.DataSource = Nothing
        grdActivityDetails.DataSource = Nothing
        grdResActivityDetail.DataSource = Nothing
    End Sub

#End Region

End Class
