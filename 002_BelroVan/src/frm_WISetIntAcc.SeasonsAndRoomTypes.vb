' Manages the season grid and the room-type grid on this form: picking a season row rebuilds the
' room-type grid for it, and changed rows in either grid are written back through WindSurfer
' tables. Both grids keep a hidden per-row changed flag (season column 10, room-type column 5),
' which the apply methods read and then clear. The selected season and room-type IDs and
' bFormLoaded are shared by all methods. On a season change, pending discount and room-type edits
' are saved while m_iSelectedSeasonID still names the outgoing season. Each saved change also
' pushes a "~"-joined entry onto the front of m_aCmdList.
Option Compare Text
Option Explicit On

Imports BelroVan.Business
Partial Public Class frm_WISetIntAcc
	Inherits System.Windows.Forms.Form

	'data tables and variables

	Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
		Dim i As Integer

		' Ignored until the form is loaded; PopulateRoomTypes clears bFormLoaded while it
		' rebuilds, so grid events raised meanwhile do nothing here.
		If bFormLoaded = True Then
			m_RowSeason = e.NewRange.r2
			' On first initialisation the IDs are taken from grid row 1, the first data row,
			' whatever row is being entered. No pending edits are saved on this path and no season
			' dates are read.
			If m_bFirstInit = True AndAlso mdtSeasons.Rows.Count > 0 Then
				m_iSelectedSeasonID = grdSeasons.Item(1, 0)
				m_iSelectedVMSeasonID = grdSeasons.Item(1, 11)
				m_iWDConfirmID = grdSeasons.Item(1, 12)
				m_iWEConfirmID = grdSeasons.Item(1, 13)
				m_iWDCXLID = grdSeasons.Item(1, 14)
				m_iWECXLID = grdSeasons.Item(1, 15)
				m_iSelected_ILRTID = -1
				m_iSelected_VMRTID = -1
				m_LastAllocRowChanged = -1

				PopulateRoomTypes()
			Else
				If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
					If e.NewRange.r2 > 0 Then
						' ApplyDiscounts and ApplyRoomTypes run before m_iSelectedSeasonID is
						' replaced, so pending edits are saved against the season being left.
						' Season columns used: 0 season ID, 1–2 start and end dates, 11 VM season
						' ID, 12–15 weekday/weekend confirm and cancel IDs.
						If m_iSelectedSeasonID <> CInt(grdSeasons.Item(e.NewRange.r2, 0)) AndAlso CInt(grdSeasons.Item(e.NewRange.r2, 0)) <> -1 Then
							ApplyDiscounts()
							ApplyRoomTypes()
							m_iSelectedSeasonID = grdSeasons.Item(e.NewRange.r2, 0)
							m_iSelectedVMSeasonID = grdSeasons.Item(e.NewRange.r2, 11)
							m_dSeasonStartDate = grdSeasons.Item(e.NewRange.r2, 1)
							m_dSeasonEndDate = grdSeasons.Item(e.NewRange.r2, 2)
							m_iWDConfirmID = grdSeasons.Item(e.NewRange.r2, 12)
							m_iWEConfirmID = grdSeasons.Item(e.NewRange.r2, 13)
							m_iWDCXLID = grdSeasons.Item(e.NewRange.r2, 14)
							m_iWECXLID = grdSeasons.Item(e.NewRange.r2, 15)
							m_iSelected_ILRTID = -1
							m_iSelected_VMRTID = -1
							PopulateRoomTypes()
						Else
							' An ID of -1 marks a season row not yet saved; it has no room types,
							' so the room-type panels are hidden and every selection ID is reset
							' to -1.
							If CInt(grdSeasons.Item(e.NewRange.r2, 0)) = -1 Then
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
						End If
					Else
						' NewRange.r2 of 0 is the header row: the selection is cleared and the
						' room-type grid emptied without saving pending edits.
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
						grdILRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
					End If
				End If
			End If
		End If
	End Sub

	Private Sub PopulateRoomTypes()
		Dim x As Integer
		Dim bSavedState As Boolean

		' bFormLoaded is cleared for the whole rebuild, and its prior value is restored at the
		' end, so this can be called during load or after it.
		bSavedState = bFormLoaded
		bFormLoaded = False

		grdILRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
		' Header row plus one placeholder row, so the grid keeps its shape when no season is
		' selected.
		grdILRT.Rows.Count = 2
		grdILRT.Cols(0).AllowEditing = False
		grdILRT.Cols(0).Visible = False
		grdILRT.Cols(1).AllowEditing = False
		grdILRT.Cols(2).Visible = True
		grdILRT.Cols(2).AllowEditing = False
		grdILRT.Cols(3).Visible = True
		grdILRT.Cols(3).AllowEditing = True
		grdILRT.Cols(4).Visible = False
		grdILRT.Cols(4).AllowEditing = False
		grdILRT.Cols(5).Visible = False
		grdILRT.Cols(5).AllowEditing = False
		grdILRT.Cols(6).Visible = True
		grdILRT.Cols(6).AllowEditing = True
		grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

		grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
		grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
		grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter


		' set column types
		grdILRT.Cols(0).DataType = GetType(Integer) ' WI_RoomTypeID
		grdILRT.Cols(1).DataType = GetType(String) 'RoomType
		grdILRT.Cols(2).DataType = GetType(Integer) 'TotalNumberRooms
		grdILRT.Cols(3).DataType = GetType(Integer) 'Cutoff
		grdILRT.Cols(4).DataType = GetType(Integer) 'CutoffID
		' Hidden changed flag; every loaded row starts False and ApplyRoomTypes saves only rows
		' where it is True.
		grdILRT.Cols(5).DataType = GetType(System.Boolean)
		grdILRT.Cols(6).DataType = GetType(Integer) 'Threshold


		modUtilities.PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

		'BEGIN:Resize grids and Headers
		grdILRT.Cols(1).Width = 64
		grdILRT.Cols(2).Width = 64
		grdILRT.Cols(3).Width = 64
		grdILRT.Cols(6).Width = 75

		'Set the Column Headers

		grdILRT.Item(0, 1) = m_sMsg_5_UC_VM_RT

		grdILRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
		grdILRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE
		grdILRT.Item(0, 6) = m_sMsg_9_UC_THRESHOLD

		'Set the Sort and Sort Icon
		grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
		grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both

		' With no season selected, only the empty two-row grid is built and the panels stay
		' hidden.
		If Me.m_iSelectedSeasonID = -1 Then
			Me.GroupBox5.Visible = False
			Me.GroupBox6.Visible = False
			Me.GroupBox5.Enabled = False
			Me.GroupBox6.Enabled = False
		Else
			Me.GroupBox5.Visible = True
			Me.GroupBox6.Visible = True
			Me.GroupBox5.Enabled = True
			Me.GroupBox6.Enabled = True
			' BEGIN: Load the data grid
			mdtILRT = WindSurfer.GetWIRoomTypes(m_iSelectedSeasonID)
			x = 0
			' Drops the placeholder row, so table row x lands in grid row x + 1: three room types
			' fill grid rows 1–3, giving Rows.Count = 4.
			grdILRT.Rows.Count = 1

			bFormLoaded = False

			Do Until x >= mdtILRT.Rows.Count
				grdILRT.Rows.Add()
				grdILRT.Item(x + 1, 0) = CInt(mdtILRT.Rows(x).Item("WI_RoomTypeID"))
				grdILRT.Item(x + 1, 1) = CStr(mdtILRT.Rows(x).Item("RoomType"))
				grdILRT.Item(x + 1, 2) = CInt(mdtILRT.Rows(x).Item("TotalNumberRooms"))
				grdILRT.Item(x + 1, 3) = CInt(mdtILRT.Rows(x).Item("Cutoff"))
				grdILRT.Item(x + 1, 4) = CInt(mdtILRT.Rows(x).Item("CutoffID"))
				grdILRT.Item(x + 1, 5) = False
				grdILRT.Item(x + 1, 6) = CInt(mdtILRT.Rows(x).Item("Threshold"))
				x = x + 1
			Loop
			' The first room type becomes the selection and its allocations are loaded. With no
			' room types, the selected room-type IDs keep whatever values the caller left.
			If mdtILRT.Rows.Count > 0 Then
				m_iSelected_ILRTID = mdtILRT.Rows(0).Item("WI_RoomTypeID")
				m_iSelected_VMRTID = mdtILRT.Rows(0).Item("VM_RoomTypeID")
				PopulateAllocations()
			End If
			If grdILRT.Visible = False Then grdILRT.Visible = True
			If grdILRT.Enabled = False Then grdILRT.Enabled = True
		End If

		bFormLoaded = bSavedState
	End Sub

	''' <summary>
	''' Writes every flagged season-grid row into the season update table: new rows for unsaved
	''' seasons (ID -1), edits to matching rows for existing ones. It then saves the table once if
	''' anything changed.
	''' </summary>
	Private Sub ApplySeasons()
		Dim tdt As New DataTable
		Dim trw As DataRow
		Dim vw As DataRowView
		Dim i As Integer = 1
		Dim bUpdated As Boolean = False
		Dim cmbDef As String

		' Fetched with 0; new seasons are appended to this table, and existing ones are found in
		' it by WI_SeasonID.
		tdt = WindSurfer.GetWISeasonUpdate(0)

		Do Until i >= grdSeasons.Rows.Count
			If CBool(grdSeasons.Item(i, 10)) = True Then
				If CInt(grdSeasons.Item(i, 0)) = -1 Then
					trw = tdt.NewRow
					trw.Item("SeasonID") = CStr(grdSeasons.Item(i, 11))

					' A value of 1 in column 3 stores a null tier even when column 4 holds a tier
					' ID.
					If CInt(grdSeasons.Item(i, 3)) = 1 Then
						trw.Item("TierLevelID") = DBNull.Value
					Else
						If CInt(grdSeasons.Item(i, 4)) <> -1 Then
							trw.Item("TierLevelID") = CInt(grdSeasons.Item(i, 4))
						Else
							trw.Item("TierLevelID") = DBNull.Value
						End If
					End If
					' A value of -1 in columns 5–8 means no code chosen and is stored as DBNull.
					If grdSeasons.Item(i, 5) <> -1 Then
						trw.Item("WD_ConfirmCodeID") = CStr(grdSeasons.Item(i, 5))
					Else
						trw.Item("WD_ConfirmCodeID") = DBNull.Value
					End If
					If grdSeasons.Item(i, 6) <> -1 Then
						trw.Item("WE_ConfirmCodeID") = CStr(grdSeasons.Item(i, 6))
					Else
						trw.Item("WE_ConfirmCodeID") = DBNull.Value
					End If
					If grdSeasons.Item(i, 7) <> -1 Then
						trw.Item("WD_CXLCodeID") = CStr(grdSeasons.Item(i, 7))
					Else
						trw.Item("WD_CXLCodeID") = DBNull.Value
					End If
					If grdSeasons.Item(i, 8) <> -1 Then
						trw.Item("WE_CXLCodeID") = CStr(grdSeasons.Item(i, 8))
					Else
						trw.Item("WE_CXLCodeID") = DBNull.Value
					End If
					If CInt(grdSeasons.Item(i, 9)) = 1 Then
						trw.Item("Reopen") = 1
					Else
						trw.Item("Reopen") = 0
					End If
					tdt.Rows.Add(trw)
					bUpdated = True
					' The entry is start date~end date~0~RACK. The backslash makes "/" literal, so
					' the separator does not follow the current culture.
					cmbDef = Format(CDate(grdSeasons.Item(i, 1)), "MM\/dd\/yy") + "~" + Format(CDate(grdSeasons.Item(i, 2)), "MM\/dd\/yy") + "~0~RACK"
					m_aCmdList.Insert(0, New Business.ComboArray(cmbDef, 4))
				Else
					' If no row in the table matches this WI_SeasonID, nothing is written for it
					' and no command entry is added.
					Dim ds As New DataView(tdt, "WI_SeasonID=" & CStr(grdSeasons.Item(i, 0)), "WI_SeasonID", DataViewRowState.CurrentRows)
					For Each vw In ds
						vw.BeginEdit()
						If CInt(grdSeasons.Item(i, 3)) = 1 Then
							vw.Item("TierLevelID") = DBNull.Value
						Else
							If CInt(grdSeasons.Item(i, 4)) <> -1 Then
								vw.Item("TierLevelID") = CInt(grdSeasons.Item(i, 4))
							Else
								vw.Item("TierLevelID") = DBNull.Value
							End If
						End If
						If grdSeasons.Item(i, 5) <> -1 Then
							vw.Item("WD_ConfirmCodeID") = CStr(grdSeasons.Item(i, 5))
						Else
							vw.Item("WD_ConfirmCodeID") = DBNull.Value
						End If
						If grdSeasons.Item(i, 6) <> -1 Then
							vw.Item("WE_ConfirmCodeID") = CStr(grdSeasons.Item(i, 6))
						Else
							vw.Item("WE_ConfirmCodeID") = DBNull.Value
						End If
						If grdSeasons.Item(i, 7) <> -1 Then
							vw.Item("WD_CXLCodeID") = CStr(grdSeasons.Item(i, 7))
						Else
							vw.Item("WD_CXLCodeID") = DBNull.Value
						End If
						If grdSeasons.Item(i, 8) <> -1 Then
							vw.Item("WE_CXLCodeID") = CStr(grdSeasons.Item(i, 8))
						Else
							vw.Item("WE_CXLCodeID") = DBNull.Value
						End If
						If CInt(grdSeasons.Item(i, 9)) = 1 Then
							vw.Item("Reopen") = 1
						Else
							vw.Item("Reopen") = 0
						End If


						vw.EndEdit()
						bUpdated = True
						cmbDef = Format(CDate(grdSeasons.Item(i, 1)), "MM\/dd\/yy") + "~" + Format(CDate(grdSeasons.Item(i, 2)), "MM\/dd\/yy") + "~0~RACK"
						m_aCmdList.Insert(0, New Business.ComboArray(cmbDef, 4))
					Next
				End If
			End If
			' Cleared on every row, flagged or not, before the table is saved below.
			grdSeasons.Item(i, 10) = False
			i += 1
		Loop
		If bUpdated = True Then
			' The table is saved and its changes accepted only when at least one row was added or
			' edited.
			WindSurfer.UpdateTable(tdt)
			tdt.AcceptChanges()
		End If
	End Sub

	Private Sub ApplyRoomTypes()
		Dim tdt As New DataTable
		Dim trw As DataRow
		Dim vw As DataRowView
		Dim i As Integer = 1
		Dim bUpdated As Boolean = False


		' Only a saved season (ID above 0) has cutoff rows; for -1, the unsaved or cleared
		' selection, this does nothing and leaves the flags set.
		If m_iSelectedSeasonID > 0 Then
			tdt = WindSurfer.GetCutoffBySeason(Me.m_iSelectedSeasonID)
			' read grid data
			Do Until i >= grdILRT.Rows.Count
				If CBool(grdILRT.Item(i, 5)) = True Then ' if record changed
					Dim sK As String
					' The key is start~end~room type~ built from the stored season dates, e.g.
					' room type "Deluxe" gives "<start>~<end>~Deluxe~".
					sK = Format(Me.m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(Me.m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(grdILRT.Item(i, 1)) & "~"
					m_aCmdList.Insert(0, New Business.ComboArray(sK, 4))
					' Column 4 holds the existing cutoff ID; -1 means the season has no cutoff row
					' for this room type yet, so one is inserted.
					If CInt(grdILRT.Item(i, 4)) <> -1 Then
						Dim ds As New DataView(tdt, "WI_CutoffID=" & CStr(grdILRT.Item(i, 4)), "WI_CutoffID", DataViewRowState.CurrentRows)
						For Each vw In ds
							vw.BeginEdit()
							vw.Item("RTCutoff") = CInt(grdILRT.Item(i, 3))
							vw.Item("Threshold") = CInt(grdILRT.Item(i, 6))
							vw.EndEdit()
							bUpdated = True
						Next
					Else
						trw = tdt.NewRow
						' The new cutoff row needs the VM room type ID, which is looked up from
						' the WI room type ID in hidden column 0.
						trw.Item("VM_RoomTypeID") = WindSurfer.GetVMRoomTypeID(CInt(grdILRT.Item(i, 0)))
						trw.Item("WI_SeasonID") = m_iSelectedSeasonID
						trw.Item("RTCutoff") = CInt(grdILRT.Item(i, 3))
						trw.Item("Threshold") = CInt(grdILRT.Item(i, 6))
						tdt.Rows.Add(trw)
						bUpdated = True
					End If
					grdILRT.Item(i, 5) = False

				End If
				grdILRT.Item(i, 5) = False
				i += 1
			Loop
			' All cutoff inserts and edits are saved in one UpdateTable call, and only if at least
			' one changed row was found.
			If bUpdated = True Then
				WindSurfer.UpdateTable(tdt)
				tdt.AcceptChanges()
			End If
		End If
	End Sub

End Class
