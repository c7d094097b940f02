' Prints the guest list as a Crystal report and exports the guest export view as comma-delimited,
' tab-delimited or XML. The two PrintGuestList overloads differ only in where the rows come from:
' a filtered view or a caller's table. Both read and update m_sPrinterName, so the printer chosen
' in the dialog on one call becomes the target of the next call on this instance. ExportGuestList
' is independent of the print state and builds each output line by hand.
Option Compare Text
Option Explicit On

Imports System.Xml
Imports BelroVan.Business

Public Class SAMPrintGuestList

    ''' <summary>
    ''' True means target the remembered printer name; False means target the system default and
    ''' replace the remembered name with it.
    ''' </summary>
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Nothing until a print call sets it; Trim(Nothing) is an empty string, which forces the
    ''' dialog on the first print with ShowPrintDialog True.
    ''' </summary>
    Private m_sPrinterName As String
    Private m_sFilter As String

    Public Property Filter() As String
        Get
            Return m_sFilter
        End Get
        Set(ByVal Value As String)
            m_sFilter = Value
        End Set
    End Property

    Public Property ShowPrintDialog() As Boolean
        Get
            Return m_bDisplayPrintDialog
        End Get
        Set(ByVal Value As Boolean)
            m_bDisplayPrintDialog = Value
        End Set
    End Property

    ''' <summary>
    ''' Rows come from the guest view for sFilter; with zero rows no report is built and no dialog
    ''' appears.
    ''' </summary>
    Public Sub PrintGuestList(ByVal sFilter As String)

        Dim dt As DataTable
        Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim printDialog1 As New PrintDialog
        dt = Data.DataGlobals.Views.vw_VM_SAMGuest(sFilter)

        'if there are no rows to display then don't produce a report.
        If dt.Rows.Count > 0 Then

            oReport = ReportFactory.Get("SAMRepGuestList", False, False)
            oReport.SetDataSource(dt)
            'on first pass prompt the salesperson for printer name.
            '   a) if the salesperson selected the option then display printDialog1
            '   b) if the salesperson did not select option then print to last used printer.
            oReport.SetParameterValue("HotelName", Utility.GetHotelName() & Globals.VM_Date._Now)
            oReport.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            ' Fixed English label here, with no translation lookup.
            oReport.SetParameterValue("ReportLocation", "Sales & Marketing")
            ' Hands the system short date format to the report so its dates match the format used
            ' by the export below.
            oReport.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)

            ' Fresh settings open the dialog on the default printer, not on m_sPrinterName.
            printDialog1.Document = New System.Drawing.Printing.PrintDocument
            printDialog1.PrinterSettings = New Printing.PrinterSettings

            'am I suppose to display the print preview dialog box or not
            If m_bDisplayPrintDialog = True Then

                oReport.PrintOptions.PrinterName = Trim(m_sPrinterName)

            Else

                'printer name has not been set??show them the print dialog
                oReport.PrintOptions.PrinterName = printDialog1.PrinterSettings.PrinterName
                ' With the remembered name now equal to the report's, the test below opens the
                ' dialog only when the default printer name is blank.
                m_sPrinterName = printDialog1.PrinterSettings.PrinterName
            End If

            ' Case-insensitive under Option Compare Text. Example: first call with ShowPrintDialog
            ' True, the name is empty, the dialog opens; after OK, a second call finds a matching
            ' non-blank name and prints one copy directly.
            If oReport.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then

                'show them the print dialog box so they can choose the printer
                If printDialog1.ShowDialog = DialogResult.OK Then

                    ' On Cancel nothing is printed and m_sPrinterName keeps its previous value; on
                    ' OK the copy count chosen in the dialog is used.
                    Dim iNumberOfCopies As Int32 = printDialog1.PrinterSettings.Copies
                    Dim sPrinterName As String = printDialog1.PrinterSettings.PrinterName

                    m_sPrinterName = sPrinterName

                    oReport.PrintOptions.PrinterName = sPrinterName
                    oReport.PrintToPrinter(iNumberOfCopies, True, 1, 999)

                End If

            Else

                oReport.PrintToPrinter(1, True, 1, 999)

            End If

            'Dereference the report object
            oReport.Close()
            oReport.SetDataSource(Nothing)

        End If


    End Sub

    ''' <summary>
    ''' Prints a table the caller already built, with the same parameters and printer choice as the
    ''' filter overload; the body only reads dt.
    ''' </summary>
    Public Sub PrintGuestList(ByRef dt As DataTable)

        Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim printDialog1 As New PrintDialog

        'if there are no rows to display then don't produce a report.
        If dt.Rows.Count > 0 Then

            oReport = ReportFactory.Get("SAMRepGuestList", False, False)
            oReport.SetDataSource(dt)
            'on first pass prompt the salesperson for printer name.
            '   a) if the salesperson selected the option then display printDialog1
            '   b) if the salesperson did not select option then print to last used printer.
            oReport.SetParameterValue("HotelName", Utility.GetHotelName() & Globals.VM_Date._Now)
            oReport.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            oReport.SetParameterValue("ReportLocation", "Sales & Marketing")
            oReport.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)

            printDialog1.Document = New System.Drawing.Printing.PrintDocument
            printDialog1.PrinterSettings = New Printing.PrinterSettings

            'am I suppose to display the print preview dialog box or not
            If m_bDisplayPrintDialog = True Then

                oReport.PrintOptions.PrinterName = Trim(m_sPrinterName)

            Else

                'printer name has not been set??show them the print dialog
                oReport.PrintOptions.PrinterName = printDialog1.PrinterSettings.PrinterName
                m_sPrinterName = printDialog1.PrinterSettings.PrinterName
            End If

            ' Same printer choice as the filter overload and the same shared m_sPrinterName, so a
            ' printer picked through either overload is reused by the other.
            If oReport.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then

                'show them the print dialog box so they can choose the printer
                If printDialog1.ShowDialog = DialogResult.OK Then

                    Dim iNumberOfCopies As Int32 = printDialog1.PrinterSettings.Copies
                    Dim sPrinterName As String = printDialog1.PrinterSettings.PrinterName

                    m_sPrinterName = sPrinterName

                    oReport.PrintOptions.PrinterName = sPrinterName
                    oReport.PrintToPrinter(iNumberOfCopies, True, 1, 999)

                End If

            Else

                oReport.PrintToPrinter(1, True, 1, 999)

            End If

            'Dereference the report object
            oReport.Close()
            oReport.SetDataSource(Nothing)

        End If

    End Sub

    ''' <summary>
    ''' ExportGuestList checks only COMMA_DELIMITED and XML; any other value falls to the tab
    ''' delimiter.
    ''' </summary>
    Public Enum eFormat
        COMMA_DELIMITED = 1
        TAB_DELIMITED = 2
        XML = 3
    End Enum

    ''' <summary>
    ''' Writes the guest export view for sFilter to sExportPath, passing bShowOnlyOneRecord to the
    ''' view. XML serializes a DataSet and returns; the delimited formats delete the old file, then
    ''' write a header and one line per row.
    ''' </summary>
    Public Sub ExportGuestList(ByVal pFormat As eFormat, ByVal sExportPath As String, ByVal sFilter As String, Optional ByVal bShowOnlyOneRecord As Boolean = False)

        Dim dtExport As DataTable
        ' Starting as Nothing is harmless: VB's & treats Nothing as an empty string, so the header
        ' still begins with the first column name.
        Dim sOutPutLine As String = Nothing
        Dim i As Integer
        Dim sDelimiter As Char
        Dim oDataType As Type
        Dim iRows As Integer

        Dim xmlSER As System.Xml.Serialization.XmlSerializer
        Dim xmlWriter As System.IO.TextWriter
        Dim xmlDs As DataSet

        If pFormat = eFormat.XML Then
            'serializer object
            'write out object
            'this writes the object to its contents to an xml file

            xmlDs = New DataSet("GuestList")
            dtExport = Data.DataGlobals.Views.vw_VM_SAMGuestExport(sFilter, bShowOnlyOneRecord)
            xmlDs.Tables.Add(dtExport)

            xmlSER = New System.Xml.Serialization.XmlSerializer(GetType(DataSet))
            ' A StreamWriter on a path overwrites any existing file, so this branch needs no
            ' delete.
            xmlWriter = New System.IO.StreamWriter(sExportPath)

            xmlSER.Serialize(xmlWriter, xmlDs)
            xmlWriter.Close()

            Return
        End If

        oDataType = Type.GetType("System.String")

        If pFormat = eFormat.COMMA_DELIMITED Then
            sDelimiter = ","c
        Else
            sDelimiter = vbTab
        End If

        i = 0
        iRows = 0

        dtExport = Data.DataGlobals.Views.vw_VM_SAMGuestExport(sFilter, bShowOnlyOneRecord)

        Try

            ' Needed because the stream below opens with OpenOrCreate and seeks to the end;
            ' without the delete, new lines would follow the old content. A failed delete shows
            ' the message and exports nothing.
            If System.IO.File.Exists(sExportPath) Then
                System.IO.File.Delete(sExportPath)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Dim fs As New System.IO.FileStream(sExportPath, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite)
        Dim w As New System.IO.StreamWriter(fs)

        w.BaseStream.Seek(0, System.IO.SeekOrigin.End)

        ' No rows still leaves an empty file at the path, with no header line.
        If dtExport.Rows.Count > 0 Then

            Do While i < dtExport.Columns.Count
                sOutPutLine = sOutPutLine & dtExport.Columns(i).ColumnName
                If i < dtExport.Columns.Count - 1 Then
                    sOutPutLine = sOutPutLine & sDelimiter
                End If
                i += 1
            Loop

            sOutPutLine = sOutPutLine
            w.WriteLine(sOutPutLine)
            w.Flush()

            i = 0
            iRows = 0

            For iRows = 0 To dtExport.Rows.Count - 1

                sOutPutLine = ""
                For i = 0 To dtExport.Columns.Count - 1

                    Try

                        ' Nulls are written as one space and still get a delimiter, keeping field
                        ' positions aligned.
                        If dtExport.Rows(iRows).Item(i) Is System.Convert.DBNull Then

                            sOutPutLine = sOutPutLine & " "

                            If i < dtExport.Columns.Count - 1 Then
                                sOutPutLine = sOutPutLine & sDelimiter
                            End If

                        Else

                            ' Checked before the string type, so string columns whose text IsDate
                            ' accepts lose their quotes and are reformatted as short dates.
                            If IsDate(dtExport.Rows(iRows).Item(i)) = True Then
                                sOutPutLine = sOutPutLine & Format(dtExport.Rows(iRows).Item(i), Globals.VM_Date.VM_DateInfo.dtShortFormat)
                            ElseIf dtExport.Columns(i).DataType Is oDataType Then   'does the column contain a string??

                                ' Strings are quoted and each inner quote doubled: 5" wide becomes
                                ' "5"" wide".
                                sOutPutLine = sOutPutLine & Chr(34) & Replace(CStr(dtExport.Rows(iRows).Item(i)), Chr(34), Chr(34) & Chr(34)) & Chr(34)

                            Else

                                sOutPutLine = sOutPutLine & dtExport.Rows(iRows).Item(i)

                            End If

                            ' No trailing delimiter; in tab mode a row of "x", 3 becomes "x", a
                            ' tab, then 3.
                            If i < dtExport.Columns.Count - 1 Then
                                sOutPutLine = sOutPutLine & sDelimiter
                            End If

                        End If

                    Catch ex As Exception

                        ' Any cell error stops the export; the writer is closed, so completed
                        ' lines remain and the current row is lost.
                        MsgBox(ex.Message, , "Export Error")
                        w.Close()
                        Exit Sub

                    End Try

                Next

                w.WriteLine(sOutPutLine)

                ' Fires on rows 0, 5000, 10000 and so on, letting the window process events and
                ' flushing buffered lines during long exports.
                If iRows Mod 5000 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    w.Flush()
                End If

            Next iRows

            w.Flush()
            w.Close()

        Else

            w.Close()

        End If

    End Sub

End Class
