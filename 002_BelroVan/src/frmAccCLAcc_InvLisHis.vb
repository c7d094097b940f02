' Shows the invoice history of one city-ledger account. An account combo drives a date-filtered
' invoice grid, and clicking an invoice fills two lower grids with its detail lines and the
' payments applied to it. On load the invoice list is fetched for the global gCLID before the
' combo is built and set to that account, while mblnInitCombo guards the combo's selection
' handler. Later account changes reload the company box and invoice list and write the choice back
' to gCLID. Double-clicking a detail line raises LoadCashDtl with a folio id and type, and a
' shared calendar popup fills the two date boxes that SetFilter applies.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Data
Imports BelroVan.Business
Imports System.ComponentModel
Imports BelroVan.Controls

Public Class frmAccCLAcc_InvLisHis
    ''' <summary>
    ''' Public captions for the grid headers and the date validation messages; the grdStyle methods
    ''' read them each time they run, so a new value shows on the next restyle.
    ''' </summary>
    Public m_sMsg_DATE As String = "DATE"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_ACCOUNT_INFO As String = "ACCOUNT INFO"
    Public m_sMsg_AMOUNT As String = "AMOUNT"
    Public m_sMsg_INVOICE_Num As String = "INVOICE #"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_Please_Enter_Valid_Start_Date As String = "Please Enter Valid Start Date!"
    Public m_sMsg_Please_Enter_Valid_End_Date As String = "Please Enter Valid End Date!"
    Public m_sMsg_CONF_num As String = "CONF #"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"

    ''' <summary>
    ''' True only while Load fills and positions the account combo, so
    ''' cboAccount_SelectionChangeCommitted does not reload data during that setup.
    ''' </summary>
    Private mblnInitCombo As Boolean
    ''' <summary>
    ''' Combo data source built by FillupSelection, with a blank entry at index 0 whose ID is 0.
    ''' </summary>
    Private marrPayHis As ArrayList
    Private marrCLPayHis As ArrayList
    Private mdsMemPeriod As New DataSet
    Private mdsMember As New DataSet
    Private mdsAccounts As New DataSet
    Private mdsAccAll As New DataSet
    Private mdsAllAcctPeriod As New DataSet
    Private mdsHisInvDet As New DataSet
    Private mdsHisPayApp As New DataSet
    Private mintPaymentID As Integer
    ''' <summary>
    ''' Invoice ID of the last clicked invoice row, read from hidden column 5 of the invoice grid.
    ''' </summary>
    Private mintInvID As Integer

    ''' <summary>
    ''' Raises LoadCashDtl; being Overridable, a derived form can change how the folio request is
    ''' passed on.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' Order matters: the invoice list is loaded for gCLID first, then the combo is built and set
    ''' to the same ID under the guard flag. The company box is bound after the flag is cleared, and
    ''' the two lower grids are styled while still empty so their headers show before any invoice is
    ''' clicked.
    ''' </summary>
    Private Sub frmAccCLAcc_InvLisHis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Translate the form
        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

        mblnInitCombo = True
        ' The date boxes are normally empty at this point, so SetFilter clears the filter and
        ' every invoice of the account is listed.
        ShowData_1st(gCLID)
        FillupSelection()
        cboAccount.SelectedValue = gCLID
        ' Attaches ComboKeyDown once; calling DropCbo again would attach the handler a second
        ' time.
        DropCbo()
        mblnInitCombo = False
        
        FillTextbox()
        grdStyle_PayApp()
        grdStyle_InvDet()

        grdAccCLAcc_InvHis_PayApp.Focus()
    End Sub
    ''' <summary>
    ''' Lists the accounts for the combo and puts a blank item with ID 0 on top; FillTextbox and
    ''' ShowData_Acct treat 0 as no account and clear their output.
    ''' </summary>
    Private Sub FillupSelection()
        marrPayHis = BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        marrPayHis.Insert(0, New ComboArray("", 0))

        With cboAccount
            .DataSource = marrPayHis
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
    End Sub

    ''' <summary>
    ''' Also called directly from cboAccount_Leave. gCLID is updated only after the reload, so it
    ''' always matches the account the grids show.
    ''' </summary>
    Private Sub cboAccount_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccount.SelectionChangeCommitted
        If mblnInitCombo = False Then
            FillTextbox()
            ShowData_Acct()
            gCLID = cboAccount.SelectedValue
        End If
    End Sub

    Private Sub DropCbo()
        AddHandler cboAccount.KeyDown, AddressOf ComboKeyDown
    End Sub

    ''' <summary>
    ''' For ID 0 it only blanks the text; otherwise it fetches the account and rebinds txtCompany to
    ''' the Company column. Existing bindings are cleared first because WinForms rejects a second
    ''' binding on the same Text property.
    ''' </summary>
    Private Sub FillTextbox()
        If cboAccount.SelectedValue = 0 Then
            txtCompany.Text = ""
            Exit Sub
        End If

        ' mdsAccounts is shared with ShowData_Acct, which replaces it right after with the
        ' invoice-history dataset; the binding keeps its own reference to this table.
        mdsAccounts = CityLedger.GetPriInv_Acct(cboAccount.SelectedValue)

        txtCompany.DataBindings.Clear()
        txtCompany.DataBindings.Add(New Binding("Text", mdsAccounts.Tables("CityLedger"), _
                            "Company"))
    End Sub

    ''' <summary>
    ''' Reloads the invoice list for the combo's account, applies the date filter and empties both
    ''' lower grids, since no invoice is selected after a reload. For ID 0 all three grids are
    ''' unbound instead.
    ''' </summary>
    Private Sub ShowData_Acct()

        Dim intGrpID As Integer
        intGrpID = cboAccount.SelectedValue
        If intGrpID = 0 Then
            grdStyle()
            grdAccCLAcc_InvHis.DataSource = Nothing
            grdAccCLAcc_InvDetHis.DataSource = Nothing
            grdAccCLAcc_InvHis_PayApp.DataSource = Nothing
            Exit Sub
        End If

        mdsAccounts = CityLedger.GetCLInvLisHis_Acct(intGrpID)

        Dim dvPayHis As DataView
        dvPayHis = mdsAccounts.Tables("InvHis").DefaultView
        SetFilter(dvPayHis)
        ' Binds the same DefaultView that SetFilter just filtered, so only rows in the date range
        ' appear.
        grdAccCLAcc_InvHis.DataSource = mdsAccounts.Tables("InvHis").DefaultView
        ' Styling runs after binding because binding rebuilds the columns from the table, which
        ' resets widths, formats and captions.
        grdStyle()
        grdAccCLAcc_InvDetHis.DataSource = Nothing
        grdAccCLAcc_InvHis_PayApp.DataSource = Nothing

    End Sub
    ''' <summary>
    ''' Same steps as ShowData_Acct but for an ID passed in. It does not check for 0 and runs at
    ''' load before the combo exists; the parameter shadows the global gCLID.
    ''' </summary>
    Private Sub ShowData_1st(ByVal gCLID As Integer)


        mdsAccounts = CityLedger.GetCLInvLisHis_Acct(gCLID)

        Dim dvPayHis As DataView
        dvPayHis = mdsAccounts.Tables("InvHis").DefaultView
        SetFilter(dvPayHis)
        grdAccCLAcc_InvHis.DataSource = mdsAccounts.Tables("InvHis").DefaultView
        grdStyle()
        grdAccCLAcc_InvDetHis.DataSource = Nothing
        grdAccCLAcc_InvHis_PayApp.DataSource = Nothing

    End Sub
    ''' <summary>
    ''' Filters only when both boxes hold valid dates; if either is empty or invalid the filter is
    ''' cleared, so a one-sided range is not possible.
    ''' </summary>
    Private Sub SetFilter(ByRef dvPayHis As DataView)

        If txtStartDate.Text <> "" AndAlso IsDate(txtStartDate.Text) _
            AndAlso txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) Then
            ' Dates are written as MM/dd/yy in the invariant culture because DataView filter
            ' literals between # are read month first. The 00:00:00 and 23:59:59 times make both
            ' end days count in full.
            dvPayHis.RowFilter = "Date >= #" & CDate(txtStartDate.Text).ToString("MM/dd/yy", System.Globalization.CultureInfo.InvariantCulture) & " 00:00:00#" _
                    & " And Date <= #" & CDate(txtEndDate.Text).ToString("MM/dd/yy", System.Globalization.CultureInfo.InvariantCulture) & " 23:59:59#"
        Else
            dvPayHis.RowFilter = ""
        End If
    End Sub

    ''' <summary>
    ''' Styles the invoice grid: columns 1 to 4 are shown with captions, while column 0 and every
    ''' column from 5 on are hidden.
    ''' </summary>
    Private Sub grdStyle()

        With grdAccCLAcc_InvHis

            'empty area
            .Styles.EmptyArea.BackColor = GridBkgrColor

            'header
            Dim crHeader As CellRange = grdAccCLAcc_InvHis.GetCellRange(0, 1, 0, 4)
            With crHeader
                .StyleNew.BackColor = GridHeaderBkgrColor
                .StyleNew.ForeColor = GridHeaderTextColor
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With

            'col 0 
            With .Cols(0)
                .StyleNew.BackColor = GridFrozenColColor
                .StyleNew.WordWrap = True
                .Visible = False
            End With

            'col 1 
            With .Cols(1)
                .Width = 90
                .Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
                .TextAlign = TextAlignEnum.LeftCenter
                .AllowEditing = False
            End With

            'col 2
            With .Cols(2)
                .Width = 65
                .TextAlign = TextAlignEnum.CenterCenter
            End With

            'col 3 
            With .Cols(3)
                .Width = 95
                .Format = "C"
            End With

            'col 4
            With .Cols(4)
                .AllowEditing = False
                .Width = 55
                .TextAlign = TextAlignEnum.CenterCenter
            End With

            'other col
            For i As Integer = 5 To .Cols.Count - 1
                ' Hidden columns keep their data; the click handler still reads the invoice ID
                ' from column 5.
                .Cols(i).Visible = False
            Next i

            grdAccCLAcc_InvHis(0, 0) = ""
            grdAccCLAcc_InvHis(0, 1) = m_sMsg_DATE
            grdAccCLAcc_InvHis(0, 2) = m_sMsg_INVOICE_Num
            grdAccCLAcc_InvHis(0, 3) = m_sMsg_AMOUNT
            grdAccCLAcc_InvHis(0, 4) = m_sMsg_CLERK

            .Rows(0).Height = 40

        End With

    End Sub
    ''' <summary>
    ''' Styles the payments-applied grid. Unlike the other two grids, no loop hides columns past 4,
    ''' so any extra columns the query returns stay visible.
    ''' </summary>
    Private Sub grdStyle_PayApp()

        With grdAccCLAcc_InvHis_PayApp

            'empty area
            .Styles.EmptyArea.BackColor = GridBkgrColor

            'header
            Dim crHeader As CellRange = grdAccCLAcc_InvHis_PayApp.GetCellRange(0, 1, 0, 4)
            With crHeader
                .StyleNew.BackColor = GridHeaderBkgrColor
                .StyleNew.ForeColor = GridHeaderTextColor
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With

            'col 0 
            With .Cols(0)
                .StyleNew.BackColor = GridFrozenColColor
                .StyleNew.WordWrap = True
                .Visible = False
            End With

            'col 1 
            With .Cols(1)
                .Width = 94
                .AllowEditing = False
            End With

            'col 2
            With .Cols(2)
                .Width = 110
                .TextAlign = TextAlignEnum.CenterCenter
            End With

            'col 3 
            With .Cols(3)
                .Width = 138
                .TextAlign = TextAlignEnum.CenterCenter
            End With

            'col 4
            With .Cols(4)
                .Width = 82
                .Format = "C"
            End With

            grdAccCLAcc_InvHis_PayApp(0, 0) = ""
            grdAccCLAcc_InvHis_PayApp(0, 1) = m_sMsg_DATE
            grdAccCLAcc_InvHis_PayApp(0, 2) = m_sMsg_TYPE
            grdAccCLAcc_InvHis_PayApp(0, 3) = m_sMsg_ACCOUNT_INFO
            grdAccCLAcc_InvHis_PayApp(0, 4) = m_sMsg_AMOUNT

            .Rows(0).Height = 30

        End With

    End Sub
    ''' <summary>
    ''' Styles the invoice detail grid. Column 3 is hidden and has no caption, and columns 6 onward
    ''' are hidden but still read by the double-click handler at columns 7, 9, 10 and 11.
    ''' </summary>
    Private Sub grdStyle_InvDet()

        With grdAccCLAcc_InvDetHis

            'empty area
            .Styles.EmptyArea.BackColor = GridBkgrColor

            'header
            Dim crHeader As CellRange = grdAccCLAcc_InvDetHis.GetCellRange(0, 1, 0, 5)
            With crHeader
                .StyleNew.BackColor = GridHeaderBkgrColor
                .StyleNew.ForeColor = GridHeaderTextColor
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With

            'col 0 
            With .Cols(0)
                .StyleNew.BackColor = GridFrozenColColor
                .StyleNew.WordWrap = True
                .Visible = False
            End With

            'col 1 
            With .Cols(1)
                .Width = 80
                .Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
                .AllowEditing = False
            End With

            'col 2
            With .Cols(2)
                .Width = 130
                .TextAlign = TextAlignEnum.CenterCenter
                .AllowEditing = False
            End With

            'Col 3
            .Cols(3).Visible = False


            'col 4
            With .Cols(4)
                .Width = 143
                .TextAlign = TextAlignEnum.LeftCenter
            End With

            'col 5
            With .Cols(5)
                .Format = "C"
                .AllowEditing = False
                .Width = 75
            End With

            'other col
            For i As Integer = 6 To .Cols.Count - 1
                .Cols(i).Visible = False
            Next i

            grdAccCLAcc_InvDetHis(0, 0) = ""
            grdAccCLAcc_InvDetHis(0, 1) = m_sMsg_DATE
            grdAccCLAcc_InvDetHis(0, 2) = m_sMsg_CONF_num
            grdAccCLAcc_InvDetHis(0, 4) = m_sMsg_GUEST_NAME
            grdAccCLAcc_InvDetHis(0, 5) = m_sMsg_AMOUNT

            .Rows(0).Height = 40

        End With

    End Sub
    ''' <summary>
    ''' Row 0 is the header, so only data rows act. The selection covers the visible columns 1 to 4.
    ''' The invoice ID is passed to the MDI parent, which must be a frmAccounting or the CType cast
    ''' throws. Both lower grids are then rebound and restyled, because rebinding resets their
    ''' columns.
    ''' </summary>
    Private Sub grdAccCLAcc_InvHis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAccCLAcc_InvHis.Click

        Dim rowidx As Integer = grdAccCLAcc_InvHis.Row

        If rowidx > 0 Then

            grdAccCLAcc_InvHis.Select(grdAccCLAcc_InvHis.Row, 1, grdAccCLAcc_InvHis.Row, 4)

            mintInvID = grdAccCLAcc_InvHis(grdAccCLAcc_InvHis.Row, 5)

            CType(Me.MdiParent, frmAccounting).InvoiceID = mintInvID

            mdsHisInvDet = CityLedger.GetCLInvLisHis_InvDet(mintInvID)
            grdAccCLAcc_InvDetHis.DataSource = mdsHisInvDet.Tables("InvLisHis_InvDet").DefaultView

            mdsHisPayApp = CityLedger.GetCLInvLisHis_PayApplied(mintInvID)
            grdAccCLAcc_InvHis_PayApp.DataSource = mdsHisPayApp.Tables("InvLisHis_PayApp").DefaultView

            grdStyle_PayApp()
            grdStyle_InvDet()

        End If
    End Sub

    ''' <summary>
    ''' Takes the first non-null ID among columns 7, 10 and 11, which give FolioType 1, 2 and 3. For
    ''' example, a row with column 7 null and column 10 set sends that ID with type 2. Status always
    ''' comes from column 9, and the event is raised only when the ID is nonzero.
    ''' </summary>
    Private Sub grdAccCLAcc_InvDetHis_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAccCLAcc_InvDetHis.DoubleClick
        If grdAccCLAcc_InvDetHis.Row > 0 Then
            Dim e1 As New CasFolioEventArgs
            With grdAccCLAcc_InvDetHis
                Dim intRdx As Integer = .Row
                If .Item(intRdx, 7) IsNot System.DBNull.Value Then
                    e1.FolioID = .Item(intRdx, 7)
                    e1.FolioType = 1
                ElseIf .Item(intRdx, 10) IsNot System.DBNull.Value Then
                    e1.FolioID = .Item(intRdx, 10)
                    e1.FolioType = 2
                ElseIf .Item(intRdx, 11) IsNot System.DBNull.Value Then
                    e1.FolioID = .Item(intRdx, 11)
                    e1.FolioType = 3
                End If
                e1.FolioStatus = .Item(intRdx, 9)
            End With

            If e1.FolioID <> 0 Then
                sbLoadCashDtl(e1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hover swaps to the B image; MouseLeave restores the G image that Load also sets.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")

    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub

    ''' <summary>
    ''' Refresh reruns ShowData_Acct so the current date boxes take effect; any failure is shown in
    ''' a message box instead of being thrown.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Try

            ShowData_Acct()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#Region "Calender"

    ''' <summary>
    ''' Both calendar buttons share this handler. Cal.Left records which box the calendar serves
    ''' (180 for start, 330 for end), and Cal_DateSelected reads it back. Each click toggles
    ''' visibility, and the selection is preset from the boxes or else from the accounting date.
    ''' </summary>
    Private Sub btnCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCal1.Click, btnCal2.Click
        Dim strName As String
        Cal.Top = 100
        strName = CType(sender, Button).Name
        ' Option Compare Text makes this name comparison case-insensitive.
        If strName = "btnCal1" Then
            Cal.Left = 180
        ElseIf strName = "btnCal2" Then
            Cal.Left = 330
        End If
        Cal.Visible = Not Cal.Visible
        If txtStartDate.Text <> "" AndAlso IsDate(txtStartDate.Text) Then
            Cal.SelectionStart = CDate(txtStartDate.Text)
        Else
            Cal.SelectionStart = AccountingTimeStamp().Date
        End If
        If txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) Then
            Cal.SelectionEnd = CDate(txtEndDate.Text)
        Else
            Cal.SelectionEnd = AccountingTimeStamp().Date
        End If
        Cal.TodayDate = AccountingTimeStamp().Date
        If Cal.Visible Then
            Cal.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' A single day goes only to the box that matches Cal.Left; for example, with Left at 330 only
    ''' txtEndDate changes. A dragged range fills both boxes. The calendar hides in either case.
    ''' </summary>
    Private Sub Cal_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal.DateSelected
        If e.Start = e.End Then
            Select Case Cal.Left
                Case 180
                    txtStartDate.Text = e.Start
                Case 330
                    txtEndDate.Text = e.End
            End Select
        Else
            txtStartDate.Text = e.Start
            txtEndDate.Text = e.End
        End If
        Cal.Visible = False
    End Sub

    ''' <summary>
    ''' An empty box is accepted and means no filter; an invalid date cancels validation, so focus
    ''' stays in the box until it is fixed or cleared.
    ''' </summary>
    Private Sub txtStartDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating
        If txtStartDate.Text <> "" AndAlso Not IsDate(txtStartDate.Text) Then
            MsgBox(m_sMsg_Please_Enter_Valid_Start_Date)
            e.Cancel = True
        End If
    End Sub

    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        If txtEndDate.Text <> "" AndAlso Not IsDate(txtEndDate.Text) Then
            MsgBox(m_sMsg_Please_Enter_Valid_End_Date)
            e.Cancel = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Runs the shared autocomplete on each key release so typed text selects a matching account.
    ''' </summary>
    Private Sub cboAccount_KeyUp(sender As Object, e As KeyEventArgs) Handles cboAccount.KeyUp
        Call AutoCompleteCombo_KeyUp(cboAccount, e)
    End Sub

    ''' <summary>
    ''' After autocomplete settles the selection, the commit handler is called directly, so the
    ''' grids reload each time focus leaves the combo, even if the account is unchanged.
    ''' </summary>
    Private Sub cboAccount_Leave(sender As Object, e As EventArgs) Handles cboAccount.Leave
        Call AutoCompleteCombo_Leave(cboAccount)
        cboAccount_SelectionChangeCommitted(sender, e)
    End Sub

    ''' <summary>
    ''' Signature of the LoadCashDtl event; receivers get this form as sender and the folio ID, type
    ''' and status.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)
End Class
