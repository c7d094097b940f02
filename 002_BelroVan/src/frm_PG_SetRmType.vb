' Lets the user map VM room types to Pegasus room codes, qualifiers, meal codes and guest limits
' in an editable grid, and saves them through Business.Pegasus. On load, the VM room-type list is
' fetched once and the grid columns are laid out. The saved mappings are then read into rows, with
' a blank row at the bottom for new entries. Each user edit marks its row as changed in hidden
' column 9. Hidden column 0 holds the Pegasus room-type ID, and -1 marks a row that has not been
' saved. OK writes back only the changed rows, inserting those with ID -1 and updating the rest;
' Unassign saves pending edits, deletes the selected saved mapping and its dependencies, then
' reloads the grid.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports System.Collections.Specialized

Public Class frm_PG_SetRmType

    ''' <summary>
    ''' Last table read by PopulateRoomTypes; grid data row r holds table row r - 1 until the user
    ''' sorts or adds rows.
    ''' </summary>
    Private mdtGRRT As New DataTable
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Guards grdGRRT_AfterEdit: while False, an edit neither marks its row changed nor fixes its
    ''' ID.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_iSelected_GRRTID As Integer
    ''' <summary>
    ''' Set after the first Pegasus code or qualifier edit, so the reminder appears only once per
    ''' form instance.
    ''' </summary>
    Private m_bGaveWarning As Boolean
    Private m_bChangesApplied As Boolean
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' VM room types with IncludeInOcc = 1, held as ComboArray items; PopulateRoomTypes turns them
    ''' into the ID-to-name map of column 1.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private sOldRoomType As String

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frm_PG_SetRmType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_iSelected_GRRTID = -1
        m_bFormLoaded = False

        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)

        ' SetupGrid runs before PopulateRoomTypes because it fixes the column layout that the fill
        ' writes into.
        SetupGrid()
        m_bFormLoaded = True

        PopulateRoomTypes()

    End Sub

    ''' <summary>
    ''' Clears the grid to its header row and lays out the columns: column 0 holds the hidden
    ''' Pegasus ID, columns 1 to 6 are shown, and column 9 is the hidden changed flag read by
    ''' ApplyRoomTypes.
    ''' </summary>
    Private Sub SetupGrid()
        grdGRRT.Clear()

        grdGRRT.Rows.Count = 1
        grdGRRT.Cols(0).AllowEditing = False  'PG Room Type Id
        grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = True  'VM Room Type
        grdGRRT.Cols(2).AllowEditing = False  'Total number of rooms of this room type
        grdGRRT.Cols(3).AllowEditing = True  'PG code
        grdGRRT.Cols(4).AllowEditing = True  'Qualifier
        grdGRRT.Cols(5).AllowEditing = True  'Meal
        grdGRRT.Cols(6).AllowEditing = True  'Max Guests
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

        grdGRRT(0, 1) = "VM RT"
        grdGRRT(0, 2) = "# RMS"
        grdGRRT(0, 3) = "PG RT"
        grdGRRT(0, 4) = "PG QUALIFIER"
        grdGRRT(0, 5) = "MEAL"
        grdGRRT(0, 6) = "MAX GUESTS"

        ' Sorting moves whole rows, hidden cells included, so each row keeps its own ID and
        ' changed flag.
        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = CType(3, ShowSortPositionEnum)

    End Sub


    ''' <summary>
    ''' Reloads the grid from GetPGRoomTypes(0), which replaces any unsaved edits, and rebinds
    ''' column 1 to the VM room-type names.
    ''' </summary>
    Private Sub PopulateRoomTypes()
        Dim iCount As Integer

        mdtGRRT.Clear()

        mdtGRRT = Business.Pegasus.GetPGRoomTypes(0)

        iCount = 0

        grdGRRT.Clear(ClearFlags.Content)

        ' One header row plus one blank row. Each Rows.Add appends a row while data goes into row
        ' iCount + 1, so the blank row ends up last. With 3 table rows, rows 1 to 3 get data and
        ' row 4 stays empty.
        grdGRRT.Rows.Count = 2
        grdGRRT(0, 1) = "VM Room Type"
        grdGRRT(0, 2) = "# RMS"
        grdGRRT(0, 3) = "PG Room Type"
        grdGRRT(0, 4) = "PG Qualifier"
        grdGRRT(0, 5) = "MEAL"
        grdGRRT(0, 6) = "MAX GUESTS"


        ' Kept False during the fill and set back to True only after the data map is attached.
        m_bFormLoaded = False

        Do While iCount < mdtGRRT.Rows.Count
            grdGRRT.Rows.Add()
            grdGRRT(iCount + 1, 0) = CInt(mdtGRRT.Rows(iCount).Item("PG_RoomTypeID"))   'RT id
            grdGRRT(iCount + 1, 1) = CInt(mdtGRRT.Rows(iCount).Item("VM_RoomTypeID"))
            grdGRRT(iCount + 1, 2) = CType(mdtGRRT.Rows(iCount).Item("TotalNumberRooms"), Integer)
            grdGRRT(iCount + 1, 3) = CType(mdtGRRT.Rows(iCount).Item("PG_RoomType"), String)
            grdGRRT(iCount + 1, 4) = CType(mdtGRRT.Rows(iCount).Item("RoomQualifier"), String)
            grdGRRT(iCount + 1, 5) = CType(mdtGRRT.Rows(iCount).Item("MealCode"), String)
            grdGRRT(iCount + 1, 6) = CType(mdtGRRT.Rows(iCount).Item("MaxAdults"), Integer)
            ' Every loaded row starts unchanged, so ApplyRoomTypes skips it until the user edits
            ' it.
            grdGRRT(iCount + 1, 9) = False

            iCount = iCount + 1
        Loop

        grdGRRT.Cols(5).AllowEditing = True  'meal code    
        grdGRRT.Cols(6).AllowEditing = True  'max adults

        If Not grdGRRT.Visible Then
            grdGRRT.Visible = True
        End If

        If Not grdGRRT.Enabled Then
            grdGRRT.Enabled = True
        End If

        ' Column 1 stores the VM room-type ID; the DataMap shows the matching name and offers the
        ' names as choices. ListDictionary.Add throws if marrRoomType holds an ID twice.
        Dim dicRT As New ListDictionary
        Dim idx As Integer
        Dim Desc As String
        For idx = 0 To marrRoomType.Count - 1
            Desc = CType(marrRoomType(idx), ComboArray).Description
            dicRT.Add(CType(marrRoomType(idx), ComboArray).ID, Desc)
        Next
        grdGRRT.Cols(1).DataMap = dicRT
        m_bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Runs after each user edit to mark the row changed and give an unsaved row the ID -1. It also
    ''' rejects a duplicate VM room type, warns once about Pegasus code changes, and keeps a blank
    ''' row at the bottom.
    ''' </summary>
    Private Sub grdGRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit
        Dim i As Integer

        If m_bFormLoaded Then
            grdGRRT(e.Row, 9) = True 'changed

            ' An ID of 0 or an empty cell both mean the row was never saved; both become -1, the
            ' marker ApplyRoomTypes treats as new.
            If IsNumeric(grdGRRT(e.Row, 0)) Then
                If CInt(grdGRRT(e.Row, 0)) = 0 Then
                    grdGRRT(e.Row, 0) = -1
                End If
            Else
                If grdGRRT(e.Row, 0) = "" Then
                    grdGRRT(e.Row, 0) = -1
                End If
            End If

        End If

        If Me.Visible Then
            'We are checking if the newly assigned room type is already set somewhere else
            If e.Col = 1 Then
                ' Compares the chosen VM room type with every other data row. On the first match
                ' the choice is cleared, leaving column 1 non-numeric so ApplyRoomTypes will not
                ' insert the row.
                For i = 1 To grdGRRT.Rows.Count - 1
                    'See if the room type matches the one we just assigned and it is not the current row
                    If e.Row <> i Then
                        If grdGRRT(e.Row, 1) = grdGRRT(i, 1) Then
                            MsgBox("Please selected diferent Room Type.", MsgBoxStyle.Exclamation, "Warning")
                            grdGRRT(e.Row, 1) = ""
                            Exit For
                        End If
                    End If
                Next
            End If

            If e.Col = 3 Or e.Col = 4 Then
                If Not m_bGaveWarning Then
                    MsgBox("Please ensure these changes are also applied to the Pegasus Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                    m_bGaveWarning = True
                End If
            End If
        End If


        ' Editing the last row turns it into a data row, so a fresh blank row is appended for the
        ' next entry.
        If e.Row = grdGRRT.Rows.Count - 1 Then
            grdGRRT.AddItem("")
        End If

    End Sub


    ''' <summary>
    ''' Copies each grid row whose changed flag is set into the table from GetPGRoomTypeUpdate(0),
    ''' then saves everything in one UpdateTable call; nothing is sent if no row qualified.
    ''' </summary>
    Private Sub ApplyRoomTypes()

        Dim dtRoomTypeUpdate As DataTable = New DataTable
        Dim dr As DataRow
        Dim iCount As Integer = 1
        Dim bApplyChanges As Boolean = False

        'Create update table
        dtRoomTypeUpdate = Pegasus.GetPGRoomTypeUpdate(0)

        Do While iCount < grdGRRT.Rows.Count
            If CBool(grdGRRT(iCount, 9)) = True Then 'if changed column is true
                ' A row is inserted only if it has the -1 ID and a numeric VM room type; a
                ' non-numeric Max Guests is stored as 0.
                If CInt(grdGRRT(iCount, 0)) = -1 AndAlso IsNumeric(grdGRRT(iCount, 1)) Then 'if it is a new row
                    dr = dtRoomTypeUpdate.NewRow()
                    dr("PG_RoomType") = CType(grdGRRT(iCount, 3), String)
                    dr("RoomQualifier") = CType(grdGRRT(iCount, 4), String)
                    dr("MealCode") = CType(grdGRRT(iCount, 5), String)
                    dr("MaxAdults") = If(IsNumeric(grdGRRT(iCount, 6)), CInt(grdGRRT(iCount, 6)), 0)
                    dr("VM_RoomTypeID") = CInt(grdGRRT(iCount, 1))
                    dtRoomTypeUpdate.Rows.Add(dr)
                    bApplyChanges = True
                Else
                    ' Saved rows are found by their Pegasus ID, so ID 7 filters the view to
                    ' PG_RoomTypeID=7. The VM room type is copied only while column 1 still holds
                    ' a numeric ID.
                    Dim dv = New DataView(dtRoomTypeUpdate, "PG_RoomTypeID=" & CStr(grdGRRT(iCount, 0)), "PG_RoomTypeID", DataViewRowState.CurrentRows)
                    'Only one row from the view
                    For Each drv As DataRowView In dv
                        drv.BeginEdit()
                        drv("PG_RoomType") = CType(grdGRRT(iCount, 3), String)
                        drv("RoomQualifier") = CType(grdGRRT(iCount, 4), String)
                        drv("MealCode") = CType(grdGRRT(iCount, 5), String)
                        drv("MaxAdults") = CStr(CInt(grdGRRT(iCount, 6)))
                        If IsNumeric(grdGRRT(iCount, 1)) Then drv("VM_RoomTypeID") = CInt(grdGRRT(iCount, 1))
                        drv.EndEdit()
                        bApplyChanges = True
                    Next
                End If
            End If
            iCount = iCount + 1
        Loop

        If bApplyChanges Then
            ' AcceptChanges runs only after UpdateTable returns, so the row states are reset only
            ' once the changes have been sent.
            Pegasus.UpdateTable(dtRoomTypeUpdate)
            dtRoomTypeUpdate.AcceptChanges()
        End If

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hover effect: each button shows its _B image from frmSAM_pic while the pointer is over it
    ''' and its _G image otherwise.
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

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' Moving focus off the grid first ends any open cell edit, so AfterEdit marks that row
        ' changed before ApplyRoomTypes reads the flags.
        Me.btnFocus.Focus()
        ApplyRoomTypes()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub


    ''' <summary>
    ''' Acts only when the cursor is in the VM room-type column of a saved row (ID above 0), and
    ''' asks first with No as the default button.
    ''' </summary>
    Private Sub pbUnassign_Click(sender As System.Object, e As System.EventArgs) Handles pbUnassign.Click

        Dim dtRoomTypeUpdate As DataTable
        Dim dr As DataRow

        If grdGRRT.Col = 1 Then
            If CInt(grdGRRT(grdGRRT.Row, 0)) > 0 Then
                If MsgBox("Remove All discounts associated with " & Trim(CStr(grdGRRT(grdGRRT.Row, 3))) & " - " & Trim(CStr(grdGRRT(grdGRRT.Row, 4))) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = vbYes Then

                    'Apply changes before delete
                    ApplyRoomTypes()

                    ' Pending edits were saved first because the PopulateRoomTypes call below
                    ' reloads the grid and would discard them; dependencies are removed before the
                    ' mapping row itself.
                    Pegasus.RemovePGRoomTypeDependencies(CInt(grdGRRT(grdGRRT.Row, 0)), 0)


                    ' Reads the update table for just this ID, marks each of its rows deleted, and
                    ' lets UpdateTable send the deletions.
                    dtRoomTypeUpdate = Pegasus.GetPGRoomTypeUpdate(CInt(grdGRRT(grdGRRT.Row, 0)))
                    For Each dr In dtRoomTypeUpdate.Rows
                        dr.Delete()
                    Next


                    Pegasus.UpdateTable(dtRoomTypeUpdate)
                    dtRoomTypeUpdate.AcceptChanges()

                    grdGRRT(grdGRRT.Row, 0) = -1
                    grdGRRT(grdGRRT.Row, 3) = ""
                    grdGRRT(grdGRRT.Row, 4) = ""
                    grdGRRT(grdGRRT.Row, 5) = 1
                    grdGRRT(grdGRRT.Row, 6) = 2
                    grdGRRT(grdGRRT.Row, 9) = False

                    PopulateRoomTypes()
                End If
            End If
        End If

    End Sub

    Private Sub grdGRRT_RowColChange(sender As Object, e As System.EventArgs) Handles grdGRRT.RowColChange
        'Used only to see what was the selected previous ROOM TYPE, used to update the buffer.
        If grdGRRT.Col = 3 Then
            ' Captured when the cursor enters the cell, so it holds the text as it was before any
            ' edit there.
            sOldRoomType = CStr(grdGRRT(grdGRRT.Row, grdGRRT.Col))
        End If

    End Sub

End Class
