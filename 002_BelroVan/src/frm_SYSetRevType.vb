' Loads the revenue posting types into a grid where the user can rename each one and choose
' whether it is included in the summary, then writes the edits back to the database when OK is
' pressed. SetupGrid copies two DataTables into the grid on load. The AfterEdit handler validates
' each edit and marks the row as changed in a hidden column. On OK, SaveRecords copies only the
' marked rows into both tables, saves them through the business layer, and accepts the changes.
Option Compare Text

Public Class frm_SYSetRevType
    Dim mdtAPT As New DataTable
    Dim mdtAPTInclude As New DataTable
    Private m_bFormLoaded As Boolean
    Private m_bChangesApplied As Boolean
    Private Sub frm_SYSetRevType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupGrid()
        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        ' The include table is read by row position in the loop below, so it must list the same
        ' posting types in the same order as mdtAPT.
        mdtAPT = Business.Management.GetAcctPostingTypeDT()
        mdtAPTInclude = Business.Management.IncludeAcctPostingType()
        ' Row 0 is the fixed header row, so data row n of the tables goes to grid row n + 1.
        ' Column 0 holds the hidden ID, 1 the editable description, 2 a hidden changed flag, and 3
        ' the include checkbox.
        grdAPT.Rows.Count = 1
        grdAPT.Cols.Count = 4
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

        For lngnx As Integer = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()
            grdAPT(lngnx + 1, 0) = CInt(mdtAPT.Rows(lngnx).Item("AcctPostingTypeID"))
            grdAPT(lngnx + 1, 1) = CStr(mdtAPT.Rows(lngnx).Item("Description"))
            ' Every row starts unchanged, and only AfterEdit sets this flag to True.
            grdAPT(lngnx + 1, 2) = False
            grdAPT(lngnx + 1, 3) = CBool(mdtAPTInclude.Rows(lngnx).Item("IncludeInRep"))
        Next
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The hover images are taken from picture boxes on frmSAM_pic, with the B image shown on
        ' enter and the G image on leave.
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

    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click
        ' Moving focus off the grid first lets a cell editor that is still open finish its edit
        ' before SaveRecords reads the cells.
        Button1.Focus()
        SaveRecords()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SaveRecords()
        Dim lngRow As Integer
        Dim drvAPT As DataRowView
        Dim bChanged As Boolean = False
        Dim dvAPT As New DataView(mdtAPT)
        Dim dvAPTInclude As New DataView(mdtAPTInclude)

        For lngRow = 1 To grdAPT.Rows.Count - 1
            ' Skips rows that were never marked as changed, and rows whose description is blank
            ' after trimming.
            If CBool(grdAPT(lngRow, 2)) = True _
             AndAlso Trim(grdAPT(lngRow, 1)) <> "" Then
                dvAPT.RowStateFilter = DataViewRowState.CurrentRows
                ' For example, ID 7 gives the filter "AcctPostingTypeID=7", which matches that
                ' type's row.
                dvAPT.RowFilter = "AcctPostingTypeID=" & grdAPT(lngRow, 0)
                'Edit the record
                For Each drvAPT In dvAPT
                    drvAPT.BeginEdit()
                    drvAPT("Description") = Trim(grdAPT(lngRow, 1))
                    drvAPT.EndEdit()
                    bChanged = True
                Next
                dvAPTInclude.RowStateFilter = DataViewRowState.CurrentRows
                dvAPTInclude.RowFilter = "AcctPostingTypeID=" & grdAPT(lngRow, 0)
                'Edit the record
                For Each drvAPT In dvAPTInclude
                    drvAPT.BeginEdit()
                    ' The grid holds a Boolean, but the column is stored as 1 or 0.
                    If CBool(grdAPT(lngRow, 3)) Then
                        drvAPT("IncludeInRep") = 1
                    Else
                        drvAPT("IncludeInRep") = 0
                    End If
                    drvAPT.EndEdit()
                Next
            End If
        Next
        ' bChanged is set only in the description loop, so both tables are written only when at
        ' least one marked row matched a posting type in mdtAPT.
        If bChanged Then
            Business.Management.UpdateDataTable(mdtAPT)
            Business.Management.UpdateDataTable(mdtAPTInclude)
            ' AcceptChanges runs after the saves so that the rows already written are no longer
            ' counted as pending edits.
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If
    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit
        ' Ticking the include box is allowed only if the business layer reports the posting type
        ' as used. Otherwise the box is cleared and the row is left unmarked.
        If e.Col = 3 Then
            If CBool(grdAPT(e.Row, 3)) Then
                If Business.Management.AcctPostingTypeUsed(CStr(grdAPT(e.Row, 0))) = False Then
                    MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                    e.Cancel = True
                    grdAPT(e.Row, 3) = False
                    Exit Sub
                End If
            End If
        End If
        ' For descriptions over 30 characters after trimming, the text is restored from mdtAPT by
        ' looking up the row's ID, and the row is not marked.
        If Len(Trim(grdAPT(e.Row, 1))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            grdAPT(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT(e.Row, 0)))(0).Item("Description"))
            Exit Sub
        End If
        ' Reached only when the edit passes both checks, so SaveRecords will pick up this row.
        grdAPT(e.Row, 2) = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Private Sub grdAPT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAPT.Click

    End Sub
End Class
