' Exports stamped folios from a date range to the share path, under Reports\ExportXML\yyyy\MM from
' each stamp's creation date. Each folio's stored CFDI XML is written as a file named by its UUID.
' Non-general sub-folios also get a PDF rebuilt by the reservation or group folio report class.
' Each file's last-write time is set to the stamp creation time. The constructor resolves one tax
' service that every PDF generation in this instance shares.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports BelroVan.Business.Front_Office.Cashiering.Reports
Imports System.IO
Imports System.Text
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Services
Imports BelroVan.Container
Imports BelroVan.Business
Imports BelroVan.Data

Public Class MexicoXMLExporter
    Private Const ExportDirectoryName As String = "ExportXML"
    Private mexService As IMexTaxService

    Public Sub New()
        ' Resolved once here and passed to each folio report built during the export.
        Me.mexService = FormsHelper.Create(Of IMexTaxService)()
    End Sub

    Public Sub Export(startDate As DateTime, endDate As DateTime)
        ExportXMLandPDF(startDate, endDate)
    End Sub

    Public Sub Export(dateRange As DateRange)
        ExportXMLandPDF(dateRange.StartDate, dateRange.EndDate)
    End Sub

    Public Sub ExportXMLandPDF(startDate As DateTime, endDate As DateTime)
        'I'm not gonna open files unless I'm absolutely sure I'll use them

        Dim Server As String = Utility.VM_SharePath()
        Dim filePathDirectory As String = ""
        Dim filePath As String = ""
        Dim filePathPDF As String = ""
        Dim doc As ReportDocument

        Dim dt As DataTable = GetStampedFolios(startDate, endDate)

        For Each dr As DataRow In dt.Rows
            ' XML is written for rows not part of a general folio, or with SubFolioTypeID 0.
            ' Example: general with type 0 writes XML only; non-general with type 1 writes XML and
            ' PDF; general with type 2 writes nothing.
            If Not(CBool(dr("IsPartOfGeneral"))) OrElse CInt(dr("SubFolioTypeID")) = 0 Then
                ' Paths are built by concatenation, so the share path must end with a separator. A
                ' stamp from March lands in the yyyy\03 folder.
                filePathDirectory = Server & "Reports\ExportXML\" & Format(CDate(dr("StampCreated")), "yyyy") & "\" & Format(CDate(dr("StampCreated")), "MM")

                If Not IO.Directory.Exists(filePathDirectory) Then
                    IO.Directory.CreateDirectory(filePathDirectory)
                End If
                ' An existing file with the same UUID is overwritten, since the writer opens
                ' without append.
                filePath = filePathDirectory & "\" & String.Format("{0}.xml", CStr(dr("UUID")))
                WriteToFile(filePath, CStr(dr("CFDIXml")))
                System.IO.File.SetLastWriteTime(filePath, CDate(dr("StampCreated")))
            End If
            ' This condition implies the XML branch ran for the same row, so filePathDirectory is
            ' already set for it.
            If CInt(dr("SubFolioTypeID")) > 0 AndAlso Not CBool(dr("IsPartOfGeneral")) Then
                Select Case CInt(dr("SubFolioTypeID"))
                    ' Type 1 builds the reservation folio report and type 2 the group folio
                    ' report, both keyed by SubFolioID.
                    Case 1
                        doc = New CashieringFolioForReservation(mexService, CInt(dr("SubFolioID"))).Generate(False, False, False, False, False, Now, Now, 0, 0, 0, False)
                    Case 2
                        doc = New CashieringFolioForGroup(mexService, CInt(dr("SubFolioID"))).Generate(False, False, False, False, Now, Now, 0, 0, 0, False)
                End Select
                filePathPDF = filePathDirectory & "\" & String.Format("{0}.pdf", CStr(dr("UUID")))
                ' Close and Dispose run even if the export throws; the exception still escapes and
                ' ends the loop, leaving the remaining rows unexported.
                Try
                    doc.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, filePathPDF)
                Finally
                    doc.Close()
                    doc.Dispose()
                End Try
                System.IO.File.SetLastWriteTime(filePathPDF, CDate(dr("StampCreated")))
            End If
        Next

    End Sub


    ''' <summary>
    ''' Encoding.UTF8 makes StreamWriter write a byte-order mark before the contents.
    ''' </summary>
    Private Sub WriteToFile(filePath As String, contents As String)
        Using writer As New StreamWriter(filePath, False, Encoding.[UTF8])
            writer.Write(contents)
        End Using
    End Sub
    ''' <summary>
    ''' Both dates are cut to midnight before being sent to the stored procedure, so any time of day
    ''' is ignored.
    ''' </summary>
    Private Function GetStampedFolios(startDate As Date, endDate As Date) As DataTable
        Dim sqlParams(1) As SqlClient.SqlParameter
        sqlParams(0) = New SqlClient.SqlParameter("@startDate", startDate.Date)
        sqlParams(1) = New SqlClient.SqlParameter("@endDate", endDate.Date)
        Return DataGlobals.SQLServer.ExecSPReturnDT("usp_VM_MexGetStampedFolios", sqlParams, "Table")
    End Function

End Class
