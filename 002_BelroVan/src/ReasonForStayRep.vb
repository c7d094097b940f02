Imports System.Drawing.Printing
Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>Prints the reservations' reasons for stay of a date range (SupRepReasonForStay).</summary>
Public Class ReasonForStayRep

	Public Property DataSource As DataTable
	Public Property StartDate As Date
	Public Property EndDate As Date
	''' <summary>Ask for the printer (True) or print on the default printer.</summary>
	Public Property ShowPrintDialog As Boolean

	''' <summary>
	''' Prints the report. Arguments equal to the default date or Nothing leave the range and
	''' rows set through the properties. Nothing is printed for no rows or a cancelled dialog.
	''' </summary>
	Public Sub GenerateReport(ByVal dStart As Date, ByVal dEnd As Date, ByVal dt As DataTable)
		If dStart <> VM_Date.gdatDefaultDate Then StartDate = dStart
		If dEnd <> VM_Date.gdatDefaultDate Then EndDate = dEnd
		If dt IsNot Nothing Then DataSource = dt
		If DataSource Is Nothing OrElse DataSource.Rows.Count = 0 Then Exit Sub

		Dim oSettings As New PrinterSettings
		If ShowPrintDialog Then
			Dim oPrinter As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = oSettings}
			If oPrinter.ShowDialog() <> DialogResult.OK Then Exit Sub
			oSettings = oPrinter.PrinterSettings
		End If
		Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("SupRepReasonForStay", False, False)
			rpt.SetDataSource(DataSource)
			rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
			rpt.SetParameterValue("StartDate", StartDate.ToShortDateString)
			rpt.SetParameterValue("EndDate", EndDate.ToShortDateString)
			rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
			rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
			rpt.PrintOptions.PrinterName = oSettings.PrinterName
			rpt.PrintToPrinter(oSettings.Copies, True, 1, 999)
		End Using
	End Sub

End Class
