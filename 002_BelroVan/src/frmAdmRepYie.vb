' Shows the rate tier history for a range of nights as a report. On load the range is set to the
' 30 days ending on the accounting date. Refresh validates the range, queries the rows, passes
' them and the header values to the report, and shows it in the viewer.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals

''' <summary>
''' The yield management history report: the rate tier changes made for the nights between two
''' dates (when, the tier recommended, the tier and rate applied, by whom), shown on the report
''' ManRepYie. Opened from management and, with SalesAndMarketingReport, from sales and marketing.
''' </summary>
Public Class frmAdmRepYie
    Inherits System.Windows.Forms.Form
    Public m_sMsg_Yield_Management_History As String = "Yield Management History"
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"

    ''' <summary>
    ''' Both sides are converted to date, so a row late on the end date still counts. The LEFT JOIN
    ''' keeps rows with no matching employee, and their login shows as an empty string.
    ''' </summary>
    Private Const YIELD_SQL As String =
        "SELECT h.ProjectedDate, h.RateTieringHistoryDateTime, h.TierLevelRecommendation, h.NewTier, h.NewTierRate, h.AppliedType, h.AppliedStatus, " &
        "ISNULL(e.EmpLogIn, '') AS EmpLogIn FROM RevMgmtRateTierHistory h LEFT JOIN SecEmployee e ON e.EmployeeID = h.EmployeeID " &
        "WHERE CONVERT(date, h.ProjectedDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) ORDER BY h.ProjectedDate, h.RateTieringHistoryDateTime"

    Private m_rpt As ReportDocument
    ''' <summary>
    ''' The value comes from SalesAndMarketingReport. It only chooses the ReportLocation text.
    ''' </summary>
    Private m_iCalledFromSAM As Boolean

    Public Property SalesAndMarketingReport() As Boolean
        Get
            Return m_iCalledFromSAM
        End Get
        Set(ByVal Value As Boolean)
            m_iCalledFromSAM = Value
        End Set
    End Property

    Private Sub frmAdmRepYie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        dtpStart.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.Value = Business.Utility.AccountingTimeStamp.Date
        ' The start is derived from the end, so the end is set first. With both days included, the
        ' default range covers 31 nights.
        dtpStart.Value = dtpEnd.Value.AddDays(-30)
    End Sub

    Private Sub RefreshReport()
        ' Only the dates are compared, so equal dates are valid and give one night.
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(YIELD_SQL,
            {New SqlParameter("@S", dtpStart.Value.Date), New SqlParameter("@E", dtpEnd.Value.Date)}, "YieldHistory")
        ' A new report is built on every refresh and replaces the one held in m_rpt.
        m_rpt = Business.ReportFactory.Get("ManRepYie", False, False)
        m_rpt.SetDataSource(dt)
        m_rpt.SetParameterValue("HotelName", Business.Utility.GetHotelName() & VM_Date._Now)
        m_rpt.SetParameterValue("StartDate", dtpStart.Value.Date)
        m_rpt.SetParameterValue("EndDate", dtpEnd.Value.Date)
        m_rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
        ' The report names the module it was printed from.
        m_rpt.SetParameterValue("ReportLocation", If(m_iCalledFromSAM, "Sales and Marketing", "Management") & " - " & m_sMsg_Yield_Management_History)
        m_rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True
        m_CrystalViewer.ShowFirstPage()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshReport()
    End Sub

End Class
