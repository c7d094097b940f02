' Lets the user rename revenue posting types and choose which ones are included in the summary,
' then saves both changes. The load step fills a grid from two tables: one with the descriptions
' and one with the include flags. A hidden per-row flag in column 2 is set by AfterEdit once an
' edit passes validation. SaveRecords then writes back only the flagged rows into both tables and
' persists them together when OK is clicked.
Option Compare Text

Public Class frm_TCSetRevType
    Private mdtAPT As New DataTable
    Private mdtAPTInclude As New DataTable
    Private m_bFormLoaded As Boolean
    Private m_bChangesApplied As Boolean

    Private Sub frm_TCSetRevType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupGrid()
        m_bFormLoaded = True
    End Sub
    Private Sub SetupGrid()
        ' The include table is read by row position in the fill loop below, so both tables must
        ' list the same posting types in the same order and with at least as many include rows.
        mdtAPT = BelroVan.Business.Management.GetAcctPostingTypeDT
        mdtAPTInclude = BelroVan.Business.Management.IncludeAcctPostingType
        grdAPT.Rows.Count = 1
        grdAPT.Cols.Count = 4

        ' The layout is column 0 for the hidden ID, 1 for the editable description, 2 for the
        ' hidden changed flag and 3 for the editable include checkbox.
        grdAPT.Cols(0).AllowEditing = False
        grdAPT.Cols(0).Visible = False
        grdAPT.Cols(1).AllowEditing = True
        grdAPT.Cols(1).Visible = True
        grdAPT.Cols(2).AllowEditing = False
        grdAPT.Cols(2).Visible = False
        grdAPT.Cols(3).AllowEditing = True
        grdAPT.Cols(3).Visible = True

        PaintGrid(grdAPT, 0, 1, 0, grdAPT.Cols.Count - 1, -1, -1, -1, -1)

        grdAPT.Cols(1).Width = 230
        grdAPT.Cols(3).Width = 180

        grdAPT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdAPT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        grdAPT(0, 1) = "REVENUE DESCRIPTION"
        grdAPT(0, 3) = "INCLUDE IN SUMMARY"
        grdAPT.Cols(0).DataType = GetType(System.Int32)
        grdAPT.Cols(1).DataType = GetType(System.String)
        grdAPT.Cols(2).DataType = GetType(System.Boolean)
        grdAPT.Cols(3).DataType = GetType(System.Boolean)

        For i = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()
            grdAPT(i + 1, 0) = CInt(mdtAPT.Rows(i)!AcctPostingTypeID)
            grdAPT(i + 1, 1) = CStr(mdtAPT.Rows(i)!Description)
            ' Each row starts unflagged, so rows the user never edits are skipped by SaveRecords.
            grdAPT(i + 1, 2) = False
            grdAPT(i + 1, 3) = CBool(mdtAPTInclude.Rows(i)!IncludeInRep)
        Next

    End Sub
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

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
        ' Moving focus off the grid first lets a cell still in edit mode finish its edit before
        ' the save reads the grid.
        Button1.Focus()
        SaveRecords()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub SaveRecords()
        Dim i As Integer
        Dim drv As DataRowView
        Dim bEdit As Boolean = False

        Dim dv As New DataView(mdtAPT)
        Dim dvi As New DataView(mdtAPTInclude)
        For i = 1 To grdAPT.Rows.Count - 1
            ' Only rows flagged by AfterEdit are saved, and a blank description makes the whole
            ' row be skipped.
            If CBool(grdAPT(i, 2)) = True Then
                If Trim(grdAPT(i, 1)) <> "" Then
                    dv.RowStateFilter = DataViewRowState.CurrentRows
                    ' The ID goes into the filter as a bare number, so one filter can match
                    ' several rows and each match is updated.
                    dv.RowFilter = "AcctPostingTypeID=" & grdAPT(i, 0)
                    For Each drv In dv
                        drv.BeginEdit()
                        drv!Description = Trim(grdAPT(i, 1))
                        drv.EndEdit()
                        ' bEdit is set only when a description row matched. An include change
                        ' alone, with no matching description row, saves nothing.
                        bEdit = True
                    Next drv

                    dvi.RowStateFilter = DataViewRowState.CurrentRows
                    dvi.RowFilter = "AcctPostingTypeID=" & grdAPT(i, 0)
                    For Each drv In dvi
                        drv.BeginEdit()
                        If CBool(grdAPT(i, 3)) = True Then
                            drv!IncludeInRep = 1
                        Else
                            drv!IncludeInRep = 0
                        End If
                        drv.EndEdit()
                    Next drv
                End If
            End If
        Next i

        If bEdit Then
            ' Both tables are written together. AcceptChanges then clears their row states, so a
            ' later save does not send the same edits again.
            BelroVan.Business.Management.UpdateDataTable(mdtAPT)
            BelroVan.Business.Management.UpdateDataTable(mdtAPTInclude)
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If

    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit
        If e.Col = 3 Then
            If CBool(grdAPT(e.Row, 3)) = True Then
                ' Checking Include is refused for a posting type that the business layer reports
                ' as unused. The box is unchecked and the row is left unflagged.
                If BelroVan.Business.Management.AcctPostingTypeUsed(CStr(grdAPT(e.Row, 0))) = False Then
                    MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                    e.Cancel = True
                    grdAPT(e.Row, 3) = False
                    Exit Sub
                End If
            End If
        End If
        ' Runs after any column edit; a name over 30 characters is put back to its stored value, so
        ' it is not saved.
        If Len(Trim(grdAPT(e.Row, 1))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            ' The stored description is taken from the first table row whose ID matches this grid
            ' row.
            grdAPT(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT(e.Row, 0)))(0)!Description)
            Exit Sub
        End If
        ' This is reached only when both checks pass, and it marks the row for SaveRecords.
        grdAPT(e.Row, 2) = True
    End Sub

End Class
