' Stores the Mexican tax configuration and reads the tax data of sub-folios.
' MexTaxConfigRepository keeps most settings in MexTaxConfig but the invoice-detail print flag in
' SystemParam, so both Retrieve and Save touch both tables. MexTaxFolioRepository looks up the tax
' details of one sub-folio and folio type.
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.Mexico
Imports BelroVan.Shared.Services.Common

Namespace Mexico

    ''' <summary>
    ''' The Mexican tax settings (one row of MexTaxConfig); PrintInvoiceDetail is the system
    ''' parameter IsMexicoPrintInvoiceDetail.
    ''' </summary>
    Public Class MexTaxConfigRepository
        Implements IMexTaxConfigRepository

        Public Function Retrieve() As MexTaxConfig Implements IMexTaxConfigRepository.Retrieve
            Dim config As New MexTaxConfig()
            ' Only the lowest-ID row is read. With no row, the config keeps the defaults of New
            ' MexTaxConfig().
            Dim dt As DataTable = DataAccess.Current.Query("SELECT TOP 1 * FROM MexTaxConfig ORDER BY MexTaxConfigID")
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                config.ProviderID = DataAccess.Field(Of Integer)(dr, "ProviderID")
                ' NULL text columns become "", so callers can use the strings without checking for
                ' Nothing.
                config.WebserviceUsername = If(DataAccess.Field(Of String)(dr, "WebserviceUsername"), "")
                config.WebservicePassword = If(DataAccess.Field(Of String)(dr, "WebservicePassword"), "")
                config.CertificatePassword = If(DataAccess.Field(Of String)(dr, "CertificatePassword"), "")
                config.RegimenFiscal = If(DataAccess.Field(Of String)(dr, "RegimenFiscal"), "")
                config.GeneralRfc = If(DataAccess.Field(Of String)(dr, "GeneralRfc"), "")
                config.LogDebugFiles = DataAccess.Field(Of Boolean)(dr, "LogDebugFiles")
            End If
            ' The print flag is read even when MexTaxConfig is empty, and it falls back to False
            ' when SystemParam yields nothing.
            config.PrintInvoiceDetail = Convert.ToBoolean(If(DataAccess.Current.Scalar("SELECT TOP 1 IsMexicoPrintInvoiceDetail FROM SystemParam"), False))
            Return config
        End Function

        Public Sub Save(config As MexTaxConfig) Implements IMexTaxConfigRepository.Save
            ' The booleans are written as 1 or 0, and the same array feeds either the insert or
            ' the update.
            Dim values As Object() = {config.ProviderID, config.WebserviceUsername, config.WebservicePassword, config.CertificatePassword,
                                      config.RegimenFiscal, config.GeneralRfc, If(config.LogDebugFiles, 1, 0)}
            ' The row count chooses between insert and update. The UPDATE has no WHERE, so it
            ' writes to every row of MexTaxConfig.
            If CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM MexTaxConfig")) = 0 Then
                DataAccess.Current.Execute("INSERT INTO MexTaxConfig (ProviderID, WebserviceUsername, WebservicePassword, CertificatePassword, RegimenFiscal, GeneralRfc, LogDebugFiles) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", values)
            Else
                DataAccess.Current.Execute("UPDATE MexTaxConfig SET ProviderID = @p0, WebserviceUsername = @p1, WebservicePassword = @p2, CertificatePassword = @p3, RegimenFiscal = @p4, GeneralRfc = @p5, LogDebugFiles = @p6", values)
            End If
            ' The print flag goes to SystemParam after MexTaxConfig is written, again to every
            ' row.
            DataAccess.Current.Execute("UPDATE SystemParam SET IsMexicoPrintInvoiceDetail = @p0", If(config.PrintInvoiceDetail, 1, 0))
        End Sub
    End Class

    ''' <summary>The guest's tax data of the sub-folios (table MexTaxFolio).</summary>
    Public Class MexTaxFolioRepository
        Implements IMexTaxFolioRepository

        Public Function FolioInformation(subFolioId As Integer, folioType As Integer) As MexFolioInfo Implements IMexTaxFolioRepository.FolioInformation
            Dim dt As DataTable = DataAccess.Current.Query("SELECT Rfc, SerialNumber, Localizador, Addr1, City, State FROM MexTaxFolio WHERE SubFolioID = @p0 AND FolioType = @p1", subFolioId, folioType)
            ' With no matching row, an all-empty result is returned instead of Nothing, and NULL
            ' columns of a found row also become "".
            If dt.Rows.Count = 0 Then Return New MexFolioInfo With {.Rfc = "", .SerialNumber = "", .Localizador = "", .Addr1 = "", .City = "", .State = ""}
            Return New MexFolioInfo With {
                .Rfc = If(DataAccess.Field(Of String)(dt.Rows(0), "Rfc"), ""),
                .SerialNumber = If(DataAccess.Field(Of String)(dt.Rows(0), "SerialNumber"), ""),
                .Localizador = If(DataAccess.Field(Of String)(dt.Rows(0), "Localizador"), ""),
                .Addr1 = If(DataAccess.Field(Of String)(dt.Rows(0), "Addr1"), ""),
                .City = If(DataAccess.Field(Of String)(dt.Rows(0), "City"), ""),
                .State = If(DataAccess.Field(Of String)(dt.Rows(0), "State"), "")}
        End Function
    End Class

End Namespace
