' Edits one city ledger's electronic-invoice settings in a form. The constructor loads the
' settings object from the config service by ledger id, and the Load handler binds each text box
' and the province combo to a property of that object, so edits go straight into it. The
' country-code check enables the province combo only for "IT" (compared case-insensitively under
' Option Compare Text, so "it" also matches) and otherwise blanks the stored province; it runs at
' load, on leaving the country box and before saving. Save hands the object to the service and
' closes; validation failures are listed and the form stays open.
Option Compare Text

Imports System.Linq.Expressions
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice
Imports BelroVan.Business

Public Class frmAccCLInvoiceComm

    Private ReadOnly _configService As IItalyElectronicInvoiceCLConfigService
    Private ReadOnly _cityLedgerId As Integer
    Private _invoiceSettings As CityLedgerConfig
    Dim marrStates As ArrayList
    Dim marrStabileStates As ArrayList

    Public Sub New(configService As IItalyElectronicInvoiceCLConfigService, cityLedgerId As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _configService = configService
        ' This one instance is the target of every binding and the object passed to Save, so it
        ' must exist before the Load handler binds controls.
        _invoiceSettings = _configService.Configuration(cityLedgerId)
        _cityLedgerId = cityLedgerId
    End Sub
    Private Sub frmAccCLInvoiceComm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        marrStates = Utility.BuildComboArray("Italy_Province", "ProvinceCode", "", "", "", "", "ProvinceCode", True)
        ' The empty first entry lets the combo show no province.
        marrStates.Insert(0, New ComboArray(""))
        ' ArrayList.Clone is a shallow copy, so the combo gets its own list while the entries are
        ' shared with marrStates.
        marrStabileStates = marrStates.Clone()

        cboStabileState.Items.Clear()
        cboStabileState.DataSource = marrStabileStates
        cboStabileState.DisplayMember = "Description"


        ' Each pair binds the box's Text to the settings property named by its value.
        TextBindings().ToList().ForEach(
            Sub(pair)
                pair.Key.DataBindings.Add(TextBinding(pair.Value))
            End Sub)
        ComboBoxBindings()
        'Country Alignment
        txtStabileCountryCode_Leave(sender, e)

    End Sub
    Private Sub ComboBoxBindings()
        cboStabileState.DataBindings.Add(New Binding("Text", _invoiceSettings, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_StabileState)))
    End Sub
    ''' <summary>
    ''' Returns the name of the member accessed in the lambda body, e.g. obj.IF_RepTaxId gives
    ''' "IF_RepTaxId"; a body that is not a plain member access fails the conversion to
    ''' MemberExpression.
    ''' </summary>
    Private Function GetPropertyName(Of TModel)([property] As Expression(Of Action(Of TModel))) As String
        Dim bodyExpression As MemberExpression = [property].Body
        Return bodyExpression.Member.Name
    End Function
    Private Sub txtStabileCountryCode_Leave(sender As Object, e As EventArgs) Handles txtStabileCountryCode.Leave
        If txtStabileCountryCode.Text = "IT" Then
            cboStabileState.Enabled = True
        Else
            _invoiceSettings.StabileState = ""
            cboStabileState.Enabled = False
        End If
    End Sub

    Private Function TextBindings() As IDictionary(Of TextBox, String)
        Return New Dictionary(Of TextBox, String) From {
            {txtRepTaxCountryCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_RepTaxCountryCode)},
            {txtRepTaxId, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_RepTaxId)},
            {txtRepCompanyName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_RepCompanyName)},
            {txtRepFirstName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_RepFirstName)},
            {txtRepLastName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_RepLastName)},
            {txtStabileAddress, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_StabileAddress)},
            {txtStabileBuildingNumber, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_StabileBuildingNumber)},
            {txtStabileZipcode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_StabileZipcode)},
            {txtStabileCity, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_StabileCity)},
            {txtStabileCountryCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IF_StabileCountryCode)}
        }
    End Function
    Private Function TextBinding(propertyName As String) As Binding
        Return New Binding("Text", _invoiceSettings, propertyName)
    End Function

    Private Sub pbSaveBox_G_Click(sender As Object, e As EventArgs) Handles pbSaveBox_G.Click
        Try

            ' The edited box's bindings write its pending text into the settings before saving
            ' (a click on the save picture leaves the focus in the box). The province enable
            ' check for the country code is then re-run.
            If TypeOf ActiveControl Is TextBox Then ActiveControl.DataBindings.Cast(Of Binding)().ToList().ForEach(Sub(b) b.WriteValue())
            txtStabileCountryCode_Leave(sender, e)
            _configService.Save(_invoiceSettings)

            Me.Close()

        Catch ex As FluentValidation.ValidationException
            ' Joins each failure message followed by a line break, so two failures show as two
            ' lines.
            MsgBox(ex.Errors.Aggregate(String.Empty, Function(current, failure) current & failure.ErrorMessage & Environment.NewLine), MsgBoxStyle.Information)
        Catch ex As Exception
            ' Any other error shows its message and stack trace, and the form stays open.
            MsgBox(ex.Message & Environment.NewLine & ex.StackTrace & Environment.NewLine, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without calling Save, though the bound settings object may already hold edits.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
