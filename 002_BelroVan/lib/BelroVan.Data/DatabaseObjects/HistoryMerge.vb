''' <summary>
''' The guest history merge of sales and marketing (frmLU_HistoryMerge): stp_MainDoubleEntry.
''' </summary>
Partial Friend NotInheritable Class DatabaseObjects

    ''' <summary>The guest histories whose last name is like @Like, each with the key that makes two of them one guest (name and address, compared as SQL Server compares them: no case, no trailing spaces).</summary>
    Private Const GuestKeySQL As String = "UPPER(RTRIM(ISNULL(LastName, ''))) AS K1, UPPER(RTRIM(ISNULL(FirstName, ''))) AS K2, UPPER(RTRIM(ISNULL(Addr1, ''))) AS K3, " &
        "UPPER(RTRIM(ISNULL(City, ''))) AS K4, UPPER(RTRIM(ISNULL(State, ''))) AS K5, UPPER(RTRIM(ISNULL(Zip, ''))) AS K6 FROM GuestHistory WHERE LastName LIKE @Like"

    ''' <summary>
    ''' The guests of the last names like @LastNameLike that stand more than once with the same
    ''' name and address (last and first name, address, city, state, ZIP). @Param 0 lists them, one
    ''' row a guest with the number of its records ([# of Dups], [LAST NAME], [FIRST NAME], ADRRESS,
    ''' CITY, STATE, ZIP, COMMENTS, as the screen's empty grid names them); 1 keeps each one's first
    ''' record (the lowest GuestHistoryID), points every row that names one of the others at it (a
    ''' table keyed by GuestHistoryID keeps the first one's row when both have one), adds the
    ''' others' nights, room revenue and first and last stay to it and deletes the others; it
    ''' returns the records merged.
    ''' </summary>
    Private Shared Function MainDoubleEntry(ByVal db As SQLServerDatabase, ByVal a As DbObjectArgs) As Object
        Dim oLike As Object = If(a.Has("@LastNameLike"), a.Text("@LastNameLike"), "%")
        If a.Int("@Param") = 0 Then
            Return Query(db, "SELECT COUNT(*) AS [# of Dups], MAX(LastName) AS [LAST NAME], MAX(FirstName) AS [FIRST NAME], MAX(Addr1) AS ADRRESS, MAX(City) AS CITY, " &
                         "MAX(State) AS STATE, MAX(Zip) AS ZIP, MAX(ISNULL(Comments, '')) AS COMMENTS FROM (SELECT LastName, FirstName, Addr1, City, State, Zip, Comments, " & GuestKeySQL & ") G " &
                         "GROUP BY K1, K2, K3, K4, K5, K6 HAVING COUNT(*) > 1 ORDER BY K1, K2, K3, K4, K5, K6", "Table", P("@Like", oLike))
        End If
        Dim dtTables As DataTable = Query(db, "SELECT C.TABLE_NAME, (SELECT COUNT(*) FROM INFORMATION_SCHEMA.KEY_COLUMN_USAGE K WHERE K.TABLE_NAME = C.TABLE_NAME AND K.COLUMN_NAME = C.COLUMN_NAME) AS IsKey " &
                                          "FROM INFORMATION_SCHEMA.COLUMNS C INNER JOIN INFORMATION_SCHEMA.TABLES T ON T.TABLE_NAME = C.TABLE_NAME " &
                                          "WHERE C.COLUMN_NAME = 'GuestHistoryID' AND T.TABLE_TYPE = 'BASE TABLE' AND C.TABLE_NAME <> 'GuestHistory'", "Tables")
        Dim dKeep As New Dictionary(Of String, Integer)
        Dim iMerged As Integer = 0
        For Each dr As DataRow In Query(db, "SELECT GuestHistoryID, " & GuestKeySQL & " ORDER BY GuestHistoryID", "GuestHistory", P("@Like", oLike)).Rows
            Dim sGuest As String = String.Join(vbTab, {Str(dr("K1")), Str(dr("K2")), Str(dr("K3")), Str(dr("K4")), Str(dr("K5")), Str(dr("K6"))})
            Dim iID As Integer = Int(dr("GuestHistoryID"))
            If Not dKeep.ContainsKey(sGuest) Then
                dKeep(sGuest) = iID
            Else
                MergeGuestHistory(db, dtTables, dKeep(sGuest), iID)
                iMerged += 1
            End If
        Next
        Return iMerged
    End Function

    ''' <summary>Moves everything of guest history iDup to iKeep, adds its stays to iKeep's and deletes it.</summary>
    Private Shared Sub MergeGuestHistory(ByVal db As SQLServerDatabase, ByVal dtTables As DataTable, ByVal iKeep As Integer, ByVal iDup As Integer)
        For Each drTable As DataRow In dtTables.Rows
            Dim sTable As String = "[" & Str(drTable("TABLE_NAME")).Replace("]", "]]") & "]"
            If Int(drTable("IsKey")) > 0 Then
                Exec(db, "DELETE FROM " & sTable & " WHERE GuestHistoryID = @ID AND EXISTS (SELECT 1 FROM " & sTable & " WHERE GuestHistoryID = @Keep)", P("@ID", iDup), P("@Keep", iKeep))
            End If
            Exec(db, "UPDATE " & sTable & " SET GuestHistoryID = @Keep WHERE GuestHistoryID = @ID", P("@Keep", iKeep), P("@ID", iDup))
        Next
        Dim oFirst As Object = Nothing, oLast As Object = Nothing
        Dim iNights As Integer = 0
        Dim dRevenue As Decimal = 0D
        For Each dr As DataRow In Query(db, "SELECT ISNULL(NumberOfNights, 0) AS Nights, ISNULL(TotalRoomRevenue, 0) AS Revenue, FirstDate, LastDate FROM GuestHistory " &
                                        "WHERE GuestHistoryID IN (@Keep, @ID)", "GuestHistory", P("@Keep", iKeep), P("@ID", iDup)).Rows
            iNights += Int(dr("Nights"))
            dRevenue += Dec(dr("Revenue"))
            If Not IsDBNull(dr("FirstDate")) AndAlso (oFirst Is Nothing OrElse CDate(dr("FirstDate")) < CDate(oFirst)) Then oFirst = CDate(dr("FirstDate"))
            If Not IsDBNull(dr("LastDate")) AndAlso (oLast Is Nothing OrElse CDate(dr("LastDate")) > CDate(oLast)) Then oLast = CDate(dr("LastDate"))
        Next
        Exec(db, "UPDATE GuestHistory SET NumberOfNights = @Nights, TotalRoomRevenue = @Revenue, FirstDate = @First, LastDate = @Last WHERE GuestHistoryID = @Keep",
             P("@Nights", iNights), P("@Revenue", dRevenue), P("@First", oFirst), P("@Last", oLast), P("@Keep", iKeep))
        Exec(db, "DELETE FROM GuestHistory WHERE GuestHistoryID = @ID", P("@ID", iDup))
    End Sub

End Class
