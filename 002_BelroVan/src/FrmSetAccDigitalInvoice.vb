' A dialog for attaching electronic-invoice element values to one accounting code and listing what
' is already saved for it. The constructor loads the invoice-section elements once. That list
' feeds the combo box and also the lookup that joins saved configuration rows to their element
' details. Saving sends an entity built from the selected element and the text boxes to the
' configuration service, then rebuilds the grid from a fresh query. Deleting a grid row asks for
' confirmation, deletes through the service, and rebuilds the grid afterwards.
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Enums
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice


Public Class FrmSetAccDigitalInvoice
    Private ReadOnly _accountingCodeId As Integer
    Private ReadOnly _elementService As IItalyElectronicInvoiceElementService
    Private ReadOnly _accountingConfigService As IItalyElectronicInvoiceACConfigService
    ''' <summary>
    ''' Elements of the Invoice section only. AdaptElementsToGrid resolves every saved row against
    ''' this list.
    ''' </summary>
    Private ReadOnly _invoiceElements As IEnumerable(Of ElectronicInvoiceElement)

    Public Sub New(elementService As IItalyElectronicInvoiceElementService, accountingConfigService As IItalyElectronicInvoiceACConfigService, acctCodeId As Integer)
        InitializeComponent()

        _accountingCodeId = acctCodeId
        _elementService = elementService
        _accountingConfigService = accountingConfigService
        ' ToList runs Retrieve once here, so later uses of the list do not call the element
        ' service again.
        _invoiceElements =
            _elementService.Retrieve().Where(Function(invoiceElement) invoiceElement.Section = ElementSection.Invoice).
            ToList()
    End Sub

#Region "Form Events"
    ''' <summary>
    ''' The combo is bound before SetupGrid queries the saved configuration for this accounting
    ''' code.
    ''' </summary>
    Private Sub FrmSetAccDigitalInvoice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupDropDownBox()
        SetupGrid()
    End Sub
#End Region

