' Prints the daily operator cash-out report for one date, with a transaction-summary subreport and
' a totals subreport. The caller sets ReportDate and any operator, account type, category and
' account code filters with their descriptions, then calls RefreshReport. RefreshReport runs
' ConstructFilter to build a WHERE clause in m_sSQL, loads three tables and binds them to the main
' report and its subreports. It then sets each report's parameters and prints. The Italian layout
' is chosen by a country check made when the instance is created.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class CashOutReport

    Private m_ReportDate As Date
    Private m_iOperatorID As Integer
    Private m_iAcctTypeID As Integer
    Private m_iCategory As Integer
    Private m_iAcctCodeID As Integer
    Private m_sOperatorDesc As String
    Private m_sAcctTypeDesc As String
    Private m_sCategoryDesc As String
    Private m_sAcctCodeDesc As String
    Private m_sOperatorIDs As String

    Private m_dtPrimary As New DataTable
    Private m_dtSubReportTotals As New DataTable
    Private m_dtSummaryOne As New DataTable

    Private m_sExportPath As String
    Private m_bDisplayPrintDialog As Boolean = True

    ''' <summary>
    ''' Holds the report built by the latest RefreshReport call. It is replaced on each call and is
    ''' not closed here.
    ''' </summary>
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' Holds the WHERE clause built by ConstructFilter, or an empty string when no filter applies.
    ''' The primary and summary queries both receive it.
    ''' </summary>
    Private m_sSQL As String
    Private m_sPrinterName As String
    ''' <summary>
    ''' Evaluated once per instance, this picks the report layout and fills the IsItaly parameter.
    ''' </summary>
    Private isItalyLocal As Boolean = BelroVan.Business.Globals.Country.IsItalyLocal()

    Property ReportDate() As Date
        Get
            Return m_ReportDate
        End Get
        Set(ByVal Value As Date)
            m_ReportDate = Value
        End Set
    End Property

    Property ShowPrintDialog() As Boolean
        Get
            Return m_bDisplayPrintDialog
        End Get
        Set(ByVal Value As Boolean)
            m_bDisplayPrintDialog = Value
        End Set
    End Property

    Property OperatorID() As Integer
        Get
            Return m_iOperatorID
        End Get
        Set(ByVal Value As Integer)
            m_iOperatorID = Value
        End Set
    End Property

    Property OperatorIDs() As String
        Get
            Return m_sOperatorIDs
        End Get
        Set(ByVal Value As String)
            m_sOperatorIDs = Value
            ' A value of "0" (after trimming) is stored as empty, which means no operator list, so
            ' ConstructFilter falls back to OperatorID.
            If Trim(m_sOperatorIDs) = "0" Then
                m_sOperatorIDs = ""
            End If
        End Set
    End Property


    Property OperatorDesc() As String
        Get
            Return m_sOperatorDesc
        End Get
        Set(ByVal Value As String)
            m_sOperatorDesc = Value
        End Set
    End Property

    Property AcctTypeID() As Integer
        Get
            Return m_iAcctTypeID
        End Get
        Set(ByVal Value As Integer)
            m_iAcctTypeID = Value
        End Set
    End Property

    Property AcctTypeDesc() As String
        Get
            Return m_sAcctTypeDesc
        End Get
        Set(ByVal Value As String)
            m_sAcctTypeDesc = Value
        End Set
    End Property

    Property CategoryID() As Integer
        Get
            Return m_iCategory
        End Get
        Set(ByVal Value As Integer)
            m_iCategory = Value
        End Set
    End Property

    Property CategoryDesc() As String
        Get
            Return m_sCategoryDesc
        End Get
        Set(ByVal Value As String)
            m_sCategoryDesc = Value
        End Set
    End Property

    Property AcctCodeID() As Integer
        Get
            Return m_iAcctCodeID
        End Get
        Set(ByVal Value As Integer)
            m_iAcctCodeID = Value
        End Set
    End Property

    Property AcctCodeDesc() As String
        Get
            Return m_sAcctCodeDesc
        End Get
        Set(ByVal Value As String)
            m_sAcctCodeDesc = Value
        End Set
    End Property

    ''' <summary>
    ''' An operator list wins over a single OperatorID, and an account type wins over category and
    ''' account code, which combine with AND. Each list entry goes through Val, so "3, 7" becomes
    ''' "3,7" and a non-numeric entry becomes 0. With OperatorID 5, category 2 and code 9, the
    ''' clause is roughly WHERE (OperatorID = 5) AND (CategoryID = 2) AND AcctCodeID = 9.
    ''' </summary>
    Private Sub ConstructFilter()
        Dim strConj As String

        m_sSQL = String.Empty
        strConj = String.Empty

        ' An unset list is Nothing, which VB compares equal to an empty string, so it takes the
        ' single-operator branch.
        If m_sOperatorIDs <> "" Then
            Dim sSafeIDs As String = String.Join(",", m_sOperatorIDs.Split(","c).Select(Function(sID) CStr(Val(sID))))
            m_sSQL = m_sSQL & strConj & " (OperatorID In (" & sSafeIDs & ")) "
            strConj = " AND "
        Else
            If m_iOperatorID > 0 Then
                m_sSQL = m_sSQL & strConj & " (OperatorID = " & m_iOperatorID & " ) "
                strConj = " AND "
            End If
        End If

        ' IDs of zero or below are treated as no filter.
        If m_iAcctTypeID > 0 Then
            m_sSQL = m_sSQL & strConj & " (AcctTypeID = " & m_iAcctTypeID & " ) "
        Else
            If m_iCategory > 0 Then
                m_sSQL = m_sSQL & strConj & " (CategoryID = " & m_iCategory & " ) "
                strConj = " AND "
            End If
            If m_iAcctCodeID > 0 Then
                m_sSQL = m_sSQL & strConj & " AcctCodeID = " & m_iAcctCodeID & " "
            End If
        End If

        If m_sSQL <> String.Empty Then
            m_sSQL = " WHERE " & m_sSQL
        End If

    End Sub

    ''' <summary>
    ''' Builds the filter, loads and binds all three tables, sets the parameters and prints in one
    ''' call, so every filter property must be set first.
    ''' </summary>
    Public Sub RefreshReport()

        Dim objPrintDialog As New PrintDialog
        Dim dsrptParameter As New ParameterDiscreteValue
        Dim dsrptParameters As New ParameterValues
        Dim rptParams As New ParameterFields
        Dim sFilter As String
        Dim sReportName As String

        ConstructFilter()

        ' The primary and summary tables share the date and the built WHERE clause.
        m_dtPrimary = BelroVan.Business.Reports.DailyReportOperatorCashOut(m_ReportDate, m_sSQL)
        sReportName = If(isItalyLocal, "AccNADRCashOut_Italy", "AccNADRCashOut")
        m_rpt = BelroVan.Business.ReportFactory.Get(sReportName, False, False)

        ' Unset descriptions leave their labels blank in this text, which appears on both the main
        ' report and the summary subreport.
        sFilter = "Operator: " & m_sOperatorDesc & "  AccountType: " & m_sAcctTypeDesc & "  Category: " & m_sCategoryDesc & "  AcctCode: " & m_sAcctCodeDesc & " "

        m_rpt.SetDataSource(m_dtPrimary)

        m_dtSummaryOne = BelroVan.Business.Reports.DailyReportOperatorTransSummary(m_ReportDate, m_sSQL)
        ' The subreport name must match one inside the chosen report layout.
        m_rpt.OpenSubreport("AccNADRCashOutSum.rpt").SetDataSource(m_dtSummaryOne)

        ' The totals subreport gets the operator list as set, not m_sSQL. The single OperatorID,
        ' account type, category and account code therefore don't narrow it.
        m_dtSubReportTotals = BelroVan.Business.Reports.DailyReportOperatorCashOutTotals(m_ReportDate, m_sOperatorIDs)
        m_rpt.OpenSubreport("AccNADRCashOutSumTotals.rpt").SetDataSource(m_dtSubReportTotals)

        m_rpt.SetParameterValue("DateFormat", BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "AccNADRCashOutSumTotals.rpt")
        m_rpt.SetParameterValue("CurrSymb", BelroVan.Business.Globals.VM_Format.CurrSymb(True), "AccNADRCashOutSumTotals.rpt")

        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "IsItaly", isItalyLocal, "")
        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "HotelName", BelroVan.Business.Utility.GetHotelName() & " " & BelroVan.Business.Globals.VM_Date._Now(), "")
        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "StartDate", m_ReportDate.ToShortDateString, "")
        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "EndDate", m_ReportDate.ToShortDateString, "")
        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "Clerk", BelroVan.Business.Globals.VM_EmpLogIn.EmpLogIn, "")
        ' The main report's location is this phrase when it is non-empty, otherwise the translated
        ' ACCOUNTING string. The summary subreport always uses the ACCOUNTING string.
        Dim sReportLocation As String = BelroVan.Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_ACCOUNTING")
        If Len(sReportLocation) > 0 Then
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "ReportLocation", sReportLocation, "")
        Else
            BelroVan.Business.Reports.SetParamFieldValue(rptParams, "ReportLocation", BelroVan.Business.Globals.Translate.Translate_sStr("ACCOUNTING", False), "")
        End If

        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "DateFormat", BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat, "")
        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "CurrSymb", BelroVan.Business.Globals.VM_Format.CurrSymb(True), "")
        BelroVan.Business.Reports.SetParamFieldValue(rptParams, "Filter", sFilter, "")
        ' Main-report parameters take effect only here, while the subreport parameters below are
        ' set directly by subreport name.
        BelroVan.Business.Reports.SetParametersForMainReport(m_rpt, rptParams, "")

        m_rpt.SetParameterValue("Clerk", BelroVan.Business.Globals.VM_EmpLogIn.EmpLogIn, "AccNADRCashOutSum.rpt")
        m_rpt.SetParameterValue("StartDate", m_ReportDate.ToShortDateString, "AccNADRCashOutSum.rpt")
        m_rpt.SetParameterValue("EndDate", m_ReportDate.ToShortDateString, "AccNADRCashOutSum.rpt")
        m_rpt.SetParameterValue("HotelName", BelroVan.Business.Utility.GetHotelName() & " " & BelroVan.Business.Globals.VM_Date._Now(), "AccNADRCashOutSum.rpt")
        m_rpt.SetParameterValue("ReportLocation", BelroVan.Business.Globals.Translate.Translate_sStr("ACCOUNTING", False), "AccNADRCashOutSum.rpt")
        m_rpt.SetParameterValue("Filter", sFilter, "AccNADRCashOutSum.rpt")
        m_rpt.SetParameterValue("CurrSymb", BelroVan.Business.Globals.VM_Format.CurrSymb(True), "AccNADRCashOutSum.rpt")

        objPrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        objPrintDialog.Document = New System.Drawing.Printing.PrintDocument

        If m_bDisplayPrintDialog = True Then
            m_rpt.PrintOptions.PrinterName = Trim(m_sPrinterName)
        Else
            m_rpt.PrintOptions.PrinterName = objPrintDialog.PrinterSettings.PrinterName
            m_sPrinterName = objPrintDialog.PrinterSettings.PrinterName
        End If

        ' The dialog choice is not stored in m_sPrinterName here. With the dialog option on, each
        ' call therefore opens the dialog, and cancelling prints nothing.
        If m_rpt.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
            If objPrintDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim intCopies As Integer
                Dim sPrinter As String
                intCopies = objPrintDialog.PrinterSettings.Copies
                sPrinter = objPrintDialog.PrinterSettings.PrinterName
                m_rpt.PrintOptions.PrinterName = sPrinter
                m_rpt.PrintToPrinter(intCopies, True, 1, 999)
            End If
        Else
            ' This path prints one uncollated copy of pages 1 through 999. The dialog path prints
            ' the chosen copy count, collated.
            m_rpt.PrintToPrinter(1, False, 1, 999)
        End If

    End Sub

End Class
