' Produces the housekeeping time analysis. It combines the stay-over and check-out counts per room
' type for the chosen dates with the time usage setup, giving one output row per setup row, in
' minutes and in hours. TimeLines builds the table and RefreshReport hands it to the
' HSKPTimeAnalysis report with the header parameters. Like the supply analysis, it needs the
' services table keyed on room type ID for Rows.Find.
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business

''' <summary>
''' The time analysis: for the stays of a date range, the housekeeping time by room type (the
''' setup's minutes for a stay-over and for a check-out times the services), in minutes and
''' hours, shown on the report HSKPTimeAnalysis.
''' </summary>
Public Class frmHSKP_RepTimAna
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"

    Private m_rpt As ReportDocument

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub

    Private Sub frmHSKP_RepTimAna_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpStart.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpStart.Value = Utility.AccountingTimeStamp.Date
        ' The end date defaults to six days after the accounting date, a seven-day window.
        dtpEnd.Value = Utility.AccountingTimeStamp.Date.AddDays(6)
    End Sub

    ''' <summary>One line a room type of the time setup: its services, minutes and hours.</summary>
    Private Function TimeLines() As DataTable
        Dim dtServices As DataTable = ServicesByRoomType(dtpStart.Value.Date, dtpEnd.Value.Date)
        Dim dtTimes As DataTable = HSKP.HSKPSetup_TimeUsageDisplay()
        ' Clone takes only the setup's schema. Counts, minutes and hours are added as new columns.
        Dim dt As DataTable = dtTimes.Clone()
        dt.TableName = "HSKPTimeAnalysis"
        dt.Columns.Add("StayOvers", GetType(Integer))
        dt.Columns.Add("CheckOuts", GetType(Integer))
        dt.Columns.Add("Minutes", GetType(Decimal))
        dt.Columns.Add("Hours", GetType(Decimal))
        For Each drTime As DataRow In dtTimes.Rows
            ' Room types without services in the range keep their row, with every computed value
            ' at 0.
            Dim drServices As DataRow = dtServices.Rows.Find(CInt(drTime("RoomTypeID")))
            Dim iStayOvers As Integer = If(drServices Is Nothing, 0, CInt(drServices("StayOvers")))
            Dim iCheckOuts As Integer = If(drServices Is Nothing, 0, CInt(drServices("CheckOuts")))
            ' A null minute setting counts as 0. For example, 10 stay-overs × 20 plus 4 check-outs
            ' × 45 gives 380 minutes.
            Dim decMinutes As Decimal = iStayOvers * CDec(If(IsDBNull(drTime("MinForStayOver")), 0, drTime("MinForStayOver"))) +
                                        iCheckOuts * CDec(If(IsDBNull(drTime("MinForCO")), 0, drTime("MinForCO")))
            Dim drNew As DataRow = dt.NewRow()
            For Each col As DataColumn In dtTimes.Columns
                drNew(col.ColumnName) = drTime(col)
            Next
            drNew("StayOvers") = iStayOvers
            drNew("CheckOuts") = iCheckOuts
            drNew("Minutes") = decMinutes
            ' 380 / 60 gives 6.33 hours. Math.Round on a Decimal rounds a midpoint to even, so
            ' 367.5 minutes, which is 6.125 hours, shows as 6.12.
            drNew("Hours") = Math.Round(decMinutes / 60D, 2)
            dt.Rows.Add(drNew)
        Next
        Return dt
    End Function

    Private Sub RefreshReport()
        ' A reversed range leaves the viewer as it was.
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        m_rpt = ReportFactory.Get("HSKPTimeAnalysis", False, False)
        ' The lines are recomputed from the database on each refresh, so the viewer always
        ' reflects the current dates and setup.
        m_rpt.SetDataSource(TimeLines())
        m_rpt.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now())
        m_rpt.SetParameterValue("StartDate", dtpStart.Value.Date)
        m_rpt.SetParameterValue("EndDate", dtpEnd.Value.Date)
        m_rpt.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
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
