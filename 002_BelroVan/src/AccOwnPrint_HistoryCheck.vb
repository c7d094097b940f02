' Prints an owner check history report from a DataTable and owner name that the caller sets
' beforehand. PrintOwnerHistoryCheck does nothing on an empty table; otherwise it loads the report
' from the factory and hands it to PrintReport. PrintReport binds the table, fills the report
' parameters and picks a printer, and it remembers the chosen printer name in msPrinterName across
' calls on the same instance.
Option Compare Text
Public Class AccOwnPrint_HistoryCheck

    Private intResID As Integer = 0
    Private intFolioID As Integer = 0
    Private intOwnerHistoryDetailID As Integer = 0
    ''' <summary>
    ''' When True, PrintReport uses the printer remembered from an earlier dialog; when False, it
    ''' uses the default printer of a fresh PrinterSettings.
    ''' </summary>
    Private mbDisplayPrintDialog As Boolean = False
    ''' <summary>
    ''' Starts as Nothing, which Trim turns into an empty string, so the first print with
    ''' ShowPrintDialog on always opens the dialog.
    ''' </summary>
    Private msPrinterName As String
    Private strOwnerName As String = String.Empty
    Private mdtOwnerChecks As System.Data.DataTable
    ''' <summary>
    ''' Translated once, when the instance is created, and passed to the report as its
    ''' ReportLocation parameter.
    ''' </summary>
    Private m_ReportLocation As String = Business.Globals.Translate.Translate_sStr("ACCOUNTING", False)

    Public Property ResID() As Integer
        Get
            Return intResID
        End Get
        Set(ByVal vNewValue As Integer)
            intResID = vNewValue
        End Set
    End Property

    Public Property FolioID() As Integer
        Get
            Return intFolioID
        End Get
        Set(ByVal vNewValue As Integer)
            intFolioID = vNewValue
        End Set
    End Property

    Public Property OwnerHistoryDetailID() As Integer
        Get
            Return intOwnerHistoryDetailID
        End Get
        Set(ByVal vNewValue As Integer)
            intOwnerHistoryDetailID = vNewValue
        End Set
    End Property

    Public Property ShowPrintDialog() As Boolean
        Get
            Return (mbDisplayPrintDialog)
        End Get
        Set(ByVal Value As Boolean)
            mbDisplayPrintDialog = Value
        End Set
    End Property

    ''' <summary>
    ''' Both Get and Set copy the table, so edits to the caller's table or to a returned copy never
    ''' reach the table being printed; setting Nothing fails on Value.Copy.
    ''' </summary>
    Public Property DataSource() As System.Data.DataTable
        Get
            Return (mdtOwnerChecks.Copy)
        End Get
        Set(ByVal Value As System.Data.DataTable)
            mdtOwnerChecks = Value.Copy
        End Set
    End Property

    Public Property OwnerName() As String
        Get
            Return (strOwnerName)
        End Get
        Set(ByVal Value As String)

            strOwnerName = Value
        End Set
    End Property

    Public Sub PrintOwnerHistoryCheck()
        ' An empty table prints nothing and shows no dialog.
        If mdtOwnerChecks.Rows.Count > 0 Then
            Dim rptSource As CrystalDecisions.CrystalReports.Engine.ReportDocument = Business.ReportFactory.Get("AccOwnPrint_HistoryCheckRep", False, False)
            PrintReport(CType(rptSource, CrystalDecisions.CrystalReports.Engine.ReportClass), mdtOwnerChecks, strOwnerName)
        End If
    End Sub

    'this will be the workhorse report routine
    Private Sub PrintReport(ByRef rpt As CrystalDecisions.CrystalReports.Engine.ReportClass, ByRef dtSource As System.Data.DataTable, sOwnerName As String, Optional ByVal sFilter As String = "")

        Dim ps As System.Windows.Forms.PrintDialog = New System.Windows.Forms.PrintDialog
        Dim ReportSource As CrystalDecisions.CrystalReports.Engine.ReportDocument = rpt
        With ReportSource
            .SetDataSource(dtSource)
            .SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat)
            .SetParameterValue("CurrSymb", Business.Globals.VM_Format.CurrSymb(True))
            .SetParameterValue("HotelName", Business.Utility.GetHotelName & Business.Globals.VM_Date._Now)
            .SetParameterValue("Clerk", Business.Globals.VM_EmpLogIn.EmpLogIn)
            .SetParameterValue("ReportLocation", m_ReportLocation)
            .SetParameterValue("OwnerName", strOwnerName)
            ps.Document = New Printing.PrintDocument
            'Set the properties of the PrintDialog object and display the control.
            ps.PrinterSettings = New Printing.PrinterSettings
            ps.AllowSomePages = True
            ps.AllowSelection = True
            ps.PrinterSettings.FromPage = 1
            ps.PrinterSettings.ToPage = 999

            ' Example: with the dialog option on and no name stored yet, PrinterName becomes empty
            ' and the test below opens the dialog. Once the user picks a printer, its name is
            ' stored, so the next call finds equal names and prints one copy of pages 1 to 999
            ' with no dialog.
            If mbDisplayPrintDialog Then
                .PrintOptions.PrinterName = Trim(msPrinterName)
            Else
                .PrintOptions.PrinterName = ps.PrinterSettings.PrinterName
                msPrinterName = ps.PrinterSettings.PrinterName
            End If
            ' Under Option Compare Text this <> ignores case. With the dialog option off, both
            ' names were just set to the default printer, so the dialog opens only when that name
            ' is blank.
            If .PrintOptions.PrinterName <> msPrinterName Or Trim(msPrinterName) = String.Empty Then
                ' Cancel prints nothing and leaves msPrinterName as it was.
                If ps.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Dim c As Integer = ps.PrinterSettings.Copies
                    Dim printerName As String = ps.PrinterSettings.PrinterName
                    msPrinterName = printerName
                    .PrintOptions.PrinterName = printerName
                    .PrintToPrinter(c, True, ps.PrinterSettings.FromPage, ps.PrinterSettings.ToPage)
                End If
            Else
                ' print control directly to printer, defaults to all pages plus 1 copy
                .PrintToPrinter(1, True, 1, 999)
            End If

            .Close()
            .SetDataSource(Nothing)
        End With

    End Sub
End Class
