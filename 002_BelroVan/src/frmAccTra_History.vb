' Lists the paid, non-void commission lines of the travel agent held in gTAID, newest check first,
' under the agency's name. Load reads the agent's contact info for the label, runs the query with
' the agent ID and sets up the grid. A double-click raises LoadCashDtl with the selected line's
' folio ID as a closed cash folio.
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Controls

''' <summary>
''' The commissions already paid to the travel agent gTAID: check number and date, the stay and
''' its commission. A double-click opens the stay's cash folio (LoadCashDtl), as the account detail does.
''' </summary>
Public Class frmAccTra_History

    ''' <summary>
    ''' Handlers get this form as sender and the folio to open in the event arguments.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)
    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' Overridable, so a derived form can change how the event is raised.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    Public m_sMsg_CHECK_Num As String = "CHECK #"
    Public m_sMsg_CHECK_DATE As String = "CHECK DATE"
    Public m_sMsg_CONF_Num As String = "CONF #"
    Public m_sMsg_ARRIVAL As String = "ARRIVAL"
    Public m_sMsg_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_GUEST As String = "GUEST"
    Public m_sMsg_REVENUE As String = "REVENUE"
    Public m_sMsg_COMMISSION As String = "COMMISSION"

    ' The folio ID is the last column (9), hidden; the double-click reads it.
    Private Const HISTORY_SQL As String =
        "SELECT D.CheckNumber, D.CheckDate, D.ConfNumber, D.ArrivalDate, D.DepartureDate, D.RoomNumber, D.GuestName, D.RoomRevenue, D.Commission, " &
        "ISNULL(D.CashTransLogID, 0) AS FolioID FROM TACurrentDetail D " &
        "WHERE D.TravelAgentID = @TA AND ISNULL(D.CheckNumber, '') <> '' AND ISNULL(D.Void, 0) = 0 ORDER BY D.CheckDate DESC, D.ArrivalDate DESC"

    Private Sub frmAccTra_History_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Dim dtAgent As DataTable = TravelAgent.GetTravelAgentContactInfo(gTAID)
        ' With no contact row the label is blank. Appending "" turns a null agency name into an
        ' empty string.
        lblAgent.Text = If(dtAgent.Rows.Count > 0, CStr(dtAgent.Rows(0)("AgencyName") & ""), "")
        ' A line counts as paid only with a non-empty check number, and a null Void counts as not
        ' void.
        grdHistory.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(HISTORY_SQL, {New SqlParameter("@TA", gTAID)}, "TAHistory")
        SetupHistoryGrid(grdHistory, {m_sMsg_CHECK_Num, m_sMsg_CHECK_DATE, m_sMsg_CONF_Num, m_sMsg_ARRIVAL, m_sMsg_DEPARTURE, m_sMsg_ROOM, m_sMsg_GUEST, m_sMsg_REVENUE, m_sMsg_COMMISSION},
                         {1, 3, 4}, {7, 8})
    End Sub

    Private Sub grdHistory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHistory.DoubleClick
        ' Header rows and lines with no cash folio (ID 0) are ignored.
        If grdHistory.Row < grdHistory.Rows.Fixed OrElse CInt(grdHistory(grdHistory.Row, 9)) = 0 Then Exit Sub
        Dim eArgs As New CasFolioEventArgs
        eArgs.FolioID = CInt(grdHistory(grdHistory.Row, 9))
        eArgs.FolioType = Business.EnumFolioType.FolioCash
        eArgs.FolioStatus = Business.EnumFolioStatus.Closed
        sbLoadCashDtl(eArgs)
    End Sub

End Class
