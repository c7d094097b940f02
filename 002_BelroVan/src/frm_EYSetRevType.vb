' Lets the user rename account posting types and choose which ones are included in a summary,
' through a four-column FlexGrid. SetupGrid loads two tables from Business.Management and fills
' one grid row per posting type. AfterEdit checks each edit and marks accepted rows in hidden
' column 2. OK calls SaveRecords, which copies only the marked rows back into both tables by ID
' and writes them out, while Cancel closes without writing.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_EYSetRevType

#Region "Global Declaration"

    ''' <summary>
    ''' Posting types with ID and Description; SaveRecords edits these rows in place, and an
    ''' over-long edit is reverted to the Description stored here.
    ''' </summary>
    Private mdtAPT As DataTable = New DataTable
    ''' <summary>
    ''' IncludeInRep flag per posting type; SetupGrid reads it by row position, while SaveRecords
    ''' finds rows by AcctPostingTypeID.
    ''' </summary>
    Private mdtAPTInclude As DataTable = New DataTable

    Private m_bFormLoaded As Boolean
    Private m_bChangesApplied As Boolean

#End Region

#Region "    Form Handling     "

    Private Sub frm_EYSetRevType_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Call SetupGrid()
        m_bFormLoaded = True

    End Sub

#End Region


#Region "     Setup         "

    Private Sub SetupGrid()

        mdtAPT = Business.Management.GetAcctPostingTypeDT()
        mdtAPTInclude = Business.Management.IncludeAcctPostingType()

        ' Row 0 stays as the fixed header, so table row iCnt becomes grid row iCnt + 1; the
        ' columns are hidden ID, description, hidden changed flag and include checkbox.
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

        Call PaintGrid(grdAPT, 0, 1, 0, grdAPT.Cols.Count - 1, -1, -1, -1, -1)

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

        ' The include table is read at the same index as mdtAPT, so both must list the same types
        ' in the same order, and a shorter include table makes the Rows lookup fail.
        For iCnt = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()
            grdAPT(iCnt + 1, 0) = CInt(mdtAPT.Rows(iCnt).Item("AcctPostingTypeID"))
            grdAPT(iCnt + 1, 1) = CStr(mdtAPT.Rows(iCnt).Item("Description"))
            ' Every row starts unflagged, so rows the user never edits are not saved.
            grdAPT(iCnt + 1, 2) = False
            grdAPT(iCnt + 1, 3) = CBool(mdtAPTInclude.Rows(iCnt).Item("IncludeInRep"))
        Next

    End Sub

#End Region

#Region "    Mouse Handling & Caption Display  "

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()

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

        ' Moving focus off the grid lets a cell still being edited finish before SaveRecords reads
        ' the cells.
        Button1.Focus()

        Call SaveRecords()

        DialogResult = System.Windows.Forms.DialogResult.OK

        Close()

    End Sub

#End Region

#Region "Save Data"

    Private Sub SaveRecords()

        Dim bChangeExists As Boolean = False

        Dim dtvAPT As DataView = New DataView(mdtAPT)
        Dim dtvAPTInclude As DataView = New DataView(mdtAPTInclude)
        Dim drTemp As DataRowView

        For iCnt = 1 To grdAPT.Rows.Count - 1
            ' A flagged row whose description was blanked keeps both its old description and its
            ' old include value.
            If grdAPT(iCnt, 2) = True And Trim(grdAPT(iCnt, 1)) <> "" Then
                dtvAPT.RowStateFilter = DataViewRowState.CurrentRows

                ' For example, grid ID 7 gives the filter "AcctPostingTypeID=7", which selects
                ' that type's row.
                dtvAPT.RowFilter = "AcctPostingTypeID=" & grdAPT(iCnt, 0)

                For Each drv In dtvAPT
                    drTemp = drv
                    drTemp.BeginEdit()
                    drTemp("Description") = Trim(grdAPT(iCnt, 1))
                    drTemp.EndEdit()
                    bChangeExists = True
                Next

                dtvAPTInclude.RowStateFilter = DataViewRowState.CurrentRows

                dtvAPTInclude.RowFilter = "AcctPostingTypeID=" & grdAPT(iCnt, 0)

                For Each drv In dtvAPTInclude
                    drTemp = drv
                    drTemp.BeginEdit()
                    ' A ticked box is stored as 1 and an unticked one as 0.
                    If grdAPT(iCnt, 3) = True Then
                        drTemp("IncludeInRep") = 1
                    Else
                        drTemp("IncludeInRep") = 0
                    End If
                    drTemp.EndEdit()
                Next
            End If
        Next

        ' bChangeExists is set only when a matching mdtAPT row was found. AcceptChanges after the
        ' update resets row states, so those rows are no longer marked as changed.
        If bChangeExists Then
            Call Business.Management.UpdateDataTable(mdtAPT)
            Call Business.Management.UpdateDataTable(mdtAPTInclude)
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If
    End Sub

#End Region

#Region "Grid "

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit

        ' Only ticking the box is checked against AcctPostingTypeUsed, and unticking always
        ' passes. A refused tick is reset to False and leaves the row unflagged.
        If e.Col = 3 Then
            If CBool(grdAPT(e.Row, 3)) Then
                If Not Business.Management.AcctPostingTypeUsed(grdAPT(e.Row, 0)) Then
                    MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                    e.Cancel = True
                    grdAPT(e.Row, 3) = False
                    Exit Sub
                End If
            End If
        End If

        ' This runs after every edit, including column 3, and a description over 30 trimmed
        ' characters is put back to its stored value.
        If Len(Trim(grdAPT(e.Row, 1))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            grdAPT(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT(e.Row, 0)))(0).Item("Description"))
            Exit Sub
        End If

        ' Flags the row so that SaveRecords writes it back.
        grdAPT(e.Row, 2) = True

    End Sub

#End Region

End Class
