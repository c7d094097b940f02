' Edits the mapping between VM room types and Expedia room types in a grid, loading rows from
' BelroVan.Business.Expedia and saving them back there. Load builds the room-type list, SetupGrid
' sets up the columns, and PopulateRoomTypes fills one grid row per stored mapping plus a trailing
' blank row for new entries. AfterEdit flags each edited row in hidden column 9 and gives rows
' without a stored ID the ID -1. ApplyRoomTypes then inserts or updates only the flagged rows,
' either on OK or before an unassign. Option Compare Text makes the duplicate checks in AfterEdit
' case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid

Public Class frm_EXSetRmType
    ''' <summary>
    ''' Replaced on every PopulateRoomTypes call; its rows only feed the grid and are never written
    ''' back from here.
    ''' </summary>
    Dim mdtEXRT As New DataTable
    Dim mInsertPlanCodeID As Integer
    Dim m_bFormLoaded As Boolean
    Dim m_iSelected_EXRTID As Integer
    ''' <summary>
    ''' Set after the first edit to column 3 or 4, so the Member Web warning shows once per form
    ''' instance.
    ''' </summary>
    Dim m_bGaveWarning As Boolean
    Dim m_bChangesApplied As Boolean
    Dim m_aCmdList As New ArrayList
    ''' <summary>
    ''' Room type ID and description pairs for column 1's drop-down; it must be built before
    ''' PopulateRoomTypes runs.
    ''' </summary>
    Dim marrRoomType As ArrayList
    ''' <summary>
    ''' Value of column 1 or 3 captured when the cursor enters the cell, used by AfterEdit to
    ''' restore a rejected duplicate.
    ''' </summary>
    Dim sOldRoomType As String

    Private Sub frm_EXSetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_iSelected_EXRTID = -1
        m_bFormLoaded = False

        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)

        SetupGrid()

        m_bFormLoaded = True

        ' Runs after SetupGrid so the column layout already exists; PopulateRoomTypes sets
        ' m_bFormLoaded itself while it fills the grid.
        PopulateRoomTypes()
    End Sub
    ''' <summary>
    ''' Column 0 holds the hidden EX_RoomTypeID, columns 1 to 6 are the visible mapping fields with
    ''' column 2 read-only, and columns 7 to 9 are hidden, column 9 being the per-row changed flag
    ''' read by ApplyRoomTypes.
    ''' </summary>
    Private Sub SetupGrid()
        With grdEXRT
            .Clear()

            .Rows.Count = 1

            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False
            .Cols(1).AllowEditing = True
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = True
            .Cols(4).AllowEditing = True
            .Cols(5).AllowEditing = True
            .Cols(6).AllowEditing = True
            .Cols(7).Visible = False
            .Cols(8).AllowEditing = False
            .Cols(8).Visible = False
            .Cols(9).Visible = False

            'Alignment
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = TextAlignEnum.RightCenter

            PaintGrid(grdEXRT, 0, 1, 0, .Cols.Count - 1, -1, -1, -1, -1)

            ' Size columns.
            .Cols(1).Width = 120
            .Cols(2).Width = 110
            .Cols(3).Width = 120
            .Cols(4).Width = 120
            .Cols(5).Width = 120
            .Cols(6).Width = 120

            ' Set column headings.
            .Item(0, 1) = "VM RT"
            .Item(0, 2) = "# RMS"
            .Item(0, 3) = "EX RT"
            .Item(0, 4) = "EX QUALIFIER"
            .Item(0, 5) = "MEAL"
            .Item(0, 6) = "MAX GUESTS"

            'Sorting
            .AllowSorting = AllowSortingEnum.SingleColumn
            .ShowSortPosition = ShowSortPositionEnum.Both
        End With
    End Sub
    Private Sub PopulateRoomTypes()
        Dim i As Integer

        mdtEXRT.Clear()

        mdtEXRT = BelroVan.Business.Expedia.GetEXRoomTypes(0)

        i = 0
        With grdEXRT
            .Clear(ClearFlags.Content)
            ' Header row plus one spare row; each Rows.Add appends, so data fills rows 1 to n and
            ' the last row stays blank for a new entry. With 3 stored mappings the grid ends with
            ' 5 rows: data in rows 1 to 3 and row 4 empty.
            .Rows.Count = 2
            .Item(0, 1) = "VM Room Type"
            .Item(0, 2) = "# RMS"
            .Item(0, 3) = "EX Room Type"
            .Item(0, 4) = "EX Qualifier"
            .Item(0, 5) = "MEAL"
            .Item(0, 6) = "MAX GUESTS"

            ' Cleared while filling so that AfterEdit does not flag loaded rows as changed.
            m_bFormLoaded = False
            While i < mdtEXRT.Rows.Count
                .Rows.Add()
                .Item(i + 1, 0) = CInt(mdtEXRT.Rows(i)("EX_RoomTypeID"))
                .Item(i + 1, 1) = CInt(mdtEXRT.Rows(i)("VM_RoomTypeID"))
                .Item(i + 1, 2) = CInt(mdtEXRT.Rows(i)("TotalNumberRooms"))
                .Item(i + 1, 3) = CStr(mdtEXRT.Rows(i)("EX_RoomType"))
                .Item(i + 1, 4) = CStr(mdtEXRT.Rows(i)("RoomQualifier"))
                .Item(i + 1, 5) = CStr(mdtEXRT.Rows(i)("MealCode"))
                .Item(i + 1, 6) = CInt(mdtEXRT.Rows(i)("MaxAdults"))
                ' Loaded rows start unchanged; ApplyRoomTypes skips them unless an edit sets this
                ' flag.
                .Item(i + 1, 9) = False
                i += 1
            End While

            .Cols(5).AllowEditing = True
            .Cols(6).AllowEditing = True

            If Not .Visible Then
                .Visible = True
            End If

            If Not .Enabled Then
                .Enabled = True
            End If

            Dim ix As Integer
            Dim st As String
            ' Maps each room type ID to its description so column 1 stores the ID but shows the
            ' name; a repeated ID in marrRoomType would make Add throw.
            Dim dic As New System.Collections.Specialized.ListDictionary
            For ix = 0 To marrRoomType.Count - 1
                st = CType(marrRoomType(ix), BelroVan.Business.ComboArray).Description
                dic.Add(CType(marrRoomType(ix), BelroVan.Business.ComboArray).ID, st)
            Next
            .Cols.Item(1).DataMap = dic

            m_bFormLoaded = True
        End With
    End Sub

    ''' <summary>
    ''' Runs after each cell edit. It flags the row as changed, marks rows without a stored ID as
    ''' new, rejects duplicate values in columns 1 and 3, and adds a row when the last row is
    ''' edited.
    ''' </summary>
    Private Sub grdEXRT_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdEXRT.AfterEdit
        If m_bFormLoaded Then
            grdEXRT.Item(e.Row, 9) = True
            ' A 0 or empty ID means the row has no stored mapping; -1 is the value ApplyRoomTypes
            ' treats as an insert.
            If IsNumeric(grdEXRT.Item(e.Row, 0)) Then
                If CInt(grdEXRT.Item(e.Row, 0)) = 0 Then grdEXRT.Item(e.Row, 0) = -1
            ElseIf grdEXRT.Item(e.Row, 0) = "" Then
                grdEXRT.Item(e.Row, 0) = -1
            End If

        End If
        If Me.Visible Then
            If e.Col = 1 Then
                Dim i As Integer
                For i = 0 To grdEXRT.Rows.Count - 1
                    ' Compares the stored room type IDs as trimmed text against every other row,
                    ' so two rows cannot point at the same VM room type; the old value is restored
                    ' through GetRoomTypeCon.
                    If i <> e.Row AndAlso Trim(CStr(grdEXRT.Item(i, e.Col))) = Trim(CStr(grdEXRT.Item(e.Row, e.Col))) Then
                        e.Cancel = True
                        MsgBox("Please enter other Room Type, Because this is exist for BelroVan!", MsgBoxStyle.Exclamation, "Warning")
                        grdEXRT.Item(e.Row, e.Col) = Business.Management.GetRoomTypeCon(sOldRoomType)
                        Exit For
                    End If
                Next
            End If
            If e.Col = 3 Or e.Col = 4 Then
                If m_bGaveWarning = False Then
                    MsgBox("Please ensure these changes are also applied to the Expedia Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                    m_bGaveWarning = True
                End If
            End If
            If e.Col = 3 Then
                Dim i As Integer
                For i = 0 To grdEXRT.Rows.Count - 1
                    ' Blank EX room types are skipped, so several unmapped rows can exist at once;
                    ' any other repeat is rejected and the previous text is put back.
                    If i <> e.Row AndAlso Trim(CStr(grdEXRT.Item(i, e.Col))) = Trim(CStr(grdEXRT.Item(e.Row, e.Col))) AndAlso Trim(CStr(grdEXRT.Item(i, e.Col))) <> "" Then
                        e.Cancel = True
                        MsgBox("Please enter other code, Because this is exist for SynXis Member Web!", MsgBoxStyle.Exclamation, "Warning")
                        grdEXRT.Item(e.Row, e.Col) = sOldRoomType
                        Exit For
                    End If
                Next
            End If
        End If

        ' Editing the trailing blank row adds a new blank row, unless the edit was rejected above.
        If e.Row = grdEXRT.Rows.Count - 1 Then
            If Not e.Cancel Then
                grdEXRT.AddItem("")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes flagged grid rows to the table from GetEXRoomTypeUpdate. Rows with ID -1 become new
    ''' records, and other rows update the records whose EX_RoomTypeID matches. Nothing is saved
    ''' unless a row was added or matched.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim rdtEXRT As DataTable = New DataTable
        Dim r As DataRow
        Dim i As Integer = 1
        Dim bChanges As Boolean = False

        rdtEXRT = BelroVan.Business.Expedia.GetEXRoomTypeUpdate(0)

        ' Starts at 1 to skip the header; the trailing blank row has nothing in column 9, so CBool
        ' gives False and the row is skipped.
        While i < grdEXRT.Rows.Count
            If CBool(grdEXRT.Item(i, 9)) Then
                If CInt(grdEXRT.Item(i, 0)) = -1 Then
                    r = rdtEXRT.NewRow()

                    r.Item("EX_RoomType") = CStr(grdEXRT.Item(i, 3))
                    r.Item("RoomQualifier") = CStr(grdEXRT.Item(i, 4))
                    r.Item("MealCode") = CStr(grdEXRT.Item(i, 5))
                    ' An empty or cleared column 6 is stored as 0.
                    r.Item("MaxAdults") = If(IsNumeric(grdEXRT.Item(i, 6)), CInt(grdEXRT.Item(i, 6)), 0)
                    r.Item("VM_RoomTypeID") = CInt(grdEXRT.Item(i, 1))

                    rdtEXRT.Rows.Add(r)
                    bChanges = True
                Else
                    ' Existing mappings are matched by EX_RoomTypeID, and columns 1 and 3 to 6 are
                    ' copied back.
                    Dim mDAView As New DataView(rdtEXRT, "EX_RoomTypeID=" & CStr(grdEXRT.Item(i, 0)), "EX_RoomTypeID", DataViewRowState.CurrentRows)
                    Dim rm As DataRowView
                    ' A flagged row whose ID matches no record yields an empty view here and
                    ' changes nothing.
                    For Each rm In mDAView
                        rm.BeginEdit()
                        rm.Item("EX_RoomType") = CStr(grdEXRT.Item(i, 3))
                        rm.Item("RoomQualifier") = CStr(grdEXRT.Item(i, 4))
                        rm.Item("MealCode") = CStr(grdEXRT.Item(i, 5))
                        rm.Item("MaxAdults") = CStr(grdEXRT.Item(i, 6))
                        rm.Item("VM_RoomTypeID") = CInt(grdEXRT.Item(i, 1))
                        rm.EndEdit()
                        bChanges = True
                    Next

                End If
            End If
            i += 1
        End While

        If bChanges = True Then
            ' Inserts and edits are saved together; AcceptChanges then marks the table rows as
            ' unchanged.
            BelroVan.Business.Expedia.UpdateTable(rdtEXRT)
            rdtEXRT.AcceptChanges()
        End If
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Hover effect: the button images are swapped with copies held on frmSAM_pic.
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

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Moving focus off the grid ends any open cell edit, so ApplyRoomTypes reads the final
        ' value.
        btnFocus.Focus()
        ApplyRoomTypes()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Removes the stored mapping for the selected row. It runs only with column 1 selected, a
    ''' saved ID above 0, and a Yes to a prompt that defaults to No.
    ''' </summary>
    Private Sub pbUnassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
        If grdEXRT.Col = 1 Then
            If CInt(grdEXRT.Item(grdEXRT.Row, 0)) > 0 Then
                If MsgBox("Remove All discounts associated with " & Trim(CStr(grdEXRT.Item(grdEXRT.Row, 3))) & " - " & Trim(CStr(grdEXRT.Item(grdEXRT.Row, 4))) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                    ' Pending grid edits are saved first, because PopulateRoomTypes below reloads
                    ' the grid and would drop them.
                    ApplyRoomTypes()
                    ' Dependent records are removed first; then the mapping rows returned for this
                    ' ID are deleted and saved.
                    BelroVan.Business.Expedia.RemoveEXRoomTypeDependencies(CInt(grdEXRT.Item(grdEXRT.Row, 0)), 0)
                    Dim rdtEXRT As DataTable = BelroVan.Business.Expedia.GetEXRoomTypeUpdate(CInt(grdEXRT.Item(grdEXRT.Row, 0)))
                    Dim r As DataRow

                    For Each r In rdtEXRT.Rows
                        r.Delete()
                    Next
                    BelroVan.Business.Expedia.UpdateTable(rdtEXRT)
                    rdtEXRT.AcceptChanges()

                    ' Resets the row to an unsaved, unflagged state before the reload refills the
                    ' grid from storage.
                    grdEXRT.Item(grdEXRT.Row, 0) = -1
                    grdEXRT.Item(grdEXRT.Row, 3) = ""
                    grdEXRT.Item(grdEXRT.Row, 4) = ""
                    grdEXRT.Item(grdEXRT.Row, 5) = 1
                    grdEXRT.Item(grdEXRT.Row, 6) = 2
                    grdEXRT.Item(grdEXRT.Row, 9) = False
                    PopulateRoomTypes()
                End If
            End If
        Else
            MsgBox("Select the Room Type to a valid Expedia Room Type using the arrow button", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Remembers the current value of column 1 or 3 on entry, so AfterEdit can put it back if the
    ''' new value duplicates another row.
    ''' </summary>
    Private Sub grdEXRT_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEXRT.RowColChange
        Dim col As Integer = grdEXRT.Col
        If col = 1 OrElse col = 3 Then
            sOldRoomType = CStr(grdEXRT.Item(grdEXRT.Row, grdEXRT.Col))
        End If
    End Sub

    Private Sub grdEXRT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEXRT.Click

    End Sub
End Class
