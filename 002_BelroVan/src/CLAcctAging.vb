' Prints an account aging report from a table the caller supplies. The caller sets AcctTable and
' optionally ApplicationArea, AsOfDate and ShowPrintDialog, then calls PrintAccounts.
' PrintAccounts binds the stored copy of the table to the CLRepAging report, fills the header
' parameters and prints. A printer chosen in the dialog is kept in m_sPrinterName, so later calls
' on the same instance can print to it without asking.
Option Compare Text


Public Class CLAcctAging
        Private m_bDisplayPrintDialog As Boolean
        ''' <summary>
        ''' This field starts unset and has no setter. Only PrintAccounts fills it, either from the
        ''' default printer or from the dialog choice.
        ''' </summary>
        Private m_sPrinterName As String
        Private m_sFilter As String
        Private m_dAsOfDate As Date

#Region "Properties"

        Public Sub New()

        End Sub

        Private m_dtAcctTable As New DataTable
        ''' <summary>
        ''' Both Get and Set copy the table, so later changes to the caller's table don't reach the
        ''' report. The value set must not be Nothing, since Copy is called on it.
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

        ''' <summary>
        ''' The field starts False here, which sends output to the default printer and asks only
        ''' when no default exists.
        ''' </summary>
        Public Property ShowPrintDialog() As Boolean
            Get
                Return m_bDisplayPrintDialog
            End Get
            Set(ByVal Value As Boolean)
                m_bDisplayPrintDialog = Value
            End Set
        End Property

        Public Property AsOfDate() As Date
            Get
                Return m_dAsOfDate
            End Get
            Set(ByVal Value As Date)
                m_dAsOfDate = Value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns False only when the user cancels the printer dialog. An empty table prints
        ''' nothing and still returns True.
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
                rptDocument = BelroVan.Business.ReportFactory.Get("CLRepAging", False, False)
                Try

                    rptDocument.SetDataSource(m_dtAcctTable)
                    rptDocument.SetParameterValue("HotelName", BelroVan.Business.Utility.GetHotelName() & BelroVan.Business.Globals.VM_Date._Now())


                    ' An AsOfDate left at the Date default (midnight on 1/1/0001) falls back to
                    ' the accounting time stamp's date.
                    If m_dAsOfDate = #12:00:00 AM# OrElse Not IsDate(m_dAsOfDate) Then
                        rptDocument.SetParameterValue("StartDate", BelroVan.Business.Utility.AccountingTimeStamp().ToShortDateString)
                    Else
                        rptDocument.SetParameterValue("StartDate", m_dAsOfDate.ToShortDateString)
                    End If

                    rptDocument.SetParameterValue("Clerk", BelroVan.Business.Globals.VM_EmpLogIn.EmpLogIn)
                    rptDocument.SetParameterValue("ReportLocation", m_sApplicationArea)
                    rptDocument.SetParameterValue("CurrSymb", BelroVan.Business.Globals.VM_Format.CurrSymb(True))

                    PrintDlg.Document = New System.Drawing.Printing.PrintDocument
                    PrintDlg.PrinterSettings = New System.Drawing.Printing.PrinterSettings

                    ' With the dialog option on, the remembered printer is tried. On the first
                    ' call it is unset, its trimmed value is empty, and the dialog opens. After an
                    ' OK, the next call on this instance prints one copy there without asking.
                    If m_bDisplayPrintDialog = True Then
                        rptDocument.PrintOptions.PrinterName = Trim(m_sPrinterName)
                    Else
                        rptDocument.PrintOptions.PrinterName = PrintDlg.PrinterSettings.PrinterName
                        m_sPrinterName = PrintDlg.PrinterSettings.PrinterName
                    End If

                    If rptDocument.PrintOptions.PrinterName <> m_sPrinterName Or _
                       Trim(m_sPrinterName) = String.Empty Then
                        If PrintDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            m_sPrinterName = PrintDlg.PrinterSettings.PrinterName
                            Dim iCopies As Integer = PrintDlg.PrinterSettings.Copies
                            Dim sPrinter As String
                            sPrinter = PrintDlg.PrinterSettings.PrinterName
                            rptDocument.PrintOptions.PrinterName = sPrinter
                            ' Prints pages 1 through 999, collated, in the dialog's copy count.
                            rptDocument.PrintToPrinter(iCopies, True, 1, 999)
                            bReturn = True
                        Else
                            bReturn = False
                        End If
                    Else
                        rptDocument.PrintToPrinter(1, True, 1, 999)
                        bReturn = True
                    End If

                Finally
                    rptDocument.Close()
                    rptDocument.SetDataSource(Nothing)
                End Try
            End If

            Return bReturn

        End Function

#End Region

    End Class
