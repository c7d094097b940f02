Imports BelroVan.Shared.Contracts.Enums
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice

Namespace Contracts.Interfaces

    ''' <summary>The property's electronic-invoice settings.</summary>
    Public Interface IItalyElectronicInvoiceConfigService
        Function Configuration() As ElectronicInvoiceConfig
        Sub Save(config As ElectronicInvoiceConfig)
    End Interface

    ''' <summary>A city ledger account's electronic-invoice settings.</summary>
    Public Interface IItalyElectronicInvoiceCLConfigService
        Function Configuration(cityLedgerId As Integer) As CityLedgerConfig
        Sub Save(config As CityLedgerConfig)
    End Interface

    ''' <summary>The elements of the electronic invoice that values can be configured for.</summary>
    Public Interface IItalyElectronicInvoiceElementService
        Function Retrieve() As IEnumerable(Of ElectronicInvoiceElement)
    End Interface

    ''' <summary>The element values an accounting code carries; Save validates and throws FluentValidation.ValidationException.</summary>
    Public Interface IItalyElectronicInvoiceACConfigService
        Function Configuration(acctCodeId As Integer) As IEnumerable(Of AccountingConfigEntity)
        Sub Save(config As AccountingConfigEntity)
        Sub Delete(config As AccountingConfigEntity)
    End Interface

    ''' <summary>
    ''' The element values configured for a city ledger account (DownloadInvoice) or a reservation
    ''' (Reservation); Save validates and throws FluentValidation.ValidationException.
    ''' </summary>
    Public Interface IItaly_EI_CLConfigElementService
        Function Elements(section As ElementSection) As IEnumerable(Of ElectronicInvoiceElement)
        Function Configuration(ownerId As Integer, section As ElementSection) As IEnumerable(Of CustomElementEntity)
        Sub Save(config As CustomElementEntity)
        Sub Delete(config As CustomElementEntity)
    End Interface

End Namespace
