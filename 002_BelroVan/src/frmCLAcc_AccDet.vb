' Shows one city-ledger account: an account combo, the company name, the account's invoices, the
' detail and payment lines of the chosen invoice, and current/30/60/90-day aging totals. Setting
' CLID runs a full load. After that, the combo's commit and Leave handlers reload the form for the
' newly chosen account and clear the two lower grids. Clicking an invoice row fills the detail and
' payment grids and passes the invoice ID to the MDI parent. The global gCLID and the yeahGo flag
' are shared between the property and the handlers. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Public Class frmCLAcc_AccDet
    ''' <summary>
    ''' Raised through ChildFormRaiseEvent with this form as the sender.
    ''' </summary>
    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As System.EventArgs)
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub
    ''' <summary>
    ''' Raised by BeOpened, carrying the CLID currently selected in the account combo.
    ''' </summary>
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub
    ''' <summary>
    ''' Raises LoadCashDtl. It is called from the detail grid's double-click once a folio has been
    ''' identified.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As Controls.CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub
    Public Event LoadCashDtl As LoadCashDetail
    ''' <summary>
    ''' Handler signature for LoadCashDtl. Listeners receive the folio ID, type, status and, for
    ''' type 3, a date string.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As Controls.CasFolioEventArgs)

    ' used to store a single message in mutiple languages
    Public m_sMsg_DATE As String = "DATE"
    ''' <summary>
    ''' Besides being column captions in the three grdStyle methods, m_sMsg_Not_Invoiced_Yet is also
    ''' compared against txtBal.Text in GettheCreditOfIt, and m_sMsg_UnApply_Invoice is the
    ''' confirmation caption and the mod-detail description.
    ''' </summary>
    Public m_sMsg_INV_Num As String = "INV. #"
    Public m_sMsg_AMOUNT As String = "AMOUNT"
    Public m_sMsg_PAYMENT As String = "PAYMENT"
    Public m_sMsg_BALANCE As String = "BALANCE"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_CONFNum As String = "CONF#"
    Public m_sMsg_ROOM_Num As String = "ROOM #"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_ACCOUNT_INFO As String = "ACCOUNT INFO"
    Public m_sMsg_Not_Invoiced_Yet As String = "Not Invoiced Yet"
    Public m_sMsg_UnApply_Invoice As String = "UnApply Invoice"

    ' Tracking Flag
    Private yeahGo As Boolean

    ' dataset to store
    Private mdsCLAcct As New DataSet
    ''' <summary>
    ''' Replaced on every OpenIt, ShowData or ShowData2nd call. Its "CLInvoice" table's DefaultView
    ''' is what grdAcc_AccDet_Inv shows.
    ''' </summary>
    Private mdsInvoices As New DataSet
    Private mds1stInvoice As New DataSet
    Private mds2ndInvoice As New DataSet
    ''' <summary>
    ''' Detail and payment datasets for the invoice last clicked, refilled by ShowDet and ShowPay.
    ''' </summary>
    Private mdsInvDet As New DataSet
    Private mdsInvPay As New DataSet
    Private mdsAgiCre As New DataSet
    ''' <summary>
    ''' Built by Utility.BuildComboArray and bound to cboAccNum with "Description" as the display
    ''' member and "ID" as the value member.
    ''' </summary>
    Private marrCLAcct As ArrayList

    ' used to store data for dataview grid binding 
    Private mvwInvDet As New DataView
    Private mvwInvPay As New DataView

    'useful variable
    Dim intCLID As Integer
    ''' <summary>
    ''' intCLID is shared scratch. PopuAgeStaTxtBoxes sets it from the combo, and the invoice click
    ''' and UnApplyInvoice set it from column 1 of the selected invoice row.
    ''' </summary>
    Dim mCboID As Integer

    '20081128 grab them old gCLID
    Dim oldgCLID As Integer
    'add 20081023
    Dim intInvID As Integer
    ''' <summary>
    ''' View over the aging list, filtered to one CLID by GettheCreditOfIt and bound to grdAging.
    ''' </summary>
    Dim dv As DataView
    ''' <summary>
    ''' Set on Load. It decides whether the invoice grid shows column 3 or column 4, and whether
    ''' unapplying an invoice writes an extra "Document # Cleared" record.
    ''' </summary>
    Private isItalyLocal As Boolean = False

    ''' <summary>
    ''' Get returns the global gCLID. Set runs the full load in a fixed order: rebuild the combo
    ''' list, select the value, bind the company text, load the invoice grid, then compute aging.
    ''' </summary>
    Public Property CLID() As Integer
        Get
            CLID = gCLID
        End Get
        Set(ByVal Value As Integer)
            ' While yeahGo is True, cboAccNum_SelectionChangeCommitted skips its reload, so a
            ' selection made during this load does not trigger a second load.
            yeahGo = True
            '20081128 so grab them old gCLID
            gCLID = Value
            ' The list must be rebuilt before SelectedValue is assigned, otherwise the new account
            ' may not be in the combo's data source.
            FillupSelection()
            cboAccNum.SelectedValue = gCLID
            ' Load txtCLAcct
            FillTextbox()
            'separated out open function and tell opens the City Ledger Account & Detail 20100513
            OpenIt(gCLID)
            ' PopuAgeStaTxtBoxes reads cboAccNum.SelectedValue, not gCLID. It therefore has to run
            ' after the combo selection above.
            PopuAgeStaTxtBoxes()
            yeahGo = False
            ' Recorded only after the full load.
            oldgCLID = gCLID
        End Set
    End Property

    ''' <summary>
    ''' Translates the form, records the country flag, and styles the empty detail and payment grids
    ''' so their headers show before any invoice is clicked.
    ''' </summary>
    Private Sub frmCLAcc_AccDet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' CCE Related
        isItalyLocal = Globals.Country.IsItalyLocal()
        ' Starts with the "_G" image. The MouseEnter and MouseLeave handlers swap between "_B" and
        ' "_G".
        btnVoidAdjust.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdjVoids_G")
        yeahGo = True
        grdStyle_Det()
        grdStyle_Pay()
        yeahGo = False
    End Sub

    Private Sub FillTextbox()
        ' Bindings are cleared first because WinForms refuses a second binding to the same Text
        ' property. The box shows the Company column of the "CityLedger" table.
        mdsCLAcct = CityLedger.GetPriInv_Acct(gCLID)

        txtCLAcct.DataBindings.Clear()
        txtCLAcct.DataBindings.Add(New Binding("Text", mdsCLAcct.Tables("CityLedger"), "Company"))
    End Sub

    Private Sub FillTextbox_2ndSelected()
        ' Same as FillTextbox, except the account comes from the combo's current value instead of
        ' gCLID.
        mdsCLAcct = CityLedger.GetPriInv_Acct(cboAccNum.SelectedValue)

        txtCLAcct.DataBindings.Clear()
        txtCLAcct.DataBindings.Add(New Binding("Text", mdsCLAcct.Tables("CityLedger"), "Company"))
    End Sub

    Private Sub ClearAllTextBoxes()
        txtCur.Text = ""
        txt30.Text = ""
        txt60.Text = ""
        txt90.Text = ""
        txtBal.Text = ""
    End Sub

    ''' <summary>
    ''' Fetches the invoice summary from the default date up to the accounting date's Date part and
    ''' writes row 0's four aging buckets as currency. The balance is their sum. Example: 100, 50, 0
    ''' and 25 become $100.00, $50.00, $0.00 and $25.00 in en-US, and txtBal shows $175.00.
    ''' </summary>
    Private Sub PopuAgeStaTxtBoxes()
        Dim aging_Summary As DataTable

        ' clear the text
        ClearAllTextBoxes()

        ' capture the current selection of the cbo
        intCLID = cboAccNum.SelectedValue

        ' Uses the aging base supplied by CityLedger.GetAgingBase. The account comes from intCLID,
        ' just set from the combo.
        aging_Summary = Reports.CityLedgerInvoiceSummary(intCLID, Globals.VM_Date.gdatDefaultDate, Utility.AccountingTimeStamp.Date, CityLedger.GetAgingBase)

        ' determine if there is anything to show
        If aging_Summary.Rows.Count > 0 Then


            txtCur.Text = Format(aging_Summary.Rows(0).Item("CurrentTo30"), "C")
            txt30.Text = Format(aging_Summary.Rows(0).Item("ThirtyToSixty"), "C")
            txt60.Text = Format(aging_Summary.Rows(0).Item("SixtyToNinety"), "C")
            txt90.Text = Format(aging_Summary.Rows(0).Item("NinetyPlus"), "C")
        Else : txtCur.Text = ""
            txt30.Text = ""
            txt60.Text = ""
            txt90.Text = ""
        End If

        ' With no summary row the boxes are blank. Assigning the integer 0 turns them into "0" so
        ' the CDec sum below has text it can convert.
        If txtCur.Text = "" Then txtCur.Text = 0
        If txt30.Text = "" Then txt30.Text = 0
        If txt60.Text = "" Then txt60.Text = 0
        If txt90.Text = "" Then txt90.Text = 0


        ' CDec converts the currency-formatted text back to Decimal before adding, then Format "C"
        ' formats the total again.
        txtBal.Text = Format(CDec(txtCur.Text) + CDec(txt30.Text) + CDec(txt60.Text) + CDec(txt90.Text), "C")

    End Sub
    ''' <summary>
    ''' Loads the full aging list, filters it to the combo's CLID and binds it to grdAging. Debit
    ''' sums column 5 over every row, while Credit holds column 6 of the last row read. Credit minus
    ''' Debit goes to IntoTxtCur. Example: debits 100 and 50 with credits 0 and 30 give Debit 150,
    ''' Credit 30 and a value of -120.
    ''' </summary>
    Private Sub GettheCreditOfIt()
        Dim CLID As Integer = cboAccNum.SelectedValue
        Dim sCondition As Object
        Dim Debit As Decimal
        Dim Credit As Decimal
        Dim currentBal As Decimal
        Dim i As Integer

        mdsAgiCre = CityLedger.GetCLPriSta_AccList_Aging()

        dv = New DataView(mdsAgiCre.Tables("CLPriSta_AccList"))

        ' The CLID is put in quotes in the filter expression, so ADO.NET compares it as a string
        ' literal against the CLID column.
        sCondition = "CLID = '" & CLID & "'"
        dv.RowFilter = sCondition

        With grdAging
            .DataSource = dv

            ' loop through each transactions
            For i = 1 To .Rows.Count - 1
                Debit += .Item(i, 5)
                ' A null credit cell is written back into the grid as 0 before being read.
                If .Item(i, 6) Is System.DBNull.Value Then
                    .Item(i, 6) = 0
                    Credit = .Item(i, 6)
                Else
                    Credit = .Item(i, 6)
                End If
                ' compute the balance
                If .Item(i, 3) Is System.DBNull.Value Then
                    txtBal.BackColor = Drawing.Color.Yellow
                    txtBal.ForeColor = Drawing.Color.DarkRed
                    txtBal.Text = m_sMsg_Not_Invoiced_Yet
                Else
                    ' Do the calculation here
                    If txtBal.Text <> "" And txtBal.Text <> m_sMsg_Not_Invoiced_Yet Then
                        txtBal.BackColor = Drawing.Color.Yellow
                        txtBal.ForeColor = Drawing.Color.DarkRed
                        txtBal.Text = FormatCurrency(txtBal.Text, , , True, True)
                    End If
                End If
            Next i

        End With
        currentBal = Credit - Debit
        Call IntoTxtCur(currentBal)
    End Sub

    ''' <summary>
    ''' Writes the value into the first non-empty aging box, checked in the order current, 30, 60,
    ''' 90. A non-negative value is shown as currency with a "(C)" suffix. A negative value stays
    ''' unformatted in red. Example: -120 into a non-empty txtCur shows "-120" in red.
    ''' </summary>
    Private Sub IntoTxtCur(ByVal Credit As Decimal)


        ' The text is blanked and then assigned the raw Decimal, so the currency formatting below
        ' starts from the plain number.
        If txtCur.Text <> "" Then
            txtCur.Text = ""
            txtCur.Text = Credit
            txtCur.BackColor = Drawing.Color.MintCream
            txtCur.ForeColor = Drawing.Color.MediumBlue
            If Credit < 0 Then
                txtCur.ForeColor = Drawing.Color.Red
            Else : txtCur.Text = FormatCurrency(txtCur.Text, , , True, True) & "(C)"
            End If

        ElseIf txt30.Text <> "" Then
            txt30.Text = ""
            txt30.Text = Credit
            txt30.BackColor = Drawing.Color.MintCream
            txt30.ForeColor = Drawing.Color.MediumBlue
            If Credit < 0 Then
                txt30.ForeColor = Drawing.Color.Red
            Else : txt30.Text = FormatCurrency(txt30.Text, , , True, True) & "(C)"
            End If

        ElseIf txt60.Text <> "" Then
            txt60.Text = ""
            txt60.Text = Credit
            txt60.BackColor = Drawing.Color.MintCream
            txt60.ForeColor = Drawing.Color.MediumBlue
            If Credit < 0 Then
                txt60.ForeColor = Drawing.Color.Red
            Else : txt60.Text = FormatCurrency(txt60.Text, , , True, True) & "(C)"
            End If

        ElseIf txt90.Text <> "" Then
            txt90.Text = ""
            txt90.Text = Credit
            txt90.BackColor = Drawing.Color.MintCream
            txt90.ForeColor = Drawing.Color.MediumBlue
            If Credit < 0 Then
                txt90.ForeColor = Drawing.Color.Red
            Else : txt90.Text = FormatCurrency(txt90.Text, , , True, True) & "(C)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tells listeners which account is selected by raising SelectSearchID with the combo's current
    ''' value.
    ''' </summary>
    Sub BeOpened()
        Dim e As SelectSearchIDEventArgs

        e = New SelectSearchIDEventArgs

        '20070402 Change to Current CL Account Selected from cboClAcct.Selected Value
        e.CLID = cboAccNum.SelectedValue
        Call SelectSearchRaiseEvent(e)
    End Sub

    ''' <summary>
    ''' Works on the highlighted invoice row, reading CLID from column 1 and the invoice ID from
    ''' column 3. It goes ahead only if CityLedger.CanUnapplyInvoices allows it and the user
    ''' confirms. It then unapplies the invoice, logs a mod-detail record and reloads the invoice
    ''' grid.
    ''' </summary>
    Sub UnApplyInvoice()
        ' Unapply Invoice

        'Check current selection was made!!!!!!!!
        If grdAcc_AccDet_Inv.RowSel > 0 Then
            intCLID = grdAcc_AccDet_Inv.Item(grdAcc_AccDet_Inv.RowSel, 1)
            intInvID = grdAcc_AccDet_Inv.Item(grdAcc_AccDet_Inv.RowSel, 3)

            If CityLedger.CanUnapplyInvoices(intInvID) = False Then
                MsgBox("Cannot UnApply Invoice" & vbCrLf & "Must be same day and no payments applied", MsgBoxStyle.Exclamation)
            Else

                If MsgBox(m_sMsg_UnApply_Invoice & " " & intInvID & "?", MsgBoxStyle.YesNo, m_sMsg_UnApply_Invoice) = MsgBoxResult.Yes Then
                    ' as long as the invoice status is C it will be unapplied to N will proceed to db
                    Try
                        ' For Italy-local sites, the invoice's document number is logged as
                        ' cleared before the unapply. This is skipped when InvoiceNumber is not
                        ' above 0.
                        If isItalyLocal Then
                            Dim invoiceRepo As New Data.Accounting.City_Ledger.CityLedgerInvoiceRepository
                            Dim clInvoice As CityLedgerInvoice = invoiceRepo.GetCityLedgerInvoice(intInvID)
                            If clInvoice.InvoiceNumber > 0 Then
                                ' insert a document cleared tracking record in tblFDModDet
                                CityLedger.AddModDetail(intCLID, "Document # Cleared", clInvoice.InvoiceNumber, _
                                 "I", Utility.AccountingTimeStamp(), Globals.VM_EmpLogIn.EmployeeID)
                            End If
                        End If

                        ' All writes share one Try. An exception from any of them shows its
                        ' message and skips the refresh.
                        CityLedger.UnApplyInvoice(intInvID)
                        ' This record uses the server timestamp, while the Italy record above uses
                        ' the accounting timestamp.
                        CityLedger.AddModDetail(intCLID, m_sMsg_UnApply_Invoice, intInvID, "", Utility.ServerTimeStamp, Globals.VM_EmpLogIn.EmployeeID)
                        ' Refresh the screen
                        ShowData()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' The parameter shadows the global gCLID, so the caller decides which account is loaded.
    ''' </summary>
    Private Sub OpenIt(ByVal gCLID As Integer)
        ' load datagrid grdAcc_AccDet_Inv with details of Account Invoice
        mdsInvoices = CityLedger.GetCLAccDetInvoice_sp(gCLID)

        grdAcc_AccDet_Inv.DataSource = mdsInvoices.Tables("CLInvoice").DefaultView

        ' apply style to the grid
        grdStyle()
    End Sub

    ''' <summary>
    ''' Reloads the invoice grid for the global gCLID. UnApplyInvoice uses it to refresh after a
    ''' change.
    ''' </summary>
    Private Sub ShowData()
        ' load datagrid grdAcc_AccDet_Inv with details of Account Invoice
        mdsInvoices = CityLedger.GetCLAccDetInvoice_sp(gCLID)

        grdAcc_AccDet_Inv.DataSource = mdsInvoices.Tables("CLInvoice").DefaultView

        ' apply style to the grid
        grdStyle()
    End Sub

    ''' <summary>
    ''' Same load as ShowData, but keyed on the combo's current value. The commit and Leave handlers
    ''' use it, both before (commit) and after (Leave) gCLID is synced.
    ''' </summary>
    Private Sub ShowData2nd()
        ' load datagrid grdAcc_AccDet_Inv with details of Account Invoice
        ' load detail grid only after invoice is selected

        'Fill up detail grid accordingly For others
        mdsInvoices = CityLedger.GetCLAccDetInvoice_sp(cboAccNum.SelectedValue)

        grdAcc_AccDet_Inv.DataSource = mdsInvoices.Tables("CLInvoice").DefaultView

        ' apply style to the grid
        grdStyle()
    End Sub

    ''' <summary>
    ''' Binds the "InvDet" table for one account and invoice, then restyles the grid because
    ''' rebinding regenerates its columns.
    ''' </summary>
    Private Sub ShowDet(ByVal intclid As Integer, ByVal intinvid As Integer)
        mdsInvDet = CityLedger.GetCLAccDetInvDet(intclid, intinvid)
        grdAcc_AccDet_InvDet.DataSource = mdsInvDet.Tables("InvDet").DefaultView

        ' apply style to the grid
        grdStyle_Det()
    End Sub

    ''' <summary>
    ''' Binds the "InvPay" table for one account and invoice, then restyles the grid.
    ''' </summary>
    Private Sub ShowPay(ByVal intclid As Integer, ByVal intinvid As Integer)
        mdsInvPay = CityLedger.GetCLAccDetInvPay(intclid, intinvid)
        grdAcc_AccDet_InvPay.DataSource = mdsInvPay.Tables("InvPay").DefaultView

        ' apply style to the grid
        grdStyle_Pay()

    End Sub

    ''' <summary>
    ''' Styles the invoice grid after each bind. Columns 0 and 1 are hidden, and one of columns 3 or
    ''' 4 is shown. Column 3 still holds the invoice ID read by the click and unapply code even when
    ''' hidden. The method ends by restoring the default cursor.
    ''' </summary>
    Private Sub grdStyle()
        ' purpose to style the grid

        With grdAcc_AccDet_Inv
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            'Column 0 ""
            'Column 1 ""
            'Column 2 "DATE"
            'Column 3 "INV. #"
            'Column 4 "DOC #"
            'Column 5 "AMOUNT"
            'Column 6 "PAYMENT"
            'Column 7 "BALANCE"
            'Column 8 "CLERK"

            Dim rng1 As CellRange = grdAcc_AccDet_Inv.GetCellRange(0, 1, 0, 7)
            With rng1
                .StyleNew.BackColor = Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Utility.GridHeaderTextColor
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With

            Dim rng As CellRange = grdAcc_AccDet_Inv.GetCellRange(1, 1, grdAcc_AccDet_Inv.Rows.Count - 1, 7)
            With .Cols(0)
                .StyleNew.BackColor = Utility.GridFrozenColColor
                .StyleNew.WordWrap = True
                .Visible = False
            End With

            .Cols(1).Visible = False

            .Cols(2).Width = 87
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter

            ' Italy-local shows the document number in column 4 instead of the invoice number in
            ' column 3.
            If isItalyLocal Then
                .Cols(3).Visible = False
                With .Cols(4)
                    .Width = 51
                    .TextAlign = TextAlignEnum.CenterCenter
                    .Visible = True
                End With
            Else
                With .Cols(3)
                    .Width = 51
                    .TextAlign = TextAlignEnum.CenterCenter
                    .Visible = True
                End With
                .Cols(4).Visible = False
            End If

            .Cols(5).Width = 77
            .Cols(5).Format = "C"

            .Cols(6).Width = 77
            .Cols(6).Format = "C"

            .Cols(7).Width = 77
            .Cols(7).Format = "C"

            .Cols(8).Width = 51
            .Cols(8).TextAlign = TextAlignEnum.CenterCenter

            Dim ctr As Integer
            For ctr = 1 To 7
                .Cols(ctr).AllowEditing = False
            Next ctr

            ' Header captions are written each time the grid is styled, which in this form follows
            ' every DataSource assignment. Column 4's caption is fixed text, not a message field.
            grdAcc_AccDet_Inv.Item(0, 0) = ""
            grdAcc_AccDet_Inv.Item(0, 1) = ""
            grdAcc_AccDet_Inv.Item(0, 2) = m_sMsg_DATE
            grdAcc_AccDet_Inv.Item(0, 3) = m_sMsg_INV_Num
            grdAcc_AccDet_Inv.Item(0, 4) = "Doc #"
            grdAcc_AccDet_Inv.Item(0, 5) = m_sMsg_AMOUNT
            grdAcc_AccDet_Inv.Item(0, 6) = m_sMsg_PAYMENT
            grdAcc_AccDet_Inv.Item(0, 7) = m_sMsg_BALANCE
            grdAcc_AccDet_Inv.Item(0, 8) = m_sMsg_CLERK

            .Rows(0).Height = 30
        End With
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Styles the detail grid under a wait cursor. Columns 7 and above are hidden, but the
    ''' double-click handler still reads folio IDs from columns 7, 10 and 11 and the status from
    ''' column 9.
    ''' </summary>
    Private Sub grdStyle_Det()

        Me.Cursor = Cursors.WaitCursor
        With grdAcc_AccDet_InvDet
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            Dim rng1 As CellRange = grdAcc_AccDet_InvDet.GetCellRange(0, 1, 0, 6)
            With rng1
                .StyleNew.BackColor = Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Utility.GridHeaderTextColor
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With

            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).StyleNew.WordWrap = True
            .Cols(0).Visible = False

            .Cols(1).Visible = False

            .Cols(2).Width = 80
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).Width = 130
            .Cols(3).TextAlign = TextAlignEnum.LeftCenter
            .Cols(4).Visible = False

            .Cols(5).Width = 143
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .Cols(6).Width = 75
            .Cols(6).Format = "C"

            .Cols(7).Visible = False
            .Cols(8).Visible = False

            Dim ctr As Integer
            For ctr = 0 To 7
                .Cols(ctr).AllowEditing = False
            Next ctr

            ' all columns following slot column should not be visible
            For ctr = 7 To .Cols.Count - 1
                .Cols(ctr).Visible = False
            Next ctr

            ' resetting the name of the Column Headings

            grdAcc_AccDet_InvDet.Item(0, 0) = ""
            ' hidden
            grdAcc_AccDet_InvDet.Item(0, 1) = ""
            ' Column 4 gets no caption because it is hidden above.
            grdAcc_AccDet_InvDet.Item(0, 2) = m_sMsg_DATE
            grdAcc_AccDet_InvDet.Item(0, 3) = m_sMsg_CONFNum
            ' hidden
            grdAcc_AccDet_InvDet.Item(0, 5) = m_sMsg_GUEST_NAME
            grdAcc_AccDet_InvDet.Item(0, 6) = m_sMsg_AMOUNT
            .Rows(0).Height = 30

        End With
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Styles the payment grid. Columns 2 to 5 are shown as date, type, account info and currency
    ''' amount, and every column from 6 on is hidden.
    ''' </summary>
    Private Sub grdStyle_Pay()
        With grdAcc_AccDet_InvPay
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor


            Dim rng1 As CellRange = grdAcc_AccDet_InvPay.GetCellRange(0, 1, 0, 5)
            With rng1
                .StyleNew.BackColor = Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Utility.GridHeaderTextColor
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True

            End With

            Dim rng As CellRange = grdAcc_AccDet_InvPay.GetCellRange(1, 1, grdAcc_AccDet_InvPay.Rows.Count - 1, 5)
            With .Cols(0)
                .StyleNew.BackColor = Utility.GridFrozenColColor
                .StyleNew.WordWrap = True
                .Visible = False
            End With

            ' Hide column - not to show to the user
            .Cols(1).Visible = False

            '2008-01-03
            .Cols(2).Width = 88
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter

            .Cols(3).Width = 110
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).Width = 150
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(5).Width = 80
            .Cols(5).Format = "C"
            Dim ctr As Integer
            For ctr = 1 To 5
                .Cols(ctr).AllowEditing = False
            Next ctr

            ' all columns following slot column should not be visible
            For ctr = 6 To .Cols.Count - 1
                .Cols(ctr).Visible = False
            Next ctr

            grdAcc_AccDet_InvPay.Item(0, 0) = ""
            grdAcc_AccDet_InvPay.Item(0, 1) = ""
            grdAcc_AccDet_InvPay.Item(0, 2) = m_sMsg_DATE
            grdAcc_AccDet_InvPay.Item(0, 3) = m_sMsg_TYPE
            grdAcc_AccDet_InvPay.Item(0, 4) = m_sMsg_ACCOUNT_INFO
            grdAcc_AccDet_InvPay.Item(0, 5) = m_sMsg_AMOUNT

            .Rows(0).Height = 30
        End With
    End Sub

    ''' <summary>
    ''' Highlights columns 1 to 7 of the clicked data row, takes CLID from column 1 and the invoice
    ''' ID from column 3, and pushes the ID to the MDI parent. The cast requires that parent to be
    ''' frmAccounting. It then fills the detail and payment grids.
    ''' </summary>
    Private Sub grdAcc_AccDet_Inv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAcc_AccDet_Inv.Click
        If grdAcc_AccDet_Inv.Row > 0 Then
            grdAcc_AccDet_Inv.Select(grdAcc_AccDet_Inv.Row, 1, grdAcc_AccDet_Inv.Row, 7)
            intCLID = grdAcc_AccDet_Inv.Item(grdAcc_AccDet_Inv.Row, 1)
            intInvID = grdAcc_AccDet_Inv.Item(grdAcc_AccDet_Inv.Row, 3)
            CType(Me.MdiParent, frmAccounting).InvoiceID = intInvID
            ShowDet(intCLID, intInvID)
            ShowPay(intCLID, intInvID)
        End If
    End Sub

    ''' <summary>
    ''' Picks the folio from the first non-null of three columns: column 7 gives type 1, column 10
    ''' gives type 2, and column 11 gives type 3. The status always comes from column 9. The event
    ''' is raised only when FolioID converts to True, i.e. is non-zero.
    ''' </summary>
    Private Sub grdAcc_AccDet_InvDet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAcc_AccDet_InvDet.DoubleClick
        Dim currentRow As Integer
        If grdAcc_AccDet_InvDet.Row > 0 Then
            Dim strParam As New Controls.CasFolioEventArgs
            currentRow = grdAcc_AccDet_InvDet.Row
            If grdAcc_AccDet_InvDet.Item(currentRow, 7) IsNot DBNull.Value Then
                strParam.FolioID = grdAcc_AccDet_InvDet.Item(currentRow, 7)
                strParam.FolioType = 1
            ElseIf grdAcc_AccDet_InvDet.Item(currentRow, 10) IsNot DBNull.Value Then
                strParam.FolioID = grdAcc_AccDet_InvDet.Item(currentRow, 10)
                strParam.FolioType = 2
            ElseIf grdAcc_AccDet_InvDet.Item(currentRow, 11) IsNot DBNull.Value Then
                strParam.FolioID = grdAcc_AccDet_InvDet.Item(currentRow, 11)
                strParam.FolioType = 3
                ' Only type 3 carries a date. It is the row's column 2 value reduced to a short
                ' date string.
                strParam.FolioDate = CType(grdAcc_AccDet_InvDet.Item(currentRow, 2), DateTime).Date.ToShortDateString
            End If
            strParam.FolioStatus = CType(grdAcc_AccDet_InvDet.Item(currentRow, 9), Integer)
            If strParam.FolioID Then
                Call sbLoadCashDtl(strParam)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the account list sorted by CLAcct. The trailing True is passed to BuildComboArray
    ''' unchanged.
    ''' </summary>
    Private Sub FillupSelection()
        ' adding param for SortBy
        ' was "CLAcct DESC"
        marrCLAcct = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        With cboAccNum
            .DataSource = marrCLAcct
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

    End Sub

    ''' <summary>
    ''' Alternative binding that shows CLAcct and returns CLID from the "1stCLInvoice" table of the
    ''' account's first-invoice query.
    ''' </summary>
    Private Sub FillupCbo(ByVal intCLID As Integer)
        mds1stInvoice = CityLedger.GetCLAccDetInvoice_sp_first(intCLID)
        cboAccNum.DataSource = mds1stInvoice.Tables("1stCLInvoice")
        cboAccNum.DisplayMember = "CLAcct"
        cboAccNum.ValueMember = "CLID"
    End Sub

    ''' <summary>
    ''' Unless a load is in progress, reloads the company, invoices and aging for the combo's value.
    ''' It then empties both lower grids, because their old contents belong to an invoice of the
    ''' previous account. gCLID is synced last, so the loads above go by the combo and not the
    ''' global.
    ''' </summary>
    Private Sub cboAccNum_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccNum.SelectionChangeCommitted
        Me.Cursor = Cursors.WaitCursor
        If Not yeahGo Then
            ' Load txtCLAcct
            FillTextbox_2ndSelected()
            ShowData2nd()
            PopuAgeStaTxtBoxes()
            ' detach from its source, else cannot clear data
            grdAcc_AccDet_InvDet.DataSource = Nothing

            grdAcc_AccDet_InvDet.Clear(ClearFlags.UserData)
            ' One row keeps only the fixed header row.
            grdAcc_AccDet_InvDet.Rows.Count = 1

            ' detach from its source, else cannot clear data
            grdAcc_AccDet_InvPay.DataSource = Nothing
            grdAcc_AccDet_InvPay.Clear(ClearFlags.UserData)
            grdAcc_AccDet_InvPay.Rows.Count = 1

            ' gCLID follows the combo whenever it differs from the current gCLID.
            If gCLID <> cboAccNum.SelectedValue Then
                gCLID = cboAccNum.SelectedValue
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DropCbo()
        AddHandler cboAccNum.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Handles Enter despite its name. It rebuilds the list so accounts added elsewhere appear,
    ''' then restores the previous selection if there was one.
    ''' </summary>
    Private Sub cboAccNum_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccNum.Enter
        Dim selID As Object = cboAccNum.SelectedValue
        FillupSelection()
        If selID IsNot Nothing Then cboAccNum.SelectedValue = selID
    End Sub

    ''' <summary>
    ''' Lets the autocomplete helper settle the typed text, syncs gCLID first, then reloads. The
    ''' lower grids are only unbound here, not cleared to a header row.
    ''' </summary>
    Private Sub cboAccNum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccNum.Leave
        Me.Cursor = Cursors.WaitCursor
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboAccNum)
        gCLID = cboAccNum.SelectedValue

        ' Load txtCLAcct
        FillTextbox_2ndSelected()
        ShowData2nd()
        PopuAgeStaTxtBoxes()
        ' detach from its source, else cannot clear data
        grdAcc_AccDet_InvDet.DataSource = Nothing

        ' detach from its source, else cannot clear data
        grdAcc_AccDet_InvPay.DataSource = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cboAccNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAccNum.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboAccNum, e)
    End Sub

    ''' <summary>
    ''' Runs the same autocomplete resolution as Leave when the combo is clicked.
    ''' </summary>
    Private Sub cboCLAcct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccNum.Click
        Me.Cursor = Cursors.WaitCursor
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboAccNum)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hover swaps to the "_B" image and MouseLeave restores "_G".
    ''' </summary>
    Private Sub btnRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub btnRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Reuses the commit handler, so it reloads the combo's account and does nothing while yeahGo
    ''' is True.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        cboAccNum_SelectionChangeCommitted(sender, e)
    End Sub

    Private Sub btnVoidAdjust_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoidAdjust.Click
        ' Uses gCLID, which is updated by the commit and Leave handlers when the combo changes.
        CType(ParentForm, frmAccounting).ShowTraLogAjustVoids(gCLID)
    End Sub

    Private Sub btnVoidAdjust_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoidAdjust.MouseLeave
        btnVoidAdjust.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdjVoids_G")
    End Sub

    Private Sub btnVoidAdjust_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoidAdjust.MouseEnter
        btnVoidAdjust.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdjVoids_B")
    End Sub

End Class
