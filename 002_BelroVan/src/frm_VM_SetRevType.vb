' Shows each account posting type in a grid so the user can edit its description and its
' include-in-summary flag, then writes the changed rows back when OK is clicked. Load fills two
' DataTables from Business.Management and copies them into the grid: column 0 holds the ID, 1 the
' description, 2 a hidden changed flag and 3 the include flag. AfterEdit checks each edit and sets
' the hidden flag. SaveRecords copies only the flagged rows back into both tables and saves them.
' The tables stay in memory between load and save, so the grid's IDs must match their rows.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_VM_SetRevType
    Dim mdtAPT As DataTable = New DataTable
    Dim mdtAPTInclude As DataTable = New DataTable
    Dim m_bFormLoaded As Boolean
    Dim m_bChangesApplied As Boolean
    Private Sub frm_VM_SetRevType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        SetupGrid()
        m_bFormLoaded = True
    End Sub
    Private Sub SetupGrid()

        mdtAPT = Business.Management.GetAcctPostingTypeDT
        mdtAPTInclude = Business.Management.IncludeAcctPostingType

        With grdAPT
            ' Setting the count to 1 keeps only the fixed header row, so rows are added to an
            ' empty grid.
            .Rows.Count = 1
            .Cols.Count = 4
            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False
            .Cols(1).AllowEditing = True
            .Cols(1).Visible = True

            .Cols(2).AllowEditing = False
            .Cols(2).Visible = False
            .Cols(3).AllowEditing = True
            .Cols(3).Visible = True

            PaintGrid(grdAPT, 0, 1, 0, .Cols.Count - 1, -1, -1, -1, -1)
            .Cols(1).Width = 230
            .Cols(3).Width = 180

            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter

            .Item(0, 1) = "REVENUE DESCRIPTION"

            .Item(0, 3) = "INCLUDE IN SUMMARY"

            .Cols(0).DataType = GetType(Integer)
            .Cols(1).DataType = GetType(String)
            .Cols(2).DataType = GetType(Boolean)
            .Cols(3).DataType = GetType(Boolean)

            ' Grid row i+1 takes row i of both tables, because grid row 0 is the header. The
            ' include table is matched by position here but by ID when saving, so both tables must
            ' list the same types in the same order.
            For i As Integer = 0 To mdtAPT.Rows.Count - 1
                .Rows.Add()
                .Item(i + 1, 0) = CInt(mdtAPT.Rows(i).Item("AcctPostingTypeID"))
                .Item(i + 1, 1) = CStr(mdtAPT.Rows(i).Item("Description"))
                ' The hidden changed flag starts False, and only AfterEdit sets it, so rows the
                ' user never edits are skipped when saving.
                .Item(i + 1, 2) = False
                .Item(i + 1, 3) = CBool(mdtAPTInclude.Rows(i).Item("IncludeInRep"))
            Next
        End With
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles pbOK.Click
        ' Moving focus off the grid ends any open cell edit, so its value is in the grid before
        ' SaveRecords reads it.
        Button1.Focus()
        SaveRecords()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub SaveRecords()
        Dim i As Integer
        Dim dv As DataRowView
        Dim bMod As Boolean = False
        Dim dvAPT As DataView = New DataView(mdtAPT)
        Dim dvIncludeAPT As DataView = New DataView(mdtAPTInclude)

        'loop thru Account Posting Types in AcctPostingType
        For i = 1 To grdAPT.Rows.Count - 1
            If CBool(grdAPT(i, 2)) = True Then
                ' A flagged row with a blank description is skipped completely, including its
                ' include flag.
                If Trim$(CStr(grdAPT(i, 1))) <> "" Then
                    dvAPT.RowStateFilter = System.Data.DataViewRowState.CurrentRows
                    ' For ID 7 the filter is "AcctPostingTypeID=7", so only that type's rows are
                    ' edited.
                    dvAPT.RowFilter = "AcctPostingTypeID" & "=" & CStr(grdAPT(i, 0))
                    ' For each existing Type in the grid, update the description
                    For Each drvAPT As DataRowView In dvAPT
                        drvAPT.BeginEdit()
                        drvAPT.Item("Description") = Trim$(CStr(grdAPT(i, 1)))
                        drvAPT.EndEdit()
                        bMod = True
                    Next

                    dvIncludeAPT.RowStateFilter = System.Data.DataViewRowState.CurrentRows
                    dvIncludeAPT.RowFilter = "AcctPostingTypeID" & "=" & CStr(grdAPT(i, 0))
                    ' For each existing Type in the grid, update the Include boolean
                    For Each dv In dvIncludeAPT
                        dv.BeginEdit()

                        If CBool(grdAPT(i, 3)) = True Then
                            ' The include flag is stored as 1 or 0, not as a Boolean.
                            dv.Item("IncludeInRep") = 1
                        Else
                            dv.Item("IncludeInRep") = 0
                        End If

                        dv.EndEdit()
                    Next

                End If
            End If
        Next i
        ' bMod is set only when a flagged row matched a row in mdtAPT. AcceptChanges marks the
        ' saved rows as unchanged, so they are not sent again on a later save.
        If bMod = True Then
            Business.Management.UpdateDataTable(mdtAPT)
            Business.Management.UpdateDataTable(mdtAPTInclude)
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If
    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, _
        ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit

        ' Only turning the flag on is checked. Turning it off is always accepted.
        If e.Col = 3 Then
            If CBool(grdAPT(e.Row, 3)) = True Then

                ' When the type is not in use, the box is set back to False and the row stays
                ' unflagged.
                If Business.Management.AcctPostingTypeUsed(CStr(grdAPT(e.Row, 0))) = False Then
                    MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                    e.Cancel = True
                    grdAPT(e.Row, 3) = False
                    Exit Sub
                End If
            End If
        End If

        ' An over-long description is put back to its stored value, so it is not saved even if an
        ' earlier edit already flagged the row.
        If Len(Trim$(CStr(grdAPT(e.Row, 1)))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            ' The first row in mdtAPT with the same ID gives the stored description to restore.
            grdAPT(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT(e.Row, 0)))(0).Item("Description"))
            Exit Sub
        End If

        ' Any accepted edit, whether to the description or the include flag, flags the row for
        ' SaveRecords.
        grdAPT(e.Row, 2) = True
    End Sub
End Class
