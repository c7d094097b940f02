' Exports accounting sales and history reports to files through Crystal Reports. Callers set
' ReportDate, ExportDirectory, ExportFileName and ReportFormat first. Each of the three daily
' methods fetches one day of sales grouped a different way, binds it to the shared
' AccNADRSalesHistory layout under its own title, and writes the configured file in the chosen
' format. Print_4_EOY_Reports instead loads a period history for one of four account kinds into
' SAMRepHistory and writes a PDF named from the report name and the accounting date. When the
' fetched table has no rows, no file is written.
Option Compare Text
Imports System.Windows.Forms
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business

Public Class clAuditReports
    Private m_eFormat As eReportFormat
    Private m_sExportDirectory As String
    Private m_sExportFileName As String
    Private m_dReportDate As Date
    Public Enum eReportFormat
        PDF
        MSWORD
        EXCEL
    End Enum

    ''' <summary>
    ''' The property is declared without a type, so it is Object. Values outside the three enum
    ''' members are accepted and then match no export case.
    ''' </summary>
    Public Property ReportFormat()
        Get
            Return m_eFormat
        End Get
        Set(ByVal Value)
            m_eFormat = Value
        End Set
    End Property
    ''' <summary>
    ''' The daily exports add a backslash after this directory, but Print_4_EOY_Reports does not.
    ''' For that method the value must already end in a separator.
    ''' </summary>
    Public Property ExportDirectory()
        Get
            Return m_sExportDirectory
        End Get
        Set(ByVal Value)
            m_sExportDirectory = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the three daily exports use this name. Running more than one of them with the same name
    ''' overwrites the earlier file.
    ''' </summary>
    Public Property ExportFileName()
        Get
            Return m_sExportFileName
        End Get
        Set(ByVal Value)
            m_sExportFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' This value supplies both StartDate and EndDate, so each report covers just this one day.
    ''' Print_4_EOY_Reports uses it only for those header parameters.
    ''' </summary>
    Public Property ReportDate() As Date
        Get
            Return m_dReportDate
        End Get
        Set(ByVal value As Date)
            m_dReportDate = value
        End Set
    End Property
    ''' <summary>
    ''' Exports sales for ReportDate grouped by market segment. The second argument, 1, passed to
    ''' the Reports query is the same in all three daily methods.
    ''' </summary>
    Sub PrintMarketSegment()
        Dim rptDoc As ReportDocument
        Dim dsRep As New DataTable
        Dim dtReportTable As New DataTable
        Dim sExportFileName As String
        Dim sDate As String

        dsRep = Reports.DailyReportSalesMktSeg(m_dReportDate, 1)

        If dsRep.Rows.Count > 0 Then
            ' All three daily reports use this one layout. Only the data source and the Title
            ' parameter differ.
            rptDoc = ReportFactory.Get("AccNADRSalesHistory", False, False)
            Try
                rptDoc.SetDataSource(dsRep)
                ' The header shows the hotel name with VM_Date._Now appended directly after it.
                rptDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                rptDoc.SetParameterValue("StartDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("EndDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                rptDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                rptDoc.SetParameterValue("Title", Translate.Translate_sStr("Market Segment Report", False))
                rptDoc.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))

                Dim sMonth As String = m_dReportDate.Month
                Dim sDay As String = m_dReportDate.Day
                Dim sYear As String = m_dReportDate.Year
                sDate = sMonth & sDay & sYear

                sExportFileName = m_sExportDirectory & "\" & m_sExportFileName
                ' There is no Case Else. A format value outside PDF, MSWORD and EXCEL leaves the
                ' report unexported, while the Finally cleanup still runs.
                Select Case m_eFormat
                    Case eReportFormat.PDF
                        rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sExportFileName)
                    Case eReportFormat.MSWORD
                        rptDoc.ExportToDisk(ExportFormatType.WordForWindows, sExportFileName)
                    Case eReportFormat.EXCEL
                        rptDoc.ExportToDisk(ExportFormatType.Excel, sExportFileName)

                End Select
            Finally
                ' Close and Dispose run even when a parameter or export call throws. A failure in
                ' ReportFactory.Get happens before the Try, so it skips this block.
                rptDoc.Close()
                rptDoc.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as PrintMarketSegment, with rows grouped by reason for stay and
    ''' written to the same configured file name.
    ''' </summary>
    Sub PrintReasonForStay()
        Dim rptDoc As ReportDocument
        Dim dsRep As New DataTable
        Dim dtReportTable As New DataTable
        Dim sExportFileName As String
        Dim sDate As String

        dsRep = Reports.DailyReportSalesReasonForStay(m_dReportDate, 1)

        If dsRep.Rows.Count > 0 Then
            rptDoc = ReportFactory.Get("AccNADRSalesHistory", False, False)
            Try
                rptDoc.SetDataSource(dsRep)
                rptDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                rptDoc.SetParameterValue("StartDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("EndDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                rptDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                rptDoc.SetParameterValue("Title", Translate.Translate_sStr("Reason For Stay Report", False))
                rptDoc.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))

                Dim sMonth As String = m_dReportDate.Month
                Dim sDay As String = m_dReportDate.Day
                Dim sYear As String = m_dReportDate.Year
                sDate = sMonth & sDay & sYear

                sExportFileName = m_sExportDirectory & "\" & m_sExportFileName
                Select Case m_eFormat
                    Case eReportFormat.PDF
                        rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sExportFileName)
                    Case eReportFormat.MSWORD
                        rptDoc.ExportToDisk(ExportFormatType.WordForWindows, sExportFileName)
                    Case eReportFormat.EXCEL
                        rptDoc.ExportToDisk(ExportFormatType.Excel, sExportFileName)

                End Select
            Finally
                rptDoc.Close()
                rptDoc.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as PrintMarketSegment, with rows grouped by referral. The title reads
    ''' Referral Code Report.
    ''' </summary>
    Sub PrintReferralMethod()
        Dim rptDoc As ReportDocument
        Dim dsRep As New DataTable
        Dim dtReportTable As New DataTable
        Dim sExportFileName As String
        Dim sDate As String

        dsRep = Reports.DailyReportSalesReferral(m_dReportDate, 1)

        If dsRep.Rows.Count > 0 Then
            rptDoc = ReportFactory.Get("AccNADRSalesHistory", False, False)
            Try
                rptDoc.SetDataSource(dsRep)
                rptDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                rptDoc.SetParameterValue("StartDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("EndDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                rptDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                rptDoc.SetParameterValue("Title", Translate.Translate_sStr("Referral Code Report", False))
                rptDoc.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))

                Dim sMonth As String = m_dReportDate.Month
                Dim sDay As String = m_dReportDate.Day
                Dim sYear As String = m_dReportDate.Year
                sDate = sMonth & sDay & sYear

                sExportFileName = m_sExportDirectory & "\" & m_sExportFileName
                Select Case m_eFormat
                    Case eReportFormat.PDF
                        rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sExportFileName)
                    Case eReportFormat.MSWORD
                        rptDoc.ExportToDisk(ExportFormatType.WordForWindows, sExportFileName)
                    Case eReportFormat.EXCEL
                        rptDoc.ExportToDisk(ExportFormatType.Excel, sExportFileName)

                End Select
            Finally
                rptDoc.Close()
                rptDoc.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' sRepName picks one of four history kinds. Option Compare Text makes the Select Case match
    ''' case-insensitive, so "source" behaves like "SOURCE".
    ''' </summary>
    Sub Print_4_EOY_Reports(ByVal sRepName As String)
        Dim rptDoc As ReportDocument
        Dim dsRep As New DataTable
        Dim sExportFileName As String
        Dim iNumberAcctPeriods As Integer = 12
        Dim sAcctID As String
        Dim sAcctDesc As String
        Dim sTitle As String
        Dim bDateDefined As Boolean = False
        Dim iTaxID As Integer

        ' The first row of the system parameters sets the period count, replacing the default of
        ' 12. The parameters are fetched a second time for the tax flag.
        iNumberAcctPeriods = CInt(Business.Management.GetSystemParam().Tables(0).Rows(0).Item("NumberAcctPeriods"))
        ' Tax-inclusive systems pass 0 as the tax argument of the history query; all others pass
        ' 1.
        If CBool(Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxInclusive")) Then iTaxID = 0 Else iTaxID = 1
        ' Each case passes its own type code, 0 to 3, and sets the ID and Desc captions and the
        ' title. An unmatched name leaves dsRep as the empty table created above. Nothing is then
        ' exported, and the unset captions are never read.
        Select Case sRepName
            Case "SOURCE"
                sAcctID = "ACCT"
                sAcctDesc = "NAME"
                sTitle = Translate.Translate_sStr("Company History", False)
                dsRep = Reports.GetHistoryReports(iNumberAcctPeriods, 0, bDateDefined, "", iTaxID)
            Case "TRAVELAGENT"
                sAcctID = "IATA"
                sAcctDesc = "Agency"
                sTitle = Translate.Translate_sStr("Travel Agent History", False)
                dsRep = Reports.GetHistoryReports(iNumberAcctPeriods, 1, bDateDefined, "", iTaxID)
            Case "CITYLEDGER"
                sAcctID = "Acct"
                sAcctDesc = "Company"
                sTitle = Translate.Translate_sStr("City Ledger History", False)
                dsRep = Reports.GetHistoryReports(iNumberAcctPeriods, 2, bDateDefined, "", iTaxID)
            Case "DISCOUNTCODE"
                sAcctID = "Discount"
                sAcctDesc = "Desc"
                sTitle = Translate.Translate_sStr("Discount Code History", False)
                dsRep = Reports.GetHistoryReports(iNumberAcctPeriods, 3, bDateDefined, "", iTaxID)

        End Select

        If dsRep.Rows.Count > 0 Then
            ' A single history layout serves all four kinds; the ID and Desc parameters relabel
            ' its columns.
            rptDoc = ReportFactory.Get("SAMRepHistory", False, False)
            Try
                rptDoc.SetDataSource(dsRep)
                rptDoc.SetParameterValue("HotelName", GetHotelName() & VM_Date._Now)
                rptDoc.SetParameterValue("StartDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("EndDate", m_dReportDate.ToShortDateString)
                rptDoc.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                rptDoc.SetParameterValue("ReportLocation", Translate.Translate_sStr("ACCOUNTING", False))
                rptDoc.SetParameterValue("Title", sTitle)
                rptDoc.SetParameterValue("ID", sAcctID)
                rptDoc.SetParameterValue("Desc", sAcctDesc)
                rptDoc.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))

                ' The file date comes from AccountingTimeStamp, not ReportDate. It is formatted as
                ' two-digit month, two-digit day and four-digit year, so month 3, day 5 gives 0305
                ' followed by the year.
                Dim sDate2 = Format(AccountingTimeStamp(), "MMddyyyy")

                ' The name is the directory, then sRepName, then that date, then .pdf, with no
                ' separator added. Running twice on one accounting day overwrites the file.
                sExportFileName = m_sExportDirectory & sRepName & sDate2 & ".pdf"

                ' The output is always PDF, whatever ReportFormat holds.
                rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sExportFileName)

            Finally
                rptDoc.Close()
                rptDoc.Dispose()
            End Try
        End If

    End Sub
End Class
