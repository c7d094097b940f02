' Builds a date-filtered copy of the housekeeping discrepancy rows and shows it on a Crystal
' report in the form's viewer. Load translates the form and presets the range to the week ending
' on the accounting date. Each Refresh click checks the range, rebuilds the table through
' Discrepancies, sets the report parameters and replaces m_rpt.
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business

''' <summary>
''' The room status discrepancy report: the discrepancies housekeeping recorded (the discrepancy
''' screen's rows: room, front desk and housekeeping statuses, comment, who reported it) posted
''' between two dates, shown on the report HSKPDiscrepancy.
''' </summary>
Public Class frmHSKP_RooStaDisRep
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"

    Private m_rpt As ReportDocument

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub

    Private Sub frmHSKP_RooStaDisRep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpStart.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        ' An accounting date of the 15th gives a range from the 8th to the 15th, eight days
        ' counted inclusively.
        dtpStart.Value = Utility.AccountingTimeStamp.Date.AddDays(-7)
        dtpEnd.Value = Utility.AccountingTimeStamp.Date
    End Sub

    ''' <summary>The recorded discrepancies of the date range, each with its room number.</summary>
    Private Function Discrepancies() As DataTable
        Dim dtAll As DataTable = HSKP.HSKPMaidDiscrep()
        ' Clone copies only the columns, not the rows, so the copy-by-name loop below always finds
        ' each source column.
        Dim dt As DataTable = dtAll.Clone()
        dt.TableName = "HSKPDiscrepancy"
        dt.Columns.Add("RoomNumber", GetType(String))
        Dim dtRooms As DataTable = HSKP.HSKPRooms()
        For Each dr As DataRow In dtAll.Rows
            ' A row with no posted date cannot be placed in any range, so it is skipped.
            If IsDBNull(dr("PostedDate")) Then Continue For
            Dim dPosted As Date = CDate(dr("PostedDate")).Date
            ' Both bounds are inclusive and times are dropped, so a row posted late on the end
            ' date is still kept.
            If dPosted < dtpStart.Value.Date OrElse dPosted > dtpEnd.Value.Date Then Continue For
            Dim drNew As DataRow = dt.NewRow()
            For Each col As DataColumn In dtAll.Columns
                drNew(col.ColumnName) = dr(col)
            Next
            Dim aRoom() As DataRow = dtRooms.Select("RoomID = " & CInt(dr("RoomID")))
            ' With no matching room the number is left empty; if several rooms match, the first
            ' one is used.
            drNew("RoomNumber") = If(aRoom.Length > 0, CStr(aRoom(0)("RoomNumber") & ""), "")
            dt.Rows.Add(drNew)
        Next
        Return dt
    End Function

    Private Sub RefreshReport()
        ' Equal dates pass and give a one-day report.
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        m_rpt = ReportFactory.Get("HSKPDiscrepancy", False, False)
        m_rpt.SetDataSource(Discrepancies())
        ' The hotel name and the current time are joined into one header string.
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
