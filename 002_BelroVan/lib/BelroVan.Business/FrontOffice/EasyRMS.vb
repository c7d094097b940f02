Imports BelroVan.Business.Globals

''' <summary>
''' The outside revenue-management service (its account in DeviceInterface_RM). It is on when an
''' account is marked in use; its recommendations come from that service.
''' </summary>
Public NotInheritable Class EasyRMS

    Private Sub New()
    End Sub

    ''' <summary>True when a revenue-management account is set up and marked in use.</summary>
    Public Shared Function IsRMSActive() As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM DeviceInterface_RM WHERE is_used = 1") > 0
    End Function

    ''' <summary>
    ''' Asks the revenue-management service for the recommendations waiting at its address.
    ''' Nothing to do when the service is not in use; the service itself is not reachable from
    ''' this program, so an account in use fails with that message.
    ''' </summary>
    Public Shared Sub CheckForUpload()
        If Not IsRMSActive() Then Exit Sub
        Dim sUrl As String = ScalarStr("SELECT url FROM DeviceInterface_RM WHERE is_used = 1 ORDER BY INTID")
        Throw New InvalidOperationException("The revenue management service (" & sUrl & ") is not connected.")
    End Sub

End Class
