' Prints owner account detail history and owner check registry reports, using report documents
' taken from the factory. Callers set StartDate, EndDate, Filter, ShowPrintDialog and DataSource
' as needed, then call one of the print methods; each returns without printing when its table has
' no rows. Three of the methods go through the shared PrintReport, while the
' PrintOwnerDetailHistory overload that takes a table repeats the same steps inline. Every path
' reads and updates m_sPrinterName, so a printer picked in the dialog for one report is reused for
' later reports printed by the same instance.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Public Class AccOwnerPrintDetailHistory
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Holds the printer last chosen in a dialog, or the default printer name when the dialog
    ''' option is off. It starts as Nothing, so the first print with the dialog option on opens the
    ''' dialog.
    ''' </summary>
    Private m_sPrinterName As String
    Private m_sFilter As String
    ''' <summary>
    ''' Starts as an empty table rather than Nothing, so calling PrintOwnerDetailHistory(sFilter)
    ''' before any DataSource is set simply prints nothing.
    ''' </summary>
    Private m_dt As New DataTable
    ''' <summary>
    ''' Unset dates keep the default Date value, which is still formatted with ToShortDateString
    ''' into the StartDate and EndDate parameters.
    ''' </summary>
    Private m_StartDate As Date
    Private m_EndDate As Date
    Private m_ReportLocation As String = Business.Globals.Translate.Translate_sStr("ACCOUNTING", False)
    Public Property Filter() As String
        Get
            Return (m_sFilter)
        End Get
        Set(ByVal Value As String)
            m_sFilter = Value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return (m_StartDate)
        End Get
        Set(ByVal Value As Date)
            m_StartDate = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return (m_EndDate)
        End Get
        Set(ByVal Value As Date)
            m_EndDate = Value
        End Set
    End Property

    Public Property ShowPrintDialog() As Boolean
        Get
            Return (m_bDisplayPrintDialog)
        End Get
        Set(ByVal Value As Boolean)
            m_bDisplayPrintDialog = Value
        End Set
    End Property
    ''' <summary>
    ''' Get and Set both copy, so the printed table is kept apart from the caller's table; setting
    ''' Nothing fails on Value.Copy.
    ''' </summary>
    Public Property DataSource() As DataTable
        Get
            Return (m_dt.Copy)
        End Get
        Set(ByVal Value As DataTable)
            m_dt = Value.Copy
        End Set
    End Property
    ''' <summary>
    ''' Prints the table held by DataSource; the value passed as the report's Filter parameter is
    ''' m_sFilter, from the Filter property, and the sFilter argument is not passed on.
    ''' </summary>
    Public Sub PrintOwnerDetailHistory(ByVal sFilter As String)
        If m_dt.Rows.Count > 0 Then
            Dim rptSource As ReportDocument = Business.ReportFactory.Get("OwnerAcctDetailHistory", False, False)
            PrintReport(CType(rptSource, ReportClass), m_dt, m_sFilter)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as PrintReport: with ShowPrintDialog on it takes the remembered name,
    ''' and the dialog opens while that name is blank.
    ''' </summary>
    Public Sub PrintOwnerDetailHistory(ByRef dt As DataTable, ByVal sFilter As String)
        Dim ps As PrintDialog = New PrintDialog()
        If dt.Rows.Count > 0 Then

            Dim rpt As ReportDocument = Business.ReportFactory.Get("OwnerAcctDetailHistory", False, False)
            ' The Try makes sure Close and the data-source reset run even when a parameter or
            ' print call throws.
            Try
                rpt.SetDataSource(dt)
                rpt.SetParameterValue("HotelName", Business.Utility.GetHotelName & Business.Globals.VM_Date._Now)
                rpt.SetParameterValue("StartDate", m_StartDate.ToShortDateString)
                rpt.SetParameterValue("EndDate", m_EndDate.ToShortDateString)
                rpt.SetParameterValue("Clerk", Business.Globals.VM_EmpLogIn.EmpLogIn)
                rpt.SetParameterValue("ReportLocation", m_ReportLocation)
                rpt.SetParameterValue("Filter", sFilter)
                rpt.SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat)
                rpt.SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True))

                ps.Document = New Printing.PrintDocument
                ps.PrinterSettings = New Printing.PrinterSettings
                ps.AllowSomePages = True
                ps.AllowSelection = True
                ps.PrinterSettings.FromPage = 1
                ps.PrinterSettings.ToPage = 999

                If m_bDisplayPrintDialog Then
                    rpt.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    rpt.PrintOptions.PrinterName = ps.PrinterSettings.PrinterName
                    m_sPrinterName = ps.PrinterSettings.PrinterName
                End If
                ' Example: with ShowPrintDialog on and m_sPrinterName already set by an earlier
                ' report on this instance, the names match, so it prints one copy of pages 1 to
                ' 999 with no dialog.
                If rpt.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    If ps.ShowDialog = DialogResult.OK Then
                        Dim c As Integer = ps.PrinterSettings.Copies
                        Dim printerName As String = ps.PrinterSettings.PrinterName
                        m_sPrinterName = printerName
                        rpt.PrintOptions.PrinterName = printerName
                        rpt.PrintToPrinter(c, True, ps.PrinterSettings.FromPage, ps.PrinterSettings.ToPage)
                    End If
                Else
                    ' print control directly to printer, defaults to all pages plus 1 copy
                    rpt.PrintToPrinter(1, True, 1, 999)
                End If 'end the display print dialog option

            Finally
                rpt.Close()
                rpt.SetDataSource(Nothing)
                ' rpt is a local, so this clears only this method's reference.
                rpt = Nothing
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Same body as PrintCheckRegistry: both load the OwnerCheckRegistry report and pass the
    ''' caller's table and filter straight to PrintReport.
    ''' </summary>
    Public Sub PrintCheckRegistry_ALL(ByRef dt As DataTable, ByVal sFilter As String)
        If dt.Rows.Count > 0 Then
            Dim rptSource As ReportDocument = Business.ReportFactory.Get("OwnerCheckRegistry", False, False)
            PrintReport(CType(rptSource, ReportClass), dt, sFilter)
        End If
    End Sub
    Public Sub PrintCheckRegistry(ByRef dt As DataTable, ByVal sFilter As String)
        If dt.Rows.Count > 0 Then
            Dim rptSource As ReportDocument = Business.ReportFactory.Get("OwnerCheckRegistry", False, False)
            PrintReport(CType(rptSource, ReportClass), dt, sFilter)
        End If
    End Sub
    'this will be the workhorse report routine
    Private Sub PrintReport(ByRef rpt As ReportClass, ByRef dtSource As DataTable, Optional ByVal sFilter As String = "")
        Dim ps As PrintDialog = New PrintDialog()
        Dim ReportSource As ReportDocument = rpt
        With ReportSource
            Try
                .SetDataSource(dtSource)

                .SetParameterValue("HotelName", Business.Utility.GetHotelName & Business.Globals.VM_Date._Now)
                .SetParameterValue("StartDate", m_StartDate.ToShortDateString)
                .SetParameterValue("EndDate", m_EndDate.ToShortDateString)

                .SetParameterValue("Clerk", Business.Globals.VM_EmpLogIn.EmpLogIn)
                .SetParameterValue("ReportLocation", m_ReportLocation)
                .SetParameterValue("Filter", sFilter)
                .SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat)
                .SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True))

                ps.Document = New Printing.PrintDocument
                'Set the properties of the PrintDialog object and display the control.
                ps.PrinterSettings = New Printing.PrinterSettings
                ps.AllowSomePages = True
                ps.AllowSelection = True
                ps.PrinterSettings.FromPage = 1
                ps.PrinterSettings.ToPage = 999
                ' print directly or display printer dialog
                If m_bDisplayPrintDialog Then
                    .PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    .PrintOptions.PrinterName = ps.PrinterSettings.PrinterName
                    m_sPrinterName = ps.PrinterSettings.PrinterName
                End If
                ' Option Compare Text makes this <> case-insensitive, so a remembered name that
                ' differs only in case still prints directly.
                If .PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
                    ' A cancelled dialog prints nothing, and the remembered printer name stays as
                    ' it was.
                    If ps.ShowDialog = DialogResult.OK Then
                        Dim c As Integer = ps.PrinterSettings.Copies
                        Dim printerName As String = ps.PrinterSettings.PrinterName
                        m_sPrinterName = printerName
                        .PrintOptions.PrinterName = printerName
                        .PrintToPrinter(c, True, ps.PrinterSettings.FromPage, ps.PrinterSettings.ToPage)
                    End If
                Else
                    ' print control directly to printer, defaults to all pages plus 1 copy
                    .PrintToPrinter(1, True, 1, 999)
                End If

            Finally
                ' Runs whether printing succeeded, was cancelled or threw, closing the report and
                ' unbinding its table.
                .Close()
                .SetDataSource(Nothing)
            End Try
        End With

    End Sub
End Class
