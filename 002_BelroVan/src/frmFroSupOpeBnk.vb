Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The operators' bank of the supervisor screens (an MDI child): for an accounting day, what
''' each clerk took in, by payment code (the payments posted that day, voided ones left out).
''' </summary>
Public Class frmFroSupOpeBnk

    Public m_sMsg_Invalid_Date As String = "Please enter a valid date."

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        txtFrom.Text = Utility.AccountingTimeStamp.ToShortDateString
    End Sub

    Private Sub frmFroSupOpeBnk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        btnRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            If Not IsDate(txtFrom.Text) Then Throw New Exception(m_sMsg_Invalid_Date)
            ' Payments are posted as credits, so the amount taken in is the negated sum.
            grdMain.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
                "SELECT ISNULL(E.EmpLogIn, T.PostedByID) AS CLERK, C.AcctCode AS CODE, C.Description AS PAYMENT, COUNT(*) AS [COUNT], -SUM(T.PostingAmount) AS AMOUNT " &
                "FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID LEFT JOIN SecEmployee E ON E.EmployeeID = T.PostedByID " &
                "WHERE C.AcctTypeID = 2 AND T.Void = 0 AND CONVERT(date, T.PostedDate) = CONVERT(date, @D) GROUP BY T.PostedByID, C.AcctCodeID ORDER BY 1, 2",
                New SqlParameter() {New SqlParameter("@D", CDate(txtFrom.Text))}, "Bank")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
