' Validates and saves a group allocation entered on the form, and fills the payment fields from a
' group's first sub-folio. The save handler runs its checks in a fixed order and throws an
' Exception on the first failure; its own Catch shows that message. After the checks pass, it
' inserts the guest history and allocation only when they are missing and keeps their new IDs in
' form fields. It then posts card authorisations to sub-folios, logs the change and reloads
' mdsFroResGro for folio "A". Later steps read IDs written by earlier inserts, so the insert order
' matters.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

#End Region

    ''' <summary>
    ''' Reads only row 0 of GroupSubFolio, and with no rows the payment controls are left as they
    ''' are. The mstrCCNum set here is what pbSave_Click later validates and posts, so this runs
    ''' before a save of an existing group.
    ''' </summary>
    Private Sub FillTextBoxesFromGroupSubFolio()
        If mdsFroResGro.Tables("GroupSubFolio").Rows.Count > 0 Then
            cboPmtMethod.SelectedValue = mdsFroResGro.Tables("GroupSubFolio").Rows(0)("PaymentMethodID")
            ' A null CLID becomes 0, so miCLID always holds a number.
            If mdsFroResGro.Tables("GroupSubFolio").Rows(0)("CLID") Is DBNull.Value Then
                miCLID = 0
            Else
                miCLID = mdsFroResGro.Tables("GroupSubFolio").Rows(0)("CLID")
            End If

            ' Branches on the value just given to the combo, not on the row field directly.
            Select Case cboPmtMethod.SelectedValue
                Case 16
                    If mdsFroResGro.Tables("CCAuth").Rows.Count > 0 Then
                        ' The text box gets a masked form of the decrypted number. The full
                        ' decrypted number is kept in mstrCCNum for validation and posting on
                        ' save.
                        txtPmtTypeValue.Text = Utility.GetCCMask(Globals.Crypto2011.DecryptData(mdsFroResGro.Tables("CCAuth").Rows(0)("CCNum")), 4, "X", True, 4)
                        txtExpDate.Text = mdsFroResGro.Tables("CCAuth").Rows(0)("ExpDate")
                        mstrCCNum = Globals.Crypto2011.DecryptData(mdsFroResGro.Tables("CCAuth").Rows(0)("CCNum"))
                    End If
                Case 17
                    If mdsFroResGro.Tables("CLAccount").Rows.Count > 0 Then
                        ' Shows the account as "account: company" and clears mstrCCNum, so no card
                        ' is checked or posted on save.
                        txtPmtTypeValue.Text = mdsFroResGro.Tables("CLAccount").Rows(0)("CLAcct") & ": " & mdsFroResGro.Tables("CLAccount").Rows(0)("Company")
                        mstrCCNum = ""
                    End If
                Case Else
                    ' Any other method also clears the card number, so the save skips the card
                    ' checks and the posting loop.
                    txtPmtTypeValue.Text = ""
                    mstrCCNum = ""
            End Select

        End If
    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        ' Hovering shows the image without the _G suffix, and leaving restores the _G one. The
        ' cancel button follows the same pattern.
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub


    ''' <summary>
    ''' Each failed check focuses the offending control and throws. The outer Catch turns the
    ''' message into a MsgBox, so nothing after the failing check runs and no record is written.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        ' sCCType is passed to IsValidCard before being passed to PostCCAuth as the card type
        ' argument.
        Dim sCCType As Integer
        Dim dtGroupSubFolios As DataTable

        Dim oResModeEventArgs As New ResModeEventArgs()

        Try
            ''*************************************************************************************
            ''DO NOT CHANGE THE ORDER OF THE FOLLOWING STATEMENTS WITHOUT ANALYZING WHAT YOU DO!
            ''*************************************************************************************

            ValidaParametros()

            If Len(txtGroupName.Text) = 0 Then
                txtGroupName.Focus()
                Throw New Exception(m_sMsg_Please_Select_a_Group_for)
            End If

            If Len(txtEventName.Text) = 0 Then
                txtEventName.Focus()
                Throw New Exception(m_sMsg_Please_Enter_an_Event_Nam)
            End If

            If Len(txtArrival.Text) = 0 Then
                txtArrival.Focus()
                Throw New Exception(m_sMsg_Arrival_Date_is_Required)
            End If

            If Len(txtDeparture.Text) = 0 Then
                txtDeparture.Focus()
                Throw New Exception(m_sMsg_Departure_Date_is_Require)
            End If


            If cboGuaranteeType.SelectedIndex = -1 Then
                cboGuaranteeType.Focus()
                Throw New Exception(m_sMsg_GuaranteeType_is_Required)
            End If

            If Len(txtDepositDue.Text) = 0 Then
                txtDepositDue.Focus()
                Throw New Exception(m_sMsg_Deposit_due_Date_is_Requi)
            End If

            Validating_DropDate()

            If cboAllocDropCode.SelectedIndex = -1 Then
                cboAllocDropCode.Focus()
                Throw New Exception(m_sMsg_Drop_Code_is_Required)
            End If

            ' A value below 1 counts as no payment method chosen.
            If cboPmtMethod.SelectedValue < 1 Then
                cboPmtMethod.Focus()
                Throw New Exception(m_sMsg_Payment_Method_is_Require)
            End If

            ' Card checks run only when a decrypted number is held, so an empty mstrCCNum passes.
            ' The expiry text must be exactly four characters long.
            If cboPmtMethod.SelectedValue = 16 Then
                If mstrCCNum <> "" Then
                    If CreditCard.IsValidCard(mstrCCNum, sCCType) = False OrElse Len(txtExpDate.Text) <> 4 Then
                        txtPmtTypeValue.Focus()
                        Throw New Exception(m_sMsg_Credit_Card_Info_is_Inval)
                    End If
                End If
            End If

            ValidateFall2013GroupGuest()

            ' An empty cell (2,2) in the allocation grid is treated as no allocation entered. The
            ' comments and allocation panels are brought forward so the grid is visible before it
            ' gets focus.
            If CStr(grdRmAllocation(2, 2)) = "" Then
                grpComments.BringToFront()
                grpAllocations.BringToFront()
                grdRmAllocation.Focus()
                Throw New Exception(m_sMsg_Please_enter_Allocation_D)
            End If

            If ValidateRmAllAdultsXtra() = False Then
                Throw New Exception(m_sMsg_Please_enter_Num_of_Adult)
            End If

            ' A blank confirmation combo defaults to value 1.
            If cboConf.Text = "" Then
                cboConf.SelectedValue = 1
            End If

            ' A new group starts from a fresh dataset loaded with IDs 0 and folio "". The history
            ' row is filled and inserted, and the generated GuestHistoryID must come back in row 0
            ' or the save stops before any allocation is written.
            If mbNewGroup Then
                mdsFroResGro = Reservation.GetGroupAllocationGuestHistory(0, 0, "")
                AddNewGroupHistory()

                Reservation.InsertGuestHistory(mdsFroResGro)

                If mdsFroResGro.Tables("GuestHistory").Rows(0)("GuestHistoryID") Is DBNull.Value Then
                    Throw New Exception(m_sMsg_Adding_New_Group_Failed)
                End If

                miGroupHistoryID = mdsFroResGro.Tables("GuestHistory").Rows(0)("GuestHistoryID")
            End If

            ' An allocation ID of 0 means none is saved yet. The inserted row's GroupID becomes
            ' both the form's ID and gGroupID for the steps that follow.
            If miGroupAllocationID = 0 Then
                AddNewGroupAllocation()
                Reservation.InsertGroupAllocation(mdsFroResGro)
                miGroupAllocationID = mdsFroResGro.Tables("GroupAllocation").Rows(0)("GroupID")
                gGroupID = miGroupAllocationID
            End If

            ' Group info is inserted only when the flag is set and no info row exists yet.
            ' Restrictions also require more than one row in the restrictions grid.
            If mblnIsFall2013Groups AndAlso mdsFroResGro.Tables("TW_GroupInfo").Rows.Count = 0 Then
                AddNewGroupInfo()
                Reservation.InsertGroupInfo(mdsFroResGro)
            End If

            If mblnIsFall2013Groups AndAlso mdsFroResGro.Tables("TW_GroupRestriction").Rows.Count = 0 AndAlso grdRestrictions.Rows.Count > 1 Then
                UpdateGroupRestrictionData()
            End If

            ' Folio "A" is set before UpdateGroupDetailData runs. The allocation is written only
            ' when that call returns True.
            msFolioNumber = "A"
            If UpdateGroupDetailData() = True Then Reservation.UpdateGroupAllocation(mdsFroResGro)

            'Pause here and update all reservations with this new Credit Card and/or new billing address.
            If cboPmtMethod.SelectedValue = 16 Then
                If mstrCCNum <> "" Then
                    If CreditCard.IsValidCard(mstrCCNum, sCCType) = True AndAlso txtExpDate.Text <> "" = True Then
                        ' For each allocation row, every sub-folio with method 16 and no current
                        ' authorisation gets one posted with the form's card and expiry.
                        ' Sub-folios that already hold an authorisation keep it. Each sub-folio
                        ' table is saved after its inner loop.
                        For Each oGroupAllocRow As DataRow In mdsFroResGro.Tables("GroupAllocation").Rows
                            dtGroupSubFolios = Reservation.GetGroupSubFolios(oGroupAllocRow("GroupID"))
                            For Each oSubFolioRow As DataRow In dtGroupSubFolios.Rows
                                If CInt(oSubFolioRow("PaymentMethodID")) = 16 Then
                                    If IsDBNull(oSubFolioRow("CurrentCCAuthID")) Then
                                        oSubFolioRow("CurrentCCAuthID") = CreditCard.PostCCAuth(Utility.AccountingTimeStamp, sCCType, mstrCCNum, txtExpDate.Text, "", "", 1, 0, oSubFolioRow("GroupSubFolioID"), 0, "", False, "", 0, 0, "")
                                    End If
                                End If
                            Next oSubFolioRow
                            Reservation.UpdateDataTable(dtGroupSubFolios)
                        Next oGroupAllocRow
                    End If
                End If
            End If
            ' Records the save in the modification log before it is written by UpdateGroupModLog.
            AddNewModDetailRow("New Grp Alloc", "", "")

            Reservation.UpdateGroupModLog(mdsFroResGro)
            ' After logging, the dataset is reloaded for the saved allocation and history IDs with
            ' folio "A". miGroupSubFolioID comes from row 0, so a reload with no sub-folio rows
            ' throws into the outer Catch.
            LoadGroupAllocationInfo()
            mbNewGroup = False
            ' Raising the mode change with IsNewRes False tells listeners the form now shows a
            ' saved group.
            oResModeEventArgs.IsNewRes = False
            ChangeResModeRaiseEvent(oResModeEventArgs)
            miGroupAllocationID = mdsFroResGro.Tables("GroupAllocation").Rows(0)("GroupID")
            txtGroupStatus.Text = "HLD"
            txtGroupID.Text = miGroupAllocationID
            gGroupID = miGroupAllocationID
            miGroupHistoryID = mdsFroResGro.Tables("GuestHistory").Rows(0)("GuestHistoryID")
            msFolioNumber = "A"
            mdsFroResGro = Reservation.GetGroupAllocationGuestHistory(miGroupAllocationID, miGroupHistoryID, msFolioNumber)
            miGroupSubFolioID = mdsFroResGro.Tables("GroupSubFolio").Rows(0)("GroupSubFolioID")


            'Sync Two-Way Interface if necessary.
            If Globals.LicenseKey.CRBestWestern2 = True Then
                ' The inner Try keeps a sync failure from skipping the steps that follow; its
                ' message is shown and the save goes on. On success the plan code is appended to
                ' the status, for example "HLD - " followed by the code.
                Try
                    With mdsFroResGro.Tables("GroupAllocation").Rows(0)
                        TwoWay.SyncNewGroup(.Item("GroupID"), .Item("ArrivalDate"), .Item("DepartureDate"), 0, 0, False)
                        mstrGroupCode = TwoWay.DisplayPlanCodeByGroupID(miGroupAllocationID)
                        txtGroupStatus.Text &= " - " & mstrGroupCode
                    End With

                    LoadGroupAllocationInfo()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            If Globals.LicenseKey.CRWindSurfer = True Then
                ' The payload is the group ID and 0 joined by "~", so group 1234 sends "1234~0".
                Globals.DeviceServer.sbSendWI(enFNCodesToWI.COMPLETEDREQ, (miGroupAllocationID.ToString & "~" & 0.ToString))
            End If
            ' Interfaces are updated from the detail rows of the reloaded dataset.
            UpdateInterfaces(mdsFroResGro.Tables("GroupAllocationDetail").DefaultView, True)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only with the flag set. It throws on the first missing planner address or phone part,
    ''' which aborts the save.
    ''' </summary>
    Private Sub ValidateFall2013GroupGuest()
        If mblnIsFall2013Groups = True Then
            If cboGroupPlannerAddrType.SelectedIndex < 0 Then
                Throw New Exception(m_sMsg_Please_select_Addr_Type & "...")
            End If
            If txtAdd1.Text.Length = 0 Then
                Throw New Exception(m_sMsg_Please_enter_Addr1_First & "...")
            End If
            If txtCity.Text.Length = 0 Then
                Throw New Exception(m_sMsg_Please_enter_City_First & "...")
            End If

            ' The country defaults to 1 when the combo's value is not above 0.
            Dim iCountry As Integer = 1
            If cboCountry.SelectedValue > 0 Then
                iCountry = cboCountry.SelectedValue
            End If

            ' The state is required and checked with the US validator for 1, the Canadian one for
            ' 31 and the Australian one for 10. Any other country accepts any state text,
            ' including blank.
            If ((iCountry = 1) AndAlso ((txtState.Text.Length = 0) OrElse (Utility.IsValidUSState(txtState.Text) = False))) OrElse ((iCountry = 31) AndAlso ((txtState.Text.Length = 0) OrElse (Utility.IsValidCanadianState(txtState.Text) = False))) Then
                Throw New Exception(m_sMsg_Please_enter_State_First & "...")
            ElseIf iCountry = 10 Then
                If ((txtState.Text.Length = 0) OrElse (Utility.IsValidAustralianState(txtState.Text) = False)) Then
                    Throw New Exception(m_sMsg_Please_enter_State_First & "...")
                End If
            End If

            ' A zip code is required only for countries 1 and 31.
            If ((iCountry = 1) OrElse (iCountry = 31)) AndAlso (txtZip.Text.Length = 0) Then
                Throw New Exception(m_sMsg_Please_enter_Zip_First & "...")
            End If


            ' The phone check passes when a phone type is chosen and at least one of country code,
            ' area code or number is non-blank after trimming.
            If (cboPhoneType1.Text.Length = 0) OrElse (Trim(txtCountryCode.Text) & Trim(txtAreaCode.Text) & Trim(txtTelephone.Text) = "") Then
                Throw New Exception(m_sMsg_Please_enter_Phone_First & "...")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same throw-to-abort pattern, but each check first brings the group info panel
    ''' forward so the empty combo it focuses is visible.
    ''' </summary>
    Private Sub ValidateFall2013GroupInfo()
        If mblnIsFall2013Groups = True Then
            If cboGroupType.Text = "" Then
                grpBWGroupInfo.BringToFront()
                cboGroupType.Focus()
                Throw New Exception(m_sMsg_Please_select_Group_Type)
            End If

            If cboBookingChannel.Text = "" Then
                grpBWGroupInfo.BringToFront()
                cboBookingChannel.Focus()
                Throw New Exception(m_sMsg_Please_select_Booking_Channel)
            End If

            If cboGroupPlannerAddrType.Text = "" Then
                grpBWGroupInfo.BringToFront()
                cboGroupPlannerAddrType.Focus()
                Throw New Exception(m_sMsg_Please_select_Planner_Addr_Type)
            End If

            If cboGuaranteeMethod.Text = "" Then
                grpBWGroupInfo.BringToFront()
                cboGuaranteeMethod.Focus()
                Throw New Exception(m_sMsg_Please_select_Guarantee_Method)
            End If

            If cboCancelPolicy.Text = "" Then
                grpBWGroupInfo.BringToFront()
                cboCancelPolicy.Focus()
                Throw New Exception(m_sMsg_Please_select_Cancel_Policy)
            End If
        End If

    End Sub

    Private Sub UpdateGroupAllocationTable()
        ' UpdateTables runs only when row 0 of GroupAllocation is not canceled, so a canceled
        ' allocation is left unchanged.
        If mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") <> ReservationStatus.Canceled Then
            UpdateTables()
        End If
    End Sub


End Class
