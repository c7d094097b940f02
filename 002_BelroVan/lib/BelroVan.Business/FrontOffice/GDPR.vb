Imports System.IO
Imports System.Text
Imports BelroVan.Business.Globals

''' <summary>
''' A guest's right to have their record erased or handed to them (GDPR): the guest's record in
''' GuestHistory.
''' </summary>
Public NotInheritable Class GDPR

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Whether the guest's record may be erased: none of their folios is in the house or still to
    ''' come (status checked in, guaranteed or hold).
    ''' </summary>
    Public Shared Function AllowDelete(ByVal iGuestHistoryID As Integer) As Boolean
        If ScalarInt("SELECT COUNT(*) FROM GuestHistory WHERE GuestHistoryID = @ID", P("@ID", iGuestHistoryID)) = 0 Then Return False
        Return ScalarInt("SELECT COUNT(*) FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID " &
                         "WHERE (S.GuestHistoryID = @ID OR R.GuestHistoryID = @ID) AND S.ResStatusID IN (1, 3, 4)", P("@ID", iGuestHistoryID)) = 0
    End Function

    ''' <summary>Erases the guest's record; their past stays keep no name.</summary>
    Public Shared Sub DeleteByGuestHistoryID(ByVal iGuestHistoryID As Integer)
        Exec("DELETE FROM GuestHistory WHERE GuestHistoryID = @ID", P("@ID", iGuestHistoryID))
    End Sub

    ''' <summary>Writes the guest's record to sFilePath as CSV: a line of column names and a line of values.</summary>
    Public Shared Sub ExportGuestHistoryByID(ByVal iGuestHistoryID As Integer, ByVal sFilePath As String)
        Dim dt As DataTable = QueryDT("SELECT * FROM GuestHistory WHERE GuestHistoryID = @ID", "GuestHistory", P("@ID", iGuestHistoryID))
        Dim sb As New StringBuilder
        Dim lstNames As New List(Of String)
        For Each c As DataColumn In dt.Columns
            lstNames.Add(CsvField(c.ColumnName))
        Next
        sb.AppendLine(String.Join(",", lstNames))
        For Each r As DataRow In dt.Rows
            Dim lstValues As New List(Of String)
            For Each c As DataColumn In dt.Columns
                ' A stored card number stays encrypted as it is kept.
                lstValues.Add(CsvField(If(IsDBNull(r(c)), "", CStr(r(c)))))
            Next
            sb.AppendLine(String.Join(",", lstValues))
        Next
        Dim sFolder As String = Path.GetDirectoryName(sFilePath)
        If sFolder <> "" AndAlso Not Directory.Exists(sFolder) Then Directory.CreateDirectory(sFolder)
        File.WriteAllText(sFilePath, sb.ToString(), Encoding.UTF8)
    End Sub

    Private Shared Function CsvField(ByVal s As String) As String
        If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return """" & s.Replace("""", """""") & """"
        Return s
    End Function

End Class
