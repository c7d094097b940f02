' Handles this form's controls for the SynXis connection. One button sends a rate request for a
' fixed date range. A picture box restores its image when the mouse leaves it. A ping button posts
' an OTA_PingRQ XML body to the configured request URL and reports by message box whether the
' server answered.
Imports System.Text


Partial Public Class frm_SYSetIntAcc
    Inherits System.Windows.Forms.Form


#Region "Var"

#Region "Multilingual"
#End Region

#Region "Shared"
#End Region

#Region "Own"
#End Region

#End Region

#Region "btn"

#Region "Button1_Click"
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim colText As New ArrayList
        ' Passes a new, empty list and a fixed one-day date range to Business.SynXis.SY_PRATE, and
        ' reads nothing back afterwards.
        Business.SynXis.SY_PRATE(colText, New Date(2005, 2, 22), New Date(2005, 2, 23), 4, "", 0, False)
    End Sub
#End Region


#End Region

#Region "ImgBtn"

#Region "pbRecap_MouseLeave"
    Private Sub pbRecap_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
#End Region

#End Region


#Region "btnPing_Click"
    Private Sub btnPing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPing.Click
        ' Despite its name, CR holds a double-quote character that wraps each XML attribute value,
        ' while CR2 is the carriage return between lines.
        Dim CR As String = Chr(34)
        Dim POST As String
        Dim RRC As String

        Dim oWebCli As Net.WebClient = New Net.WebClient

        Dim CR2 As String = Chr(13)
        Try
            POST = ""
            ' https://secure-test.synxis.com/OTA/htng.asmx
            POST = "<OTA_PingRQ xmlns=" & CR & "http://www.opentravel.org/OTA/2003/05" & CR & CR2
            POST += " xmlns:xsi=" & CR & "http://www.w3.org/2001/XMLSchema-instance" & CR & CR2
            POST += " TimeStamp=" & CR & Business.VM_Xml.SynXisXMLAuditDate() & CR & ">" & CR2
            POST += "<EchoData>Are you there</EchoData>" & CR2
            POST += "</OTA_PingRQ>"

            Dim postBytes2 As Byte() = Encoding.UTF8.GetBytes(POST)

            Dim bytes As Byte() = oWebCli.UploadData(Business.Globals.VM_SY.URL_Request, postBytes2)

            RRC = Encoding.UTF8.GetString(bytes)


            ' Reached only when building, uploading and decoding raise no exception, because the
            ' response text is never inspected.
            MsgBox(m_sMsg_24_SynXis_server_is_online)


        Catch ex As Exception
            MsgBox(m_sMsg_61_SynXis_server_is_not_online_or_the_addr)
        Finally
            oWebCli.Dispose()
        End Try

    End Sub

#End Region


#Region "pb_PictureBox"
#End Region



    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

End Class
