' A partial form class adds an explicitly numbered command-type enumeration and button handlers.
' One button passes an empty ArrayList, two fixed dates and constant arguments to
' Business.InnLink.IL_PRATE. The ping button builds an OTA_HotelGetMsgRQ request by string
' concatenation, wraps it with XML_Mess and posts it as UTF-8 bytes to the configured request URL.
' It reports the server as online whenever the post returns without an exception.
Imports BelroVan.Business
Imports BelroVan.Business.VM_Xml
Imports BelroVan.Business.VMCommon
Imports BelroVan.Business.IL_XML

Partial Public Class frm_ILSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each member has an explicit value from 0 to 6, so reordering the members does not change
    ''' their numbers.
    ''' </summary>
    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim _al As New ArrayList
        ' The dates are built from year, month and day, so their meaning does not depend
        ' on the machine's settings.
        Business.InnLink.IL_PRATE(_al, New Date(2005, 2, 22), New Date(2005, 2, 23), 4, "", 0, False)

    End Sub

    Private Sub btnPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPing.Click
        Dim sQUO As String = Chr(34)
        ' Despite the name, this is a lone carriage return, used as the separator between
        ' attributes and elements.
        Dim sDQ As String = Chr(13)
        Dim sRESV As String = ""

        Dim myWebClient As New System.Net.WebClient()
        Dim postData As String
        Dim byteArray As [Byte]()
        Dim responseArray As [Byte]()

        Try
            'Ping the interface
            postData = "<OTA_HotelGetMsgRQ xmlns=" & sQUO & "http://www.opentravel.org/OTA/2003/05" & sQUO
            ' No space follows the TimeStamp value, so the carriage return is the only whitespace
            ' that separates it from the Version attribute.
            postData = postData & " TimeStamp=" & sQUO & Business.VM_Xml.InnLinkXMLAuditDate() & sQUO & sDQ
            postData = postData & "Version=" & sQUO & "1.100" & sQUO & " xmlns:xsi=" & sQUO & "http://www.w3.org/2001/XMLSchema-instance" & sQUO & ">" & sDQ

            'we are pinging IL to see if it is on we only need one message
            postData = postData & "<Messages>" & sDQ
            postData = postData & "<Message HotelCode=" & sQUO & Business.InnLink.GetHotelID() & sQUO & " ReasonForRequest=" & sQUO & "Reservation Retrieval" & sQUO & " EndSeqNmbr=" & sQUO & "9" & sQUO & "/>" & sDQ
            postData = postData & "</Messages>" & sDQ

            postData = postData & "</OTA_HotelGetMsgRQ>"

            sRESV = sRESV & Business.IL_XML.XML_Mess("OTA_HotelGetMsgRQ", postData)


            byteArray = System.Text.Encoding.UTF8.GetBytes(sRESV)

            myWebClient.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            ' UploadData sends the bytes as a POST; any network or HTTP error throws and falls
            ' through to the offline message.
            responseArray = myWebClient.UploadData(Business.Globals.VM_IL.URL_Request, byteArray)
            Dim response As String = System.Text.Encoding.UTF8.GetString(responseArray)
            MsgBox(m_sMsg_25_InnLink_server_is_online)
        Catch ex As Exception
            MsgBox(m_sMsg_62_InnLink_server_is_not_online_or_the_add)
        Finally
            ' Runs on both the success and the failure path, so the client is always disposed.
            myWebClient.Dispose()
        End Try
    End Sub

    Private Sub chkTA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTA.CheckedChanged
    End Sub
End Class
