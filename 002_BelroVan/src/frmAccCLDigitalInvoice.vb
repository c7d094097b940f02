' Edits one city ledger's electronic invoice settings through a single CityLedgerConfig object
' that the constructor fetches from the config service. Load fills the province combos, then binds
' each control to a property of that object. The Leave and SelectedIndexChanged handlers then
' enable or disable the dependent fields and blank the settings those fields hold. Save writes any
' pending text-box edit, cuts the payment codes to four characters and hands the object to the
' service, showing validation failures instead of closing. Option Compare Text makes the string
' comparisons here case-insensitive, so "it" matches "IT".
Option Compare Text

Imports System.Linq.Expressions
Imports FluentValidation
Imports BelroVan.Business.Globals
Imports BelroVan.Container
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice

Public Class frmAccCLDigitalInvoice

    Private ReadOnly _configService As IItalyElectronicInvoiceCLConfigService
    Private ReadOnly _cityLedgerId As Integer
    ''' <summary>
    ''' The one instance every binding reads and writes; the handlers below also assign its
    ''' properties directly, and Save sends this same object to the service.
    ''' </summary>
    Private _invoiceSettings As CityLedgerConfig
    Private marrStates As ArrayList
    ''' <summary>
    ''' Kept as a separate list from marrStates so the two combos get separate currency managers;
    ''' with one shared list instance, choosing a province in one combo would move the other.
    ''' </summary>
    Private marrStabileStates As ArrayList

    Public Sub New(configService As IItalyElectronicInvoiceCLConfigService, cityLedgerId As Integer)
        InitializeComponent()

        _configService = configService

        ' The settings are read once, here, so the bindings made in Load all target this object.
        _invoiceSettings = _configService.Configuration(cityLedgerId)
        _cityLedgerId = cityLedgerId
    End Sub

    Private Sub FrmAccClDigitalInvoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        marrStates = Business.Utility.BuildComboArray("Italy_Province", "ProvinceCode", , , , , "ProvinceCode", True)
        ' The blank first entry lets a combo show an empty province, which is what the
        ' country-code handlers set for any country other than IT.
        marrStates.Insert(0, New Business.ComboArray(""))
        ' ArrayList.Clone is a shallow copy: a new list holding the same ComboArray items.
        marrStabileStates = marrStates.Clone

        cboState.Items.Clear()
        cboState.DataSource = marrStates
        cboState.DisplayMember = "Description"

        cboStabileState.Items.Clear()
        cboStabileState.DataSource = marrStabileStates
        cboStabileState.DisplayMember = "Description"

        ' Each text box gets a two-way binding of its Text to the property named in the
        ' dictionary.
        TextBindings.ToList.ForEach(Sub(pair) pair.Key.DataBindings.Add(TextBinding(pair.Value)))
        CheckBoxBindings()
        ComboBoxBindings()

        ' These handlers are called by hand after binding so the enabled state matches the loaded
        ' values; for a format other than FPR12 this also blanks the representative and stabile
        ' settings straight away.
        cboTransmissionFormat_SelectedIndexChanged(sender, e)
        txtCountryCode_Leave(sender, e)
        txtStabileCountryCode_Leave(sender, e)
    End Sub

    Private Sub CheckBoxBindings()
        chkSplitPayment.DataBindings.Add(New Binding("Checked", _invoiceSettings, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.SplitPayment)))
    End Sub

    Private Sub ComboBoxBindings()
        ' Bound on SelectedItem, so the loaded format is shown only if it equals one of the
        ' combo's items; the province and payment combos bind Text instead.
        cboTransmissionFormat.DataBindings.Add(New Binding("SelectedItem", _invoiceSettings, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.TransmitFormat)))

        cboState.DataBindings.Add(New Binding("Text", _invoiceSettings, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.State)))
        cboPaymentTerms.DataBindings.Add(New Binding("Text", _invoiceSettings, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.PaymentTerms)))
        cboPaymentMethod.DataBindings.Add(New Binding("Text", _invoiceSettings, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.PaymentMethod)))
        cboStabileState.DataBindings.Add(New Binding("Text", _invoiceSettings, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.StabileState)))
    End Sub
    ''' <summary>
    ''' A Dictionary keyed by control, so binding the same text box twice would throw on Add.
    ''' </summary>
    Private Function TextBindings() As IDictionary(Of TextBox, String)
        Dim bindings = New Dictionary(Of TextBox, String)()

        bindings.Add(txtIndirizzoPEC, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.IndirizzoPEC))
        bindings.Add(txtAdministrationOffice, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.RecipientCode))
        bindings.Add(txtTaxCountryCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.TaxCountryCode))
        bindings.Add(txtTaxCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.TaxCode))
        bindings.Add(txtTaxId, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.TaxId))
        bindings.Add(txtCompanyName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.CompanyName))
        bindings.Add(txtFirstName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.FirstName))
        bindings.Add(txtLastName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.LastName))
        bindings.Add(txtAddress, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.Address))
        bindings.Add(txtBuildingNumber, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.BuildingNumber))
        bindings.Add(txtZipCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.Zipcode))
        bindings.Add(txtCity, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.City))
        bindings.Add(txtCountryCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.CountryCode))

        bindings.Add(txtPaymentTermsDays, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.PaymentTermDays))
        bindings.Add(txtInternationBankAccountNumber, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.InternationalBankAccountNumber))

        bindings.Add(txtRepTaxCountryCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.RepTaxCountryCode))
        bindings.Add(txtRepTaxId, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.RepTaxId))
        bindings.Add(txtRepCompanyName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.RepCompanyName))
        bindings.Add(txtRepFirstName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.RepFirstName))
        bindings.Add(txtRepLastName, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.RepLastName))

        bindings.Add(txtStabileAddress, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.StabileAddress))
        bindings.Add(txtStabileBuildingNumber, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.StabileBuildingNumber))
        bindings.Add(txtStabileZipcode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.StabileZipcode))
        bindings.Add(txtStabileCity, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.StabileCity))
        bindings.Add(txtStabileCountryCode, GetPropertyName(Of CityLedgerConfig)(Function(obj) obj.StabileCountryCode))

        Return bindings
    End Function

    ''' <summary>
    ''' Returns a new Binding on each call; a control's Text can be bound only once, so Load must
    ''' not run twice.
    ''' </summary>
    Private Function TextBinding(propertyName As String) As Binding
        Return New Binding("Text", _invoiceSettings, propertyName)
    End Function
    ''' <summary>
    ''' Reads the member name from the lambda body, e.g. Function(obj) obj.City gives "City"; a body
    ''' that is not a plain member access, such as a method call, fails the DirectCast with an
    ''' InvalidCastException.
    ''' </summary>
    Private Function GetPropertyName(Of TModel)(ByVal [property] As Expression(Of Action(Of TModel))) As String
        Return DirectCast([property].Body, MemberExpression).Member.Name
    End Function

    Private Sub pbSaveBox_G_MouseEnter(sender As Object, e As EventArgs) Handles pbSaveBox_G.MouseEnter
        pbSaveBox_G.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub pbSaveBox_G_MouseLeave(sender As Object, e As EventArgs) Handles pbSaveBox_G.MouseLeave
        pbSaveBox_G.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub txtStabileCountryCode_Leave(sender As Object, e As EventArgs) Handles txtStabileCountryCode.Leave
        ' Compares the exact text with no trimming, so " IT" counts as foreign and disables the
        ' province.
        If txtStabileCountryCode.Text = "IT" Then
            cboStabileState.Enabled = True
        Else
            ' Blanks the province so one is never kept for a country other than IT.
            _invoiceSettings.StabileState = ""
            cboStabileState.Enabled = False
        End If
    End Sub
    Private Sub txtCountryCode_Leave(sender As Object, e As EventArgs) Handles txtCountryCode.Leave
        If txtCountryCode.Text = "IT" Then
            cboState.Enabled = True
        Else
            _invoiceSettings.State = ""
            cboState.Enabled = False
        End If
    End Sub

    Private Sub cboTransmissionFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTransmissionFormat.SelectedIndexChanged
        ' UCase makes the check case-insensitive; only FPR12 opens the stabile and representative
        ' groups.
        If UCase(cboTransmissionFormat.Text) = "FPR12" Then
            grpStabile.Enabled = True
            grpRappresentante.Enabled = True
        Else
            ' Blanks every representative and stabile setting so values typed under FPR12 are not
            ' saved after the format changes.
            _invoiceSettings.RepTaxCountryCode = ""
            _invoiceSettings.RepTaxId = ""
            _invoiceSettings.RepCompanyName = ""
            _invoiceSettings.RepFirstName = ""
            _invoiceSettings.RepLastName = ""

            _invoiceSettings.StabileAddress = ""
            _invoiceSettings.StabileBuildingNumber = ""
            _invoiceSettings.StabileCity = ""
            _invoiceSettings.StabileState = ""
            _invoiceSettings.StabileZipcode = ""
            _invoiceSettings.StabileCountryCode = ""

            grpStabile.Enabled = False
            grpRappresentante.Enabled = False
        End If

        txtAdministrationOffice_Leave(sender, e)
    End Sub
    Private Sub txtAdministrationOffice_Leave(sender As Object, e As EventArgs) Handles txtAdministrationOffice.Leave

    End Sub

    Private Sub pbSaveBox_G_Click(sender As Object, e As EventArgs) Handles pbSaveBox_G.Click
        Try
            ' The bindings of the text box being edited write its typed value into the settings
            ' before they are read below (a click on the save picture leaves the focus there).
            If TypeOf ActiveControl Is TextBox Then ActiveControl.DataBindings.Cast(Of Binding)().ToList().ForEach(Sub(b) b.WriteValue())

            ' The combos are bound on Text, so the property can hold the whole shown text; only
            ' its first four characters are kept, e.g. "ABCD - text" becomes "ABCD". Nothing, or
            ' text of four characters or fewer, is left as it is.
            If _invoiceSettings.PaymentTerms IsNot Nothing AndAlso _invoiceSettings.PaymentTerms.Length > 4 Then
                _invoiceSettings.PaymentTerms = _invoiceSettings.PaymentTerms.Substring(0, 4)
            End If

            If _invoiceSettings.PaymentMethod IsNot Nothing AndAlso _invoiceSettings.PaymentMethod.Length > 4 Then
                _invoiceSettings.PaymentMethod = _invoiceSettings.PaymentMethod.Substring(0, 4)
            End If

            ' Save may throw a FluentValidation ValidationException; when it does, the form stays
            ' open so the user can correct the fields.
            _configService.Save(_invoiceSettings)
            Close()
        Catch ex As ValidationException
            ' Joins all failure messages, each followed by a line break, into one message box.
            MsgBox(ex.Errors.Aggregate(String.Empty, Function(current, failure) current + failure.ErrorMessage + Environment.NewLine), vbInformation)
        Catch ex As Exception
            ' Any other failure shows its message and stack trace, and the form also stays open.
            MsgBox(ex.Message + Environment.NewLine + ex.StackTrace + Environment.NewLine, vbInformation)
        End Try
    End Sub

    Private Sub btnCustomElements_Click(sender As Object, e As EventArgs) Handles btnCustomElements.Click
        ' The container builds the custom-elements form with this ledger id passed as the named
        ' parameter "cityLedgerId"; it opens modally with this form as owner and is disposed once
        ' it closes.
        Using form = FormsHelper.Create(Of frmAccCL_DI_Custom)(New Autofac.NamedParameter("cityLedgerId", _cityLedgerId))
            form.ShowDialog(Me)
        End Using
    End Sub

End Class
