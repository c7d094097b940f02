' A dialog that maps each VM room type to a SM room type, qualifier, meal code and maximum guests,
' edited in a flex grid. On load it builds the list of VM room types, lays out the grid, then
' fills it from the SM room-type table. A hidden column 0 holds each row's SM id and a hidden
' column 9 marks the row as edited. OK writes edited rows back through a second table that
' ApplyRoomTypes fetches, and Unassign deletes one mapping's stored rows before reloading the
' grid. Option Compare Text makes string comparisons in this file ignore case.
Option Compare Text

Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Public Class frm_SM_SetRmType
    Dim mdtGRRT As New DataTable
    Dim mInsertPlanCodeID As Integer
    Private m_bFormLoaded As Boolean
    Private m_iSelected_GRRTID As Integer
    ''' <summary>
    ''' Set once the SM-fields warning has been shown, so it appears only once per form instance.
    ''' </summary>
    Private m_bGaveWarning As Boolean
    Private m_bChangesApplied As Boolean
    Private m_aCmdList As New ArrayList
    Private marrRoomType As ArrayList
    Private sOldRoomType As String

    Private Sub frm_SM_SetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_iSelected_GRRTID = -1
        m_bFormLoaded = False

        ' The room-type list must exist before PopulateRoomTypes, which turns it into the column 1
        ' data map.
        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)
        SetupGrid()
        m_bFormLoaded = True
        PopulateRoomTypes()
    End Sub

    ''' <summary>
    ''' Column layout: 0 is the hidden SM id, 1 the VM room type, 2 a read-only room count, 3 to 6
    ''' the editable SM fields, and 9 the hidden edited flag.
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

        grdGRRT.Item(0, 1) = "VM RT"
        grdGRRT.Item(0, 2) = "# RMS"
        grdGRRT.Item(0, 3) = "SM RT"
        grdGRRT.Item(0, 4) = "SM QUALIFIER"
        grdGRRT.Item(0, 5) = "MEAL"
        grdGRRT.Item(0, 6) = "MAX GUESTS"

        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = ShowSortPositionEnum.Auto
    End Sub

    ''' <summary>
    ''' Reloads the grid from the SM room-type table, discarding any unsaved grid edits.
    ''' </summary>
    Private Sub PopulateRoomTypes()

        Dim lRow As Integer

        mdtGRRT.Clear()
        mdtGRRT = Business.SiteMinder.GetSMRoomTypes(0)

        lRow = 0

        ' Only content is cleared, so the widths, alignment and editing rules set in SetupGrid
        ' stay in place.
        grdGRRT.Clear(ClearFlags.Content)

        ' With 3 records, Rows.Count goes from 2 to 5: the header is row 0, the records go in rows
        ' 1 to 3, and row 4 stays blank for a new entry.
        grdGRRT.Rows.Count = 2

        grdGRRT.Item(0, 1) = "VM Room Type"
        grdGRRT.Item(0, 2) = "# RMS"
        grdGRRT.Item(0, 3) = "SM Room Type"
        grdGRRT.Item(0, 4) = "SM Qualifier"
        grdGRRT.Item(0, 5) = "MEAL"
        grdGRRT.Item(0, 6) = "MAX GUESTS"

        ' The flag stays false while cells are filled, so AfterEdit does not mark rows as edited
        ' during the load.
        m_bFormLoaded = False

        While lRow < mdtGRRT.Rows.Count
            grdGRRT.Rows.Add()

            grdGRRT.Item(lRow + 1, 0) = CInt(mdtGRRT.Rows(lRow).Item("SM_RoomTypeID"))
            grdGRRT.Item(lRow + 1, 1) = CInt(mdtGRRT.Rows(lRow).Item("VM_RoomTypeID"))
            grdGRRT.Item(lRow + 1, 2) = CInt(mdtGRRT.Rows(lRow).Item("TotalNumberRooms"))
            grdGRRT.Item(lRow + 1, 3) = CStr(mdtGRRT.Rows(lRow).Item("SM_RoomType"))
            grdGRRT.Item(lRow + 1, 4) = CStr(mdtGRRT.Rows(lRow).Item("RoomQualifier"))
            grdGRRT.Item(lRow + 1, 5) = CStr(mdtGRRT.Rows(lRow).Item("MealCode"))
            grdGRRT.Item(lRow + 1, 6) = CInt(mdtGRRT.Rows(lRow).Item("MaxAdults"))
            ' Every loaded row starts as unedited, so ApplyRoomTypes skips it unless the user
            ' changes it.
            grdGRRT.Item(lRow + 1, 9) = False

            lRow = lRow + 1
        End While

        grdGRRT.Cols(5).AllowEditing = True
        grdGRRT.Cols(6).AllowEditing = True

        If grdGRRT.Visible = False Then
            grdGRRT.Visible = True
        End If

        If grdGRRT.Enabled = False Then
            grdGRRT.Enabled = True
        End If

        Dim idx As Integer
        Dim sDescription As String
        Dim StyleDataMap As New ListDictionary

        ' Maps each room-type ID to its description, so column 1 stores the numeric ID but shows
        ' the name.
        For idx = 0 To marrRoomType.Count - 1
            sDescription = CType(marrRoomType(idx), Business.ComboArray).Description

            StyleDataMap.Add(CType(marrRoomType(idx), Business.ComboArray).ID, sDescription)
        Next idx

        grdGRRT.Cols(1).DataMap = StyleDataMap

        m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Marks the edited row for saving, rejects a VM room type already used on another row, and
    ''' keeps a blank row at the bottom.
    ''' </summary>
    Private Sub grdGRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit

        If m_bFormLoaded Then
            grdGRRT(e.Row, 9) = True
            ' A row with no SM id, either blank (a row added by AddItem) or 0, gets -1, which
            ' ApplyRoomTypes treats as a new mapping to insert.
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

        Dim lRow As Integer

        If Me.Visible Then
            If e.Col = 1 Then
                ' Compares the new VM room type with every other data row. On a match the cell is
                ' cleared, but the row keeps its edited flag.
                For lRow = 1 To grdGRRT.Rows.Count - 1
                    If e.Row <> lRow Then
                        If grdGRRT(e.Row, 1) = grdGRRT(lRow, 1) Then
                            MsgBox("Please selected diferent Room Type.", 48, "Warning")
                            grdGRRT(e.Row, 1) = ""
                            Exit For
                        End If
                    End If
                Next
            End If

            If (e.Col = 3 Or e.Col = 4) Then
                If Not m_bGaveWarning Then
                    MsgBox("Please ensure these changes are also applied to the SiteMInder Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                    m_bGaveWarning = True
                End If
            End If
        End If

        ' Editing the last row appends another blank row, so there is always an empty row for a
        ' new entry.
        If e.Row = grdGRRT.Rows.Count - 1 Then
            grdGRRT.AddItem("")
        End If
    End Sub

    ''' <summary>
    ''' Saves every row marked in column 9 into the table from GetSMRoomTypeUpdate(0), then sends
    ''' that table to UpdateTable in a single call.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dtRT As New DataTable
        Dim drNew As DataRow

        Dim lRow As Integer
        Dim bChange As Boolean = False

        dtRT = Business.SiteMinder.GetSMRoomTypeUpdate(0)

        For lRow = 1 To grdGRRT.Rows.Count - 1
            If grdGRRT(lRow, 9) = True Then
                ' A row is inserted only when its id is -1 and it has a numeric VM room type. Any
                ' other edited row, including a new row whose room type was cleared, goes to the
                ' filtered update below.
                If CInt(grdGRRT(lRow, 0)) = -1 AndAlso IsNumeric(grdGRRT(lRow, 1)) Then
                    drNew = dtRT.NewRow

                    drNew.Item("SM_RoomType") = CStr(grdGRRT(lRow, 3))
                    drNew.Item("RoomQualifier") = CStr(grdGRRT(lRow, 4))
                    drNew.Item("MealCode") = CStr(grdGRRT(lRow, 5))
                    ' On insert, a non-numeric max guests value is stored as 0.
                    drNew.Item("MaxAdults") = If(IsNumeric(grdGRRT(lRow, 6)), CInt(grdGRRT(lRow, 6)), 0)
                    drNew.Item("VM_RoomTypeID") = CInt(grdGRRT(lRow, 1))

                    dtRT.Rows.Add(drNew)
                    bChange = True
                Else

                    ' Selects the stored rows whose SM_RoomTypeID equals the grid's hidden id, and
                    ' each match gets the grid values.
                    Dim drvDate As New DataView(dtRT, "SM_RoomTypeID=" & grdGRRT(lRow, 0), "SM_RoomTypeID", DataViewRowState.CurrentRows)
                    Dim drEach As DataRowView

                    For Each drEach In drvDate
                        drEach.BeginEdit()

                        drEach.Item("SM_RoomType") = CStr(grdGRRT(lRow, 3))
                        drEach.Item("RoomQualifier") = CStr(grdGRRT(lRow, 4))
                        drEach.Item("MealCode") = CStr(grdGRRT(lRow, 5))
                        drEach.Item("MaxAdults") = CStr(grdGRRT(lRow, 6))
                        If IsNumeric(grdGRRT(lRow, 1)) Then drEach.Item("VM_RoomTypeID") = CInt(grdGRRT(lRow, 1))

                        drEach.EndEdit()
                        bChange = True
                    Next
                End If
            End If
        Next

        ' UpdateTable is called only when at least one row was inserted or changed.
        If bChange Then
            Business.SiteMinder.UpdateTable(dtRT)
            dtRT.AcceptChanges()
        End If
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Moving focus off the grid ends any cell edit still in progress, so that value and its
        ' edited flag are in the grid before ApplyRoomTypes reads it.
        btnFocus.Focus()

        ApplyRoomTypes()
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only when the cursor is in the VM room type column on a row that already has a stored
    ''' SM id (greater than 0).
    ''' </summary>
    Private Sub pbUnassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
        If grdGRRT.Col = 1 Then
            If CInt(grdGRRT(grdGRRT.Row, 0)) > 0 Then
                ' DefaultButton2 makes No the default answer to the removal prompt.
                If MsgBox("Remove All discounts associated with " & Trim(CStr(grdGRRT(grdGRRT.Row, 3))) & " - " & Trim(CStr(grdGRRT(grdGRRT.Row, 4))) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                    Dim dtAP As DataTable

                    ' Saves pending edits first, because PopulateRoomTypes below reloads the grid
                    ' and would drop them.
                    ApplyRoomTypes()

                    ' Dependencies are removed before the room-type rows are fetched, deleted and
                    ' sent to UpdateTable.
                    Business.SiteMinder.RemoveSMRoomTypeDependencies(CInt(grdGRRT(grdGRRT.Row, 0)), 0)
                    dtAP = Business.SiteMinder.GetSMRoomTypeUpdate(CInt(grdGRRT(grdGRRT.Row, 0)))

                    For Each dr As DataRow In dtAP.Rows
                        dr.Delete()
                    Next

                    Business.SiteMinder.UpdateTable(dtAP)
                    dtAP.AcceptChanges()

                    grdGRRT.Item(grdGRRT.Row, 0) = -1
                    grdGRRT.Item(grdGRRT.Row, 3) = ""
                    grdGRRT.Item(grdGRRT.Row, 4) = ""
                    grdGRRT.Item(grdGRRT.Row, 5) = 1
                    grdGRRT.Item(grdGRRT.Row, 6) = 2
                    grdGRRT.Item(grdGRRT.Row, 9) = False

                    ' The reload replaces the grid contents, including the cells reset just above.
                    PopulateRoomTypes()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' When the cursor enters column 3, the current SM room type is kept in sOldRoomType.
    ''' </summary>
    Private Sub grdGRRT_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGRRT.RowColChange

        If Me.grdGRRT.Col = 3 Then
            Me.sOldRoomType = grdGRRT(grdGRRT.Row, grdGRRT.Col)
        End If

    End Sub
End Class
