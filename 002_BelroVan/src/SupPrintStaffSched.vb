' Prints the staff schedule from a table the caller supplies, through a Crystal report, after the
' user chooses a printer and copy count. It follows the same steps as the special-requirements
' printout, but labels the location FRONT OFFICE, upper-cases the clerk name, and passes the dates
' as Date values.
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class SupPrintStaffSched

	Public Sub New()
	End Sub

#Region "Printing Staff Schedule"
	Public Sub PrintStaffSched(ByVal data As DataTable, ByVal filter As String, ByVal startDate As Date, ByVal endDate As Date)
		Dim intPrintCopies As Int32

		'Call up for printers.
		If data.Rows.Count >= 1 Then
			Dim oPrinter As New PrintDialog
			oPrinter.Document = New System.Drawing.Printing.PrintDocument
			oPrinter.PrinterSettings = New System.Drawing.Printing.PrinterSettings

			If oPrinter.ShowDialog() = DialogResult.OK Then

				' Copies come from the dialog, and nothing prints on an empty table or a cancel.
				intPrintCopies = CInt(oPrinter.PrinterSettings.Copies)

				Using rdForReports As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("SupRepStaffSched", False, False)
					rdForReports.SetDataSource(data)
					rdForReports.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
					' Start and end go in as Date values, not short-date strings, alongside the
					' DateFormat parameter.
					rdForReports.SetParameterValue("StartDate", startDate)
					rdForReports.SetParameterValue("EndDate", endDate)
					rdForReports.SetParameterValue("Clerk", UCase(VM_EmpLogIn.EmpLogIn))
					rdForReports.SetParameterValue("ReportLocation", Translate.Translate_sStr("FRONT OFFICE", False))
					rdForReports.SetParameterValue("Filter", filter)
					rdForReports.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
					rdForReports.PrintOptions.PrinterName = oPrinter.PrinterSettings.PrinterName
					rdForReports.PrintToPrinter(intPrintCopies, True, 1, 999)
				End Using
			End If
		End If
	End Sub
#End Region


End Class
