' Lets the user rename revenue (account posting) types and choose which are included in the
' summary, using a grid with one row per type. On load, SetupGrid fills the grid from two tables:
' type descriptions in mdtAPT and include flags in mdtAPTInclude. grdAPT_AfterEdit checks each
' edit and marks accepted rows dirty in a hidden column. On OK, SaveRecords copies dirty rows back
' into both tables and sends them to Business.Management. Cancel closes without writing anything.
Option Compare Text

Imports C1.Win.C1FlexGrid

Public Class frm_MRSetRevType

    ''' <summary>
    ''' Both tables stay in memory while the form is open, so AfterEdit can read an unsaved
    ''' description from mdtAPT and SaveRecords can edit rows in place.
    ''' </summary>
    Private mdtAPT As New DataTable
    Private mdtAPTInclude As New DataTable

	Private m_bFormLoaded As Boolean
	Private m_bChangesApplied As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

	Private Sub frm_MRSetRevType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		SetupGrid()
		m_bFormLoaded = True
	End Sub

    Private Sub SetupGrid()

        ' Row i of mdtAPT and row i of mdtAPTInclude are paired by position below, so both calls
        ' must return the same types in the same order, and mdtAPTInclude needs at least as many
        ' rows.
        mdtAPT = Business.Management.GetAcctPostingTypeDT()
        mdtAPTInclude = Business.Management.IncludeAcctPostingType()

        ''index, AcctPostTypeID, RevenueCode, and includeinrev
        With grdAPT
            .Rows.Count = 1
            .Cols.Count = 4

            .Cols(0).AllowEditing = False  'index
            .Cols(0).Visible = False
            .Cols(1).AllowEditing = True  'Revenue Description
            .Cols(1).Visible = True
            .Cols(2).AllowEditing = False   'RevenueCode
            .Cols(2).Visible = False
            .Cols(3).AllowEditing = True    'includeinrev
            .Cols(3).Visible = True

            PaintGrid(grdAPT, 0, 1, 0, .Cols.Count - 1, -1, -1, -1, -1)

            .Cols(1).Width = 230   'RevenueDescription
            .Cols(3).Width = 180  'IncludeInRev

            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter

            .Item(0, 1) = "REVENUE DESCRIPTION"
            .Item(0, 3) = "INCLUDE IN SUMMARY"

            ' Column 2 is a hidden Boolean dirty flag. It starts False for every row, and only
            ' AfterEdit sets it True.
            .Cols(0).DataType = GetType(Integer)
            .Cols(1).DataType = GetType(String)
            .Cols(2).DataType = GetType(Boolean)
            .Cols(3).DataType = GetType(Boolean)

            For i As Integer = 0 To mdtAPT.Rows.Count - 1

                ' Grid row i+1 holds table row i, because grid row 0 is the header. For example,
                ' table row 0 goes to grid row 1.
                .Rows.Add()
                .Item(i + 1, 0) = CInt(mdtAPT.Rows(i)("AcctPostingTypeID"))
                .Item(i + 1, 1) = CStr(mdtAPT.Rows(i)("Description"))
                .Item(i + 1, 2) = False
                .Item(i + 1, 3) = CBool(mdtAPTInclude.Rows(i)("IncludeInRep"))

            Next

        End With

    End Sub


    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        'Save changes
        Button1.Focus()
        SaveRecords()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only rows whose dirty flag is set and whose trimmed description is not blank are written
    ''' back. The hidden ID in column 0 selects the matching rows in each table.
    ''' </summary>
    Private Sub SaveRecords()
        Dim i As Integer
        Dim oIncludeRowView As DataRowView
        Dim bSaved As Boolean = False
        Dim dvAPT As New DataView(mdtAPT)
        Dim dvIncludeAPT As New DataView(mdtAPTInclude)

        With grdAPT

            For i = 1 To .Rows.Count - 1 '1 to skip the header row

                If CBool(.Item(i, 2)) = True Then 'dirty record
                    If Trim(CStr(.Item(i, 1))) <> "" Then
                        dvAPT.RowStateFilter = DataViewRowState.CurrentRows
                        ' Builds a filter such as "AcctPostingTypeID=7" for the row whose hidden
                        ' ID is 7.
                        dvAPT.RowFilter = "AcctPostingTypeID=" & CStr(.Item(i, 0))

                        For Each rowView As DataRowView In dvAPT
                            rowView.BeginEdit()
                            rowView("Description") = Trim(CStr(.Item(i, 1)))
                            rowView.EndEdit()
                            bSaved = True
                        Next

                        dvIncludeAPT.RowStateFilter = DataViewRowState.CurrentRows
                        dvIncludeAPT.RowFilter = "AcctPostingTypeID=" & CStr(.Item(i, 0))

                        For Each oIncludeRowView In dvIncludeAPT
                            oIncludeRowView.BeginEdit()
                            ' The grid's checkbox is stored as 1 or 0 in IncludeInRep.
                            If CBool(.Item(i, 3)) Then
                                oIncludeRowView.Item("IncludeInRep") = 1
                            Else
                                oIncludeRowView.Item("IncludeInRep") = 0
                            End If
                            oIncludeRowView.EndEdit()
                        Next
                    End If
                End If
            Next
        End With

        'save DS
        If bSaved = True Then
            Business.Management.UpdateDataTable(mdtAPT)
            Business.Management.UpdateDataTable(mdtAPTInclude)
            ' AcceptChanges runs after both updates and marks every row Unchanged.
            mdtAPT.AcceptChanges()
            mdtAPTInclude.AcceptChanges()
        End If

    End Sub

    Private Sub grdAPT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAPT.AfterEdit

        ' Checks run in order. Turning on the include flag for a type that AcctPostingTypeUsed
        ' reports as unused is refused and the flag is reset to False. Any other edit then goes
        ' through the 30-character description check.
        If e.Col = 3 AndAlso CBool(grdAPT.Item(e.Row, 3)) = True AndAlso Not Business.Management.AcctPostingTypeUsed(CStr(grdAPT.Item(e.Row, 0))) Then
            MsgBox("Revenue Category not defined in Management/Accounting Code Setups.")
            e.Cancel = True
            grdAPT.Item(e.Row, 3) = False
        ElseIf Len(Trim(CStr(grdAPT.Item(e.Row, 1)))) > 30 Then
            MsgBox("Max length is 30.")
            e.Cancel = True
            ' The old description is restored from mdtAPT, which changes only in SaveRecords, so
            ' this is the last saved value.
            grdAPT.Item(e.Row, 1) = CStr(mdtAPT.Select("AcctPostingTypeID=" & CInt(grdAPT.Item(e.Row, 0)))(0)("Description"))
        Else
            ' Marks the row dirty so SaveRecords will write it.
            grdAPT.Item(e.Row, 2) = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Private Sub grdAPT_Click(sender As Object, e As EventArgs) Handles grdAPT.Click

    End Sub
End Class
