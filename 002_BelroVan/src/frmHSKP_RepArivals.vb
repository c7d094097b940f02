' Builds housekeeping's arrivals report. The constructor sets the culture before Load translates
' the form and puts both dates on the accounting date. Nothing is shown until the refresh button
' is clicked. RefreshReport checks the range, runs one parameterized query, binds the result to
' the report from ReportFactory, sets its header parameters and shows it in the viewer.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business

''' <summary>
''' Housekeeping's arrivals report: the reservations (guaranteed, on hold or already in) arriving
''' between two dates with their room, its clean status, room type, guests and the housekeeping
''' instructions, shown on the report HSKPArrivals.
''' </summary>
Public Class frmHSKP_RepArivals
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"

    ''' <summary>
    ''' The LEFT JOINs keep a reservation even if it has no room, type, guest or status, and ISNULL
    ''' turns those gaps into ''. HskpStatus values 1 to 4 become one letter each and any other
    ''' value becomes blank. The guest name is "Last, First", or only the last name when the first
    ''' is empty. CONVERT(date) drops the time, so both ends count as whole days: start = end =
    ''' today lists today's arrivals.
    ''' </summary>
    Private Const ARRIVALS_SQL As String =
        "SELECT r.ResID, r.ArrivalDate, r.DepartureDate, ISNULL(rm.RoomNumber, '') AS Room, " &
        "CASE rm.HskpStatus WHEN 1 THEN 'C' WHEN 2 THEN 'D' WHEN 3 THEN 'I' WHEN 4 THEN 'O' ELSE '' END AS CleanStatus, " &
        "ISNULL(t.RoomType, '') AS RoomType, CASE WHEN ISNULL(g.FirstName, '') = '' THEN ISNULL(g.LastName, '') ELSE ISNULL(g.LastName, '') + ', ' + g.FirstName END AS GuestName, " &
        "r.Adults, r.Kids, ISNULL(r.HSKPInstructions, '') AS HSKPInstructions, ISNULL(s.Description, '') AS Status " &
        "FROM Reservation r LEFT JOIN Room rm ON rm.RoomID = r.RoomID LEFT JOIN RoomTypeConfig t ON t.RoomTypeID = r.RoomTypeID " &
        "LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID LEFT JOIN ResStatus s ON s.ResStatusID = r.ResStatusID " &
        "WHERE r.ResStatusID IN (@In, @Gtd, @Hold) AND CONVERT(date, r.ArrivalDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) ORDER BY r.ArrivalDate, rm.RoomNumber"

    ''' <summary>
    ''' Replaced on every refresh with a fresh report from ReportFactory.
    ''' </summary>
    Private m_rpt As ReportDocument

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub

    Private Sub frmHSKP_RepArivals_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpStart.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpStart.Value = Utility.AccountingTimeStamp.Date
        dtpEnd.Value = Utility.AccountingTimeStamp.Date
    End Sub

    Private Sub RefreshReport()
        ' An end date before the start date stops the refresh, and the viewer keeps what it showed
        ' before.
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The three status IDs come from the ReservationStatus enum, so the SQL holds no status
        ' numbers. The table takes the report's name, HSKPArrivals.
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(ARRIVALS_SQL,
            {New SqlParameter("@In", CInt(ReservationStatus.CheckedIn)), New SqlParameter("@Gtd", CInt(ReservationStatus.Guaranteed)),
             New SqlParameter("@Hold", CInt(ReservationStatus.Hold)), New SqlParameter("@S", dtpStart.Value.Date), New SqlParameter("@E", dtpEnd.Value.Date)}, "HSKPArrivals")

        m_rpt = ReportFactory.Get("HSKPArrivals", False, False)
        m_rpt.SetDataSource(dt)
        ' The header parameter carries the hotel name followed by the current date and time.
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
