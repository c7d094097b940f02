Imports System.IO
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Services.Common
Imports BelroVan.Shared.Services.Mexico
Imports Xunit

''' <summary>The Mexican electronic invoices the program has stamped: what it sends the stamping service.</summary>
<Collection("Database")>
Public Class StampingTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvst" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        DataAccess.Current = New Global.BelroVan.Data.SqliteDataAccess()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' A settled folio at check-out and the night audit's receipt to the general public: each
    ''' receipt totals the charges (room and tax), not the payment that settled them, and keeps
    ''' the stamp the service gave it.
    ''' </summary>
    <Fact>
    Public Sub ReceiptTotalsTheChargesAndKeepsItsStamp()
        SQLServer.ExecSQL("UPDATE PropertyInfo SET TaxID = 'BPH850101AB1', City = 'Cancun'")
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, AcctTypeID, IsDebit) VALUES (1, 'RM', 1, 1), (2, 'TAX', 1, 1), (5, 'VISA', 2, 0)")
        SQLServer.ExecSQL("INSERT INTO CashieringTransLog (ResSubFolioID, AcctCodeID, PostingAmount, PostedDate) VALUES " &
                          "(5, 1, 100, '2026-12-16'), (5, 2, 10, '2026-12-16'), (5, 5, -110, '2026-12-16'), (6, 1, 120, '2026-12-16'), (6, 5, -20, '2026-12-16')")
        Dim oStamping As New StampingService
        Dim oService As New MexTaxService(oStamping, New Global.BelroVan.Data.Mexico.MexTaxConfigRepository(), New Global.BelroVan.Data.Mexico.MexTaxFolioRepository())

        oService.StampSubFolio(5, SubFolioTypePreference.ResSubFolio, "G03")
        Assert.Contains("Total=""110.00""", oStamping.Sent.Single())
        Assert.Contains("<cfdi:Emisor Rfc=""BPH850101AB1""", oStamping.Sent.Single())
        Assert.Equal("U-1", oService.GetCfdiFromSubFolio(5, SubFolioTypePreference.ResSubFolio).Uuid)

        ' The day's receipt leaves out the folio stamped on its own.
        oService.StampGenInfo(#12/16/2026#)
        Assert.Contains("Total=""120.00""", oStamping.Sent(1))
        Assert.True(oService.IsGenInfoStamped(#12/16/2026#))
    End Sub

    ''' <summary>A stamping service that keeps each receipt and answers it with a new stamp.</summary>
    Private Class StampingService
        Implements IMexTaxWebService
        Public ReadOnly Sent As New List(Of String)

        Public Function Stamp(ByVal cfdiXml As String) As String Implements IMexTaxWebService.Stamp
            Sent.Add(cfdiXml)
            Return cfdiXml.Replace("</cfdi:Comprobante>", "<cfdi:Complemento><tfd:TimbreFiscalDigital xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" UUID=""U-" & Sent.Count &
                                   """ FechaTimbrado=""2026-12-16T10:00:00"" NoCertificadoSAT=""1"" SelloCFD=""a"" SelloSAT=""b"" /></cfdi:Complemento></cfdi:Comprobante>")
        End Function
    End Class

End Class
