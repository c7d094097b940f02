' Prints a travel agent list through a Crystal report, and exports travel agent rows fetched by
' filter from a data view to a comma-delimited, tab-delimited or XML file. The print path takes a
' table from the caller and asks the user for a printer. It fills the report header from the hotel
' name, accounting date, logged-in clerk and a translated location, then prints. The export path
' queries the view itself, so the two methods share no state, and delimited output is written row
' by row through one StreamWriter.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Data

Public Class SAMPrintTAList

	Public Sub New()
	End Sub
#Region "Printing"
	Public Sub PrintTravelAgentList(ByVal table As DataTable)

		' An empty table prints nothing and shows no dialog; a cancelled dialog likewise prints
		' nothing.
		If table.Rows.Count >= 1 Then
			Dim oPrinter As New PrintDialog
			oPrinter.Document = New System.Drawing.Printing.PrintDocument
			oPrinter.PrinterSettings = New System.Drawing.Printing.PrinterSettings

			If oPrinter.ShowDialog() = DialogResult.OK Then
				Using rdForReports As CrystalDecisions.CrystalReports.Engine.ReportDocument = ReportFactory.Get("SAMRepTAList", False, False)
					rdForReports.SetDataSource(table)
					rdForReports.SetParameterValue("HotelName", Utility.GetHotelName() & VM_Date._Now())
					' StartDate and EndDate both receive the current accounting date, so the
					' header shows a single-day range.
					rdForReports.SetParameterValue("StartDate", Utility.AccountingTimeStamp().ToShortDateString)
					rdForReports.SetParameterValue("EndDate", Utility.AccountingTimeStamp().ToShortDateString)
					rdForReports.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
					rdForReports.SetParameterValue("ReportLocation", Translate.Translate_sStr("Sales & Marketing", False))
					rdForReports.PrintOptions.PrinterName = oPrinter.PrinterSettings.PrinterName
					' Prints the copy count chosen in the dialog, collated, for pages 1 through
					' 999.
					rdForReports.PrintToPrinter(CInt(oPrinter.PrinterSettings.Copies), True, 1, 999)
				End Using
			End If
		End If
	End Sub
#End Region

#Region "Print to Export Travel Agent Cost"
	Public Enum eFormat As Integer
		CommaDelimited = 1
		TabDelimited = 2
		Xml = 3
	End Enum

	Public Sub ExportTAList(ByVal pFormat As eFormat, ByVal sExportPath As String, ByVal sFilter As String, Optional ByVal bShowOnlyOneRecord As Boolean = False)
		Dim sColumnHeadings As String
		Dim intCurrentColumn As Integer
		Dim intCurrentRow As Integer
		Dim delimiter As Char
		Dim sCellString As String
		Dim dtType As Type
		' XML export adds the view's table to a DataSet named TravelAgentList and serializes the
		' whole DataSet; the StreamWriter replaces any existing file at the path.
		If pFormat = eFormat.Xml Then
			Dim ds As New DataSet("TravelAgentList")
			Dim dt As DataTable = DataGlobals.Views.vw_VM_SAMAgentExport(sFilter, bShowOnlyOneRecord)
			ds.Tables.Add(dt)

			Dim lSerializer As New Xml.Serialization.XmlSerializer(GetType(DataSet))
			Dim SerialWriter As System.IO.TextWriter = New System.IO.StreamWriter(sExportPath)
			lSerializer.Serialize(SerialWriter, ds)
			SerialWriter.Close()

		Else
			' Columns of this type are the ones whose values get quoted below.
			dtType = Type.GetType("System.String")

			If pFormat = eFormat.CommaDelimited Then
				delimiter = ","c
			Else
				delimiter = vbTab
			End If
			intCurrentColumn = 0
			intCurrentRow = 0

			Dim dt As DataTable = DataGlobals.Views.vw_VM_SAMAgentExport(sFilter, bShowOnlyOneRecord)

			' Any existing file is removed first because the stream below opens with CreateNew,
			' which fails if the file exists; a failed delete shows its message and ends the
			' export.
			Try
				If System.IO.File.Exists(sExportPath) Then
					System.IO.File.Delete(sExportPath)
				End If
			Catch ex As Exception
				MsgBox(ex.Message)
				Exit Sub
			End Try

			Dim fs As System.IO.FileStream = New System.IO.FileStream(sExportPath, IO.FileMode.CreateNew, IO.FileAccess.ReadWrite)
			Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(fs)
			' The file has just been created, so seeking to the end leaves the position at zero.
			sw.BaseStream.Seek(0, System.IO.SeekOrigin.End)

			' When the view returns no rows, the file is left empty, with no header line.
			If dt.Rows.Count > 0 Then
				While intCurrentColumn < dt.Columns.Count
					sColumnHeadings &= dt.Columns(intCurrentColumn).ColumnName
					If intCurrentColumn < dt.Columns.Count - 1 Then
						sColumnHeadings &= delimiter
					End If
					intCurrentColumn += 1
				End While
				sCellString = sColumnHeadings
				sw.WriteLine(sCellString)
				sw.Flush()

				intCurrentColumn = 0
				intCurrentRow = 0

				For intCurrentRow = 0 To dt.Rows.Count - 1
					sCellString = ""
					For intCurrentColumn = 0 To dt.Columns.Count - 1
						Try
							If dt.Rows(intCurrentRow)(intCurrentColumn) IsNot Convert.DBNull Then
								' The date check runs first, so any value IsDate accepts,
								' including date-like text in a string column, is written in the
								' short date format without quotes.
								If IsDate(dt.Rows(intCurrentRow)(intCurrentColumn)) Then
									sCellString &= Format(dt.Rows(intCurrentRow)(intCurrentColumn), VM_Date.VM_DateInfo.dtShortFormat)
								ElseIf dt.Columns(intCurrentColumn).DataType Is dtType Then
									' Strings are wrapped in double quotes with inner quotes
									' doubled, so Bob "B" becomes "Bob ""B"""; this happens in
									' tab-delimited output too.
									sCellString &= """" & CType(dt.Rows(intCurrentRow)(intCurrentColumn), String).Replace("""", """""") & """"
								Else
									sCellString &= CType(dt.Rows(intCurrentRow)(intCurrentColumn), String)
								End If
								If intCurrentColumn < dt.Columns.Count - 1 Then
									sCellString &= delimiter
								End If
							Else
								' A null cell becomes a single space, so every line keeps the same
								' number of delimiters.
								sCellString &= " "
								If intCurrentColumn < dt.Columns.Count - 1 Then
									sCellString &= delimiter
								End If
							End If
						Catch ex As Exception
							' A failing cell ends the whole export, and the rows already written
							' stay in the file once the writer is closed.
							MsgBox(ex.Message, , Translate.Translate_sStr("Export Error", False))
							sw.Close()
							Exit Sub
						End Try

					Next
					sw.WriteLine(sCellString)
					' On rows 0, 5000, 10000 and so on, the UI processes pending messages and the
					' buffered text is flushed to disk.
					If intCurrentRow Mod 5000 = 0 Then
						Application.DoEvents()
						sw.Flush()
					End If
				Next

			End If
			sw.Flush()
			sw.Close()
		End If
	End Sub


#End Region
End Class
