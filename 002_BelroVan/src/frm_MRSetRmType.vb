' Maps each occupancy room type to Make-Res settings in a C1FlexGrid: room type code, qualifier,
' meal code and maximum guests. Load builds the room type list, lays out the grid and fills it
' from MakeRes.GetMRRoomTypes. RowColChange saves a cell's value before editing, and AfterEdit
' uses it to undo a rejected edit. AfterEdit also sets the row's changed flag in hidden column 9
' and gives new rows the ID -1. OK calls ApplyRoomTypes, which saves only flagged rows, and
' Unassign deletes a saved mapping and reloads the grid. Option Compare Text makes the grid's
' string comparisons, including the duplicate checks, ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_MRSetRmType

    Private mdtMRRT As New DataTable
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' False while the grid is being filled in code, so AfterEdit does not flag those rows as
    ''' changed.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_iSelected_MRRTID As Integer
    ''' <summary>
    ''' Makes the Make-Res web warning appear only once for each form instance.
    ''' </summary>
    Private m_bGaveWarning As Boolean
    Private m_bChangesApplied As Boolean
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' ComboArray items (ID and description) that become the DataMap of column 1, so that column
    ''' stores an ID but shows a name.
    ''' </summary>
    Private marrRoomType As ArrayList
    ''' <summary>
    ''' Value of column 1 or 3 when the cursor entered the cell, used to put a rejected edit back.
    ''' </summary>
    Private sOldRoomType As String

    Private Sub frm_MRSetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_iSelected_MRRTID = -1
        m_bFormLoaded = False

        ' Only RoomTypeConfig rows with IncludeInOcc = 1 are listed, sorted by RoomType.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)

        ' SetupGrid runs while m_bFormLoaded is False, and PopulateRoomTypes sets the flag itself
        ' around its fill.
        SetupGrid()
        m_bFormLoaded = True
        PopulateRoomTypes()

    End Sub

#Region " Make-Res Room Types "
    ''' <summary>
    ''' Grid layout: column 0 is the hidden MR_RoomTypeID (-1 for unsaved rows), 1 is the mapped
    ''' room type, 2 is a read-only room count, 3–6 can be edited, and 9 is the hidden changed flag.
    ''' The grid must already have at least ten columns.
    ''' </summary>
    Private Sub SetupGrid()

        grdMRRT.Clear()
        grdMRRT.Rows.Count = 1
        grdMRRT.Cols(0).AllowEditing = False
        grdMRRT.Cols(0).Visible = False
        grdMRRT.Cols(1).AllowEditing = True
        grdMRRT.Cols(2).AllowEditing = False
        grdMRRT.Cols(3).AllowEditing = True
        grdMRRT.Cols(4).AllowEditing = True
        grdMRRT.Cols(5).AllowEditing = True
        grdMRRT.Cols(6).AllowEditing = True
        grdMRRT.Cols(7).Visible = False
        grdMRRT.Cols(8).AllowEditing = False
        grdMRRT.Cols(8).Visible = False
        grdMRRT.Cols(9).Visible = False
        grdMRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdMRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(6).TextAlign = TextAlignEnum.RightCenter


        Call PaintGrid(grdMRRT, 0, 1, 0, grdMRRT.Cols.Count - 1, -1, -1, -1, -1)
        grdMRRT.Cols(1).Width = 120
        grdMRRT.Cols(2).Width = 110
        grdMRRT.Cols(3).Width = 120
        grdMRRT.Cols(4).Width = 120
        grdMRRT.Cols(5).Width = 120
        grdMRRT.Cols(6).Width = 120

        ' PopulateRoomTypes replaces these short captions with longer ones.
        grdMRRT(0, 1) = "VM RT"
        grdMRRT(0, 2) = "# RMS"
        grdMRRT(0, 3) = "MR RT"
        grdMRRT(0, 4) = "MR QUALIFIER"
        grdMRRT(0, 5) = "MEAL"
        grdMRRT(0, 6) = "MAX GUESTS"
        grdMRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdMRRT.ShowSortPosition = ShowSortPositionEnum.RightAlways

    End Sub

    Private Sub PopulateRoomTypes()

        Dim iRowIndex As Integer

        mdtMRRT.Clear()
        mdtMRRT = MakeRes.GetMRRoomTypes(0)
        iRowIndex = 0
        grdMRRT.Clear(ClearFlags.Content)

        ' Keeps the header and one blank row; each Add below appends a row before the loop writes
        ' the previous one. With 3 records, rows 1–3 are filled and row 4 stays blank for a new
        ' entry.
        grdMRRT.Rows.Count = 2

        grdMRRT(0, 1) = "VM Room Type"
        grdMRRT(0, 2) = "# RMS"
        grdMRRT(0, 3) = "MR Room Type"
        grdMRRT(0, 4) = "MR Qualifier"
        grdMRRT(0, 5) = "MEAL"
        grdMRRT(0, 6) = "MAX GUESTS"

        m_bFormLoaded = False
        For iRowIndex = 0 To mdtMRRT.Rows.Count - 1
            grdMRRT.Rows.Add()
            grdMRRT(iRowIndex + 1, 0) = CInt(mdtMRRT.Rows(iRowIndex)("MR_RoomTypeID"))
            grdMRRT(iRowIndex + 1, 1) = CInt(mdtMRRT.Rows(iRowIndex)("VM_RoomTypeID"))
            grdMRRT(iRowIndex + 1, 2) = CInt(mdtMRRT.Rows(iRowIndex)("TotalNumberRooms"))
            grdMRRT(iRowIndex + 1, 3) = CStr(mdtMRRT.Rows(iRowIndex)("MR_RoomType"))
            grdMRRT(iRowIndex + 1, 4) = CStr(mdtMRRT.Rows(iRowIndex)("RoomQualifier"))
            grdMRRT(iRowIndex + 1, 5) = CStr(mdtMRRT.Rows(iRowIndex)("MealCode"))
            grdMRRT(iRowIndex + 1, 6) = CInt(mdtMRRT.Rows(iRowIndex)("MaxAdults"))
            ' Each loaded row starts as unchanged, so ApplyRoomTypes skips it until it is edited.
            grdMRRT(iRowIndex + 1, 9) = False
        Next
        grdMRRT.Cols(5).AllowEditing = True
        grdMRRT.Cols(6).AllowEditing = True
        If grdMRRT.Visible = False Then
            grdMRRT.Visible = True
        End If
        If grdMRRT.Enabled = False Then
            grdMRRT.Enabled = True
        End If

        Dim iLoop As Integer
        Dim sRoomType As String
        Dim dict As New Collections.Specialized.ListDictionary
        ' ListDictionary.Add throws if the same ID appears twice in the list.
        For iLoop = 0 To marrRoomType.Count - 1
            sRoomType = CType(marrRoomType.Item(iLoop), ComboArray).Description
            dict.Add(CType(marrRoomType.Item(iLoop), ComboArray).ID, sRoomType)
        Next
        grdMRRT.Cols(1).DataMap = dict
        m_bFormLoaded = True
    End Sub

    Private Sub grdMRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMRRT.AfterEdit

        If m_bFormLoaded = True Then
            ' Flags the row for ApplyRoomTypes. A blank or zero ID becomes -1 so the row is saved
            ' as an insert; for example, the first edit of the trailing empty row sets its ID to
            ' -1.
            grdMRRT(e.Row, 9) = True

            If IsNumeric(grdMRRT(e.Row, 0)) Then
                If CInt(grdMRRT(e.Row, 0)) = 0 Then
                    grdMRRT(e.Row, 0) = -1
                End If
            ElseIf grdMRRT(e.Row, 0) = "" Then
                grdMRRT(e.Row, 0) = -1
            End If
        End If

        ' Checks run only while the form is shown. Setting e.Cancel also stops the blank-row
        ' append at the end of this method.
        If Me.Visible = True Then
            Dim iRowindex As Integer
            ' A room type may be mapped only once. The scan includes the header row, and a
            ' duplicate is replaced with the value GetRoomTypeCon gives for sOldRoomType.
            If e.Col = 1 Then
                For iRowindex = 0 To grdMRRT.Rows.Count - 1
                    If iRowindex <> e.Row Then
                        If Trim(CStr(grdMRRT(iRowindex, e.Col))) = Trim(CStr(grdMRRT(e.Row, e.Col))) Then
                            e.Cancel = True
                            MsgBox("Please enter other Room Type, Because this is exist for BelroVan!", MsgBoxStyle.Exclamation, "Warning")
                            grdMRRT(e.Row, e.Col) = Business.Management.GetRoomTypeCon(sOldRoomType)
                            Exit For
                        End If
                    End If
                Next
            End If

            If e.Col = 3 Or e.Col = 4 Then
                If m_bGaveWarning = False Then
                    MsgBox("Please ensure these changes are also applied to the Make-Res Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                    m_bGaveWarning = True
                End If
            End If

            If e.Col = 3 Then
                ' An MR room type must be numeric. The duplicate scan below still runs after a
                ' reset, and blank codes never count as duplicates.
                If Not IsNumeric(grdMRRT(e.Row, e.Col)) Then
                    MsgBox("Please enter a valid number!", MsgBoxStyle.Exclamation, "Warning")
                    e.Cancel = True
                    grdMRRT(e.Row, e.Col) = sOldRoomType
                End If
                For iRowindex = 0 To grdMRRT.Rows.Count - 1
                    If iRowindex <> e.Row Then
                        If Trim(CStr(grdMRRT(iRowindex, e.Col))) = Trim(CStr(grdMRRT(e.Row, e.Col))) Then
                            If Trim(CStr(grdMRRT(iRowindex, e.Col))) <> "" Then
                                e.Cancel = True
                                MsgBox("Please enter other code, Because this is exist for SynXis Member Web!", MsgBoxStyle.Exclamation, "Warning")
                                grdMRRT(e.Row, e.Col) = sOldRoomType
                                Exit For

                            End If
                        End If
                    End If
                Next
            End If
        End If

        ' Editing the last row adds a new empty row, so one spare row is always there for entry.
        ' For example, with 5 rows an edit of row 4 adds row 5.
        If e.Row = grdMRRT.Rows.Count - 1 Then
            If e.Cancel = False Then
                grdMRRT.AddItem("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves changed rows through the table from GetMRRoomTypeUpdate(0). A flagged row with ID -1
    ''' and a numeric room type becomes a new row, with MaxAdults 0 if it is not numeric. Any other
    ''' flagged row updates the rows whose MR_RoomTypeID matches. A -1 row with no room type chosen
    ''' matches nothing, so it is skipped.
    ''' </summary>
    Private Sub ApplyRoomTypes()

        Dim dtMRRT As New DataTable
        Dim drMRRT As DataRow
        Dim iCount As Integer = 1
        Dim bChanges As Boolean = False
        dtMRRT = MakeRes.GetMRRoomTypeUpdate(0)

        ' Starts at 1 to skip the header. An unset flag converts to False with CBool, so untouched
        ' rows are ignored.
        While iCount < grdMRRT.Rows.Count
            If CBool(grdMRRT(iCount, 9)) = True Then
                If CInt(grdMRRT(iCount, 0)) = -1 AndAlso IsNumeric(grdMRRT(iCount, 1)) Then
                    drMRRT = dtMRRT.NewRow
                    drMRRT("MR_RoomType") = CStr(grdMRRT(iCount, 3))
                    drMRRT("RoomQualifier") = CStr(grdMRRT(iCount, 4))
                    drMRRT("MealCode") = CStr(grdMRRT(iCount, 5))
                    drMRRT("MaxAdults") = If(IsNumeric(grdMRRT(iCount, 6)), CInt(grdMRRT(iCount, 6)), 0)
                    drMRRT("VM_RoomTypeID") = CInt(grdMRRT(iCount, 1))
                    dtMRRT.Rows.Add(drMRRT)
                    bChanges = True
                Else
                    Dim dv As New DataView
                    dv.AllowNew = True
                    dv.Table = dtMRRT
                    dv.Sort = "MR_RoomTypeID"
                    dv.RowFilter = "MR_RoomTypeID=" & CStr(grdMRRT(iCount, 0))
                    For Each drV As DataRowView In dv
                        drV.BeginEdit()
                        drV("MR_RoomType") = CStr(grdMRRT(iCount, 3))
                        drV("RoomQualifier") = CStr(grdMRRT(iCount, 4))
                        drV("MealCode") = CStr(grdMRRT(iCount, 5))
                        drV("MaxAdults") = CStr(grdMRRT(iCount, 6))
                        If IsNumeric(grdMRRT(iCount, 1)) Then drV("VM_RoomTypeID") = CInt(grdMRRT(iCount, 1))
                        drV.EndEdit()
                        bChanges = True
                    Next
                End If
            End If
            iCount += 1
        End While

        ' Writes to the database only when at least one row was added or edited, then marks the
        ' table as saved.
        If bChanges = True Then
            MakeRes.UpdateTable(dtMRRT)
            dtMRRT.AcceptChanges()
        End If
    End Sub
#End Region

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Closes without ApplyRoomTypes, so grid edits are not saved.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The four hover handlers swap each button between its _G and _B images from the shared
        ' frmSAM_pic form.
        Me.pbCancel.Image = modMain.frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = modMain.frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = modMain.frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = modMain.frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Moves focus off the grid first, so a cell still being edited is committed before
        ' ApplyRoomTypes reads the grid.
        btnFocus.Focus()
        ApplyRoomTypes()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbUnassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
        Dim dtMRRT As DataTable
        ' Runs only with column 1 selected and a row that has a saved ID above 0; new rows (-1)
        ' are ignored.
        If grdMRRT.Col = 1 Then
            If CInt(grdMRRT(grdMRRT.Row, 0)) > 0 Then ' if this instance is in the database
                If MsgBox("Remove All discounts associated with " & Trim(CStr(grdMRRT(grdMRRT.Row, 3))) & " - " & Trim(CStr(grdMRRT(grdMRRT.Row, 4))) & "?", _
                        MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                    ' Other pending edits are saved first, because the reload below replaces the
                    ' grid with database contents.
                    ApplyRoomTypes()
                    MakeRes.RemoveMRRoomTypeDependencies(grdMRRT(grdMRRT.Row, 0), 0)
                    ' Deletes the mapping's own rows after its dependencies are removed, then
                    ' resets the grid row and reloads all rows.
                    dtMRRT = MakeRes.GetMRRoomTypeUpdate(grdMRRT(grdMRRT.Row, 0))
                    For Each r As DataRow In dtMRRT.Rows
                        r.Delete()
                    Next
                    MakeRes.UpdateTable(dtMRRT)
                    dtMRRT.AcceptChanges()
                    grdMRRT(grdMRRT.Row, 0) = -1
                    grdMRRT(grdMRRT.Row, 3) = ""
                    grdMRRT(grdMRRT.Row, 4) = ""
                    grdMRRT(grdMRRT.Row, 5) = 1
                    grdMRRT(grdMRRT.Row, 6) = 2
                    grdMRRT(grdMRRT.Row, 9) = False
                    PopulateRoomTypes()
                End If
            End If
        End If

    End Sub

    Private Sub grdMRRT_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMRRT.RowColChange
        Dim ii As Integer = grdMRRT.Col
        If ii = 1 Or ii = 3 Then
            ' Records the value before any edit, for AfterEdit to restore when the new value is
            ' rejected.
            sOldRoomType = grdMRRT(grdMRRT.Row, grdMRRT.Col)
        End If
    End Sub

    Private Sub grdMRRT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMRRT.Click

    End Sub

End Class
