' Produces, stamps and reads back Mexican CFDI 3.3 receipts. For a sub-folio, StampSubFolio has
' BuildComprobante sum the folio's unvoided charges and Comprobante turn the total into receipt
' XML. StampDocument then sends it through the injected web service and reads the
' TimbreFiscalDigital, and the result is inserted into MexTaxCfdi. StampGenInfo follows the same
' path for one day's charges of folios without their own receipt and stores the result in
' MexTaxGenInfo. IsFolioStamped and IsGenInfoStamped are checked first, so a second stamp for the
' same folio or day is refused. RetrieveComprobante parses the stored XML, and CreateQr turns the
' parsed receipt into the verification code.
Imports System.Globalization
Imports System.Xml.Linq
Imports QRCoder
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Services.Common

Namespace Services.Mexico

    ''' <summary>
    ''' The Mexican digital tax receipts (CFDI 3.3): builds a sub-folio's receipt from its
    ''' postings, has it stamped by the provider and keeps the stamped receipt (table MexTaxCfdi).
    ''' </summary>
    Public Class MexTaxService
        Implements IMexTaxService

        ''' <summary>
        ''' The receipt's elements live in this namespace. ParseComprobante looks up Emisor and
        ''' Receptor in it, and Comprobante writes it as the cfdi prefix.
        ''' </summary>
        Private Const CfdiNamespace As String = "http://www.sat.gob.mx/cfd/3"
        ''' <summary>
        ''' The namespace of the stamp element that StampDocument searches the service's answer for.
        ''' </summary>
        Private Const TimbreNamespace As String = "http://www.sat.gob.mx/TimbreFiscalDigital"

        Private ReadOnly _webService As IMexTaxWebService
        Private ReadOnly _configRepository As IMexTaxConfigRepository
        Private ReadOnly _folioRepository As IMexTaxFolioRepository

        Public Sub New(webService As IMexTaxWebService, configRepository As IMexTaxConfigRepository, folioRepository As IMexTaxFolioRepository)
            _webService = webService
            _configRepository = configRepository
            _folioRepository = folioRepository
        End Sub

        ''' <summary>
        ''' Picks the CashieringTransLog column that links a posting to the folio type.
        ''' GroupSubFolio and HouseAccount have their own columns, and every other type falls back
        ''' to ResSubFolioID.
        ''' </summary>
        Private Shared Function FolioColumn(folioType As Integer) As String
            Select Case folioType
                Case SubFolioTypePreference.GroupSubFolio : Return "GroupSubFolioID"
                Case SubFolioTypePreference.HouseAccount : Return "HouseAcctID"
                Case Else : Return "ResSubFolioID"
            End Select
        End Function

        Public Function IsFolioStamped(subFolioId As Integer, folioType As Integer) As Boolean Implements IMexTaxService.IsFolioStamped
            ' Any row for the sub-folio and folio type counts as stamped.
            Return CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM MexTaxCfdi WHERE SubFolioID = @p0 AND FolioType = @p1", subFolioId, folioType)) > 0
        End Function

        Public Function GetCfdiFromSubFolio(subFolioId As Integer, folioType As Integer) As MexTaxCfdi Implements IMexTaxService.GetCfdiFromSubFolio
            ' With several rows the newest by Created wins; no row gives Nothing.
            Dim dt As DataTable = DataAccess.Current.Query("SELECT TOP 1 * FROM MexTaxCfdi WHERE SubFolioID = @p0 AND FolioType = @p1 ORDER BY Created DESC", subFolioId, folioType)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim dr As DataRow = dt.Rows(0)
            Return New MexTaxCfdi With {
                .SubFolioID = subFolioId, .FolioType = folioType,
                .Uuid = DataAccess.Field(Of String)(dr, "Uuid"),
                .Created = DataAccess.Field(Of Date)(dr, "Created"),
                .Sent = DataAccess.Field(Of Date)(dr, "Sent"),
                .CertificateNumber = DataAccess.Field(Of String)(dr, "CertificateNumber"),
                .CfdiSeal = DataAccess.Field(Of String)(dr, "CfdiSeal"),
                .SatSeal = DataAccess.Field(Of String)(dr, "SatSeal"),
                .CfdiUse = DataAccess.Field(Of String)(dr, "CfdiUse"),
                .CfdiXml = DataAccess.Field(Of String)(dr, "CfdiXml")}
        End Function

        Public Function GuestInfo(subFolioId As Integer, folioType As Integer) As MexFolioInfo Implements IMexTaxService.GuestInfo
            Return _folioRepository.FolioInformation(subFolioId, folioType)
        End Function

        Public Function IneInfo(subFolioId As Integer, folioType As Integer) As MexIneInfo Implements IMexTaxService.IneInfo
            ' Only the first MexIne row of the folio is used, and no row gives Nothing.
            Dim dt As DataTable = DataAccess.Current.Query("SELECT * FROM MexIne WHERE SubFolioID = @p0 AND FolioType = @p1", subFolioId, folioType)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim dr As DataRow = dt.Rows(0)
            Dim info As New MexIneInfo With {
                .TipoProceso = DataAccess.Field(Of String)(dr, "TipoProceso"),
                .TipoComite = DataAccess.Field(Of String)(dr, "TipoComite"),
                .IdContabilidad = DataAccess.Field(Of Integer?)(dr, "IdContabilidad")}
            ' Entities are added in MexIneEntidadID order.
            For Each de As DataRow In DataAccess.Current.Query("SELECT * FROM MexIneEntidad WHERE SubFolioID = @p0 AND FolioType = @p1 ORDER BY MexIneEntidadID", subFolioId, folioType).Rows
                info.Entidades.Add(New MexIneEntidad With {
                    .ClaveEntidad = DataAccess.Field(Of String)(de, "ClaveEntidad"),
                    .Ambito = DataAccess.Field(Of String)(de, "Ambito"),
                    .IdContabilidad = DataAccess.Field(Of Integer?)(de, "IdContabilidad")})
            Next
            Return info
        End Function

        Public Function RetrieveCertificateInfo() As MexCertInfo Implements IMexTaxService.RetrieveCertificateInfo
            Return New MexCertInfo With {.CertificateNumber = CStr(If(DataAccess.Current.Scalar("SELECT TOP 1 CertificateNumber FROM MexTaxConfig"), ""))}
        End Function

        Public Function PropertyInformation() As MexPropertyInformation Implements IMexTaxService.PropertyInformation
            Dim dt As DataTable = DataAccess.Current.Query("SELECT TOP 1 TaxID, City, State FROM PropertyInfo")
            ' RegimenFiscal comes from the tax configuration even when PropertyInfo has no row. In
            ' that case Rfc, City and State stay unset.
            Dim info As New MexPropertyInformation With {.RegimenFiscal = _configRepository.Retrieve().RegimenFiscal}
            If dt.Rows.Count > 0 Then
                info.Rfc = DataAccess.Field(Of String)(dt.Rows(0), "TaxID")
                info.City = DataAccess.Field(Of String)(dt.Rows(0), "City")
                info.State = DataAccess.Field(Of String)(dt.Rows(0), "State")
            End If
            Return info
        End Function

        Public Function RetrieveComprobante(subFolioId As Integer, folioType As Integer) As Comprobante Implements IMexTaxService.RetrieveComprobante
            Dim cfdi As MexTaxCfdi = GetCfdiFromSubFolio(subFolioId, folioType)
            ' No stored receipt, or an empty XML, gives Nothing instead of a parse error.
            If cfdi Is Nothing OrElse String.IsNullOrWhiteSpace(cfdi.CfdiXml) Then Return Nothing
            Return ParseComprobante(cfdi.CfdiXml)
        End Function

        Public Shared Function ParseComprobante(xml As String) As Comprobante
            Dim root As XElement = XElement.Parse(xml)
            Dim ns As XNamespace = CfdiNamespace
            ' Emisor and Receptor are looked up in the CFDI namespace, while the root attributes
            ' are read unqualified. A missing Emisor or Receptor gives an empty RFC.
            Dim emisor As XElement = root.Element(ns + "Emisor")
            Dim receptor As XElement = root.Element(ns + "Receptor")
            ' Fecha, SubTotal and Total must be present and must parse with the invariant culture,
            ' or this throws.
            Return New Comprobante With {
                .Serie = CStr(root.Attribute("Serie")),
                .Folio = CStr(root.Attribute("Folio")),
                .Fecha = Date.Parse(CStr(root.Attribute("Fecha")), CultureInfo.InvariantCulture),
                .SubTotal = Decimal.Parse(CStr(root.Attribute("SubTotal")), CultureInfo.InvariantCulture),
                .Total = Decimal.Parse(CStr(root.Attribute("Total")), CultureInfo.InvariantCulture),
                .Sello = CStr(root.Attribute("Sello")),
                .EmisorRfc = If(emisor Is Nothing, "", CStr(emisor.Attribute("Rfc"))),
                .ReceptorRfc = If(receptor Is Nothing, "", CStr(receptor.Attribute("Rfc")))}
        End Function

        ''' <summary>
        ''' The QR code (PNG) of the SAT verification address: id = UUID, re/rr = issuer and
        ''' receiver RFC, tt = total, fe = the last 8 characters of the issuer's seal.
        ''' </summary>
        Public Function CreateQr(comprobante As Comprobante, uuid As String) As Byte() Implements IMexTaxService.CreateQr
            If comprobante Is Nothing Then Return Nothing
            ' A receipt without a seal puts an empty fe value in the address.
            Dim seal As String = If(comprobante.Sello, "")
            ' tt uses six decimals, so a total of 1160 gives 1160.000000. A seal of 8 or fewer
            ' characters is used whole.
            Dim url As String = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx" &
                "?id=" & uuid & "&re=" & comprobante.EmisorRfc & "&rr=" & comprobante.ReceptorRfc &
                "&tt=" & comprobante.Total.ToString("0.000000", CultureInfo.InvariantCulture) &
                "&fe=" & If(seal.Length > 8, seal.Substring(seal.Length - 8), seal)
            Using generator As New QRCodeGenerator()
                Using data As QRCodeData = generator.CreateQrCode(url, QRCodeGenerator.ECCLevel.M)
                    ' Uses error correction level M and 4 pixels per module.
                    Return New PngByteQRCode(data).GetGraphic(4)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Builds the receipt of a sub-folio from its charges that are not voided (the postings of charge
        ''' codes, AcctTypeID 1; the payments settle the receipt and are not on it).
        ''' </summary>
        Public Function BuildComprobante(subFolioId As Integer, folioType As Integer, useOfCfdi As String, receptorRfc As String, serie As String, folio As String) As XElement
            ' The column name is concatenated from FolioColumn, which returns only fixed names;
            ' the sub-folio ID goes in as a parameter.
            Dim total As Decimal = Convert.ToDecimal(If(DataAccess.Current.Scalar("SELECT SUM(t.PostingAmount) FROM CashieringTransLog t JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID " &
                                                                                   "WHERE t." & FolioColumn(folioType) & " = @p0 AND ISNULL(t.Void, 0) = 0 AND c.AcctTypeID = 1", subFolioId), 0D), CultureInfo.InvariantCulture)
            ' The receipt is dated with the local time at which it is built.
            Return Comprobante(total, useOfCfdi, receptorRfc, serie, folio, Date.Now)
        End Function

        Private Function Comprobante(total As Decimal, useOfCfdi As String, receptorRfc As String, serie As String, folio As String, fecha As Date) As XElement
            ' A zero or negative total is refused before anything is sent; for example, charges of
            ' 100 and -100 give 0.
            If total <= 0 Then Throw New InvalidOperationException("There is nothing to stamp: the total is " & total.ToString(CultureInfo.InvariantCulture) & ".")
            Dim config = _configRepository.Retrieve()
            Dim propertyInfo As MexPropertyInformation = Me.PropertyInformation()
            Dim ns As XNamespace = CfdiNamespace
            ' SubTotal and Total are written as the same two-decimal amount, so 1160 becomes
            ' 1160.00.
            Dim amount As String = total.ToString("0.00", CultureInfo.InvariantCulture)
            ' Use G02 makes TipoDeComprobante E, and any other use makes it I. A Nothing use is
            ' written as UsoCFDI G03 and still gives type I.
            Return New XElement(ns + "Comprobante",
                New XAttribute(XNamespace.Xmlns + "cfdi", CfdiNamespace),
                New XAttribute("Version", "3.3"),
                New XAttribute("Serie", If(serie, "")),
                New XAttribute("Folio", If(folio, "")),
                New XAttribute("Fecha", fecha.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)),
                New XAttribute("NoCertificado", RetrieveCertificateInfo().CertificateNumber),
                New XAttribute("SubTotal", amount),
                New XAttribute("Moneda", "MXN"),
                New XAttribute("Total", amount),
                New XAttribute("TipoDeComprobante", If(useOfCfdi = "G02", "E", "I")),
                New XAttribute("LugarExpedicion", If(propertyInfo.City, "")),
                New XElement(ns + "Emisor", New XAttribute("Rfc", If(propertyInfo.Rfc, "")), New XAttribute("RegimenFiscal", If(config.RegimenFiscal, ""))),
                New XElement(ns + "Receptor", New XAttribute("Rfc", If(receptorRfc, "")), New XAttribute("UsoCFDI", If(useOfCfdi, "G03"))))
        End Function

        ''' <summary>Sends the receipt for stamping and reads the stamp (TimbreFiscalDigital) from the answer.</summary>
        Private Function StampDocument(document As XElement) As MexTaxCfdi
            ' Serialized without formatting, so no indentation whitespace is added to what the
            ' service receives.
            Dim stamped As String = _webService.Stamp(document.ToString(SaveOptions.DisableFormatting))
            Dim root As XElement = XElement.Parse(stamped)
            ' Descendants searches the whole answer, so the stamp is found however deeply the
            ' service nests it.
            Dim timbre As XElement = root.Descendants(XName.Get("TimbreFiscalDigital", TimbreNamespace)).FirstOrDefault()
            If timbre Is Nothing Then Throw New InvalidOperationException("The stamping service answered without a TimbreFiscalDigital.")
            ' Created is the stamping time reported by the service; Sent is the local time at
            ' which the answer was read.
            Return New MexTaxCfdi With {
                .Uuid = CStr(timbre.Attribute("UUID")),
                .Created = Date.Parse(CStr(timbre.Attribute("FechaTimbrado")), CultureInfo.InvariantCulture),
                .Sent = Date.Now,
                .CertificateNumber = CStr(timbre.Attribute("NoCertificadoSAT")),
                .CfdiSeal = CStr(timbre.Attribute("SelloCFD")),
                .SatSeal = CStr(timbre.Attribute("SelloSAT")),
                .CfdiXml = stamped}
        End Function

        Public Sub StampSubFolio(subFolioId As Integer, folioType As Integer, useOfCfdi As String) Implements IMexTaxService.StampSubFolio
            ' A folio that already has a stored receipt is refused before any request is made.
            If IsFolioStamped(subFolioId, folioType) Then Throw New InvalidOperationException("The folio is already stamped.")
            ' A folio the repository does not find is treated as empty, which sends the RFC and
            ' folio number to their fallbacks below.
            Dim folio As MexFolioInfo = If(_folioRepository.FolioInformation(subFolioId, folioType), New MexFolioInfo())
            ' When the folio has no RFC, the general RFC from the tax configuration is used.
            Dim rfc As String = If(String.IsNullOrWhiteSpace(folio.Rfc), _configRepository.Retrieve().GeneralRfc, folio.Rfc)
            ' Serie is empty, and Folio is the folio's serial number, or the sub-folio ID as text
            ' when that is Nothing, e.g. sub-folio 42 gives Folio 42.
            Dim cfdi As MexTaxCfdi = StampDocument(BuildComprobante(subFolioId, folioType, useOfCfdi, rfc, "", If(folio.SerialNumber, subFolioId.ToString())))
            ' The row is written only after the service has answered, so a failed stamp stores
            ' nothing and the folio can be tried again. CfdiUse records the use that was passed
            ' in.
            DataAccess.Current.Execute("INSERT INTO MexTaxCfdi (SubFolioID, FolioType, Uuid, Created, Sent, CertificateNumber, CfdiSeal, SatSeal, CfdiUse, CfdiXml) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                                       subFolioId, folioType, cfdi.Uuid, cfdi.Created, cfdi.Sent, cfdi.CertificateNumber, cfdi.CfdiSeal, cfdi.SatSeal, useOfCfdi, cfdi.CfdiXml)
        End Sub

        Public Function IsGenInfoStamped(auditDate As Date) As Boolean Implements IMexTaxService.IsGenInfoStamped
            ' This check and StampGenInfo both use the date part, so any time on the audit day
            ' finds the row StampGenInfo wrote.
            Return CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM MexTaxGenInfo WHERE AuditDate = @p0", auditDate.Date)) > 0
        End Function

        ''' <summary>
        ''' Stamps one receipt to the general public (the general RFC) for the day's charges of
        ''' the folios that were not stamped on their own.
        ''' </summary>
        Public Sub StampGenInfo(auditDate As Date) Implements IMexTaxService.StampGenInfo
            If IsGenInfoStamped(auditDate) Then Throw New InvalidOperationException("The general information of the day is already stamped.")
            ' Sums the day's unvoided charges (AcctTypeID 1) by posted date. Inside NOT EXISTS the
            ' alias c is the MexTaxCfdi row, not the outer accounting code. A posting is left out
            ' when its ResSubFolioID has a receipt of FolioType 1, or its GroupSubFolioID has one
            ' of FolioType 2.
            Dim total As Decimal = Convert.ToDecimal(If(DataAccess.Current.Scalar(
                "SELECT SUM(t.PostingAmount) FROM CashieringTransLog t JOIN AccountingCode c ON c.AcctCodeID = t.AcctCodeID WHERE CONVERT(date, t.PostedDate) = CONVERT(date, @p0) AND ISNULL(t.Void, 0) = 0 AND c.AcctTypeID = 1 " &
                "AND NOT EXISTS (SELECT 1 FROM MexTaxCfdi c WHERE (c.FolioType = 1 AND c.SubFolioID = t.ResSubFolioID) OR (c.FolioType = 2 AND c.SubFolioID = t.GroupSubFolioID))",
                auditDate.Date), 0D), CultureInfo.InvariantCulture)
            ' Calls Comprobante directly because the total is already summed. The receipt uses
            ' P01, the general RFC, Serie GI and the audit day in yyyyMMdd as Folio, dated at that
            ' day's midnight.
            Dim cfdi As MexTaxCfdi = StampDocument(Comprobante(total, "P01", _configRepository.Retrieve().GeneralRfc, "GI", auditDate.ToString("yyyyMMdd"), auditDate.Date))
            ' For the day, only the UUID, the stamping time and the XML are kept.
            DataAccess.Current.Execute("INSERT INTO MexTaxGenInfo (AuditDate, Uuid, Created, CfdiXml) VALUES (@p0, @p1, @p2, @p3)", auditDate.Date, cfdi.Uuid, cfdi.Created, cfdi.CfdiXml)
        End Sub
    End Class

End Namespace
