' A dialog for renaming revenue posting types and choosing whether each is included in a summary.
' On load it fills a four-column grid from two data tables, matching them row by row by position.
' AfterEdit checks each edit and sets the hidden column 2 as a changed flag. On OK, SaveRecords
' copies only the flagged rows back into both tables through filtered DataViews and passes the
' tables to the business layer; Cancel closes without saving.
Option Compare Text

Imports C1.Win.C1FlexGrid

Public Class frm_SM_SetRevType
    ''' <summary>
    ''' mdtAPT holds each posting type's id and description, while mdtAPTInclude holds its
    ''' IncludeInRep flag; SetupGrid reloads both.
    ''' </summary>
    Private mdtAPT As New DataTable
    Private mdtAPTInclude As New DataTable
    Private m_bFormLoaded As Boolean
    Private m_bChangesApplied As Boolean

    Private Sub frm_SM_SetRevType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetupGrid()
        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        ' load datatable
        mdtAPT = BelroVan.Business.Management.GetAcctPostingTypeDT
        mdtAPTInclude = BelroVan.Business.Management.IncludeAcctPostingType

        ' Keeping only the header row means table row n appears in grid row n+1.
        grdAPT.Rows.Count = 1
        grdAPT.Cols.Count = 4

        ' Column 0 holds the hidden id that SaveRecords filters on, and column 2 is the hidden
        ' changed flag.
        grdAPT.Cols(0).AllowEditing = False
        grdAPT.Cols(0).Visible = False

        grdAPT.Cols(1).AllowEditing = True
        grdAPT.Cols(1).Visible = True

        grdAPT.Cols(2).AllowEditing = False
        grdAPT.Cols(2).Visible = False

        grdAPT.Cols(3).AllowEditing = True
        grdAPT.Cols(3).Visible = True

        modUtilities.PaintGrid(grdAPT, 0, 1, 0, grdAPT.Cols.Count - 1, -1, -1, -1, -1)

        grdAPT.Cols(1).Width = 230
        grdAPT.Cols(3).Width = 180

        grdAPT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdAPT.Cols(1).TextAlign = TextAlignEnum.LeftCenter

        grdAPT(0, 1) = "REVENUE DESCRIPTION"
        grdAPT(0, 3) = "INCLUDE IN SUMMARY"

        grdAPT.Cols(0).DataType = GetType(System.Int32)
        grdAPT.Cols(1).DataType = GetType(System.String)
        grdAPT.Cols(2).DataType = GetType(System.Boolean)
        grdAPT.Cols(3).DataType = GetType(System.Boolean)

        For lRow = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()
            grdAPT(lRow + 1, 0) = CInt(mdtAPT.Rows(lRow).Item("AcctPostingTypeID"))
            grdAPT(lRow + 1, 1) = CStr(mdtAPT.Rows(lRow).Item("Description"))
            ' Every row starts unflagged, so until AfterEdit accepts an edit SaveRecords skips it.
            grdAPT(lRow + 1, 2) = False
            ' The include flag is read at the same index as mdtAPT, so this relies on both tables
            ' listing the same posting types in the same order.
            grdAPT(lRow + 1, 3) = CBool(mdtAPTInclude.Rows(lRow).Item("IncludeInRep"))
        Next 'lRow

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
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

        ' Moving focus off the grid makes any open cell editor commit, so AfterEdit runs before
        ' the grid is read.
        Button1.Focus()

        'test & save
        SaveRecords()


        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub SaveRecords()

        Dim lRow As Integer
        Dim lRowEach As DataRowView
        Dim bChanges As Boolean

        bChanges = False

        Dim dv As New DataView(mdtAPT)
        Dim dvAPT As New DataView(mdtAPTInclude)

        For lRow = 1 To grdAPT.Rows.Count - 1
            ' Only rows flagged by AfterEdit that still have a non-blank description are written
            ' back.
            If CBool(grdAPT(lRow, 2)) = True AndAlso Trim(CStr(grdAPT(lRow, 1))) <> "" Then


                dv.RowStateFilter = DataViewRowState.CurrentRows

                ' The id comes from the hidden column, so each filter matches that posting type's
                ' rows.
                dv.RowFilter = "AcctPostingTypeID=" & CStr(grdAPT(lRow, 0))

                For Each lRowEach1 As DataRowView In dv
                    lRowEach1.BeginEdit()
                    lRowEach1("Description") = Trim(CStr(grdAPT(lRow, 1)))
                    lRowEach1.EndEdit()
                    ' bChanges is set only here, so include flags are saved only for ids that also
                    ' match a row in mdtAPT.
                    bChanges = True
                Next

                dvAPT.RowStateFilter = DataViewRowState.CurrentRows

                dvAPT.RowFilter = "AcctPostingTypeID=" & CStr(grdAPT(lRow, 0))

                For Each lRowEach In dvAPT

                    lRowEach.BeginEdit()
                    If CBool(grdAPT(lRow, 3)) = True Then
                        ' The flag is stored as 1 or 0, not as a Boolean.
                        lRowEach("IncludeInRep") = 1
                    Else
                        lRowEach("IncludeInRep") = 0
                    End If
                    lRowEach.EndEdit()

                Next

            End If
        Next


        ' Both tables are sent and then AcceptChanges runs, so the same edits are not sent again
        ' on a later save.
        If bChanges = True Then
            'update changes
            BelroVan.Business.Management.UpdateDataTable(mdtAPT)
            BelroVan.Business.Management.UpdateDataTable(mdtAPTInclude)
            'accept changes
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If

    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit

        ' For example, ticking the include box on a row whose id is not found by
        ' AcctPostingTypeUsed shows a message, clears the tick and leaves the row unflagged.
        If e.Col = 3 AndAlso CBool(grdAPT(e.Row, 3)) = True AndAlso BelroVan.Business.Management.AcctPostingTypeUsed(CStr(grdAPT(e.Row, 0))) = False Then
            MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
            e.Cancel = True
            grdAPT(e.Row, 3) = False
        ElseIf Len(Trim(CStr(grdAPT(e.Row, 1)))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            ' A description longer than 30 characters after trimming is replaced with the stored
            ' text from mdtAPT, and the row is not flagged.
            grdAPT(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT(e.Row, 0)))(0).Item("Description"))
        Else
            ' Any other accepted edit, including clearing a tick, flags the row for SaveRecords.
            grdAPT(e.Row, 2) = True
        End If

    End Sub
End Class
