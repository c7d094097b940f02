' Loads, edits and saves inn seasons and their per-season room-type cutoffs on this form. Moving
' to another row in grdSeasons first saves pending edits for the season being left
' (ApplyDiscounts, ApplyRoomTypes), then rebuilds grdILRT for the new season, and that selects its
' first room type and loads allocations. The m_iSelected* and confirm/cancel ID fields hold the
' current selection. bFormLoaded works as an events flag. Changed rows are marked by a Boolean
' column (10 in grdSeasons, 5 in grdILRT), and each saved change also adds a tilde-delimited entry
' to m_aCmdList.
Option Compare Text

Imports BelroVan.Business.InnLink

Imports BelroVan.Shared.Services
Imports BelroVan.Shared.Contracts.Services
Imports BelroVan.Shared.Contracts.Projections
Imports BelroVan.Shared.Contracts.Common
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_ILSetIntAcc
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs before the grid moves its cursor, so e.NewRange.r2 is the row being entered. Nothing
	''' happens until bFormLoaded is True, which is also how PopulateRoomTypes keeps its own grid
	''' rebuild from re-entering here.
	''' </summary>
	Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange

		If bFormLoaded Then
			m_RowSeason = e.NewRange.r2

			' On the first initialisation the selection is taken from grid row 1, the first data
			' row under the header, whatever row the event reports. Season dates are not read in
			' this branch.
			If m_bFirstInit AndAlso mdtSeasons.Rows.Count > 0 Then
				m_iSelectedSeasonID = grdSeasons(1, 0)
				m_iSelectedVMSeasonID = grdSeasons(1, 11)
				m_iWDConfirmID = grdSeasons(1, 12)
				m_iWEConfirmID = grdSeasons(1, 13)
				m_iWDCXLID = grdSeasons(1, 14)
				m_iWECXLID = grdSeasons(1, 15)

				m_iSelected_ILRTID = -1
				m_iSelected_VMRTID = -1

				m_LastAllocRowChanged = -1

				PopulateRoomTypes()

			Else
				' Reacts only to an actual row change, and only when the grid has at least one
				' data row beyond the header.
				If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
					If e.NewRange.r2 > 0 Then

						' The two Apply calls must come before the fields are overwritten, because
						' ApplyRoomTypes saves against m_iSelectedSeasonID and the season dates,
						' which still describe the season being left.
						If m_iSelectedSeasonID <> grdSeasons(e.NewRange.r2, 0) AndAlso grdSeasons(e.NewRange.r2, 0) <> -1 Then
							ApplyDiscounts()
							ApplyRoomTypes()

							m_iSelectedSeasonID = grdSeasons(e.NewRange.r2, 0)
							m_iSelectedVMSeasonID = grdSeasons(e.NewRange.r2, 11)
							m_dSeasonStartDate = grdSeasons(e.NewRange.r2, 1)
							m_dSeasonEndDate = grdSeasons(e.NewRange.r2, 2)

							m_iWDConfirmID = grdSeasons(e.NewRange.r2, 12)
							m_iWEConfirmID = grdSeasons(e.NewRange.r2, 13)
							m_iWDCXLID = grdSeasons(e.NewRange.r2, 14)
							m_iWECXLID = grdSeasons(e.NewRange.r2, 15)

							m_iSelected_ILRTID = -1
							m_iSelected_VMRTID = -1

							PopulateRoomTypes()
						ElseIf grdSeasons(e.NewRange.r2, 0) = -1 Then
							ApplyDiscounts()
							ApplyRoomTypes()

							m_iSelectedSeasonID = -1
							m_iSelectedVMSeasonID = -1
							m_iSelected_ILRTID = -1
							m_iSelected_VMRTID = -1

							GroupBox5.Visible = False
							GroupBox6.Visible = False

							GroupBox5.Enabled = False
							GroupBox6.Enabled = False

							m_iWDConfirmID = -1
							m_iWEConfirmID = -1
							m_iWDCXLID = -1
							m_iWECXLID = -1
						End If
					Else
						' Row 0 is the header. Selecting it clears the selection and empties
						' grdILRT without saving anything.
						m_iSelectedSeasonID = -1
						m_iSelectedVMSeasonID = -1
						m_iSelected_ILRTID = -1
						m_iSelected_VMRTID = -1
						m_iWDConfirmID = -1
						m_iWEConfirmID = -1
						m_iWDCXLID = -1
						m_iWECXLID = -1

						GroupBox5.Visible = False
						GroupBox6.Visible = False

						GroupBox5.Enabled = False
						GroupBox6.Enabled = False

						grdILRT.Clear()

					End If
				End If
			End If


		End If

	End Sub

	''' <summary>
	''' Rebuilds grdILRT for m_iSelectedSeasonID. With -1 it shows only the header and hides the
	''' panels. Otherwise it loads the season's room types and selects the first one.
	''' </summary>
	Private Sub PopulateRoomTypes()

		Dim liIndex As Integer
		Dim EF As Boolean = bFormLoaded ' Events flag

		' The current events flag is kept in EF and cleared, so grid events raised while cells are
		' filled are ignored. It is restored at the end.
		bFormLoaded = False
		grdILRT.Clear()

		grdILRT.Rows.Count = 2

		'Column Setup
		grdILRT.Cols(0).AllowEditing = False
		grdILRT.Cols(0).Visible = False

		grdILRT.Cols(1).AllowEditing = False

		grdILRT.Cols(2).Visible = True
		grdILRT.Cols(2).AllowEditing = False

		grdILRT.Cols(3).Visible = True
		grdILRT.Cols(3).AllowEditing = True

		' Columns 4 (cutoff record ID, -1 when none exists) and 5 (changed flag) are hidden, but
		' ApplyRoomTypes depends on both.
		grdILRT.Cols(4).Visible = False
		grdILRT.Cols(4).AllowEditing = False

		grdILRT.Cols(5).Visible = False
		grdILRT.Cols(5).AllowEditing = False

		grdILRT.Cols(6).Visible = True
		grdILRT.Cols(6).AllowEditing = True


		grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
		grdILRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
		grdILRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

		grdILRT.Cols(0).DataType = GetType(Integer)
		grdILRT.Cols(1).DataType = GetType(String)
		grdILRT.Cols(2).DataType = GetType(Integer)
		grdILRT.Cols(3).DataType = GetType(Integer)
		grdILRT.Cols(4).DataType = GetType(Integer)
		' Column 5 starts False for every row. ApplyRoomTypes writes only rows whose column 5 is
		' True.
		grdILRT.Cols(5).DataType = GetType(Boolean)
		grdILRT.Cols(6).DataType = GetType(Integer)

		PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

		grdILRT.Cols(1).Width = 64
		grdILRT.Cols(2).Width = 64
		grdILRT.Cols(3).Width = 64
		grdILRT.Cols(6).Width = 75


		grdILRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
		grdILRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
		grdILRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE
		grdILRT.Item(0, 6) = m_sMsg_9_UC_THRESHOLD

		grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
		grdILRT.ShowSortPosition = ShowSortPositionEnum.BothLeft


		If m_iSelectedSeasonID = -1 Then
			GroupBox5.Visible = False
			GroupBox6.Visible = False

			GroupBox5.Enabled = False
			GroupBox6.Enabled = False

		Else
			GroupBox5.Visible = True
			GroupBox6.Visible = True

			GroupBox5.Enabled = True
			GroupBox6.Enabled = True

			mdtILRT = GetILRoomTypes(m_iSelectedSeasonID)

			liIndex = 0
			' Leaves only the header row, so data row n+1 holds mdtILRT row n.
			grdILRT.Rows.Count = 1

			bFormLoaded = False
			While liIndex < mdtILRT.Rows.Count

				grdILRT.Rows.Add()
				grdILRT.Item(liIndex + 1, 0) = CInt(mdtILRT.Rows(liIndex).Item("IL_RoomTypeID"))
				grdILRT.Item(liIndex + 1, 1) = CStr(mdtILRT.Rows(liIndex).Item("RoomType"))
				grdILRT.Item(liIndex + 1, 2) = CInt(mdtILRT.Rows(liIndex).Item("TotalNumberRooms"))
				grdILRT.Item(liIndex + 1, 3) = CInt(mdtILRT.Rows(liIndex).Item("Cutoff"))
				grdILRT.Item(liIndex + 1, 4) = CInt(mdtILRT.Rows(liIndex).Item("CutoffID"))
				grdILRT.Item(liIndex + 1, 5) = False
				grdILRT.Item(liIndex + 1, 6) = CInt(mdtILRT.Rows(liIndex).Item("Threshold"))

				liIndex = liIndex + 1

			End While

			' The first room type becomes the selection, and allocations load for it. When the
			' season has no room types, both selection IDs stay -1.
			If mdtILRT.Rows.Count > 0 Then
				m_iSelected_ILRTID = mdtILRT.Rows(0).Item("IL_RoomTypeID")
				m_iSelected_VMRTID = mdtILRT.Rows(0).Item("VM_RoomTypeID")
				PopulateAllocations()
			End If

			If Not grdILRT.Visible Then grdILRT.Visible = True
			If Not grdILRT.Enabled Then grdILRT.Enabled = True

		End If

		bFormLoaded = EF

	End Sub

	''' <summary>
	''' Writes every grdSeasons row whose column 10 is True back to the season table in one
	''' UpdateTable call. It adds rows for unsaved seasons (ID -1), edits matching rows for existing
	''' ones, and clears column 10 on every row.
	''' </summary>
	Private Sub ApplySeasons()

		' This local mdtSeasons hides the form-level field of the same name, which this method
		' never touches.
		Dim mdtSeasons As DataTable = New DataTable
		Dim drSeasons As DataRow
		Dim drkmCurrent As DataRowView

		Dim lirow As Integer = 1
		Dim lbUpdate As Boolean = False

		mdtSeasons = GetILSeasonUpdate(0)

		Dim lscommand As String
		Dim ldviewer As DataView

		While lirow < grdSeasons.Rows.Count

			If grdSeasons.Item(lirow, 10) Then

				If CInt(grdSeasons.Item(lirow, 0)) = -1 Then

					drSeasons = mdtSeasons.NewRow

					drSeasons.Item("SeasonID") = CStr(grdSeasons.Item(lirow, 11))

					' A value of 1 in column 3 forces TierLevelID to null. Otherwise column 4
					' supplies it, with -1 also mapped to null.
					If CInt(grdSeasons.Item(lirow, 3)) = 1 Then
						drSeasons.Item("TierLevelID") = System.Convert.DBNull
					Else
						If CInt(grdSeasons.Item(lirow, 4)) <> -1 Then
							drSeasons.Item("TierLevelID") = CInt(grdSeasons.Item(lirow, 4))
						Else
							drSeasons.Item("TierLevelID") = System.Convert.DBNull
						End If
					End If


					' In columns 5 to 8, -1 means no code. For example, 7 is stored as "7" and -1
					' as DBNull.
					If grdSeasons.Item(lirow, 5) <> -1 Then
						drSeasons.Item("WD_ConfirmCodeID") = CStr(grdSeasons.Item(lirow, 5))
					Else
						drSeasons.Item("WD_ConfirmCodeID") = System.Convert.DBNull
					End If

					If grdSeasons.Item(lirow, 6) <> -1 Then
						drSeasons.Item("WE_ConfirmCodeID") = CStr(grdSeasons.Item(lirow, 6))
					Else
						drSeasons.Item("WE_ConfirmCodeID") = System.Convert.DBNull
					End If

					If grdSeasons.Item(lirow, 7) <> -1 Then
						drSeasons.Item("WD_CXLCodeID") = CStr(grdSeasons.Item(lirow, 7))
					Else
						drSeasons.Item("WD_CXLCodeID") = System.Convert.DBNull
					End If

					If grdSeasons.Item(lirow, 8) <> -1 Then
						drSeasons.Item("WE_CXLCodeID") = CStr(grdSeasons.Item(lirow, 8))
					Else
						drSeasons.Item("WE_CXLCodeID") = System.Convert.DBNull
					End If

					If CInt(grdSeasons.Item(lirow, 9)) = 1 Then
						drSeasons.Item("Reopen") = 1
					Else
						drSeasons.Item("Reopen") = 0
					End If

					mdtSeasons.Rows.Add(drSeasons)

					lbUpdate = True

					' The backslash makes "/" a literal, so the dates use slashes whatever the
					' culture's date separator is. Entries are inserted at index 0, so the most
					' recently built one comes first.
					lscommand = Format(CDate(grdSeasons.Item(lirow, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons.Item(lirow, 2)), "MM\/dd\/yy") & "~" & "0" & "~" & "RACK"

					m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(lscommand, 4))

				Else

					' Filters the loaded table to rows whose IL_SeasonID equals the grid's ID. No
					' match means no edit and no command for that row.
					ldviewer = New DataView(mdtSeasons, "IL_SeasonID" & "=" & CStr(grdSeasons.Item(lirow, 0)), "IL_SeasonID", DataViewRowState.CurrentRows)

					For Each drkmCurrent In ldviewer

						drkmCurrent.BeginEdit()
						If CInt(grdSeasons.Item(lirow, 3)) = 1 Then
							drkmCurrent.Item("TierLevelID") = System.Convert.DBNull
						Else
							If CInt(grdSeasons.Item(lirow, 4)) <> -1 Then
								drkmCurrent.Item("TierLevelID") = CInt(grdSeasons.Item(lirow, 4))
							Else
								drkmCurrent.Item("TierLevelID") = System.Convert.DBNull
							End If
						End If


						If grdSeasons.Item(lirow, 5) <> -1 Then
							drkmCurrent.Item("WD_ConfirmCodeID") = CStr(grdSeasons.Item(lirow, 5))
						Else
							drkmCurrent.Item("WD_ConfirmCodeID") = System.Convert.DBNull
						End If

						If grdSeasons.Item(lirow, 6) <> -1 Then
							drkmCurrent.Item("WE_ConfirmCodeID") = CStr(grdSeasons.Item(lirow, 6))
						Else
							drkmCurrent.Item("WE_ConfirmCodeID") = System.Convert.DBNull
						End If

						If grdSeasons.Item(lirow, 7) <> -1 Then
							drkmCurrent.Item("WD_CXLCodeID") = CStr(grdSeasons.Item(lirow, 7))
						Else
							drkmCurrent.Item("WD_CXLCodeID") = System.Convert.DBNull
						End If

						If grdSeasons.Item(lirow, 8) <> -1 Then
							drkmCurrent.Item("WE_CXLCodeID") = CStr(grdSeasons.Item(lirow, 8))
						Else
							drkmCurrent.Item("WE_CXLCodeID") = System.Convert.DBNull
						End If

						If CInt(grdSeasons.Item(lirow, 9)) = 1 Then
							drkmCurrent.Item("Reopen") = 1
						Else
							drkmCurrent.Item("Reopen") = 0
						End If

						drkmCurrent.EndEdit()

						lbUpdate = True

						lscommand = Format(CDate(grdSeasons.Item(lirow, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons.Item(lirow, 2)), "MM\/dd\/yy") & "~" & "0" & "~" & "RACK"

						m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(lscommand, 4))

					Next

				End If

			End If

			' Column 10 is reset for every row, flagged or not, so a later call does not write the
			' same change again.
			grdSeasons.Item(lirow, 10) = False
			lirow = lirow + 1

		End While

		' AcceptChanges follows UpdateTable so the local table's rows are no longer marked as
		' changed.
		If lbUpdate Then
			BelroVan.Business.InnLink.UpdateTable(mdtSeasons)
			mdtSeasons.AcceptChanges()
		End If

	End Sub


	''' <summary>
	''' Saves edited cutoff and threshold values from grdILRT for the selected season. It updates
	''' existing cutoff rows by IL_CutoffID, or adds a row when column 4 is -1.
	''' </summary>
	Private Sub ApplyRoomTypes()

		Dim mdtRoomTypes As DataTable = New DataTable
		Dim drRT As DataRow
		Dim liRow As Integer = 1
		Dim lbDone As Boolean = False

		Dim ldviewer As DataView
		Dim currentrow As DataRowView

		Dim lscommand As String

		' Unsaved seasons (-1) and an empty selection are skipped, so flagged room-type edits for
		' them are not written.
		If m_iSelectedSeasonID > 0 Then

			mdtRoomTypes = GetCutoffBySeason(m_iSelectedSeasonID)

			While liRow < grdILRT.Rows.Count

				If grdILRT.Item(liRow, 5) Then

					' The fourth tilde field is left empty here, unlike the "RACK" entry built for
					' seasons.
					lscommand = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(grdILRT.Item(liRow, 1)) & "~"
					m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(lscommand, 4))

					If CInt(grdILRT.Item(liRow, 4)) <> -1 Then

						ldviewer = New DataView(mdtRoomTypes, "IL_CutoffID" & "=" & CStr(grdILRT.Item(liRow, 4)), "IL_CutoffID", DataViewRowState.CurrentRows)

						For Each currentrow In ldviewer
							currentrow.BeginEdit()
							currentrow.Item("RTCutoff") = CInt(grdILRT.Item(liRow, 3))
							currentrow.Item("Threshold") = CInt(grdILRT.Item(liRow, 6))
							currentrow.EndEdit()

							lbDone = True
						Next

					Else

						' A new cutoff row gets its VM room type by looking up the IL room type ID
						' in column 0.
						drRT = mdtRoomTypes.NewRow

						drRT.Item("VM_RoomTypeID") = BelroVan.Business.InnLink.GetVMRoomTypeID(CInt(grdILRT.Item(liRow, 0)))
						drRT.Item("IL_SeasonID") = m_iSelectedSeasonID
						drRT.Item("RTCutoff") = CInt(grdILRT.Item(liRow, 3))
						drRT.Item("Threshold") = CInt(grdILRT.Item(liRow, 6))

						mdtRoomTypes.Rows.Add(drRT)

						lbDone = True

					End If

					grdILRT.Item(liRow, 5) = False
				End If

				' The flag is cleared again for every row, which resets any that were not
				' processed.
				grdILRT.Item(liRow, 5) = False
				liRow = liRow + 1
			End While

			If lbDone Then
				BelroVan.Business.InnLink.UpdateTable(mdtRoomTypes)
				mdtRoomTypes.AcceptChanges()
			End If

		End If

	End Sub


End Class
