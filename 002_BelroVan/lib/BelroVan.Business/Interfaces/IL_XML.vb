''' <summary>The requests posted to the InnLink server.</summary>
Public NotInheritable Class IL_XML
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The form body (application/x-www-form-urlencoded) that posts the OTA message sXML under its
    ''' name sMessageName, e.g. "OTA_HotelGetMsgRQ=%3COTA_HotelGetMsgRQ...".
    ''' </summary>
    Public Shared Function XML_Mess(ByVal sMessageName As String, ByVal sXML As String) As String
        Return sMessageName & "=" & Uri.EscapeDataString(sXML & "")
    End Function
End Class
