' Prints a non-empty hot list table through the ResGroHotList Crystal report after the user
' confirms a printer, passing the hotel name and current time, clerk, the caller's filter text, a
' translated Front Office label, the date format and a date range label.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports BelroVan.Business

Public Class PrintGroHotList
  ''' <param name="data">Datatable from query</param>
  Public Sub PrintHotList(ByVal sFilter As String, ByVal data As DataTable, ByVal startDate As DateTime, ByVal endDate As DateTime)
    ' An empty table skips the dialog and prints nothing.
    If data.Rows.Count < 1 Then Exit Sub
    Dim dlgPrint As New PrintDialog With {.Document = New PrintDocument,
                                          .PrinterSettings = New PrinterSettings}
    If dlgPrint.ShowDialog <> DialogResult.OK Then Exit Sub

    Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = BelroVan.Business.ReportFactory.Get("ResGroHotList", False, False)
      rpt.SetDataSource(data)
      rpt.SetParameterValue("HotelName", GetHotelName() + " " + VM_Date._Now())
      rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
      rpt.SetParameterValue("Filter", sFilter)
      rpt.SetParameterValue("ReportLocation", Translate.Translate_sStr("Front Office", False))
      rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
      ' Shows one date when start equals end, otherwise "start - end"; CStr formats each date with
      ' the current culture.
      rpt.SetParameterValue("GroupRange", IIf(startDate = endDate, CStr(startDate), CStr(startDate) + " - " + CStr(endDate)))
      rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
      ' Uses the dialog's copy count, collated, pages 1 through 999.
      rpt.PrintToPrinter(dlgPrint.PrinterSettings.Copies, True, 1, 999)
    End Using

  End Sub


End Class
