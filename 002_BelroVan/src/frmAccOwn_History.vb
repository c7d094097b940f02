' Lists the check-paid statement lines of the owner room held in gOwnerRoomID, and lets a
' double-click on a line ask the host to open its cash folio. Loading runs the query once with the
' room ID. The double-click reads the hidden folio ID from the selected row and raises LoadCashDtl
' through sbLoadCashDtl, leaving the opening itself to whoever handles the event.
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Controls

''' <summary>
''' The statement lines of the owner room gOwnerRoomID that were paid by check: check number and
''' date, the stay, its revenue, fee and amount. A double-click opens the line's cash folio (LoadCashDtl).
''' </summary>
Public Class frmAccOwn_History

    ''' <summary>
    ''' Handlers receive this form as sender and the folio to open in the event arguments.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)
    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' Overridable, so a derived form can add to or replace how LoadCashDtl is raised.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    Public m_sMsg_CHECK_Num As String = "CHECK #"
    Public m_sMsg_CHECK_DATE As String = "CHECK DATE"
    Public m_sMsg_CONF_Num As String = "CONF #"
    Public m_sMsg_ARRIVAL As String = "ARRIVAL"
    Public m_sMsg_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_GUEST As String = "GUEST"
    Public m_sMsg_NIGHTS As String = "NIGHTS"
    Public m_sMsg_REVENUE As String = "REVENUE"
    Public m_sMsg_FEE As String = "FEE"
    Public m_sMsg_AMOUNT As String = "AMOUNT"

    ' The folio ID is the last column (10), hidden; the double-click reads it.
    Private Const HISTORY_SQL As String =
        "SELECT H.CheckNumber, H.CheckDate, H.ConfNumber, H.ArrivalDate, H.DepartureDate, H.GuestName, H.Nights, H.RoomRevenue, H.FeeAmount, H.Amount, " &
        "ISNULL(H.CashTransLogID, 0) AS FolioID FROM OwnerHistoryDetail H " &
        "WHERE H.RoomNumber = (SELECT RoomNumber FROM Room WHERE RoomID = @R) AND ISNULL(H.CheckNumber, '') <> '' ORDER BY H.CheckDate DESC, H.DetailDate DESC"

    Private Sub frmAccOwn_History_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Lines are matched by the room number looked up from gOwnerRoomID. A null or empty check
        ' number leaves a line out, and the newest checks come first.
        grdHistory.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(HISTORY_SQL, {New SqlParameter("@R", gOwnerRoomID)}, "OwnerHistory")
        SetupHistoryGrid(grdHistory, {m_sMsg_CHECK_Num, m_sMsg_CHECK_DATE, m_sMsg_CONF_Num, m_sMsg_ARRIVAL, m_sMsg_DEPARTURE, m_sMsg_GUEST, m_sMsg_NIGHTS, m_sMsg_REVENUE, m_sMsg_FEE, m_sMsg_AMOUNT},
                         {1, 3, 4}, {7, 8, 9})
    End Sub

    Private Sub grdHistory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHistory.DoubleClick
        ' Stops on a header row, where Row is below Rows.Fixed, and on a line whose folio ID is 0,
        ' which the query returns when CashTransLogID is null.
        If grdHistory.Row < grdHistory.Rows.Fixed OrElse CInt(grdHistory(grdHistory.Row, 10)) = 0 Then Exit Sub
        Dim eArgs As New CasFolioEventArgs
        eArgs.FolioID = CInt(grdHistory(grdHistory.Row, 10))
        ' The folio is always requested as a closed cash folio.
        eArgs.FolioType = Business.EnumFolioType.FolioCash
        eArgs.FolioStatus = Business.EnumFolioStatus.Closed
        sbLoadCashDtl(eArgs)
    End Sub

End Class
