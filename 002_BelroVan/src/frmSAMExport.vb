Imports System.IO
Imports System.Text
Imports BelroVan.Business

''' <summary>
''' Exports one of the lists the import screen reads (guests, source codes, travel agents or city
''' ledger accounts) to a comma-separated file: a header line of the column names, then one line
''' a record, values quoted where they hold a comma, quote or line break.
''' </summary>
Public Class frmSAMExport

    Public m_sMsg_Export_complete As String = "Export complete:"
    Public m_sMsg_records As String = "records"

    Private Sub frmSAMExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        rdoGuest.Checked = True
    End Sub

    ''' <summary>The table of the chosen list (fixed names, no user text in the statement).</summary>
    Private Function ChosenList() As DataTable
        If rdoSource.Checked Then Return Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM SalesSourceCode", "SalesSourceCode")
        If rdoTA.Checked Then Return Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM TravelAgent ORDER BY AgencyName", "TravelAgent")
        If rdoCL.Checked Then Return Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM CityLedger ORDER BY CLAcct", "CityLedger")
        Return Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM GuestHistory ORDER BY LastName, FirstName", "GuestHistory")
    End Function

    Private Shared Function CsvValue(ByVal o As Object) As String
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Dim s As String = If(TypeOf o Is Date, CDate(o).ToString("yyyy-MM-dd HH:mm:ss"), Convert.ToString(o, Globalization.CultureInfo.InvariantCulture))
        If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then s = """" & s.Replace("""", """""") & """"
        Return s
    End Function

    Private Sub pbBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbBrowse.Click
        Using dlg As New SaveFileDialog
            dlg.Filter = "CSV (*.csv)|*.csv|All files (*.*)|*.*"
            dlg.FileName = txtFile.Text
            If dlg.ShowDialog() = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        If Trim(txtFile.Text) = "" Then
            pbBrowse_Click(sender, e)
            If Trim(txtFile.Text) = "" Then Exit Sub
        End If
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim dt As DataTable = ChosenList()
            Using sw As New StreamWriter(Trim(txtFile.Text), False, Encoding.UTF8)
                sw.WriteLine(String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(c) CsvValue(c.ColumnName))))
                For Each dr As DataRow In dt.Rows
                    sw.WriteLine(String.Join(",", dr.ItemArray.Select(Function(o) CsvValue(o))))
                Next
            End Using
            Cursor.Current = Cursors.Default
            MsgBox(m_sMsg_Export_complete & " " & dt.Rows.Count & " " & m_sMsg_records & vbCrLf & Trim(txtFile.Text))
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
