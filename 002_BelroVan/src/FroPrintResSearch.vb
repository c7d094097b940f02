' Prints a reservation search result set through a Crystal report after the user picks a printer.
' The rows are bound on a copy whose table name and two columns are renamed. An empty table or a
' cancelled dialog prints nothing.
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts
Imports CrystalDecisions.Shared

Public Class FroPrintResSearch

    Public Sub PrintResSearch(ByVal table As DataTable, ByVal sFilter As String, ByVal startDate As Date, ByVal endDate As Date, ByVal sortField As Integer, ByVal sortDirection As SortDirection)


        Dim cpdt As DataTable

        ' Checked before the dialog, so an empty result never asks the user for a printer.
        If table.Rows.Count < 1 Then

            Exit Sub

        End If

        Dim cpd As New System.Windows.Forms.PrintDialog()
        cpd.Document = New Drawing.Printing.PrintDocument
        cpd.PrinterSettings = New Drawing.Printing.PrinterSettings

        If (cpd.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            ' Renaming happens on the copy, so the caller's table keeps its table and column
            ' names.
            cpdt = table.Copy
            cpdt.TableName = "usp_VM_ResGetReservationsByConf"

            ' Columns are renamed by position, so the table needs at least twelve columns in this
            ' order, or the indexer throws.
            cpdt.Columns(10).ColumnName = "ResStatus"
            cpdt.Columns(11).ColumnName = "FolioNumber"

            Using cpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = Business.ReportFactory.Get("FroResSearch", False, False)
                cpt.SetDataSource(cpdt)

                cpt.SetParameterValue("HotelName", Utility.GetHotelName & " " & VM_Date._Now)
                cpt.SetParameterValue("StartDate", startDate.ToShortDateString)
                cpt.SetParameterValue("EndDate", endDate.ToShortDateString)
                ' The clerk name is upper-cased here, and the location below is an upper-case
                ' literal.
                cpt.SetParameterValue("Clerk", UCase(VM_EmpLogIn.EmpLogIn))
                cpt.SetParameterValue("ReportLocation", "FRONT OFFICE")
                cpt.SetParameterValue("Filter", sFilter)
                cpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
                cpt.SetParameterValue("SortField", sortField)
                ' Only DescendingOrder passes through; any other direction value is sent to the
                ' report as ascending.
                cpt.DataDefinition.SortFields(0).SortDirection = If(sortDirection = CrystalDecisions.Shared.SortDirection.DescendingOrder, CrystalDecisions.Shared.SortDirection.DescendingOrder, CrystalDecisions.Shared.SortDirection.AscendingOrder)
                cpt.PrintOptions.PrinterName = cpd.PrinterSettings.PrinterName
                ' Prints the dialog's copy count, collated, pages 1 through 999.
                cpt.PrintToPrinter(cpd.PrinterSettings.Copies, True, 1, 999)
            End Using
        End If

    End Sub

End Class
