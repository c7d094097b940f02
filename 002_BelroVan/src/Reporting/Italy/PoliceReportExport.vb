' Writes an Italian police report, produced by the injected generator, to a file in the Questura
' folder under the share path. The constructor makes sure the folder exists. The parameterless
' Export reports on the previous accounting day in plain text. The other overload picks CSV or
' plain text and names the file from the report date plus the current accounting time.
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Interfaces

Namespace Reporting.Italy
    Public Class PoliceReportExport
        Inherits ReportingExportSettings

        Private ReadOnly _policeReportGenerator As IItalyPoliceReportGenerator
        Private Const DirectoryName As String = "Questura"

        Public Sub New(policeReportGenerator As IItalyPoliceReportGenerator)
            MyBase.New(DirectoryName)
            _policeReportGenerator = policeReportGenerator
            CreateDirectory()
        End Sub

        Public Sub Export()
            Export(Utility.AccountingTimeStamp.AddDays(-1), False)
        End Sub

        Public Sub Export(reportDate As Date, isSpreadSheet As Boolean)
            Dim timestamp As DateTime = Utility.AccountingTimeStamp()
            Dim fileNameExtension As String = If(isSpreadSheet, ".csv", ".txt")
            ' For example, a report date of 5 Mar 2024 exported at 14:07:09 gives "050324140709",
            ' so repeated exports of the same day don't collide unless made within the same
            ' second.
            Dim fileName As String = Format(reportDate, "ddMMyy") & Format(timestamp, "HHmmss")
            Dim filePath As String = $"{DirectoryPath()}{fileName}{fileNameExtension}"

            Dim policeReport As String
            If isSpreadSheet Then
                policeReport = _policeReportGenerator.CommaDelimited(reportDate)
            Else
                policeReport = _policeReportGenerator.PlainText(reportDate)
            End If

            ' FileMode.Create truncates any file of the same name, so the text is written from the
            ' start using the platform's default encoding.
            Using fs As FileStream = New FileStream(filePath, FileMode.Create, FileAccess.ReadWrite)
                Using sw As StreamWriter = New StreamWriter(fs, System.Text.Encoding.Default)
                    sw.BaseStream.Seek(0, SeekOrigin.End)
                    sw.Write(policeReport)
                End Using
            End Using
        End Sub
    End Class
End Namespace
