Imports BelroVan.Business.Globals

''' <summary>The banquet (catering) interface's set-up: its account codes mapped to the hotel's (DeviceInterface_BC_AcctCode).</summary>
Partial Public NotInheritable Class Catering

    ''' <summary>The banquet account codes of the interface format iINTID and the hotel account code each posts to (BCMapID, INTID, AcctCodeBC, AcctCodeID).</summary>
    Public Shared Function GetAcctCodes(ByVal iINTID As Integer) As DataTable
        Return QueryDT("SELECT BCMapID, INTID, AcctCodeBC, AcctCodeID FROM DeviceInterface_BC_AcctCode WHERE INTID = @ID ORDER BY AcctCodeBC",
                       "DeviceInterface_BC_AcctCode", P("@ID", iINTID))
    End Function

    ''' <summary>Writes the changes of a banquet set-up table to the table of its TableName.</summary>
    Public Shared Function UpdateTable(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SaveTable(dt, dt.TableName, KeyColumn(dt.TableName))
    End Function

End Class
