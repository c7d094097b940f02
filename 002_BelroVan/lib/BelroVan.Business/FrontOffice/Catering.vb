Imports BelroVan.Business.Globals

''' <summary>
''' The banquet and catering interface (HSP): its account settings (DeviceInterface_BC) and the
''' groups tied to its events (GroupAllocation.HSP_GroupID).
''' </summary>
Public NotInheritable Class Catering

    Private Sub New()
    End Sub

    ''' <summary>The interface's settings (INTID, acnt_type, Keycode, PC, Opt, url, is_used); sWhere is the caller's filter.</summary>
    Public Shared Function DeviceInterface_BC(ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM DeviceInterface_BC " & sWhere, "DeviceInterface_BC")
    End Function

    ''' <summary>Whether the interface is set up and in use on this property.</summary>
    Public Shared Function IsLicensed() As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM DeviceInterface_BC WHERE is_used = 1") > 0
    End Function

    ''' <summary>Whether a group is already tied to the catering event iHSPGroupID.</summary>
    Public Shared Function ExistsHSPGroupID(ByVal iHSPGroupID As Object) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM GroupAllocation WHERE HSP_GroupID = @ID", P("@ID", iHSPGroupID)) > 0
    End Function

End Class
