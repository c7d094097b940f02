' Handles user actions on this setup form: checks on grid edits, copying a season's setup, hover
' images for the picture buttons, and a connection test against the remote reservation server.
' Copying first applies and saves the form's pending edits. It then opens a copy dialog seeded
' with the selected season and the confirmation and cancellation IDs, and reloads the whole form
' when that dialog returns OK.
Option Compare Text

Imports BelroVan.Business
Imports ElectronicLocks.Common
Imports [Shared].Enums
Imports C1.Win.C1Command
Imports IdParser
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Text
Imports BelroVan.VMProps


Partial Public Class frm_WISetIntAcc
    Inherits System.Windows.Forms.Form

    Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

    Private Sub grdILRT_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdILRT.AfterEdit
        If bFormLoaded Then
            ' A row whose column 0 holds -1 has no room type set up, so columns 3 to 5 are reset
            ' and the edit is cancelled.
            If grdILRT(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
                grdILRT(e.Row, 3) = 0
                grdILRT(e.Row, 4) = -1
                grdILRT(e.Row, 5) = False
                e.Cancel = True

            Else
                ' Column 5 is set to True only after an edit succeeds on a row that is set up.
                grdILRT(e.Row, 5) = True
            End If
        End If

    End Sub

    Private Sub btnPCAlloc_Click(sender As Object, e As EventArgs) Handles btnPCAlloc.Click


    End Sub


    Private Sub grdILAlloc_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.BeforeEdit

        ' Only column 8 is guarded. Its edit is cancelled unless the CRS status update for the
        ' row's column 2 value returns True.
        If e.Col = 8 Then

            If WindSurfer.UpdateCRSStatus(grdILAlloc(e.Row, 2)) = False Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub grdILRT_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.BeforeEdit

    End Sub


#Region "Copy Setup"


    Private Sub pbCopy_MouseLeave(sender As Object, e As EventArgs) Handles pbCopy.MouseLeave
        ' The hover images switch between the "_C" variant on enter and the "_G" variant on leave.
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(sender As Object, e As EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(sender As Object, e As EventArgs) Handles pbCopy.Click
        ' A season ID of zero or less means no season is selected, so there is nothing to copy.
        If m_iSelectedVMSeasonID <= 0 Then Exit Sub

        Dim frmRatCopy As New frm_ILSetRatCopy

        Cursor.Current = Cursors.WaitCursor
        ' Pending discount, room type and season edits are applied and saved first, so nothing on
        ' screen is lost when the form reloads after a copy.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        Call sbSaveData()


        ' The dialog receives the source season and the weekday and weekend confirmation and
        ' cancellation IDs before it is shown.
        frmRatCopy.SourceSeasonID = m_iSelectedVMSeasonID
        frmRatCopy.ZalriTroSetup = True
        frmRatCopy.WDConfirmID = m_iWDConfirmID
        frmRatCopy.WEConfirmID = m_iWEConfirmID
        frmRatCopy.WDCXLID = m_iWDCXLID
        frmRatCopy.WECXLID = m_iWECXLID


        If frmRatCopy.ShowDialog = DialogResult.OK Then

            Dim iDestSeasonID As Integer = frmRatCopy.DestSeasonID

            '@  Reload Page
            Call frm_WISetIntAcc_Load(Nothing, Nothing)


        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmRatCopy.Dispose()



    End Sub

#End Region

#Region "Room Recap"

    Private Sub pbRecap_Click(sender As Object, e As EventArgs) Handles pbRecap.Click

    End Sub

    Private Sub pbRecap_MouseEnter(sender As Object, e As EventArgs) Handles pbRecap.MouseEnter
        ' The recap button swaps between the "pbPrint_B" and "pbPrint_G" images on hover.
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(sender As Object, e As EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

#End Region


    Private Sub btnPing_Click(sender As Object, e As EventArgs) Handles btnPing.Click
        Dim byteRequest As Byte()
        Dim byteResponse As Byte()
        ' _postBack holds one double-quote character used to wrap the XML attribute values, and
        ' _return adds a carriage return between lines.
        Dim _postBack As String = """"
        Dim _return As String = vbCr

        Dim XmlRequest As String
        Dim DataPacket As String
        Dim HTTPRequest As System.Net.WebClient

        HTTPRequest = New System.Net.WebClient

        Try

            ' Builds an OTA_HotelGetMsgRQ asking for reservation retrieval for this hotel's code.
            XmlRequest = "<OTA_HotelGetMsgRQ xmlns=" & _postBack & "http://www.opentravel.org/OTA/2003/05" & _postBack & " TimeStamp=" & _postBack & VM_Xml.InnLinkXMLAuditDate() & _postBack & _return
            XmlRequest = XmlRequest & "Version=" & _postBack & "1.100" & _postBack & " xmlns:xsi=" & _postBack & "http://www.w3.org/2001/XMLSchema-instance" & _postBack & ">" & _return
            XmlRequest = XmlRequest & "<Messages>" & _return
            XmlRequest = XmlRequest & "<Message HotelCode=" & _postBack & WindSurfer.GetHotelID() & _postBack & " ReasonForRequest=" & _postBack & "Reservation Retrieval" & _postBack & " EndSeqNmbr=" & _postBack & "9" & _postBack & "/>" & _return
            XmlRequest = XmlRequest & "</Messages>" & _return
            XmlRequest = XmlRequest & "</OTA_HotelGetMsgRQ>"

            DataPacket = WI_XML.XML_Mess("OTA_HotelGetMsgRQ", XmlRequest)


            ' ASCIIEncoding.UTF8 is the shared Encoding.UTF8 reached through a derived type, so
            ' the packet is encoded as UTF-8, not ASCII.
            byteRequest = System.Text.ASCIIEncoding.UTF8.GetBytes(DataPacket)
            HTTPRequest.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            ' The server counts as online when the post returns without an exception. The response
            ' text is decoded but not checked.
            byteResponse = HTTPRequest.UploadData(Globals.VM_WI.URL_Request, byteRequest)

            Dim StrResponse As String = System.Text.ASCIIEncoding.UTF8.GetString(byteResponse)


            MsgBox(m_sMsg_25_WindSurfer_server_is_online)

        Catch ex As Exception
            ' Any failure, whether while building, posting or decoding, shows the offline message.
            MsgBox(m_sMsg_62_WindSurfer_server_is_not_online_or_the_add)
        Finally
            HTTPRequest.Dispose()
        End Try

    End Sub

End Class
