' Lists city-ledger invoice detail rows in a grid. The user can filter them by C/L account and
' date range, tick rows, and turn the ticked rows into printed invoices. ShowData loads the
' dataset, using a separate query when the country is Italy. SetFilter applies the account and
' date filter to the table's default view, and grdStyle then lays out the bound columns. A grid
' click toggles the SELECT column and copies the row's hidden IDs into public fields, and a
' double-click raises LoadCashDtl for the row's folio. Printing groups ticked rows by account into
' new invoices, logs and prints the invoice ID range, then reloads the form in the same order as
' Load.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmAccCLAcc_PriInv

    'Form Message
    Public m_sMsg_CL_ACCOUNT As String = "C/L ACCOUNT"
    ''' <summary>
    ''' Header captions that grdStyle writes into row 0 of the grid, column by column.
    ''' </summary>
    Public m_sMsg_DATE As String = "DATE"
    Public m_sMsg_CONF_Num As String = "CONF #"
    Public m_sMsg_ARRIVED As String = "ARRIVED"
    Public m_sMsg_DEPARTED As String = "DEPARTED"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_AMOUNT As String = "AMOUNT"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_SELECT As String = "SELECT"
    Public m_sMsg_ALL As String = "ALL"

    ''' <summary>
    ''' Set by fgrdAcc_PriInv_Click from hidden columns 14, 15 and 21 of the clicked row; each
    ''' becomes 0 when that cell is DBNull.
    ''' </summary>
    Public mResSubFolID, mGrpSubFolID, mHouseID As Integer
    ''' <summary>
    ''' Also set on each grid click: mCLID from hidden column 13 and mCLInvDetID from hidden column
    ''' 11, with mdecAmount from the AMOUNT column 8.
    ''' </summary>
    Public mCLInvDetID, mCLID As Integer
    Public mdecAmount As Decimal
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As BelroVan.Controls.CasFolioEventArgs)
    ''' <summary>
    ''' Raised by the grid double-click, only when a folio ID other than 0 was found for the row.
    ''' </summary>
    Public Event LoadCashDtl As LoadCashDetail
    ''' <summary>
    ''' True while the account combo is being rebuilt, so cboAccount_SelectedIndexChanged does not
    ''' run FillTextbox for the intermediate selections.
    ''' </summary>
    Private mblnInitCombo As Boolean
    Private marrPriInv, marrLanguage As ArrayList
    Private mdsMemPeriod As New DataSet
    Private mdsMember As New DataSet
    Private mdsAccounts As New DataSet
    Private mdsAllAcctPeriod As New DataSet
    Private mdsPriInv As New DataSet
    Private dv As DataView

    Protected Overridable Sub sbLoadCashDtl(ByVal e As BelroVan.Controls.CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    ''' <summary>
    ''' Collects the hidden detail IDs (column 11) of every row whose SELECT cell (column 10) is
    ''' ticked, starting at row 1 to skip the header; the list is empty when nothing is ticked.
    ''' </summary>
    Function CLInvoiceDetailIDs() As ArrayList
        Dim arrCLInvID As New ArrayList
        Dim i As Integer

        arrCLInvID.Clear()
        For i = 1 To fgrdAcc_PriInv.Rows.Count - 1
            If fgrdAcc_PriInv(i, 10) Then
                arrCLInvID.Add(CInt(fgrdAcc_PriInv(i, 11)))
            End If
        Next

        Return arrCLInvID
    End Function

    ''' <summary>
    ''' Loads the grid and the account list inside the mblnInitCombo guard, then fills the company
    ''' box once for the final combo value.
    ''' </summary>
    Private Sub frmAccCLAcc_PriInv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Globals.Translate.TranslateForm(Me)

        mblnInitCombo = True
        Call ShowData()
        Call FillupSelection()
        Call DropCbo()
        mblnInitCombo = False
        Call FillTextbox()


    End Sub

    ''' <summary>
    ''' Must run after the grid is bound, because the column indexes used here, up to 21, only exist
    ''' once the view's columns are in place.
    ''' </summary>
    Private Sub grdStyle()

        With Me.fgrdAcc_PriInv
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            With .GetCellRange(0, 1, 0, 13)
                .StyleNew.BackColor = Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Utility.GridHeaderTextColor
                .StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With

            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).StyleNew.WordWrap = True
            .Cols(0).Visible = False

            .Cols(1).Width = 95
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            .Cols(2).Width = 80
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(3).Width = 60
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(4).Width = 100
            .Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(5).Width = 100
            ' In Italy column 5 holds a document number instead of a departure date, so it gets no
            ' date format and is centred instead.
            If Not Globals.Country.IsItalyLocal Then
                .Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            Else
                .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End If

            .Cols(6).Width = 60
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(7).Width = 130
            .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(8).Width = 90
            .Cols(8).Format = "c"

            .Cols(9).Width = 60
            .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(10).Width = 55
            .Cols(10).DataType = GetType(System.Boolean)

            Dim intC As Integer
            ' Stops before the last column, so the SELECT column 10 is read-only as well; its tick
            ' is flipped only by fgrdAcc_PriInv_Click and btnSelAll_Click.
            For intC = 1 To .Cols.Count - 2
                .Cols(intC).AllowEditing = False
            Next

            ' Columns from 11 onward are the hidden ID and status values that the click,
            ' double-click and print handlers read.
            For intC = 11 To .Cols.Count - 1
                .Cols(intC).Visible = False
            Next

            .Item(0, 0) = String.Empty
            .Item(0, 1) = m_sMsg_CL_ACCOUNT
            .Item(0, 2) = m_sMsg_DATE
            .Item(0, 3) = m_sMsg_CONF_Num
            .Item(0, 4) = m_sMsg_ARRIVED
            If Globals.Country.IsItalyLocal Then
                .Item(0, 5) = "Doc #"
            Else
                .Item(0, 5) = m_sMsg_DEPARTED
            End If
            .Item(0, 6) = m_sMsg_ROOM
            .Item(0, 7) = m_sMsg_GUEST_NAME
            .Item(0, 8) = m_sMsg_AMOUNT
            .Item(0, 9) = m_sMsg_CLERK
            .Item(0, 10) = m_sMsg_SELECT

            ' A tall, wrapped header row leaves room for long translated captions.
            .Rows(0).Height = 70
            .Rows(0).StyleDisplay.WordWrap = True
        End With
    End Sub

    Private Sub fgrdAcc_PriInv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgrdAcc_PriInv.Click
        Dim intRow As Integer
        intRow = fgrdAcc_PriInv.RowSel
        If intRow > 0 Then
            ' Only a click that lands in the SELECT column toggles the tick; a click anywhere else
            ' in the row just updates the public ID fields below.
            If fgrdAcc_PriInv.MouseCol = 10 Then
                If fgrdAcc_PriInv(intRow, 10) = False Then
                    fgrdAcc_PriInv(intRow, 10) = True
                Else
                    fgrdAcc_PriInv(intRow, 10) = False
                End If
            End If

            If fgrdAcc_PriInv(intRow, 14) IsNot DBNull.Value Then
                mResSubFolID = fgrdAcc_PriInv(intRow, 14)
            Else
                mResSubFolID = 0
            End If

            If fgrdAcc_PriInv(intRow, 15) IsNot DBNull.Value Then
                mGrpSubFolID = fgrdAcc_PriInv(intRow, 15)
            Else
                mGrpSubFolID = 0
            End If

            If fgrdAcc_PriInv(intRow, 21) IsNot DBNull.Value Then
                mHouseID = fgrdAcc_PriInv(intRow, 21)
            Else
                mHouseID = 0
            End If
            mCLID = fgrdAcc_PriInv(intRow, 13)
            mCLInvDetID = fgrdAcc_PriInv(intRow, 11)
            mdecAmount = fgrdAcc_PriInv(intRow, 8)
        End If
    End Sub

    ''' <summary>
    ''' Picks the first non-null folio in a fixed order: reservation sub-folio (col 14), then group
    ''' master sub-folio (col 15), then non-cash house folio (col 21). Example: with col 14 DBNull
    ''' and col 15 = 37, FolioID is 37 and FolioType is GroupMasterSubFolio.
    ''' </summary>
    Private Sub fgrdAcc_PriInv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgrdAcc_PriInv.DoubleClick
        Dim intRow As Integer
        intRow = fgrdAcc_PriInv.RowSel
        If intRow > 0 Then
            Dim A As New BelroVan.Controls.CasFolioEventArgs
            If fgrdAcc_PriInv(intRow, 14) IsNot DBNull.Value Then
                A.FolioID = fgrdAcc_PriInv(intRow, 14)
                A.FolioType = BelroVan.Controls.CasFolioEventArgs.FolioTypes.GuestResSubFolio
            ElseIf fgrdAcc_PriInv(intRow, 15) IsNot DBNull.Value Then
                A.FolioID = fgrdAcc_PriInv(intRow, 15)
                A.FolioType = BelroVan.Controls.CasFolioEventArgs.FolioTypes.GroupMasterSubFolio
            ElseIf fgrdAcc_PriInv(intRow, 21) IsNot DBNull.Value Then
                A.FolioID = fgrdAcc_PriInv(intRow, 21)
                A.FolioType = BelroVan.Controls.CasFolioEventArgs.FolioTypes.NonCash
            End If
            A.FolioStatus = fgrdAcc_PriInv(intRow, 20)
            ' When none of the three folio columns held a value, FolioID is still 0 here and no
            ' event is raised.
            If A.FolioID <> 0 Then
                Call sbLoadCashDtl(A)
            End If
        End If
    End Sub

    Private Sub FillupSelection()
        ' The inserted ALL entry has ID 0, which SetFilter and FillTextbox both treat as "no
        ' account chosen".
        marrPriInv = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
        marrPriInv.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        With cboAccount
            .DataSource = marrPriInv
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
    End Sub

    ''' <summary>
    ''' Removing before adding keeps exactly one KeyDown handler even though this runs on every load
    ''' and after every print; removing a handler that was never added does nothing.
    ''' </summary>
    Private Sub DropCbo()
        RemoveHandler Me.cboAccount.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler Me.cboAccount.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub cboAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccount.SelectedIndexChanged
        If Not mblnInitCombo Then
            Call FillTextbox()
        End If
    End Sub

    Private Sub ClearDates()
        txtStartDate.Text = ""
        txtEndDate.Text = ""
    End Sub

    ''' <summary>
    ''' With ALL (0) selected the company box is blanked. Otherwise the account's company is read
    ''' back and bound to the text box.
    ''' </summary>
    Private Sub FillTextbox()
        If cboAccount.SelectedValue = 0 Then
            txtCompany.Text = ""
            Exit Sub
        End If

        mdsAccounts = CityLedger.GetPriInv_Acct(cboAccount.SelectedValue)

        ' Old bindings must be cleared first, because adding a second binding to the same Text
        ' property makes WinForms throw.
        txtCompany.DataBindings.Clear()
        txtCompany.DataBindings.Add(New Binding("Text", mdsAccounts.Tables("cityLedger"), "Company"))
    End Sub

    Private Sub cboAccount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccount.Leave
        'Use for Dropdown select to correct value
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboAccount)
        ' Re-runs the selection handler so the company box follows the value that autocomplete
        ' settled on; it still respects mblnInitCombo.
        Call cboAccount_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cboAccount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAccount.KeyUp
        'Use for Autocomplete
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboAccount, e)
    End Sub

    Private Sub cboAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccount.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboAccount)
    End Sub

    Private Sub cboAccount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccount.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboAccount)
    End Sub

    ''' <summary>
    ''' Reloads from the database on each call, filters the default view before binding it, and then
    ''' re-applies the column layout.
    ''' </summary>
    Public Sub ShowData()
        If Globals.Country.IsItalyLocal Then
            mdsPriInv = CityLedger.DsPriInvItaly()
        Else
            mdsPriInv = CityLedger.dsPriInv()
        End If
        Call SetFilter(mdsPriInv.Tables("CLInvoiceDetail").DefaultView)
        fgrdAcc_PriInv.DataSource = mdsPriInv.Tables("CLInvoiceDetail").DefaultView
        grdStyle()

    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter from the account combo and the two date boxes, joining the parts
    ''' that are present with AND. Example: account 12 with both dates gives "CLID = 12 AND Date
    ''' &gt;= #start 00:00:00# AND Date &lt;= #end 23:59:59#". With ALL and both boxes empty the
    ''' filter is "" and every row shows.
    ''' </summary>
    Private Sub SetFilter(ByRef dvFilter As DataView)
        Dim strS As String = ""
        If cboAccount.SelectedValue <> 0 Then
            strS = "CLID = " & cboAccount.SelectedValue
        End If

        If Trim(txtStartDate.Text) <> "" Then
            If strS <> "" Then strS &= " AND "
            ' The text is read with CDate in the current culture, which throws on text that is not
            ' a date. It is then written as MM/dd/yy in the invariant culture, because # literals
            ' in a filter expression are read in that culture.
            strS &= "Date >= #" & CDate(txtStartDate.Text).ToString("MM/dd/yy", System.Globalization.CultureInfo.InvariantCulture) & " 00:00:00#"
        End If

        If Trim(txtEndDate.Text) <> "" Then
            If strS <> "" Then strS &= " AND "
            ' Ending at 23:59:59 keeps rows from anywhere on the end day.
            strS &= "Date <= #" & CDate(txtEndDate.Text).ToString("MM/dd/yy", System.Globalization.CultureInfo.InvariantCulture) & " 23:59:59#"
        End If
        dvFilter.RowFilter = strS

    End Sub

    Private Sub btnPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub btnSelAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelAll.MouseEnter
        btnSelAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSelAll")
    End Sub

    Private Sub btnSelAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelAll.MouseLeave
        btnSelAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSelAll_g")
    End Sub

    ''' <summary>
    ''' Inverts each row's tick rather than ticking all of them. Example: two ticked rows and one
    ''' unticked row become two unticked rows and one ticked row.
    ''' </summary>
    Private Sub btnSelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelAll.Click
        Dim intC As Integer
        For intC = 1 To fgrdAcc_PriInv.Rows.Count - 1
            If fgrdAcc_PriInv(intC, 10) = False Then
                fgrdAcc_PriInv(intC, 10) = True
            Else
                fgrdAcc_PriInv(intC, 10) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Errors from reloading or filtering, such as an unparsable date, are shown in a message box
    ''' instead of escaping the handler.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Call ShowData()
            btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lets other code run the same reload path as the Refresh button, passing placeholder sender
    ''' and event arguments.
    ''' </summary>
    Public Sub RefreshForm()
        Call btnRefresh_Click(New Object, New EventArgs)
    End Sub

    Private Sub btnRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub btnRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    'ET-64: adds one new invoice number per C/L account for the selected items in the grid,
    '        instead of one new invoice number for each selected item
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Invoice IDs are tracked as a range: iFirstInvNo keeps the first new ID, and
        ' intNewInvoiceID ends up holding the last. Example: ticked rows for CLIDs 5, 5 and 9
        ' create invoices 101 and 102. The details get 101, 101 and 102, and 101 to 102 is logged
        ' and printed. If no row is ticked, both stay 0 and are still passed on.
        Try
            Dim Row As Integer
            Dim intNewInvoiceID, intCLID, iFirstInvNo As Integer
            intNewInvoiceID = 0
            intCLID = 0
            iFirstInvNo = 0

            'Sort the grid by CLID
            fgrdAcc_PriInv.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 13)

            ' Sorting first keeps each account's ticked rows next to each other, so a change of
            ' CLID between rows means a new account.
            For Row = 1 To fgrdAcc_PriInv.Rows.Count - 1
                'ET-64, only process the selected records
                If fgrdAcc_PriInv(Row, 10) = 1 Then
                    'if, during our loop, the CLID is different, add a new CLInvoice record
                    If intCLID <> fgrdAcc_PriInv(Row, 13) Then
                        'set the intCLID for comparison
                        intCLID = fgrdAcc_PriInv(Row, 13)

                        'retrieve the newly added CLInvoiceID
                        intNewInvoiceID = AddANewToCLInvoiceTbl()

                        'if our first invoice number has not been assigned, assign one.
                        If iFirstInvNo = 0 Then
                            iFirstInvNo = intNewInvoiceID
                        End If
                    End If

                    'Update the row in the detail table with the invoiceID
                    CityLedger.UpdateDetailWithInvoiceID(fgrdAcc_PriInv(Row, 11), intNewInvoiceID)
                End If
            Next

            'Add the First Invoice and Last Invoice to the Transaction Log table
            AddToCLTansLog(iFirstInvNo, intNewInvoiceID)

            ' The print form receives the start and end IDs of the invoices just created.
            Dim ofrmCLInvoice As New CLInvoice()
            ofrmCLInvoice.StartInvoiceID = iFirstInvNo
            ofrmCLInvoice.EndInvoiceID = intNewInvoiceID
            ofrmCLInvoice.ShowPrintDialog = True

            ofrmCLInvoice.ProcessInvoices(chkIncGuestFolio.Checked)

            ' Repeats the Load sequence so the grid and account list reflect the newly invoiced
            ' rows.
            mblnInitCombo = True
            Call ShowData()
            Call FillupSelection()
            Call DropCbo()
            mblnInitCombo = False
            Call FillTextbox()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both calendar buttons share this handler. The calendar's Left position records which date
    ''' box it is for, and Cal_DateSelected reads that position back.
    ''' </summary>
    Private Sub btnCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click, btnCal2.Click
        Cal.Top = 105
        Select Case CType(sender, Button).Name
            Case "btnCal1"
                Cal.Left = 250
                ' Preselects the box's current date when it holds one that can be parsed.
                If txtStartDate.Text <> "" AndAlso IsDate(txtStartDate.Text) Then
                    Cal.SelectionStart = CDate(txtStartDate.Text)
                End If
            Case "btnCal2"
                Cal.Left = 450
                If txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) Then
                    Cal.SelectionStart = CDate(txtEndDate.Text)
                End If
        End Select

        ' A second click on either button hides the calendar again.
        Cal.Visible = Not Cal.Visible
        If Cal.Visible Then Cal.BringToFront()
    End Sub

    Private Sub Cal_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal.DateSelected
        ' Left = 250 is the position set by btnCal1, so the start date box receives the date; any
        ' other position means the end date box.
        If Cal.Left = 250 Then
            ' The short date string in the current culture is what SetFilter later reads back with
            ' CDate.
            txtStartDate.Text = e.Start.ToShortDateString
        Else
            txtEndDate.Text = e.Start.ToShortDateString
        End If
        Cal.Visible = False
    End Sub

    ''' <summary>
    ''' Thin wrapper that returns what CityLedger.AddANewToCLInvoiceTbl returns; btnPrint_Click
    ''' treats it as the new invoice ID.
    ''' </summary>
    Private Function AddANewToCLInvoiceTbl() As Integer
        Return CityLedger.AddANewToCLInvoiceTbl
    End Function

    ''' <summary>
    ''' Passes the first and last invoice IDs of one print run straight to CityLedger.
    ''' </summary>
    Private Sub AddToCLTansLog(intStartID As Integer, intEndID As Integer)
        CityLedger.AddToCLTansLog(intStartID, intEndID)
    End Sub
End Class
