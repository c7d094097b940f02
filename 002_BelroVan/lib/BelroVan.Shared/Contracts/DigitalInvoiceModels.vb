' Data classes for the Italian electronic invoice: the property's seller, representative and
' transmitter data, one city ledger account's buyer data, the catalogue of configurable XML
' elements, and the element values attached to an accounting code or to a city ledger account or
' reservation. The electronic-invoice service interfaces load and save these objects. ElementId in
' both value classes refers to ElectronicInvoiceElement.Id, and ElementSection tells the three
' invoice parts apart.
Namespace Contracts.Models.Management.DigitalInvoice

    ''' <summary>The property's electronic-invoice (fattura elettronica) settings: seller, representative, transmitter.</summary>
    Public Class ElectronicInvoiceConfig
        ''' <summary>
        ''' Every text property starts as an empty string rather than Nothing, so a new, unsaved
        ''' configuration can be read or written field by field without null checks;
        ''' CityLedgerConfig does the same.
        ''' </summary>
        Public Property Address As String = ""
        Public Property BuildingNumber As String = ""
        Public Property City As String = ""
        Public Property CountryCode As String = ""
        Public Property Email As String = ""
        Public Property Fax As String = ""
        Public Property InternationalBankAccountNumber As String = ""
        ''' <summary>
        ''' The Permanent* group repeats the address fields of the first group (address, building
        ''' number, city, country code, zip code, state) as a second, separate address.
        ''' </summary>
        Public Property PermanentAddress As String = ""
        Public Property PermanentBuildingNumber As String = ""
        Public Property PermanentCity As String = ""
        Public Property PermanentCountryCode As String = ""
        Public Property PermanentZipcode As String = ""
        Public Property PermanentState As String = ""
        Public Property RegistrationLiquidationType As String = ""
        Public Property RegistrationMemberType As String = ""
        Public Property RegistrationNumber As String = ""
        Public Property RegistrationProvince As String = ""
        Public Property RegistrationShareCapital As String = ""
        Public Property RepresentativeCompanyName As String = ""
        Public Property RepresentativeCountry As String = ""
        Public Property RepresentativeFirstName As String = ""
        Public Property RepresentativeFiscaleCode As String = ""
        Public Property RepresentativeLastName As String = ""
        Public Property RepresentativeTaxId As String = ""
        Public Property SellerCompanyName As String = ""
        Public Property SellerCountryCode As String = ""
        Public Property SellerFirstName As String = ""
        Public Property SellerLastName As String = ""
        Public Property SellerTaxCode As String = ""
        Public Property SellerTaxId As String = ""
        Public Property SellerTaxRegime As String = ""
        Public Property State As String = ""
        Public Property Telephone As String = ""
        Public Property TransmitCFDichiarante As String = ""
        Public Property TransmitCarica As String = ""
        Public Property TransmitCountryCode As String = ""
        Public Property TransmitEmail As String = ""
        Public Property TransmitInvoiceFlow As String = ""
        Public Property TransmitShippingNumber As String = ""
        Public Property TransmitTaxId As String = ""
        Public Property TransmitTelephone As String = ""
        Public Property Zipcode As String = ""
    End Class

    ''' <summary>A city ledger account's electronic-invoice settings (the invoice's buyer). IF_ fields are the invoice-commission (intermediary) ones.</summary>
    Public Class CityLedgerConfig
        ''' <summary>
        ''' CityLedgerId is the key that IItalyElectronicInvoiceCLConfigService.Configuration takes,
        ''' tying these settings to one account; it and SplitPayment are the only fields that are
        ''' not text, and they start at 0 and False.
        ''' </summary>
        Public Property CityLedgerId As Integer
        Public Property SplitPayment As Boolean
        Public Property Address As String = ""
        Public Property BuildingNumber As String = ""
        Public Property City As String = ""
        Public Property CompanyName As String = ""
        Public Property CountryCode As String = ""
        Public Property FirstName As String = ""
        Public Property IndirizzoPEC As String = ""
        Public Property InternationalBankAccountNumber As String = ""
        Public Property LastName As String = ""
        Public Property PaymentMethod As String = ""
        ''' <summary>
        ''' PaymentTermDays is a string like the other fields, so reading it as a number is left to
        ''' the caller.
        ''' </summary>
        Public Property PaymentTermDays As String = ""
        Public Property PaymentTerms As String = ""
        Public Property RecipientCode As String = ""
        Public Property RepCompanyName As String = ""
        Public Property RepFirstName As String = ""
        Public Property RepLastName As String = ""
        Public Property RepTaxCountryCode As String = ""
        Public Property RepTaxId As String = ""
        Public Property StabileAddress As String = ""
        Public Property StabileBuildingNumber As String = ""
        Public Property StabileCity As String = ""
        Public Property StabileCountryCode As String = ""
        Public Property StabileState As String = ""
        Public Property StabileZipcode As String = ""
        Public Property State As String = ""
        Public Property TaxCode As String = ""
        Public Property TaxCountryCode As String = ""
        Public Property TaxId As String = ""
        Public Property TransmitFormat As String = ""
        Public Property Zipcode As String = ""
        ''' <summary>
        ''' Each IF_ property mirrors the Rep* or Stabile* property of the same name, giving the
        ''' invoice-commission party its own representative and address.
        ''' </summary>
        Public Property IF_RepCompanyName As String = ""
        Public Property IF_RepFirstName As String = ""
        Public Property IF_RepLastName As String = ""
        Public Property IF_RepTaxCountryCode As String = ""
        Public Property IF_RepTaxId As String = ""
        Public Property IF_StabileAddress As String = ""
        Public Property IF_StabileBuildingNumber As String = ""
        Public Property IF_StabileCity As String = ""
        Public Property IF_StabileCountryCode As String = ""
        Public Property IF_StabileState As String = ""
        Public Property IF_StabileZipcode As String = ""
    End Class

    ''' <summary>One element of the electronic invoice's XML that a value can be configured for.</summary>
    Public Class ElectronicInvoiceElement
        ''' <summary>
        ''' Id is the value AccountingConfigEntity.ElementId and CustomElementEntity.ElementId refer
        ''' to; unlike the settings classes, Code and Name have no initial value and stay Nothing
        ''' until set.
        ''' </summary>
        Public Property Id As Integer
        Public Property Code As String
        Public Property Name As String
        ''' <summary>
        ''' Section places the element in Invoice (1), DownloadInvoice (2) or Reservation (3), the
        ''' same values IItaly_EI_CLConfigElementService.Elements is asked for.
        ''' </summary>
        Public Property Section As Enums.ElementSection
        ''' <summary>
        ''' MaximumLength and IsNumeric describe what a value for the element may hold, while
        ''' ElementValue in both value classes stays a plain string.
        ''' </summary>
        Public Property MaximumLength As Integer
        Public Property IsNumeric As Boolean
    End Class

    ''' <summary>A value for an element that an accounting code carries onto the invoice line.</summary>
    Public Class AccountingConfigEntity
        Public Property AcctCodeId As Integer
        Public Property ElementId As Integer
        Public Property ElementValue As String
        Public Property ElementSequence As Integer
    End Class

    ''' <summary>A value for an element configured for a city ledger account or a reservation.</summary>
    Public Class CustomElementEntity
        ''' <summary>
        ''' OwnerId is a city ledger account id when Section is DownloadInvoice and a reservation id
        ''' when it is Reservation, so OwnerId and Section together tell whose value this is.
        ''' </summary>
        Public Property OwnerId As Integer
        Public Property Section As Enums.ElementSection
        Public Property ElementId As Integer
        Public Property ElementValue As String
        Public Property ElementSequence As Integer
    End Class

End Namespace
