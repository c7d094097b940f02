Imports System.Drawing.Printing
Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>Prints the telephone (PBX) lists of the front office: groups, arrivals or departures of a date range.</summary>
Public Class PBXReport

	Public Enum eReport
		Groups = 1
		Arrivals = 2
		Departures = 3
	End Enum

	Public Property ReportType As eReport = eReport.Arrivals
	Public Property DataSource As DataTable
	Public Property StartDate As Date
	Public Property EndDate As Date
	''' <summary>Ask for the printer (True) or print on the default printer.</summary>
	Public Property ShowPrintDialog As Boolean

	''' <summary>Prints DataSource with the report of ReportType; nothing for no rows or a cancelled print dialog.</summary>
	Public Sub GenerateReport()
		If DataSource Is Nothing OrElse DataSource.Rows.Count = 0 Then Exit Sub
		Dim oSettings As New PrinterSettings
		If ShowPrintDialog Then
			Dim oPrinter As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = oSettings}
			If oPrinter.ShowDialog() <> DialogResult.OK Then Exit Sub
			oSettings = oPrinter.PrinterSettings
		End If
		Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("FroRepPBX" & ReportType.ToString(), False, False)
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
