''' <summary>
''' Lets the user pick one of several addresses a postal code gave: DT holds them (one row each),
''' RowNumber is the index in DT of the row picked, or -1 when the dialog was closed without one.
''' </summary>
Public Class frmSelectZipCityCountry
    Inherits Form

    Private mdt As DataTable
    ''' <summary>
    ''' Starts at -1, so RowNumber reports no pick until Pick succeeds, and Cancel sets it back to
    ''' -1.
    ''' </summary>
    Private miRowNumber As Integer = -1

    ''' <summary>
    ''' The grid is read-only and single-select with no blank add row, so the current row is always
    ''' one of DT's rows and is the only candidate for OK.
    ''' </summary>
    Private ReadOnly grdRows As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                       .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False,
                                                       .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
    Private ReadOnly pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
    Private ReadOnly btnOK As New Buttons.SmallFormButton With {.Text = "OK", .Location = New Point(8, 4)}
    Private ReadOnly btnCancel As New Buttons.SmallFormButton With {.Text = "CANCEL", .Location = New Point(84, 4), .Width = 90}

    Public Sub New()
        MyBase.New()
        Text = "SELECT ADDRESS"
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        Size = New Size(600, 360)
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
        Controls.Add(grdRows)
        Controls.Add(pnlButtons)
        ' Enter clicks OK and Escape clicks CANCEL, so the keyboard follows the same paths as the
        ' buttons.
        AcceptButton = btnOK
        CancelButton = btnCancel
        AddHandler btnOK.Click, AddressOf OK_Click
        AddHandler btnCancel.Click, AddressOf Cancel_Click
        AddHandler grdRows.CellDoubleClick, AddressOf Rows_CellDoubleClick
    End Sub

    ''' <summary>The addresses to choose from.</summary>
    Public Property DT As DataTable
        Get
            Return mdt
        End Get
        Set(ByVal value As DataTable)
            mdt = value
            ' Binding shows DT through its default view, and clicking a column header can sort it,
            ' so the grid's row order can differ from the order of DT.Rows.
            grdRows.DataSource = mdt
        End Set
    End Property

    ''' <summary>The index in DT of the row picked; -1 when none was.</summary>
    Public ReadOnly Property RowNumber As Integer
        Get
            Return miRowNumber
        End Get
    End Property

    ''' <summary>
    ''' Turns a grid row index into an index in DT: it ignores indexes outside the grid (a header
    ''' double-click gives -1), takes the DataRow behind the grid row and looks up its position in
    ''' mdt.Rows, so RowNumber stays right after a sort; then it closes the dialog with OK.
    ''' </summary>
    Private Sub Pick(ByVal iGridRow As Integer)
        If iGridRow < 0 OrElse iGridRow >= grdRows.Rows.Count Then Exit Sub
        Dim rv As DataRowView = TryCast(grdRows.Rows(iGridRow).DataBoundItem, DataRowView)
        If rv Is Nothing OrElse mdt Is Nothing Then Exit Sub
        miRowNumber = mdt.Rows.IndexOf(rv.Row)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' With no current row, OK does nothing and the dialog stays open.
        If grdRows.CurrentRow IsNot Nothing Then Pick(grdRows.CurrentRow.Index)
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Cancel always leaves RowNumber at -1, the value callers test for "no address picked".
        miRowNumber = -1
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub Rows_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Pick(e.RowIndex)
    End Sub

End Class
