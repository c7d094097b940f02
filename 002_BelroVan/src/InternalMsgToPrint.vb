Imports System.Drawing.Printing
Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>Prints one internal mail of the supervisor's mail box (SupervisorInternalMail).</summary>
Public Class InternalMsgToPrint

	Public Property MessageID As Integer
	''' <summary>Ask for the printer (True) or print on the default printer.</summary>
	Public Property ShowPrintDialog As Boolean

	''' <summary>Prints the mail MessageID; nothing when there is no such mail or the print dialog is cancelled.</summary>
	Public Sub PrintMessage()
		Dim dt As DataTable = Supervisor.GetSupervisorSelectedMail(MessageID)
		If dt.Rows.Count = 0 Then Exit Sub
		Dim oSettings As New PrinterSettings
		If ShowPrintDialog Then
			Dim oPrinter As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = oSettings}
			If oPrinter.ShowDialog() <> DialogResult.OK Then Exit Sub
			oSettings = oPrinter.PrinterSettings
		End If
		Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("SupRepInternalMsg", False, False)
			rpt.SetDataSource(dt)
			rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
			rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
			rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
			rpt.PrintOptions.PrinterName = oSettings.PrinterName
			rpt.PrintToPrinter(oSettings.Copies, True, 1, 999)
		End Using
	End Sub

End Class
