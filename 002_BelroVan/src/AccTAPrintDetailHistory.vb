' Prints accounting reports through Crystal Reports: a detail history, a check registry and a
' check reconciliation, each in two forms. Callers set the date range, filter text and dialog flag
' through the properties, plus the table through DataSource for the first detail overload, then
' call one print method. Every print method runs the same sequence: skip an empty table, load a
' report by name, bind the table and parameters, pick a printer, print, then close the report in a
' Finally block. The chosen printer name is kept in a field, so later calls on the same instance
' reuse it.
Option Compare Text
Imports System.Data
Imports BelroVan.Business

Public Class AccTAPrintDetailHistory
    ''' <summary>
    ''' When True, each print keeps the stored printer name and opens the dialog only if that name
    ''' is blank. When False, each print replaces the stored name with the system default printer
    ''' first.
    ''' </summary>
    Dim m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Kept between calls. It is overwritten with the default printer when the dialog flag is
    ''' False, and with the dialog's choice after OK, so a printer picked once is used again by
    ''' later calls.
    ''' </summary>
    Dim m_sPrinterName As String
    ''' <summary>
    ''' Read only by the first PrintTADetail overload. The other methods take the filter as an
    ''' argument.
    ''' </summary>
    Dim m_sFilter As String
    ''' <summary>
    ''' Starts as an empty table, so the first PrintTADetail overload prints nothing until
    ''' DataSource is assigned.
    ''' </summary>
    Dim m_dt As New DataTable
    ''' <summary>
    ''' If never set, both dates stay at Date.MinValue, and that value is what the report receives.
    ''' </summary>
    Dim m_StartDate As Date
    Dim m_EndDate As Date
    ''' <summary>
    ''' Prints the detail history from the copy held by DataSource, passing the Filter property text
    ''' to the report.
    ''' </summary>
    Public Sub PrintTADetail(ByVal sFilter As String)
        Dim objDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objPD = New Windows.Forms.PrintDialog
        ' With no rows the method returns without loading a report or showing a dialog.
        If m_dt.Rows.Count > 0 Then
            objDoc = ReportFactory.Get("TAAcctDetailHistory", False, False)
            Try
                Dim iCopies As Integer
                objDoc.SetDataSource(m_dt)
                ' The header parameter joins the hotel name, a space and the current application
                ' time into one string.
                objDoc.SetParameterValue("HotelName", GetHotelName() & " " & VM_Date._Now)
                objDoc.SetParameterValue("StartDate", m_StartDate.ToShortDateString)
                objDoc.SetParameterValue("EndDate", m_EndDate.ToShortDateString)
                objDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                objDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                objDoc.SetParameterValue("Filter", m_sFilter)
                objDoc.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
                ' A new PrinterSettings holds the system default printer. The False branch below
                ' adopts that printer, and the dialog opens on it.
                objPD.Document = New Printing.PrintDocument
                objPD.PrinterSettings = New Printing.PrinterSettings
                ' Example: with the flag True and the stored name "Front Desk", the job goes there
                ' with no dialog. With the flag False, the stored name is replaced by the default
                ' printer's name.
                If m_bDisplayPrintDialog Then
                    objDoc.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    objDoc.PrintOptions.PrinterName = objPD.PrinterSettings.PrinterName
                    m_sPrinterName = objPD.PrinterSettings.PrinterName
                End If
                ' Option Compare Text makes this comparison case-insensitive. The dialog opens
                ' when the report's printer name differs from the stored one, or when the stored
                ' name is blank or all spaces, for example when no printer was ever chosen and no
                ' default exists.
                If objDoc.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    ' On Cancel nothing prints and no error is raised, and the stored printer name
                    ' is left as it was.
                    If objPD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        iCopies = objPD.PrinterSettings.Copies
                        Dim strPrinter As String = objPD.PrinterSettings.PrinterName
                        m_sPrinterName = strPrinter
                        objDoc.PrintOptions.PrinterName = strPrinter
                        ' Prints the number of copies entered in the dialog, collated, pages 1
                        ' through 999. The chosen printer is remembered for later calls.
                        objDoc.PrintToPrinter(iCopies, True, 1, 999)
                    End If
                Else
                    ' Without the dialog, exactly one collated copy is printed, pages 1 through
                    ' 999.
                    objDoc.PrintToPrinter(1, True, 1, 999)
                End If
            Finally
                ' Runs even when a parameter or print call throws, closing the report and
                ' detaching its data source.
                objDoc.Close()
                objDoc.SetDataSource(Nothing)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as the overload above, but it prints the table passed in rather than
    ''' DataSource, and the sFilter argument rather than the Filter property. dt is never reassigned
    ''' here, so passing it ByRef leaves the caller's variable unchanged.
    ''' </summary>
    Public Sub PrintTADetail(ByRef dt As DataTable, ByVal sFilter As String)
        Dim objDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objPD = New Windows.Forms.PrintDialog
        If dt.Rows.Count > 0 Then
            objDoc = ReportFactory.Get("TAAcctDetailHistory", False, False)
            Try
                Dim iCopies As Integer
                objDoc.SetDataSource(dt)
                ' Unlike the first overload, no space separates the hotel name from the time.
                objDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                objDoc.SetParameterValue("StartDate", m_StartDate.ToShortDateString)
                objDoc.SetParameterValue("EndDate", m_EndDate.ToShortDateString)
                ' The clerk login is upper-cased here, while the other methods pass it unchanged.
                objDoc.SetParameterValue("Clerk", UCase(VM_EmpLogIn.EmpLogIn))
                objDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                objDoc.SetParameterValue("Filter", (sFilter))
                objDoc.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
                objPD.Document = New Printing.PrintDocument
                objPD.PrinterSettings = New Printing.PrinterSettings
                If m_bDisplayPrintDialog Then
                    objDoc.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    objDoc.PrintOptions.PrinterName = objPD.PrinterSettings.PrinterName
                    m_sPrinterName = objPD.PrinterSettings.PrinterName
                End If
                If objDoc.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    If objPD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        iCopies = objPD.PrinterSettings.Copies
                        Dim strPrinter As String = objPD.PrinterSettings.PrinterName
                        m_sPrinterName = strPrinter
                        objDoc.PrintOptions.PrinterName = strPrinter
                        objDoc.PrintToPrinter(iCopies, True, 1, 999)
                    End If
                Else
                    objDoc.PrintToPrinter(1, True, 1, 999)
                End If
            Finally
                objDoc.Close()
                objDoc.SetDataSource(Nothing)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Prints the check registry for all entries with the same printer handling as the detail
    ''' reports. It sends a currency symbol parameter but no DateFormat parameter.
    ''' </summary>
    Public Sub PrintCheckRegistry_ALL(ByRef dt As DataTable, ByVal sFilter As String)
        Dim objDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objPD = New Windows.Forms.PrintDialog
        If dt.Rows.Count > 0 Then
            objDoc = ReportFactory.Get("TACheckRegistryALL", False, False)
            Try
                Dim iCopies As Integer
                objDoc.SetDataSource(CObj(dt))
                objDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                objDoc.SetParameterValue("StartDate", m_StartDate.ToShortDateString)
                objDoc.SetParameterValue("EndDate", m_EndDate.ToShortDateString)
                objDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                objDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                objDoc.SetParameterValue("Filter", (sFilter))
                objDoc.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
                objPD.Document = New Printing.PrintDocument
                objPD.PrinterSettings = New Printing.PrinterSettings
                If m_bDisplayPrintDialog Then
                    objDoc.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    objDoc.PrintOptions.PrinterName = objPD.PrinterSettings.PrinterName
                    m_sPrinterName = objPD.PrinterSettings.PrinterName
                End If
                If objDoc.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    If objPD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        iCopies = objPD.PrinterSettings.Copies
                        Dim strPrinter As String = objPD.PrinterSettings.PrinterName
                        m_sPrinterName = strPrinter
                        objDoc.PrintOptions.PrinterName = strPrinter
                        objDoc.PrintToPrinter(iCopies, True, 1, 999)
                    End If
                Else
                    objDoc.PrintToPrinter(1, True, 1, 999)
                End If
            Finally
                objDoc.Close()
                objDoc.SetDataSource(Nothing)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same steps as PrintCheckRegistry_ALL but with a different report name, and it sends both
    ''' DateFormat and CurrSymb.
    ''' </summary>
    Public Sub PrintCheckRegistry(ByRef dt As DataTable, ByVal sFilter As String)
        Dim objDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objPD = New Windows.Forms.PrintDialog
        If dt.Rows.Count > 0 Then
            objDoc = ReportFactory.Get("TACheckRegistry", False, False)
            Try
                Dim iCopies As Integer
                objDoc.SetDataSource(dt)
                objDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                objDoc.SetParameterValue("StartDate", m_StartDate.ToShortDateString)
                objDoc.SetParameterValue("EndDate", m_EndDate.ToShortDateString)
                objDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                objDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                objDoc.SetParameterValue("Filter", (sFilter))
                objDoc.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
                objDoc.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
                objPD.Document = New Printing.PrintDocument
                objPD.PrinterSettings = New Printing.PrinterSettings
                If m_bDisplayPrintDialog Then
                    objDoc.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    objDoc.PrintOptions.PrinterName = objPD.PrinterSettings.PrinterName
                    m_sPrinterName = objPD.PrinterSettings.PrinterName
                End If
                If objDoc.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    If objPD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        iCopies = objPD.PrinterSettings.Copies
                        Dim strPrinter As String = objPD.PrinterSettings.PrinterName
                        m_sPrinterName = strPrinter
                        objDoc.PrintOptions.PrinterName = strPrinter
                        objDoc.PrintToPrinter(iCopies, True, 1, 999)
                    End If
                Else
                    objDoc.PrintToPrinter(1, True, 1, 999)
                End If
            Finally
                objDoc.Close()
                objDoc.SetDataSource(Nothing)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reconciliation report. Both dates are formatted to text here with the application's date format.
    ''' The sort text and the integer status go to the report unchanged.
    ''' </summary>
    Public Sub PrintCheckReconcile_ALL(ByRef dt As DataTable, ByVal sFilter As String, ByVal sSortBy As String, ByVal iStatus As Integer)
        Dim objDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objPD = New Windows.Forms.PrintDialog
        ' An empty table ends the call before the report is loaded, so no dialog appears either.
        If dt.Rows.Count > 0 Then
            objDoc = ReportFactory.Get("TAReconcileCheck_ALL", False, False)
            Try
                Dim iCopies As Integer
                objDoc.SetDataSource(dt)
                objDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                ' Format with dtDateFormat is used rather than ToShortDateString as in the other
                ' reports, so these two dates follow the application setting instead of the
                ' machine's culture.
                objDoc.SetParameterValue("FromDate", Format(m_StartDate, VM_Date.VM_DateInfo.dtDateFormat))
                objDoc.SetParameterValue("ToDate", Format(m_EndDate, VM_Date.VM_DateInfo.dtDateFormat))
                objDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                objDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                objDoc.SetParameterValue("Filter", sFilter)
                objDoc.SetParameterValue("Sort", sSortBy)
                objDoc.SetParameterValue("Status", iStatus)
                objDoc.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)

                objPD.Document = New Printing.PrintDocument
                objPD.PrinterSettings = New Printing.PrinterSettings
                If m_bDisplayPrintDialog Then
                    objDoc.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    objDoc.PrintOptions.PrinterName = objPD.PrinterSettings.PrinterName
                    m_sPrinterName = objPD.PrinterSettings.PrinterName
                End If
                If objDoc.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    If objPD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        iCopies = objPD.PrinterSettings.Copies
                        Dim strPrinter As String = objPD.PrinterSettings.PrinterName
                        m_sPrinterName = strPrinter
                        objDoc.PrintOptions.PrinterName = strPrinter
                        objDoc.PrintToPrinter(iCopies, True, 1, 999)
                    End If
                Else
                    objDoc.PrintToPrinter(1, True, 1, 999)
                End If
            Finally
                objDoc.Close()
                objDoc.SetDataSource(Nothing)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same as PrintCheckReconcile_ALL except for the report name. Both take the filter, sort text
    ''' and status as arguments rather than from properties, but the dates still come from StartDate
    ''' and EndDate.
    ''' </summary>
    Public Sub PrintCheckReconcile(ByRef dt As DataTable, ByVal sFilter As String, ByVal sSortBy As String, ByVal iStatus As Integer)
        Dim objDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objPD = New Windows.Forms.PrintDialog
        If dt.Rows.Count > 0 Then
            objDoc = ReportFactory.Get("TAReconcileCheck", False, False)
            Try
                Dim iCopies As Integer
                objDoc.SetDataSource(dt)
                objDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                objDoc.SetParameterValue("FromDate", Format(m_StartDate, VM_Date.VM_DateInfo.dtDateFormat))
                objDoc.SetParameterValue("ToDate", Format(m_EndDate, VM_Date.VM_DateInfo.dtDateFormat))
                objDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                objDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                objDoc.SetParameterValue("Filter", sFilter)
                objDoc.SetParameterValue("Sort", sSortBy)
                objDoc.SetParameterValue("Status", iStatus)
                objDoc.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
                objPD.Document = New Printing.PrintDocument
                objPD.PrinterSettings = New Printing.PrinterSettings
                If m_bDisplayPrintDialog Then
                    objDoc.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    objDoc.PrintOptions.PrinterName = objPD.PrinterSettings.PrinterName
                    m_sPrinterName = objPD.PrinterSettings.PrinterName
                End If
                If objDoc.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    If objPD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        iCopies = objPD.PrinterSettings.Copies
                        Dim strPrinter As String = objPD.PrinterSettings.PrinterName
                        m_sPrinterName = strPrinter
                        objDoc.PrintOptions.PrinterName = strPrinter
                        objDoc.PrintToPrinter(iCopies, True, 1, 999)
                    End If
                Else
                    objDoc.PrintToPrinter(1, True, 1, 999)
                End If
            Finally
                objDoc.Close()
                objDoc.SetDataSource(Nothing)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Only the first PrintTADetail overload reads this value when printing.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return m_sFilter
        End Get
        Set(ByVal value As String)
            m_sFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Read by every print method. Nothing here checks that it comes before EndDate, so the report
    ''' receives whatever range was set.
    ''' </summary>
    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal value As Date)
            m_StartDate = value
        End Set
    End Property
    Public Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal value As Date)
            m_EndDate = value
        End Set
    End Property
    ''' <summary>
    ''' Also decides, on each print, whether the stored printer name is kept or replaced by the
    ''' system default.
    ''' </summary>
    Public Property ShowPrintDialog() As Boolean
        Get
            Return m_bDisplayPrintDialog
        End Get
        Set(ByVal value As Boolean)
            m_bDisplayPrintDialog = value
        End Set
    End Property
    ''' <summary>
    ''' Both directions copy the table, so later changes to the caller's table, or to a table
    ''' returned here, do not reach the one that prints. Assigning Nothing throws, because Copy is
    ''' called on the value.
    ''' </summary>
    Public Property DataSource() As DataTable
        Get
            Return m_dt.Copy
        End Get
        Set(ByVal value As DataTable)
            m_dt = value.Copy
        End Set
    End Property
End Class
