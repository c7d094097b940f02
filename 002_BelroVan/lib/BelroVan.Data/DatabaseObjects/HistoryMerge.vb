''' <summary>
''' The guest history merge of sales and marketing (frmLU_HistoryMerge): stp_MainDoubleEntry.
''' </summary>
Partial Friend NotInheritable Class DatabaseObjects

    ''' <summary>
    ''' The guests of the last names like @LastNameLike that stand more than once with the same
    ''' name and address (last and first name, address, city, state, ZIP). @Param 0 lists them, one
    ''' row a guest with the number of its records; 1 keeps each one's first record (the lowest
    ''' GuestHistoryID), points every row that names one of the others (reservations, groups,
    ''' folios...) at it and deletes the others.
    ''' </summary>
    Private Shared Function MainDoubleEntry(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Const sKey As String = "LastName, FirstName, Addr1, City, State, Zip"
        Dim pLike As SqlClient.SqlParameter = P("@Like", a.Text("@LastNameLike"))
        If a.Int("@Param") = 0 Then
            Return Query(db, "SELECT COUNT(*) AS [# of Dups], LastName AS [LAST NAME], FirstName AS [FIRST NAME], Addr1 AS ADRRESS, City AS CITY, " &
                             "State AS STATE, Zip AS ZIP, '' AS COMMENTS FROM GuestHistory WHERE LastName LIKE @Like GROUP BY " & sKey &
                             " HAVING COUNT(*) > 1 ORDER BY LastName, FirstName", "Table", pLike)
        End If
        Dim dtTables As DataTable = Query(db, "SELECT C.TABLE_NAME FROM INFORMATION_SCHEMA.COLUMNS C INNER JOIN INFORMATION_SCHEMA.TABLES T ON T.TABLE_NAME = C.TABLE_NAME " &
                                              "WHERE C.COLUMN_NAME = 'GuestHistoryID' AND T.TABLE_TYPE = 'BASE TABLE' AND C.TABLE_NAME <> 'GuestHistory'", "Tables")
        Dim dKeep As New Dictionary(Of String, Integer)
        For Each dr As DataRow In Query(db, "SELECT GuestHistoryID, " & sKey & " FROM GuestHistory WHERE LastName LIKE @Like ORDER BY GuestHistoryID", "GuestHistory", pLike).Rows
            Dim sGuest As String = String.Join(vbTab, {Str(dr("LastName")), Str(dr("FirstName")), Str(dr("Addr1")), Str(dr("City")), Str(dr("State")), Str(dr("Zip"))})
            Dim iID As Integer = Int(dr("GuestHistoryID"))
            If Not dKeep.ContainsKey(sGuest) Then
                dKeep(sGuest) = iID
            Else
                For Each drTable As DataRow In dtTables.Rows
                    Exec(db, "UPDATE [" & Str(drTable(0)) & "] SET GuestHistoryID = @Keep WHERE GuestHistoryID = @ID", P("@Keep", dKeep(sGuest)), P("@ID", iID))
                Next
                Exec(db, "DELETE FROM GuestHistory WHERE GuestHistoryID = @ID", P("@ID", iID))
            End If
        Next
        Return Nothing
    End Function

End Class
