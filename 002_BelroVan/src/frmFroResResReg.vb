' Records guests the hotel turned away as regrets, and lists the regrets for a date range. On
' load, the reason list is filled with nothing chosen, and the list is read for the accounting
' date set in the constructor. Adding a regret writes one ResRegret row stamped with the server
' time and the logged-in employee. It then reads the list again, so the new row shows if it falls
' in the range. Failed checks are thrown as exceptions that carry the form's message texts, and
' each handler shows them in a MsgBox.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' Regrets of the front office (an MDI child, or a dialog): a guest the hotel had to turn away
''' is entered with the reason, the clerk and the time; the list shows the regrets entered from
''' one date to another, as the supervisor's lost business screen reads them.
''' </summary>
Public Class frmFroResResReg

    Public m_sMsg_Select_Reason As String = "Please select the reason for the regret."
    Public m_sMsg_Invalid_Dates As String = "Please enter valid dates."

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        ' Both bounds start at the accounting date, so the first list holds only that day's
        ' regrets.
        txtFrom.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtTo.Text = txtFrom.Text
    End Sub

    ''' <summary>
    ''' Every read of the form goes through here, with values passed as SqlParameters.
    ''' </summary>
    Private Shared Function Query(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, oParams, "Table")
    End Function

    Private Sub frmFroResResReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            cboReason.DataSource = Utility.BuildComboArray("RegretReason", "RegretReason", "RegretReasonID", "", "", "", "RegretReason", True)
            cboReason.DisplayMember = "Description"
            cboReason.ValueMember = "ID"
            ' At -1 no reason is chosen, so btnAdd refuses to save until the clerk picks one.
            cboReason.SelectedIndex = -1
            btnRefresh_Click(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If cboReason.SelectedIndex < 0 Then Throw New Exception(m_sMsg_Select_Reason)
            ' One server timestamp supplies both the date column and the short time string, so the
            ' two always agree.
            Dim dNow As Date = Utility.ServerTimeStamp
            BelroVan.Data.DataGlobals.SQLServer.ExecSQL("INSERT INTO ResRegret (EnteredDate, EnteredTime, RegretReasonID, EnteredByID) VALUES (@D, @T, @R, @E)",
                New SqlParameter() {New SqlParameter("@D", dNow.Date), New SqlParameter("@T", dNow.ToShortTimeString),
                                    New SqlParameter("@R", cboReason.SelectedValue), New SqlParameter("@E", Globals.VM_EmpLogIn.EmployeeID)})
            cboReason.SelectedIndex = -1
            btnRefresh_Click(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            If Not IsDate(txtFrom.Text) OrElse Not IsDate(txtTo.Text) Then Throw New Exception(m_sMsg_Invalid_Dates)
            ' Both bounds are inclusive and compared as dates only. With From = To = one day,
            ' every regret of that day is listed. The LEFT JOINs keep a regret whose reason or
            ' employee row is missing, with REASON or CLERK left empty.
            grdMain.DataSource = Query("SELECT CONVERT(date, X.EnteredDate) AS [DATE], X.EnteredTime AS [TIME], R.RegretReason AS REASON, E.EmpLogIn AS CLERK " &
                                       "FROM ResRegret X LEFT JOIN RegretReason R ON R.RegretReasonID = X.RegretReasonID LEFT JOIN SecEmployee E ON E.EmployeeID = X.EnteredByID " &
                                       "WHERE CONVERT(date, X.EnteredDate) >= CONVERT(date, @From) AND CONVERT(date, X.EnteredDate) <= CONVERT(date, @To) ORDER BY X.EnteredDate, X.EnteredTime",
                                       New SqlParameter("@From", CDate(txtFrom.Text)), New SqlParameter("@To", CDate(txtTo.Text)))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
