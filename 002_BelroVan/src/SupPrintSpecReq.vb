' Prints special requirements by category from a table the caller supplies, through a Crystal
' report, after the user picks a printer and copy count. The date range and filter text come from
' the caller rather than the accounting date. The short date format is passed so the report can
' format dates with it.
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class SupPrintSpecReq

	Public Sub New()
	End Sub

#Region "Printing Special Requirements by Category"
	Public Sub PrintSpecReq(ByVal dt As DataTable, ByVal filter As String, ByVal startDate As Date, ByVal endDate As Date)
		Dim intPrintCopies As Int32

		'Call up for printers.
		If dt.Rows.Count >= 1 Then
			Dim oPrinter As New PrintDialog
			oPrinter.Document = New System.Drawing.Printing.PrintDocument
			oPrinter.PrinterSettings = New System.Drawing.Printing.PrinterSettings

			' Cancelling the dialog ends the call without loading the report, and an empty table
			' never shows the dialog.
			If oPrinter.ShowDialog() = DialogResult.OK Then

				' The dialog's copy count is used; both dates reach the report as short-date
				' strings.
				intPrintCopies = CInt(oPrinter.PrinterSettings.Copies)

				Using rdForReports As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("SupRepSpecReq", False, False)
					rdForReports.SetDataSource(dt)
					rdForReports.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
					rdForReports.SetParameterValue("StartDate", startDate.ToShortDateString)
					rdForReports.SetParameterValue("EndDate", endDate.ToShortDateString)
					rdForReports.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
					rdForReports.SetParameterValue("ReportLocation", Translate.Translate_sStr("Sales & Marketing", False))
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
