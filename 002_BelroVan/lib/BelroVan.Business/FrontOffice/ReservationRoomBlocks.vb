Imports BelroVan.Business.Globals

''' <summary>The folio address of a sub-folio (ReservationSubFolio/GroupSubFolio.FolioAddID): whose address its bill carries.</summary>
Public Enum SubFolioAddress
    Guest = 1
    CityLedger = 2
    Company = 3
    TravelAgent = 4
End Enum

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' Whether the room is held on a night from dFrom to dTo (both included) by another
    ''' reservation in the house or coming (not iExcludeResID), or is blocked for maintenance.
    ''' </summary>
    Public Shared Function IsRoomBlocked(ByVal iRoomID As Integer, ByVal dFrom As Date, ByVal dTo As Date, ByVal iExcludeResID As Integer) As Boolean
        If ScalarInt("SELECT COUNT(*) FROM Reservation WHERE RoomID = @Room AND ResID <> @ResID AND ResStatusID IN (1, 3, 4)" &
                     " AND CONVERT(date, ArrivalDate) <= CONVERT(date, @To) AND CONVERT(date, DepartureDate) > CONVERT(date, @From)",
                     P("@Room", iRoomID), P("@ResID", iExcludeResID), P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo))) > 0 Then Return True
        Return ScalarInt("SELECT COUNT(*) FROM MaintRoomBlock WHERE RoomID = @Room AND CONVERT(date, BlockDate) BETWEEN CONVERT(date, @From) AND CONVERT(date, @To)",
                         P("@Room", iRoomID), P("@From", SqlDate(dFrom)), P("@To", SqlDate(dTo))) > 0
    End Function

    ''' <summary>Writes the new rows of the data set's ResModLog table.</summary>
    Public Shared Sub UpdateModLog(ByVal ds As DataSet)
        If ds Is Nothing OrElse Not ds.Tables.Contains("ResModLog") Then Return
        UpdateModLog(ds.Tables("ResModLog"))
    End Sub

End Class

Partial Public Module Maintenance

    ''' <summary>The supervisor password that lets a work order block a room despite a reservation ("" when none is set).</summary>
    Public Function OverridePassword() As String
        Return Reservation.OverridePassword
    End Function

End Module
