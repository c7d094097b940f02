' Handles the group, company and CRS parts of the reservation form, sharing the form-level state
' gResID, gResGroupID, mdsFroGro and mdsFroRes with the rest of the class. Linking a group runs a
' chain of checks before gResGroupID is set: front-desk pickup, drop dates, allocation and
' availability. It can then grow the group allocation and, when the CRBestWestern2 license flag is
' on, send TW messages through Globals.DeviceServer. Adding a company reloads or reselects the
' source combo and then runs the source-change handler. Option Compare Text makes string
' comparisons such as the plan-code check case-insensitive.
Option Compare Text

Imports BelroVan.Business.TwoWay
Imports BelroVan.Business
Imports BelroVan.Business.Reservation

Partial Public Class frmFroRes
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Public Variables "


#Region "Dialogs"

	''' <summary>
	''' Every failure inside the Try is thrown as an exception so one Catch can undo the link; an
	''' exception with an empty message cancels without showing a box.
	''' </summary>
	Private Sub btnGroupAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupAdd.Click
		Dim bAddGRateTier As Boolean = False
		Dim bAddRoomType As Boolean = False
		Dim SearchData As BelroVan.Controls.GenSearch
		SearchData = New BelroVan.Controls.GenSearch
		SearchData.datArrDate = CDate(txtArrival.Text)
		SearchData.datDepDate = CDate(txtDeparture.Text)
		SearchData.Mode = 3
		SearchData.ShowDialog(Me)

		' A GroupID of zero or less means the search closed without a pick, so nothing changes.
		If SearchData.GroupID > 0 Then

			If Not CheckGroupAllowFDPickUp(SearchData.GroupID) Then
				MsgBox(m_sMsg_This_group_does_not_allow_the_front_desk_to_pick_up_rooms_Please_change_the_group_settings)
				Exit Sub
			End If

			If MsgBox(m_sMsg_Do_you_want_to_associate_this_reservation_to_ & " " & UCase(GetGroupName(SearchData.GroupID)) & "?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				Try
					Dim bPastDrop, bAllowed As Boolean
					Dim Current As Date
					bPastDrop = False
					bAllowed = False

					' Read once here, this setting decides throughout the method whether the user
					' is prompted to change the allocation or is blocked.
					bAllowed = AllowResAlterGroupAlloc()
					Current = SearchData.datArrDate
					' Checks each stayed night, from arrival up to but not including departure,
					' and stops at the first one past its drop date; for example, arrival on the
					' 10th and departure on the 13th checks the 10th, 11th and 12th.
					Do While Current < SearchData.datDepDate
						If IsPastDropDate(SearchData.GroupID, Current) Then
							bPastDrop = True
							Exit Do
						End If
						Current = Current.AddDays(1)
					Loop
					If bPastDrop Then
						' Without permission the link is cancelled outright; with permission the
						' user may still answer No, which also cancels silently.
						If Not bAllowed OrElse (bAllowed AndAlso MsgBox(m_sMsg_The_groups_allocation_drop_date_has_already_occurred & vbCrLf & m_sMsg_24_Do_you_wish_to_continue, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
							Throw New Exception("")
						End If
					End If
					If Globals.LicenseKey.CRBestWestern2 AndAlso DisplayPlanCodeByGroupID(SearchData.GroupID) = "" Then
						Throw New Exception(m_sMsg_Unable_to_associate_Reservation_with_Group_since_the_Group_has_not_been_synced_with_CRS)
					End If


					' The last night is departure minus one day, because the departure day itself
					' is not stayed.
					If Not GroupAllocationExists(SearchData.GroupID, cboRoomType.SelectedValue, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1)) Then


						' Only one of bAddRoomType and bAddGRateTier can be set. The first means
						' the room type is missing from the allocation; the second means it is
						' present but has no rooms left.
						If bAllowed Then
							If MsgBox(m_sMsg_Room_Type_is_not_part_of_Group_Allocation_Do_you_wish_to_add_Room_Type_to_Group_Allocation, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
								bAddRoomType = True
							Else
								Throw New Exception(m_sMsg_Room_Type_not_added_to_Group_Allocation)
							End If
						Else
							Throw New Exception(m_sMsg_The_Room_Type_is_not_part_of_the_Groups_allocation_and_the_system_setting_in_Management_does_not_allow_you_to_alter_it)
						End If
					Else
						If Not CheckAvailabilityGroup(SearchData.GroupID, cboRoomType.SelectedValue, txtArrival.Text, txtDeparture.Text, 1) Then

							If bAllowed Then
								If MsgBox(m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Do_you_wish_to_add_to_the_Group_Allocation, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
									bAddGRateTier = True
								Else
									Throw New Exception(m_sMsg_Room_Type_not_added_to_Group_Allocation)
								End If
							Else
								Throw New Exception(m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Change_can_not_be_made_Please_alter_the_allocation_in_the_group_program_or_set_the_system_parameter_in_management_to_allow_changes)
							End If
						End If
					End If
					' Set before MinNightStayVerification because it is passed in; if verification
					' fails, the Catch resets it to 0.
					gResGroupID = SearchData.GroupID
					If Not MinNightStayVerification(btnGroupAdd, CDate(txtArrival.Text), CDate(txtDeparture.Text), gResGroupID) Then
						Throw New Exception("")
					End If
					Dim arrResult As ArrayList
					arrResult = New ArrayList()
					Dim TWPlanCodeInfo As String = DisplayPlanCodeByGroupID(gResGroupID)

					' Adds one single-day allocation row per tier date, taken in date order. The
					' rate is OverrideRate if it is non-null and nonzero, else RoomRate on the
					' same terms, else 0. For example, a null OverrideRate with RoomRate 120 adds
					' 120.
					If bAddRoomType = True Then
						Dim dsGroupRateTier As DataTable
						dsGroupRateTier = GetResRateTierLevels(gResID)
						dsGroupRateTier.DefaultView.Sort = "TierDate"
						Dim currentRow As DataRowView
						Dim RateTierOverRide As Decimal
						For Each currentRow In dsGroupRateTier.DefaultView
							If Not IsDBNull(currentRow.Item("OverrideRate")) AndAlso CDec(currentRow.Item("OverrideRate")) <> 0 Then
								RateTierOverRide = CDec(currentRow.Item("OverrideRate"))
							ElseIf Not IsDBNull(currentRow.Item("RoomRate")) AndAlso CDec(currentRow.Item("RoomRate")) <> 0 Then
								RateTierOverRide = CDec(currentRow.Item("RoomRate"))
							Else
								RateTierOverRide = 0
							End If
							AddGroupAllocation(gResGroupID, cboRoomType.SelectedValue, CDate(currentRow.Item("TierDate")).Date, CDate(currentRow.Item("TierDate")).Date, RateTierOverRide, 0)
						Next
						' Each TW call fills arrResult, and its first entry is sent with the
						' matching ACK code only when the call returns 0 and that entry is not
						' blank. Clearing the list before each call stops a stale result from
						' being resent.
						If Globals.LicenseKey.CRBestWestern2 Then
							arrResult.Clear()

							If TW_PSPECIFIC(arrResult, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1), cboRoomType.SelectedValue, TWPlanCodeInfo, False, False, gResGroupID) = 0 AndAlso arrResult.Count > 0 AndAlso Trim(arrResult(0)) <> "" Then
								Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PSPECIFIC_ACK, arrResult(0))
							End If
							arrResult.Clear()
							If TW_PRATE(arrResult, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1), cboRoomType.SelectedValue, TWPlanCodeInfo, gResGroupID) = 0 AndAlso arrResult.Count > 0 AndAlso Trim(arrResult(0)) <> "" Then
								Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PRATE_ACK, arrResult(0))
							End If

							' TW_PRSADJ is sent only when GroupOverlay is true, and only after
							' UpdateTables has saved the change.
							If GroupOverlay() Then
								UpdateTables(True, False, True)
								arrResult.Clear()
								If TW_PRSADJ(arrResult, gResGroupID, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1), cboRoomType.SelectedValue, False, -1, TWPlanCodeInfo, False) = 0 AndAlso arrResult.Count > 0 AndAlso Trim(arrResult(0)) <> "" Then
									Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PRSADJ_ACK, arrResult(0))
								End If
							End If
						End If

					ElseIf bAddGRateTier Then
						' Raises the existing allocation for every night from arrival through the
						' last night.
						IncGroupAllocation(gResGroupID, cboRoomType.SelectedValue, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1))
						If Globals.LicenseKey.CRBestWestern2 Then
							arrResult.Clear()
							If TW_PSPECIFIC(arrResult, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1), cboRoomType.SelectedValue, TWPlanCodeInfo, False, False, gResGroupID) = 0 AndAlso arrResult.Count > 0 AndAlso Trim(arrResult(0)) <> "" Then
								Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PSPECIFIC_ACK, arrResult(0))
							End If
							If GroupOverlay() Then
								UpdateTables(True, False, True)
								arrResult.Clear()
								If TW_PRSADJ(arrResult, gResGroupID, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1), cboRoomType.SelectedValue, False, -1, TWPlanCodeInfo, False) = 0 AndAlso arrResult.Count > 0 AndAlso Trim(arrResult(0)) <> "" Then
									Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PRSADJ_ACK, arrResult(0))
								End If
							End If
						End If
					ElseIf Globals.LicenseKey.CRBestWestern2 Then
						' With no allocation change, the tables are still saved before TW_PRSADJ,
						' and Not GroupOverlay() is passed as its fifth argument.
						UpdateTables(True, False, True)
						arrResult.Clear()
						If TW_PRSADJ(arrResult, gResGroupID, txtArrival.Text, CDate(txtDeparture.Text).AddDays(-1), cboRoomType.SelectedValue, Not GroupOverlay(), -1, TWPlanCodeInfo, False) = 0 AndAlso arrResult.Count > 0 AndAlso Trim(arrResult(0)) <> "" Then
							Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PRSADJ_ACK, arrResult(0))
						End If
					End If

					' The group is reloaded after any allocation change. The name is shown and the
					' add button hidden only if allocation rows exist and the name is not null.
					mdsFroGro = GetGroupByID(gResGroupID)

					If mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 AndAlso Not IsDBNull(mdsFroGro.Tables("GroupAllocationInfo").Rows(0).Item("Group Name")) Then
						txtGroupName.Text = mdsFroGro.Tables("GroupAllocationInfo").Rows(0).Item("Group Name") & ""
						btnGroupAdd.Visible = False
					End If

					If txtMultipleResID.Text <> "" Then
						MsgBox(m_sMsg_Only_current_reservation_of_Multi_Res)
					End If
				Catch ex As Exception
					' Any failure, including silent cancels, leaves the reservation with no group.
					gResGroupID = 0
					If ex.Message <> "" Then
						MsgBox(ex.Message)
					End If
				End Try
			End If
		End If
	End Sub

	''' <summary>
	''' A newly saved company makes the combo reload so it includes the new row; an existing pick is
	''' just selected. Either way the source-change handler runs afterwards so dependent fields
	''' follow the new source.
	''' </summary>
	Private Sub btnCompanyAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompanyAdd.Click
		Dim AddRecord As New frmCompanyLookUp
		If AddRecord.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			If AddRecord.blnCompanySaved Then
				RefreshCompanyCombo(AddRecord.iCompanyID)
			Else
				If Len(AddRecord.iCompanyID) > 0 AndAlso AddRecord.iCompanyID > 0 Then
					cboSource.SelectedValue = AddRecord.iCompanyID
				End If
			End If

			cboSource_SelectionChangeCommitted(sender, e)
		End If
	End Sub

	''' <summary>
	''' Only active sources are loaded. A blank entry with ID 0 is inserted first so that "no
	''' source" stays selectable.
	''' </summary>
	Private Sub RefreshCompanyCombo(ByVal intSourceCodeID As Integer)
		arrSource = BelroVan.Business.Utility.BuildComboArray("vw_VM_GenSalesSource", "CompanyName", "SourceCodeID", "", "", "SourceActive=1", "", False)
		arrSource.Insert(0, New ComboArray("", 0))
		With Me.cboSource
			.DataSource = arrSource
			.ValueMember = "ID"
			.DisplayMember = "Description"
			.SelectedValue = intSourceCodeID
		End With

	End Sub

#End Region

	Private Sub btnViewBWTransID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewBWTransID.Click
		' Row 0 counts as no selection. Column 16 holds the transaction ID, and a DBNull there
		' gets its own message.
		If grdDeposit.Row > 0 Then
			MsgBox(If(grdDeposit(grdDeposit.Row, 16) Is DBNull.Value, m_sMsg_No_BW_Transaction_ID_has_been_found_on_this_record, m_sMsg_Transaction_ID_of_prepaid_credit_card & vbCrLf & grdDeposit(grdDeposit.Row, 16)))
		Else
			MsgBox(m_sMsg_No_record_has_been_selected)
		End If
	End Sub

	''' <summary>
	''' Resends the modification message for the current gResID to the device server.
	''' </summary>
	Public Sub ResendCRSMod()
		Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PRST_RES_ACK, gResID)
	End Sub

	''' <summary>
	''' Resends the cancellation message for the current gResID.
	''' </summary>
	Public Sub ResendCRSCxl()
		Globals.DeviceServer.sbSend(enFNCodesToTW.TW_PRSCX_ACK, gResID)
	End Sub


	Private Sub RefreshTWConfReq(ByVal bWeekEnd As Boolean)
		' Reads row 0 of the Reservation table and updates the text only when both code IDs are
		' present; otherwise the box keeps its old text.
		If Globals.LicenseKey.CRBestWestern2 AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("BW_ConfirmCodeID")) AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("BW_CXLCodeID")) Then
			Dim sConfirm, sCXL As String
			' The second argument selects the code kind: 0 for the confirmation code and 1 for the
			' cancellation code. The result is shown as "confirm/cancel".
			sConfirm = TranslateBWCode(mdsFroRes.Tables("Reservation").Rows(0).Item("BW_ConfirmCodeID"), 0)
			sCXL = TranslateBWCode(mdsFroRes.Tables("Reservation").Rows(0).Item("BW_CXLCodeID"), 1)
			txtTWConfReq.Text = sConfirm & "/" & sCXL
		End If
	End Sub

#End Region


End Class
