' Lists account posting types in a grid so their descriptions and "include in summary" flags can
' be edited, then writes the edits back through Business.Management. SetupGrid loads two tables
' and fills one grid row per posting type. grdAPT_AfterEdit validates each edit and marks the row
' in hidden column 2. On OK, SaveRecords copies only the marked rows into both tables by
' AcctPostingTypeID and saves them, while Cancel closes without saving.
Option Compare Text
Imports BelroVan.Business
Public Class frm_PG_SetRevType

    Dim mdtAPT As New DataTable
    ''' <summary>
    ''' Holds the IncludeInRep flag for each posting type, edited alongside the descriptions in
    ''' mdtAPT.
    ''' </summary>
    Dim mdtAPTInclude As New DataTable
    Dim m_bFormLoaded As Boolean
    Dim m_bChangesApplied As Boolean

    Private Sub frm_PG_SetRevType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call SetupGrid()
        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        Dim intCount As Integer

        ' The loop below pairs the two tables by row position, so the include table is expected to
        ' hold at least as many rows as mdtAPT, in the same order.
        mdtAPT = Business.Management.GetAcctPostingTypeDT
        mdtAPTInclude = Business.Management.IncludeAcctPostingType

        With grdAPT
            .Rows.Count = 1
            ' Column 0 is the hidden ID, 1 the editable description, 2 the hidden edited marker
            ' and 3 the editable include flag.
            .Cols.Count = 4
            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False
            .Cols(1).AllowEditing = True
            .Cols(1).Visible = True
            .Cols(2).AllowEditing = False
            .Cols(2).Visible = False
            .Cols(3).AllowEditing = True
            .Cols(3).Visible = True

            PaintGrid(grdAPT, 0, 1, 0, grdAPT.Cols.Count - 1)
            grdAPT.Cols(1).Width = 230
            grdAPT.Cols(3).Width = 180

            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            .Item(0, 1) = "REVENUE DESCRIPTION"
            .Item(0, 3) = "INCLUDE IN SUMMARY"

            .Cols(0).DataType = GetType(System.Int32)
            .Cols(1).DataType = GetType(System.String)
            .Cols(2).DataType = GetType(System.Boolean)
            .Cols(3).DataType = GetType(System.Boolean)

            ' Grid row 0 is the header, so table row n fills grid row n+1. For example, table
            ' index 2 fills grid row 3.
            For intCount = 0 To mdtAPT.Rows.Count - 1
                .Rows.Add()
                .Item(intCount + 1, 0) = CType(mdtAPT.Rows(intCount)("AcctPostingTypeID"), Integer)
                .Item(intCount + 1, 1) = CType(mdtAPT.Rows(intCount)("Description"), String)
                ' Every row starts unmarked. Only grdAPT_AfterEdit sets this, and SaveRecords
                ' skips rows left False.
                .Item(intCount + 1, 2) = False
                .Item(intCount + 1, 3) = CType(mdtAPTInclude.Rows(intCount)("IncludeInRep"), Boolean)
            Next

        End With


    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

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
        ' Moving focus off the grid ends any cell edit in progress, so its AfterEdit checks and
        ' marking run before SaveRecords reads the grid.
        Button1.Focus()
        Call SaveRecords()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SaveRecords()
        Dim intCount As Integer
        Dim drowAPT, drowAPTInclude As DataRowView
        Dim blnDTChanged As Boolean = False

        Dim mdv As New DataView(mdtAPT)
        Dim mdvInclude As New DataView(mdtAPTInclude)

        For intCount = 1 To (grdAPT.Rows.Count - 1)
            If CType(grdAPT.Item(intCount, 2), Boolean) Then   'active edit
                ' A marked row whose trimmed description is blank is skipped entirely, including
                ' its include flag.
                If Trim(CType(grdAPT.Item(intCount, 1), String)) <> "" Then
                    With mdv
                        .RowStateFilter = DataViewRowState.CurrentRows
                        ' The filter is rebuilt on each pass, so each grid row edits only the
                        ' table rows with its own ID.
                        .RowFilter = "AcctPostingTypeID=" & CType(grdAPT.Item(intCount, 0), String)
                        For Each drowAPT In mdv
                            With drowAPT
                                .BeginEdit()
                                .Item("Description") = Trim(CType(grdAPT.Item(intCount, 1), String))
                                .EndEdit()
                                blnDTChanged = True
                            End With
                        Next
                    End With

                    With mdvInclude
                        .RowStateFilter = DataViewRowState.CurrentRows
                        .RowFilter = "AcctPostingTypeID=" & CType(grdAPT.Item(intCount, 0), String)
                        For Each drowAPTInclude In mdvInclude
                            With drowAPTInclude
                                .BeginEdit()
                                If CType(grdAPT.Item(intCount, 3), Boolean) Then
                                    .Item("IncludeInRep") = True
                                Else
                                    .Item("IncludeInRep") = False
                                End If
                                .EndEdit()
                            End With
                        Next
                    End With

                End If
            End If
        Next

        ' Only the description loop sets this flag, so neither table is saved unless a marked row
        ' matched a row in mdtAPT.
        If blnDTChanged Then
            Business.Management.UpdateDataTable(mdtAPT)
            Business.Management.UpdateDataTable(mdtAPTInclude)
            ' Clearing row states after the update keeps these edits from showing as pending
            ' again.
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If

    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit

        'If active "Include in Report" flag...
        If e.Col = 3 AndAlso CBool(grdAPT.Item(e.Row, 3)) Then
            ' The include flag may be turned on only for a posting type that Business.Management
            ' reports as used. Otherwise the check box is cleared and the row stays unmarked.
            If Not Business.Management.AcctPostingTypeUsed(CStr(grdAPT.Item(e.Row, 0))) Then
                MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                e.Cancel = True
                grdAPT.Item(e.Row, 3) = False
                Exit Sub
            End If
        End If

        ' The 30-character limit is checked on the trimmed text. A longer name is put back to its
        ' stored value and does not mark the row.
        If Len(Trim(CType(grdAPT.Item(e.Row, 1), String))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            ' Restores the description from the first mdtAPT row with this row's integer ID.
            grdAPT.Item(e.Row, 1) = CType(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT.Item(e.Row, 0)))(0)("Description"), String)
            Exit Sub
        End If
        ' Any edit that passes both checks marks the row, so SaveRecords writes both its
        ' description and its flag.
        grdAPT.Item(e.Row, 2) = True

    End Sub
End Class
