Imports BelroVan.Business.Globals

''' <summary>The room rack's lookups of the rooms.</summary>
Public NotInheritable Class RoomRack

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The qualifiers (features) a room is tagged with (Qualifier, QualifierTypeID), by name;
    ''' sOrderBy may name another order ("" by name).
    ''' </summary>
    Public Shared Function GetRoomQualifiers(ByVal iRoomID As Integer, ByVal sOrderBy As String) As DataTable
        Return QueryDT("SELECT T.Description AS Qualifier, T.QualifierTypeID FROM RoomQualifier Q JOIN RoomQualifierType T ON T.QualifierTypeID = Q.QualifierTypeID " &
                       "WHERE Q.RoomID = @Room ORDER BY " & OrderOf(sOrderBy), "RoomQualifier", P("@Room", iRoomID))
    End Function

    ''' <summary>The qualifiers of the room with this number.</summary>
    Public Shared Function GetRoomQualifiers(ByVal sRoomNumber As String, ByVal sOrderBy As String) As DataTable
        Return GetRoomQualifiers(ScalarInt("SELECT RoomID FROM Room WHERE RoomNumber = @No", P("@No", Trim(sRoomNumber & ""))), sOrderBy)
    End Function

    Private Shared Function OrderOf(ByVal sOrderBy As String) As String
        Select Case Trim(sOrderBy & "").ToUpperInvariant()
            Case "QUALIFIERTYPEID"
                Return "T.QualifierTypeID"
            Case Else
                Return "T.Description"
        End Select
    End Function

End Class
