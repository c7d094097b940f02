' Shows the group allocations whose arrival falls in a date range, with the rooms picked up so
' far, and prints them. The constructors fill the From and To boxes, Load runs the refresh, and
' the refresh binds the query's table to the grid. Printing then reads that bound table, so it
' needs a refresh that has succeeded.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The group hot list of the front office (an MDI child): the group allocations arriving in a
''' date range, with their drop date and the rooms picked up so far, and its printout. Opened
''' with a group, the range starts at that group's arrival.
''' </summary>
Public Class frmFroGroGroHot

    Public m_sMsg_Invalid_Dates As String = "Please enter valid dates."

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        ' The default range runs from the accounting date to 30 days after it.
        txtFrom.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtTo.Text = Utility.AccountingTimeStamp.AddDays(30).ToShortDateString
    End Sub

    Public Sub New(ByVal groupAllocationID As Integer)
        ' The defaults are set first, and they stay if the group has no row or no arrival date.
        Me.New()
        Dim dt As DataTable = Reservation.GetGroupByID(groupAllocationID).Tables("GroupAllocation")
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("ArrivalDate")) Then
            txtFrom.Text = CDate(dt.Rows(0)("ArrivalDate")).ToShortDateString
            txtTo.Text = CDate(dt.Rows(0)("ArrivalDate")).AddDays(30).ToShortDateString
        End If
    End Sub

    Private Sub frmFroGroGroHot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The refresh handler does not use its arguments, so it is called with Nothing to fill the
        ' grid when the form opens.
        btnRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Equal dates pass and give a single day. A bad range is thrown so that the Catch
            ' below shows its message.
            If Not IsDate(txtFrom.Text) OrElse Not IsDate(txtTo.Text) OrElse CDate(txtTo.Text) < CDate(txtFrom.Text) Then Throw New Exception(m_sMsg_Invalid_Dates)
            ' Dates are compared without their time part, so an arrival at 18:00 on the To date is
            ' still listed. PICKED UP counts the group's reservations that are not canceled.
            grdMain.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
                "SELECT A.GroupAllocationID AS [GROUP ID], A.GroupName AS [GROUP NAME], CONVERT(date, A.ArrivalDate) AS ARRIVAL, CONVERT(date, A.DepartureDate) AS DEPARTURE, " &
                "S.ResStatus AS STATUS, CONVERT(date, A.AllocationDropDate) AS [DROP DATE], " &
                "(SELECT COUNT(*) FROM Reservation R WHERE R.GroupID = A.GroupAllocationID AND R.ResStatusID <> @Cxl) AS [PICKED UP] " &
                "FROM GroupAllocation A LEFT JOIN ResStatus S ON S.ResStatusID = A.ResStatusID " &
                "WHERE CONVERT(date, A.ArrivalDate) >= CONVERT(date, @From) AND CONVERT(date, A.ArrivalDate) <= CONVERT(date, @To) ORDER BY A.ArrivalDate, A.GroupName",
                New SqlParameter() {New SqlParameter("@Cxl", CInt(ReservationStatus.Canceled)), New SqlParameter("@From", CDate(txtFrom.Text)),
                                    New SqlParameter("@To", CDate(txtTo.Text))}, "GroupAllocation")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Dim dt As DataTable = TryCast(grdMain.DataSource, DataTable)
            ' If no table is bound yet, there is nothing to print.
            If dt Is Nothing Then Exit Sub
            Dim oPrint As New PrintGroHotList
            ' The dates are read again from the boxes. If a box no longer holds a date, CDate
            ' fails and the Catch shows the error.
            oPrint.PrintHotList(lblTitle.Text, dt, CDate(txtFrom.Text), CDate(txtTo.Text))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
