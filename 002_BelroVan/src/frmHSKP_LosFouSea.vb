' Loads the lost and found lots for a date range into a DataView bound to the grid, then narrows
' that view in memory as the user types. Search queries again and replaces the view. ApplyFilter
' only rewrites RowFilter on the current view, so typing never goes back to the database. A
' double-click raises SelectSearchID with the LotNumberID of the chosen row.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals

''' <summary>
''' Searches the lost and found lots filed between two dates (one year back by default) and
''' narrows them by any text of the row. A double-click opens the lot (SelectSearchID, PKey =
''' LotNumberID) on the lost and found screen.
''' </summary>
Public Class frmHSKP_LosFouSea

    Public Delegate Sub SelectSearchIDEventHandler(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    Public Event SelectSearchID As SelectSearchIDEventHandler

    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"

    ''' <summary>
    ''' Stays Nothing until a Search gets past the date check; each Search replaces it, and
    ''' ApplyFilter reads it.
    ''' </summary>
    Private mdvLots As DataView

    Private Sub frmHSKP_LosFouSea_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpFrom.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat
        dtpTo.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat
        dtpFrom.Value = AccountingTimeStamp.AddYears(-1)
        dtpTo.Value = AccountingTimeStamp
        grdLots.Styles.Fixed.BackColor = GridHeaderBkgrColor
        grdLots.Styles.Fixed.ForeColor = GridHeaderTextColor
        grdLots.BackColor = GridBkgrColor
        grdLots.ForeColor = GridTextColor
        Search()
    End Sub

    Private Sub Search()
        If dtpTo.Value.Date < dtpFrom.Value.Date Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Dates are taken without their time, so the range covers whole days. The new view drops
        ' the old filter, which is why ApplyFilter runs right after.
        mdvLots = New DataView(HSKP.HSKPLostFoundSearch(dtpFrom.Value.Date, dtpTo.Value.Date, ""))
        grdLots.DataSource = mdvLots
        ApplyFilter()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Keeps the rows whose text columns hold the typed text (quotes and wildcards escaped).</summary>
    Private Sub ApplyFilter()
        ' TextChanged can fire before any view exists, for instance when the load-time Search
        ' stopped on an invalid range.
        If mdvLots Is Nothing Then Exit Sub
        Dim sText As String = Trim(txtSearch.Text)
        If sText = "" Then
            mdvLots.RowFilter = ""
            Exit Sub
        End If
        Dim sb As New System.Text.StringBuilder
        ' Escapes the text for a RowFilter literal. A quote is doubled so it stays inside the
        ' string, and *, %, [ and ] are bracketed so LIKE treats them as plain characters; for
        ' example, 50% becomes 50[%].
        For Each ch As Char In sText
            Select Case ch
                Case "'"c : sb.Append("''")
                Case "*"c, "%"c, "["c, "]"c : sb.Append("[" & ch & "]")
                Case Else : sb.Append(ch)
            End Select
        Next
        Dim lstParts As New List(Of String)
        For Each col As DataColumn In mdvLots.Table.Columns
            ' Only String columns are searched, and a match in any one keeps the row. For example,
            ' ab gives [A] LIKE '%ab%' OR [B] LIKE '%ab%'.
            If col.DataType Is GetType(String) Then lstParts.Add("[" & col.ColumnName & "] LIKE '%" & sb.ToString & "%'")
        Next
        ' With no String columns, the filter is empty and every row shows.
        mdvLots.RowFilter = If(lstParts.Count = 0, "", String.Join(" OR ", lstParts))
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ApplyFilter()
    End Sub

    Private Sub grdLots_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLots.DoubleClick
        ' Ignores clicks on the fixed header rows and cases where no row is current.
        If grdLots.Row < grdLots.Rows.Fixed Then Exit Sub
        Dim e1 As New SelectSearchIDEventArgs
        e1.PKey = CInt(grdLots.Item(grdLots.Row, "LotNumberID"))
        RaiseEvent SelectSearchID(Me, e1)
    End Sub

End Class
