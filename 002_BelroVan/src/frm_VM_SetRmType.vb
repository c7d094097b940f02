' Lets the user link room types from a combo list to VM room type records and edit each record's
' room type, qualifier, meal and maximum guests in a grid. On load the combo list is built and the
' grid is set up, then filled from Business.RateTiger.GetVMRoomTypes. Column 0 holds each record's
' ID, with -1 meaning insert, and column 9 holds a changed flag. AfterEdit sets that flag, and
' ApplyRoomTypes writes only flagged rows back through Business.RateTiger.UpdateTable when OK is
' clicked. Unassign saves pending edits, removes the selected record and its dependencies, and
' then reloads the grid. With Option Compare Text, the string comparisons in this class ignore
' case.
Option Compare Text

Imports BelroVan.modMain
Public Class frm_VM_SetRmType

    ''' <summary>
    ''' Rows last read by PopulateRoomTypes; grid row n is filled from table row n-1.
    ''' </summary>
    Private mdtVMRT As New DataTable
    Private mInsertPlanCodeID As Int32
    ''' <summary>
    ''' While False, AfterEdit neither flags rows as changed nor turns empty IDs into -1.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_iSelected_VM_RTID As Integer
    ''' <summary>
    ''' Makes the columns 3 and 4 warning appear at most once per form instance.
    ''' </summary>
    Private m_bGaveWarning As Boolean
    Private m_bChangesApplied As Boolean
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' ComboArray entries built once at load; PopulateRoomTypes turns them into the DataMap for
    ''' column 1.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private sOldRoomType As String

    Private Sub frm_VM_SetRmType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The combo list must exist before PopulateRoomTypes, which reads it to build the column 1
        ' map.
        m_iSelected_VM_RTID = -1
        m_bFormLoaded = False
        ' Reads room types with IncludeInOcc = 1 as ID and description pairs.
        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)
        SetupGrid()

        m_bFormLoaded = True
        ' PopulateRoomTypes sets m_bFormLoaded to False itself and back to True at its end.
        Call PopulateRoomTypes()

    End Sub

    Private Sub SetupGrid()

        ' Clearing and then setting the row count to 1 leaves only the header row.
        grdILRT.Clear()
        grdILRT.Rows.Count = 1
        ' Column 0 is the hidden record ID, column 1 the mapped room type ID, column 2 a read-only
        ' room count, and columns 3 to 6 are editable values; columns 7 to 9 are hidden, and
        ' column 9 is the changed flag.
        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = True
        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).AllowEditing = True
        grdILRT.Cols(4).AllowEditing = True
        grdILRT.Cols(5).AllowEditing = True
        grdILRT.Cols(6).AllowEditing = True
        grdILRT.Cols(7).Visible = False

        ' R023 
        grdILRT.Cols(8).AllowEditing = False
        grdILRT.Cols(8).Visible = False
        grdILRT.Cols(9).Visible = False

        grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter


        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)
        grdILRT.Cols(1).Width = 120
        grdILRT.Cols(2).Width = 110
        grdILRT.Cols(3).Width = 120
        grdILRT.Cols(4).Width = 120
        grdILRT.Cols(5).Width = 120
        grdILRT.Cols(6).Width = 120

        ' These headers are replaced by the ones PopulateRoomTypes writes.
        grdILRT(0, 1) = "VM_RT RT"
        grdILRT(0, 2) = "# RMS"
        grdILRT(0, 3) = "VM RT"
        grdILRT(0, 4) = "VM QUALIFIER"
        grdILRT(0, 5) = "MEAL"
        grdILRT(0, 6) = "MAX GUESTS"

        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free
        grdILRT.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)

    End Sub
    Private Sub PopulateRoomTypes()
        Dim iTempCtr As Integer

        mdtVMRT.Clear()


        mdtVMRT = Business.RateTiger.GetVMRoomTypes(0)

        iTempCtr = 0

        ' Clears content only, so the widths, alignment and editing flags from SetupGrid are kept.
        grdILRT.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        ' Header plus one row. Each Rows.Add appends a row, but data is written from row 1, so one
        ' blank row is always left at the end. For example, three records give rows 0 to 4, and
        ' row 4 is empty.
        grdILRT.Rows.Count = 2
        grdILRT(0, 1) = "VM Room Type"
        grdILRT(0, 2) = "# RMS"
        grdILRT(0, 3) = "VM_RT Room Type"
        grdILRT(0, 4) = "VM_RT Qualifier"
        grdILRT(0, 5) = "MEAL"
        grdILRT(0, 6) = "MAX GUESTS"
        ' Kept False while the grid is filled, so the loaded values do not count as user edits.
        m_bFormLoaded = False

        Do While iTempCtr < mdtVMRT.Rows.Count

            grdILRT.Rows.Add()
            grdILRT(iTempCtr + 1, 0) = CInt(mdtVMRT.Rows(iTempCtr)("VM_RT_RoomTypeID"))
            grdILRT(iTempCtr + 1, 1) = CInt(mdtVMRT.Rows(iTempCtr)("VM_RoomTypeID"))
            grdILRT(iTempCtr + 1, 2) = CInt(mdtVMRT.Rows(iTempCtr)("TotalNumberRooms"))
            grdILRT(iTempCtr + 1, 3) = CStr(mdtVMRT.Rows(iTempCtr)("VM_RT_RoomType"))
            grdILRT(iTempCtr + 1, 4) = CStr(mdtVMRT.Rows(iTempCtr)("RoomQualifier"))
            grdILRT(iTempCtr + 1, 5) = CStr(mdtVMRT.Rows(iTempCtr)("MealCode"))
            grdILRT(iTempCtr + 1, 6) = CInt(mdtVMRT.Rows(iTempCtr)("MaxAdults"))
            ' Loaded rows start unflagged, so ApplyRoomTypes skips them unless they are edited.
            grdILRT(iTempCtr + 1, 9) = False
            iTempCtr += 1

        Loop
        grdILRT.Cols(5).AllowEditing = True
        grdILRT.Cols(6).AllowEditing = True

        If grdILRT.Visible = False Then grdILRT.Visible = True
        If grdILRT.Enabled = False Then grdILRT.Enabled = True


        Dim iCounter As Integer, sValue As String
        ' Maps room type ID to description. ListDictionary.Add throws on a duplicate ID.
        Dim lTempList As New System.Collections.Specialized.ListDictionary

        lTempList.Clear()


        For iCounter = 0 To marrRoomType.Count - 1
            sValue = CType(marrRoomType(iCounter), Business.ComboArray).Description
            lTempList.Add(CType(marrRoomType(iCounter), Business.ComboArray).ID, sValue)
        Next
        ' Column 1 stores the ID and shows the description.
        grdILRT.Cols(1).DataMap = lTempList

        m_bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Runs after each cell edit. It flags the row, marks new rows for insert, rejects a duplicate
    ''' room type in column 1, warns once about columns 3 and 4, and keeps a blank row at the
    ''' bottom.
    ''' </summary>
    Private Sub grdILRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
        Dim iTemp As Integer


        If m_bFormLoaded = True Then
            grdILRT(e.Row, 9) = True
            ' A saved row keeps its positive ID, while 0 or an empty cell becomes -1. An empty
            ' cell is what the trailing blank row has, and -1 is what ApplyRoomTypes treats as an
            ' insert.
            If IsNumeric(grdILRT(e.Row, 0)) Then
                'Mark new records as new(-1) to be saved to database
                If CType(grdILRT(e.Row, 0), Int32) = 0 Then grdILRT(e.Row, 0) = -1

            Else
                If grdILRT(e.Row, 0) = "" Then grdILRT(e.Row, 0) = -1

            End If

        End If


        ' dont allow more than one row to have the same VM_RT room type
        If Me.Visible = True Then 'make sure this is not triggered by loading form only after assigning room type to -at least try- existing room type
            ' Compares the stored IDs. A duplicate clears the cell.
            If e.Col = 1 Then
                ' For example, if row 2 picks the ID already on row 4, the message shows and row
                ' 2's column 1 is cleared. The row stays flagged, but with no numeric ID it is not
                ' inserted.
                For iTemp = 1 To grdILRT.Rows.Count - 1
                    If e.Row <> iTemp AndAlso grdILRT(e.Row, 1) = grdILRT(iTemp, 1) Then
                        MsgBox("Please selected diferent Room Type.", MsgBoxStyle.Exclamation, "Warning")
                        grdILRT(e.Row, 1) = ""
                        Exit For
                    End If
                Next
            End If
            If e.Col = 3 Or e.Col = 4 Then
                If m_bGaveWarning = False Then
                    MsgBox("Please ensure these changes are also applied to the BelroVan Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                    m_bGaveWarning = True
                End If


            End If
        End If


        ' Editing the last row appends another, so there is always an empty row for a new entry.
        If e.Row = grdILRT.Rows.Count - 1 Then
            grdILRT.AddItem("")

        End If
    End Sub

    ''' <summary>
    ''' Loads the update table once, then walks grid rows from 1 and handles only rows whose column
    ''' 9 flag is True. A row with ID -1 and a numeric column 1 is added as a new row. Any other
    ''' flagged row updates the table rows whose VM_RT_RoomTypeID matches its column 0. The table is
    ''' saved only if a row was added or edited.
    ''' </summary>
    Private Sub ApplyRoomTypes()  ' R023 now takes care of updates and new inserts for all the relevant fields 

        Dim dtUpdate As New DataTable
        Dim NewDR As DataRow

        Dim iCount As Integer = 1
        Dim blnAnyChanges As Boolean = False

        dtUpdate = Business.RateTiger.GetVMRoomTypeUpdate(0)

        Do While iCount < grdILRT.Rows.Count

            ' A row whose column 9 was never set, such as one added by AddItem, converts to False
            ' and is skipped.
            If CType(grdILRT(iCount, 9), Boolean) = True Then
                'Insert new data'
                If CType(grdILRT(iCount, 0), Int32) = -1 AndAlso IsNumeric(grdILRT(iCount, 1)) Then
                    NewDR = dtUpdate.NewRow
                    NewDR("VM_RT_RoomType") = CType(grdILRT(iCount, 3), String)
                    NewDR("RoomQualifier") = CType(grdILRT(iCount, 4), String)
                    NewDR("MealCode") = CType(grdILRT(iCount, 5), String)
                    ' An empty or cleared column 6 is stored as 0.
                    NewDR("MaxAdults") = If(IsNumeric(grdILRT(iCount, 6)), CType(grdILRT(iCount, 6), Int32), 0)
                    NewDR("VM_RoomTypeID") = CType(grdILRT(iCount, 1), Int32)

                    dtUpdate.Rows.Add(NewDR)
                    blnAnyChanges = True
                Else
                    Dim dvCurrRecord As DataView

                    ' For example, ID 12 gives the filter VM_RT_RoomTypeID=12, so only that
                    ' record's row is edited.
                    dvCurrRecord = New DataView(dtUpdate, "VM_RT_RoomTypeID=" + CType(grdILRT(iCount, 0), String), "VM_RT_RoomTypeID", DataViewRowState.CurrentRows)


                    ' Update
                    'Update any changes
                    For Each row As DataRowView In dvCurrRecord
                        row.BeginEdit()

                        row("VM_RT_RoomType") = CType(grdILRT(iCount, 3), String)
                        row("RoomQualifier") = CType(grdILRT(iCount, 4), String)
                        row("MealCode") = CType(grdILRT(iCount, 5), String)
                        row("MaxAdults") = CType(grdILRT(iCount, 6), String)
                        If IsNumeric(grdILRT(iCount, 1)) Then row("VM_RoomTypeID") = CType(grdILRT(iCount, 1), Int32)
                        row.EndEdit()
                        blnAnyChanges = True

                    Next
                End If

            End If

            iCount = iCount + 1
        Loop


        ' UpdateTable runs only if something changed, and AcceptChanges then clears the row states
        ' of the table.
        If blnAnyChanges = True Then
            Business.RateTiger.UpdateTable(dtUpdate)
            dtUpdate.AcceptChanges()
        End If

    End Sub


    ''' <summary>
    ''' Closes without calling ApplyRoomTypes, so grid edits are not saved.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = modMain.frmSAM_pic.pbCancel_G.Image

    End Sub


    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = modMain.frmSAM_pic.pbCancel_B.Image

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = modMain.frmSAM_pic.pbOK_G.Image

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = modMain.frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Focus leaves the grid before ApplyRoomTypes reads the cells.
        btnFocus.Focus()
        ApplyRoomTypes()
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbUnassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
        Dim dtDelete As DataTable

        ' Only acts when the cursor is in column 1 on a row with a saved ID above 0; new or blank
        ' rows are ignored.
        If grdILRT.Col = 1 AndAlso CType(grdILRT(grdILRT.Row, 0), Int32) > 0 Then   ' not possible to delete prices for rate types with no pick up rates associated
            ' DefaultButton2 makes No the default, and 6 is the Yes result.
            If MsgBox("Remove All discounts associated with " + Trim(grdILRT(grdILRT.Row, 3)) + " - " + Trim(grdILRT(grdILRT.Row, 4)) + "?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = 6 Then

                ' Pending edits are saved first because PopulateRoomTypes at the end reloads every
                ' row from the database.
                ApplyRoomTypes()
                Business.RateTiger.RemoveVMRoomTypeDependencies(CType(grdILRT(grdILRT.Row, 0), Int32), 0)

                ' Fetches only the selected record by its ID and deletes it, after its
                ' dependencies have been removed.
                dtDelete = Business.RateTiger.GetVMRoomTypeUpdate(CType(grdILRT(grdILRT.Row, 0), Int32))

                For Each row As DataRow In dtDelete.Rows
                    row.Delete()
                Next

                Business.RateTiger.UpdateTable(dtDelete)
                dtDelete.AcceptChanges()

                grdILRT(grdILRT.Row, 0) = -1

                grdILRT(grdILRT.Row, 3) = ""
                grdILRT(grdILRT.Row, 4) = ""
                grdILRT(grdILRT.Row, 5) = 1
                grdILRT(grdILRT.Row, 6) = 2
                grdILRT(grdILRT.Row, 9) = False

                ' Rebuilds the whole grid from the database, replacing the values just written to
                ' this row.
                PopulateRoomTypes()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each time the cursor moves into column 3, that cell's current value is stored in
    ''' sOldRoomType.
    ''' </summary>
    Private Sub grdILRT_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdILRT.RowColChange
        If grdILRT.Col = 3 Then
            sOldRoomType = grdILRT(grdILRT.Row, grdILRT.Col)
        End If

    End Sub

    Private Sub grdILRT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdILRT.Click

    End Sub
End Class
