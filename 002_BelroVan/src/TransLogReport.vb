' Prints the daily operator transaction report for one date, narrowed by operator, account type,
' category and account code. A caller sets these through the properties before calling
' RefreshReport. RefreshReport asks for a printer, builds a WHERE clause from the nonzero ids, and
' fetches the rows with it. It prints them with all four descriptions as the filter caption.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class TransLogReport

	Public Property ReportDate() As Date
	Public Property OperatorId() As Integer
	Public Property OperatorDesc() As String
	Public Property AcctTypeId() As Integer
	Public Property AcctTypeDesc() As String
	Public Property CategoryId() As Integer
	Public Property CategoryDesc() As String
	Public Property AcctCodeId() As Integer
	Public Property AcctCodeDesc() As String

	Public Sub New()

	End Sub

	''' <summary>
	''' Each id above zero adds a clause, except that a positive AcctTypeId takes the place of the
	''' category and account-code clauses. For example, OperatorId 3, AcctTypeId 0, CategoryId 5 and
	''' AcctCodeId 7 give WHERE (OperatorID = 3) AND (CategoryID = 5) AND (AcctCodeID = 7), with
	''' extra spaces. All ids at zero return an empty string.
	''' </summary>
	Private Function ConstructFilter() As String

		Dim nWhere As String = String.Empty
		Dim nClause As String = String.Empty

		' _OperatorId and the other underscore names are the backing fields of the
		' auto-implemented properties above.
		If _OperatorId > 0 Then
			nWhere += nClause & " (OperatorID = " & _OperatorId & " ) "
			nClause = " AND "
		End If
		If _AcctTypeId > 0 Then
			nWhere += nClause & " (AcctTypeID = " & _AcctTypeId & " ) "
		Else
			If _CategoryId > 0 Then
				nWhere += nClause & " (CategoryID = " & _CategoryId & " ) "
				nClause = " AND "
			End If
			If _AcctCodeId > 0 Then
				nWhere += nClause & " (AcctCodeID = " & _AcctCodeId & " ) "
			End If
		End If

		If nWhere <> String.Empty Then
			nWhere = " WHERE " & nWhere
		End If

		Return nWhere

	End Function

	Public Sub RefreshReport()
		Dim PrintReport As New PrintDialog

		PrintReport.Document = New System.Drawing.Printing.PrintDocument
		PrintReport.PrinterSettings = New System.Drawing.Printing.PrinterSettings

		If PrintReport.ShowDialog() <> DialogResult.OK Then
			Exit Sub
		Else

			' The filter is built and data fetched only after the user confirms a printer.
			Dim strFilter As String = ConstructFilter()

			Dim Table As DataTable = Reports.DailyReportOperatorTransAll(ReportDate, VM_Date.gdatDefaultDate, strFilter, False)
			' The caption lists every description, including those whose id was zero and so not
			' filtered on.
			Dim lFilter As String = "Operator: " & _OperatorDesc & "  AccountType: " & _AcctTypeDesc & "  Category: " & _CategoryDesc & "  AcctCode: " & _AcctCodeDesc & " "

			Using rdForReports As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("AccNADROperTransALL", False, False)
				rdForReports.SetDataSource(Table)

				rdForReports.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
				rdForReports.SetParameterValue("StartDate", _ReportDate.ToShortDateString)
				rdForReports.SetParameterValue("EndDate", _ReportDate.ToShortDateString)
				rdForReports.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
				rdForReports.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
				rdForReports.SetParameterValue("Filter", lFilter)
				rdForReports.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
				rdForReports.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))

				rdForReports.PrintOptions.PrinterName = PrintReport.PrinterSettings.PrinterName
				' Prints the dialog's copy count, collated, for pages 1 through 999; StartDate and
				' EndDate both show ReportDate.
				rdForReports.PrintToPrinter(PrintReport.PrinterSettings.Copies, True, 1, 999)
			End Using

		End If
	End Sub

End Class
