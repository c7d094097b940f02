Imports System.Drawing.Printing
Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>Prints one lot of housekeeping's lost and found (HSKPLostFound).</summary>
Public Class PrintLostFoundRep

	Public Property LotNumber As Integer
	''' <summary>Ask for the printer (True) or print on the default printer.</summary>
	Public Property ShowPrintDialog As Boolean

	''' <summary>Prints the lot LotNumber; nothing when there is no such lot or the print dialog is cancelled.</summary>
	Public Sub PrintReport()
		Dim dtAll As DataTable = HSKP.HSKPLostFound("")
		Dim dt As DataTable = dtAll.Clone()
		For Each dr As DataRow In dtAll.Rows
			If CInt(dr("LotNumberID")) = LotNumber Then dt.ImportRow(dr)
		Next
		If dt.Rows.Count = 0 Then Exit Sub
		Dim oSettings As New PrinterSettings
		If ShowPrintDialog Then
			Dim oPrinter As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = oSettings}
			If oPrinter.ShowDialog() <> DialogResult.OK Then Exit Sub
			oSettings = oPrinter.PrinterSettings
		End If
		Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("HSKPLostFound", False, False)
			rpt.SetDataSource(dt)
			rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
			rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
			rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
			rpt.PrintOptions.PrinterName = oSettings.PrinterName
			rpt.PrintToPrinter(oSettings.Copies, True, 1, 999)
		End Using
	End Sub

End Class
