' Prints a non-empty query table through the NADueOut Crystal report once the user confirms a
' printer, stamping it with the hotel name plus current time, the accounting date, the clerk, a
' localized location label, the date format and the currency symbol.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports BelroVan.Business

Public Class NightAuditDueOutList

  ''' <summary>
  ''' Send Fiscal Batch Figures to be Printed Off
  ''' </summary>
  ''' <param name="acctTable">Datatable from query</param>
  ''' <remarks>Accounts will be printed for the fiscal batch</remarks>
  Public Sub PrintAccounts(ByVal acctTable As DataTable)

    ' An empty table returns at once, before any print dialog is shown.
    If acctTable.Rows.Count < 1 Then Exit Sub

    Dim dlgPrint As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = New PrinterSettings}
    If dlgPrint.ShowDialog <> DialogResult.OK Then Exit Sub
    Dim ReportSpace = Translate.TranslatePhrase(Nothing, "sRep_ACCOUNTING")
    ' An empty or Nothing translation falls back to the literal ACCOUNTING label, since Len treats
    ' Nothing as zero.
    ReportSpace = If(Len(ReportSpace) > 0, ReportSpace, "ACCOUNTING")

    Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = BelroVan.Business.ReportFactory.Get("NADueOut", False, False)
      rpt.SetDataSource(acctTable)
      rpt.SetParameterValue("HotelName", GetHotelName() + VM_Date._Now())
      rpt.SetParameterValue("StartDate", AccountingTimeStamp.ToShortDateString)
      rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
      rpt.SetParameterValue("ReportLocation", ReportSpace)
      rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
      rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
      rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
      ' Prints the number of copies chosen in the dialog, collated, for pages 1 through 999.
      rpt.PrintToPrinter(dlgPrint.PrinterSettings.Copies, True, 1, 999)
    End Using

  End Sub

End Class
