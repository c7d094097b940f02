' Sends Mexican CFDI receipts to the InvoiceOne stamping service. InvoiceOneWebserviceSettings
' takes the address from appSettings and the user and password from the tax configuration
' repository. InvoiceOneWebservices reads these on each Stamp call, posts the XML and returns the
' service's answer. It turns an HTTP error reply into an InvalidOperationException.
Imports System.Configuration
Imports System.Net
Imports System.Text
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces

Namespace Services.Mexico.InvoiceOne

    ''' <summary>
    ''' The InvoiceOne stamping settings: the user and password come from the Mexican tax settings,
    ''' the service address from the appSettings key InvoiceOne.ServiceUrl.
    ''' </summary>
    Public Class InvoiceOneWebserviceSettings
        Implements IMexTaxWebserviceSettingsProvider

        ''' <summary>
        ''' The key is public so that the error raised in Stamp can name it.
        ''' </summary>
        Public Const ServiceUrlSetting As String = "InvoiceOne.ServiceUrl"
        Private ReadOnly _configRepository As IMexTaxConfigRepository

        Public Sub New(configRepository As IMexTaxConfigRepository)
            _configRepository = configRepository
        End Sub

        Public Function ServiceUrl() As String Implements IMexTaxWebserviceSettingsProvider.ServiceUrl
            ' A missing key gives an empty address, which Stamp refuses before any request is
            ' made.
            Return If(ConfigurationManager.AppSettings(ServiceUrlSetting), "")
        End Function

        Public Function Username() As String Implements IMexTaxWebserviceSettingsProvider.Username
            ' Retrieve is called on every read, so each value comes from a separate Retrieve call.
            Return _configRepository.Retrieve().WebserviceUsername
        End Function

        Public Function Password() As String Implements IMexTaxWebserviceSettingsProvider.Password
            Return _configRepository.Retrieve().WebservicePassword
        End Function
    End Class

    ''' <summary>
    ''' Sends a CFDI to the InvoiceOne stamping service over HTTP (POST of the XML, basic
    ''' authentication) and returns the stamped XML it answers with; a refusal fails with the
    ''' reason the service gives.
    ''' </summary>
    Public Class InvoiceOneWebservices
        Implements IMexTaxWebService

        Private ReadOnly _settings As IMexTaxWebserviceSettingsProvider

        Public Sub New(settings As IMexTaxWebserviceSettingsProvider)
            _settings = settings
        End Sub

        Public Function Stamp(cfdiXml As String) As String Implements IMexTaxWebService.Stamp
            Dim url As String = _settings.ServiceUrl()
            If String.IsNullOrWhiteSpace(url) Then
                Throw New InvalidOperationException("The InvoiceOne stamping service address is not set (appSettings " & InvoiceOneWebserviceSettings.ServiceUrlSetting & ").")
            End If
            Using client As New WebClient()
                client.Encoding = Encoding.UTF8
                client.Headers(HttpRequestHeader.ContentType) = "text/xml; charset=utf-8"
                ' Basic authentication sends the Base64 of the UTF-8 text user:password.
                client.Headers(HttpRequestHeader.Authorization) = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(_settings.Username() & ":" & _settings.Password()))
                Try
                    Return client.UploadString(url, "POST", cfdiXml)
                Catch ex As WebException When ex.Response IsNot Nothing
                    Dim reason As String
                    Using reader As New IO.StreamReader(ex.Response.GetResponseStream(), Encoding.UTF8)
                        reason = reader.ReadToEnd().Trim()
                    End Using
                    ' An empty body falls back to the exception's message, and the WebException is
                    ' kept as the inner exception.
                    Throw New InvalidOperationException("The stamping service refused the invoice: " & If(reason = "", ex.Message, reason), ex)
                End Try
            End Using
        End Function
    End Class

End Namespace
