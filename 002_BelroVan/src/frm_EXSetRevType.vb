' Shows account posting types in a grid so the user can rename them and choose which ones appear
' in the revenue summary, then writes the edited rows back when OK is clicked. On load, SetupGrid
' fills the grid from two DataTables returned by Business.Management, pairing their rows by
' position. grdAPT_AfterEdit checks each edit and marks accepted rows in hidden column 2.
' SaveRecords copies only those marked rows into both tables, matching them by AcctPostingTypeID,
' and then saves both tables.
Option Compare Text

Imports C1.Win.C1FlexGrid

Public Class frm_EXSetRevType

    ''' <summary>
    ''' Holds AcctPostingTypeID and Description; row i here is shown in grid row i + 1.
    ''' </summary>
    Dim mdtAPT As DataTable = New DataTable
    ''' <summary>
    ''' Holds IncludeInRep flags; SetupGrid reads it by the same index as mdtAPT, so it must have at
    ''' least as many rows, in the same order.
    ''' </summary>
    Dim mdtAPTInclude As DataTable = New DataTable
    Private m_bFormLoaded As Boolean
    Private m_bChangesApplied As Boolean

    Public Sub New()

        InitializeComponent()

    End Sub

    Private Sub frm_EXSetRevType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call SetupGrid()

        m_bFormLoaded = True

    End Sub

    Private Sub SetupGrid()

        mdtAPT = BelroVan.Business.Management.GetAcctPostingTypeDT
        mdtAPTInclude = BelroVan.Business.Management.IncludeAcctPostingType

        ' Leaves only the header row, so data rows start at 1 and table row i goes to grid row i +
        ' 1.
        grdAPT.Rows.Count = 1
        grdAPT.Cols.Count = 4

        '0 hidden...AcctPostingTypeID
        grdAPT.Cols(0).AllowEditing = False
        grdAPT.Cols(0).Visible = False

        '1 revenue description
        grdAPT.Cols(1).AllowEditing = True
        grdAPT.Cols(1).Visible = True

        '2 hidden...include in rev rep
        grdAPT.Cols(2).AllowEditing = False
        grdAPT.Cols(2).Visible = False

        '3 Include Check Box
        grdAPT.Cols(3).AllowEditing = True
        grdAPT.Cols(3).Visible = True

        Call PaintGrid(grdAPT, 0, 1, 0, grdAPT.Cols.Count - 1, -1, -1, -1, -1)

        grdAPT.Cols(1).Width = 230
        grdAPT.Cols(3).Width = 180

        grdAPT.Cols(1).TextAlignFixed = 4

        grdAPT.Cols(1).TextAlign = 1

        grdAPT(0, 1) = "REVENUE DESCRIPTION"
        grdAPT(0, 3) = "INCLUDE IN SUMMARY"

        grdAPT.Cols(0).DataType = GetType(Integer)
        grdAPT.Cols(1).DataType = GetType(String)
        grdAPT.Cols(2).DataType = GetType(Boolean)
        grdAPT.Cols(3).DataType = GetType(Boolean)

        For i As Integer = 0 To mdtAPT.Rows.Count - 1
            grdAPT.Rows.Add()

            grdAPT(i + 1, 0) = CInt(mdtAPT.Rows(i).Item("AcctPostingTypeID"))
            grdAPT(i + 1, 1) = CStr(mdtAPT.Rows(i).Item("Description"))
            ' Every row starts unmarked, so a row is saved only after an accepted edit in
            ' AfterEdit sets this flag.
            grdAPT(i + 1, 2) = False
            grdAPT(i + 1, 3) = CBool(mdtAPTInclude.Rows(i).Item("IncludeInRep"))
        Next

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = frmSAM_pic.pbCancel_G.Image

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = frmSAM_pic.pbCancel_B.Image

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = frmSAM_pic.pbOK_G.Image

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = frmSAM_pic.pbOK_B.Image

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' Moves focus off the grid first, so a cell still being edited is finished before
        ' SaveRecords reads the grid.
        Call Button1.Focus()

        Call SaveRecords()

        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub
    Private Sub SaveRecords()

        Dim row As Integer
        Dim drv As DataRowView
        Dim EdittingMade As Boolean = False
        Dim dv As DataView = New DataView(mdtAPT)
        Dim dvi As DataView = New DataView(mdtAPTInclude)

        For row = 1 To grdAPT.Rows.Count - 1
            ' Skips unmarked rows and rows whose description is blank after trimming.
            If CBool(grdAPT(row, 2)) AndAlso Trim(grdAPT(row, 1)) <> "" Then
                dv.RowStateFilter = DataViewRowState.CurrentRows
                ' For example, ID 7 gives the filter "AcctPostingTypeID=7", which limits the view
                ' to that type's rows.
                dv.RowFilter = "AcctPostingTypeID=" & grdAPT(row, 0)
                For Each drv In dv
                    drv.BeginEdit()
                    drv("Description") = Trim(grdAPT(row, 1))
                    drv.EndEdit()
                    EdittingMade = True
                Next
                dvi.RowStateFilter = DataViewRowState.CurrentRows
                dvi.RowFilter = "AcctPostingTypeID=" & grdAPT(row, 0)
                For Each drvi As DataRowView In dvi
                    drvi.BeginEdit()
                    ' The checkbox value is stored as 1 or 0, not as a Boolean.
                    If CBool(grdAPT(row, 3)) Then
                        drvi("IncludeInRep") = 1
                    Else
                        drvi("IncludeInRep") = 0
                    End If
                    drvi.EndEdit()
                Next


            End If
        Next

        ' Only a matched description row sets this flag, so include-flag changes are saved only
        ' when the ID was also found in mdtAPT.
        If EdittingMade Then
            Business.Management.UpdateDataTable(mdtAPT)
            Business.Management.UpdateDataTable(mdtAPTInclude)
            ' Marks the saved rows as unchanged after both updates, so they are not counted as
            ' pending changes again.
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If

    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit

        ' Ticking the include box is allowed only for types reported as used; otherwise the box is
        ' cleared and the row stays unmarked.
        If e.Col = 3 Then
            If CBool(grdAPT(e.Row, 3)) Then
                If Not BelroVan.Business.Management.AcctPostingTypeUsed(CStr(grdAPT(e.Row, 0))) Then
                    MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
                    e.Cancel = True
                    grdAPT(e.Row, 3) = False
                    Exit Sub
                End If
            End If
        End If

        ' The description is checked after every edit, including a checkbox edit, so a
        ' 31-character name leaves the row unmarked and it will not be saved.
        If Len(Trim(grdAPT(e.Row, 1))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            grdAPT(e.Row, 2) = False
        Else
            grdAPT(e.Row, 2) = True
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Private Sub grdAPT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAPT.Click

    End Sub

End Class
