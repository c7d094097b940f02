' Shows the revenue lines of the owner room in gOwnerRoomID that fall within a chosen date range,
' with totals for nights, revenue, fee and owner amount. On load the range defaults to the current
' accounting period, or, when no period is returned, to the first of the month through the
' accounting day. LoadRevenue then checks the range, queries, binds and totals, and Refresh
' repeats it for the dates picked. A double-click raises LoadCashDtl with the selected line's
' folio as a closed cash folio.
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Controls

''' <summary>
''' The room revenue of the owner room gOwnerRoomID between two dates (the current accounting
''' period by default): each stay's nights, revenue, fee and owner amount, with the totals. A
''' double-click opens the stay's cash folio (LoadCashDtl).
''' </summary>
Public Class frmAccOwn_OwnRev

    ''' <summary>
    ''' Handlers get this form as sender and the folio to open in the event arguments.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)
    Public Event LoadCashDtl As LoadCashDetail

    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    Public m_sMsg_DATE As String = "DATE"
    Public m_sMsg_CONF_Num As String = "CONF #"
    Public m_sMsg_ARRIVAL As String = "ARRIVAL"
    Public m_sMsg_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_GUEST As String = "GUEST"
    Public m_sMsg_NIGHTS As String = "NIGHTS"
    Public m_sMsg_REVENUE As String = "REVENUE"
    Public m_sMsg_FEE As String = "FEE"
    Public m_sMsg_AMOUNT As String = "AMOUNT"
    Public m_sMsg_TOTAL As String = "TOTAL"
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"

    ' The folio ID is the last column (9), hidden; the double-click reads it.
    Private Const REVENUE_SQL As String =
        "SELECT H.DetailDate, H.ConfNumber, H.ArrivalDate, H.DepartureDate, H.GuestName, H.Nights, H.RoomRevenue, H.FeeAmount, H.Amount, " &
        "ISNULL(H.CashTransLogID, 0) AS FolioID FROM OwnerHistoryDetail H " &
        "WHERE H.RoomNumber = (SELECT RoomNumber FROM Room WHERE RoomID = @R) AND H.RoomRevenue <> 0 " &
        "AND CONVERT(date, H.DetailDate) BETWEEN CONVERT(date, @S) AND CONVERT(date, @E) ORDER BY H.DetailDate"

    Private Sub frmAccOwn_OwnRev_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpFrom.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpTo.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        Dim dtPeriod As DataTable = TravelAgent.GetCurrentAcctPD()
        ' Only the first row of the period table is read.
        If dtPeriod.Rows.Count > 0 Then
            dtpFrom.Value = CDate(dtPeriod.Rows(0)("StartDate"))
            dtpTo.Value = CDate(dtPeriod.Rows(0)("EndDate"))
        Else
            ' Fallback example: an accounting day in the middle of a month gives a range from that
            ' month's first day to that day.
            dtpTo.Value = Utility.AccountingTimeStamp.Date
            dtpFrom.Value = New Date(dtpTo.Value.Year, dtpTo.Value.Month, 1)
        End If
        ' Runs after both pickers are set, so the first query already uses the default range.
        LoadRevenue()
    End Sub

    Private Sub LoadRevenue()
        ' Compares dates only, so the same day at both ends is a valid one-day range. A reversed
        ' range shows a message and leaves the grid and totals as they were.
        If dtpTo.Value.Date < dtpFrom.Value.Date Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        ' Both ends are passed without time and the query compares them inclusively, so lines on
        ' the last day are included. Lines with zero revenue are not returned.
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(REVENUE_SQL,
            {New SqlParameter("@R", gOwnerRoomID), New SqlParameter("@S", dtpFrom.Value.Date), New SqlParameter("@E", dtpTo.Value.Date)}, "OwnerRevenue")
        grdRevenue.DataSource = dt
        SetupHistoryGrid(grdRevenue, {m_sMsg_DATE, m_sMsg_CONF_Num, m_sMsg_ARRIVAL, m_sMsg_DEPARTURE, m_sMsg_GUEST, m_sMsg_NIGHTS, m_sMsg_REVENUE, m_sMsg_FEE, m_sMsg_AMOUNT},
                         {0, 2, 3}, {6, 7, 8})
        ' Declared inside LoadRevenue, so each refresh starts the sums from 0. A null value adds
        ' 0, and the sums come from the query's table, so every returned row is counted.
        Dim iNights As Integer = 0
        Dim decRevenue, decFee, decAmount As Decimal
        For Each dr As DataRow In dt.Rows
            iNights += CInt(If(IsDBNull(dr("Nights")), 0, dr("Nights")))
            decRevenue += CDec(If(IsDBNull(dr("RoomRevenue")), 0, dr("RoomRevenue")))
            decFee += CDec(If(IsDBNull(dr("FeeAmount")), 0, dr("FeeAmount")))
            decAmount += CDec(If(IsDBNull(dr("Amount")), 0, dr("Amount")))
        Next
        ' Example: two lines of 2 and 3 nights show NIGHTS 5, and each money total is formatted as
        ' currency.
        lblTotals.Text = m_sMsg_TOTAL & ":  " & m_sMsg_NIGHTS & " " & iNights & "   " & m_sMsg_REVENUE & " " & Format(decRevenue, "C") &
                         "   " & m_sMsg_FEE & " " & Format(decFee, "C") & "   " & m_sMsg_AMOUNT & " " & Format(decAmount, "C")
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadRevenue()
    End Sub

    Private Sub grdRevenue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRevenue.DoubleClick
        ' As on load: header rows and lines without a folio (ID 0) are ignored.
        If grdRevenue.Row < grdRevenue.Rows.Fixed OrElse CInt(grdRevenue(grdRevenue.Row, 9)) = 0 Then Exit Sub
        Dim eArgs As New CasFolioEventArgs
        eArgs.FolioID = CInt(grdRevenue(grdRevenue.Row, 9))
        eArgs.FolioType = Business.EnumFolioType.FolioCash
        eArgs.FolioStatus = Business.EnumFolioStatus.Closed
        sbLoadCashDtl(eArgs)
    End Sub

End Class
