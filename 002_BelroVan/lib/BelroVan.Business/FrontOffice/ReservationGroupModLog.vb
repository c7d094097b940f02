' Copies the change-log rows newly added to the group screen's data set into GroupModLog, one
' INSERT per row. A missing group key, date or author is filled in from the group row, the server
' clock and the logged-in employee.
Imports BelroVan.Business.Globals

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' Writes the group's change log rows added to the data set's GroupModLog table (ModDate,
    ''' GroupID, FieldName, OldValue, NewValue, ModByID); a row with no GroupID takes the group's.
    ''' </summary>
    Public Shared Sub UpdateGroupModLog(ByVal ds As DataSet)
        If ds Is Nothing OrElse Not ds.Tables.Contains("GroupModLog") Then Exit Sub
        Dim dt As DataTable = ds.Tables("GroupModLog")
        ' GetChanges returns Nothing, not an empty table, when no row was added; that case ends
        ' the call here.
        Dim dtNew As DataTable = dt.GetChanges(DataRowState.Added)
        If dtNew Is Nothing Then Exit Sub
        ' This stays DBNull when the data set has no group row, so a log row without its own
        ' GroupID is then written with a null GroupID.
        Dim oGroup As Object = DBNull.Value
        If ds.Tables.Contains("GroupAllocation") AndAlso ds.Tables("GroupAllocation").Rows.Count > 0 AndAlso ds.Tables("GroupAllocation").Columns.Contains("GroupAllocationID") Then
            oGroup = ds.Tables("GroupAllocation").Rows(0)("GroupAllocationID")
        End If
        For Each dr As DataRow In dtNew.Rows
            Exec("INSERT INTO GroupModLog (GroupID, ModDate, FieldName, OldValue, NewValue, ModByID) VALUES (@G, @D, @F, @O, @N, @B)",
                 P("@G", If(dt.Columns.Contains("GroupID") AndAlso Not IsDBNull(dr("GroupID")), dr("GroupID"), oGroup)),
                 P("@D", If(dt.Columns.Contains("ModDate") AndAlso Not IsDBNull(dr("ModDate")), dr("ModDate"), CObj(Utility.ServerTimeStamp()))),
                 P("@F", If(dt.Columns.Contains("FieldName"), dr("FieldName"), DBNull.Value)),
                 P("@O", If(dt.Columns.Contains("OldValue"), dr("OldValue"), DBNull.Value)),
                 P("@N", If(dt.Columns.Contains("NewValue"), dr("NewValue"), DBNull.Value)),
                 P("@B", If(dt.Columns.Contains("ModByID") AndAlso Not IsDBNull(dr("ModByID")), dr("ModByID"), CObj(VM_EmpLogIn.EmployeeID))))
        Next
        ' The rows become unchanged, so calling this again does not insert them a second time.
        dt.AcceptChanges()
    End Sub

End Class
