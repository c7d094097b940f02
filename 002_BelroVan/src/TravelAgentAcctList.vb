' Prints the travel agent accounts listing from a table the caller supplies, through a Crystal
' report, after the user picks a printer. The report's location label is the application area the
' caller passes in, not a fixed translated string.
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class TravelAgentAcctList

	Public Sub New()
	End Sub

#Region "Printing Accounts by Reservation"
	Public Sub PrintAccounts(ByVal accountTable As DataTable, ByVal applicationArea As String)

		' An empty table or a cancelled dialog prints nothing.
		If accountTable.Rows.Count >= 1 Then
			Dim oPrinter As New PrintDialog
			oPrinter.Document = New System.Drawing.Printing.PrintDocument
			oPrinter.PrinterSettings = New System.Drawing.Printing.PrinterSettings

			If oPrinter.ShowDialog() = DialogResult.OK Then
				Using rdForReports As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("TAAcctListing", False, False)
					rdForReports.SetDataSource(accountTable)
					rdForReports.SetParameterValue("HotelName", Utility.GetHotelName() & VM_Date._Now())
					rdForReports.SetParameterValue("StartDate", Utility.AccountingTimeStamp().ToShortDateString)
					rdForReports.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
					rdForReports.SetParameterValue("ReportLocation", applicationArea)
					rdForReports.PrintOptions.PrinterName = oPrinter.PrinterSettings.PrinterName
					' One copy, collated, for pages 1 through 999; the dialog's copy count is not
					' used.
					rdForReports.PrintToPrinter(1, True, 1, 999)
				End Using
			End If

		End If
	End Sub
#End Region

End Class
