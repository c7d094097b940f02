' Lets the user map VM room types to TravelClick room type, qualifier, meal and max-guest values
' in a grid, and saves the changes. Load builds the room type list, lays out the grid, then fills
' it through PopulateRoomTypes. Column 0 holds each row's TC_RoomTypeID (-1 for a new row) and
' hidden column 9 flags edited rows. AfterEdit sets those markers, ApplyRoomTypes turns flagged
' rows into inserts or updates, and Unassign deletes a mapping and reloads. m_bFormLoaded is False
' while the grid is filled.
Option Compare Text
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Public Class frm_TCSetRmType

    ''' <summary>
    ''' Rows from the last GetTCRoomTypes call; PopulateRoomTypes replaces it on each reload.
    ''' </summary>
    Private mdtTCRT As New DataTable
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' While False, AfterEdit neither flags rows nor rewrites their IDs.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_iSelected_TCRTID As Integer
    ''' <summary>
    ''' Makes the TravelClick warning in AfterEdit appear at most once per form instance.
    ''' </summary>
    Private m_bGaveWarning As Boolean
    Private m_bChangesApplied As Boolean
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' ComboArray items built at load; PopulateRoomTypes turns them into the DataMap for column 1.
    ''' </summary>
    Private marrRoomType As ArrayList
    ''' <summary>
    ''' Column 3 value captured by RowColChange when the cursor enters that column.
    ''' </summary>
    Private sOldRoomType As String

    Private Sub frm_TCSetRmType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_iSelected_TCRTID = -1
        m_bFormLoaded = False
        ' Only room types that meet IncludeInOcc = 1 are loaded, so only those can be chosen in
        ' column 1.
        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)
        ' SetupGrid must run before PopulateRoomTypes, and marrRoomType must already be built
        ' because PopulateRoomTypes reads it.
        SetupGrid()
        m_bFormLoaded = True
        PopulateRoomTypes()
    End Sub

    Private Sub SetupGrid()

        ' The grid needs at least ten columns: 0 is the hidden ID, 1 to 6 are visible, and 7 to 9
        ' are hidden, with 9 used as the edited flag.
        grdTCRT.Clear()
        ' Only the header row is left; PopulateRoomTypes adds the data rows.
        grdTCRT.Rows.Count = 1
        grdTCRT.Cols(0).AllowEditing = False
        grdTCRT.Cols(0).Visible = False

        grdTCRT.Cols(1).AllowEditing = True
        grdTCRT.Cols(2).AllowEditing = False
        grdTCRT.Cols(3).AllowEditing = True
        grdTCRT.Cols(4).AllowEditing = True
        grdTCRT.Cols(5).AllowEditing = True
        grdTCRT.Cols(6).AllowEditing = True

        grdTCRT.Cols(7).Visible = False
        grdTCRT.Cols(8).AllowEditing = False
        grdTCRT.Cols(8).Visible = False
        grdTCRT.Cols(9).Visible = False

        grdTCRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter

        grdTCRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTCRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(6).TextAlign = TextAlignEnum.RightCenter
        PaintGrid(grdTCRT, 0, 1, 0, grdTCRT.Cols.Count - 1, -1, -1, -1, -1)
        grdTCRT.Cols(1).Width = 120
        grdTCRT.Cols(2).Width = 110
        grdTCRT.Cols(3).Width = 120
        grdTCRT.Cols(4).Width = 120
        grdTCRT.Cols(5).Width = 120
        grdTCRT.Cols(6).Width = 120

        ' PopulateRoomTypes replaces these captions with longer ones.
        grdTCRT(0, 1) = "VM RT"
        grdTCRT(0, 2) = "# RMS"
        grdTCRT(0, 3) = "TC RT"
        grdTCRT(0, 4) = "TC QUALIFIER"
        grdTCRT(0, 5) = "MEAL"
        grdTCRT(0, 6) = "MAX GUESTS"

        grdTCRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTCRT.ShowSortPosition = CType(3, ShowSortPositionEnum)

    End Sub

    Private Sub PopulateRoomTypes()

        Dim i As Integer
        mdtTCRT.Clear()
        mdtTCRT = Business.TravelClick.GetTCRoomTypes(0)

        i = 0

        ' Clears cell contents only, so the column layout from SetupGrid stays.
        grdTCRT.Clear(ClearFlags.Content)
        ' One header row and one blank row. Record i is written to grid row i+1 and each pass adds
        ' a row, so the blank row stays last. With 3 records there are 5 rows: rows 1 to 3 hold
        ' data and row 4 is left for new entries.
        grdTCRT.Rows.Count = 2
        grdTCRT(0, 1) = "VM Room Type"
        grdTCRT(0, 2) = "# RMS"
        grdTCRT(0, 3) = "TC Room Type"
        grdTCRT(0, 4) = "TC Qualifier"
        grdTCRT(0, 5) = "MEAL"
        grdTCRT(0, 6) = "MAX GUESTS"

        m_bFormLoaded = False
        While i < mdtTCRT.Rows.Count

            grdTCRT.Rows.Add()
            ' CInt and CStr throw on DBNull, so every column read here must hold a value.
            grdTCRT(i + 1, 0) = CInt(mdtTCRT.Rows(i)("TC_RoomTypeID"))
            grdTCRT(i + 1, 1) = CInt(mdtTCRT.Rows(i)("VM_RoomTypeID"))
            grdTCRT(i + 1, 2) = CInt(mdtTCRT.Rows(i)("TotalNumberRooms"))
            grdTCRT(i + 1, 3) = CStr(mdtTCRT.Rows(i)("TC_RoomType"))
            grdTCRT(i + 1, 4) = CStr(mdtTCRT.Rows(i)("RoomQualifier"))
            grdTCRT(i + 1, 5) = CStr(mdtTCRT.Rows(i)("MealCode"))
            grdTCRT(i + 1, 6) = CInt(mdtTCRT.Rows(i)("MaxAdults"))
            ' Loaded rows start unflagged, and ApplyRoomTypes writes only rows whose column 9 is
            ' True.
            grdTCRT(i + 1, 9) = False
            i = i + 1

        End While

        grdTCRT.Cols(5).AllowEditing = True
        grdTCRT.Cols(6).AllowEditing = True

        If grdTCRT.Visible = False Then grdTCRT.Visible = True
        If grdTCRT.Enabled = False Then grdTCRT.Enabled = True
        ' Maps each room type ID to its description. Column 1 then shows names while the cell
        ' keeps the ID that ApplyRoomTypes saves. ListDictionary.Add throws on a repeated ID.
        Dim list As ListDictionary = New ListDictionary
        Dim j As Integer
        Dim s As String

        For j = 0 To marrRoomType.Count - 1
            s = DirectCast(marrRoomType(j), Business.ComboArray).Description
            list.Add(DirectCast(marrRoomType(j), Business.ComboArray).ID, s)
        Next
        grdTCRT.Cols(1).DataMap = list

        m_bFormLoaded = True

    End Sub

