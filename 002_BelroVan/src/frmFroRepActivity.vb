' Lists booked activities whose start date falls between two entered dates, in a grid sorted by
' start date and time. The constructor fills both date boxes with the accounting date, and the
' form's load runs the refresh handler once, so the form opens on that single day. Refresh checks
' the dates, runs one parameterized query over the activity, reservation, guest, room and group
' tables, and binds the result to grdMain. Any error is shown in a message box.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The activity schedule of the front office's reports (an MDI child): the activities booked
''' with the reservations and groups from one date to another, by day and start time.
''' </summary>
Public Class frmFroRepActivity

    Public m_sMsg_Invalid_Dates As String = "Please enter valid dates."

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        ' The default range comes from the accounting date rather than the system clock.
        txtFrom.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtTo.Text = txtFrom.Text
    End Sub

    Private Sub frmFroRepActivity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        btnRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Both dates must parse, and To may not come before From. Equal dates give a one-day
            ' range. The throw goes to the Catch below, which shows the message and leaves the
            ' grid as it was.
            If Not IsDate(txtFrom.Text) OrElse Not IsDate(txtTo.Text) OrElse CDate(txtTo.Text) < CDate(txtFrom.Text) Then Throw New Exception(m_sMsg_Invalid_Dates)
            ' Both bounds are compared as dates only, so times are ignored and the To day is
            ' included. A row with a ResID above 0 shows the guest's name; any other row shows the
            ' group name.
            grdMain.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
                "SELECT CONVERT(date, D.StartDate) AS [DATE], D.StartTime AS [START], D.EndTime AS [END], A.Description AS ACTIVITY, " &
                "CASE WHEN D.ResID > 0 THEN LTRIM(RTRIM(ISNULL(G.LastName, '') + ', ' + ISNULL(G.FirstName, ''))) ELSE GA.GroupName END AS [GUEST / GROUP], " &
                "M.RoomNumber AS ROOM, D.Items AS ITEMS, D.Adults AS ADULTS, D.Children AS CHILDREN, D.TotalAmount AS TOTAL, D.Comments AS COMMENTS " &
                "FROM ResActivityDetail D LEFT JOIN Activity A ON A.ActivityID = D.ActivityID LEFT JOIN Reservation R ON R.ResID = D.ResID " &
                "LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN Room M ON M.RoomID = R.RoomID " &
                "LEFT JOIN GroupAllocation GA ON GA.GroupAllocationID = D.GroupID " &
                "WHERE CONVERT(date, D.StartDate) >= CONVERT(date, @From) AND CONVERT(date, D.StartDate) <= CONVERT(date, @To) ORDER BY D.StartDate, D.StartTime",
                New SqlParameter() {New SqlParameter("@From", CDate(txtFrom.Text)), New SqlParameter("@To", CDate(txtTo.Text))}, "ResActivityDetail")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
