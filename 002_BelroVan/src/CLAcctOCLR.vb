' Prints a table of account rows through the CLRepOCLR Crystal report, filling header parameters
' and choosing a printer first. Callers set AcctTable, and optionally ApplicationArea and
' ShowPrintDialog, then call PrintAccounts. The chosen printer name is kept in a field, so later
' calls on the same instance can reuse it. Option Compare Text makes the printer-name comparison
' case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business

Public Class CLAcctOCLR
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' There is no setter for this field, so it starts as Nothing. Trim turns Nothing into an empty
    ''' string, which forces the dialog.
    ''' </summary>
    Private m_sPrinterName As String
    Private m_sFilter As String
    Private m_dtAcctTable As New DataTable
    Private m_sApplicationArea As String
    ''' <summary>
    ''' Both directions copy the table, so callers never share rows with the bound report. Assigning
    ''' Nothing throws, because Copy is called on it.
    ''' </summary>
    Public Property AcctTable() As DataTable
        Get
            Return m_dtAcctTable.Copy
        End Get
        Set(ByVal value As DataTable)
            m_dtAcctTable = value.Copy
        End Set
    End Property
    Public Property ApplicationArea() As String
        Get
            Return m_sApplicationArea
        End Get
        Set(ByVal value As String)
            m_sApplicationArea = value
        End Set
    End Property
    Public Property Filter() As String
        Get
            Return m_sFilter
        End Get
        Set(ByVal value As String)
            m_sFilter = value
        End Set
    End Property
    Public Property ShowPrintDialog() As Boolean
        Get
            Return m_bDisplayPrintDialog
        End Get
        Set(ByVal value As Boolean)
            m_bDisplayPrintDialog = value
        End Set
    End Property
    ''' <summary>
    ''' Returns False only when the user cancels the dialog. An empty table prints nothing, yet
    ''' returns True because the flag starts True.
    ''' </summary>
    Function PrintAccounts() As Boolean
        Dim rptDocAccts As ReportDocument
        Dim dPrtDialog As New PrintDialog
        Dim dtReportTable As New DataTable
        Dim bItemPrinted As Boolean
        Dim iCopies As Integer
        bItemPrinted = True

        ' A blank area falls back to the translated accounting label and keeps it for later calls.
        If Trim(m_sApplicationArea) = String.Empty Then m_sApplicationArea = Translate.TranslatePhrase(Nothing, "sRep_ACCOUNTING")
        If m_dtAcctTable.Rows.Count > 0 Then
            rptDocAccts = ReportFactory.Get("CLRepOCLR", False, False)
            Try
                rptDocAccts.SetDataSource(m_dtAcctTable)

                rptDocAccts.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                rptDocAccts.SetParameterValue("StartDate", AccountingTimeStamp().ToShortDateString)
                rptDocAccts.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                rptDocAccts.SetParameterValue("ReportLocation", m_sApplicationArea)
                rptDocAccts.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
                dPrtDialog.Document = New PrintDocument()
                dPrtDialog.PrinterSettings = New PrinterSettings()

                ' With ShowPrintDialog set, the report targets the remembered printer. Otherwise
                ' it targets the system default printer from the fresh PrinterSettings and
                ' remembers that name.
                If m_bDisplayPrintDialog Then
                    rptDocAccts.PrintOptions.PrinterName = Trim(m_sPrinterName)
                Else
                    rptDocAccts.PrintOptions.PrinterName = dPrtDialog.PrinterSettings.PrinterName
                    m_sPrinterName = dPrtDialog.PrinterSettings.PrinterName
                End If

                ' Example: with ShowPrintDialog True on a new instance, the name is empty, so the
                ' dialog shows. Its choice is then reused without a dialog on the next call.
                If rptDocAccts.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then

                    If dPrtDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        iCopies = dPrtDialog.PrinterSettings.Copies
                        m_sPrinterName = dPrtDialog.PrinterSettings.PrinterName
                        rptDocAccts.PrintOptions.PrinterName = dPrtDialog.PrinterSettings.PrinterName
                        ' Prints pages 1 to 999, collated, using the dialog's copy count.
                        rptDocAccts.PrintToPrinter(iCopies, True, 1, 999)
                        bItemPrinted = True
                    Else
                        bItemPrinted = False
                    End If
                Else
                    rptDocAccts.PrintToPrinter(1, True, 1, 999)
                    bItemPrinted = True
                End If
            Finally
                ' This cleanup still runs when printing throws.
                rptDocAccts.Close()
                rptDocAccts.SetDataSource(Nothing)
            End Try

        End If
        Return bItemPrinted
    End Function
End Class
