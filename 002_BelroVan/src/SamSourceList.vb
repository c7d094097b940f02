' Prints the sales source accounts listing from a table the caller supplies, through a Crystal
' report, after the user picks a printer. The header is filled from the hotel name, accounting
' date, logged-in clerk and a translated location.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility

Public Class SamSourceList

	Public Sub New()
	End Sub

#Region "Printing Accounts"
	Public Sub PrintAccounts(ByVal accountTable As DataTable)

		' Nothing happens for an empty table or a cancelled dialog.
		If accountTable.Rows.Count >= 1 Then
			Dim oPrinter As New PrintDialog
			oPrinter.Document = New System.Drawing.Printing.PrintDocument
			oPrinter.PrinterSettings = New System.Drawing.Printing.PrinterSettings

			If oPrinter.ShowDialog() = DialogResult.OK Then

				' This stays 1, so one copy prints whatever count the dialog shows; the dialog
				' only supplies the printer name.
				Dim intPrintCopies As Integer = 1
				Dim strLocation As Object = Translate.Translate_sStr("SALES & MARKETING", False)

				Using rdForReports As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("SAMSource", False, False)
					rdForReports.SetDataSource(accountTable)
					rdForReports.SetParameterValue("HotelName", Utility.GetHotelName() & VM_Date._Now())
					rdForReports.SetParameterValue("StartDate", Utility.AccountingTimeStamp().ToShortDateString)
					rdForReports.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)

					rdForReports.SetParameterValue("ReportLocation", strLocation)
					rdForReports.PrintOptions.PrinterName = oPrinter.PrinterSettings.PrinterName
					rdForReports.PrintToPrinter(intPrintCopies, True, 1, 999)
				End Using

			End If
		End If
	End Sub
#End Region

End Class
