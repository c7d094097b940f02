Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' Guest services of the supervisor screens (an MDI child): the guests in the house, their room
''' and stay, with the special requests and the unread messages waiting for them.
''' </summary>
Public Class frmFroSupGue

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmFroSupGue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        btnRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            grdMain.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
                "SELECT M.RoomNumber AS ROOM, LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) AS GUEST, CONVERT(date, R.ArrivalDate) AS ARRIVAL, " &
                "CONVERT(date, R.DepartureDate) AS DEPARTURE, R.ResID AS [CONF #], R.HSKPInstructions AS [REQUESTS], " &
                "(SELECT COUNT(*) FROM ResMessages X WHERE X.ResID = R.ResID AND X.ReadDate IS NULL) AS MESSAGES " &
                "FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN Room M ON M.RoomID = R.RoomID " &
                "WHERE R.ResStatusID = @In ORDER BY M.RoomNumber",
                New SqlParameter() {New SqlParameter("@In", CInt(ReservationStatus.CheckedIn))}, "InHouse")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
