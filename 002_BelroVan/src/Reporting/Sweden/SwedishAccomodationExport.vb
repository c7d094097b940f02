' Writes a Swedish accommodation export to the Accomodations folder. The constructor creates the
' folder and resolves the generator from the container. The generator supplies both the content
' and the file name for a date range. The parameterless Export covers the whole previous calendar
' month.
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Container
Imports BelroVan.Shared.Contracts

Namespace Reporting.Sweden
    Public Class SwedishAccomodationExport
        Inherits ReportingExportSettings

        Private ReadOnly _swedishAccomodationGenerator As ISwedishAccomodationGenerator
        Private Const DirectoryName As String = "Accomodations"

        Public Sub New()
            MyBase.New(DirectoryName)
            CreateDirectory()
            _swedishAccomodationGenerator = FormsHelper.Create(Of ISwedishAccomodationGenerator)
        End Sub

        Public Sub Export()
            Dim timestamp As DateTime = Utility.AccountingTimeStamp()
            ' For an accounting date of 15 Mar 2024, the start is 1 Feb 2024 and the end is 29 Feb
            ' 2024.
            Dim startDate As DateTime = New DateTime(timestamp.Year, timestamp.Month, 1).AddMonths(-1)
            Dim endDate As DateTime = New DateTime(timestamp.Year, timestamp.Month, 1).AddDays(-1)
            Export(startDate, endDate)
        End Sub

        Public Sub Export(startDate As DateTime, endDate As DateTime)
            Dim accomodations As String = _swedishAccomodationGenerator.Generate(startDate, endDate)
            ' A StreamWriter opened on a path overwrites any existing file with that name.
            Using sw As StreamWriter = New StreamWriter(DirectoryPath() & _swedishAccomodationGenerator.FileName(startDate, endDate))
                sw.Write(accomodations)
            End Using
        End Sub
    End Class
End Namespace
