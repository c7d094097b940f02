' Edits point-of-sale setup: a config record, revenue centers in the top grid, and the selected
' center's item codes, locations and pay codes in three detail grids. Each list comes from the
' service and is bound to its grid through a new BindingSource, so grid edits change the items in
' place and a shared handler marks them dirty. The detail lists are saved whenever the center
' selection changes, before the next center's lists replace them, and everything is saved on
' close. The revenueCenterID field scopes the detail fetches, the duplicate item-code check and
' the center stamped on added rows. The loadingData flag keeps selection and row validation idle
' during Load.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.POS
Imports BelroVan.Shared.Services.POS
Public Class frmPOS_Setup

    ''' <summary>
    ''' Texts shown by MsgBox in the validation and delete handlers below.
    ''' </summary>
    Public m_sMsg_Item_code_in_use As String = "Cannot delete Item Code, it is being used!"
    Public m_sMsg_Must_Select_House_Account As String = "Must select House Account!"
    Public m_sMsg_Revenue_Center_Has_Open_Tickets As String = "Cannot De-Activate! There are still Open Tickets."
    Public m_sMsg_Item_Code_Already_Exists = "Item Code already exists for this Revenue Center!"

    ''' <summary>
    ''' The one service instance through which every fetch, existence check, delete and save on this
    ''' form goes.
    ''' </summary>
    Private oPOS_Service As IPOSService = New POS_Service(Nothing)

    ''' <summary>
    ''' Id of the center selected in the top grid, or 0 when no row is selected or data is loading.
    ''' It is read by the detail loaders, the duplicate check, the footer handler and the added-row
    ''' stamping, so it must be set before any of them run.
    ''' </summary>
    Dim revenueCenterID As Integer = 0
    ''' <summary>
    ''' These lists are the grids' bound data, so the save calls receive the items exactly as edited
    ''' in the grids.
    ''' </summary>
    Dim revenueCenters As List(Of POS_RevenueCenter)
    Dim locations As List(Of POS_Location)
    Dim paycodes As List(Of POS_PayCode)
    Dim accountingCodes As List(Of POS_AcctCode)
    Dim config As POS_Config
    ''' <summary>
    ''' True only while Load binds the top grid, so the binding's own selection and validation
    ''' events do not save or load detail lists.
    ''' </summary>
    Dim loadingData As Boolean

    ''' <summary>
    ''' Saves the config and all four lists in one pass as the form closes.
    ''' </summary>
    Private Sub frmPOS_Setup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        oPOS_Service.SaveRevenueCenters(revenueCenters)
        oPOS_Service.SaveAcctCodes(accountingCodes)
        oPOS_Service.SaveLocations(locations)
        oPOS_Service.SavePayCodes(paycodes)
        oPOS_Service.SaveConfig(config)
    End Sub

    Private Sub frmPOS_Setup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Binding the top grid raises SelectionChanged and RowValidating; with the flag set, both
        ' return without touching the service.
        loadingData = True
        SetupGridStyles(grdRevenueCenters)
        SetupGridStyles(grdAccountingCodes)
        SetupGridStyles(grdLocations)
        SetupGridStyles(grdPayCodes)
        LoadConfig()
        LoadRevenueCenters()
        loadingData = False
        ' The selection raised during binding was skipped, so it is replayed by hand to fill the
        ' detail grids for the first selected center.
        grdRevenueCenters_SelectionChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the config controls; their Validated handlers write edited values back into the same
    ''' config object.
    ''' </summary>
    Private Sub LoadConfig()
        config = oPOS_Service.GetConfig()
        txtRefresh.Text = config.Refresh.ToString
        nudNumColumns.Value = config.NumColumns
        txtItemExpire.Text = config.WarnAfterMins.ToString
        chkAllowCash.Checked = config.AllowCash
    End Sub

    ''' <summary>
    ''' Applies the shared header and cell colours to one grid; called once per grid before it is
    ''' bound.
    ''' </summary>
    Private Sub SetupGridStyles(ByVal grid As DataGridView)
        With grid
            .ColumnHeadersDefaultCellStyle.BackColor = GridHeaderBkgrColor
            .ColumnHeadersDefaultCellStyle.ForeColor = GridHeaderTextColor
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .BackColor = GridCellBkgrColor
            .ForeColor = GridTextColor
        End With
    End Sub

    Private Sub LoadRevenueCenters()
        ' The house-account list gets no blank entry, unlike the tip-account list below;
        ' RowValidating requires a positive house account on every active row.
        Dim houseAccountList As ArrayList = BuildComboArray("HouseAccount", "Description", "HouseAcctID", "HouseAcctCode", "", "GuestLedger=1", "HouseAcctCode", True)
        Dim accountingCodeList As ArrayList = BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode", "", "GuestLedger = 1 AND IsDebit = 1 AND AcctTypeID = 1 AND AcctRevTypeID = 6 AND TaxableTypeID = 0", "AcctCode", True)

        'allow blank or null entry
        accountingCodeList.Insert(0, New ComboArray("", 0))

        Dim houseAccountComboCol As New DataGridViewComboBoxColumn()
        Dim accountingCodeComboCol As New DataGridViewComboBoxColumn()

        ' Held in the field so the footer handlers and the close-time save work on the same items
        ' the grid edits.
        revenueCenters = oPOS_Service.GetRevenueCenters(0)

        Dim bindingSource As New BindingSource()
        bindingSource.DataSource = revenueCenters
        ' Lets the grid's new row create a new POS_RevenueCenter item in the list.
        bindingSource.AllowNew = True

        With grdRevenueCenters
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToAddRows = True
            ' Binding after clearing regenerates one column per item property. The two id columns
            ' are then replaced by combo columns with the same names and data properties, so
            ' lookups by name keep working.
            .Columns.Clear()
            .DataSource = bindingSource
            .Columns.Remove("HouseAcctID")
            .Columns.Remove("TipAcctCodeID")

            houseAccountComboCol.Name = "HouseAcctID"
            houseAccountComboCol.DataPropertyName = "HouseAcctID"
            houseAccountComboCol.DataSource = houseAccountList
            houseAccountComboCol.ValueMember = "ID"
            houseAccountComboCol.DisplayMember = "Description"
            ' The insert positions put the house account at index 2 and the tip account at index
            ' 6. The validating handlers read cells 2 and 7 by position, so moving these inserts
            ' changes what they check.
            .Columns.Insert(2, houseAccountComboCol)

            accountingCodeComboCol.Name = "TipAcctCodeID"
            accountingCodeComboCol.DataPropertyName = "TipAcctCodeID"
            accountingCodeComboCol.DataSource = accountingCodeList
            accountingCodeComboCol.ValueMember = "ID"
            accountingCodeComboCol.DisplayMember = "Description"
            .Columns.Insert(6, accountingCodeComboCol)

            .Columns("RevenueCenterID").Visible = False
            .Columns("RevenueCenterDescription").HeaderText = "Description"
            .Columns("HouseAcctID").HeaderText = "House Account"
            .Columns("LocationRequired").HeaderText = "Location Required"
            .Columns("TipAcctCodeID").HeaderText = "Tip Account"
            .Columns("TipPercent").HeaderText = "Tip Percent"
            .Columns("ReceiptFooter").Visible = False
            .Columns("Active").HeaderText = "Active"
            ' Hidden columns still exist, so CellValueChanged can set IsDirty through this column.
            .Columns("IsDirty").Visible = False

            .Columns("RevenueCenterDescription").Width = 235
            .Columns("HouseAcctID").Width = 225
            .Columns("LocationRequired").Width = 98
            .Columns("TipAcctCodeID").Width = 225
            .Columns("TipPercent").Width = 78
            .Columns("Active").Width = 68

            ' Two decimals are always shown: 15 displays as 15.00, 0.5 as 0.50.
            .Columns("TipPercent").DefaultCellStyle.Format = "#0.00"
            .Columns("TipPercent").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("TipPercent").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        ' Moving focus off the active box first raises its Leave and Validated events, so a value
        ' still being typed reaches config or the footer before FormClosing saves them.
        lblRefresh.Focus()
        Me.Close()
    End Sub

    Private Sub grdRevenueCenters_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles grdRevenueCenters.CellValidating
        ' Column 7 is treated as a check box: the check runs only when a checked cell is being
        ' unchecked. CancelEdit restores the tick and e.Cancel keeps the cell in edit, so a center
        ' with open tickets stays active.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 7 Then
            If sender.CurrentCell.Value AndAlso Not sender.CurrentCell.EditedFormattedValue Then
                If oPOS_Service.HasOpenTickets(sender.Rows(e.RowIndex).Cells("RevenueCenterID").Value) Then
                    MsgBox(m_sMsg_Revenue_Center_Has_Open_Tickets)
                    sender.CancelEdit()
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub grdAccountingCodes_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles grdAccountingCodes.CellValidating
        ' Column 2 is the item code. The check runs for a new, empty cell or when the typed text
        ' differs from the stored value, so leaving a cell unchanged does not query the service.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 2 Then
            If sender.CurrentCell.Value Is Nothing OrElse sender.CurrentCell.EditedFormattedValue <> sender.CurrentCell.Value Then
                Dim posAcctCodeId As Integer = 0

                ' A row not yet saved has no id, so 0 goes to the check with the center and the
                ' typed code.
                If grdAccountingCodes.Rows(e.RowIndex).Cells("POS_AcctCodeID").Value IsNot Nothing Then
                    posAcctCodeId = CType(grdAccountingCodes.Rows(e.RowIndex).Cells("POS_AcctCodeID").Value, Integer)
                End If


                If oPOS_Service.AcctCodeExists(revenueCenterID, posAcctCodeId, sender.CurrentCell.EditedFormattedValue) Then
                    MsgBox(m_sMsg_Item_Code_Already_Exists)
                    sender.CancelEdit()
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub grdRevenueCenters_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRevenueCenters.CellValueChanged, grdPayCodes.CellValueChanged, grdLocations.CellValueChanged, grdAccountingCodes.CellValueChanged
        ' A row typed into the new row stays its list's pending new item until its edit is ended,
        ' and Mono's grid cancels that item (the row and what was typed go) when it moves on to its
        ' next new row: the row is committed to its list as soon as a value reaches it.
        If e.RowIndex >= 0 Then DirectCast(sender.DataSource, BindingSource).EndEdit()
        If e.RowIndex >= 0 AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
            ' One handler serves all four grids, so every bound type must expose an IsDirty
            ' column. A row already marked is left alone: setting the flag raises this event
            ' again under Mono. The grid's new row is not marked: its item is saved as a new one
            ' anyway, and marking it raised this event without end under Mono.
            If Not True.Equals(sender.Rows(e.RowIndex).Cells("IsDirty").Value) Then sender.Rows(e.RowIndex).Cells("IsDirty").Value = True
        End If
    End Sub

    ''' <summary>
    ''' With this handler in place the grid shows no error dialog for a bad value, such as a combo
    ''' value missing from its list; the error is otherwise ignored.
    ''' </summary>
    Private Sub grdRevenueCenters_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles grdRevenueCenters.DataError, grdLocations.DataError, grdPayCodes.DataError, grdAccountingCodes.DataError
        e.Cancel = True
    End Sub

    Private Sub grdRevenueCenters_SelectionChanged(sender As Object, e As System.EventArgs) Handles grdRevenueCenters.SelectionChanged
        ' The lists of the center being left are saved before the new center's lists replace them;
        ' this and closing are the only saves of detail rows.
        If loadingData = False AndAlso grdRevenueCenters.SelectedRows.Count > 0 Then
            oPOS_Service.SaveAcctCodes(accountingCodes)
            oPOS_Service.SaveLocations(locations)
            oPOS_Service.SavePayCodes(paycodes)
            revenueCenterID = grdRevenueCenters.SelectedRows(0).Cells("RevenueCenterID").Value
            txtReceiptFooter.Text = ""
            txtReceiptFooter.Enabled = False
            ' The footer box is enabled only for a center found in the list with a positive id,
            ' since its text is written back to that item.
            If revenueCenterID > 0 Then
                For Each rc As POS_RevenueCenter In revenueCenters
                    If rc.RevenueCenterID = revenueCenterID Then
                        txtReceiptFooter.Text = rc.ReceiptFooter
                        txtReceiptFooter.Enabled = True
                        Exit For
                    End If
                Next
            End If
            ' Each loader reads revenueCenterID, which is set above, and rebuilds its grid from
            ' scratch.
            LoadAccountingCodes()
            LoadLocations()
            LoadPayCodes()
        Else
            revenueCenterID = 0
        End If
    End Sub

    Private Sub LoadAccountingCodes()
        ' The item-code account list gets a leading blank entry with ID 0, so an item code may be
        ' left without an account.
        Dim itemCodeList As ArrayList = BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode", "", "GuestLedger = 1 AND AcctRevTypeID = 6 AND IsDebit = 1 AND AcctTypeID = 1", "AcctCode", True)
        itemCodeList.Insert(0, New ComboArray("", 0))
        Dim acctCodeComboCol As New DataGridViewComboBoxColumn()

        accountingCodes = oPOS_Service.GetAcctCodes(revenueCenterID, 0, "")

        Dim bindingSource As New BindingSource()
        bindingSource.DataSource = accountingCodes
        bindingSource.AllowNew = True

        With grdAccountingCodes
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            ' Rows can be added only under a saved center; a 0 id would leave added rows
            ' unstamped.
            .AllowUserToAddRows = revenueCenterID > 0
            .Columns.Clear()
            .DataSource = bindingSource
            .Columns.Remove("AcctCodeID")
            'create combo box before setting up columns
            acctCodeComboCol.Name = "AcctCodeID"
            acctCodeComboCol.DataPropertyName = "AcctCodeID"
            acctCodeComboCol.DataSource = itemCodeList
            acctCodeComboCol.ValueMember = "ID"
            acctCodeComboCol.DisplayMember = "Description"
            .Columns.Insert(4, acctCodeComboCol)

            .Columns("POS_AcctCodeID").Visible = False
            .Columns("RevenueCenterID").Visible = False
            .Columns("POS_AcctCode").HeaderText = "Item Code"
            .Columns("POS_AcctCodeDescription").HeaderText = "Item Description"
            .Columns("AcctCodeID").HeaderText = "Account Code"
            .Columns("MonitorStatus").HeaderText = "Monitor Status"
            .Columns("BarCode").HeaderText = "Bar Code"
            .Columns("Price").HeaderText = "Price"
            .Columns("IsDebit").Visible = False
            .Columns("AcctPostingTypeID").Visible = False
            .Columns("IsDirty").Visible = False
            .Columns("Active").HeaderText = "Active"

            ' Typing stops at the limit: entering ABCDE as an item code leaves ABCD.
            DirectCast(.Columns("POS_AcctCode"), DataGridViewTextBoxColumn).MaxInputLength = 4
            DirectCast(.Columns("POS_AcctCodeDescription"), DataGridViewTextBoxColumn).MaxInputLength = 25

            .Columns("POS_AcctCode").Width = 70
            .Columns("POS_AcctCodeDescription").Width = 260
            .Columns("AcctCodeID").Width = 260
            .Columns("MonitorStatus").Width = 80
            .Columns("BarCode").Width = 101
            .Columns("Price").Width = 80
            .Columns("Active").Width = 75

            .Columns("Price").DefaultCellStyle.Format = "#0.00"
            .Columns("Price").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    Private Sub grdAccountingCodes_EditingControlShowing(sender As System.Object, e As DataGridViewEditingControlShowingEventArgs) Handles grdAccountingCodes.EditingControlShowing, grdRevenueCenters.EditingControlShowing
        If TypeOf (e.Control) Is ComboBox Then
            With DirectCast(e.Control, ComboBox)
                ' DropDownList allows only entries of the list; autocomplete moves the pick to the
                ' entry matching the typed letters.
                .DropDownStyle = ComboBoxStyle.DropDownList
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
                ' Mono's grid reads no value back from the list's text, so the cell's edit would not
                ' end and its row would not get the pick: the pick is taken into the row at once.
                RemoveHandler .SelectionChangeCommitted, AddressOf cboCell_SelectionChangeCommitted
                ' The grid reuses one combo editing control between cells, so removing first keeps
                ' a single subscription; otherwise each edit would add another and the pick would
                ' be written several times.
                AddHandler .SelectionChangeCommitted, AddressOf cboCell_SelectionChangeCommitted
            End With
        End If
    End Sub

    Private Sub cboCell_SelectionChangeCommitted(sender As Object, e As EventArgs)
        ' Writes the picked entry's ID, the list's ValueMember, straight into the cell. This
        ' raises CellValueChanged, which commits the row and marks it dirty. CancelEdit then ends
        ' the edit without the control writing its own value back.
        Dim grid As DataGridView = DirectCast(sender, DataGridViewComboBoxEditingControl).EditingControlDataGridView
        grid.CurrentCell.Value = DirectCast(sender, ComboBox).SelectedValue
        grid.CancelEdit()
    End Sub

    Private Sub grdRevenueCenters_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grdRevenueCenters.CellFormatting, grdAccountingCodes.CellFormatting
        ' A list column shows its entry's text for the cell's value (Mono's grid shows the value).
        If TypeOf sender.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn AndAlso e.Value IsNot Nothing Then
            ' IDs are compared as strings, so a cell value of 12 and an entry ID of "12" match and
            ' the cell shows that entry's description. If no entry matches, the cell shows blank.
            e.Value = CType(sender.Columns(e.ColumnIndex).DataSource, ArrayList).Cast(Of ComboArray)().Where(Function(c) CStr(c.ID) = CStr(e.Value)).Select(Function(c) c.Description).FirstOrDefault()
            e.FormattingApplied = True
        End If
    End Sub

    Private Sub grdAccountingCodes_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grdAccountingCodes.KeyDown, grdLocations.KeyDown, grdRevenueCenters.KeyDown
        ' Enter moves right to the next editable cell instead of down. SuppressKeyPress stops the
        ' grid's own Enter handling. The pay-code grid is not wired here.
        If e.KeyCode = Keys.Enter Then
            Dim x As Integer = sender.CurrentCell.RowIndex
            Dim y As Integer = sender.CurrentCell.ColumnIndex

            e.SuppressKeyPress = True
            FindNextCell(sender, x, y + 1)
        End If
    End Sub

    ''' <summary>
    ''' Example: from row 0, with column 4 hidden and column 5 read-only, a search starting at
    ''' column 4 lands on column 6; if row 0 has no such cell, row 1 is searched from column 0.
    ''' </summary>
    Private Sub FindNextCell(ByVal dgv As DataGridView, ByVal rowindex As Integer, ByVal columnindex As Integer)
        ' If no cell qualifies before the last row, the current cell does not change. A read-only
        ' or hidden cell advances the search by one column.
        While dgv.RowCount > rowindex
            While dgv.Columns.Count > columnindex
                If Not dgv.Rows(rowindex).Cells(columnindex).ReadOnly Then
                    If dgv.Rows(rowindex).Cells(columnindex).Visible Then
                        dgv.CurrentCell = dgv.Rows(rowindex).Cells(columnindex)
                        Return
                    Else
                        columnindex += 1
                    End If
                Else
                    columnindex += 1
                End If
            End While
            rowindex = rowindex + 1
            columnindex = 0
        End While
    End Sub

    ''' <summary>
    ''' Rows can be added only under a saved center. The header height is fixed at 66 pixels and
    ''' cannot be resized by the user.
    ''' </summary>
    Private Sub LoadLocations()
        locations = oPOS_Service.GetLocations(revenueCenterID, 0, False)

        Dim bindingSource As New BindingSource()
        bindingSource.DataSource = locations
        bindingSource.AllowNew = True

        With grdLocations
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToAddRows = revenueCenterID > 0
            .Columns.Clear()
            .DataSource = bindingSource
            .Columns("LocationID").Visible = False
            .Columns("RevenueCenterID").Visible = False
            .Columns("LocationDescription").HeaderText = "Description"
            .Columns("AllowMultipleTickets").HeaderText = "Allow Multiple Tickets"
            .Columns("IsDirty").Visible = False

            .Columns("LocationDescription").Width = 245
            .Columns("AllowMultipleTickets").Width = 90

            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersHeight = 66
        End With
    End Sub

    ''' <summary>
    ''' Rows cannot be added here, and the pay type is read-only, so the only edit is the Enabled
    ''' tick on each pay type returned for the center.
    ''' </summary>
    Private Sub LoadPayCodes()
        paycodes = oPOS_Service.GetPayCodes(revenueCenterID)

        Dim bindingSource As New BindingSource()
        bindingSource.DataSource = paycodes
        bindingSource.AllowNew = True

        With grdPayCodes
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToAddRows = False
            .Columns.Clear()
            .DataSource = bindingSource
            .Columns("POS_PayCodeID").Visible = False
            .Columns("RevenueCenterID").Visible = False
            .Columns("AcctPostingTypeID").Visible = False
            .Columns("AcctPostingType").HeaderText = "Pay Type"
            .Columns("Selected").HeaderText = "Enabled"
            .Columns("IsDirty").Visible = False

            .Columns("AcctPostingType").Width = 183
            .Columns("Selected").Width = 90

            .Columns("AcctPostingType").ReadOnly = True
        End With
    End Sub

    Private Sub grdLocations_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles grdLocations.UserAddedRow
        ' The rows added belong to the center shown. Under Mono the grid adds an empty row of its
        ' own as well, so the row typed in is not always the one before the new row: each added
        ' row without a center is stamped.
        locations.ForEach(Sub(l) If l.RevenueCenterID = 0 Then l.RevenueCenterID = revenueCenterID)
    End Sub

    Private Sub grdAccountingCodes_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles grdAccountingCodes.UserAddedRow
        ' Items created by the grid's new row have RevenueCenterID 0, the Integer default; each
        ' such item takes the selected center, as for locations.
        accountingCodes.ForEach(Sub(a) If a.RevenueCenterID = 0 Then a.RevenueCenterID = revenueCenterID)
    End Sub

    Private Sub txtRefresh_Validated(sender As Object, e As EventArgs) Handles txtRefresh.Validated
        ' Only non-empty numeric text is applied; other text stays in the box while config keeps
        ' its value. Text such as 12.5 passes IsNumeric and is rounded by the Integer conversion.
        If txtRefresh.Text <> "" AndAlso IsNumeric(txtRefresh.Text) Then
            ' IsDirty is set only when the value really changes.
            If CType(txtRefresh.Text, Integer) <> config.Refresh Then
                config.Refresh = CType(txtRefresh.Text, Integer)
                config.IsDirty = True
            End If
        End If
    End Sub

    Private Sub nudNumColumns_Validated(sender As Object, e As EventArgs) Handles nudNumColumns.Validated
        ' Reads the control's Text rather than its Value, with the same numeric test and change
        ' check as the refresh box.
        If nudNumColumns.Text <> "" AndAlso IsNumeric(nudNumColumns.Text) Then
            If CType(nudNumColumns.Text, Integer) <> config.NumColumns Then
                config.NumColumns = CType(nudNumColumns.Text, Integer)
                config.IsDirty = True
            End If
        End If
    End Sub

    Private Sub txtItemExpire_Validated(sender As Object, e As EventArgs) Handles txtItemExpire.Validated
        If txtItemExpire.Text <> "" AndAlso IsNumeric(txtItemExpire.Text) Then
            If CType(txtItemExpire.Text, Integer) <> config.WarnAfterMins Then
                config.WarnAfterMins = CType(txtItemExpire.Text, Integer)
                config.IsDirty = True
            End If
        End If
    End Sub

    Private Sub chkAllowCash_Validated(sender As Object, e As EventArgs) Handles chkAllowCash.Validated
        ' Runs when focus leaves the check box; the exit button moves focus first so a last change
        ' is not missed.
        If chkAllowCash.Checked <> config.AllowCash Then
            config.AllowCash = chkAllowCash.Checked
            config.IsDirty = True
        End If
    End Sub

    Private Sub txtReceiptFooter_Leave(sender As Object, e As EventArgs) Handles txtReceiptFooter.Leave
        ' The footer is written to the matching center and marked dirty on every leave, even when
        ' the text is unchanged.
        If revenueCenterID > 0 Then
            For Each rc As POS_RevenueCenter In revenueCenters
                If rc.RevenueCenterID = revenueCenterID Then
                    rc.ReceiptFooter = txtReceiptFooter.Text
                    rc.IsDirty = True
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub grdAccountingCodes_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles grdAccountingCodes.UserDeletingRow
        ' Deletion goes to the service at once, not at the next save. An item code still in use is
        ' refused and its row stays.
        If oPOS_Service.IsItemCodeUsed(e.Row.Cells("POS_AcctCodeID").Value) Then
            MsgBox(m_sMsg_Item_code_in_use)
            e.Cancel = True
        Else
            oPOS_Service.DeleteItemCode(e.Row.Cells("POS_AcctCodeID").Value)
        End If
    End Sub

    Private Sub grdRevenueCenters_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grdRevenueCenters.RowValidating
        If Not loadingData AndAlso e.RowIndex >= 0 Then
            ' An active row (cell 7 ticked) needs a positive house account in cell 2. A missing,
            ' empty or 0 value shows the message, keeps the row current and moves to the
            ' house-account cell. Inactive rows may have none.
            If grdRevenueCenters.Rows(e.RowIndex).Cells(7).Value AndAlso (grdRevenueCenters.Rows(e.RowIndex).Cells(2).Value Is Nothing OrElse grdRevenueCenters.Rows(e.RowIndex).Cells(2).Value.ToString.Length = 0 OrElse grdRevenueCenters.Rows(e.RowIndex).Cells(2).Value <= 0) Then
                MsgBox(m_sMsg_Must_Select_House_Account)
                e.Cancel = True
                grdRevenueCenters.CurrentCell = grdRevenueCenters.Rows(e.RowIndex).Cells(2)
            End If
        End If
    End Sub
End Class
