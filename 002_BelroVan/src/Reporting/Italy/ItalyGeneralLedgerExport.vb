Imports System.IO
Imports BelroVan.Business

Namespace Reporting.Italy
    ''' <summary>
    ''' Writes the general ledger lines of a day (Reports.DailyReportGeneralLedgerToExport, the
    ''' database's own export procedure) into Reports\GeneralLedger under the share path, one line a
    ''' row with its values separated by semicolons after a line of the column names.
    ''' </summary>
    Public Class ItalyGeneralLedgerExport
        Inherits ReportingExportSettings

        Private Const DirectoryName As String = "GeneralLedger"

        Public Sub New()
            MyBase.New(DirectoryName)
            CreateDirectory()
        End Sub

        Public Sub Export(reportDate As Date)
            Dim dt As DataTable = Reports.DailyReportGeneralLedgerToExport(reportDate.Date, reportDate.Date)
            Dim filePath As String = $"{DirectoryPath()}GL{Format(reportDate, "ddMMyy")}.txt"
            Using sw As New StreamWriter(filePath, False, System.Text.Encoding.Default)
                sw.WriteLine(String.Join(";", dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
                For Each dr As DataRow In dt.Rows
                    sw.WriteLine(String.Join(";", dr.ItemArray.Select(Function(v) Convert.ToString(v))))
                Next
            End Using
        End Sub
    End Class
End Namespace
