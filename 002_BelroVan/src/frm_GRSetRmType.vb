' Lets the user map VM room types counted for occupancy to GenaRes room type, qualifier, meal and
' max-guest settings in a grid, and saves the edits. Load builds the room-type list, lays out the
' grid, then PopulateRoomTypes fills it from GenaRes.GetGRRoomTypes. AfterEdit flags each edited
' row in hidden column 9 and keeps a blank row at the bottom for new entries. ApplyRoomTypes runs
' from OK and before an unassign; it writes flagged rows back, inserting rows whose hidden ID in
' column 0 is -1 and updating the rest by that ID. m_bFormLoaded gates the row flagging in
' AfterEdit, and Option Compare Text makes the grid's string comparisons ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_GRSetRmType

	Dim mdtGRRT As New DataTable
	Dim mInsertPlanCodeID As Integer

	Dim m_bFormLoaded As Boolean
	Dim m_iSelected_GRRTID As Integer
	Dim m_bGaveWarning As Boolean
	Dim m_bChangesApplied As Boolean

	Dim m_aCmdList As New ArrayList
	''' <summary>
	''' ComboArray items (ID and Description) for room types with IncludeInOcc = 1;
	''' PopulateRoomTypes turns them into column 1's DataMap.
	''' </summary>
	Dim marrRoomType As ArrayList

	Dim sOldRoomType As String

	Private Sub frm_GRSetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		m_iSelected_GRRTID = -1

		m_bFormLoaded = False

		marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)

		SetupGrid()

		m_bFormLoaded = True

		' PopulateRoomTypes clears m_bFormLoaded again while it fills the grid and sets it back at
		' the end.
		PopulateRoomTypes()


	End Sub

	''' <summary>
	''' Fixes the column layout: column 0 holds the hidden GR_RoomTypeID, columns 1 to 6 are the
	''' visible mapping fields, with only the room count in column 2 read-only, and hidden column 9
	''' carries the per-row changed flag set by AfterEdit.
	''' </summary>
	Private Sub SetupGrid()

		grdGRRT.Clear()
		grdGRRT.Rows.Count = 1

		grdGRRT.Cols(0).AllowEditing = False
		grdGRRT.Cols(0).Visible = False
		grdGRRT.Cols(1).AllowEditing = True
		grdGRRT.Cols(2).AllowEditing = False
		grdGRRT.Cols(3).AllowEditing = True
		grdGRRT.Cols(4).AllowEditing = True
		grdGRRT.Cols(5).AllowEditing = True
		grdGRRT.Cols(6).AllowEditing = True
		grdGRRT.Cols(7).Visible = False
		grdGRRT.Cols(8).AllowEditing = False
		grdGRRT.Cols(8).Visible = False
		grdGRRT.Cols(9).Visible = False
		grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
		grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
		grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
		grdGRRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
		grdGRRT.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
		grdGRRT.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
		grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
		grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
		grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
		grdGRRT.Cols(4).TextAlign = TextAlignEnum.CenterCenter
		grdGRRT.Cols(5).TextAlign = TextAlignEnum.CenterCenter
		grdGRRT.Cols(6).TextAlign = TextAlignEnum.RightCenter
		PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

		grdGRRT.Cols(1).Width = 120
		grdGRRT.Cols(2).Width = 110
		grdGRRT.Cols(3).Width = 120
		grdGRRT.Cols(4).Width = 120
		grdGRRT.Cols(5).Width = 120
		grdGRRT.Cols(6).Width = 120


		' These short captions are replaced by the longer ones PopulateRoomTypes writes.
		grdGRRT(0, 1) = "VM RT"
		grdGRRT(0, 2) = "# RMS"
		grdGRRT(0, 3) = "GR RT"
		grdGRRT(0, 4) = "GR QUALIFIER"
		grdGRRT(0, 5) = "MEAL"
		grdGRRT(0, 6) = "MAX GUESTS"

		grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
		grdGRRT.ShowSortPosition = ShowSortPositionEnum.Both

	End Sub

	Private Sub PopulateRoomTypes()

		mdtGRRT.Clear()
		mdtGRRT = GenaRes.GetGRRoomTypes(0)

		Dim iCount As Integer = 0

		grdGRRT.Clear(ClearFlags.Content)
		' Row 0 is the header and row 1 receives the first record, while each Rows.Add appends one
		' more row, so the data ends one row above the last. For example, 3 records give
		' Rows.Count 5, with data in rows 1 to 3 and row 4 left blank for a new entry.
		grdGRRT.Rows.Count = 2
		grdGRRT(0, 1) = "VM Room Type"
		grdGRRT(0, 2) = "# RMS"
		grdGRRT(0, 3) = "GR Room Type"
		grdGRRT(0, 4) = "GR Qualifier"
		grdGRRT(0, 5) = "MEAL"
		grdGRRT(0, 6) = "MAX GUESTS"

		' Cleared during the fill so that AfterEdit does not flag any rows.
		m_bFormLoaded = False
		While iCount < mdtGRRT.Rows.Count

			grdGRRT.Rows.Add()

			grdGRRT(iCount + 1, 0) = CInt(mdtGRRT.Rows(iCount).Item("GR_RoomTypeID"))
			grdGRRT(iCount + 1, 1) = CInt(mdtGRRT.Rows(iCount).Item("VM_RoomTypeID"))
			grdGRRT(iCount + 1, 2) = CInt(mdtGRRT.Rows(iCount).Item("TotalNumberRooms"))
			grdGRRT(iCount + 1, 3) = CStr(mdtGRRT.Rows(iCount).Item("GR_RoomType"))
			grdGRRT(iCount + 1, 4) = CStr(mdtGRRT.Rows(iCount).Item("RoomQualifier"))
			grdGRRT(iCount + 1, 5) = CStr(mdtGRRT.Rows(iCount).Item("MealCode"))
			grdGRRT(iCount + 1, 6) = CInt(mdtGRRT.Rows(iCount).Item("MaxAdults"))
			' Loaded rows start unflagged, so ApplyRoomTypes skips them until they are edited.
			grdGRRT(iCount + 1, 9) = False

			iCount = iCount + 1
		End While
		grdGRRT.Cols(5).AllowEditing = True
		grdGRRT.Cols(6).AllowEditing = True

		If grdGRRT.Visible = False Then grdGRRT.Visible = True
		If grdGRRT.Enabled = False Then grdGRRT.Enabled = True

		Dim i As Integer
		Dim sKey As String
		Dim lDictRT As New System.Collections.Specialized.ListDictionary

		' Column 1 stores the VM_RoomTypeID and the DataMap shows its Description; a repeated ID
		' in marrRoomType would make ListDictionary.Add throw.
		For i = 0 To marrRoomType.Count - 1
			sKey = CType(marrRoomType(i), ComboArray).Description
			lDictRT.Add(CType(marrRoomType(i), ComboArray).ID, sKey)
		Next

		grdGRRT.Cols(1).DataMap = lDictRT

		m_bFormLoaded = True

	End Sub

	Private Sub grdGRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit

		If m_bFormLoaded = True Then
			grdGRRT(e.Row, 9) = True

			' A column 0 value of 0 or empty, as on the trailing blank row, becomes -1, the marker
			' ApplyRoomTypes uses to insert instead of update.
			If IsNumeric(grdGRRT(e.Row, 0)) = True Then
				If CType(grdGRRT(e.Row, 0), Integer) = 0 Then grdGRRT(e.Row, 0) = -1
			ElseIf grdGRRT(e.Row, 0) = "" Then
				grdGRRT(e.Row, 0) = -1
			End If

		End If


		If Me.Visible = True Then
			If e.Col = 1 Then
				' Each VM room type may map to one row only, so a repeat is rejected and the cell
				' cleared; the row keeps its changed flag.
				For iRow As Integer = 1 To grdGRRT.Rows.Count - 1
					If e.Row <> iRow Then
						If grdGRRT(e.Row, 1) = grdGRRT(iRow, 1) Then
							MsgBox("Please selected diferent Room Type.", MsgBoxStyle.Exclamation, "Warning")
							grdGRRT(e.Row, 1) = Nothing
							Exit For
						End If
					End If
				Next
			End If
			If e.Col = 3 Or e.Col = 4 Then
				' The GenaRes Member Web notice shows at most once per form.
				If m_bGaveWarning = False Then
					MsgBox("Please ensure these changes are also applied to the GenaRes Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
					m_bGaveWarning = True
				End If
			End If
		End If

		' Editing the last row appends a fresh blank one, so there is always an empty row for
		' typing a new mapping.
		If e.Row = grdGRRT.Rows.Count - 1 Then

			grdGRRT.AddItem("")

		End If

	End Sub

	''' <summary>
	''' Collects flagged rows into the table from GenaRes.GetGRRoomTypeUpdate(0). Rows with ID -1
	''' become new DataRows, and the others are found through a DataView filtered on GR_RoomTypeID
	''' and edited in place. The table goes to GenaRes.UpdateTable only if at least one row changed.
	''' </summary>
	Private Sub ApplyRoomTypes()
		Dim dtGRRT As New DataTable
		Dim drNewRow As DataRow
		Dim i As Integer = 1
		Dim bChanged As Boolean = False

		dtGRRT = GenaRes.GetGRRoomTypeUpdate(0)

		' Starts at row 1 to skip the header; the trailing blank row carries no flag unless it was
		' edited.
		While i < grdGRRT.Rows.Count
			If CBool(grdGRRT(i, 9)) Then
				If CInt(grdGRRT(i, 0)) = -1 Then
					drNewRow = dtGRRT.NewRow
					drNewRow("GR_RoomType") = CStr(grdGRRT(i, 3))
					drNewRow("RoomQualifier") = CStr(grdGRRT(i, 4))
					drNewRow("MealCode") = CStr(grdGRRT(i, 5))
					' An empty or cleared column 6 is stored as 0.
					drNewRow("MaxAdults") = If(IsNumeric(grdGRRT(i, 6)), CInt(grdGRRT(i, 6)), 0)
					drNewRow("VM_RoomTypeID") = CInt(grdGRRT(i, 1))
					dtGRRT.Rows.Add(drNewRow)
					bChanged = True

				Else
					' The filter matches on the hidden ID, so grid sorting does not change which
					' record is updated; an ID with no record matches nothing and that row writes
					' nothing.
					Dim objDV As New DataView(dtGRRT, "GR_RoomTypeID=" & CStr(grdGRRT(i, 0)), "GR_RoomTypeID", DataViewRowState.CurrentRows)
					For Each drv As DataRowView In objDV
						drv.BeginEdit()
						drv.Item("GR_RoomType") = CStr(grdGRRT(i, 3))
						drv.Item("RoomQualifier") = CStr(grdGRRT(i, 4))
						drv.Item("MealCode") = CStr(grdGRRT(i, 5))
						drv.Item("MaxAdults") = CStr(grdGRRT(i, 6))
						If IsNumeric(grdGRRT(i, 1)) Then drv.Item("VM_RoomTypeID") = CInt(grdGRRT(i, 1))
						drv.EndEdit()
						bChanged = True
					Next
				End If
			End If
			i = i + 1
		End While

		If bChanged Then
			GenaRes.UpdateTable(dtGRRT)
			' Marks the local rows unchanged after the save; the grid's column 9 flags are not
			' reset here.
			dtGRRT.AcceptChanges()
		End If

	End Sub

	Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>
	''' Hover effect: the picture buttons swap between images held on frmSAM_pic.
	''' </summary>
	Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
		pbCancel.Image = frmSAM_pic.pbCancel_G.Image
	End Sub

	Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
		pbCancel.Image = frmSAM_pic.pbCancel_B.Image
	End Sub

	Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
		pbOK.Image = frmSAM_pic.pbOK_G.Image
	End Sub

	Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
		pbOK.Image = frmSAM_pic.pbOK_B.Image
	End Sub

	Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

		' Moving focus off the grid first commits any open cell editor, so its AfterEdit flags the
		' row before ApplyRoomTypes reads the grid.
		btnFocus.Focus()
		ApplyRoomTypes()

		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub

	''' <summary>
	''' Acts only when the cursor is in column 1 on a row whose saved ID is above 0. After
	''' confirmation it removes the ID's dependencies, deletes its record through
	''' GetGRRoomTypeUpdate and UpdateTable, then reloads the grid.
	''' </summary>
	Private Sub pbUnassign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUnassign.Click

		If grdGRRT.Col = 1 Then
			If CInt(grdGRRT(grdGRRT.Row, 0)) > 0 Then
				If MsgBox("Remove All discounts associated with " & Trim(grdGRRT(grdGRRT.Row, 3)) & " - " & Trim(grdGRRT(grdGRRT.Row, 4)) & "?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = vbYes Then
					' Saving pending edits first keeps changes on other rows from being lost to
					' the reload at the end.
					ApplyRoomTypes()
					GenaRes.RemoveGRRoomTypeDependencies(grdGRRT(grdGRRT.Row, 0), 0)
					Dim dt As DataTable = GenaRes.GetGRRoomTypeUpdate(CInt(grdGRRT(grdGRRT.Row, 0)))
					For Each dr As DataRow In dt.Rows
						dr.Delete()
					Next
					GenaRes.UpdateTable(dt)
					dt.AcceptChanges()
					grdGRRT(grdGRRT.Row, 0) = -1
					grdGRRT(grdGRRT.Row, 3) = ""
					grdGRRT(grdGRRT.Row, 4) = ""
					grdGRRT(grdGRRT.Row, 5) = 1
					grdGRRT(grdGRRT.Row, 6) = 2
					grdGRRT(grdGRRT.Row, 9) = False

					' The reload rebuilds every row from the database, replacing the cell values
					' set just above.
					PopulateRoomTypes()
				End If

			End If
		End If

	End Sub

	''' <summary>
	''' Keeps the GR room type cell's value whenever the cursor lands in column 3.
	''' </summary>
	Private Sub grdGRRT_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGRRT.RowColChange
		If grdGRRT.Col = 3 Then
			sOldRoomType = grdGRRT(grdGRRT.Row, grdGRRT.Col)
		End If
	End Sub

	Private Sub grdGRRT_Click(sender As Object, e As EventArgs) Handles grdGRRT.Click

	End Sub

End Class
