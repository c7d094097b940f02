' Lists each owner with the room number, the owner's name, federal ID and phone, and the sum of
' that owner's statement lines that still have no check number, plus a grand total. LoadGridData
' runs on load and on Refresh: it queries, rebinds the grid, sets captions and widths, and sums
' the due column.
Imports BelroVan.Business

''' <summary>
''' The owners' worksheet: each owner room with its owner, federal ID, telephone and the amount of
''' its statement lines not yet paid by check, as the travel agent worksheet lists commissions to pay.
''' </summary>
Public Class frmAccOwn_Worksheet

    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_OWNER_NAME As String = "OWNER NAME"
    Public m_sMsg_FEDERAL_ID As String = "FEDERAL ID"
    Public m_sMsg_PHONE_Num As String = "PHONE #"
    Public m_sMsg_AMOUNT_DUE As String = "AMOUNT DUE"
    Public m_sMsg_TOTAL As String = "TOTAL"

    ' Column 0 (OwnerID) stays hidden.
    Private Const WORKSHEET_SQL As String =
        "SELECT O.OwnerID, R.RoomNumber, LTRIM(RTRIM(ISNULL(O.OwnerFName, '') + ' ' + ISNULL(O.OwnerLName, ''))) AS OwnerName, ISNULL(O.FedID, '') AS FedID, " &
        "LTRIM(RTRIM(ISNULL(O.AreaCode, '') + ' ' + ISNULL(O.Telephone, ''))) AS Telephone, " &
        "(SELECT ISNULL(SUM(H.Amount), 0) FROM OwnerHistoryDetail H WHERE H.OwnerID = O.OwnerID AND ISNULL(H.CheckNumber, '') = '') AS AmountDue " &
        "FROM Owner O JOIN Room R ON R.RoomID = O.RoomID ORDER BY R.RoomNumber"

    Private Sub frmAccOwn_Worksheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        LoadGridData()
    End Sub

    Private Sub LoadGridData()
        ' The amount due is summed per owner in the query, so charges stored negative lower it.
        ' For example, unpaid lines of 500 and -25 give 475. Name and phone are joined from parts,
        ' with nulls read as empty and outer spaces trimmed.
        Dim dt As DataTable = Globals.SQLServer.ExecSQLReturnDT(WORKSHEET_SQL, "Worksheet")
        With grdOwner
            .DataSource = Nothing
            .DataSource = dt.DefaultView
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor
            ' Column indices follow the query's select order, so reordering the query means
            ' changing these indices too.
            .Cols(0).Visible = False
            .Cols(1).Caption = m_sMsg_ROOM
            .Cols(1).Width = 70
            .Cols(2).Caption = m_sMsg_OWNER_NAME
            .Cols(2).Width = 220
            .Cols(3).Caption = m_sMsg_FEDERAL_ID
            .Cols(3).Width = 110
            .Cols(4).Caption = m_sMsg_PHONE_Num
            .Cols(4).Width = 120
            .Cols(5).Caption = m_sMsg_AMOUNT_DUE
            .Cols(5).Width = 110
            .Cols(5).Format = "C"
        End With
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In dt.Rows
            ' The subquery's ISNULL gives every row a number here, so an owner with no unpaid
            ' lines adds 0.
            decTotal += CDec(dr("AmountDue"))
        Next
        lblTotal.Text = m_sMsg_TOTAL & ": " & Format(decTotal, "C")
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadGridData()
    End Sub

End Class
