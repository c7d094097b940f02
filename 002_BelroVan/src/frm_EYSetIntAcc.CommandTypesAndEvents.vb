' Handles a few controls on the form: it swaps a picture box image on mouse leave, sends a
' fixed-date rate request, and checks whether the EZ_Yield server answers. The ping builds an
' OTA_HotelGetMsgRQ document, wraps it with XML_Mess, and posts it as UTF-8 to the configured
' request URL. It then reports online or offline based only on whether the upload throws.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.VM_Xml
Imports BelroVan.Business.EY_XML

Partial Public Class frm_EYSetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Variable Declarations"


#End Region
    ''' <summary>
    ''' Enum values follow declaration order, starting at zero with PCLOSE.
    ''' </summary>
    Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum


    Private Sub pbRecap_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        ' The image is looked up through Translate, so the picture shown follows the current
        ' translation set.
        pbRecap.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sPMS_RC As String
        Dim cPMS_Res As System.Collections.ArrayList
        ' EY_PRATE receives this empty list together with a one-day range, from 22 to 23 February
        ' 2005.
        cPMS_Res = New System.Collections.ArrayList()
        ' The dates are built from year, month and day, whatever the current culture.
        sPMS_RC = BelroVan.Business.EZ_Yield.EY_PRATE(cPMS_Res, New Date(2005, 2, 22), New Date(2005, 2, 23))
    End Sub
    Private Sub btnPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPing.Click
        Dim encoding As System.Text.Encoding
        Dim byteArray As Byte()
        Dim byteResponse As Byte()
        Dim quote As String
        Dim cr As String
        Dim strReq As String = ""
        Dim SampleXML As String = ""
        Dim wcWebclient As System.Net.WebClient = New System.Net.WebClient

        ' Chr(34) quotes the attribute values and Chr(13) breaks the lines of the hand-built XML.
        quote = Chr(34)
        cr = Chr(13)

        Try
            ' Only TimeStamp and, below, HotelCode vary between pings; the rest of the request
            ' text is fixed.
            SampleXML = "<OTA_HotelGetMsgRQ xmlns=" & quote & "http://www.opentravel.org/OTA/2003/05" & quote & " TimeStamp=" & quote & EZ_YieldXMLAuditDate() & quote & cr
            SampleXML = SampleXML & "Version=" & quote & "1.100" & quote & " xmlns:xsi=" & quote & "http://www.w3.org/2001/XMLSchema-instance" & quote & ">" & cr
            SampleXML = SampleXML & "<Messages>" & cr
            SampleXML = SampleXML & "<Message HotelCode=" & quote & EZ_Yield.GetHotelID() & quote & " ReasonForRequest=" & quote & "Reservation Retrieval" & quote & " EndSeqNmbr=" & quote & "9" & quote & "/>" & cr
            SampleXML = SampleXML & "</Messages>" & cr
            SampleXML = SampleXML & "</OTA_HotelGetMsgRQ>"


            strReq = strReq & XML_Mess("OTA_HotelGetMsgRQ", SampleXML)

            encoding = New System.Text.UTF8Encoding()
            byteArray = encoding.GetBytes(strReq)
            wcWebclient.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            ' Any reply that arrives without an exception counts as the server being online,
            ' whatever its content.
            byteResponse = wcWebclient.UploadData(Business.Globals.VM_EY.URL_Request, byteArray)
            Dim sRes As String
            sRes = encoding.GetString(byteResponse)
            MsgBox(m_sMsg_26_EZ_Yield_server_is_online)
        Catch ex As Exception
            MsgBox(m_sMsg_63_EZ_Yield_server_is_not_online_or_the_ad)
        Finally
            ' Runs whether or not the upload succeeded.
            wcWebclient.Dispose()
        End Try

    End Sub

    Private Sub chkTA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTA.CheckedChanged

    End Sub
End Class
