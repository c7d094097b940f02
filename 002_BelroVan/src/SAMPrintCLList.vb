' Prints the CL account list as a Crystal report and exports the same accounts as comma-delimited,
' tab-delimited or XML files. Both PrintCLList overloads set the same report parameters and choose
' a printer the same way; one loads rows through the filter view, the other prints a table the
' caller supplies. They share m_sPrinterName, so a printer picked in the dialog is reused by later
' calls on the same instance. ExportCLList reads a separate export view and either serializes a
' DataSet or writes a header line plus one delimited line per row.
Option Compare Text
Option Explicit On

Imports BelroVan.Business

Public Class SAMPrintCLList


    ''' <summary>
    ''' When True, printing aims at the remembered m_sPrinterName and opens the dialog only if that
    ''' name is blank or does not match; when False it aims at the system default printer.
    ''' </summary>
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Kept per instance across calls and written by both print overloads; it starts as Nothing,
    ''' which Trim turns into an empty string, so the first printing call with ShowPrintDialog True
    ''' opens the dialog.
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
    ''' Loads rows for sFilter from the CL account view and prints them; an empty result skips both
    ''' the report and the dialog.
    ''' </summary>
    Public Sub PrintCLList(ByVal sFilter As String)

        Dim dt As New DataTable
        Dim dvPrint As New DataTable
        Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim printDialog1 As New PrintDialog
        dt = Data.DataGlobals.Views.vw_VM_SAMCLAcct(sFilter)


        'if there are no rows to display then don't produce a report.
        If dt.Rows.Count > 0 Then

            oReport = ReportFactory.Get("SAMRepCLList", False, False)
            oReport.SetDataSource(dt)
            'on first pass prompt the salesperson for printer name.
            '   a) if the salesperson selected the option then display printDialog1
            '   b) if the salesperson did not select option then print to last used printer.
            oReport.SetParameterValue("HotelName", Utility.GetHotelName() & Globals.VM_Date._Now)
            oReport.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)

            ' Len gives 0 for an empty string and for Nothing, so either result falls back to the
            ' English label.
            Dim sTRANSLATEDParameter As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")

            If Len(sTRANSLATEDParameter) > 0 Then
                oReport.SetParameterValue("ReportLocation", sTRANSLATEDParameter)
            Else
                oReport.SetParameterValue("ReportLocation", "Sales & Marketing")
            End If

            ' A new PrinterSettings starts on the system default printer, so the dialog opens on
            ' that printer rather than on the remembered one.
            printDialog1.Document = New System.Drawing.Printing.PrintDocument
            printDialog1.PrinterSettings = New Printing.PrinterSettings

            'am I suppose to display the print preview dialog box or not
            If m_bDisplayPrintDialog = True Then

                oReport.PrintOptions.PrinterName = Trim(m_sPrinterName)

            Else

                'printer name has not been set??show them the print dialog
                oReport.PrintOptions.PrinterName = printDialog1.PrinterSettings.PrinterName
                ' Storing the default name makes both sides of the test below equal, so in this
                ' mode the dialog opens only when the default printer name is blank.
                m_sPrinterName = printDialog1.PrinterSettings.PrinterName

            End If

            ' Option Compare Text makes this comparison case-insensitive. Example: ShowPrintDialog
            ' True with m_sPrinterName still Nothing gives an empty name, so the dialog opens;
            ' once a printer is picked, the next call skips the dialog and prints one copy there.
            If oReport.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then

                'show them the print dialog box so they can choose the printer
                If printDialog1.ShowDialog = DialogResult.OK Then

                    ' Cancelling prints nothing and keeps the old m_sPrinterName; on OK the
                    ' dialog's copy count replaces the single copy used in the Else branch.
                    Dim iNumberOfCopies As Int32 = printDialog1.PrinterSettings.Copies
                    Dim sPrinterName As String = printDialog1.PrinterSettings.PrinterName

                    m_sPrinterName = sPrinterName

                    oReport.PrintOptions.PrinterName = sPrinterName
                    oReport.PrintToPrinter(iNumberOfCopies, True, 1, 999)

                End If

            Else

                oReport.PrintToPrinter(1, True, 1, 999)

            End If

            oReport.Close()
            oReport.SetDataSource(Nothing)

        End If


    End Sub

    ''' <summary>
    ''' Same steps as the filter overload, applied to a table the caller already built; the body
    ''' only reads dt.
    ''' </summary>
    Public Sub PrintCLList(ByRef dt As DataTable)

        Dim dvPrint As New DataTable
        Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim printDialog1 As New PrintDialog


        'if there are no rows to display then don't produce a report.
        If dt.Rows.Count > 0 Then

            oReport = ReportFactory.Get("SAMRepCLList", False, False)
            oReport.SetDataSource(dt)
            'on first pass prompt the salesperson for printer name.
            '   a) if the salesperson selected the option then display printDialog1
            '   b) if the salesperson did not select option then print to last used printer.
            oReport.SetParameterValue("HotelName", Utility.GetHotelName() & Globals.VM_Date._Now)
            oReport.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString)
            oReport.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)

            Dim sTRANSLATEDParameter As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")

            If Len(sTRANSLATEDParameter) > 0 Then
                oReport.SetParameterValue("ReportLocation", sTRANSLATEDParameter)
            Else
                oReport.SetParameterValue("ReportLocation", "Sales & Marketing")
            End If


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

            oReport.Close()
            oReport.SetDataSource(Nothing)

        End If


    End Sub

    ''' <summary>
    ''' ExportCLList tests only COMMA_DELIMITED and XML by name; every other value, including
    ''' TAB_DELIMITED, takes the tab branch.
    ''' </summary>
    Public Enum eFormat
        COMMA_DELIMITED = 1
        TAB_DELIMITED = 2
        XML = 3
    End Enum

    ''' <summary>
    ''' Writes the CL account export view for sFilter to sExportPath, passing bShowOnlyOneRecord
    ''' straight to the view. XML returns right after serializing; the delimited formats first
    ''' delete any existing file.
    ''' </summary>
    Public Sub ExportCLList(ByVal pFormat As eFormat, ByVal sExportPath As String, ByVal sFilter As String, Optional ByVal bShowOnlyOneRecord As Boolean = False)

        Dim dtExport As New DataTable
        Dim sOutPutLine As String = ""
        Dim i As Integer
        Dim sDelimiter As Char
        Dim oDataType As Type
        Dim iRows As Integer

        If pFormat = eFormat.XML Then

            Dim xmlDs As New DataSet("CityLedgerAcctList")
            dtExport = Data.DataGlobals.Views.vw_VM_SAMCLAcctExport(sFilter, bShowOnlyOneRecord)
            xmlDs.Tables.Add(dtExport)

            Dim xmlSER As New System.Xml.Serialization.XmlSerializer(GetType(DataSet))
            Dim xmlWriter As System.IO.TextWriter = New System.IO.StreamWriter(sExportPath)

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

        dtExport = Data.DataGlobals.Views.vw_VM_SAMCLAcctExport(sFilter, bShowOnlyOneRecord)

        Try

            ' Deleting first matters: the stream below uses OpenOrCreate and seeks to the end, so
            ' an old file would keep its content with the new lines appended. If the delete fails,
            ' the message shows and nothing is written.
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

        ' With no rows the file is still created but left empty, without a header, and any earlier
        ' export at that path is gone.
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

                        ' A null cell becomes a single space, so every line keeps the same number
                        ' of fields.
                        If dtExport.Rows(iRows).Item(i) Is System.Convert.DBNull Then

                            sOutPutLine = sOutPutLine & " "

                            If i < dtExport.Columns.Count - 1 Then
                                sOutPutLine = sOutPutLine & sDelimiter
                            End If

                        Else

                            ' Tested before the string type, so a string column holding text that
                            ' IsDate accepts is written unquoted in the short date format.
                            If IsDate(dtExport.Rows(iRows).Item(i)) = True Then
                                sOutPutLine = sOutPutLine & Format(dtExport.Rows(iRows).Item(i), Globals.VM_Date.VM_DateInfo.dtShortFormat)
                            ElseIf dtExport.Columns(i).DataType Is oDataType Then   'does the column contain a string??

                                ' Quote the text and double any inner quote, so He said "hi"
                                ' becomes "He said ""hi"""; a delimiter inside the value stays
                                ' inside the quotes.
                                sOutPutLine = sOutPutLine & Chr(34) & Replace(CStr(dtExport.Rows(iRows).Item(i)), Chr(34), Chr(34) & Chr(34)) & Chr(34)

                            Else

                                sOutPutLine = sOutPutLine & dtExport.Rows(iRows).Item(i)

                            End If

                            ' Delimiter only between fields, never after the last; in comma mode a
                            ' row of "a", null, 5 becomes "a", ,5.
                            If i < dtExport.Columns.Count - 1 Then
                                sOutPutLine = sOutPutLine & sDelimiter
                            End If

                        End If


                    Catch ex As Exception

                        ' An error on any cell ends the export; lines already written stay in the
                        ' file and the unfinished row is dropped.
                        MsgBox(ex.Message, , "Export Error")
                        w.Close()
                        Exit Sub

                    End Try

                Next

                w.WriteLine(sOutPutLine)

                ' True on row 0 and then every 5000 rows (0, 5000, 10000, ...); DoEvents keeps the
                ' window responsive during long exports and Flush moves buffered lines to disk.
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
