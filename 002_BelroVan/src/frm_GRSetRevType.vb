' Shows every account posting type in a grid where the user can rename it and choose whether it is
' included in the summary, then writes the edits back when OK is clicked. SetupGrid loads two
' tables and fills one grid row for each posting type. The edit handlers validate each change and
' set a hidden updated flag in column 2. SaveRecords copies only flagged rows into both tables,
' and it persists them only when at least one matching posting type row was edited.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid

Public Class frm_GRSetRevType

    Private mdtAPT As New DataTable
    Private mdtAPTInclude As New DataTable

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

    Private m_bFormLoaded As Boolean
    Private m_bChangesApplied As Boolean
    ''' <summary>
    ''' Captured at StartEdit for any column, but it always holds the column 1 name. AfterEdit puts
    ''' it back when a rename is rejected.
    ''' </summary>
    Private m_oNameBeforeEdit As Object

#Region "Form Load & Utility Functions"

    Private Sub frm_GRSetRevType_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call SetupGrid()

        m_bFormLoaded = True

    End Sub
    Private Sub SetupGrid()

        Dim iLoop As Integer

        mdtAPT = Business.Management.GetAcctPostingTypeDT()     'Get ALL APT

        mdtAPTInclude = Business.Management.IncludeAcctPostingType() 'Get Currently Included APT

        ' Row 0 is the only row kept and acts as the header, so table row i lands in grid row i +
        ' 1.
        grdAPT.Rows.Count = 1
        grdAPT.Cols.Count = 4

        grdAPT.Cols(0).AllowEditing = False     'AcctPostingTypeID
        grdAPT.Cols(0).Visible = False
        grdAPT.Cols(1).AllowEditing = True      'HEADING
        grdAPT.Cols(1).Visible = True
        grdAPT.Cols(2).AllowEditing = False     'Updated Flag
        grdAPT.Cols(2).Visible = False
        grdAPT.Cols(3).AllowEditing = True      'Include in Summary
        grdAPT.Cols(3).Visible = True

        Call PaintGrid(grdAPT, 0, 1, 0, grdAPT.Cols.Count - 1, -1, -1, -1, -1)

        grdAPT.Cols(1).Width = 230
        grdAPT.Cols(3).Width = 180

        grdAPT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdAPT.Cols(1).TextAlign = TextAlignEnum.LeftCenter

        grdAPT(0, 1) = "REVENUE DESCRIPTION"
        grdAPT(0, 3) = "INCLUDE IN SUMMARY"

        'Columns
        grdAPT.Cols(0).DataType = GetType(Integer)        ' = AcctPostingTypeID
        grdAPT.Cols(1).DataType = GetType(String)         ' = Revenue Category
        grdAPT.Cols(2).DataType = GetType(Boolean)        ' = Updated Flag
        grdAPT.Cols(3).DataType = GetType(Boolean)        ' = Include in Summary


        For iLoop = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()
            grdAPT(iLoop + 1, 0) = CInt(mdtAPT.Rows(iLoop)("AcctPostingTypeID"))
            grdAPT(iLoop + 1, 1) = CStr(mdtAPT.Rows(iLoop)("Description"))
            grdAPT(iLoop + 1, 2) = False        'Updated Flag
            ' The include flag is read from the include table at the same position as the posting
            ' type row, not matched by AcctPostingTypeID, so both tables are expected to list the
            ' types in the same order.
            grdAPT(iLoop + 1, 3) = CBool(mdtAPTInclude.Rows(iLoop)("IncludeInRep"))

        Next

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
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

        ' Moving focus off the grid ends any open cell edit, so its AfterEdit flag is set before
        ' SaveRecords reads the grid.
        Button1.Focus()

        SaveRecords()

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub
    Private Sub SaveRecords()

        Dim i As Integer
        Dim drv As DataRowView
        Dim drvXX As DataRowView
        Dim bChanges As Boolean = False
        Dim vwMain As DataView = New DataView(mdtAPT)
        Dim vwMaint As DataView = New DataView(mdtAPTInclude)

        For i = 1 To grdAPT.Rows.Count - 1

            ' Only rows flagged by AfterEdit with a non-blank name are written, so untouched rows
            ' leave their table rows unchanged.
            If CBool(grdAPT(i, 2)) = True And Trim(CStr(grdAPT(i, 1))) <> "" Then

                'Main Table
                vwMain.RowStateFilter = DataViewRowState.CurrentRows
                ' Builds a filter such as "AcctPostingTypeID=7" from the hidden ID column, which
                ' limits the view to that type's rows.
                vwMain.RowFilter = "AcctPostingTypeID=" & CStr(grdAPT(i, 0))
                For Each drvXX In vwMain
                    drvXX.BeginEdit()
                    drvXX("Description") = Trim(CStr(grdAPT(i, 1)))
                    drvXX.EndEdit()
                    ' Only a matching posting type row sets this flag. An include change on a type
                    ' with no such row is therefore never persisted.
                    bChanges = True
                Next

                'Name Table
                vwMaint.RowStateFilter = DataViewRowState.CurrentRows
                vwMaint.RowFilter = "AcctPostingTypeID=" & CStr(grdAPT(i, 0))
                For Each drv In vwMaint
                    drv.BeginEdit()
                    If CBool(grdAPT(i, 3)) Then
                        ' The flag is stored as 1 or 0 rather than as a Boolean.
                        drv("IncludeInRep") = 1
                    Else
                        drv("IncludeInRep") = 0
                    End If
                    drv.EndEdit()
                Next

            End If

        Next

        If bChanges Then

            Call Business.Management.UpdateDataTable(mdtAPT)
            Call Business.Management.UpdateDataTable(mdtAPTInclude)

            ' Marks the saved rows unchanged, so the same edits are not seen as pending a second
            ' time.
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()

        End If

    End Sub

#End Region

#Region "Grid Routines"

    Private Sub grdAPT_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.StartEdit
        ' Runs for every column so that a rejected rename can be restored.
        m_oNameBeforeEdit = grdAPT(e.Row, 1)
    End Sub

    Private Sub grdAPT_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit

        If e.Col = 3 Then
            If CBool(grdAPT(e.Row, 3)) Then
                ' Ticking the box is refused unless the type is in use. The box is reset to False
                ' and the row is left unflagged. Unticking is never checked.
                If Not Business.Management.AcctPostingTypeUsed(CStr(grdAPT(e.Row, 0))) Then
                    MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                    e.Cancel = True
                    grdAPT(e.Row, 3) = False
                    Exit Sub
                End If
            End If
        End If
        ' Checks the trimmed name after an edit to any column. For example, a 31-character name is
        ' rejected, but the previous name is put back only when column 1 was the column edited.
        If Len(Trim(CStr(grdAPT(e.Row, 1)))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            If e.Col = 1 Then grdAPT(e.Row, 1) = m_oNameBeforeEdit
            Exit Sub
        End If
        ' Reached only when both checks pass, and it marks the row for SaveRecords.
        grdAPT(e.Row, 2) = True
    End Sub

#End Region

End Class
