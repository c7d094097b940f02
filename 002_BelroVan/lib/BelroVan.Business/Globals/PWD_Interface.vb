Partial Public Module Globals

    ''' <summary>
    ''' A password change of the ReservIT interface account (adapter CRN of the device server):
    ''' ProcessPWD sends Login, OldPassword and NewPassword and puts the XML answer in PWD_RET_XML.
    ''' </summary>
    Public Class PWD_Interface
        Public Shared Login As String = ""
        Public Shared OldPassword As String = ""
        Public Shared NewPassword As String = ""
        Public Shared PWD_RET_XML As String = ""

        Public Shared Sub PWD_Clear()
            Login = "" : OldPassword = "" : NewPassword = "" : PWD_RET_XML = ""
        End Sub

        ''' <summary>Sends the change and waits up to iWaitMs for the answer; False when none came.</summary>
        Public Shared Function ProcessPWD(ByVal iPriority As Integer, ByVal iWaitMs As Integer) As Boolean
            Dim sAnswer As String = DeviceServer.Exchange(0, "CRN", "PWD~" & Login & "~" & OldPassword & "~" & NewPassword, iWaitMs)
            PWD_RET_XML = If(sAnswer, "")
            Return sAnswer IsNot Nothing
        End Function
    End Class

End Module
