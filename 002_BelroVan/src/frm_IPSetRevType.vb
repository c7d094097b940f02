' Shows each account posting type in a grid so its description and its include-in-summary flag can
' be edited, then writes the edited rows back. The two tables loaded at setup are kept for the
' life of the form. Each successful cell edit sets a hidden flag in column 2. On OK, SaveRecords
' copies only the flagged rows into both tables and sends them to the business layer; Cancel
' closes without saving.
Option Compare Text
Option Strict On
Option Explicit On 
Public Class frm_IPSetRevType
    Dim mdtAPT As New DataTable
    Dim mdtAPTInclude As New DataTable
    Dim m_bFormLoaded As Boolean
    Dim m_bChangesApplied As Boolean

    Private Sub frm_IPSetRevType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupGrid()
        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        mdtAPT = Business.Management.GetAcctPostingTypeDT()
        mdtAPTInclude = Business.Management.IncludeAcctPostingType()

        With grdAPT
            ' Only the fixed header row is left, so data rows start at index 1 and table row i
            ' goes to grid row i + 1.
            .Rows.Count = 1
            .Cols.Count = 4

            'First Column is the GridId_Pk
            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False

            'Now pick other fields from the table
            .Cols(1).AllowEditing = True
            .Cols(1).Visible = True

            .Cols(2).AllowEditing = False
            .Cols(2).Visible = False

            .Cols(3).AllowEditing = True
            .Cols(3).Visible = True

            PaintGrid(grdAPT, 0, 1, 0, .Cols.Count - 1, -1, -1, -1, -1)
            grdAPT.Cols(1).Width = 230
            grdAPT.Cols(3).Width = 180

            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            .Item(0, 1) = "REVENUE DESCRIPTION"
            .Item(0, 3) = "INCLUDE IN SUMMARY"

            'Assign Grid Data Type 
            .Cols(0).DataType = GetType(System.Int32)
            .Cols(1).DataType = GetType(System.String)
            .Cols(2).DataType = GetType(System.Boolean)
            .Cols(3).DataType = GetType(System.Boolean)

            'Populate the values from DT to Grid
            Dim i As Integer
            For i = 0 To mdtAPT.Rows.Count - 1
                .Rows.Add()
                .Item(i + 1, 0) = CInt(mdtAPT.Rows(i).Item("AcctPostingTypeID"))
                .Item(i + 1, 1) = CStr(mdtAPT.Rows(i).Item("Description"))
                .Item(i + 1, 2) = False
                ' The include flag is taken from the same index i in the second table, so both
                ' tables must come back with the same row count and order.
                .Item(i + 1, 3) = CBool(mdtAPTInclude.Rows(i).Item("IncludeInRep"))
            Next
        End With
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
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

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Focus leaves the grid first, so a cell still being edited is finished before SaveRecords
        ' reads the grid.
        Button1.Focus()
        SaveRecords()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SaveRecords()
        Dim i As Integer
        Dim mdrInclude As DataRowView
        ' Set only when a flagged row matches a posting type; if it stays False, nothing is sent
        ' to the business layer.
        Dim bShow As Boolean = False

        Dim mdvAPT As DataView = New DataView(mdtAPT)
        Dim mdvAPTInclude As DataView = New DataView(mdtAPTInclude)

        With grdAPT
            For i = 1 To .Rows.Count - 1
                ' Only rows flagged by AfterEdit that still have a non-blank description are
                ' copied back.
                If CBool(.Item(i, 2)) = True AndAlso Trim(CStr(.Item(i, 1))) <> "" Then
                    'set row in mdtAPT
                    mdvAPT.RowStateFilter = DataViewRowState.CurrentRows
                    ' Matches the table row by the hidden ID in column 0; an ID of 7 gives the
                    ' filter "AcctPostingTypeID=7".
                    mdvAPT.RowFilter = "AcctPostingTypeID=" & CStr(.Item(i, 0))
                    For Each mdrv1 As DataRowView In mdvAPT
                        mdrv1.BeginEdit()
                        mdrv1.Item("Description") = Trim(CStr(.Item(i, 1)))
                        mdrv1.EndEdit()
                        bShow = True
                    Next
                    'set row in mdtAPTInclude
                    mdvAPTInclude.RowStateFilter = DataViewRowState.CurrentRows
                    mdvAPTInclude.RowFilter = "AcctPostingTypeID=" & CStr(.Item(i, 0))
                    For Each mdrInclude In mdvAPTInclude
                        mdrInclude.BeginEdit()
                        If CBool(.Item(i, 3)) Then
                            ' The grid holds a Boolean, but the stored value is written as 1 or 0.
                            mdrInclude.Item("IncludeInRep") = 1
                        Else
                            mdrInclude.Item("IncludeInRep") = 0
                        End If
                        mdrInclude.EndEdit()
                    Next
                End If
            Next
        End With

        'commit changes
        If bShow = True Then
            ' Both tables are sent together, and only after every flagged row has been copied.
            ' AcceptChanges then marks the local rows as unchanged.
            Business.Management.UpdateDataTable(mdtAPT)
            Business.Management.UpdateDataTable(mdtAPTInclude)
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If
    End Sub

    '****************************************************************
    '*Validate data
    '****************************************************************
    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit
        ' Checking the include box is refused when the business layer reports the posting type as
        ' not used. The box is then cleared and the row is not flagged.
        If e.Col = 3 AndAlso CBool(grdAPT.Item(e.Row, 3)) = True Then
            If Not Business.Management.AcctPostingTypeUsed(CStr(grdAPT.Item(e.Row, 0))) Then
                MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                e.Cancel = True
                grdAPT.Item(e.Row, 3) = False
                Exit Sub
            End If
        End If

        ' Checked after trimming, so a 31-character name is rejected; the row is then not flagged
        ' and the stored name is put back.
        If Len(Trim(CStr(grdAPT.Item(e.Row, 1)))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            grdAPT.Item(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT.Item(e.Row, 0)))(0)("Description"))
            Exit Sub
        End If
        ' Reached only when the edit passed both checks. This flag is the only thing SaveRecords
        ' uses to pick rows.
        grdAPT.Item(e.Row, 2) = True
    End Sub
End Class
