' Contracts for Mexican CFDI invoicing: the provider settings, the stamping web service and its
' address, the data gathered from a sub-folio, the stamped result, and the service and
' repositories that connect them. IMexTaxService works mostly per sub-folio, named by a sub-folio
' id plus an integer folio type, and per audit date for the general-information stamp.
' IMexTaxWebService only turns CFDI XML into stamped XML.
Imports BelroVan.Shared.Contracts.Models.Mexico

Namespace Contracts.Models.Mexico

    ''' <summary>The Mexican tax (CFDI) settings: the stamping provider and its credentials.</summary>
    Public Class MexTaxConfig
        ''' <summary>0 InvoiceOne, 1 DataExpress.</summary>
        Public Property ProviderID As Integer
        ''' <summary>
        ''' The web service credentials and the certificate password are plain strings that start
        ''' empty, like the other text settings.
        ''' </summary>
        Public Property WebserviceUsername As String = ""
        Public Property WebservicePassword As String = ""
        Public Property CertificatePassword As String = ""
        Public Property RegimenFiscal As String = ""
        Public Property GeneralRfc As String = ""
        Public Property LogDebugFiles As Boolean
        Public Property PrintInvoiceDetail As Boolean
    End Class

End Namespace

Namespace Contracts

    ''' <summary>The provider's stamping web service: it takes a CFDI and returns it stamped.</summary>
    Public Interface IMexTaxWebService
        ''' <summary>Sends the CFDI XML for stamping and returns the stamped XML (with its TimbreFiscalDigital).</summary>
        Function Stamp(cfdiXml As String) As String
    End Interface

    ''' <summary>Where the stamping web service is and who signs in to it.</summary>
    Public Interface IMexTaxWebserviceSettingsProvider
        Function ServiceUrl() As String
        Function Username() As String
        Function Password() As String
    End Interface

End Namespace

Namespace Contracts.Interfaces

    ''' <summary>
    ''' Numbered 1 to 3, but the folioType parameters and MexTaxCfdi.FolioType below are typed as
    ''' Integer, not as this enum.
    ''' </summary>
    Public Enum SubFolioTypePreference
        ResSubFolio = 1
        GroupSubFolio = 2
        HouseAccount = 3
    End Enum

    ''' <summary>A stamped CFDI (digital tax receipt) of a sub-folio.</summary>
    Public Class MexTaxCfdi
        ''' <summary>
        ''' SubFolioID and FolioType together name the folio, the same pair that the sub-folio
        ''' methods of IMexTaxService take.
        ''' </summary>
        Public Property SubFolioID As Integer
        Public Property FolioType As Integer
        Public Property Uuid As String
        Public Property Created As Date
        ''' <summary>
        ''' Created and Sent are kept apart, so a record holds both when the CFDI was made and when
        ''' it was sent.
        ''' </summary>
        Public Property Sent As Date
        Public Property CertificateNumber As String
        Public Property CfdiSeal As String
        Public Property SatSeal As String
        Public Property CfdiUse As String
        Public Property CfdiXml As String
    End Class

    ''' <summary>The guest's tax data of a sub-folio.</summary>
    Public Class MexFolioInfo
        Public Property Rfc As String
        Public Property SerialNumber As String
        Public Property Localizador As String
        Public Property Addr1 As String
        Public Property City As String
        Public Property State As String
    End Class

    Public Class MexCertInfo
        Public Property CertificateNumber As String
    End Class

    Public Class MexPropertyInformation
        Public Property Rfc As String
        Public Property RegimenFiscal As String
        Public Property City As String
        Public Property State As String
    End Class

    ''' <summary>The INE (electoral institute) complement of a sub-folio.</summary>
    Public Class MexIneInfo
        Public Property TipoProceso As String
        Public Property TipoComite As String
        Public Property IdContabilidad As Integer?
        ''' <summary>
        ''' Entidades starts as an empty list, so entities can be added straight away, and a
        ''' complement without any holds an empty list, not Nothing.
        ''' </summary>
        Public Property Entidades As List(Of MexIneEntidad) = New List(Of MexIneEntidad)()
    End Class

    Public Class MexIneEntidad
        Public Property ClaveEntidad As String
        Public Property Ambito As String
        Public Property IdContabilidad As Integer?
    End Class

    ''' <summary>The CFDI document of a sub-folio, as stamped.</summary>
    Public Class Comprobante
        ''' <summary>
        ''' Holds the summary values that CreateQr receives together with the stamp's Uuid.
        ''' </summary>
        Public Property Serie As String
        Public Property Folio As String
        Public Property Fecha As Date
        Public Property EmisorRfc As String
        Public Property ReceptorRfc As String
        Public Property SubTotal As Decimal
        Public Property Total As Decimal
        Public Property Sello As String
    End Class

    Public Interface IMexTaxService
        Function IsFolioStamped(subFolioId As Integer, folioType As Integer) As Boolean
        Sub StampSubFolio(subFolioId As Integer, folioType As Integer, useOfCfdi As String)
        Function GetCfdiFromSubFolio(subFolioId As Integer, folioType As Integer) As MexTaxCfdi
        Function GuestInfo(subFolioId As Integer, folioType As Integer) As MexFolioInfo
        Function IneInfo(subFolioId As Integer, folioType As Integer) As MexIneInfo
        Function RetrieveCertificateInfo() As MexCertInfo
        Function PropertyInformation() As MexPropertyInformation
        Function RetrieveComprobante(subFolioId As Integer, folioType As Integer) As Comprobante
        ''' <summary>
        ''' Returns the QR image as bytes, built from the Comprobante and a Uuid such as the one a
        ''' stamped MexTaxCfdi carries.
        ''' </summary>
        Function CreateQr(comprobante As Comprobante, uuid As String) As Byte()
        ''' <summary>
        ''' The general-information stamp is keyed by audit date rather than by folio, so each audit
        ''' date has its own stamped state.
        ''' </summary>
        Function IsGenInfoStamped(auditDate As Date) As Boolean
        Sub StampGenInfo(auditDate As Date)
    End Interface

    Public Interface IMexTaxConfigRepository
        Function Retrieve() As MexTaxConfig
        Sub Save(config As MexTaxConfig)
    End Interface

    Public Interface IMexTaxFolioRepository
        Function FolioInformation(subFolioId As Integer, folioType As Integer) As MexFolioInfo
    End Interface

End Namespace
