' Shows each account posting type in a grid so its description and include-in-summary flag can be
' edited, then writes the changes back on OK. SetupGrid loads two DataTables and fills one grid
' row per posting type. grdAPT_AfterEdit checks each edit and marks the row in hidden column 2.
' SaveRecords copies only the marked rows into both tables through filtered DataViews and saves
' them through Business.Management.
Option Compare Text
Imports BelroVan.Business.Globals
Public Class frmSetRevType

    Public m_sMsg_REVENUE_DESCRIPTION As String = "REVENUE DESCRIPTION"
    Public m_sMsg_INCLUDE_IN_SUMMARY As String = "INCLUDE IN SUMMARY"
    Public m_sMsg_Revenue_Category_not_d As String = "Revenue Category not defined in Management/Accounting Code Setups."
    Public m_sMsg_Max_length_is_30 As String = "Max length is 30."

    ''' <summary>
    ''' The two tables are matched by row position in SetupGrid, so mdtAPTInclude must have at least
    ''' as many rows as mdtAPT, in the same order.
    ''' </summary>
    Private mdtAPT As New DataTable
    Private mdtAPTInclude As New DataTable
    Private m_bFormLoaded As Boolean
    Private m_bChangesApplied As Boolean

    Private Sub frmSetRevType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        SetupGrid()
        m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Column layout: 0 holds the hidden AcctPostingTypeID, 1 the editable description, 2 a hidden
    ''' changed flag, 3 the editable include checkbox.
    ''' </summary>
    Private Sub SetupGrid()
        mdtAPT = BelroVan.Business.Management.GetAcctPostingTypeDT
        mdtAPTInclude = BelroVan.Business.Management.IncludeAcctPostingType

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

        grdAPT(0, 1) = m_sMsg_REVENUE_DESCRIPTION
        grdAPT(0, 3) = m_sMsg_INCLUDE_IN_SUMMARY

        Dim iRowIdx As Integer
        grdAPT.Cols(0).DataType = GetType(System.Int32)
        grdAPT.Cols(1).DataType = GetType(System.String)
        ' Column 2 starts False for every row and only grdAPT_AfterEdit sets it True, so
        ' SaveRecords can pick out edited rows.
        grdAPT.Cols(2).DataType = GetType(System.Boolean)
        grdAPT.Cols(3).DataType = GetType(System.Boolean)

        ' Row 0 is the header, so table row i fills grid row i+1; for example, mdtAPT row 0 lands
        ' in grid row 1.
        For iRowIdx = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()
            grdAPT.Item(iRowIdx + 1, 0) = CInt(mdtAPT.Rows(iRowIdx)("AcctPostingTypeID"))
            grdAPT.Item(iRowIdx + 1, 1) = CStr(mdtAPT.Rows(iRowIdx)("Description"))
            grdAPT.Item(iRowIdx + 1, 2) = False
            grdAPT.Item(iRowIdx + 1, 3) = CBool(mdtAPTInclude.Rows(iRowIdx)("IncludeInRep"))
        Next

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The _B image shows while the pointer is over a button and the _G image returns when it
        ' leaves.
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Moving focus off the grid lets a cell edit still in progress finish, so its value and
        ' changed flag are in place before SaveRecords reads them.
        Button1.Focus()
        SaveRecords()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' A changed row is saved only if its description is not blank after trimming; a blank
    ''' description skips both its description and its include flag. Rows are found by ID through a
    ''' filter, not by position.
    ''' </summary>
    Private Sub SaveRecords()
        Dim nIndex As Integer
        Dim drv As DataRowView
        Dim RecordsChanged As Boolean = False
        Dim dtv As New DataView(mdtAPT)
        Dim dtvInclude As New DataView(mdtAPTInclude)

        For nIndex = 1 To grdAPT.Rows.Count - 1
            If CBool(grdAPT.Item(nIndex, 2)) = True Then
                If Trim(CStr(grdAPT.Item(nIndex, 1))) <> "" Then
                    ' CurrentRows leaves deleted rows out of the view.
                    dtv.RowStateFilter = DataViewRowState.CurrentRows
                    dtv.RowFilter = "AcctPostingTypeID=" & CStr(grdAPT.Item(nIndex, 0))
                    For Each drv In dtv
                        drv.BeginEdit()
                        drv("Description") = Trim(CStr(grdAPT.Item(nIndex, 1)))
                        drv.EndEdit()
                        RecordsChanged = True
                    Next
                    dtvInclude.RowStateFilter = DataViewRowState.CurrentRows
                    dtvInclude.RowFilter = "AcctPostingTypeID=" & CStr(grdAPT.Item(nIndex, 0))
                    For Each drv In dtvInclude
                        drv.BeginEdit()
                        If CBool(grdAPT.Item(nIndex, 3)) Then
                            ' The include flag is stored as 1 or 0, not as a Boolean.
                            drv("IncludeInRep") = 1
                        Else
                            drv("IncludeInRep") = 0
                        End If
                        drv.EndEdit()
                    Next
                End If
            End If
        Next
        ' RecordsChanged is set only when a matching mdtAPT row was updated, so include-flag
        ' changes are saved only along with at least one description match. AcceptChanges runs
        ' after the update so the saved rows no longer count as modified.
        If RecordsChanged Then
            Business.Management.UpdateDataTable(mdtAPT)
            Business.Management.UpdateDataTable(mdtAPTInclude)
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If
    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit
        ' Only checking the box is validated; clearing it is always allowed. If the check fails,
        ' the box is reset and the method exits before the row is marked changed.
        If e.Col = 3 Then
            If CBool(grdAPT.Item(e.Row, 3)) Then
                If Not BelroVan.Business.Management.AcctPostingTypeUsed(CStr(grdAPT.Item(e.Row, 0))) Then
                    MsgBox(m_sMsg_Revenue_Category_not_d)
                    e.Cancel = True
                    grdAPT.Item(e.Row, 3) = False
                    Exit Sub
                End If
            End If
        End If
        ' This length test runs after any edit, including the checkbox. For example, a
        ' 31-character description is rejected and the cell is restored from mdtAPT, which still
        ' holds the last saved text because SaveRecords has not yet run.
        If Len(Trim(CStr(grdAPT.Item(e.Row, 1)))) > 30 Then
            MsgBox(m_sMsg_Max_length_is_30)
            e.Cancel = True
            grdAPT.Item(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CStr(grdAPT.Item(e.Row, 0)))(0)("Description"))
        Else
            grdAPT.Item(e.Row, 2) = True
        End If
    End Sub

    ''' <summary>
    ''' Button1 does nothing when clicked; pbOK_Click uses it only as a place to move focus.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Private Sub grdAPT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAPT.Click

    End Sub
End Class
