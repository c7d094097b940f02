' Lets the user view and override the current invoice, receipt and electronic document numbers
' kept by an invoice/receipt repository. Each number has its own display box, override box, key
' filter, error provider and update button. A click parses the override box, saves the number
' through the repository, reads the stored value back into the display and empties the override
' box.
Imports BelroVan.Data.Accounting.Italy
Imports BelroVan.Shared.Contracts

Public Class FrmItalySetupDocumentNumber

    ''' <summary>
    ''' Shown by each error provider beside its override box when a keystroke is rejected.
    ''' </summary>
    Private Const OnlyNumericValuesAccepted As String = "Only Numeric values accepted"

    ''' <summary>
    ''' Created in the constructor and used for every read and write of the three numbers.
    ''' </summary>
    Private ReadOnly _invoiceReceiptRepo As IInvoiceReceiptRepository
    Public Sub New()
        InitializeComponent()
        _invoiceReceiptRepo = New InvoiceReceiptRepository()
    End Sub

    ''' <summary>
    ''' Fills all three display boxes before the user can act, so each override box starts beside
    ''' the value currently stored.
    ''' </summary>
    Private Sub frmItalyDocumentNumberSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetCurrentInvoiceNumberOnScreen()
        SetCurrentReceiptNumberOnScreen()
        SetCurrentElectronicNumberOnScreen()
    End Sub

    ''' <summary>
    ''' When the user closes the window, a caller that used ShowDialog receives OK. Other close
    ''' reasons leave DialogResult as it is.
    ''' </summary>
    Private Sub frmItalySetupdocumentNumberSetup_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Reads from the repository rather than reusing the typed value, so the display shows what was
    ''' stored.
    ''' </summary>
    Private Sub SetCurrentInvoiceNumberOnScreen()
        Dim currentValue = _invoiceReceiptRepo.GetCurrentInvoiceNumber()
        txtCurrentInvoiceNumber.Text = currentValue
    End Sub

    Private Sub SetCurrentReceiptNumberOnScreen()
        Dim currentValue = _invoiceReceiptRepo.GetCurrrentReceiptNumber()
        txtCurrentReceiptNumber.Text = currentValue
    End Sub

    Private Sub SetCurrentElectronicNumberOnScreen()
        Dim currentValue = _invoiceReceiptRepo.GetCurrrentElectronicNumber()
        txtCurrentElectronicNumber.Text = currentValue
    End Sub

    ''' <summary>
    ''' The save comes before the read-back, so the display shows the new number. If the repository
    ''' throws, the steps after it are skipped and the override box keeps its text.
    ''' </summary>
    Private Sub UpdateInvoiceNumber(invoiceNumber As Integer)
        _invoiceReceiptRepo.SetCurrentInvoiceNumber(invoiceNumber)
        SetCurrentInvoiceNumberOnScreen()
        ClearInvoiceOverrideTextBox()
    End Sub

    Private Sub UpdateReceiptNumber(receiptNumber As Integer)
        _invoiceReceiptRepo.SetCurrentReceiptNumber(receiptNumber)
        SetCurrentReceiptNumberOnScreen()
        ClearReceiptOverrideTextBox()
    End Sub

    Private Sub UpdateElectronicNumber(electronicNumber As Integer)
        _invoiceReceiptRepo.SetCurrentElectronicNumber(electronicNumber)
        SetCurrentElectronicNumberOnScreen()
        ClearElectronicOverrideTextBox()
    End Sub

    Private Sub ClearInvoiceOverrideTextBox()
        txtOverrideInvoiceNumber.Text = String.Empty
    End Sub

    Private Sub ClearReceiptOverrideTextBox()
        txtOverrideReceiptNumber.Text = String.Empty
    End Sub

    Private Sub ClearElectronicOverrideTextBox()
        txtOverrideElectronicNumber.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Backspace must pass, or the user could not delete digits already typed.
    ''' </summary>
    Private Function IsValidKeyPress(e As KeyPressEventArgs)
        Return Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back)
    End Function

    ''' <summary>
    ''' The callers have already parsed the number, so this check only decides whether the save runs
    ''' at all.
    ''' </summary>
    Private Sub UpdateWhenValidData(textBox As TextBox, update As Action)
        If Not String.IsNullOrWhiteSpace(textBox.Text) AndAlso IsNumeric(textBox.Text) Then
            update.Invoke()
        End If
    End Sub

    Private Sub txtOverrideInvoiceNumber_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txtOverrideInvoiceNumber.KeyPress
        ' Setting Handled keeps the rejected character out of the box. The error icon stays until
        ' the next accepted key clears it.
        If IsValidKeyPress(e) Then
            errorProviderInvoice.Clear()
        Else
            errorProviderInvoice.SetError(txtOverrideInvoiceNumber, OnlyNumericValuesAccepted)
            e.Handled = True
        End If
    End Sub

    Private Sub txtOverrideReceiptNumber_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txtOverrideReceiptNumber.KeyPress
        If IsValidKeyPress(e) Then
            errorProviderReceipt.Clear()
        Else
            errorProviderReceipt.SetError(txtOverrideReceiptNumber, OnlyNumericValuesAccepted)
            e.Handled = True
        End If
    End Sub

    Private Sub txtOverrideElectronicNumber_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txtOverrideElectronicNumber.KeyPress
        If IsValidKeyPress(e) Then
            errorProviderElectronic.Clear()
        Else
            errorProviderElectronic.SetError(txtOverrideElectronicNumber, OnlyNumericValuesAccepted)
            e.Handled = True
        End If
    End Sub

    Private Sub btnUpdateInvoiceNumber_Click(sender As Object, e As EventArgs) Handles btnUpdateInvoiceNumber.Click
        ' The "0" prefix turns an empty box into 0 instead of failing,
        ' e.g. "" becomes "0" = 0 and "42" becomes "042" = 42. The value is only saved if
        ' UpdateWhenValidData accepts the raw text, so an empty box saves nothing.
        Dim invoiceNumber As Integer
        ' TryParse fails on values above Integer.MaxValue, such as "2147483648", and the click
        ' then returns without saving or showing an error.
        If Not Integer.TryParse("0" + txtOverrideInvoiceNumber.Text, invoiceNumber) Then Return
        UpdateWhenValidData(txtOverrideInvoiceNumber, Sub() Me.UpdateInvoiceNumber(invoiceNumber))
    End Sub

    ''' <summary>
    ''' Same steps as the invoice button. The lambda captures receiptNumber after it has been
    ''' parsed.
    ''' </summary>
    Private Sub btnUpdateReceiptNumber_Click(sender As Object, e As EventArgs) Handles btnUpdateReceiptNumber.Click
        Dim receiptNumber As Integer
        If Not Integer.TryParse("0" + txtOverrideReceiptNumber.Text, receiptNumber) Then Return
        UpdateWhenValidData(txtOverrideReceiptNumber, Sub() Me.UpdateReceiptNumber(receiptNumber))
    End Sub

    ''' <summary>
    ''' Same steps for the electronic number, using its own override box and repository setter.
    ''' </summary>
    Private Sub btnUpdateElectronicNumber_Click(sender As Object, e As EventArgs) Handles btnUpdateElectronicNumber.Click
        Dim electronicNumber As Integer
        If Not Integer.TryParse("0" + txtOverrideElectronicNumber.Text, electronicNumber) Then Return
        UpdateWhenValidData(txtOverrideElectronicNumber, Sub() Me.UpdateElectronicNumber(electronicNumber))
    End Sub
End Class
