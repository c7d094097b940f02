' Handles the reservation form's discount-code, rate-type, payment-method, room, guest and group
' events, keeping the in-memory reservation dataset mdsFroRes and the stored rate tiers in line
' with what the user picks. When a weekday or weekend discount changes, the handler logs the
' change for a saved reservation, checks availability and minimum stay, and restores the stored
' code on any failure. Otherwise it saves through UpdateTables and reapplies discount overrides to
' future tier rows. UpdateAfterDatesRevised and UpdateDiscountOverrides both find ResRateTier rows
' by their TierDate. The handlers rely on form-level flags such as mbNewRes, bLoaded, bIsDirty and
' gResGroupID, which the rest of the class sets.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Web
Imports ElectronicLocks.Common
Imports BelroVan.Shared.Contracts.DTOs
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Constants
Imports BelroVan.Shared.Services.Things

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs after focus leaves the weekday discount combo. The new selection is compared with the
    ''' code stored in the Reservation row, not with the combo's previous value. A change is logged,
    ''' validated, saved and then pushed into weekday override rates. Any rejection puts the stored
    ''' ID back into the combo.
    ''' </summary>
    Private Sub cboDCodeWk_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles cboDCodeWk.Validated
        Dim i As Integer = 0
        Dim intNewCodeID As Integer = 0
        Dim intOldCodeID As Integer

        Try
            ' With Option Strict Off the comparison is late-bound. Any selection that is not above
            ' 0 leaves intNewCodeID at 0, which the rest of the method treats as no discount.
            If cboDCodeWk.SelectedValue > 0 Then intNewCodeID = cboDCodeWk.SelectedValue

            ' An error while looking up names or logging is discarded by the inner empty Catch, so
            ' the availability check and save below still run.
            Try
                ' The audit step runs only for a saved reservation. For a new reservation
                ' intOldCodeID stays 0, so any non-zero selection counts as a change further down.
                If Not mbNewRes = True And Not mdsFroRes Is Nothing Then
                    If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                        Dim m_sNewCodeName As String = ""
                        Dim m_sOldCodeName As String = ""

                        ' A DBNull column leaves intOldCodeID at 0. That makes clearing a code
                        ' that was never set a non-change.
                        If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeDayID")) Then intOldCodeID = mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeDayID")
                        If intOldCodeID <> intNewCodeID Then
                            'extra Verification for TW2.0
                            If Me.AllowTWDiscountCode(intNewCodeID) = False Then
                                cboDCodeWk.SelectedValue = intOldCodeID
                                Return
                            End If
                            ' The modification row records code names, not IDs. An ID of 0, or one
                            ' with no lookup row or a null name, contributes an empty name.
                            If intOldCodeID > 0 Then
                                Dim dt As DataTable = Cashiering.GetDiscountCode(intOldCodeID)
                                If dt.Rows.Count > 0 Then
                                    If Not IsDBNull(dt.Rows(0).Item("DiscountCode")) Then
                                        m_sOldCodeName = dt.Rows(0).Item("DiscountCode")
                                    End If
                                End If
                            End If
                            If intNewCodeID > 0 Then
                                Dim dt As DataTable = Cashiering.GetDiscountCode(intNewCodeID)
                                If dt.Rows.Count > 0 Then
                                    If Not IsDBNull(dt.Rows(0).Item("DiscountCode")) Then
                                        m_sNewCodeName = dt.Rows(0).Item("DiscountCode")
                                    End If
                                End If
                            End If
                            'add change to modification table
                            AddNewModDetailRow(m_sMsg_0x3d6aa525_WeekDay_Discount, m_sOldCodeName, m_sNewCodeName, 0)
                        End If
                    End If
                End If
            Catch
            End Try

            ' The change test is repeated outside the inner Try, so new reservations, where
            ' intOldCodeID is 0, reach the validation and save path too.
            If intOldCodeID <> intNewCodeID Then
                If txtArrival.Text <> "" And txtDeparture.Text <> "" Then
                    ' Availability is checked only when both dates, a room count and a room type
                    ' are present. With either date blank, the minimum-stay check is skipped as
                    ' well and the code goes straight to saving.
                    If txtNoRoomResvd.Text <> "" And cboRoomType.SelectedValue > 0 Then
                        ' A new reservation passes the typed room count in the fifth argument, and
                        ' a saved one passes 0 there. Both pass the current weekday and weekend
                        ' selections together.
                        If mbNewRes Then
                            If CheckAvailabilityBeforeUpdate(CDate(txtArrival.Text), CDate(txtDeparture.Text),
                                                           cboRoomType.SelectedValue, 0, CInt(txtNoRoomResvd.Text), cboDCodeWk.SelectedValue, cboDCodeWknd.SelectedValue, True) = False Then
                                ' Restoring the stored ID and refocusing the combo keeps the user
                                ' on the field, so a later exit validates it again.
                                cboDCodeWk.SelectedValue = intOldCodeID
                                cboDCodeWk.Focus()
                                Return
                            End If
                        ElseIf CheckAvailabilityBeforeUpdate(CDate(txtArrival.Text), CDate(txtDeparture.Text),
                                                           cboRoomType.SelectedValue, 0, 0, cboDCodeWk.SelectedValue, cboDCodeWknd.SelectedValue, True) = False Then
                            cboDCodeWk.SelectedValue = intOldCodeID
                            cboDCodeWk.Focus()
                            Return
                        End If
                    End If

                    ' A failed minimum-stay check restores the stored ID but does not move focus.
                    If MinNightStayVerification(cboDCodeWk, VM_Date.gdatDefaultDate) = False Then
                        cboDCodeWk.SelectedValue = intOldCodeID
                        Return
                    End If
                End If
                ' UpdateTables runs before the override step. That step reloads rate details by
                ' gResID instead of reading the form's dataset.
                Call UpdateTables(True, True)
                ' For a group reservation that also has a weekend code, ClearOverrides(True) runs
                ' here as well as the ClearOverrides(False) below.
                If gResGroupID > 0 Then
                    If cboDCodeWknd.SelectedValue > 0 Then Call ClearOverrides(True)
                End If
                ' Clearing the weekday code (ID 0) leaves existing overrides alone. Only a real
                ' code clears and re-derives them, passing the same Boolean that the following
                ' UpdateDiscountOverrides call uses.
                If intNewCodeID > 0 Then
                    ClearOverrides(False)
                    UpdateDiscountOverrides(intNewCodeID, cboRoomType.SelectedValue, False)
                End If
                If Me.mdsFroRes IsNot Nothing AndAlso Me.mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                    RefreshTWConfReq(False)
                End If
                ' This call can only mark the rate as private. It never switches cboRatePrivate
                ' back.
                CheckIfDiscountRateIsPrivate(intNewCodeID)
            End If
        Catch objException As Exception
            ' The stored ID is read again here because the exception may have come before
            ' intOldCodeID was set. The combo is reverted only when it still differs from that
            ' stored value.
            Cursor.Current = Cursors.Default
            If objException.Message <> "" Then MsgBox(objException.Message)
            If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeDayID")) Then intOldCodeID = mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeDayID")
            If intOldCodeID <> intNewCodeID Then
                cboDCodeWk.SelectedValue = intOldCodeID
                cboDCodeWk.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the discount and sets cboRatePrivate to index 1 when its RatePrivate column is
    ''' true. IDs of 0 or below do nothing. An empty lookup, a DBNull flag or any other error is
    ''' swallowed by the Catch, leaving the combo unchanged.
    ''' </summary>
    Private Sub CheckIfDiscountRateIsPrivate(iDiscountID As Integer)

        Try
            If iDiscountID > 0 Then
                Dim dr As DataRow = Cashiering.GetDiscountCode(iDiscountID).Rows(0)

                If CBool(dr.Item("RatePrivate")) Then
                    cboRatePrivate.SelectedIndex = 1
                End If

            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Mirrors the weekday handler for the weekend combo. It reads DiscountCodeWkndID, logs under
    ''' the weekend label and swaps the two ClearOverrides flags. It passes True to
    ''' UpdateDiscountOverrides and RefreshTWConfReq, and its Catch shows the message even when it
    ''' is empty.
    ''' </summary>
    Private Sub cboDCodeWknd_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles cboDCodeWknd.Validated
        'Recalculate Rates for Arrival on Saturday or Friday
        Dim i As Integer = 0
        Dim intNewCodeID As Integer = 0
        Dim intOldCodeID As Integer

        Try
            If cboDCodeWknd.SelectedValue > 0 Then intNewCodeID = cboDCodeWknd.SelectedValue

            Try
                If Not mbNewRes = True And Not mdsFroRes Is Nothing Then
                    If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                        Dim m_sNewCodeName As String = ""
                        Dim m_sOldCodeName As String = ""

                        If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeWkndID")) Then intOldCodeID = mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeWkndID")
                        If intOldCodeID <> intNewCodeID Then
                            'extra Verification for TW2.0
                            If Me.AllowTWDiscountCode(intNewCodeID) = False Then
                                cboDCodeWknd.SelectedValue = intOldCodeID
                                Return
                            End If
                            If intOldCodeID > 0 Then
                                Dim dt As DataTable = Cashiering.GetDiscountCode(intOldCodeID)

                                If dt.Rows.Count > 0 Then
                                    If Not IsDBNull(dt.Rows(0).Item("DiscountCode")) Then m_sOldCodeName = dt.Rows(0).Item("DiscountCode")
                                End If
                            End If
                            If intNewCodeID > 0 Then
                                Dim dt As DataTable = Cashiering.GetDiscountCode(intNewCodeID)

                                If dt.Rows.Count > 0 Then
                                    If Not IsDBNull(dt.Rows(0).Item("DiscountCode")) Then m_sNewCodeName = dt.Rows(0).Item("DiscountCode")
                                End If
                            End If
                            'add change to modification table
                            AddNewModDetailRow(m_sMsg_0x3d6abbf5_WeekEnd_Discount, m_sOldCodeName, m_sNewCodeName, 0)
                        End If
                    End If
                End If
            Catch
            End Try

            ' As in the weekday handler, both availability calls pass the current weekday and
            ' weekend selections, so either combo's change re-checks the pair.
            If intOldCodeID <> intNewCodeID Then
                If txtArrival.Text <> "" And txtDeparture.Text <> "" Then
                    If txtNoRoomResvd.Text <> "" And cboRoomType.SelectedValue > 0 Then
                        If mbNewRes Then
                            If CheckAvailabilityBeforeUpdate(CDate(txtArrival.Text), CDate(txtDeparture.Text),
                                                           cboRoomType.SelectedValue, 0, CInt(txtNoRoomResvd.Text), cboDCodeWk.SelectedValue, cboDCodeWknd.SelectedValue, True) = False Then
                                cboDCodeWknd.SelectedValue = intOldCodeID
                                cboDCodeWknd.Focus()
                                Return
                            End If
                        ElseIf CheckAvailabilityBeforeUpdate(CDate(txtArrival.Text), CDate(txtDeparture.Text),
                                                           cboRoomType.SelectedValue, 0, 0, cboDCodeWk.SelectedValue, cboDCodeWknd.SelectedValue, True) = False Then
                            cboDCodeWknd.SelectedValue = intOldCodeID
                            cboDCodeWknd.Focus()
                            Return
                        End If
                    End If

                    If MinNightStayVerification(cboDCodeWknd, VM_Date.gdatDefaultDate) = False Then
                        cboDCodeWknd.SelectedValue = intOldCodeID
                        Return
                    End If
                End If
                Call UpdateTables(True, True)
                If gResGroupID > 0 Then
                    ' For a group reservation that has a weekday code, weekday overrides are
                    ' cleared first. Weekend overrides are then cleared and rebuilt below when a
                    ' weekend code is set.
                    If cboDCodeWk.SelectedValue > 0 Then ClearOverrides(False)
                End If
                If intNewCodeID > 0 Then
                    Call ClearOverrides(True)
                    UpdateDiscountOverrides(intNewCodeID, cboRoomType.SelectedValue, True)
                End If
                If Me.mdsFroRes IsNot Nothing AndAlso Me.mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                    RefreshTWConfReq(True)
                End If
                CheckIfDiscountRateIsPrivate(intNewCodeID)
            End If

        Catch objException As Exception
            Cursor.Current = Cursors.Default
            '''' Handle Exceptions
            MsgBox(objException.Message)
            If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeWkndID")) Then intOldCodeID = mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeWkndID")
            If intOldCodeID <> intNewCodeID Then
                cboDCodeWknd.SelectedValue = intOldCodeID
                cboDCodeWknd.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns True unless every gate in the condition passes, the discount fails the TwoWay
    ''' validity check, and the user does not answer Yes. Once mblnDiscountWarning is set, later
    ''' calls skip the check and return True.
    ''' </summary>
    Private Function AllowTWDiscountCode(ByVal intNewCodeID As Integer) As Boolean
        AllowTWDiscountCode = True

        ' AndAlso short-circuits from left to right. The TwoWay plan lookup therefore runs only
        ' for a positive ID, with no earlier warning and the license flag set. A non-empty plan
        ' code is what brings a discount under the validity check.
        If intNewCodeID > 0 AndAlso mblnDiscountWarning = False AndAlso LicenseKey.CRBestWestern2 = True AndAlso TwoWay.GetTWPlanCodeByDCID(intNewCodeID) <> "" Then
            If TwoWay.IsValidDiscount(intNewCodeID, CInt(cboRoomType.SelectedValue), CDate(txtArrival.Text)) = False Then
                mblnDiscountWarning = True
                ' DefaultButton2 makes No the default answer. Any result other than Yes returns
                ' False.
                If MsgBox(m_sMsg_You_are_selecting_a_discount_that_is_not_valid_for_this_room_type_during_this_season & _
                ". " & m_sMsg_This_will_cause_the_reservations_rate_plan_to_be_changed_to_HP & "," & _
                m_sMsg_which_could_cause_guest_relations_issues_at_CRS_Would_you_like_to_continue_with_this_Discount_Code, MsgBoxStyle.YesNo + _
            MsgBoxStyle.DefaultButton2, m_sMsg_Invalid_Discount) <> MsgBoxResult.Yes Then
                    AllowTWDiscountCode = False
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' A room cannot be picked until both dates exist. Focus goes to the arrival date if it is
    ''' empty, otherwise to the departure date. When both are set, rooms are filtered by type, and
    ''' for an arrival on or before maDate's date the dropdown is widened to 120.
    ''' </summary>
    Private Sub cboRoomCheckedIn_Enter(sender As Object, e As EventArgs) Handles cboRoomCheckedIn.Enter
        If txtArrival.Text = "" Or txtDeparture.Text = "" Then
            MsgBox(m_sMsg_Need_to_specify_Arrival_and_Departure_Dates_before_Selecting_Room)
            If txtArrival.Text = "" Then
                txtArrival.Focus()
            Else
                txtDeparture.Focus()
            End If
        Else
            FilterRoomByType()
            If CDate(txtArrival.Text) <= maDate.Date Then
                cboRoomCheckedIn.DropDownWidth = 120
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the group for gResGroupID. Nothing further happens when it has no GroupAllocation
    ''' rows. The guest history ID is then used to reload mdsFroRes before the guest and group
    ''' fields are filled, in that order.
    ''' </summary>
    Public Sub LoadGroupInfo()
        Dim e As New System.EventArgs
        mdsFroGro = Reservation.GetGroupByID(gResGroupID)

        If mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 Then
            ' A null GuaranteeType or a value of 2 skips both branches, keeping the current
            ' gGuestHistoryID.
            If Not IsDBNull(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) AndAlso CInt(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) <> 2 Then
                ' When the license flag and the TwoWay group check both hold, the guest is named
                ' "Group" with the group name as first name and validated. Otherwise the
                ' allocation's GuestHistoryID is used.
                If Globals.LicenseKey.CRBestWestern2 AndAlso TwoWay.IsFall2013Groups Then
                    txtLName.Text = "Group"
                    If Not IsDBNull(mdsFroGro.Tables("GroupAllocationInfo").Rows(0).Item("Group Name")) Then
                        txtFName.Text = mdsFroGro.Tables("GroupAllocationInfo").Rows(0).Item("Group Name") & ""
                    Else
                        txtFName.Text = ""
                    End If
                    GuestValidation(True)
                Else
                    gGuestHistoryID = mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuestHistoryID")
                End If

            End If

            If gResID > 0 Then
                ' A saved reservation loads by gResID with the flag "X". A new one passes -1 with
                ' a single space.
                mdsFroRes = Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, "X")
            Else
                mdsFroRes = Reservation.GetReservationGuestInfoDS(-1, gGuestHistoryID, " ")
            End If
            LoadGuestHistoryInfo()
            FillTextBoxesFromGroup()
        End If
    End Sub

    ''' <summary>
    ''' Only new reservations with a non-empty guest ID search on Enter or Tab. Setting Handled
    ''' stops further processing of the key.
    ''' </summary>
    Private Sub txtGuestID_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtGuestID.KeyDown
        Dim KeyAscii As Short = eventArgs.KeyCode
        Try
            If mbNewRes = True And txtGuestID.Text <> "" Then
                If (KeyAscii = System.Windows.Forms.Keys.Enter Or KeyAscii = System.Windows.Forms.Keys.Tab) Then
                    Call SearchGuestID()
                    eventArgs.Handled = True
                End If
            End If
        Catch objException As Exception
            MsgBox(objException.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rate types 2 and 3 allow a typed override and disable the weekend discount, clearing its
    ''' selection with index -1. All other types blank the override, make it read-only, and
    ''' re-enable the weekend combo unless mblnNoWeekEnds is set.
    ''' </summary>
    Private Sub SetpUpRateType()
        Select Case cboRateType.SelectedValue
            Case 2, 3               ' 2=Weekly, 3=Monthly
                txtOverRide.ReadOnly = False
                cboDCodeWknd.SelectedIndex = -1
                cboDCodeWknd.Enabled = False
                lblWknd.Visible = False
                If cboRateType.SelectedValue = 2 Then
                    lblDay.Text = m_sMsg_WEEKLY
                    lblOverRide.Text = m_sMsg_WK_Override
                Else
                    lblDay.Text = m_sMsg_MONTHLY
                    lblOverRide.Text = m_sMsg_MTH_Override
                End If
            Case Else
                txtOverRide.Text = ""
                txtOverRide.ReadOnly = True
                cboDCodeWknd.Enabled = Not mblnNoWeekEnds
                lblWknd.Visible = True
                lblDay.Text = m_sMsg_DAILY
                lblOverRide.Text = m_sMsg_Override_Rate
        End Select
    End Sub

    ''' <summary>
    ''' The override shows as currency, as it does when loaded. A blank override stays blank, and
    ''' text that is not numeric becomes 0.
    ''' </summary>
    Private Sub txtOverRide_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOverRide.Validated
        If txtOverRide.Text = "" Then Exit Sub
        If IsNumeric(txtOverRide.Text) Then
            ' Format "C" uses the current culture's currency. Under en-US, "12.5" becomes
            ' "$12.50".
            txtOverRide.Text = Format(CDec(txtOverRide.Text), "C")
        Else
            txtOverRide.Text = Format(0, "C")
        End If
    End Sub

    ''' <summary>
    ''' The checked-in room is remembered because the room-type handler may change that combo. It is
    ''' restored at the end only if the selection moved.
    ''' </summary>
    Private Sub cboRateType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboRateType.SelectionChangeCommitted
        Dim intRoomID As Integer
        If cboRoomCheckedIn.SelectedValue > 0 Then
            intRoomID = cboRoomCheckedIn.SelectedValue
        End If
        ' OrElse stops the evaluation before Tables("ReservationSubFolio") is read when the
        ' dataset is missing or empty. The room-type handler runs only when there are no subfolio
        ' rows.
        If mdsFroRes Is Nothing OrElse mdsFroRes.Tables.Count = 0 OrElse mdsFroRes.Tables("ReservationSubFolio").Rows.Count < 1 Then
            cboRoomType_SelectionChangeCommitted(sender, e)
        End If
        SetpUpRateType()

        UpdateTables(True, False)

        If intRoomID > 0 AndAlso Not (cboRoomCheckedIn.SelectedValue = intRoomID) Then cboRoomCheckedIn.SelectedValue = intRoomID
    End Sub


    ''' <summary>
    ''' Width and the city-ledger button are reset first, so each branch starts from the same layout
    ''' before adjusting it.
    ''' </summary>
    Private Sub ResetPmtMethod()

        txtPmtTypeValue.Width = 144
        btnViewCL.Visible = False

        Select Case cboPmtMethod.SelectedValue
            Case 15, 16
                If txtPmtTypeValue.Text <> "" Then
                    ' InStr returns a 1-based position, or 0 when the text is absent. With
                    ' CompareMethod.Text the match ignores case.
                    If InStr(txtPmtTypeValue.Text, ": ", VB.CompareMethod.Text) > 0 Then
                        txtPmtTypeValue.Text = ""
                        txtExpDate.Text = ""
                    End If
                End If

                txtPmtTypeValue.ReadOnly = True
                txtExpDate.ReadOnly = True
                ' Focus moves only when the change was not made while mbGuestIDLoad is set.
                If Not mbGuestIDLoad Then
                    txtPmtTypeValue.Focus()
                End If
                miCLID = 0

            Case AcctPostingType.CityLedger
                If txtPmtTypeValue.Text <> "" Then
                    ' The value is cleared only when it contains both "-X" and "X-". miCLID is
                    ' kept in this branch, unlike the others.
                    If InStr(txtPmtTypeValue.Text, "-X", VB.CompareMethod.Text) > 0 AndAlso
                        InStr(txtPmtTypeValue.Text, "X-", VB.CompareMethod.Text) > 0 Then
                        txtPmtTypeValue.Text = ""
                        txtExpDate.Text = ""
                    End If
                End If
                txtPmtTypeValue.ReadOnly = True
                txtPmtTypeValue.Width = 191
                If Not mbGuestIDLoad Then
                    txtPmtTypeValue.Focus()
                End If
                btnViewCL.Visible = True

            Case Else
                miCLID = 0
                ' With no card authorization, ResStatus 3, a non-negative deposit and no group,
                ' the status is changed to 4 before the payment fields are cleared.
                If mintCCAuthID = 0 AndAlso ResStatus = 3 AndAlso CDec(txtDeposit.Text) >= 0 AndAlso gResGroupID = 0 Then
                    UpdateResStatusChange(4)
                End If

                txtPmtTypeValue.Text = ""
                txtExpDate.Text = ""
                mstrCCNum = ""
                txtPmtTypeValue.ReadOnly = True
                txtExpDate.ReadOnly = True
        End Select
    End Sub

    ''' <summary>
    ''' Leaving the payment combo always re-applies the field rules for the selected method.
    ''' </summary>
    Private Sub cboPmtMethod_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cboPmtMethod.Leave
        ResetPmtMethod()
    End Sub

    Private Sub cboReason_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboReason.SelectionChangeCommitted
        If bLoaded Then
            ' Option Compare Text makes this = comparison textual. When the trimmed description
            ' matches, a modal frmFroResMulti opens in mode 6 and is disposed once closed.
            If UCase(Trim(CType(cboReason.SelectedItem, ComboArray).Description)) = m_sMsg_0x004a0c02_OTHER Then
                Dim frmN As New frmFroResMulti
                frmN.Mode = 6
                frmN.ShowDialog()
                frmN.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the form is loaded, the reservation exists and bIsDirty is set, the tier rows are
    ''' captured before UpdateTables and reloaded after it. Per-date rates, overrides and discounts
    ''' are then carried over from the old rows. Discount overrides and rate info are refreshed on
    ''' every call, dirty or not.
    ''' </summary>
    Private Sub UpdateAfterDatesRevised()
        Try
            If bLoaded And gResID > 0 Then
                If bIsDirty Then
                    Dim dt As DataTable = Reservation.GetResRateTierLevels(gResID)
                    Call UpdateTables(True, True)
                    Dim dt2 As DataTable = Reservation.GetResRateTierLevels(gResID)
                    Dim i As Integer = 0
                    ' Suppose the old tiers cover nights A and B and the new ones cover B and C. B
                    ' copies its old override, rate and discount, while C keeps the values the
                    ' save produced.
                    Do While i < dt2.Rows.Count
                        Dim dTierDate As Date = CDate(dt2.Rows(i).Item("TierDate"))
                        Dim dr As DataRow()
                        ' DataTable.Select reads a #...# date literal as month/day/year whatever
                        ' the machine culture, so the MM/dd/yyyy format matches the tier date.
                        dr = dt.Select("TierDate = #" & dTierDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")
                        ' When a date has no earlier tier, the reloaded row keeps its new values.
                        ' When several old rows match, only the first is used.
                        If dr.Length > 0 Then
                            'rescue existing overrides
                            dt2.Rows(i).Item("OverRideRate") = dr(0).Item("OverRideRate")
                            dt2.Rows(i).Item("RoomRate") = dr(0).Item("RoomRate")
                            ' The new RoomRateID comes from GetRoomRateID, given the old ID, the
                            ' reloaded ID and the tier date.
                            Dim intNewRateID As Integer = Reservation.GetRoomRateID(dr(0).Item("RoomRateID"), dt2.Rows(i).Item("RoomRateID"), dTierDate)
                            dt2.Rows(i).Item("RoomRateID") = intNewRateID
                            dt2.Rows(i).Item("DiscountCodeID") = dr(0).Item("DiscountCodeID")
                            dt2.Rows(i).Item("DiscountPercentage") = dr(0).Item("DiscountPercentage")
                            dt2.Rows(i).Item("DiscountAmount") = dr(0).Item("DiscountAmount")

                        End If
                        i = i + 1
                    Loop
                    Reservation.UpdateDataTable(dt2)
                    ' bIsDirty is cleared only after the write succeeds. An exception leaves it
                    ' set, so the next call repeats the carry-over.
                    bIsDirty = False
                End If
            End If

            ' UpdateDiscountOverrides returns at once when either ID is 0 or below, so an empty
            ' combo is harmless here.
            UpdateDiscountOverrides(cboDCodeWk.SelectedValue, cboRoomType.SelectedValue, False)
            UpdateDiscountOverrides(cboDCodeWknd.SelectedValue, cboRoomType.SelectedValue, True)
            UpdateRateInfo()

        Catch objException As Exception
            MessageBox.Show(objException.Message, objException.GetType().ToString)
        End Try

    End Sub

    ''' <summary>
    ''' For each rate-detail date from maDate onward on the chosen weekday or weekend side, where
    ''' the discount overrides that date and room type, an empty or zero tier override is filled
    ''' with the day's Actual amount. For example, a tier at 0 with Actual 89.00 becomes 89.00,
    ''' while a tier already at 75.00 is kept.
    ''' </summary>
    Private Sub UpdateDiscountOverrides(ByVal intDiscountCodeID As Integer, ByVal intRoomTypeID As Integer, ByVal blnWeekEnd As Boolean)
        Dim drRateDetail As DataRow
        Dim dsData As DataSet
        Dim dr() As DataRow
        Dim blnOverRideUpdate As Boolean = False
        If intDiscountCodeID > 0 AndAlso intRoomTypeID > 0 Then
            dsData = Reservation.GetRateDetails(gResID, RateRecalcState.NoCallBack)
            With dsData
                For Each drRateDetail In .Tables("RateDetails").Rows
                    ' Dates before maDate are skipped, so past nights keep their rates.
                    If CDate(drRateDetail.Item("ResDate")) >= maDate.Date Then
                        ' The two branches together keep only dates whose IsWeekEnd result equals
                        ' blnWeekEnd.
                        If (blnWeekEnd = True AndAlso Cashiering.IsWeekEnd(CDate(drRateDetail.Item("ResDate"))) = True) OrElse _
                        (blnWeekEnd = False AndAlso Cashiering.IsWeekEnd(CDate(drRateDetail.Item("ResDate"))) = False) Then
                            If Cashiering.IsDiscountOverride(intDiscountCodeID, CDate(drRateDetail.Item("ResDate")), intRoomTypeID) Then
                                ' Assumes a tier row exists for every rate-detail date. The same
                                ' MM/dd/yyyy literal rule applies as in UpdateAfterDatesRevised.
                                dr = dsData.Tables("ResRateTier").Select("TierDate =  #" & CDate(drRateDetail.Item("ResDate")).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")
                                If IsDBNull(dr(0).Item("OverRideRate")) OrElse CDec(dr(0).Item("OverRideRate")) = 0 Then
                                    dr(0).Item("OverRideRate") = drRateDetail.Item("Actual")
                                    blnOverRideUpdate = True
                                End If
                            End If
                        End If
                    End If
                Next
            End With
            ' The tier table is written once, and only when at least one override was filled.
            If blnOverRideUpdate = True Then
                Reservation.UpdateResRateTier(dsData)
            End If
            drRateDetail = Nothing
            dr = Nothing
            dsData = Nothing
        End If
    End Sub


End Class
