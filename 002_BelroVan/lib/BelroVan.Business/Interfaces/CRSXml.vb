''' <summary>The requests posted to the WindSurfer server (the same form body as IL_XML).</summary>
Public NotInheritable Class WI_XML
    Private Sub New()
    End Sub

    ''' <summary>The form body (application/x-www-form-urlencoded) that posts the OTA message sXML under its name sMessageName.</summary>
    Public Shared Function XML_Mess(ByVal sMessageName As String, ByVal sXML As String) As String
        Return IL_XML.XML_Mess(sMessageName, sXML)
    End Function
End Class

''' <summary>The requests posted to the GenaRes server (the same form body as IL_XML).</summary>
Public NotInheritable Class GR_Xml
    Private Sub New()
    End Sub

    ''' <summary>The form body (application/x-www-form-urlencoded) that posts the OTA message sXML under its name sMessageName.</summary>
    Public Shared Function XML_Mess(ByVal sMessageName As String, ByVal sXML As String) As String
        Return IL_XML.XML_Mess(sMessageName, sXML)
    End Function
End Class

''' <summary>The requests posted to the Pegasus server (the same form body as IL_XML).</summary>
Public NotInheritable Class PG_XML
    Private Sub New()
    End Sub

    ''' <summary>The form body (application/x-www-form-urlencoded) that posts the OTA message sXML under its name sMessageName.</summary>
    Public Shared Function XML_Mess(ByVal sMessageName As String, ByVal sXML As String) As String
        Return IL_XML.XML_Mess(sMessageName, sXML)
    End Function
End Class

''' <summary>The requests posted to the SiteMinder server (the same form body as IL_XML).</summary>
Public NotInheritable Class SM_Xml
    Private Sub New()
    End Sub

    ''' <summary>The form body (application/x-www-form-urlencoded) that posts the OTA message sXML under its name sMessageName.</summary>
    Public Shared Function XML_Mess(ByVal sMessageName As String, ByVal sXML As String) As String
        Return IL_XML.XML_Mess(sMessageName, sXML)
    End Function
End Class

''' <summary>The requests posted to the RateTiger server (the same form body as IL_XML).</summary>
Public NotInheritable Class VM_RT_XML
    Private Sub New()
    End Sub

    ''' <summary>The form body (application/x-www-form-urlencoded) that posts the OTA message sXML under its name sMessageName.</summary>
    Public Shared Function XML_Mess(ByVal sMessageName As String, ByVal sXML As String) As String
        Return IL_XML.XML_Mess(sMessageName, sXML)
    End Function
End Class
