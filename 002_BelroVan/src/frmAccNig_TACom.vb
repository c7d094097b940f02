' Loads, once when the form opens, the travel agent commission lines whose departure falls on the
' accounting day and shows them in a grid with a summed total beneath. The load handler takes the
' date from the accounting time stamp, passes it as the query's only parameter, binds the returned
' table and then adds up its Commission column in memory.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The night audit's travel agent commissions: the commission lines of the stays departing on the
''' accounting date (agency, IATA, stay, room revenue, percentage, commission) with their total.
''' </summary>
Public Class frmAccNig_TACom

    Public m_sMsg_IATA_Num As String = "IATA #"
    Public m_sMsg_AGENCY_NAME As String = "AGENCY NAME"
    Public m_sMsg_CONF_Num As String = "CONF #"
    Public m_sMsg_GUEST As String = "GUEST"
    Public m_sMsg_ARRIVAL As String = "ARRIVAL"
    Public m_sMsg_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_REVENUE As String = "REVENUE"
    Public m_sMsg_PERCENT As String = "COMM %"
    Public m_sMsg_COMMISSION As String = "COMMISSION"
    Public m_sMsg_TOTAL As String = "TOTAL"

    ''' <summary>
    ''' Both sides are converted to date, so a departure at any time of that day matches. A null
    ''' Void counts as 0 and is kept, while any nonzero Void drops the line. Rows come grouped by
    ''' agency name, then by arrival.
    ''' </summary>
    Private Const TACOM_SQL As String =
        "SELECT T.IATA, T.AgencyName, ISNULL(D.ConfNumber, '') AS ConfNumber, D.GuestName, D.ArrivalDate, D.DepartureDate, D.RoomRevenue, D.CommPercentage, D.Commission " &
        "FROM TACurrentDetail D JOIN TravelAgent T ON T.TravelAgentID = D.TravelAgentID " &
        "WHERE CONVERT(date, D.DepartureDate) = CONVERT(date, @Date) AND ISNULL(D.Void, 0) = 0 ORDER BY T.AgencyName, D.ArrivalDate"

    Private Sub frmAccNig_TACom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' The time part is dropped, so the label and the query both use the accounting day itself.
        Dim dAudit As Date = Utility.AccountingTimeStamp().Date
        lblDate.Text = Format(dAudit, Globals.VM_Date.VM_DateInfo.dtShortFormat)
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(TACOM_SQL, {New SqlParameter("@Date", dAudit)}, "TACommission")
        grdTACom.DataSource = dt
        SetupHistoryGrid(grdTACom, {m_sMsg_IATA_Num, m_sMsg_AGENCY_NAME, m_sMsg_CONF_Num, m_sMsg_GUEST, m_sMsg_ARRIVAL, m_sMsg_DEPARTURE, m_sMsg_REVENUE, m_sMsg_PERCENT, m_sMsg_COMMISSION},
                         {4, 5}, {6, 8})
        grdTACom.Cols(1).Width = 200
        Dim decTotal As Decimal = 0
        ' The total is summed from the bound table rather than read from the grid, so it covers
        ' every returned row, and with no rows it stays 0.
        For Each dr As DataRow In dt.Rows
            decTotal += CDec(dr("Commission"))
        Next
        lblTotal.Text = m_sMsg_TOTAL & ": " & Format(decTotal, "C")
    End Sub

End Class
