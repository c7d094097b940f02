Imports System.Drawing.Printing
Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>Prints the lost-business lists of the supervisor: the regrets (SupRepResRegret) and the early check-outs (SupRepEarlyCO).</summary>
Public Class SupLOBReport

	Public Enum eReport
		NotSet = 0
		Regret = 1
		EarlyCO = 2
	End Enum

	Public Property ReportType As eReport = eReport.NotSet
	Public Property DataSource As DataTable
	Public Property StartDate As Date
	Public Property EndDate As Date
	''' <summary>Ask for the printer (True) or print on the default printer.</summary>
	Public Property ShowPrintDialog As Boolean

	''' <summary>
	''' Prints the report. Arguments equal to the default date, Nothing or NotSet leave the
	''' range, rows and kind set through the properties. Nothing is printed for no rows or a
	''' cancelled print dialog.
	''' </summary>
	Public Sub GenerateReport(ByVal dStart As Date, ByVal dEnd As Date, ByVal dt As DataTable, ByVal eType As eReport)
		If dStart <> VM_Date.gdatDefaultDate Then StartDate = dStart
		If dEnd <> VM_Date.gdatDefaultDate Then EndDate = dEnd
		If dt IsNot Nothing Then DataSource = dt
		If eType <> eReport.NotSet Then ReportType = eType
		If ReportType = eReport.NotSet OrElse DataSource Is Nothing OrElse DataSource.Rows.Count = 0 Then Exit Sub

		Dim oSettings As New PrinterSettings
		If ShowPrintDialog Then
			Dim oPrinter As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = oSettings}
			If oPrinter.ShowDialog() <> DialogResult.OK Then Exit Sub
			oSettings = oPrinter.PrinterSettings
		End If
		Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get(If(ReportType = eReport.Regret, "SupRepResRegret", "SupRepEarlyCO"), False, False)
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