#Region "Setup/Populate Inputs"

    ''' <summary>
    ''' Binding the list selects its first element, which fills the read-only input boxes through
    ''' comboValueType_SelectedIndexChanged.
    ''' </summary>
    Private Sub SetupDropDownBox()
        With comboValueType
            .DataSource = _invoiceElements
            .DisplayMember = "Code"
            .ValueMember = "Id"
        End With
    End Sub

    Private Sub PopulateInputBoxes(element As ElectronicInvoiceElement)
        txtElement.Text = element.Name
        txtMaxChars.Text = element.MaximumLength
        chkIsNumeric.Checked = element.IsNumeric
    End Sub

    ''' <summary>
    ''' The cast holds because the combo's data source is a list of ElectronicInvoiceElement.
    ''' </summary>
    Private Function CurrentlySelectedItem() As ElectronicInvoiceElement
        Return DirectCast(comboValueType.SelectedItem, ElectronicInvoiceElement)
    End Function

#End Region

#Region "Save Configuration"

    Private Sub Save()
        ' ElementSequence comes from text that the KeyPress filter limits to digits and backspace.
        Dim accountingConfig = New AccountingConfigEntity With {
                .AcctCodeId = _accountingCodeId,
                .ElementId = CurrentlySelectedItem().Id,
                .ElementValue = txtElementValue.Text,
                .ElementSequence = txtSequenceOrder.Text
            }

        ' On success the value and sequence boxes are cleared for the next entry. Only
        ' FluentValidation failures are caught here.
        Try
            _accountingConfigService.Save(accountingConfig)
            txtElementValue.Text = String.Empty
            txtSequenceOrder.Text = String.Empty
        Catch ex As FluentValidation.ValidationException
            ' Joins every failure message with a trailing newline. For example, failures "A" and
            ' "B" give "A", newline, "B", newline.
            Dim validationErrorStr As String = ex.Errors.Aggregate(String.Empty, _
                                                                  Function(current, failure) _
                                                                      current + (failure.ErrorMessage _
                                                         + System.Environment.NewLine))
            MsgBox(validationErrorStr, vbInformation)
            ' After this return, btnSave_Click still calls SetupGrid, so the grid is refreshed
            ' even when nothing was saved.
            Return
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Pairs each saved entity with its element by ElementId. Every ElementId must exist in
    ''' _invoiceElements, or First throws InvalidOperationException.
    ''' </summary>
    Private Function AdaptElementsToGrid(entities As IEnumerable(Of AccountingConfigEntity)) As IEnumerable(Of CustomDigitalInvoiceElement)
        Dim tupleXelement = From entity In entities
                     Let element = _invoiceElements.
                              First(Function(e) e.Id = entity.ElementId)
                     Select entity, element

        ' Flattens each pair into one grid row and orders the rows by SortOrder ascending. For
        ' example, sequences 3, 1, 2 display as 1, 2, 3.
        Dim gridElements As IEnumerable(Of CustomDigitalInvoiceElement) =
                tupleXelement.
                Select(Function(e) New CustomDigitalInvoiceElement() With {
                                                .AccountingCodeId = e.entity.AcctCodeId,
                                                .Id = e.entity.ElementId,
                                                .SortOrder = e.entity.ElementSequence,
                                                .Code = e.element.Code,
                                                .Element = e.element.Name,
                                                .IsNumeric = e.element.IsNumeric,
                                                .MaxValueLength = e.element.MaximumLength,
                                                .Value = e.entity.ElementValue}).
                 ToList().
                 OrderBy(Function(e) e.SortOrder).
                 ToList()
        Return gridElements
    End Function

#Region "Form's Controls Events"

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save runs first so the grid reload can include the new row.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save()
        SetupGrid()
    End Sub

    Private Sub grdCustomFields_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdCustomFields.RowColChange

    End Sub

#End Region

    Private Sub comboValueType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboValueType.SelectedIndexChanged
        PopulateInputBoxes(CurrentlySelectedItem())
    End Sub

    ''' <summary>
    ''' Columns are addressed by index, so their order must match the bound properties. Columns 0
    ''' and 1 hold the keys that BeforeDelete reads back, and they are hidden from view.
    ''' </summary>
    Private Sub SetupGrid()
        With grdCustomFields
            .DataSource = AdaptElementsToGrid(_accountingConfigService.Configuration(_accountingCodeId))
            .Columns(0).Caption = ""
            .Columns(0).DataField = "Id"
            .Columns(1).Caption = ""
            .Columns(1).DataField = "AccountingCodeId"
            .Columns(2).Caption = "Order"
            .Columns(2).DataField = "SortOrder"
            .Columns(3).Caption = "SECTION"
            .Columns(3).DataField = "Code"
            .Columns(4).Caption = "ELEMENT"
            .Columns(4).DataField = "Element"
            .Columns(5).Caption = "VALUE"
            .Columns(5).DataField = "Value"
            .Columns(6).Caption = "IS NUMERIC"
            .Columns(6).DataField = "IsNumeric"
            .Columns(7).Caption = "MAX LENGTH"
            .Columns(7).DataField = "MaxValueLength"

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(2).Width = 20
            .Splits(0).DisplayColumns(3).Width = 80
            .Splits(0).DisplayColumns(4).Width = 200
            .Splits(0).DisplayColumns(5).Width = 275
            .Splits(0).DisplayColumns(6).Width = 52
            .Splits(0).DisplayColumns(7).Width = 52
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False

            ' Columns 2 to 7 are locked and fixed-width, so the grid only displays rows. Changes
            ' go through the input boxes or row deletion.
            For x As Integer = 2 To 7
                .Splits(0).DisplayColumns(x).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
                .Splits(0).DisplayColumns(x).Style.HorizontalAlignment = AlignHorzEnum.Center
                .Splits(0).DisplayColumns(x).Locked = True
                .Splits(0).DisplayColumns(x).AllowSizing = False
            Next
        End With
    End Sub

    Private Sub txtSequenceOrder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSequenceOrder.KeyPress
        ' Setting Handled to True drops the keystroke, so only digits and backspace reach the box.
        e.Handled = Not IsValidNumericKeyPress(e)
    End Sub

    Private Function IsValidNumericKeyPress(e As KeyPressEventArgs) As Boolean
        Dim numericKeyPressed As Boolean = Char.IsDigit(e.KeyChar)
        ' Keys.Back has the value 8, which is the backspace character code.
        Dim backspaceKeyPressed As Boolean = e.KeyChar = Chr(Keys.Back)
        Return numericKeyPressed OrElse backspaceKeyPressed
    End Function

    Private Sub grdCustomFields_BeforeDelete(sender As Object, e As CancelEventArgs) Handles grdCustomFields.BeforeDelete
        Dim msgRes As MsgBoxResult = MsgBox("Are you sure you want to delete the row?", MsgBoxStyle.YesNo)
        If msgRes = vbYes Then
            ' Reads the bound row object and rebuilds the matching entity from its key and value
            ' fields. The service delete runs before the grid removes the row.
            Dim gridElement As CustomDigitalInvoiceElement = DirectCast(grdCustomFields(grdCustomFields.Row), CustomDigitalInvoiceElement)
            Dim toDelete As AccountingConfigEntity = New AccountingConfigEntity() With {
                .AcctCodeId = gridElement.AccountingCodeId,
                .ElementSequence = gridElement.SortOrder,
                .ElementId = gridElement.Id,
                .ElementValue = gridElement.Value
            }

            _accountingConfigService.Delete(toDelete)
        Else
            ' Cancelling leaves both the grid row and the stored configuration untouched.
            e.Cancel = True
        End If
    End Sub

    Private Sub grdCustomFields_AfterDelete(sender As Object, e As EventArgs) Handles grdCustomFields.AfterDelete
        ' Rebuilds the grid from the service so it shows the stored state after the delete.
        SetupGrid()
    End Sub
End Class
