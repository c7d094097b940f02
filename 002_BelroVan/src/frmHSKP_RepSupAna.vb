' Produces the supply analysis. It combines the stay-over and check-out counts per room type for
' the chosen dates with the supply usage setup, and writes one output row per setup row.
' SupplyLines builds that table and RefreshReport feeds it to the HSKPSupplyAnalysis report with
' the header parameters. Rows.Find needs the services table to have a primary key on room type ID.
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business

''' <summary>
''' The supply analysis: for the stays of a date range, the supplies housekeeping uses, by item
''' and room type (the setup's numbers for a stay-over and for a check-out times the services),
''' shown on the report HSKPSupplyAnalysis.
''' </summary>
Public Class frmHSKP_RepSupAna
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"

    Private m_rpt As ReportDocument

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub

    Private Sub frmHSKP_RepSupAna_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpStart.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpStart.Value = Utility.AccountingTimeStamp.Date
        ' The default range runs from the accounting date through six days later, which is seven
        ' days counted inclusively.
        dtpEnd.Value = Utility.AccountingTimeStamp.Date.AddDays(6)
    End Sub

    ''' <summary>One line an item and room type of the supply setup: its services and the quantity used.</summary>
    Private Function SupplyLines() As DataTable
        Dim dtServices As DataTable = ServicesByRoomType(dtpStart.Value.Date, dtpEnd.Value.Date)
        Dim dtUsage As DataTable = HSKP.HSKPSetup_SupplyUsage()
        ' Clone copies only the setup's columns, not its rows. The three computed columns are
        ' appended after them.
        Dim dt As DataTable = dtUsage.Clone()
        dt.TableName = "HSKPSupplyAnalysis"
        dt.Columns.Add("StayOvers", GetType(Integer))
        dt.Columns.Add("CheckOuts", GetType(Integer))
        dt.Columns.Add("Quantity", GetType(Decimal))
        For Each drUsage As DataRow In dtUsage.Rows
            ' A room type with no services in the range still gets its row, with zero counts and
            ' zero quantity.
            Dim drServices As DataRow = dtServices.Rows.Find(CInt(drUsage("RoomTypeID")))
            Dim iStayOvers As Integer = If(drServices Is Nothing, 0, CInt(drServices("StayOvers")))
            Dim iCheckOuts As Integer = If(drServices Is Nothing, 0, CInt(drServices("CheckOuts")))
            Dim drNew As DataRow = dt.NewRow()
            For Each col As DataColumn In dtUsage.Columns
                ' Copies every setup column by name into the matching cloned column.
                drNew(col.ColumnName) = drUsage(col)
            Next
            drNew("StayOvers") = iStayOvers
            drNew("CheckOuts") = iCheckOuts
            ' A null setup number counts as 0. For example, 10 stay-overs × 2 plus 3 check-outs ×
            ' 4 gives 32.
            drNew("Quantity") = iStayOvers * CDec(If(IsDBNull(drUsage("NumberForStayOver")), 0, drUsage("NumberForStayOver"))) +
                                iCheckOuts * CDec(If(IsDBNull(drUsage("NumberForCO")), 0, drUsage("NumberForCO")))
            dt.Rows.Add(drNew)
        Next
        Return dt
    End Function

    Private Sub RefreshReport()
        ' An invalid range stops the refresh before any data is loaded.
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        m_rpt = ReportFactory.Get("HSKPSupplyAnalysis", False, False)
        ' The supply lines are rebuilt from the database on each refresh, so the current setup and
        ' dates are used.
        m_rpt.SetDataSource(SupplyLines())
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
