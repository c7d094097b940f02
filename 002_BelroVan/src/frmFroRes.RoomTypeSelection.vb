' Handles a committed room type change on the reservation form. It validates the choice, checks
' room availability, and for group reservations may add to or enlarge the group allocation. It
' then saves the reservation, reconciles the nightly rate tiers between the old and new room type,
' and refreshes the form. Early validation failures leave through Exit Sub. Later failures throw
' an exception that one outer Catch turns into a message, and that Catch puts the combo back to
' the stored room type. An empty exception message means the user was already told, or chose to
' cancel, so nothing more is shown.
Option Compare Text
#Region " Option Definitions "
Option Explicit On
#End Region

#Region " Imports "

Imports System.Linq
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.TwoWay
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.Utility

#End Region

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form-level reservation state (gResID, gResGroupID, mdsFroRes, mdsFroGro, mbNewRes)
    ''' and writes to it. The stored Reservation row still holds the old room type until the point
    ''' where it is overwritten further down.
    ''' </summary>
    Private Sub cboRoomType_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoomType.SelectionChangeCommitted
        ' Nothing runs until bLoaded is set, so selection events raised while the form is still
        ' filling are ignored.
        If bLoaded Then
            Dim DR As MsgBoxResult
            Dim blnRoomRate As Boolean
            Dim dropdate As Date
            Dim bPastDropDate As Boolean
            Dim showModal As Boolean

            Dim dsNonBlockedRooms As DataSet
            Dim dRoomRateLevels As DataTable
            Dim slGrpAvailable As ArrayList
            Dim sPlanCode As String
            Dim dGroupRoomRate As Decimal
            Dim drv As DataRowView
            Dim iOldRoomTypeID As Integer
            Dim bAddGroupAllocation As Boolean
            Dim bIncGroupAllocation As Boolean
            Dim rowCount As Integer

            Dim dtRateIDs As DataTable
            Dim dtTierLevels As DataTable

            ' Only an existing reservation (gResID > 0) is stopped on a placeholder value below 1.
            ' A new reservation goes on to the active-type check.
            If (cboRoomType.SelectedValue < 1) AndAlso (gResID > 0) Then
                MsgBox(m_sMsg_Please_select_valid_Room_Type)
                cboRoomType.Focus()
                Exit Sub
            End If
            ' These two checks run before the Try, so the wait cursor is never set and the Finally
            ' does not run for them.
            If Not IsRoomTypeActive(CInt(cboRoomType.SelectedValue)) Then
                MsgBox(m_sMsg_Room_Type_is_not_active, MsgBoxStyle.Exclamation)
                cboRoomType.Focus()
                Exit Sub
            End If
            Try
                ' Blank dates or room count, or no selection, end the handler quietly before any
                ' work is done.
                Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ''''Validation Begins'''''
                If (txtArrival.Text = "") OrElse (txtDeparture.Text = "") OrElse (txtNoRoomResvd.Text = "") OrElse (cboRoomType.SelectedIndex = -1) Then
                    Exit Sub
                End If
                ' If neither the room type nor the room count differs from the stored row, nothing
                ' has changed and the handler stops.
                If (gResID <> 0) AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID") = cboRoomType.SelectedValue AndAlso _
                mdsFroRes.Tables("Reservation").Rows(0)("NoRoomResvd") = CInt(txtNoRoomResvd.Text) Then
                    Exit Sub
                ElseIf (gResID <> 0) AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = enumResStatus.inhouseStatus Then
                    ' On the departure day itself no night remains, so the availability check is
                    ' skipped.
                    If AccountingTimeStamp().Date <> CDate(txtDeparture.Text) Then
                        If Not CheckAvailabilityBeforeUpdate(AccountingTimeStamp().Date, CDate(txtDeparture.Text), CInt(cboRoomType.SelectedValue), 0, 0, CInt(cboDCodeWk.SelectedValue), CInt(cboDCodeWknd.SelectedValue), False) Then
                            cboRoomType.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not MinNightStayVerification(cboRoomType, AccountingTimeStamp().Date, Date.MinValue, 0) Then
                        ' An empty message aborts silently, because the check is left to report
                        ' its own failure; the Catch then restores the combo.
                        Throw New Exception("")
                    End If

                ElseIf (gResGroupID = 0) Then
                    If mbNewRes Then
                        If Not CheckAvailabilityBeforeUpdate(CDate(txtArrival.Text), CDate(txtDeparture.Text), CInt(cboRoomType.SelectedValue), 0, CInt(txtNoRoomResvd.Text), CInt(cboDCodeWk.SelectedValue), CInt(cboDCodeWknd.SelectedValue), False) Then
                            cboRoomType.Focus()
                            Exit Sub
                        End If
                    Else
                        If Not CheckAvailabilityBeforeUpdate(CDate(txtArrival.Text), CDate(txtDeparture.Text), CInt(cboRoomType.SelectedValue), 0, 0, CInt(cboDCodeWk.SelectedValue), CInt(cboDCodeWknd.SelectedValue), False) Then
                            cboRoomType.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not MinNightStayVerification(cboRoomType, CDate(txtArrival.Text), Date.MinValue, 0) Then
                        Throw New Exception("")
                    End If
                End If

                ' If the room type is unchanged at this point, only the room count differed. That
                ' case stops after the availability checks above, without saving anything.
                If (gResID <> 0) AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso (mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID") = cboRoomType.SelectedValue) Then
                    Exit Sub
                Else
                    bAddGroupAllocation = False
                    bIncGroupAllocation = False

                    ''''' Validation for Group Reservations Begins''''
                    If (gResGroupID <> 0) Then
                        ' Reloads the group so that allocation dates and counts are current before
                        ' they are compared.
                        mdsFroGro = GetGroupByID(gResGroupID)

                        If mdsFroGro IsNot Nothing AndAlso mdsFroGro.Tables("GroupAllocation") IsNot Nothing AndAlso mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 _
                            AndAlso Not IsDBNull(mdsFroGro.Tables("GroupAllocation").Rows(0)("ArrivalDate")) Then

                            bPastDropDate = False
                            ' When showModal is False, every case below that would need the
                            ' allocation changed aborts without asking the user.
                            showModal = AllowResAlterGroupAlloc()
                            dropdate = CDate(mdsFroGro.Tables("GroupAllocation").Rows(0)("ArrivalDate"))
                            ' Walks each night from the group's arrival to the night before its
                            ' departure. For example, arrival day 10 and departure day 13 tests
                            ' days 10, 11 and 12, and it stops at the first past drop date.
                            Do While dropdate < CDate(mdsFroGro.Tables("GroupAllocation").Rows(0)("DepartureDate"))
                                If IsPastDropDate(gResGroupID, dropdate) Then
                                    bPastDropDate = True
                                    Exit Do
                                End If
                                dropdate = dropdate.AddDays(1)
                            Loop
                            ' The allocation is looked up over the stay's nights, from arrival to
                            ' the day before departure, so the departure day is never counted.
                            If Not GroupAllocationExists(gResGroupID, CInt(cboRoomType.SelectedValue), CDate(txtArrival.Text), CDate(txtDeparture.Text).AddDays(-1)) Then
                                If bPastDropDate Then
                                    ' A past drop date aborts silently unless altering is allowed
                                    ' and the user answers Yes; the default button is No.
                                    If Not showModal OrElse MsgBox(m_sMsg_The_groups_allocation_drop_date_has_already_occurred & vbCrLf & m_sMsg_24_Do_you_wish_to_continue, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                                        Throw New Exception("")
                                    End If
                                End If

                                If showModal Then
                                    ' Under this license flag, a group with no plan code cannot be
                                    ' changed.
                                    If Globals.LicenseKey.CRBestWestern2 AndAlso DisplayPlanCodeByGroupID(gResGroupID) = "" Then
                                        Throw New Exception(m_sMsg_Unable_to_make_change_since_the_Group_has_not_been_synced_with_CRS)
                                    End If

                                    ' Offers to add the room type to the allocation only if rooms
                                    ' exist for every night. Answering Yes sets
                                    ' bAddGroupAllocation, which is applied after the save path
                                    ' begins.
                                    If IsNewGroupRoomAvailable(CInt(cboRoomType.SelectedValue), CDate(txtArrival.Text), CDate(txtDeparture.Text).AddDays(-1)) Then

                                        If MsgBox(m_sMsg_Room_Type_is_not_part_of_Group_Allocation_Do_you_wish_to_add_Room_Type_to_Group_Allocation, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                            bAddGroupAllocation = True
                                        Else
                                            Throw New Exception(m_sMsg_Room_Type_not_added_to_Group_Allocation)
                                        End If
                                    Else
                                        Throw New Exception(m_sMsg_Cannot_change_Room_Type_Group_Allocation_is_not_available)
                                    End If
                                Else
                                    ' The room type is missing from the allocation and the setting
                                    ' forbids altering it, so the change is refused.
                                    Throw New Exception(m_sMsg_The_room_type_is_not_part_of_the_Group_Allocation_and_the_system_setting_in_Management_does_not_allow_you_to_alter_it)
                                End If
                            Else
                                ' The room type is already in the allocation. Only reserved,
                                ' in-house or checked-out reservations then need a free allocated
                                ' room checked.
                                If (gResID <> 0) AndAlso (mdsFroRes.Tables("Reservation") IsNot Nothing) AndAlso (mdsFroRes.Tables("Reservation").Rows.Count > 0) AndAlso (Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID"))) Then
                                    If (CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = enumResStatus.inhouseStatus) OrElse (CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = enumResStatus.reservedStatus) OrElse (CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = enumResStatus.checkedOutStatus) Then
                                        If bPastDropDate Then
                                            If Not showModal OrElse MsgBox(m_sMsg_The_groups_allocation_drop_date_has_already_occurred & vbCrLf & m_sMsg_24_Do_you_wish_to_continue, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                                                Throw New Exception("")
                                            End If
                                        End If

                                        ' The inner Try sends both a False result and any
                                        ' exception from CheckAvailabilityGroup into the same
                                        ' Catch. Exceptions thrown inside that Catch reach the
                                        ' outer handler.
                                        Try
                                            If Not CheckAvailabilityGroup(gResGroupID, CInt(cboRoomType.SelectedValue), CDate(txtArrival.Text), CDate(txtDeparture.Text), 1) Then
                                                Throw New Exception("")
                                            End If
                                        Catch
                                            ' With altering allowed and rooms available, the user
                                            ' may enlarge the allocation; answering Yes sets
                                            ' bIncGroupAllocation.
                                            If showModal Then
                                                If IsNewGroupRoomAvailable(CInt(cboRoomType.SelectedValue), CDate(txtArrival.Text), CDate(txtDeparture.Text).AddDays(-1)) Then
                                                    If Globals.LicenseKey.CRBestWestern2 AndAlso DisplayPlanCodeByGroupID(gResGroupID) = "" Then
                                                        Throw New Exception(m_sMsg_Unable_to_make_change_since_the_Group_has_not_been_synced_with_CRS)
                                                    End If
                                                    If MsgBox(m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Do_you_wish_to_add_to_the_Group_Allocation, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                                        bIncGroupAllocation = True
                                                    Else
                                                        Throw New Exception(m_sMsg_Room_Type_not_added_to_Group_Allocation)
                                                    End If
                                                Else
                                                    Throw New Exception(m_sMsg_Cannot_change_Room_Type_Group_Allocation_is_not_available)
                                                End If
                                            Else
                                                Throw New Exception(m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Change_can_not_be_made_Please_alter_the_allocation_in_the_group_program_or_set_the_system_parameter_in_management_to_allow_changes)
                                            End If
                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    End If '''Validation for Group Reservations Ends'''''

                    ''''''''Updates and Inserts and Refreshes Begins'''''''
                    If gResID = 0 Then
                        ' A reservation without an ID is first saved as a new record with folio
                        ' "A". Its ID is then read back so the steps after the branch can use it.
                        CheckIsNewRes()
                        gFolioNumber = "A"
                        UpdateTables(True, True, False)

                        If (mdsFroRes.Tables("Reservation").Rows(0)("ResID") IsNot DBNull.Value) Then
                            gResID = CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResID"))
                            DisplayResID()
                        End If
                    Else
                        If Globals.LicenseKey.CRBestWestern2 Then
                            ' Under this license flag, a TW room type may not be changed to a
                            ' non-TW one.
                            If IsTWRoomType(CInt(mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID"))) AndAlso (Not IsTWRoomType(CInt(cboRoomType.SelectedValue))) Then
                                Throw New Exception(m_sMsg_Cannot_change_to_a_NON_Two_Way_Room_Type)
                            End If
                            ' A prepaid stay asks for confirmation; the default button is Yes.
                            ' Declining restores the stored count and type and leaves without
                            ' saving.
                            If CBool(mdsFroRes.Tables("Reservation").Rows(0)("CRS_PREPAID")) Then
                                If MsgBox(m_sMsg_Payment_has_already_been_paid_to_hotel_You_may_need_to_collect_additional_funds_or_wish_to_refund_an_adjustment_might_also_be_necessary_Do_you_wish_to_modify_this_stay, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1) <> MsgBoxResult.Yes Then
                                    If (gResID <> 0) AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID")) Then
                                        txtNoRoomResvd.Text = CType(mdsFroRes.Tables("Reservation").Rows(0)("NoRoomResvd"), String)
                                        cboRoomType.SelectedValue = mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID")
                                    Else
                                        cboRoomType.SelectedIndex = 0
                                    End If
                                    Windows.Forms.Cursor.Current = Cursors.Default
                                    Exit Sub
                                End If
                            End If
                        End If

                        ''''''Check availability of rooms if Reservation is checked in
                        If CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) = enumResStatus.inhouseStatus Then '=="InHouse"
                            ' An in-house guest needs at least one room of the new type free from
                            ' the accounting date through departure.
                            dsNonBlockedRooms = GetNonBlockedRooms(AccountingTimeStamp().Date, CDate(txtDeparture.Text), CInt(cboRoomType.SelectedValue), gResID)
                            If dsNonBlockedRooms Is Nothing OrElse dsNonBlockedRooms.Tables("Rooms").Rows.Count = 0 Then
                                Throw New Exception(m_sMsg_No_rooms_presently_available)
                            End If
                        End If

                        ''''''''Group Room Rate Adjustment Begins'''''
                        slGrpAvailable = New ArrayList
                        ' The plan code is read even when there is no group. Only the TW calls
                        ' below use it.
                        sPlanCode = DisplayPlanCodeByGroupID(gResGroupID)
                        iOldRoomTypeID = CInt(mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID"))

                        ' Adds one single-night allocation for each tier date, in date order,
                        ' priced from that night's rate.
                        If bAddGroupAllocation Then
                            dRoomRateLevels = GetResRateTierLevels(gResID)
                            dRoomRateLevels.DefaultView.Sort = "TierDate"
                            For Each drv In dRoomRateLevels.DefaultView
                                ' A non-zero override wins, then a non-zero room rate, otherwise
                                ' 0. For example, a null override and a rate of 89.00 gives 89.00.
                                If (Not IsDBNull(drv("OverrideRate"))) AndAlso (CDec(drv("OverrideRate")) <> 0) Then
                                    dGroupRoomRate = CDec(drv("OverrideRate"))
                                ElseIf (Not IsDBNull(drv("RoomRate"))) AndAlso (CDec(drv("RoomRate")) <> 0) Then
                                    dGroupRoomRate = CDec(drv("RoomRate"))
                                Else
                                    dGroupRoomRate = 0
                                End If
                                AddGroupAllocation(gResGroupID, CInt(cboRoomType.SelectedValue), CDate(drv("TierDate")).Date, CDate(drv("TierDate")).Date, dGroupRoomRate, iOldRoomTypeID)
                            Next
                            If Globals.LicenseKey.CRBestWestern2 Then
                                SyncNewGroup(gResGroupID, CDate(txtArrival.Text), CDate(txtDeparture.Text), CInt(cboRoomType.SelectedValue), 0, False)
                            End If
                        ElseIf bIncGroupAllocation Then
                            IncGroupAllocation(gResGroupID, CInt(cboRoomType.SelectedValue), CDate(txtArrival.Text), CDate(txtDeparture.Text).AddDays(-1))
                            If Globals.LicenseKey.CRBestWestern2 Then
                                slGrpAvailable.Clear()
                                ' Each TW builder returns 0 on success and fills slGrpAvailable.
                                ' Only a non-blank first entry is sent to the device server.
                                If (TW_PSPECIFIC(slGrpAvailable, CDate(txtArrival.Text), CDate(txtDeparture.Text).AddDays(-1), CInt(cboRoomType.SelectedValue), sPlanCode, False, False, gResGroupID) = 0) Then
                                    If (slGrpAvailable.Count > 0) AndAlso (Trim(CStr(slGrpAvailable.Item(0))) <> "") Then
                                        Globals.DeviceServer.sbSend(enFNCodesToTW.twpsponse, CStr(slGrpAvailable.Item(0)))
                                    End If
                                End If

                                ' The list is cleared so the adjustment message does not resend
                                ' the previous entry.
                                slGrpAvailable.Clear()
                                If (TW_PRSADJ(slGrpAvailable, gResGroupID, CDate(txtArrival.Text), CDate(txtDeparture.Text).AddDays(-1), CInt(cboRoomType.SelectedValue), True, 1, sPlanCode, False) = 0) Then
                                    If (slGrpAvailable.Count > 0) AndAlso (Trim(CStr(slGrpAvailable.Item(0))) <> "") Then
                                        Globals.DeviceServer.sbSend(enFNCodesToTW.twpsponse, CStr(slGrpAvailable.Item(0)))
                                    End If
                                End If
                            End If
                        End If


                        ''''''Group Room Rate Adjustment Ends''''

                        ''''''''UpdateTables''''''''''''''
                        dtTierLevels = GetResRateTierLevels(gResID)

                        ' Logs the old description, looked up from the still-unchanged stored
                        ' type, next to the new combo text. The tier snapshot taken just above
                        ' holds the rates as they were under the old type.
                        AddNewModDetailRow("RoomType", GetArrayDescription(arrRoomTypes, CInt(mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID"))), RTrim(cboRoomType.Text), 0)

                        ' The stored row changes only after the snapshot and the log entry, so
                        ' both still see the old type.
                        mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID") = cboRoomType.SelectedValue

                        ' After this save the tiers are re-read into dtRateIDs, which holds the
                        ' rates as they stand under the new room type.
                        UpdateTables(True, True, True)

                        blnRoomRate = False
                        dtRateIDs = GetResRateTierLevels(gResID)
                        ' If any old tier has an override above 0, the prompt asks about keeping
                        ' override rates rather than tier levels.
                        For rowCount = 0 To dtTierLevels.Rows.Count - 1 Step 1
                            If Not IsDBNull(dtTierLevels.Rows(rowCount)("OverRideRate")) AndAlso dtTierLevels.Rows(rowCount)("OverRideRate") > 0 Then
                                blnRoomRate = True
                                Exit For
                            End If
                        Next
                        Windows.Forms.Cursor.Current = Cursors.Default
                        If blnRoomRate Then
                            DR = MsgBox(m_sMsg_Change_of_RoomType_may_cause_Rates_Discount_to_change_Wish_to_keep_the_OverRide_Rate, _
                              MsgBoxStyle.YesNo, m_sMsg_Rate_Changes)
                        Else
                            DR = MsgBox(m_sMsg_Change_of_RoomType_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Tier_Level, _
                                  MsgBoxStyle.YesNo, m_sMsg_Rate_Changes)
                        End If
                        ' The wait cursor is set back after the dialog, and the form is repainted
                        ' before the rate rewrite.
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        Me.Refresh()

                        ' Yes copies each old tier's values onto the new tier with the same date.
                        ' The override is copied only when one existed. New tiers with no matching
                        ' old date keep their new values.
                        If DR = MsgBoxResult.Yes Then
                            For rowCount = 0 To dtRateIDs.Rows.Count - 1 Step 1
                                ' Builds a DataTable filter such as "TierDate = #MM/dd/yyyy#"
                                ' using the invariant culture, so the match does not depend on the
                                ' local date format.
                                Dim selectStr As String = "TierDate = #" & CDate(dtRateIDs.Rows(rowCount)("TierDate")).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                                Dim rows() As DataRow = dtTierLevels.Select(selectStr)
                                Dim rateID As Integer
                                Dim tierDate As Date = CDate(dtRateIDs.Rows(rowCount)("TierDate"))

                                If rows.Length > 0 Then
                                    If blnRoomRate Then
                                        dtRateIDs.Rows(rowCount)("OverRideRate") = rows(0)("OverRideRate")
                                    End If

                                    ' The room rate ID is worked out by GetRoomRateID from the old
                                    ' ID, the new ID and the night's date, then stored with the
                                    ' copied discount fields.
                                    dtRateIDs.Rows(rowCount)("RoomRate") = rows(0)("RoomRate")

                                    ' Get RoomRateID
                                    rateID = GetRoomRateID(CInt(rows(0)("RoomRateID")),
                                                           CInt(dtRateIDs.Rows(rowCount)("RoomRateID")),
                                                           tierDate)
                                    dtRateIDs.Rows(rowCount)("RoomRateID") = rateID
                                    dtRateIDs.Rows(rowCount)("DiscountCodeID") = rows(0)("DiscountCodeID")
                                    dtRateIDs.Rows(rowCount)("DiscountPercentage") = rows(0)("DiscountPercentage")
                                    dtRateIDs.Rows(rowCount)("DiscountAmount") = rows(0)("DiscountAmount")
                                End If
                            Next
                        Else
                            ' No on a group reservation clears overrides only on nights outside
                            ' the group's stay. For a group from day 10 to day 13, tiers on day 9
                            ' and day 13 are cleared and days 10 to 12 keep theirs.
                            If (gResGroupID <> 0) AndAlso (mdsFroGro IsNot Nothing AndAlso mdsFroGro.Tables("GroupAllocation").Rows.Count > 0) Then
                                For rowCount = 0 To dtRateIDs.Rows.Count - 1 Step 1
                                    If (CDate(dtRateIDs.Rows(rowCount)("TierDate")) < CDate(mdsFroGro.Tables("GroupAllocation").Rows(0)("ArrivalDate"))) OrElse (CDate(dtRateIDs.Rows(rowCount)("TierDate")) >= CDate(mdsFroGro.Tables("GroupAllocation").Rows(0)("DepartureDate"))) Then
                                        dtRateIDs.Rows(rowCount)("OverRideRate") = 0
                                    End If
                                Next rowCount
                            Else
                                For rowCount = 0 To dtRateIDs.Rows.Count - 1 Step 1
                                    ' Without a group, every override from maDate's date onward is
                                    ' cleared.
                                    If CDate(dtRateIDs.Rows(rowCount)("TierDate")) >= maDate.Date Then
                                        dtRateIDs.Rows(rowCount)("OverRideRate") = 0
                                    End If
                                Next rowCount
                            End If
                        End If

                        ' Writes the reconciled tiers back in one call, whichever branch was
                        ' taken.
                        UpdateDataTable(dtRateIDs)

                        ' The old-versus-new rate log and the modification log are written only
                        ' when the user chose not to keep the earlier rates.
                        If DR <> MsgBoxResult.Yes Then
                            AddRatesModLog(dtTierLevels, dtRateIDs)
                            UpdateModLog(mdsFroRes.Tables("ResModLog"))
                        End If
                    End If

                    ' Both discount overrides run for new and existing reservations alike. The
                    ' last argument is False for the weekday code and True for the weekend code.
                    UpdateDiscountOverrides(CInt(cboDCodeWk.SelectedValue), CInt(cboRoomType.SelectedValue), False)
                    UpdateDiscountOverrides(CInt(cboDCodeWknd.SelectedValue), CInt(cboRoomType.SelectedValue), True)

                    UpdateRateInfo()

                    ' The TW change check and, under the second license flag, the other outbound
                    ' check run before the reservation is reloaded from the database.
                    If gResID <> 0 Then
                        CheckForTW_Change()
                        If (Globals.LicenseKey.CRWindSurfer AndAlso (SendResToWindSurfer())) Then
                            CheckForWI_Change()
                        End If
                        LoadReservationByID()
                    End If
                End If

                ' The index is recorded only on this success path. The early exits and the Catch
                ' leave the previous value in place.
                miRoomTypeIndex = cboRoomType.SelectedIndex

                ' A room type change makes the checked-in room selection stale. It is reset to the
                ' first entry and its handler is run directly, so the dependent fields follow.
                cboRoomCheckedIn.SelectedIndex = 0
                cboRoomCheckedIn_SelectionChangeCommitted(sender, e)
                cboRoomCheckedIn.Focus()

            Catch exp As Exception
                Windows.Forms.Cursor.Current = Cursors.Default

                ' An empty message marks an abort the user has already seen or chosen, so no
                ' second box appears.
                If exp.Message <> "" Then
                    MsgBox(exp.Message)
                End If

                ' Puts the combo and count back to the stored row. For a reservation never saved,
                ' it falls back to the first entry.
                If (gResID <> 0) AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID")) Then
                    txtNoRoomResvd.Text = CType(mdsFroRes.Tables("Reservation").Rows(0)("NoRoomResvd"), String)
                    cboRoomType.SelectedValue = mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID")
                Else
                    cboRoomType.SelectedIndex = 0
                End If
            Finally
                ' Also runs for each Exit Sub inside the Try, so the wait cursor is always
                ' cleared.
                Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

End Class
