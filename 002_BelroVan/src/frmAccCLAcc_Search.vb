Option Compare Text
Imports BelroVan.Business

''' <summary>
''' Finds a city ledger account by any part of its account number, company, contact, city,
''' telephone or e-mail. A double-click opens the account (LoadCLAccount) like the account listing.
''' </summary>
Public Class frmAccCLAcc_Search

    Public Delegate Sub dgtLoadCLAccount(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    Public Event LoadCLAccount As dgtLoadCLAccount
    Protected Overridable Sub sbLoadCLAccount(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent LoadCLAccount(Me, e)
    End Sub

    Public m_sMsg_C_L_ACCT As String = "C/L ACCT"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_COMPANY As String = "COMPANY"
    Public m_sMsg_CONTACT_NAME As String = "CONTACT NAME"
    Public m_sMsg_CITY As String = "CITY"
    Public m_sMsg_PHONE As String = "PHONE"
    Public m_sMsg_EMAIL As String = "EMAIL"
    Public m_sMsg_BALANCE As String = "BALANCE"

    Private mdvAccounts As DataView

    Private Sub frmAccCLAcc_Search_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Globals.Translate.TranslateForm(Me)

        ' The listing's columns: CLAcct, MemberCode, Company, ContactName, City, Telephone, Email, CLID, Balance.
        mdvAccounts = New DataView(CityLedger.dtAccLis(""))
        mdvAccounts.Sort = "CLAcct"
        grdSearch.DataSource = mdvAccounts

        grdSearch.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdSearch.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdSearch.BackColor = Utility.GridBkgrColor
        grdSearch.ForeColor = Utility.GridTextColor
        Dim aCaptions() As String = {m_sMsg_C_L_ACCT, m_sMsg_CODE, m_sMsg_COMPANY, m_sMsg_CONTACT_NAME, m_sMsg_CITY, m_sMsg_PHONE, m_sMsg_EMAIL, "", m_sMsg_BALANCE}
        Dim aWidths() As Integer = {90, 60, 180, 150, 100, 100, 150, 0, 80}
        For i As Integer = 0 To aCaptions.Length - 1
            grdSearch.Cols(i).Caption = aCaptions(i)
            grdSearch.Cols(i).Width = aWidths(i)
        Next
        grdSearch.Cols(7).Visible = False
        grdSearch.Cols(8).Format = "C"
    End Sub

    ''' <summary>Each typed change narrows the rows; quotes and the filter's wildcards are escaped.</summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        If mdvAccounts Is Nothing Then Exit Sub
        Dim sText As String = Trim(txtSearch.Text)
        If sText = "" Then
            mdvAccounts.RowFilter = ""
            Exit Sub
        End If
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In sText
            Select Case ch
                Case "'"c : sb.Append("''")
                Case "*"c, "%"c, "["c, "]"c : sb.Append("[" & ch & "]")
                Case Else : sb.Append(ch)
            End Select
        Next
        Dim sLike As String = " LIKE '%" & sb.ToString & "%'"
        mdvAccounts.RowFilter = "CLAcct" & sLike & " OR Company" & sLike & " OR ContactName" & sLike &
                                " OR City" & sLike & " OR Telephone" & sLike & " OR Email" & sLike
    End Sub

    Private Sub grdSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.DoubleClick
        If grdSearch.Row < grdSearch.Rows.Fixed Then Exit Sub
        Dim e1 As New SelectSearchIDEventArgs
        ' The CLID is kept in gCLID as well as passed in the event args, as the account listing does.
        gCLID = CInt(grdSearch.Item(grdSearch.Row, 7))
        e1.CLID = gCLID
        sbLoadCLAccount(e1)
    End Sub

End Class
