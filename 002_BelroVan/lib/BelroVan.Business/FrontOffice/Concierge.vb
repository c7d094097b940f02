Imports BelroVan.Business.Globals

''' <summary>The revenue-management interface's accounts (DeviceInterface_RM).</summary>
Partial Public NotInheritable Class Concierge

    Private Sub New()
    End Sub

    ''' <summary>The interface's accounts (INTID, acnt_type, url, UserID, Password, PollingInterval, is_used); sWhere is the caller's filter.</summary>
    Public Shared Function DeviceInterface_RM(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM DeviceInterface_RM " & sWhere, "DeviceInterface_RM")
    End Function

    ''' <summary>Writes the changed accounts of the table.</summary>
    Public Shared Function UpdateTable(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SaveTable(dt, dt.TableName, KeyColumn(dt.TableName))
    End Function

End Class
