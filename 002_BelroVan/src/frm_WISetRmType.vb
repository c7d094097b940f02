' Lets the user edit room type assignments in a grid and save them through
' BelroVan.Business.WindSurfer. Load fetches the room type list, lays out the grid, then
' PopulateRoomTypes fills one grid row per record and maps column 1 IDs to descriptions. AfterEdit
' marks edited rows in hidden column 9 and turns a blank or zero record ID in column 0 into -1,
' meaning "insert". OK and Unassign both call ApplyRoomTypes, which writes only the marked rows.
' m_bFormLoaded is False while the grid is being filled, so AfterEdit leaves rows unmarked then;
' Option Compare Text makes this file's string comparisons ignore case.
Option Compare Text
#Region " Old Code Documentation I:  frm_WISetRmType: "
'** Source File: K:\ADMIN\VB_FORMS\frmSetWIRT.FRM **

Imports BelroVan.Business.ComboArray
Imports C1.Win.C1FlexGrid
#End Region

Public Class frm_WISetRmType
	''' <summary>
	''' Table from the last PopulateRoomTypes call; table row r is shown in grid row r + 1, because
	''' row 0 is the header.
	''' </summary>
	Dim mdtILRT As New DataTable
	Dim m_bFormLoaded As Boolean 'Flag to indicate that the form is populated
	''' <summary>
	''' Set after the first edit of column 3 or 4, so the warning about applying those changes
	''' elsewhere appears once per form instance.
	''' </summary>
	Dim m_bGaveWarning As Boolean
    ''' <summary>
    ''' ComboArray entries for room types with IncludeInOcc = 1; PopulateRoomTypes turns them into
    ''' the ID-to-description map for column 1.
    ''' </summary>
    Dim marrRoomType As ArrayList

	Private Sub frm_WISetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		m_bFormLoaded = False

		'***Retrieve Room Types
        marrRoomType = BelroVan.Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)

		' SetupGrid clears the grid, so it has to run before PopulateRoomTypes fills it.
		SetupGrid()
		m_bFormLoaded = True

		PopulateRoomTypes()
	End Sub

	Private Sub SetupGrid()

		' Column layout: 0 is the hidden record ID (-1 for a new row), 1 is the room type ID shown
		' through a data map, 2 is the room count, 3 to 6 are WI fields, and 7 to 9 are hidden,
		' with 9 holding the changed mark.
		grdILRT.Clear()
        grdILRT.Rows.Count = 1

		grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = True
        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).AllowEditing = True
        grdILRT.Cols(4).AllowEditing = True
        grdILRT.Cols(5).AllowEditing = True
        grdILRT.Cols(6).AllowEditing = True
        grdILRT.Cols(7).Visible = False
        grdILRT.Cols(8).AllowEditing = False
        grdILRT.Cols(8).Visible = False
        grdILRT.Cols(9).Visible = False

        grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(6).TextAlign = TextAlignEnum.RightCenter

        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        grdILRT.Cols(1).Width = 120
		grdILRT.Cols(2).Width = 110
        grdILRT.Cols(3).Width = 120
		grdILRT.Cols(4).Width = 120
		grdILRT.Cols(5).Width = 120
        grdILRT.Cols(6).Width = 120

		grdILRT.Item(0, 1) = "VM RT"
		grdILRT.Item(0, 2) = "# RMS"
		grdILRT.Item(0, 3) = "WI RT"
		grdILRT.Item(0, 4) = "WI QUALIFIER"
		grdILRT.Item(0, 5) = "MEAL"
		grdILRT.Item(0, 6) = "MAX GUESTS"
		grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
		grdILRT.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)


	End Sub

	Private Sub PopulateRoomTypes()
		Dim intRow As Integer

		mdtILRT.Clear()
		mdtILRT = BelroVan.Business.WindSurfer.GetWIRoomTypes(0) 'pass 0 to get everything

        intRow = 0
        grdILRT.Clear(ClearFlags.Content)
        ' Header plus one blank row; each Add appends a row, so for 3 records the count goes from
        ' 2 to 5, rows 1 to 3 get data and row 4 stays blank for a new entry.
        grdILRT.Rows.Count = 2

        grdILRT.Item(0, 1) = "VM Room Type"
        grdILRT.Item(0, 2) = "# RMS"
        grdILRT.Item(0, 3) = "WI Room Type"
        grdILRT.Item(0, 4) = "WI Qualifier"
        grdILRT.Item(0, 5) = "MEAL"
        grdILRT.Item(0, 6) = "MAX GUESTS"

		' Clears the flag while rows are rebuilt so AfterEdit does not mark them as changed; it is
		' set back at the end of this method.
		m_bFormLoaded = False

		Do While intRow < mdtILRT.Rows.Count
			grdILRT.Rows.Add()

			grdILRT.Item(intRow + 1, 0) = CInt(mdtILRT.Rows(intRow).Item("WI_RoomTypeID"))

            grdILRT.Item(intRow + 1, 1) = CInt(mdtILRT.Rows(intRow).Item("VM_RoomTypeID"))
            grdILRT.Item(intRow + 1, 2) = CInt(mdtILRT.Rows(intRow).Item("TotalNumberRooms"))
            grdILRT.Item(intRow + 1, 3) = CStr(mdtILRT.Rows(intRow).Item("WI_RoomType"))
            grdILRT.Item(intRow + 1, 4) = CStr(mdtILRT.Rows(intRow).Item("RoomQualifier"))
            grdILRT.Item(intRow + 1, 5) = CStr(mdtILRT.Rows(intRow).Item("MealCode"))
            grdILRT.Item(intRow + 1, 6) = CInt(mdtILRT.Rows(intRow).Item("MaxAdults"))

			' Only AfterEdit sets this cell to True, so ApplyRoomTypes skips every row loaded here
			' until the user edits it.
			grdILRT.Item(intRow + 1, 9) = False    'Flag used to not update record if not changed

			intRow = intRow + 1
		Loop

        grdILRT.Cols(5).AllowEditing = True
        grdILRT.Cols(6).AllowEditing = True

		If Not grdILRT.Visible Then
			grdILRT.Visible = True
		End If
		If Not grdILRT.Enabled Then
			grdILRT.Enabled = True
		End If

		Dim intLite As Integer
		Dim strHoldText As String
        Dim arrDic As New System.Collections.Specialized.ListDictionary()

        ' ListDictionary.Add throws on a repeated key, so marrRoomType must not hold the same ID
        ' twice.
        For intLite = 0 To marrRoomType.Count - 1
            strHoldText = CType(marrRoomType.Item(intLite), BelroVan.Business.ComboArray).Description
            arrDic.Add(CType(marrRoomType.Item(intLite), BelroVan.Business.ComboArray).ID, strHoldText)
        Next
        ' With this map column 1 stores IDs but shows descriptions and offers them as a drop-down
        ' list.
        grdILRT.Cols(1).DataMap = arrDic
        m_bFormLoaded = True
	End Sub

	Private Sub grdILRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
		If m_bFormLoaded Then
			grdILRT.Item(e.Row, 9) = True

			'Assign Room Types to Change Buffer
			If Not IsNumeric(grdILRT.Item(e.Row, 0)) Then
				If grdILRT.Item(e.Row, 0) = "" Then
					grdILRT.Item(e.Row, 0) = -1
				End If
			Else
				If CInt(grdILRT.Item(e.Row, 0)) = 0 Then
					grdILRT.Item(e.Row, 0) = -1
				End If
			End If
		End If

		If Me.Visible Then
            ' Compares the new room type with every other row; on a match the cell is emptied, so
            ' no two rows keep the same room type.
            If e.Col = 1 Then
                For lite As Integer = 1 To grdILRT.Rows.Count - 1
                    If e.Row <> lite Then
                        If grdILRT.Item(e.Row, 1) = grdILRT.Item(lite, 1) Then
                            MsgBox("Please selected diferent Room Type.", MsgBoxStyle.Exclamation, "Warning")
                            grdILRT.Item(e.Row, 1) = ""
                            Exit For
                        End If
                    End If
                Next
            End If
            If ((e.Col = 3) Or (e.Col = 4)) AndAlso Not (m_bGaveWarning) Then
                MsgBox("Please ensure these changes are also applied to the WindSurfer Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                m_bGaveWarning = True
            End If
		End If

		' Editing the last row appends another blank row, so an empty row always stays available
		' for new entries.
		If e.Row = grdILRT.Rows.Count - 1 Then
			grdILRT.AddItem("")
		End If
	End Sub

    ''' <summary>
    ''' Walks every grid row marked in column 9. Rows with ID -1 and a numeric room type are added
    ''' to the table as new rows. Other marked rows edit the table row with the matching ID; a row
    ''' with ID -1 and no room type matches nothing and is not saved.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dtRoomTypes As New DataTable
        Dim drWIRT As DataRow
        Dim intCount As Integer = 1
        Dim bUpdated As Boolean = False
        dtRoomTypes = BelroVan.Business.WindSurfer.GetWIRoomTypeUpdate(0) 'Get All blank rows

        While intCount < grdILRT.Rows.Count
            If CBool(grdILRT.Item(intCount, 9)) Then
                If CInt(grdILRT.Item(intCount, 0)) = -1 AndAlso IsNumeric(grdILRT.Item(intCount, 1)) Then
                    drWIRT = dtRoomTypes.NewRow
                    drWIRT.Item("WI_RoomType") = CStr(grdILRT.Item(intCount, 3))
                    drWIRT.Item("RoomQualifier") = CStr(grdILRT.Item(intCount, 4))
                    drWIRT.Item("MealCode") = CStr(grdILRT.Item(intCount, 5))
                    ' A non-numeric MAX GUESTS value is stored as 0 for new rows.
                    drWIRT.Item("MaxAdults") = If(IsNumeric(grdILRT.Item(intCount, 6)), CInt(grdILRT.Item(intCount, 6)), 0)
                    drWIRT.Item("VM_RoomTypeID") = CInt(grdILRT.Item(intCount, 1))
                    dtRoomTypes.Rows.Add(drWIRT)
                    bUpdated = True
                Else
                    ' For ID 17 the filter is "WI_RoomTypeID=17", so only that record's row in
                    ' dtRoomTypes is edited.
                    Dim dvwWIRoomTypes As New DataView(dtRoomTypes, "WI_RoomTypeID=" & CStr(grdILRT.Item(intCount, 0)), "WI_RoomTypeID", DataViewRowState.CurrentRows)
                    For Each dvwRowView As DataRowView In dvwWIRoomTypes
                        dvwRowView.BeginEdit()
                        dvwRowView.Item("WI_RoomType") = CStr(grdILRT.Item(intCount, 3))
                        dvwRowView.Item("RoomQualifier") = CStr(grdILRT.Item(intCount, 4))
                        dvwRowView.Item("MealCode") = CStr(grdILRT.Item(intCount, 5))
                        dvwRowView.Item("MaxAdults") = CStr(grdILRT.Item(intCount, 6))
                        If IsNumeric(grdILRT.Item(intCount, 1)) Then dvwRowView.Item("VM_RoomTypeID") = CInt(grdILRT.Item(intCount, 1))
                        dvwRowView.EndEdit()
                        bUpdated = True
                    Next
                End If
            End If
            intCount = intCount + 1
        End While

        ' UpdateTable runs once for all gathered inserts and edits, and only if at least one row
        ' was added or changed.
        If bUpdated Then
            BelroVan.Business.WindSurfer.UpdateTable(dtRoomTypes)
            dtRoomTypes.AcceptChanges()
        End If
    End Sub

	Private Sub pbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.Click
		'Done here
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		' Cancel closes the form without calling ApplyRoomTypes, so unsaved grid edits are
		' dropped.
		Me.Close()
	End Sub

	Private Sub pbCancel_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseLeave
		' Hover images come from frmSAM_pic: the _B image on enter and the _G image on leave, for
		' both buttons.
		pbCancel.Image = frmSAM_pic.pbCancel_G.Image
	End Sub

	Private Sub pbCancel_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseEnter
		pbCancel.Image = frmSAM_pic.pbCancel_B.Image
	End Sub

	Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
		pbOK.Image = frmSAM_pic.pbOK_G.Image
	End Sub

	Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
		pbOK.Image = frmSAM_pic.pbOK_B.Image
	End Sub

	Private Sub pbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.Click
        ' Moving focus away from the grid ends any open cell edit, so AfterEdit marks that row
        ' before ApplyRoomTypes reads column 9.
        btnFocus.Focus() 'this is to ensure than any editing in progress is merged into the datasource.
		ApplyRoomTypes()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
	End Sub

    Private Sub pbUnassign_Click(sender As Object, e As EventArgs) Handles pbUnassign.Click
        ' Works only when the cursor is in column 1 on a row whose record ID is above 0, that is a
        ' row already saved; a No answer changes nothing.
        If grdILRT.Col <> 1 Then
            'Only respond in the Room Type Column
        ElseIf CInt(grdILRT.Item(grdILRT.Row, 0)) <= 0 Then
            'Ignore if Row was not previously saved
        ElseIf MsgBox("Remove All discounts associated with " & Trim(grdILRT.Item(grdILRT.Row, 3)) & " - " & Trim(grdILRT.Item(grdILRT.Row, 4)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            ' PopulateRoomTypes reloads the grid at the end of this branch, which would discard
            ' any edits not saved here.
            ApplyRoomTypes() 'Save room types before they are removed
            ' Dependent records are removed before the room type record itself is deleted and
            ' written back.
            BelroVan.Business.WindSurfer.RemoveWIRoomTypeDependencies(CInt(grdILRT.Item(grdILRT.Row, 0)), 0)
            Dim dtWIRoomTypes As DataTable = BelroVan.Business.WindSurfer.GetWIRoomTypeUpdate(CInt(grdILRT.Item(grdILRT.Row, 0)))
            For Each drWIRoomType As DataRow In dtWIRoomTypes.Rows
                drWIRoomType.Delete()
            Next
            BelroVan.Business.WindSurfer.UpdateTable(dtWIRoomTypes)
            dtWIRoomTypes.AcceptChanges()
            ' The record is deleted, so the row is reset to an unsaved state with ID -1 and
            ' unmarked before the grid is reloaded.
            grdILRT.Item(grdILRT.Row, 0) = -1
            grdILRT.Item(grdILRT.Row, 3) = ""
            grdILRT.Item(grdILRT.Row, 4) = ""
            grdILRT.Item(grdILRT.Row, 5) = 1
            grdILRT.Item(grdILRT.Row, 6) = 2
            grdILRT.Item(grdILRT.Row, 9) = False    'Flag used to not update record if not changed
            PopulateRoomTypes()
        End If
    End Sub
End Class
