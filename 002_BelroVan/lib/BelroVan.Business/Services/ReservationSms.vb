Imports BelroVan.Shared.Services.Common

Partial Public NotInheritable Class Reservation

    ''' <summary>
    ''' Texts the open special requests (SpecialRequest, RequestStatus 1) to the front office's
    ''' text-alert group: those of the reservation iResID, or with 0 those of every reservation
    ''' due by the audit date. Nothing is sent when there is none; False when sending failed.
    ''' </summary>
    Public Shared Function Send_SMS_SpecialRequest(ByVal iResID As Integer) As Boolean
        Dim dt As DataTable = DataAccess.Current.Query(
            "SELECT s.Request, s.RequestedByDate, rm.RoomNumber FROM SpecialRequest s LEFT JOIN Reservation r ON r.ResID = s.ResID " &
            "LEFT JOIN Room rm ON rm.RoomID = r.RoomID WHERE s.RequestStatus = 1 AND s.ResID IS NOT NULL AND " &
            "((@p0 > 0 AND s.ResID = @p0) OR (@p0 = 0 AND CONVERT(date, ISNULL(s.RequestedByDate, s.RequestDate)) <= CONVERT(date, @p1))) ORDER BY s.RequestedByDate, s.SpRequestID",
            iResID, Utility.GetAuditDate().Date)
        If dt.Rows.Count = 0 Then Return True
        Dim sMessage As New Text.StringBuilder
        For Each dr As DataRow In dt.Rows
            If sMessage.Length > 0 Then sMessage.Append(vbCrLf)
            sMessage.Append("Room " & If(DataAccess.Field(Of String)(dr, "RoomNumber"), "-") & ": " & DataAccess.Field(Of String)(dr, "Request"))
            If Not IsDBNull(dr("RequestedByDate")) Then sMessage.Append(" (" & CDate(dr("RequestedByDate")).ToShortDateString() & ")")
        Next
        Return NightAudit.SendSMSMessageForAlert(sMessage.ToString(), NightAudit.NAAlert.SpecialRequestFO, True)
    End Function

End Class
