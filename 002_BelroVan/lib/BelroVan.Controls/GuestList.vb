' Shows the active city ledger accounts in a read-only grid sorted by company and returns the
' chosen account id through miCLID. OnLoad fills the grid only in CityLedger mode, so the mode
' must be set before the form loads. OK, Enter and a double-click on a data row all go through
' Pick, which reads column 0 of the current row's data only when the caller has not already set an
' id. Cancel and Escape close the dialog without touching miCLID.
Imports BelroVan.Business

''' <summary>
''' The list of the active city ledger accounts to bill to (FroResGuestMode CityLedger). miCLID
''' is the account: one already known when the caller sets it above zero, else the one picked.
''' ShowDialog answers OK with an account, Cancel without.
''' </summary>
Public Class GuestList
    Inherits Form

    Public Enum FormMode
        GuestList = 0
        CityLedger = 1
    End Enum

    ''' <summary>
    ''' Read by the caller after ShowDialog returns OK; any value above zero that is set beforehand
    ''' is returned unchanged, whatever row is current.
    ''' </summary>
    Public miCLID As Integer

    ''' <summary>
    ''' Only CityLedger fills the grid; in GuestList mode the grid stays empty, so Pick (with miCLID
    ''' at or below zero) finds no current row and the dialog stays open.
    ''' </summary>
    Private meMode As FormMode = FormMode.CityLedger
    Private mdtAccounts As DataTable

    Private ReadOnly lblTitle As New Label With {.Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Verdana", 9.75!, FontStyle.Bold)}
    Private ReadOnly grdGuestList As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False,
                                                            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
    Private ReadOnly btnOK As New Buttons.SmallFormButton With {.Text = "OK", .Location = New Point(8, 4)}
    Private ReadOnly btnCancel As New Buttons.SmallFormButton With {.Text = "CANCEL", .Location = New Point(84, 4), .Width = 90}

    Public Sub New()
        MyBase.New()
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        Size = New Size(640, 400)
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
        Controls.Add(grdGuestList)
        Controls.Add(lblTitle)
        Controls.Add(pnlButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
        AddHandler btnOK.Click, AddressOf OK_Click
        AddHandler btnCancel.Click, AddressOf Cancel_Click
        AddHandler grdGuestList.CellDoubleClick, AddressOf List_CellDoubleClick
    End Sub

    Public Property FroResGuestMode As FormMode
        Get
            Return meMode
        End Get
        Set(ByVal value As FormMode)
            meMode = value
        End Set
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If meMode = FormMode.CityLedger Then
            Text = "City Ledger Accounts"
            lblTitle.Text = "Please select a City Ledger Account"
            mdtAccounts = Reservation.GetActiveCityLedgerAccounts().Tables("CLAccounts")
            mdtAccounts.DefaultView.Sort = "Company"
            ' Binding to the sorted DefaultView makes each row's DataBoundItem a DataRowView,
            ' which Pick depends on.
            grdGuestList.DataSource = mdtAccounts.DefaultView
            If grdGuestList.Columns.Count > 0 Then grdGuestList.Columns(0).Visible = False
        End If
        Translate.TranslateForm(Me)
    End Sub

    Private Sub Pick()
        ' For example, with miCLID set to 12 the grid is ignored and 12 is returned; with 0 the
        ' current row's id is used, and a grid with no rows leaves the dialog open.
        If miCLID <= 0 Then
            If grdGuestList.CurrentRow Is Nothing Then Exit Sub
            Dim rv As DataRowView = TryCast(grdGuestList.CurrentRow.DataBoundItem, DataRowView)
            If rv Is Nothing Then Exit Sub
            miCLID = CInt(rv.Row(0))
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Pick()
    End Sub

    Private Sub List_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' RowIndex is -1 for a double-click on the column header, which must not pick the row that
        ' happens to be current.
        If e.RowIndex >= 0 Then Pick()
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
