' Prints an account listing from a caller-supplied table through the CLAcctListing report. The
' caller sets AcctTable and optionally ApplicationArea and ShowPrintDialog, then calls
' PrintAccounts. A printer chosen in the dialog is remembered in m_sPrinterName for later calls on
' the same instance.
Option Compare Text


Imports BelroVan.Business.Globals

Public Class CLAcctList

    ''' <summary>
    ''' This starts True, so the first PrintAccounts call on a new instance opens the printer
    ''' dialog, because no printer is remembered yet.
    ''' </summary>
    Private m_bDisplayPrintDialog As Boolean = True
    Private m_sPrinterName As String
    Private m_sFilter As String

    Private m_dtAcctTable As New DataTable
    ''' <summary>
    ''' Both directions copy the table. The value set must not be Nothing, since Copy is called on
    ''' it.
    ''' </summary>
    Public Property AcctTable() As DataTable
        Get
            Return m_dtAcctTable.Copy
        End Get
        Set(ByVal value As DataTable)
            m_dtAcctTable = value.Copy
        End Set
    End Property

    Private m_sApplicationArea As String
    Public Property ApplicationArea() As String
        Get
            Return m_sApplicationArea
        End Get
        Set(ByVal Value As String)
            m_sApplicationArea = Value
        End Set
    End Property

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
    ''' Returns False only on a cancelled dialog. An empty table prints nothing and still returns
    ''' True.
    ''' </summary>
    Public Function PrintAccounts() As Boolean

        Dim dtPrintData As New DataTable
        Dim bReturn As Boolean
        Dim rptDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim PrintDlg As New System.Windows.Forms.PrintDialog

        bReturn = True

        ' A blank area becomes the translated phrase; any other value prints as the caller gave it.
        If Trim(m_sApplicationArea) = String.Empty Then
            m_sApplicationArea = BelroVan.Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_ACCOUNTING")
        End If

        If m_dtAcctTable.Rows.Count > 0 Then
            rptDocument = BelroVan.Business.ReportFactory.Get("CLAcctListing", False, False)
            Try
                rptDocument.SetDataSource(m_dtAcctTable)

                rptDocument.SetParameterValue("HotelName", BelroVan.Business.Utility.GetHotelName() & BelroVan.Business.Globals.VM_Date._Now())
                ' The start date is always the accounting time stamp's date, and there is no as-of
                ' override here.
                rptDocument.SetParameterValue("StartDate", BelroVan.Business.Utility.AccountingTimeStamp().ToShortDateString)
                rptDocument.SetParameterValue("Clerk", BelroVan.Business.Globals.VM_EmpLogIn.EmpLogIn)
                rptDocument.SetParameterValue("ReportLocation", m_sApplicationArea)

                PrintDlg.Document = New System.Drawing.Printing.PrintDocument
                PrintDlg.PrinterSettings = New System.Drawing.Printing.PrinterSettings

                ' Without the dialog option, the default printer is used and remembered. The
                ' dialog then opens only when no default printer exists.
                If m_bDisplayPrintDialog = True Then
                    rptDocument.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    rptDocument.PrintOptions.PrinterName = PrintDlg.PrinterSettings.PrinterName
                    m_sPrinterName = PrintDlg.PrinterSettings.PrinterName
                End If

                If rptDocument.PrintOptions.PrinterName <> m_sPrinterName Or _
                   Trim(m_sPrinterName) = String.Empty Then
                    If PrintDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        Dim iCopies As Integer = PrintDlg.PrinterSettings.Copies
                        Dim sPrinter As String
                        sPrinter = PrintDlg.PrinterSettings.PrinterName
                        m_sPrinterName = sPrinter
                        rptDocument.PrintOptions.PrinterName = sPrinter
                        rptDocument.PrintToPrinter(iCopies, True, 1, 999)
                        bReturn = True
                    Else
                        bReturn = False
                    End If
                Else
                    ' A remembered or default printer gets one collated copy of pages 1 through
                    ' 999.
                    rptDocument.PrintToPrinter(1, True, 1, 999)
                    bReturn = True
                End If

            Finally
                ' Closing in Finally releases the document even when printing throws.
                rptDocument.Close()
                rptDocument.SetDataSource(Nothing)
            End Try
        End If

        Return bReturn

    End Function


End Class
