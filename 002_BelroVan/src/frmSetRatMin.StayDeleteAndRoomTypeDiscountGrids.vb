' Handles deleting a minimum night stay entry from its grid, and builds the room type and discount
' code grids shown for the selected stay. On Delete, matching rows in m_dvMNS_Update have their
' queued channel availability removed and are queued again. The stay is then deleted, the grid row
' is removed and the form is reloaded. SetupRTGrid fills grdRT and always ends by calling
' SetupDCGrid, which fills grdDC for m_Selected_RTID. m_bFormLoaded is cleared while a grid is
' rebuilt and is set back to True only at the end of SetupDCGrid, so the edit and row-change
' handlers ignore cells written during a rebuild.
Option Compare Text

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms

Partial Public Class frmSetRatMin
	Inherits System.Windows.Forms.Form

#Region "***** Declarations"

#End Region

	'**********************************************************
	'*  Min Night Stay 
	'**********************************************************


	Private Sub grdMNS_KeyDown(sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdMNS.KeyDown
		Dim DayOf As Date
		Dim RTID As Integer
		Dim StatusID As Integer
		Dim NumNights As Integer

		' Only the Delete key acts, and only after a Yes answer; No is the default button. The
		' entry is identified by grid columns 0 (date), 1 (nights) and 3 (status).
		If e.KeyCode = Keys.Delete Then

			'*** Confirm this is what they want to do
			If MsgBox(m_sMsg_18_Delete_this_entry, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, m_sMsg_19_Delete_Confirmation) = MsgBoxResult.Yes Then
				'*** Check Two-Way Interface
				If Globals.LicenseKey.CRBestWestern2 AndAlso Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
					' With the two-way interface licensed, the delete stops here unless
					' isDevActive reports CR2 active, so neither the queues nor the database are
					' touched.
					MsgBox(m_sMsg_45_Two_Way_Interface_not_active_Delete_Ab, MsgBoxStyle.OkOnly, m_sMsg_14_Delete_Failed)
					Exit Sub
				End If

				'*** Find selected date
				DayOf = CDate(CStr(grdMNS.Item(grdMNS.Row, 0)))

				'*** Find selected status
				StatusID = CInt((grdMNS.Item(grdMNS.Row, 3)))

				'*** Get min night stay for selected date and status
				NumNights = CInt((grdMNS.Item(grdMNS.Row, 1)))

				' CurrentRows hides rows already deleted from the table. The filter must match all
				' three keys; for example, 3 nights with status 2 on the chosen date matches only
				' rows holding exactly those values. The date sits between # marks as a DataView
				' date literal.
				m_dvMNS_Update.RowStateFilter = DataViewRowState.CurrentRows
				m_dvMNS_Update.RowFilter = "MinNightStayDate=#" & Globals.VM_Date.ToSql(DayOf) & "# AND StatusID=" & StatusID & " AND MinNumberNights=" & NumNights

				'*** If we find one, mark it as sent and remove availability
				If m_dvMNS_Update.Count > 0 Then

					'*** Remove Min Night Stay records that are already Queued or Sent 
					RTID = -1
					' Both IDs are passed as -1 rather than a real discount code or room type, so
					' every removal call is keyed on date and status alone. The TwoWay removal
					' always runs, and each other channel runs only when its license flag is set.
					Dim DCID As Integer = -1
					TwoWay.RemoveTWAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRExpedia Then Expedia.RemoveEXAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRSynXis Then SynXis.RemoveSYAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRTravelClick Then TravelClick.RemoveTCAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRGenaRes Then GenaRes.RemoveGRAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRInnLink Then InnLink.RemoveILAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRWindSurfer Then WindSurfer.RemoveWIAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then SiteMinder.RemoveSMAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CREZ_Yield Then EZ_Yield.RemoveEYAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRPegasus Then Pegasus.RemovePGAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRMakeRes Then MakeRes.RemoveMRAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRReservIT Then InnPoints.RemoveIPAvailRecords(DayOf, DCID, RTID, StatusID)
					If Globals.LicenseKey.CRBelroVan Then RateTiger.RemoveVMAvailRecords(DayOf, DCID, RTID, StatusID)

					' Each matching row is queued again with a reason made of its numeric status
					' plus ~1 for NONE or INACTIVE_CONTROL and ~0 for SOLDOUT_CONTROL. For
					' example, a SOLDOUT_CONTROL row gets its status ID followed by ~0, while any
					' other status gets no reason text.
					For Each drv As DataRowView In m_dvMNS_Update
						'*** Min Night Stay existed and was attempted to be sent
						'*** Availability will be removed and we will force it back in
						'*** Queue sends all rates
						'*** Store reason for sending in XW field
						Select Case CType(drv("StatusID"), TwoWay.eTW_STATUS)
							Case TwoWay.eTW_STATUS.NONE, TwoWay.eTW_STATUS.INACTIVE_CONTROL
								QueuePSTATUS(drv.Row, , CStr(drv("StatusID")) & "~1")

							Case TwoWay.eTW_STATUS.SOLDOUT_CONTROL
								QueuePSTATUS(drv.Row, , CStr(drv("StatusID")) & "~0")

							Case Else
								QueuePSTATUS(drv.Row)
						End Select
					Next

					'*** Commit the deletions
					m_dtMNS.AcceptChanges()

				End If

				' The database delete runs whether or not a matching update row was found, and
				' SendPSTATUS is called only after it.
				TwoWay.DeleteMinNightStay(DayOf, -1, -1, StatusID, NumNights)

				SendPSTATUS()

				' The grid row is removed in place. The update table is then refetched from one
				' month before the audit date, and the Load handler reruns so every grid reflects
				' the deletion.
				grdMNS.Rows.Remove(grdMNS.Row)

				m_dtMNS_Update = TwoWay.MinNightStayUpdate(m_AuditDate.AddMonths(-1))

				frmSetRatMin_Load(Me, Nothing)
			End If
		End If
	End Sub

	'*************************************************************
	'*	 Room Type Routines
	'*************************************************************
	Private Sub SetupRTGrid()
		Dim i As Integer

		' Clearing the flag stops the grdRT and grdDC handlers from reacting to the cells written
		' below, and m_bChanged is reset only in that case.
		If m_bFormLoaded Then
			m_bFormLoaded = False
			m_bChanged = False
		End If

		' The list is fetched even when the per room type option is off. m_dvRT over it is the
		' view grdRT_AfterEdit filters to write edits back.
		m_dtRT = TwoWay.MinNightStayRoomTypeList(m_SelectedDate, m_SelectedStatus, m_SelectedNumNights)
		m_dvRT = New DataView(m_dtRT)
		If cbMinNightByRT.Checked Then

			grdRT.Clear()

			GroupBox1.Text = m_sMsg_10_UC_ROOM_TYPES
			' Grid row 0 is the header, so table row i lands in grid row i + 1. Hidden columns 4
			' to 6 start as 0, False and 0.
			With grdRT
				.Rows.Count = m_dtRT.Rows.Count + 1
				.Cols.Count = 7
				.Rows.Fixed = 1
				.Cols.Fixed = 0

				With grdRT.GetCellRange(0, 0, 0, 4)
					.StyleNew.BackColor = Color.FromArgb(55, 87, 119)
					.StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
					.StyleNew.TextAlign = TextAlignEnum.CenterCenter
				End With

				If Globals.Tables.RoomTypeConfig("").Rows.Count > 0 Then
					grdRT.GetCellRange(1, 0, grdRT.Rows.Count - 1, 4).StyleNew.BackColor = Color.White
				End If
				.Styles.EmptyArea.BackColor = Color.White

				.Cols(0).Width = 50
				.Cols(0).ImageAlign = ImageAlignEnum.CenterCenter
				.Cols(1).Visible = False
				.Cols(2).Width = 75
				.Cols(3).Width = 195
				.Cols(4).Visible = False
				.Cols(5).Visible = False
				.Cols(6).Visible = False

				grdRT(0, 0) = m_sMsg_6_UC_ACTIVE
				grdRT(0, 2) = m_sMsg_4_UC_DESC
				grdRT(0, 3) = m_sMsg_11_UC_DESCRIPTION

				.Cols(0).AllowEditing = True
				.Cols(1).AllowEditing = False
				.Cols(2).AllowEditing = True
				.Cols(3).AllowEditing = True
				.Cols(4).AllowEditing = False
				.Cols(5).AllowEditing = False
				.Cols(6).AllowEditing = False

				.Cols(1).DataType = GetType(Integer)	'RoomTypeID		
				.Cols(2).DataType = GetType(String) 'RoomType
				.Cols(3).DataType = GetType(String) 'Description
				.Cols(4).DataType = GetType(Integer) 'Marshaling Status
				.Cols(5).DataType = GetType(Boolean) 'Modified
				.Cols(6).DataType = GetType(Integer) 'Sequence

				.Rows(0).Height = 2 * .Rows.DefaultSize
			End With


			' The Selected field maps to a three-state check: DBNull shows grayed, True shows
			' checked and False shows unchecked.
			For i = 0 To m_dtRT.Rows.Count - 1

				'*** Checked RateTypes
				If IsDBNull(m_dtRT.Rows(i).Item("Selected")) Then
					grdRT.SetCellCheck(i + 1, 0, CheckEnum.TSGrayed)
				ElseIf m_dtRT.Rows(i).Item("Selected") Then
					grdRT.SetCellCheck(i + 1, 0, CheckEnum.TSChecked)
				Else
					grdRT.SetCellCheck(i + 1, 0, CheckEnum.TSUnchecked)
				End If

				grdRT(i + 1, 1) = CInt(m_dtRT.Rows(i).Item("RoomTypeID"))
				grdRT(i + 1, 2) = CStr(m_dtRT.Rows(i).Item("RoomType"))
				grdRT(i + 1, 3) = CStr(m_dtRT.Rows(i).Item("Description"))
				grdRT(i + 1, 4) = 0
				grdRT(i + 1, 5) = False
				grdRT(i + 1, 6) = 0
			Next

			grdRT.Enabled = True
			grdRT.Visible = True

			'*** Select first grid item
			If m_dtRT IsNot Nothing And m_dtRT.Rows.Count > 0 Then
				' This selection happens while m_bFormLoaded is still False, so
				' grdRT_AfterRowColChange returns at once. That is why m_Selected_RTID is set by
				' hand here for SetupDCGrid.
				grdRT.Select(1, 1, True)
				m_Selected_RTID = CInt(grdRT(1, 1))
			End If

		Else
			'*** No room types to draw grid
			GroupBox1.Text = m_sMsg_21_UC_ROOM_TYPES_DISABLED
			' With the option off, -1 is the room type SetupDCGrid passes to MinNightStayDCList.
			m_Selected_RTID = -1
			grdRT.Enabled = False
			grdRT.Visible = False

		End If

		SetupDCGrid()

	End Sub

	''' <summary>
	''' Acts only once loading has finished. Any edit flags the grid row as modified in column 5 and
	''' turns a grayed check into checked, so Selected can never be written as null. Every view row
	''' matching this room type, status and night count then gets Selected copied from the column 0
	''' check, whichever column was edited, and Modified set to True.
	''' </summary>
	Private Sub grdRT_AfterEdit(sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRT.AfterEdit
		Dim drv As DataRowView
		If m_bFormLoaded Then
			grdRT.Item(e.Row, 5) = True

			'*** Prevent a null value
			If grdRT.GetCellCheck(e.Row, e.Col) = CheckEnum.TSGrayed Then
				grdRT.SetCellCheck(e.Row, e.Col, CheckEnum.TSChecked)
			End If

			m_bChanged = True

			'*** Find Value in view
			m_dvRT.RowStateFilter = DataViewRowState.CurrentRows
			m_dvRT.RowFilter = "RoomTypeID=" & CStr(grdRT(grdRT.Row, 1)) & " AND StatusID=" & m_SelectedStatus & " AND NumNights=" & m_SelectedNumNights

			For Each drv In m_dvRT
				drv.BeginEdit()
				drv("Selected") = grdRT.GetCellCheck(e.Row, 0) = CheckEnum.TSChecked
				drv("Modified") = True
				drv.EndEdit()
			Next drv

		End If

	End Sub

	''' <summary>
	''' Acts only once loaded and only when the room type really changes. ApplyChanges gets the
	''' current stay row and the row being left before m_Selected_RTID moves. This order matters
	''' because SetupDCGrid then clears grdDC and refetches m_dtDC for the new room type.
	''' </summary>
	Private Sub grdRT_AfterRowColChange(sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRT.AfterRowColChange

		If Not m_bFormLoaded Then Exit Sub

		If m_Selected_RTID = CInt(grdRT(e.NewRange.r1, 1)) Then Exit Sub

		ApplyChanges(grdMNS.Row, e.OldRange.r1)
		m_Selected_RTID = CInt(grdRT(e.NewRange.r1, 1))
		lblRT.Text = Trim(CStr(grdRT.Item(e.NewRange.r1, 2))) 'RoomType
		lblRTDesc.Text = Trim(CStr(grdRT.Item(e.NewRange.r1, 3))) 'Description

		SetupDCGrid()
	End Sub

	''' <summary>
	''' Filters discount rows by their two-way plan code. A positive DiscountCodeID with no plan
	''' code is deleted. One whose plan code ID is not -1 is deleted when UpdateCRSStatus returns
	''' False. Rows with an ID of 0 or less, and plan codes whose ID lookup gives -1, are kept.
	''' </summary>
	Private Sub FilterTwoWayDCList(ByVal DayOf As Date, ByVal RTID As Integer, ByRef dt As DataTable)

		Dim i As Integer
		Dim DCID As Integer
		Dim sDCCode As String

		For i = 0 To dt.Rows.Count - 1
			DCID = CInt(dt.Rows(i).Item("DiscountCodeID"))

			If DCID > 0 Then
				sDCCode = TwoWay.GetTWPlanCodeByDCID(CInt(dt.Rows(i).Item("DiscountCodeID")))

				If sDCCode <> "" Then

					If TwoWay.GetTWPlanCodeID(sDCCode) <> -1 And sDCCode <> "" Then
						If Not TwoWay.UpdateCRSStatus(sDCCode) Then
							dt.Rows(i).Delete()
						End If
					End If

				Else
					dt.Rows(i).Delete()
				End If
			End If
		Next

		' AcceptChanges commits the deletions so the caller's table holds only the kept rows.
		dt.AcceptChanges()

	End Sub

	Private Sub SetupDCGrid()
		Dim i As Integer

		' When room types are disabled, the room type passed here is -1.
		m_dtDC = TwoWay.MinNightStayDCList(m_SelectedDate, m_SelectedStatus, m_Selected_RTID, m_SelectedNumNights)
		m_dvDC = New DataView(m_dtDC)

		grdDC.Clear()
		MapComboBoxesToGrid()

		' The flag stays False while cells are written and becomes True only at the end of this
		' method, which re-arms the handlers for both grids.
		If m_bFormLoaded Then
			m_bFormLoaded = False
			m_bChanged = False
		End If

		With grdDC
			.Rows.Count = m_dtDC.Rows.Count + 1
			.Cols.Count = 10
			.Rows.Fixed = 1
			.Cols.Fixed = 0

			With grdDC.GetCellRange(0, 0, 0, 9)
				.StyleNew.BackColor = Color.FromArgb(55, 87, 119)
				.StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
				.StyleNew.TextAlign = TextAlignEnum.CenterCenter
			End With

			If m_dtDC.Rows.Count > 0 Then
				grdDC.GetCellRange(1, 0, grdDC.Rows.Count - 1, 9).StyleNew.BackColor = Color.White
			End If
			.Styles.EmptyArea.BackColor = Color.White

			' Besides the check in column 0, only columns 6 to 9 can be edited. They hold the
			' integer confirmation and cancellation code IDs for weekdays and weekends, copied
			' from the WD_ and WE_ fields.
			.Cols(0).Width = 25
			.Cols(0).ImageAlign = ImageAlignEnum.CenterCenter
			.Cols(1).Visible = False
			.Cols(2).Visible = False
			.Cols(3).Width = 50
			.Cols(4).Width = 150
			.Cols(5).Visible = False
			.Cols(6).Width = 75
			.Cols(7).Width = 75
			.Cols(8).Width = 65
			.Cols(9).Width = 65

			'*** Set column titles
			grdDC(0, 0) = "" '*** Active flag

			grdDC(0, 3) = m_sMsg_4_UC_DISC
			grdDC(0, 4) = m_sMsg_11_UC_DESCRIPTION
			grdDC(0, 6) = m_sMsg_6_UC_WD_CNF
			grdDC(0, 7) = m_sMsg_6_UC_WE_CNF
			grdDC(0, 8) = m_sMsg_6_UC_WD_CXL
			grdDC(0, 9) = m_sMsg_6_UC_WE_CXL


			.Cols(0).AllowEditing = True
			.Cols(1).AllowEditing = False
			.Cols(2).AllowEditing = False
			.Cols(3).AllowEditing = False
			.Cols(4).AllowEditing = False
			.Cols(5).AllowEditing = False

			.Cols(6).AllowEditing = True
			.Cols(7).AllowEditing = True
			.Cols(8).AllowEditing = True
			.Cols(9).AllowEditing = True

			.Cols(1).DataType = GetType(Integer)	'Min Night Stay ID
			.Cols(2).DataType = GetType(Integer)	'Discount Code ID
			.Cols(3).DataType = GetType(String) 'Discount Code
			.Cols(4).DataType = GetType(String) 'Discount Code Description
			.Cols(5).DataType = GetType(Boolean) 'Modified
			.Cols(6).DataType = GetType(Integer)
			.Cols(7).DataType = GetType(Integer)
			.Cols(8).DataType = GetType(Integer)
			.Cols(9).DataType = GetType(Integer)

			.Rows(0).Height = 2 * .Rows.DefaultSize

		End With


		' The same three-state mapping and i + 1 row offset used for room types applies here.
		For i = 0 To m_dtDC.Rows.Count - 1

			'*** Checked Disc Codes
			If IsDBNull(m_dtDC.Rows(i).Item("Selected")) Then
				grdDC.SetCellCheck(i + 1, 0, CheckEnum.TSGrayed)
			ElseIf m_dtDC.Rows(i).Item("Selected") Then
				grdDC.SetCellCheck(i + 1, 0, CheckEnum.TSChecked)
			Else
				grdDC.SetCellCheck(i + 1, 0, CheckEnum.TSUnchecked)
			End If

			grdDC(i + 1, 1) = CInt(m_dtDC.Rows(i).Item("MinNightStayID"))
			grdDC(i + 1, 2) = CInt(m_dtDC.Rows(i).Item("DiscountCodeID"))
			grdDC(i + 1, 3) = CStr(m_dtDC.Rows(i).Item("DiscountCode"))
			grdDC(i + 1, 4) = CStr(m_dtDC.Rows(i).Item("Description"))
			grdDC(i + 1, 5) = False
			grdDC(i + 1, 6) = CInt(m_dtDC.Rows(i).Item("WD_ConfirmCodeID"))
			grdDC(i + 1, 7) = CInt(m_dtDC.Rows(i).Item("WE_ConfirmCodeID"))
			grdDC(i + 1, 8) = CInt(m_dtDC.Rows(i).Item("WD_CXLCodeID"))
			grdDC(i + 1, 9) = CInt(m_dtDC.Rows(i).Item("WE_CXLCodeID"))

		Next
		m_bFormLoaded = True
		' An empty list leaves only the header row and makes no selection.
		If m_dtDC.Rows.Count > 0 Then
			grdDC.Select(1, 1, True)
		End If

	End Sub

End Class
