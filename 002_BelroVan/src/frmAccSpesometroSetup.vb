' Edits the spesometro reporting thresholds, a split-payment debit/credit account pair with its
' descriptions, and the country black-list/EU table, and starts three date-range exports. On load
' the two account combos are filled, the stored model is read and pushed into the controls, and
' then the split-payment config is fetched for whichever debit account ended up selected. The
' country grid is bound to a BindingList, and the bound row is sent to the country service after
' every committed cell edit. The model and split-payment config are written back from the controls
' and saved only in the form's Leave handler.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts

Public Class frmAccSpesometroSetup
    Private Property _spesometroService As New SpesometroService
    Private Property _countryService As New BlackListService
    ''' <summary>
    ''' Bound to grdCountries as its data source, so the BlackListCountry the grid edits is the same
    ''' object later passed to _countryService.Update.
    ''' </summary>
    Private Property _countryList As New BindingList(Of BlackListCountry)

    ''' <summary>
    ''' Loaded once in LoadSpesometroInfo, refilled from the controls by UpdateObjects and saved on
    ''' Leave; the same instance is reused, so any property UpdateObjects does not assign keeps its
    ''' loaded value.
    ''' </summary>
    Private Property _spesometroModel As Spesometro
    ''' <summary>
    ''' Replaced by PopulateSplitPaymentConfig each time it runs: the stored config when a debit
    ''' account is chosen, a new empty instance when the blank row is.
    ''' </summary>
    Private Property _splitPaymentConfig As SplitPaymentConfigInfo
    ''' <summary>
    ''' Kept as fields because they are the combos' data sources; index 0 of each list is a blank
    ''' row with value -1 that stands for no account.
    ''' </summary>
    Dim marrAccountingCode As ArrayList
    Dim marrAccountingCodeCredit As ArrayList

    Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub


    Private Sub LoadSpesometroInfo()
        ' The debit combo takes codes with IsDebit=0 and the credit combo those with IsDebit=1;
        ' both keep only guest-ledger codes of type 2 and drop posting types 16 and 17.
        marrAccountingCode = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", _
                                                        "AcctCode", "", "GuestLedger=1 AND AcctTypeID=2 AND IsDebit=0 AND NOT AcctPostingTypeID IN (16,17)", "", True)
        marrAccountingCode.Insert(0, New Business.ComboArray("", -1))
        ' Each list is bound before PopulateSpesometro assigns SelectedValue, which can only match
        ' an ID once the list and ValueMember are in place.
        cboAcctCodes.DataSource = marrAccountingCode
        cboAcctCodes.DisplayMember = "Description"
        cboAcctCodes.ValueMember = "ID"

        marrAccountingCodeCredit = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", _
                                                        "AcctCode", "", "GuestLedger=1 AND AcctTypeID=2 AND IsDebit=1 AND NOT AcctPostingTypeID IN (16,17)", "", True)
        marrAccountingCodeCredit.Insert(0, New Business.ComboArray("", -1))
        cboCreditAcctCodes.DataSource = marrAccountingCodeCredit
        cboCreditAcctCodes.DisplayMember = "Description"
        cboCreditAcctCodes.ValueMember = "ID"

        ' Order matters: PopulateSpesometro selects the saved debit account, and
        ' PopulateSplitPaymentConfig reads that selection to choose which config to load.
        _spesometroModel = _spesometroService.GetSpesometro()
        PopulateSpesometro()
        PopulateSplitPaymentConfig()
    End Sub

    Private Sub PopulateSpesometro()
        ' A threshold with no value is shown as an empty box rather than 0.
        txtInvoiceMinAmount.Text = If(IsNothing(_spesometroModel.InvoiceMax), String.Empty, _spesometroModel.InvoiceMax)
        cboxInvoiceNet.Checked = _spesometroModel.InvoiceNet
        txtReceiptMinValue.Text = If(IsNothing(_spesometroModel.ReceiptMax), String.Empty, _spesometroModel.ReceiptMax)
        cboxReceiptNet.Checked = _spesometroModel.ReceiptNet
        cboxReceiptExcludeCC.Checked = _spesometroModel.ReceiptExcludeCC
        txtCashMinValue.Text = If(IsNothing(_spesometroModel.CashMax), String.Empty, _spesometroModel.CashMax)
        cboxCashOutside.Checked = _spesometroModel.CashNotEU
        txtBlackListMinValue.Text = If(IsNothing(_spesometroModel.BlackListMax), String.Empty, _spesometroModel.BlackListMax)
        cboxBlackListNet.Checked = _spesometroModel.BlackListNet
        txtInvComMinValue.Text = If(IsNothing(_spesometroModel.InvComMax), String.Empty, _spesometroModel.InvComMax)
        chkInvComNet.Checked = _spesometroModel.InvComNet

        ' Nothing, 0 or a negative ID all select the blank row; for example SP_AcctCodeID = 12
        ' selects the row whose ID is 12, while Nothing selects the -1 row. The credit combo below
        ' follows the same rule.
        If _spesometroModel.SP_AcctCodeID.HasValue = True AndAlso _spesometroModel.SP_AcctCodeID > 0 Then
            cboAcctCodes.SelectedValue = _spesometroModel.SP_AcctCodeID
        Else
            cboAcctCodes.SelectedValue = -1
        End If

        If _spesometroModel.SP_CreditAcctCodeID.HasValue = True AndAlso _spesometroModel.SP_CreditAcctCodeID > 0 Then
            cboCreditAcctCodes.SelectedValue = _spesometroModel.SP_CreditAcctCodeID
        Else
            cboCreditAcctCodes.SelectedValue = -1
        End If
    End Sub

    Private Sub LoadBlackListCountries()
        ' Rows are appended to the bound list, which starts empty; Load calls this once.
        For Each blackListedCounry As BlackListCountry In _countryService.GetData()
            _countryList.Add(blackListedCounry)
        Next
        SetupGrid()
    End Sub

    Private Sub SetupGrid()
        ' Binding comes first so the grid has the eight columns that the block below captions,
        ' maps and sizes by index 0 to 7.
        grdCountries.DataSource = _countryList

        With grdCountries
            .Columns(0).Caption = "ID"
            .Columns(0).DataField = "CountryID"
            .Columns(1).Caption = "COUNTRY NAME"
            .Columns(1).DataField = "CountryName"
            .Columns(2).Caption = "COUNTRY CODE"
            .Columns(2).DataField = "CountryCode"
            .Columns(3).Caption = "ISO CODE"
            .Columns(3).DataField = "ISOCode"
            .Columns(4).Caption = "AGENCIA ENTRATE CODE"
            .Columns(4).DataField = "IRCode"
            .Columns(5).Caption = "POLICE CODE"
            .Columns(5).DataField = "ItalyPoliceCode"
            .Columns(6).Caption = "B.L."
            .Columns(6).DataField = "IsBlackListed"
            .Columns(7).Caption = "E.U."
            .Columns(7).DataField = "IsEU"

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Width = 32
            .Splits(0).DisplayColumns(1).Width = 120
            .Splits(0).DisplayColumns(2).Width = 62
            .Splits(0).DisplayColumns(3).Width = 62
            .Splits(0).DisplayColumns(4).Width = 62
            .Splits(0).DisplayColumns(5).Width = 120
            .Splits(0).DisplayColumns(6).Width = 32
            .Splits(0).DisplayColumns(7).Width = 32

            .Splits.Item(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits.Item(0).DisplayColumns(7).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' Columns 0 to 3 (ID, name, country code, ISO code) are read-only; the tax-agency
            ' code, police code and the two flags stay editable, and edits to them reach
            ' AfterColUpdate.
            .Splits.Item(0).DisplayColumns(0).Locked = True
            .Splits.Item(0).DisplayColumns(1).Locked = True
            .Splits.Item(0).DisplayColumns(2).Locked = True
            .Splits.Item(0).DisplayColumns(3).Locked = True

            .Splits.Item(0).DisplayColumns(0).AllowSizing = False
            .Splits.Item(0).DisplayColumns(1).AllowSizing = False
            .Splits.Item(0).DisplayColumns(2).AllowSizing = False
            .Splits.Item(0).DisplayColumns(3).AllowSizing = False
            .Splits.Item(0).DisplayColumns(4).AllowSizing = False
            .Splits.Item(0).DisplayColumns(5).AllowSizing = False
            .Splits.Item(0).DisplayColumns(6).AllowSizing = False
            .Splits.Item(0).DisplayColumns(7).AllowSizing = False
        End With
    End Sub

    ''' <summary>A threshold box's amount; an empty box (no threshold stored) is 0, which PrepData stores as none.</summary>
    Private Shared Function Amount(ByVal txt As TextBox) As Decimal
        Return If(txt.Text.Trim() = "", 0D, CDec(txt.Text))
    End Function

    Private Sub UpdateObjects()
        With _spesometroModel
            .InvoiceMax = _spesometroService.PrepData(Amount(txtInvoiceMinAmount), False)
            .InvoiceNet = cboxInvoiceNet.Checked
            .ReceiptMax = _spesometroService.PrepData(Amount(txtReceiptMinValue), False)
            .ReceiptNet = cboxReceiptNet.Checked
            .ReceiptExcludeCC = cboxReceiptExcludeCC.Checked
            .CashMax = _spesometroService.PrepData(Amount(txtCashMinValue), False)
            .CashNotEU = cboxCashOutside.Checked
            .BlackListMax = _spesometroService.PrepData(Amount(txtBlackListMinValue), False)
            .BlackListNet = cboxBlackListNet.Checked
            .InvComMax = _spesometroService.PrepData(Amount(txtInvComMinValue), False)
            .InvComNet = chkInvComNet.Checked
            ' The combo value is stored as is, so choosing the blank row saves -1 rather than
            ' Nothing.
            .SP_AcctCodeID = cboAcctCodes.SelectedValue
            .SP_CreditAcctCodeID = cboCreditAcctCodes.SelectedValue
            ' Split-payment fields are copied only when a debit account is chosen; otherwise
            ' _splitPaymentConfig stays the empty instance made by PopulateSplitPaymentConfig and
            ' the credit account and descriptions are not copied into it.
            If cboAcctCodes.SelectedValue > 0 Then
                With _splitPaymentConfig
                    .AcctCodeID = cboAcctCodes.SelectedValue
                    .CreditAcctCodeID = cboCreditAcctCodes.SelectedValue
                    .AcctCodeDesc = txtAcctCodeDesc.Text
                    .AcctCodeDesc2 = txtAddtlDesc1.Text
                    .AcctCodeDesc3 = txtAddtlDesc2.Text
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Settings and combos are loaded before the country grid; both are read from their services
    ''' each time the form loads.
    ''' </summary>
    Private Sub frmAccSpesometroSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadSpesometroInfo()
        Me.LoadBlackListCountries()
    End Sub

    Private Sub grdCountries_AfterColUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdCountries.AfterColUpdate
        ' Row is the grid's current row, and Item returns the object bound to it, so each
        ' committed cell edit is saved at once for that whole country record.
        Dim currentRowIndex As Integer = DirectCast(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Row
        Dim countrySelected As BlackListCountry = DirectCast(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(currentRowIndex)

        _countryService.Update(countrySelected)
    End Sub

    Private Sub frmAccSpesometroSetup_Leave(sender As Object, e As EventArgs) Handles MyBase.Leave
        ' UpdateObjects must run first so the model and config carry the controls' current values;
        ' both are saved whether or not anything changed.
        UpdateObjects()
        _spesometroService.SaveSpesometro(_spesometroModel)

        _spesometroService.SaveSplitPaymentConfig(_splitPaymentConfig)
    End Sub

    Private Sub btnBlackListExport_Click(sender As Object, e As EventArgs) Handles btnBlackListExport.Click
        ' The black-list and spesometro exports share SpesoBlackListExporter and differ only in
        ' the Boolean passed to Export; this dialog is built with False, the invoice one with
        ' True.
        Dim DateRange As New FrmAccNig_DateRange(False)
        DateRange.ShowDialog()
        If DateRange.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim ex As New SpesoBlackListExporter()
            ' The wait cursor is set only after the dialog closes with OK and is reset once Export
            ' returns.
            Cursor.Current = Cursors.WaitCursor
            ex.Export(DateRange.Dates, False)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub btnSpesometroExport_Click(sender As Object, e As EventArgs) Handles btnSpesometroExport.Click
        Dim DateRange As New FrmAccNig_DateRange(False)
        DateRange.ShowDialog()
        If DateRange.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim ex As New SpesoBlackListExporter()
            Cursor.Current = Cursors.WaitCursor
            ex.Export(DateRange.Dates, True)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub btnSendingInvoices_Click(sender As Object, e As EventArgs) Handles btnSendingInvoices.Click
        Dim DateRange As New FrmAccNig_DateRange(True)
        DateRange.ShowDialog()
        If DateRange.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim ex As New InvoiceCommExporter()
            Cursor.Current = Cursors.WaitCursor
            ' The dialog instance is still alive after ShowDialog returns, so its two check boxes
            ' can be read here and passed on with the chosen dates.
            ex.Export(DateRange.Dates, DateRange.chkSendInvoice.Checked, DateRange.chkSendElectronic.Checked)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub PopulateSplitPaymentConfig()
        If cboAcctCodes.SelectedValue > 0 Then
            ' The config is keyed by the selected debit account ID, and the three description
            ' boxes are enabled for editing.
            _splitPaymentConfig = _spesometroService.GetSplitPaymentConfig(cboAcctCodes.SelectedValue)

            txtAcctCodeDesc.Enabled = True
            ' A blank stored description leaves the box's current text in place, so text already
            ' shown for a previously selected account stays in the box.
            If Not String.IsNullOrWhiteSpace(_splitPaymentConfig.AcctCodeDesc) Then
                txtAcctCodeDesc.Text = _splitPaymentConfig.AcctCodeDesc
            End If
            txtAddtlDesc1.Enabled = True
            If Not String.IsNullOrWhiteSpace(_splitPaymentConfig.AcctCodeDesc2) Then
                txtAddtlDesc1.Text = _splitPaymentConfig.AcctCodeDesc2
            End If
            txtAddtlDesc2.Enabled = True
            If Not String.IsNullOrWhiteSpace(_splitPaymentConfig.AcctCodeDesc3) Then
                txtAddtlDesc2.Text = _splitPaymentConfig.AcctCodeDesc3
            End If
        Else
            ' With no account selected, a fresh config replaces the previous one and the boxes are
            ' cleared and disabled so no description can be entered.
            _splitPaymentConfig = New SplitPaymentConfigInfo
            txtAcctCodeDesc.Enabled = False
            txtAddtlDesc1.Enabled = False
            txtAddtlDesc2.Enabled = False
            txtAcctCodeDesc.Text = ""
            txtAddtlDesc1.Text = ""
            txtAddtlDesc2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised for user choices, not for the SelectedValue assigned in
    ''' PopulateSpesometro, which is why LoadSpesometroInfo calls PopulateSplitPaymentConfig itself.
    ''' </summary>
    Private Sub cboAcctCodes_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctCodes.SelectionChangeCommitted
        PopulateSplitPaymentConfig()
    End Sub
End Class
