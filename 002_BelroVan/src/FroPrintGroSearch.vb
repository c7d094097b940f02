' Prints a group search result set through a Crystal report. An empty table ends the call before
' anything is shown. Otherwise the user picks a printer, and the rows are bound to the report on a
' renamed copy. Filter, date range, clerk and sort parameters are set before the report goes to
' the chosen printer.
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports CrystalDecisions.Shared

Public Class FroPrintGroSearch
	Public Sub PrintGroSearch(table As DataTable, filter As String, startDate As DateTime, endDate As DateTime, sortField As Integer, sortDirection As SortDirection)
		If table.Rows.Count < 1 Then
			Exit Sub
		Else
			Dim cpd = New Windows.Forms.PrintDialog With {.Document = New Drawing.Printing.PrintDocument, .PrinterSettings = New Drawing.Printing.PrinterSettings}
			If cpd.ShowDialog = Windows.Forms.DialogResult.OK Then

				' The copy is renamed, not the caller's table, so the caller's DataTable keeps its
				' own name.
				Dim cpdt = table.Copy
				cpdt.TableName = "usp_VM_GroGetSearchByGroupName"

				Using cpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = Business.ReportFactory.Get("FroGroSea", False, False)
					cpt.SetDataSource(cpdt)

					cpt.SetParameterValue("HotelName", Utility.GetHotelName & " " & VM_Date._Now)
					cpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
					cpt.SetParameterValue("Filter", filter)
					cpt.SetParameterValue("ReportLocation", "Front Office")
					cpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
					' Equal start and end dates give one short date; otherwise both dates are
					' joined with " - ".
					cpt.SetParameterValue("GroupRange", IIf(startDate = endDate, startDate.ToShortDateString, startDate.ToShortDateString & " - " & endDate.ToShortDateString))
					cpt.SetParameterValue("SortField", sortField)
					' Only the first sort field gets the direction, so the report must define at
					' least one sort field.
					cpt.DataDefinition.SortFields(0).SortDirection = sortDirection

					cpt.PrintOptions.PrinterName = cpd.PrinterSettings.PrinterName
					' Copies come from the dialog, collated, printing pages 1 through 999.
					cpt.PrintToPrinter(cpd.PrinterSettings.Copies, True, 1, 999)
				End Using
			End If
		End If
	End Sub
End Class
