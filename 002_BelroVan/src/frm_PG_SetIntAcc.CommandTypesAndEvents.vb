' Handles commands and control events for a Pegasus setup form: grid edit checks, override and
' copy dialogs, recap printing and a server connectivity check. The grid handlers cancel an edit
' when a row has no room type set up, or when the CRS status update fails. Season copying reads
' the selected season ID and four ID fields set elsewhere in the class. It saves pending changes
' before the copy dialog opens, then reloads the form through its Load handler. The connectivity
' check builds an OTA message, wraps it with PG_XML.XML_Mess and posts it to VM_PG.URL_Request.
Option Compare Text
Option Explicit On
Imports BelroVan.Business.Globals
Imports BelroVan.Business

Imports C1.Win.C1FlexGrid
Imports System.Text
Imports System.Convert
Imports System.Math
Imports System.Net
Imports BelroVan.Business.Pegasus

Partial Public Class frm_PG_SetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The copy dialog gets these IDs unchanged; a selected season ID of zero or less makes the
    ''' copy button do nothing.
    ''' </summary>
    Private m_iSelectedVMSeasonID As Integer,
            m_iWDConfirmID, m_iWEConfirmID As Integer,
            m_iWDCXLID, m_iWECXLID As Integer

    ' use these definitions throughout the modulE
    Public Enum eCmdType As Integer
        ''' <summary>
        ''' The values run from 0 to 6 in the order listed, so code that stores or compares the
        ''' numbers depends on this order.
        ''' </summary>
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4

        PRATE = 5
        PSTATUS = 6
    End Enum

    Private Sub grdGRRT_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdGRRT.AfterEdit
        ' The check is skipped until bFormLoaded is set, so filling the grid during load does not
        ' trigger it.
        If bFormLoaded Then
            'this code changed on VM 3.1
            If grdGRRT(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
                grdGRRT(e.Row, 3) = 0
                grdGRRT(e.Row, 4) = -1
                grdGRRT(e.Row, 5) = False

                e.Cancel = True
            Else
                ' Column 5 flags a row that passed the check.
                grdGRRT(e.Row, 5) = True
            End If
        End If
    End Sub


    Private Sub btnPCAlloc_Click(sender As Object, e As EventArgs) Handles btnPCAlloc.Click
        Dim TWPCOverride As frmSetTWPCOverride

        TWPCOverride = New frmSetTWPCOverride
        ' The dialog is placed at the screen point of this form's location.
        TWPCOverride.StartingLoc = PointToScreen(Me.Location)

        TWPCOverride.ShowDialog()
        TWPCOverride.Dispose()
    End Sub

    Private Sub grdGRAlloc_BeforeEdit(sender As Object, e As RowColEventArgs) Handles grdGRAlloc.BeforeEdit
        If e.Col = 8 Then 'CRS Status
            ' The row key comes from column 2; a False result cancels the status edit.
            If Not UpdateCRSStatus(CStr(grdGRAlloc(e.Row, 2))) Then
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub grdGRRT_BeforeEdit(sender As Object, e As RowColEventArgs) Handles grdGRRT.BeforeEdit
    End Sub

    Private Sub pbCopy_MouseLeave(sender As Object, e As EventArgs) Handles pbCopy.MouseLeave
        pbCopy.Image = Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub
    Private Sub pbCopy_MouseEnter(sender As Object, e As EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub
    Private Sub pbCopy_Click(sender As Object, e As EventArgs) Handles pbCopy.Click
        Dim frxform As New frm_PG_SetRatCopy

        If m_iSelectedVMSeasonID > 0 Then
            Cursor.Current = Cursors.WaitCursor
            ' These apply steps and the save run first, so the copy dialog works from stored data
            ' rather than unsaved grid values.
            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()

            frxform.SourceSeasonID = m_iSelectedVMSeasonID
            frxform.BestWesternSetup = True
            frxform.WDConfirmID = m_iWDConfirmID
            frxform.WEConfirmID = m_iWEConfirmID
            frxform.WDCXLID = m_iWDCXLID
            frxform.WECXLID = m_iWECXLID

            If frxform.ShowDialog() = DialogResult.OK Then
                Dim iDestVMSeasonID As Integer

                iDestVMSeasonID = frxform.DestSeasonID

                ' The form reloads so the grid shows the copied data.
                frm_PG_SetIntAcc_Load(Nothing, Nothing)
            End If
        End If
        ' The dialog is disposed whether or not it was shown.
        frxform.Dispose()
    End Sub
    Private Sub pbRecap_Click(sender As Object, e As EventArgs) Handles pbRecap.Click
        Dim oPrintBWTWRecap As New PrintBWTWRecap

        oPrintBWTWRecap.ShowPrintDialog = True
        oPrintBWTWRecap.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(sender As Object, e As EventArgs) Handles pbRecap.MouseEnter
        pbRecap.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(sender As Object, e As EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim aPegasus_AuditLog As New ArrayList


        ' The call passes fixed dates, 4, an empty string, 0 and False.
        BelroVan.Business.Pegasus.PG_PRATE(aPegasus_AuditLog, New Date(2005, 2, 22), New Date(2005, 2, 23), 4, "", 0, False)
    End Sub


    Private Sub btnPing_Click(sender As Object, e As EventArgs) Handles btnPing.Click
        Dim oWebClient As New WebClient
        Dim oPostData() As Byte
        Dim oResponse() As Byte
        Dim s2 As String = Chr(34), c As String = Chr(13)
        Dim PGposT As String, x As String

        Try
            x = "<OTA_HotelGetMsgRQ xmlns=" & s2 & "http://www.opentravel.org/OTA/2003/05" & s2 & " TimeStamp=" & s2 & VM_Xml.PegasusXMLAuditDate() & s2 & c
            x &= "Version=" & s2 & "1.100" & s2 & " xmlns:xsi=" & s2 & "http://www.w3.org/2001/XMLSchema-instance" & s2 & ">" & c
            x &= "<Messages>" & c
            x &= "<Message HotelCode=" & s2 & GetHotelID() & s2 & " ReasonForRequest=" & s2 & "Reservation Retrieval" & s2 & " EndSeqNmbr=" & s2 & "9" & s2 & "/>" & c
            x &= "</Messages>" & c
            x &= "</OTA_HotelGetMsgRQ>"

            ' The message is sent once XML_Mess has wrapped it.
            PGposT = PG_XML.XML_Mess("OTA_HotelGetMsgRQ", x)

            oPostData = System.Text.Encoding.UTF8.GetBytes(PGposT)
            oWebClient.Headers.Add("Content-Type", "application/x-www-form-urlencoded")

            oResponse = oWebClient.UploadData(VM_PG.URL_Request, oPostData)

            Dim sResponse As String = System.Text.Encoding.UTF8.GetString(oResponse)

            ' Any reply counts as online; the reply's content is not checked.
            MsgBox(m_sMsg_25_Pegasus_server_is_online)
        Catch oEx As Exception
            ' Any exception, from building the message or from the upload, shows the offline
            ' message.
            MsgBox(m_sMsg_62_PEGASUS_server_is_not_online_or_the_add)
        Finally
            oWebClient.Dispose()
        End Try
    End Sub

    Private Sub chkTA_CheckedChanged(sender As Object, e As EventArgs) Handles chkTA.CheckedChanged

    End Sub
End Class
