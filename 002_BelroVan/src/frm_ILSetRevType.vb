' Lists account posting types in a grid so the user can rename each one and choose whether it is
' included in the summary, then saves the accepted edits through the business layer. SetupGrid
' loads two tables and fills the grid when the form loads. AfterEdit checks each edit and marks a
' row as changed in a hidden column. OK calls SaveRecords, which copies only the marked rows back
' into both tables and saves them.
Option Compare Text
Imports System.Windows.Forms
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Public Class frm_ILSetRevType
    Dim mdtAPT As DataTable = New DataTable
    ''' <summary>
    ''' Holds the IncludeInRep flags. SetupGrid reads this table by row position, so its rows must
    ''' line up with mdtAPT in count and order.
    ''' </summary>
    Dim mdtAPTInclude As DataTable = New DataTable
    Dim m_bFormLoaded As Boolean
    Dim m_bChangesApplied As Boolean

    Private Sub frm_ILSetRevType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupGrid()
        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        mdtAPT = Business.Management.GetAcctPostingTypeDT
        mdtAPTInclude = Business.Management.IncludeAcctPostingType
        ' Row 0 is the fixed header, so table row i goes to grid row i + 1.
        grdAPT.Rows.Count = 1
        ' Column 0 holds the hidden ID, column 1 the description, column 2 a hidden changed flag,
        ' and column 3 the include checkbox.
        grdAPT.Cols.Count = 4
        grdAPT.Cols(0).AllowEditing = False
        grdAPT.Cols(0).Visible = False
        grdAPT.Cols(1).AllowEditing = True
        grdAPT.Cols(1).Visible = True
        grdAPT.Cols(2).AllowEditing = False
        grdAPT.Cols(2).Visible = False
        grdAPT.Cols(3).AllowEditing = True
        grdAPT.Cols(3).Visible = True

        Call modUtilities.PaintGrid(grdAPT, 0, 1, 0, grdAPT.Cols.Count - 1, -1, -1, -1, -1)

        grdAPT.Cols(1).Width = 230
        grdAPT.Cols(3).Width = 180

        grdAPT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdAPT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdAPT(0, 1) = "REVENUE DESCRIPTION"
        grdAPT(0, 3) = "INCLUDE IN SUMMARY"
        grdAPT.Cols(0).DataType = GetType(Int32)
        grdAPT.Cols(1).DataType = GetType(String)
        grdAPT.Cols(2).DataType = GetType(Boolean)
        grdAPT.Cols(3).DataType = GetType(Boolean)

        Dim li_Loop As Integer
        For li_Loop = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()
            grdAPT(li_Loop + 1, 0) = CInt(mdtAPT.Rows(li_Loop)("AcctPostingTypeID"))
            grdAPT(li_Loop + 1, 1) = CStr(mdtAPT.Rows(li_Loop)("Description"))
            grdAPT(li_Loop + 1, 2) = False
            ' Rows are paired by index, not by ID.
            grdAPT(li_Loop + 1, 3) = CBool(mdtAPTInclude.Rows(li_Loop)("IncludeInRep"))
        Next

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click
        ' Moving focus away from the grid before saving lets an open cell edit finish first.
        Button1.Focus()
        Call SaveRecords()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub SaveRecords()
        Dim li_Loop As Integer
        Dim lmdv As DataView
        Dim lmdr As DataRowView
        Dim lbUpdate As Boolean = False

        lmdv = New DataView(mdtAPT)
        Dim lmdvInclude As New DataView(mdtAPTInclude)
        For li_Loop = 1 To grdAPT.Rows.Count - 1
            ' Only rows marked as changed and with a non-blank description are written. A blank
            ' description also skips that row's include flag.
            If CBool(grdAPT(li_Loop, 2)) AndAlso Trim(grdAPT(li_Loop, 1)) <> "" Then
                lmdv.RowStateFilter = DataViewRowState.CurrentRows
                ' The integer ID is concatenated into the filter, so ID 7 gives
                ' "AcctPostingTypeID=7".
                lmdv.RowFilter = "AcctPostingTypeID=" & grdAPT(li_Loop, 0)

                For Each lmdr In lmdv
                    lmdr.BeginEdit()
                    lmdr("Description") = Trim(grdAPT(li_Loop, 1))
                    lmdr.EndEdit()
                    lbUpdate = True
                Next
                lmdvInclude.RowStateFilter = DataViewRowState.CurrentRows
                lmdvInclude.RowFilter = "AcctPostingTypeID=" & grdAPT(li_Loop, 0)
                For Each lmdr In lmdvInclude
                    lmdr.BeginEdit()
                    If CBool(grdAPT(li_Loop, 3)) Then
                        ' The flag is stored as 1 or 0 rather than as a Boolean.
                        lmdr("IncludeInRep") = 1
                    Else
                        lmdr("IncludeInRep") = 0
                    End If
                    lmdr.EndEdit()
                Next
            End If
        Next

        ' The flag is set only when a description row matched. If only the include table had a
        ' match, neither table is saved.
        If lbUpdate Then
            Call Business.Management.UpdateDataTable(mdtAPT)
            Call Business.Management.UpdateDataTable(mdtAPTInclude)
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If
    End Sub
    Private Sub grdAPT_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdAPT.AfterEdit
        ' Checking the include box is refused when the posting type is unused. The box resets to
        ' False and the row is not marked as changed. Unchecking the box falls through to the
        ' length check.
        If e.Col = 3 AndAlso CBool(grdAPT(e.Row, 3)) AndAlso Not Business.Management.AcctPostingTypeUsed(CStr(grdAPT(e.Row, 0))) Then
            MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
            e.Cancel = True
            grdAPT(e.Row, 3) = False
            Return
        ElseIf Len(Trim(grdAPT(e.Row, 1))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            ' Restores the saved description by looking up the row's ID in mdtAPT. The first match
            ' is used.
            grdAPT(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT(e.Row, 0)))(0)("Description"))
        Else
            grdAPT(e.Row, 2) = True
        End If
    End Sub
End Class
