Imports BelroVan.Business.Globals

''' <summary>
''' The rate overrides of a night sent to TwoWay (TWRateChange, one row for each night, room type
''' and discount code or tier), as the override screen lists, describes and removes them.
''' </summary>
Partial Public NotInheritable Class TwoWay

    ''' <summary>The override rows of the caller's condition sWhere ("" for all), to edit and hand to UpdateTable.</summary>
    Public Shared Function TWRateChange(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM TWRateChange" & If(Trim(sWhere & "") = "", "", " WHERE " & sWhere) & " ORDER BY AvailDate, RoomTypeID", "TWRateChange")
    End Function

    ''' <summary>The nights that have overrides, each with its description ("" when none), earliest first.</summary>
    Public Shared Function TWRateChangeList() As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT MIN(AvailDate) AS AvailDate, ISNULL(MAX(Description), '') AS Description FROM TWRateChange GROUP BY CONVERT(date, AvailDate) ORDER BY CONVERT(date, AvailDate)", "TWRateChange")
    End Function

    ''' <summary>Gives every override of the night dDate the description sDescription. Returns the rows changed.</summary>
    Public Shared Function TW_UpdateDescInRateChange(ByVal sDescription As String, ByVal dDate As Date) As Integer
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQL("UPDATE TWRateChange SET Description = @Desc WHERE CONVERT(date, AvailDate) = CONVERT(date, @D)",
                                                           {P("@Desc", Left(sDescription & "", 50)), P("@D", dDate.Date)})
    End Function

    ''' <summary>Removes every override of the night dDate. Returns the rows removed.</summary>
    Public Shared Function RemoveTWRateChanges(ByVal dDate As Date) As Integer
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQL("DELETE FROM TWRateChange WHERE CONVERT(date, AvailDate) = CONVERT(date, @D)", {P("@D", dDate.Date)})
    End Function

    ''' <summary>The active reservations (in house, guaranteed, held) arriving in dFrom..dTo, to send again.</summary>
    Public Shared Function GetResForPChangeSync(ByVal dFrom As Date, ByVal dTo As Date) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT ResID FROM Reservation WHERE ResStatusID IN (1, 3, 4) AND CONVERT(date, ArrivalDate) >= CONVERT(date, @From) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @To) ORDER BY ArrivalDate, ResID",
                                                                  {P("@From", dFrom.Date), P("@To", dTo.Date)}, "Reservation")
    End Function
End Class
