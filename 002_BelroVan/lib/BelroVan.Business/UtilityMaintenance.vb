Partial Public Module Utility

    ''' <summary>Texts the maintenance group that a room is out of service until the date, with the work order's detail.</summary>
    Public Function Send_SMS_Maintenance(ByVal sRoomNumber As String, ByVal dBackInService As Date, ByVal sDetail As String) As Boolean
        Return NightAudit.SendSMSMessageForAlert("Room " & sRoomNumber & " out of service until " & dBackInService.ToShortDateString() & ": " & sDetail, NightAudit.NAAlert.SpecialRequestMA, True)
    End Function

    ''' <summary>Texts the maintenance group that a common area is out of service until the date, with the work order's detail.</summary>
    Public Function Send_SMS_MaintenanceCommonArea(ByVal sCommonArea As String, ByVal dBackInService As Date, ByVal sDetail As String) As Boolean
        Return NightAudit.SendSMSMessageForAlert(sCommonArea & " out of service until " & dBackInService.ToShortDateString() & ": " & sDetail, NightAudit.NAAlert.SpecialRequestMA, True)
    End Function

End Module