#Region " GRID EVENTS "
    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTCRT.AfterEdit

        'If a new row is entered then change the ID to -1...this will cause ApplyRoomTypes to insert the row, not update it
        If m_bFormLoaded = True Then
            ' Flags the row so ApplyRoomTypes will write it.
            grdTCRT(e.Row, 9) = True
            ' A new row arrives with column 0 empty or 0, and both cases become -1.
            If IsNumeric(grdTCRT(e.Row, 0)) Then
                If CInt(grdTCRT(e.Row, 0)) = 0 Then grdTCRT(e.Row, 0) = -1
            Else
                If grdTCRT(e.Row, 0) = "" Then grdTCRT(e.Row, 0) = -1
            End If
        End If

        If Me.Visible = True Then
            Dim r2 As Integer
            ' A room type may be used by only one row. On a clash the edited cell is cleared.
            ' Because a cleared cell is not numeric, ApplyRoomTypes will not insert that row, and
            ' for an existing row it keeps the stored VM_RoomTypeID.
            If e.Col = 1 Then
                For r2 = 1 To grdTCRT.Rows.Count - 1
                    If e.Row <> r2 Then
                        If grdTCRT(e.Row, 1) = grdTCRT(r2, 1) Then
                            MsgBox("Please selected diferent Room Type.", MsgBoxStyle.Exclamation, "Warning")
                            grdTCRT(e.Row, 1) = ""
                            Exit For
                        End If
                    End If
                Next
            End If

            If (e.Col = 3 Or e.Col = 4) AndAlso m_bGaveWarning = False Then
                MsgBox("Please ensure these changes are also applied to the TravelClick Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                m_bGaveWarning = True
            End If
        End If

        ' Editing the last row appends another blank row, so there is always an empty row to type
        ' into.
        If e.Row = grdTCRT.Rows.Count - 1 Then
            grdTCRT.AddItem("")
        End If

    End Sub

#End Region

    'sql save extras
    Private Sub ApplyRoomTypes()

        Dim dtTCRT As New DataTable
        Dim i As Integer
        Dim row As DataRow
        Dim bRecordSaved As Boolean = False

        i = 1
        ' Inserts and updates go into this table, which UpdateTable then writes back.
        dtTCRT = Business.TravelClick.GetTCRoomTypeUpdate(0)

        ' Starts at 1 to skip the header row.
        While i < grdTCRT.Rows.Count

            If CBool(grdTCRT(i, 9)) = True Then 'row was updated

                ' A row is inserted only when it is new and has a numeric room type in column 1.
                If CInt(grdTCRT(i, 0)) = -1 AndAlso IsNumeric(grdTCRT(i, 1)) Then 'insert row
                    row = dtTCRT.NewRow
                    row("TC_RoomType") = CStr(grdTCRT(i, 3))
                    row("RoomQualifier") = CStr(grdTCRT(i, 4))
                    row("MealCode") = CStr(grdTCRT(i, 5))
                    ' An empty or cleared column 6 is stored as 0.
                    row("MaxAdults") = If(IsNumeric(grdTCRT(i, 6)), CInt(grdTCRT(i, 6)), 0)
                    row("VM_RoomTypeID") = CInt(grdTCRT(i, 1))
                    dtTCRT.Rows.Add(row)
                    bRecordSaved = True
                Else 'update existing record
                    ' Finds the stored record by ID. For a new row with no numeric room type the
                    ' ID is -1, nothing matches, and the row is not saved.
                    Dim dv As DataView = New DataView(dtTCRT, "TC_RoomTypeID=" & CStr(grdTCRT(i, 0)), "TC_RoomTypeID", DataViewRowState.CurrentRows)
                    For Each rv As DataRowView In dv
                        rv.BeginEdit()
                        rv("TC_RoomType") = CStr(grdTCRT(i, 3))
                        rv("RoomQualifier") = CStr(grdTCRT(i, 4))
                        rv("MealCode") = CStr(grdTCRT(i, 5))
                        rv("MaxAdults") = CStr(grdTCRT(i, 6))
                        If IsNumeric(grdTCRT(i, 1)) Then rv("VM_RoomTypeID") = CInt(grdTCRT(i, 1))
                        rv.EndEdit()
                        bRecordSaved = True
                    Next
                End If
            End If
            i = i + 1
        End While

        ' UpdateTable runs only when at least one row was added or edited. AcceptChanges then
        ' clears the row states.
        If bRecordSaved = True Then
            Business.TravelClick.UpdateTable(dtTCRT)
            dtTCRT.AcceptChanges()
        End If

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' These hover handlers swap each button's image between the G and B images on frmSAM_pic.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        Me.pbCancel.Image = frmSAM_pic.pbCancel_G.Image

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        Me.pbCancel.Image = frmSAM_pic.pbCancel_B.Image

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        Me.pbOK.Image = frmSAM_pic.pbOK_G.Image

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        Me.pbOK.Image = frmSAM_pic.pbOK_B.Image

    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' Moves focus off the grid so any open cell edit ends before ApplyRoomTypes reads the
        ' cells.
        Me.btnFocus.Focus()
        Me.ApplyRoomTypes()
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbUnassign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUnassign.Click

        Dim dtTCRT As DataTable

        ' Runs only when column 1 is selected and the row has a stored TC_RoomTypeID greater than
        ' 0. The default button is No.
        If grdTCRT.Col = 1 Then
            If CInt(grdTCRT(grdTCRT.Row, 0)) > 0 Then
                If MsgBox("Remove All discounts associated with " & Trim(grdTCRT(grdTCRT.Row, 3)) & " - " & Trim(grdTCRT(grdTCRT.Row, 4)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                    ' Grid edits are saved first because PopulateRoomTypes reloads from the
                    ' database at the end and would discard them.
                    Me.ApplyRoomTypes()                                                 ' Save any changes to the grid before unassigning the room type in the form view
                    ' Dependencies are removed before the room type record itself is deleted.
                    Business.TravelClick.RemoveTCRoomTypeDependencies(CInt(grdTCRT(grdTCRT.Row, 0)), 0)
                    dtTCRT = Business.TravelClick.GetTCRoomTypeUpdate(CInt(grdTCRT(grdTCRT.Row, 0)))
                    For Each dr As DataRow In dtTCRT.Rows
                        dr.Delete()
                    Next
                    Business.TravelClick.UpdateTable(dtTCRT)
                    dtTCRT.AcceptChanges()
                    grdTCRT(grdTCRT.Row, 0) = -1
                    grdTCRT(grdTCRT.Row, 3) = ""
                    grdTCRT(grdTCRT.Row, 4) = ""
                    grdTCRT(grdTCRT.Row, 5) = 1
                    grdTCRT(grdTCRT.Row, 6) = 2
                    grdTCRT(grdTCRT.Row, 9) = False
                    ' Rebuilds the whole grid from the database, so the unassigned mapping
                    ' disappears from the list.
                    Me.PopulateRoomTypes()
                End If
            End If
        End If

    End Sub

    Private Sub grdTCRT_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTCRT.RowColChange

        ' Records the column 3 value each time the cursor enters that column.
        If grdTCRT.Col = 3 Then
            sOldRoomType = grdTCRT(grdTCRT.Row, grdTCRT.Col)
        End If

    End Sub

    Private Sub grdTCRT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTCRT.Click

    End Sub

End Class
