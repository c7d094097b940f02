Imports CrystalDecisions.CrystalReports.Engine

Namespace Proforma

    ''' <summary>
    ''' A proforma invoice: the confirmation of a sub-folio in a language with its rates and
    ''' deposit, as a report (FroProformaInvoice) to print, preview or export.
    ''' </summary>
    Public MustInherit Class ProformaInvoice

        Protected ReadOnly LanguageID As Integer
        Protected ReadOnly SubFolioID As Integer

        Protected Sub New(ByVal iLanguageID As Integer, ByVal iSubFolioID As Integer)
            LanguageID = iLanguageID
            SubFolioID = iSubFolioID
        End Sub

        ''' <summary>The invoice's header: the guest, the stay and the hotel.</summary>
        Protected MustOverride Function Header() As DataTable

        ''' <summary>The nightly rates.</summary>
        Protected MustOverride Function Rates() As DataTable

        ''' <summary>The advance deposits.</summary>
        Protected MustOverride Function Deposits() As DataTable

        ''' <summary>A new report of the invoice; the caller closes it.</summary>
        Public Function GenerateReport() As ReportDocument
            Dim rpt As ReportDocument = ReportFactory.Get("FroProformaInvoice", False, False)
            rpt.SetDataSource(Header())
            rpt.OpenSubreport("Rates").SetDataSource(Rates())
            rpt.OpenSubreport("Deposits").SetDataSource(Deposits())
            rpt.SetParameterValue("HotelName", Utility.GetHotelName())
            rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
            Return rpt
        End Function
    End Class

    ''' <summary>The proforma invoice of a reservation sub-folio.</summary>
    Public Class ProformaInvoiceForReservation
        Inherits ProformaInvoice

        Public Sub New(ByVal iLanguageID As Integer, ByVal iResSubFolioID As Integer)
            MyBase.New(iLanguageID, iResSubFolioID)
        End Sub

        Protected Overrides Function Header() As DataTable
            Return Reports.RegConfirmHeader(SubFolioID, LanguageID)
        End Function

        Protected Overrides Function Rates() As DataTable
            Return Reports.RegCardRates(SubFolioID, LanguageID)
        End Function

        Protected Overrides Function Deposits() As DataTable
            Return Reports.RegConfirmDeposit(SubFolioID)
        End Function
    End Class

End Namespace
