' Option Compare Text makes every string comparison in this class case-insensitive, including the
' date and text checks below. The code moves group booking data between the form's controls and
' the mdsFroResGro dataset. RefreshGridDetail fills grdRmAllocation from GroupAllocationDetail.
' UpdateGuestData, UpdateGroupData and UpdateGroupInfoData copy the controls into row 0 of
' GuestHistory, GroupAllocation and TW_GroupInfo, and changed fields are logged through
' AddNewModDetailRow before they are overwritten. SwitchMode sets which buttons show, based on the
' shared mbNewGroup flag, and the update methods expect their tables to already hold a first row.
Option Compare Text
Option Strict Off

Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports System.Drawing.Printing
Imports BelroVan.Shared.Contracts
Imports Autofac
Imports BelroVan.Business

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

    'Package ID of the Group that is being displayed
    'determine if group is brand new

    Private Sub RefreshGridDetail()
        Dim iRow, iCol As Integer
        Dim dvDetail As DataView

        With grdRmAllocation
            ' The loop runs from row 2 to the second-to-last row, so the two top rows and the
            ' final row are never touched. A row is refreshed only when column 2 holds a positive
            ' value.
            For iRow = 2 To .Rows.Count - 2
                If CStr(grdRmAllocation(iRow, 2)) <> "" AndAlso grdRmAllocation(iRow, 2) > 0 Then
                    ' From column 5 on, the columns come in blocks of four: rooms allocated, rate,
                    ' rooms reserved and GroupDetailID. For example, iCol = 5 covers columns 5 to
                    ' 8 and iCol = 9 covers columns 9 to 12.
                    For iCol = 5 To .Cols.Count - 1 Step 4
                        If CStr(grdRmAllocation(iRow, iCol + 3)) <> "" Then
                            ' DefaultView is the table's single shared view, so this RowFilter
                            ' replaces any earlier filter on it and stays in place after the
                            ' method returns.
                            dvDetail = mdsFroResGro.Tables("GroupAllocationDetail").DefaultView
                            dvDetail.RowFilter = "GroupDetailID = " & CInt(grdRmAllocation.GetDataDisplay(iRow, iCol + 3))
                            If dvDetail.Count > 0 Then
                                grdRmAllocation(iRow, iCol) = dvDetail(0)("NumberRoomsAllocated")
                                grdRmAllocation(iRow, iCol + 1) = dvDetail(0)("RoomRate")
                                grdRmAllocation(iRow, iCol + 2) = dvDetail(0)("NumberRoomsReserved")
                                grdRmAllocation(iRow, iCol + 3) = dvDetail(0)("GroupDetailID")
                            Else
                                ' When no detail row matches the stored ID, the whole block is
                                ' blanked, including the ID cell.
                                grdRmAllocation(iRow, iCol) = ""
                                grdRmAllocation(iRow, iCol + 1) = ""
                                grdRmAllocation(iRow, iCol + 2) = ""
                                grdRmAllocation(iRow, iCol + 3) = ""
                            End If
                        Else
                            ' When there is no detail ID, only the three value cells are cleared
                            ' and the empty ID cell is left as it is.
                            grdRmAllocation(iRow, iCol) = ""
                            grdRmAllocation(iRow, iCol + 1) = ""
                            grdRmAllocation(iRow, iCol + 2) = ""
                        End If
                    Next
                End If
            Next
        End With

        If mblnIsFall2013Groups Then
            ' Restrictions are reloaded only after every grid row has been refreshed.
            LoadRestrictions()
        End If
    End Sub

    Private Sub SwitchMode()
        Try
            ' A new group shows the room, save and cancel buttons and hides pick-ups, availability
            ' and the event calendar. An existing group gets the reverse.
            btnRoomAll.Visible = mbNewGroup
            pbSaveBWInfo.Visible = mbNewGroup
            pbSave.Visible = mbNewGroup
            pbCancelBWInfo.Visible = mbNewGroup
            pbCancel.Visible = mbNewGroup
            btnShowPickUps.Visible = Not mbNewGroup
            cmdAvail.Visible = Not mbNewGroup
            pbEventCal.Visible = Not mbNewGroup

            ' When Catering is licensed, the search box is narrowed so that txtHSPGroupID can sit
            ' beside it.
            If Catering.IsLicensed() Then
                Label1.Text = m_sMsg_Group_Or_HSP_ID
                txtSearchGroupID.Width = 68
                txtHSPGroupID.Visible = True
            Else
                Label1.Text = m_sMsg_GROUP_ID
                txtSearchGroupID.Width = 144
                txtHSPGroupID.Visible = False
            End If
        Catch ex As Exception
            ' Any error is shown in a message box and is not passed on to the caller.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub UpdateGuestData()
        Dim sFax As String
        ' The OnlyNumeric result is cut to iTelephonePart2 + iTelephonePart3 characters. For
        ' example, with parts of 3 and 4, at most 7 characters are stored.
        Dim sTelephone As String = Strings.Left(OnlyNumeric(txtTelephone.Text), VM_App.iTelephonePart2 + VM_App.iTelephonePart3)
        sFax = Strings.Left(OnlyNumeric(txtFax.Text), VM_App.iTelephonePart2 + VM_App.iTelephonePart3)

        ' Validation runs before any field of the row is written.
        ValidateFall2013GroupGuest()

        ' Rows(0) throws if GuestHistory is empty, so the dataset must already be loaded.
        With mdsFroResGro.Tables("GuestHistory").Rows(0)
            .Item("GroupName") = txtGroupName.Text
            ' A blank name box keeps the stored name instead of clearing it.
            If Len(txtContactLName.Text) > 0 Then
                .Item("LastName") = txtContactLName.Text
            End If
            If Len(txtContactFName.Text) > 0 Then
                .Item("FirstName") = txtContactFName.Text
            End If
            .Item("Addr1") = txtAdd1.Text
            .Item("Addr2") = txtAdd2.Text
            .Item("City") = txtCity.Text
            .Item("State") = txtState.Text
            .Item("Zip") = txtZip.Text
            .Item("AreaCode") = txtAreaCode.Text
            ' A country selection of zero or less is stored as DBNull. The other combos below are
            ' stored as integers even when they are 0.
            If cboCountry.SelectedValue > 0 Then
                .Item("CountryID") = cboCountry.SelectedValue
            Else
                .Item("CountryID") = DBNull.Value
            End If
            .Item("CountryCode") = txtCountryCode.Text
            .Item("Email") = txtEmail.Text
            .Item("Fax") = sFax
            .Item("Telephone") = sTelephone
            .Item("ReasonForStayID") = CInt(cboReason.SelectedValue)
            .Item("ReferralMethodID") = CInt(cboReferral.SelectedValue)
            .Item("SourceCodeID") = CInt(cboSource.SelectedValue)
            .Item("TravelAgentID") = CInt(cboIATA.SelectedValue)
            .Item("MarketSegmentID") = CInt(cboMarket.SelectedValue)

            ' A payment method is written only when the row has none and a positive method is
            ' selected. After that, changing the combo does not replace it here.
            If IsDBNull(.Item("PaymentMethodID")) AndAlso CInt(cboPmtMethod.SelectedValue) > 0 Then
                .Item("PaymentMethodID") = CInt(cboPmtMethod.SelectedValue)
                If IsDBNull(.Item("AccountNumber")) AndAlso txtPmtTypeValue.Text <> "" Then
                    ' For method 16, the card number from CC_CardNum is cut to 50 characters,
                    ' trimmed and passed through Crypto2011.EncryptData. The expiration date is
                    ' written even when no card number comes back.
                    If CInt(.Item("PaymentMethodID")) = 16 Then
                        If CC_Interface.CC_CardNum(False) <> "" Then
                            .Item("AccountNumber") = Crypto2011.EncryptData(Trim(Strings.Left(CC_Interface.CC_CardNum(False), 50)))
                        End If
                        .Item("ExpirationDate") = txtExpDate.Text
                    Else
                        ' For any other method, the first 20 characters of the text box are stored
                        ' as they are and the expiration date is cleared.
                        .Item("AccountNumber") = Strings.Left(txtPmtTypeValue.Text, 20)
                        .Item("ExpirationDate") = DBNull.Value
                    End If
                End If
            End If

            .Item("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
            .Item("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)

            If mblnIsFall2013Groups Then
                .Item("FranchiseMemberCode") = OnlyAlphaNumeric(txtGroupPlannerLORDATIX.Text, False, False)
                ' Appending "" turns a DBNull tier into an empty string so the comparison works.
                ' The tier is overwritten only when a non-empty, different value is held.
                If mstrLORDATIXTier <> "" AndAlso mstrLORDATIXTier <> .Item("GCCITier") & "" Then
                    .Item("GCCITier") = mstrLORDATIXTier
                End If
            End If

            .Item("AllowNotification") = mblnAllowNotification
        End With
    End Sub

    Private Sub UpdateGroupData()
        ' Nothing is written unless both arrival and departure dates are filled in.
        If txtDeparture.Text <> "" AndAlso txtArrival.Text <> "" Then
            ' The plan code is read before the dates change, so it reflects the group's state as
            ' it was.
            mstrOrigPlanCode = TwoWay.DisplayPlanCodeByGroupID(miGroupAllocationID)

            If LicenseKey.CRBestWestern2 Then
                ' Only the date parts are compared, against the values still in the dataset,
                ' because the row is updated after this check. The plan code is changed only for a
                ' group with a nonzero ID.
                If CDate(mdsFroResGro.Tables("GroupAllocation").Rows(0)("ArrivalDate")).Date <> CDate(txtArrival.Text).Date OrElse
                   CDate(mdsFroResGro.Tables("GroupAllocation").Rows(0)("DepartureDate")).Date <> CDate(txtDeparture.Text).Date Then
                    If miGroupAllocationID <> 0 AndAlso Not TwoWay.IsFall2013Groups() Then
                        TwoWay.ModifyGroupPlanCode(miGroupAllocationID, CDate(txtArrival.Text).Date, CDate(txtDeparture.Text).Date, mblnDropAll)
                    End If
                End If
            End If

            With mdsFroResGro.Tables("GroupAllocation").Rows(0)
                .Item("EventName") = txtEventName.Text
                If txtHSPGroupID.Text = "" Then
                    .Item("HSP_GroupID") = DBNull.Value
                Else
                    .Item("HSP_GroupID") = txtHSPGroupID.Text
                End If

                ' The change is logged before the assignment, because the old value is lost once
                ' the row is overwritten.
                If txtArrival.Text <> CStr(.Item("ArrivalDate")) Then
                    AddNewModDetailRow("Arrival Date", CStr(.Item("ArrivalDate")), txtArrival.Text)
                End If
                .Item("ArrivalDate") = CDate(txtArrival.Text)
                If txtDeparture.Text <> CStr(.Item("DepartureDate")) Then
                    AddNewModDetailRow("Departure Date", CStr(.Item("DepartureDate")), txtDeparture.Text)
                End If
                .Item("DepartureDate") = CDate(txtDeparture.Text)

                ' Optional lookups with a selection of zero or less are stored as DBNull.
                ' MarketSegmentID, ReasonForStayID and ReferralCodeID are always stored as
                ' integers.
                If cboConf.SelectedValue > 0 Then
                    .Item("ConPrefID") = CInt(cboConf.SelectedValue)
                Else
                    .Item("ConPrefID") = DBNull.Value
                End If
                .Item("GuaranteeType") = cboGuaranteeType.SelectedIndex
                .Item("ReasonForStayID") = CInt(cboReason.SelectedValue)
                .Item("ReferralCodeID") = CInt(cboReferral.SelectedValue)
                If cboDiscount.SelectedValue > 0 Then
                    .Item("DiscountCodeID") = CInt(cboDiscount.SelectedValue)
                Else
                    .Item("DiscountCodeID") = DBNull.Value
                End If
                If CInt(cboIATA.SelectedValue) > 0 Then
                    .Item("TravelAgentID") = CInt(cboIATA.SelectedValue)
                Else
                    .Item("TravelAgentID") = DBNull.Value
                End If
                If CInt(cboSource.SelectedValue) > 0 Then
                    .Item("SourceCodeID") = CInt(cboSource.SelectedValue)
                Else
                    .Item("SourceCodeID") = DBNull.Value
                End If
                .Item("MarketSegmentID") = CInt(cboMarket.SelectedValue)
                .Item("Comments") = txtComments.Text
                .Item("InternalComment") = txtInternal.Text
                .Item("TaxStatus") = miTaxStatus
                .Item("ExemptFixedFee") = miExemptFixedFee
                .Item("ExemptFlatTax") = miExemptFlatTax
                .Item("ExemptTaxReason") = msExemptTaxReason
                .Item("GuaranteeType") = cboGuaranteeType.SelectedIndex
                .Item("ConfLetter") = cboCustomConfLetter.SelectedValue
                If cboLanguage.SelectedValue > 0 Then
                    .Item("LanguageID") = CInt(cboLanguage.SelectedValue)
                Else
                    .Item("LanguageID") = DBNull.Value
                End If

                ' A change is logged only when a previous value exists. An empty days box is
                ' compared as 0.
                If Not IsDBNull(.Item("AllocDropDays")) AndAlso IIf(Len(txtAllocDropDays.Text) = 0, 0, txtAllocDropDays.Text) <> CStr(.Item("AllocDropDays")) Then
                    AddNewModDetailRow("AllocDropDays", CStr(.Item("AllocDropDays")), txtAllocDropDays.Text)
                End If
                If Not IsDBNull(.Item("AllocDropCode")) AndAlso cboAllocDropCode.SelectedIndex <> CStr(.Item("AllocDropCode")) Then
                    ' Both the old and new codes go through TranslateAllocDropCode, so the log
                    ' holds translated values and not raw indexes.
                    AddNewModDetailRow("AllocDropCode", TranslateAllocDropCode(CInt(.Item("AllocDropCode"))), TranslateAllocDropCode(cboAllocDropCode.SelectedIndex))
                End If

                ' A SelectedIndex of -1 (nothing chosen) clears both the code and the days. A
                ' chosen code with blank days stores 0 days.
                If cboAllocDropCode.SelectedIndex >= 0 Then
                    .Item("AllocDropCode") = cboAllocDropCode.SelectedIndex
                    If Trim(txtAllocDropDays.Text) = "" Then
                        .Item("AllocDropDays") = 0
                    Else
                        .Item("AllocDropDays") = CInt(txtAllocDropDays.Text)
                    End If
                Else
                    .Item("AllocDropCode") = DBNull.Value
                    .Item("AllocDropDays") = DBNull.Value
                End If

                ' A blank deposit box stores DBNull. Otherwise CDec converts the text and throws
                ' if it is not numeric.
                If txtDepReq.Text = "" Then
                    .Item("DepositRequired") = DBNull.Value
                Else
                    .Item("DepositRequired") = CDec(txtDepReq.Text)
                End If
                If txtDepPaid.Text = "" Then
                    .Item("DepositPaid") = DBNull.Value
                Else
                    .Item("DepositPaid") = CDec(txtDepPaid.Text)
                End If

                ' The & "" makes a DBNull due date compare as empty, so both setting and clearing
                ' a date are logged.
                If txtDepositDue.Text <> CStr(.Item("DepositDueDate") & "") Then
                    AddNewModDetailRow("DepositDue", CStr(.Item("DepositDueDate") & ""), txtDepositDue.Text)
                End If
                If txtDepositDue.Text = "" Then
                    .Item("DepositDueDate") = DBNull.Value
                Else
                    .Item("DepositDueDate") = CDate(txtDepositDue.Text)
                End If

                ' A changed drop date is logged unless the drop code index is 3, and only when a
                ' previous date exists.
                If Not IsDBNull(.Item("AllocationDropDate")) AndAlso txtAllocationDrop.Text <> CStr(.Item("AllocationDropDate")) AndAlso cboAllocDropCode.SelectedIndex <> 3 Then
                    AddNewModDetailRow("AllocationDrop", CStr(.Item("AllocationDropDate")), txtAllocationDrop.Text)
                End If
                Validating_DropDate()
                ' The stored value is read from txtAllocationDrop after Validating_DropDate has
                ' run.
                If txtAllocationDrop.Text = "" Then
                    .Item("AllocationDropDate") = DBNull.Value
                Else
                    .Item("AllocationDropDate") = CDate(txtAllocationDrop.Text)
                End If

                ' Payment methods 16 and 17 raise a missing status or status 4 to Guaranteed.
                ' Every other status is left unchanged.
                If cboPmtMethod.SelectedValue = 16 OrElse cboPmtMethod.SelectedValue = 17 Then
                    If IsDBNull(.Item("ResStatusID")) OrElse CInt(.Item("ResStatusID")) = 4 Then
                        .Item("ResStatusID") = modMain.ReservationStatus.Guaranteed
                    End If
                End If

                .Item("AllowFDPickUp") = ChkAllowFDPickUp.Checked
            End With
        End If
    End Sub

    Private Sub UpdateGroupInfoData()
        If mblnIsFall2013Groups Then
            ' Group info is written for a new group, or when mstrGroupCode is 4 characters long or
            ' empty.
            If mbNewGroup OrElse mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0 Then
                ' With no TW_GroupInfo row, the code validates, creates the row through
                ' AddNewGroupInfo and returns, skipping the field copy below.
                If mdsFroResGro.Tables("TW_GroupInfo").Rows.Count = 0 Then
                    ValidateFall2013GroupInfo()
                    AddNewGroupInfo()
                    Exit Sub
                End If

                With mdsFroResGro.Tables("TW_GroupInfo").Rows(0)
                    .Item("GroupTypeID") = cboGroupType.SelectedValue
                    ' An empty planner address type text stores DBNull instead of the combo's
                    ' value.
                    If cboGroupPlannerAddrType.Text <> "" Then
                        .Item("GroupPlannerAddrTypeID") = cboGroupPlannerAddrType.SelectedValue
                    Else
                        .Item("GroupPlannerAddrTypeID") = DBNull.Value
                    End If
                    ' BookingChannel stores the combo's index, while the guarantee method and
                    ' cancel policy store their selected values.
                    .Item("BookingChannel") = cboBookingChannel.SelectedIndex
                    .Item("GroupGtyMethod") = cboGuaranteeMethod.SelectedValue
                    .Item("GroupCxlPolicy") = cboCancelPolicy.SelectedValue
                    .Item("GroupComments") = txtBWComments.Text
                    .Item("eLeadID") = txteLeadID.Text
                End With
            End If
        End If
    End Sub
End Class
