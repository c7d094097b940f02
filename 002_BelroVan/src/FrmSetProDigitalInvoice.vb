' Edits the Italian electronic invoice configuration by binding the form's controls directly to
' one configuration object that the injected service supplies at load. On load the form fills the
' two province lists, fetches the config, creates every binding, and then runs both nation Leave
' handlers once so each province combo starts enabled or disabled to match the stored country
' code. Binding members are named through lambda expressions instead of string literals. Saving
' happens when the caller reads DataValid, which trims the tax regime, passes the config to the
' service, and on failure asks the user whether to continue without saving.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice
Imports System.Linq.Expressions
Imports System.Runtime.CompilerServices
Imports FluentValidation

Public Class FrmSetProDigitalInvoice
    ''' <summary>
    ''' Supplies the configuration on load and receives it back in Save; it is assigned only in the
    ''' constructor.
    ''' </summary>
    Private ReadOnly _configService As IItalyElectronicInvoiceConfigService
    ''' <summary>
    ''' The single object every binding points at; the Leave handlers and DataValid change it
    ''' directly, so the instance passed to Save is the one the controls edit.
    ''' </summary>
    Private _config As ElectronicInvoiceConfig

    ''' <summary>
    ''' Data source for the registered-office province combo, with a blank first entry.
    ''' </summary>
    Private marrSedeProvinces As ArrayList
    ''' <summary>
    ''' Kept as a separate list because two combos bound to the same list instance would share one
    ''' currency manager, so picking a province in one would move the other.
    ''' </summary>
    Private marrStabileProvinces As ArrayList

#Region " Construction & Destruction "

    Public Sub New(ByVal configService As IItalyElectronicInvoiceConfigService)
        MyBase.New()
        InitializeComponent()

        _configService = configService

    End Sub

#End Region
#Region "Form Private Events"
    Private Sub FrmSetProDigitalInvoice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        marrSedeProvinces = Utility.BuildComboArray("Italy_Province", "ProvinceCode", "", "", "", "", "ProvinceCode", True)
        ' The blank entry at index 0 lets a combo show no province, which matches the empty string
        ' the Leave handlers write when the nation is not IT.
        marrSedeProvinces.Insert(0, New ComboArray(""))

        ' ArrayList.Clone is a shallow copy, so both lists hold the same ComboArray items but are
        ' different list instances.
        marrStabileProvinces = marrSedeProvinces.Clone()

        cboLenderSedeProvincia.Items.Clear()
        cboLenderSedeProvincia.DataSource = marrSedeProvinces
        cboLenderSedeProvincia.DisplayMember = "Description"

        cboLenderStabileProvincia.Items.Clear()
        cboLenderStabileProvincia.DataSource = marrStabileProvinces
        cboLenderStabileProvincia.DisplayMember = "Description"

        ' Must run before SetupBindings, because each Binding captures the _config reference when
        ' it is created; assigning a new object to _config later would leave the controls bound to
        ' the old one.
        _config = _configService.Configuration()

        SetupBindings()

        'Hack required because of data binding and constraints
        'ending in incorrect pickup of control states on load.
        txtLenderStabileNation_Leave(sender, e)
        ' The sender passed here is the form, which neither handler reads; calling both applies
        ' the IT rule to the values just loaded.
        txtLenderSedeNation_Leave(sender, e)
    End Sub
#End Region
#Region "Setup Bindings"
    Private Sub SetupBindings()
        SetupDataTransmissionBindings()
        SetupRepresentativeDataBindings()
        SetupLenderDataBindings()
    End Sub
    Private Sub SetupDataTransmissionBindings()
        AddBinding(txtTransmissionCountry, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitCountryCode))
        AddBinding(txtTransmissionCode, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitTaxId))
        AddBinding(txtTransmissionSending, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitShippingNumber))
        AddBinding(txtTransmissionInvoiceFlow, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitInvoiceFlow))
        AddBinding(txtTransmissionTelephone, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitTelephone))
        AddBinding(txtTransmissionEmail, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitEmail))
        AddBinding(txtCFDichiarante, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitCFDichiarante))
        ' Bound on Text rather than on the selected item, so whatever text the combo shows is
        ' stored unchanged.
        cboCarica.DataBindings.Add(New Binding("Text", _config, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.TransmitCarica)))
    End Sub
    Private Sub SetupRepresentativeDataBindings()
        AddBinding(txtRepresentativeCountry, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RepresentativeCountry))
        AddBinding(txtRepresentativeCode, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RepresentativeTaxId))
        AddBinding(txtRepresentativeFiscalCode, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RepresentativeFiscaleCode))
        AddBinding(txtRepresentativeDenomination, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RepresentativeCompanyName))
        AddBinding(txtRepresentativeName, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RepresentativeFirstName))
        AddBinding(txtRepresentativeSurname, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RepresentativeLastName))
    End Sub
    ''' <summary>
    ''' With the default update mode a Binding writes the control's text back to the property when
    ''' the control validates, not on every keystroke.
    ''' </summary>
    Private Sub AddBinding(ByVal textBox As TextBox, ByVal dataMember As String)
        textBox.DataBindings.Add(New Binding("Text", _config, dataMember))
    End Sub
    Private Sub SetupLenderDataBindings()
        AddBinding(txtLenderCountry, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.SellerCountryCode))
        AddBinding(txtLenderCode, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.SellerTaxId))
        AddBinding(txtLenderFiscalCode, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.SellerTaxCode))
        AddBinding(txtLenderDenomination, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.SellerCompanyName))

        AddBinding(txtLenderName, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.SellerFirstName))
        AddBinding(txtLenderSurname, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.SellerLastName))
        cboLenderFiscalRegime.DataBindings.Add(New Binding("Text", _config, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.SellerTaxRegime)))

        AddBinding(txtInternationBankAccountNumber, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.InternationalBankAccountNumber))

        AddBinding(txtLenderSedeStreet, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.Address))
        AddBinding(txtLenderSedeBuildingNumber, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.BuildingNumber))
        AddBinding(txtLenderSedeCap, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.Zipcode))
        AddBinding(txtLenderSedeComune, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.City))
        ' The province combos display Description but are bound on Text, so the stored State is
        ' the displayed text, and it is empty for the blank entry.
        cboLenderSedeProvincia.DataBindings.Add(New Binding("Text", _config, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.State)))
        AddBinding(txtLenderSedeNation, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.CountryCode))

        AddBinding(txtLenderStabileStreet, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.PermanentAddress))
        AddBinding(txtLenderStabileBuildingNumber, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.PermanentBuildingNumber))
        AddBinding(txtLenderStabileCap, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.PermanentZipcode))
        AddBinding(txtLenderStabileComune, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.PermanentCity))
        cboLenderStabileProvincia.DataBindings.Add(New Binding("Text", _config, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.PermanentState)))
        AddBinding(txtLenderStabileNation, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.PermanentCountryCode))

        AddBinding(txtLenderOffice, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RegistrationProvince))
        AddBinding(txtLenderReaNumber, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RegistrationNumber))
        AddBinding(txtLenderCapital, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RegistrationShareCapital))
        AddBinding(txtLenderOwner, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RegistrationMemberType))
        AddBinding(txtLenderLiquidator, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.RegistrationLiquidationType))

        AddBinding(txtLenderContactTelephone, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.Telephone))
        AddBinding(txtLenderContactFax, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.Fax))
        AddBinding(txtLenderContactEmail, Me.GetPropertyName(Of ElectronicInvoiceConfig)(Function(obj) obj.Email))
    End Sub

    ''' <summary>
    ''' Reads the property name from a lambda whose body is a member access, so Function(obj)
    ''' obj.City yields "City"; any other body shape makes the CType throw InvalidCastException.
    ''' </summary>
    Private Function GetPropertyName(Of TModel)(ByVal [property] As Expression(Of Action(Of TModel))) As String
        Return CType([property].Body, MemberExpression).Member.Name
    End Function
#End Region

#Region "validation"
    ''' <summary>
    ''' Allows digits and Backspace only; Char.IsDigit also accepts non-ASCII decimal digits, and
    ''' pasted text never passes through KeyPress.
    ''' </summary>
    Private Shared Function IsValidKeyPress(ByVal e As KeyPressEventArgs) As Boolean
        Return (Char.IsDigit(e.KeyChar) OrElse (e.KeyChar = ControlChars.Back))
    End Function
    Private Sub txtLenderSedeCap_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLenderSedeCap.KeyPress
        e.Handled = Not IsValidKeyPress(e)
    End Sub

    Private Sub txtLenderStabileCap_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLenderStabileCap.KeyPress
        e.Handled = Not IsValidKeyPress(e)
    End Sub

    ''' <summary>
    ''' For any nation other than IT this clears PermanentState on the config itself and disables
    ''' the province combo.
    ''' </summary>
    Private Sub txtLenderStabileNation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLenderStabileNation.Leave
        ' Because of Option Compare Text this comparison ignores case, so "it" also enables the
        ' province combo.
        If txtLenderStabileNation.Text = "IT" Then
            cboLenderStabileProvincia.Enabled = True
        Else
            _config.PermanentState = String.Empty
            cboLenderStabileProvincia.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the permanent-address handler, applied to the registered-office State and
    ''' combo.
    ''' </summary>
    Private Sub txtLenderSedeNation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLenderSedeNation.Leave
        If txtLenderSedeNation.Text = "IT" Then
            cboLenderSedeProvincia.Enabled = True
        Else
            _config.State = String.Empty
            cboLenderSedeProvincia.Enabled = False
        End If
    End Sub

#End Region

#Region "Public"
    ''' <summary>
    ''' Each read attempts a save. The result is True when the save succeeds or when the user
    ''' chooses to continue without saving, and False when the user answers No.
    ''' </summary>
    Public ReadOnly Property DataValid() As Boolean
        Get
            Dim errorMessage As String = String.Empty
            DataValid = True
            Try
                lblTransmissionCountry.Focus()

                ' Keeps only the first four characters, so a 12-character regime text is saved as
                ' its first 4; a Nothing value throws here and lands in the general Catch.
                If _config.SellerTaxRegime.Length > 4 Then
                    _config.SellerTaxRegime = _config.SellerTaxRegime.Substring(0, 4)
                End If

                _configService.Save(_config)
            Catch ex As ValidationException
                ' Joins every failure message on its own line, so two failures "A" and "B" produce
                ' "A", newline, "B", newline.
                errorMessage = ex.Errors.Aggregate(Of String)(String.Empty, Function(current, failure) current & failure.ErrorMessage & Environment.NewLine)

            Catch ex As Exception
                ' Any other exception, including one thrown before Save, shows its message and
                ' stack trace in the same prompt.
                errorMessage = ex.Message & Environment.NewLine & ex.StackTrace & Environment.NewLine
            End Try

            ' The message stays empty only when Save returned without throwing.
            If Not String.IsNullOrWhiteSpace(errorMessage) Then
                ' DefaultButton2 makes No the default, so pressing Enter keeps DataValid False;
                ' answering Yes returns True even though nothing was saved.
                DataValid = MsgBox(errorMessage & Environment.NewLine & "Continue without saving?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes
            End If

        End Get
    End Property
#End Region

End Class
