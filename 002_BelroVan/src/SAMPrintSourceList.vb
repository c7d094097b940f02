' Prints the source list as a Crystal report and exports the source export view to
' comma-delimited, tab-delimited or XML files. Both PrintSourceList overloads fill the same
' parameters and pick a printer the same way; one loads rows by filter, the other takes the
' caller's table. The printer name chosen in the dialog is kept in m_sPrinterName and reused by
' later print calls on the same instance. ExportSourceList does not touch that state and writes
' either a serialized DataSet or hand-built delimited lines.
Option Compare Text
Option Explicit On

Imports BelroVan.Business

Public Class SAMPrintSourceList


    ''' <summary>
    ''' Selects the printer target: True uses the remembered name, False uses the system default and
    ''' stores it as the remembered name.
    ''' </summary>
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Shared by both print overloads across calls; while it is Nothing or blank, the test before
    ''' printing always opens the dialog.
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
    ''' Loads rows for sFilter from the source view; an empty result produces no report and no
    ''' dialog.
    ''' </summary>
    Public Sub PrintSourceList(ByVal sFilter As String)


        Dim dt As New DataTable
        Dim dvPrint As New DataTable

        Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim printDialog1 As New PrintDialog
        dt = Data.DataGlobals.Views.vw_VM_SAMSource(sFilter)


        'if there are no rows to display then don't produce a report.
        If dt.Rows.Count > 0 Then


            oReport = ReportFactory.Get("SAMRepSourceList", False, False)
            oReport.SetDataSource(dt)
            'on first pass prompt the salesperson for printer name.
            '   a) if the salesperson selected the option then display printDialog1
            '   b) if the salesperson did not select option then print to last used printer.
            oReport.SetParameterValue("HotelName", Utility.GetHotelName() & Globals.VM_Date._Now)
            oReport.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            ' Fixed label; this report does no translation lookup.
            oReport.SetParameterValue("ReportLocation", "Sales & Marketing")


            ' New settings point at the system default printer, so the dialog opens there rather
            ' than on the remembered printer.
            printDialog1.Document = New System.Drawing.Printing.PrintDocument
            printDialog1.PrinterSettings = New Printing.PrinterSettings

            'am I suppose to display the print preview dialog box or not
            If m_bDisplayPrintDialog = True Then

                oReport.PrintOptions.PrinterName = Trim(m_sPrinterName)

            Else

                'printer name has not been set??show them the print dialog
                oReport.PrintOptions.PrinterName = printDialog1.PrinterSettings.PrinterName
                ' Copying the default name into the field makes the mismatch test false, so only a
                ' blank default name opens the dialog in this mode.
                m_sPrinterName = printDialog1.PrinterSettings.PrinterName

            End If

            ' Compared case-insensitively under Option Compare Text. Example: ShowPrintDialog True
            ' on a new instance gives an empty name and opens the dialog; after OK, the next call
            ' matches and prints one copy with no dialog.
            If oReport.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then

                'show them the print dialog box so they can choose the printer
                If printDialog1.ShowDialog = DialogResult.OK Then

                    ' Cancel skips printing and leaves m_sPrinterName as it was; OK prints the
                    ' number of copies chosen in the dialog.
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
    ''' Same flow as the filter overload for a caller-built table; dt is only read, never
    ''' reassigned.
    ''' </summary>
    Public Sub PrintSourceList(ByRef dt As DataTable)

        Dim dvPrint As New DataTable
        Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim printDialog1 As New PrintDialog


        'if there are no rows to display then don't produce a report.
        If dt.Rows.Count > 0 Then


            oReport = ReportFactory.Get("SAMRepSourceList", False, False)
            oReport.SetDataSource(dt)
            'on first pass prompt the salesperson for printer name.
            '   a) if the salesperson selected the option then display printDialog1
            '   b) if the salesperson did not select option then print to last used printer.
            oReport.SetParameterValue("HotelName", Utility.GetHotelName() & Globals.VM_Date._Now)
            oReport.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            oReport.SetParameterValue("ReportLocation", "Sales & Marketing")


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

            ' Same printer test as the filter overload, using the shared m_sPrinterName.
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
    ''' ExportSourceList matches COMMA_DELIMITED and XML by name; any other value, TAB_DELIMITED
    ''' included, is written with tabs.
    ''' </summary>
    Public Enum eFormat
        COMMA_DELIMITED = 1
        TAB_DELIMITED = 2
        XML = 3
    End Enum

    ''' <summary>
    ''' Exports the source export view for sFilter to sExportPath, with bShowOnlyOneRecord passed to
    ''' the view. XML returns after serializing; otherwise the old file is deleted and a header plus
    ''' one line per row is written.
    ''' </summary>
    Public Sub ExportSourceList(ByVal pFormat As eFormat, ByVal sExportPath As String, ByVal sFilter As String, Optional ByVal bShowOnlyOneRecord As Boolean = False)

        Dim dtExport As New DataTable
        Dim sOutPutLine As String = ""
        Dim i As Integer
        Dim sDelimiter As Char
        Dim oDataType As Type
        Dim iRows As Integer

        If pFormat = eFormat.XML Then

            Dim xmlDs As New DataSet("SourceList")
            dtExport = Data.DataGlobals.Views.vw_VM_SAMSourceExport(sFilter, bShowOnlyOneRecord)
            xmlDs.Tables.Add(dtExport)

            Dim xmlSER As New System.Xml.Serialization.XmlSerializer(GetType(DataSet))
            Dim xmlWriter As System.IO.TextWriter = New System.IO.StreamWriter(sExportPath)

            xmlSER.Serialize(xmlWriter, xmlDs)
            xmlWriter.Close()

            Return

        End If

        oDataType = Type.GetType("System.String")

        ' Only the comma value is matched, so every other non-XML value ends up tab-delimited.
        If pFormat = eFormat.COMMA_DELIMITED Then
            sDelimiter = ","c
        Else
            sDelimiter = vbTab
        End If

        i = 0
        iRows = 0

        dtExport = Data.DataGlobals.Views.vw_VM_SAMSourceExport(sFilter, bShowOnlyOneRecord)

        Try

            ' Required before the append-style open below (OpenOrCreate plus seek to end), which
            ' would otherwise add lines after the old content. A failed delete shows the message
            ' and stops.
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

        ' Zero rows still leave an empty file, with no header.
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

                        ' A null cell is written as one space followed by the delimiter, so the
                        ' field count per line stays fixed.
                        If dtExport.Rows(iRows).Item(i) Is System.Convert.DBNull Then

                            sOutPutLine = sOutPutLine & " "

                            If i < dtExport.Columns.Count - 1 Then
                                sOutPutLine = sOutPutLine & sDelimiter
                            End If

                        Else

                            ' Runs before the string check, so text that IsDate accepts is written
                            ' as an unquoted short date even in a string column.
                            If IsDate(dtExport.Rows(iRows).Item(i)) = True Then
                                sOutPutLine = sOutPutLine & Format(dtExport.Rows(iRows).Item(i), Globals.VM_Date.VM_DateInfo.dtShortFormat)
                            ElseIf dtExport.Columns(i).DataType Is oDataType Then   'does the column contain a string??

                                ' Quoted with inner quotes doubled: A "B" C becomes "A ""B"" C".
                                sOutPutLine = sOutPutLine & Chr(34) & Replace(CStr(dtExport.Rows(iRows).Item(i)), Chr(34), Chr(34) & Chr(34)) & Chr(34)

                            Else

                                sOutPutLine = sOutPutLine & dtExport.Rows(iRows).Item(i)

                            End If

                            ' Delimiter between fields only; comma mode turns "x", null, 2 into
                            ' "x", ,2.
                            If i < dtExport.Columns.Count - 1 Then
                                sOutPutLine = sOutPutLine & sDelimiter
                            End If

                        End If


                    Catch ex As Exception

                        ' One bad cell ends the export; lines already written are kept and the
                        ' current row is not written.
                        MsgBox(ex.Message, , "Export Error")
                        w.Close()
                        Exit Sub

                    End Try

                Next

                w.WriteLine(sOutPutLine)

                ' Fires on rows 0, 5000, 10000 and so on, giving the window a chance to process
                ' events and flushing buffered output.
                If iRows Mod 5000 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    w.Flush()
                End If

            Next iRows

            w.Flush()
            w.Close()

        Else

            ' Closing here leaves the newly created file empty.
            w.Close()

        End If

    End Sub

End Class
