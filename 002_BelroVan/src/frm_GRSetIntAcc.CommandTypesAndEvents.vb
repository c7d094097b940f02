' Handles the events of this form: grid edit checks, hover images for picture buttons, copying the
' selected season's setup through a dialog, printing a recap, and a check that the GenaRes server
' answers. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Drawing
Imports System
Imports System.Text
Imports System.Windows.Forms
Imports System.Web.UI.Page
Imports BelroVan.Business
Imports BelroVan.Business.Table_Loader
Imports BelroVan.Business.DBFuncV10
Imports BelroVan.Business.Globals

Partial Public Class frm_GRSetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

    Public Enum eCmdType As Integer
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    Private Sub grdGRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit
        ' Edits made while the form is still loading are ignored.
        If bFormLoaded = True Then
            ' A value of -1 in column 0 rejects the edit: columns 3, 4 and 5 are reset to 0, -1
            ' and False, and the edit is cancelled. Any other value sets column 5 to True.
            If grdGRRT.Item(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
                grdGRRT.Item(e.Row, 3) = 0
                grdGRRT.Item(e.Row, 4) = -1
                grdGRRT.Item(e.Row, 5) = False
                e.Cancel = True
            Else
                grdGRRT.Item(e.Row, 5) = True
            End If
        End If
    End Sub

    Private Sub btnPCAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click
        ' The dialog opens at the screen point of this form's location, and it is disposed once
        ' the modal call returns.
        Dim frm As New frmSetTWPCOverride
        frm.StartingLoc = Me.PointToScreen(Me.Location)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub grdGRAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRAlloc.BeforeEdit
        ' Column 8 can be edited only when UpdateCRSStatus returns True for the value in column 2
        ' of the same row.
        If e.Col = 8 Then
            If Not BelroVan.Business.GenaRes.UpdateCRSStatus(grdGRAlloc.Item(e.Row, 2)) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdGRRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.BeforeEdit

    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        ' Hovering swaps pbCopy between its "_C" image and its "_G" image.
        Me.pbCopy.Image = Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        Me.pbCopy.Image = Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim frmCPOpt As New frm_GRSetRatCopy

        ' Nothing happens unless a season is selected (ID above 0). The dialog is still disposed
        ' on every path, because Dispose sits outside the If.
        If m_iSelectedVMSeasonID > 0 Then
            Cursor.Current = Cursors.WaitCursor
            ' The discount, room type and season edits are applied and saved before the copy
            ' dialog opens. The dialog then gets the source season and the four confirm and
            ' cancellation IDs.
            Call ApplyDiscounts()
            Call ApplyRoomTypes()
            Call ApplySeasons()
            Call sbSaveData()
            frmCPOpt.SourceSeasonID = m_iSelectedVMSeasonID
            frmCPOpt.ZalriTroSetup = True
            frmCPOpt.WDConfirmID = m_iWDConfirmID
            frmCPOpt.WEConfirmID = m_iWEConfirmID
            frmCPOpt.WDCXLID = m_iWDCXLID
            frmCPOpt.WECXLID = m_iWECXLID
            If frmCPOpt.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim iSeasonID As Integer = frmCPOpt.DestSeasonID
                ' After a successful copy, the form reloads by calling its Load handler directly
                ' with Nothing arguments.
                frm_GRSetIntAcc_Load(Nothing, Nothing)
            End If
        End If
        frmCPOpt.Dispose()
    End Sub

    Private Sub pbRecap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.Click
        ' PrintRecap runs with ShowPrintDialog set, so the user sees the print dialog first.
        Dim frmPrintDlg As New PrintBWTWRecap With {.ShowPrintDialog = True}
        frmPrintDlg.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        ' Hovering swaps pbRecap between its "pbPrint_B" image and its "pbPrint_G" image.
        Me.pbRecap.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        Me.pbRecap.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim alPRates As New ArrayList
        GenaRes.GR_PRATE(alPRates, "2/22/2005", "2/23/2005", 4, "", 0)
    End Sub

    Private Sub btnPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPing.Click
        Dim response_data As Byte()
        Dim bytes As Byte()
        Dim quote As [String] = """"
        Dim endline As [String] = ControlChars.Cr
        Dim request As [String]
        Dim xmlstr As [String]
        Dim wb As New System.Net.WebClient
        Try
            ' The OTA_HotelGetMsgRQ request is built line by line, ending each line with a
            ' carriage return. It carries the audit timestamp, the hotel ID and an end sequence
            ' number of 9.
            request = "<OTA_HotelGetMsgRQ xmlns=" & quote & "http://www.opentravel.org/OTA/2003/05" & quote & " TimeStamp=" & quote & VM_Xml.GenaResXMLAuditDate() & quote & endline
            request = request & "Version=" & quote & "1.100" & quote & " xmlns:xsi=" & quote & "http://www.w3.org/2001/XMLSchema-instance" & quote & ">" & endline
            request = request & "<Messages>" + endline
            request = request & "<Message HotelCode=" & quote & GenaRes.GetHotelID() & quote & " ReasonForRequest=" & quote & "Reservation Retrieval" & quote & " EndSeqNmbr=" & quote & "9" & quote & "/>" & endline
            request = request & "</Messages>" + endline
            request = request & "</OTA_HotelGetMsgRQ>"

            ' XML_Mess wraps the request, and the result is posted as UTF-8 bytes to
            ' VM_GR.URL_Request.
            xmlstr = GR_Xml.XML_Mess("OTA_HotelGetMsgRQ", request)
            bytes = System.Text.Encoding.UTF8.GetBytes(xmlstr)
            wb.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            response_data = wb.UploadData(VM_GR.URL_Request, bytes)
            Dim result As [String] = System.Text.Encoding.UTF8.GetString(response_data)
            ' The server counts as online whenever UploadData returns without throwing. Any
            ' exception, whether a network failure or a bad address, shows the "not online"
            ' message.
            MsgBox(m_sMsg_25_GenaRes_server_is_online)
        Catch ex As Exception
            MsgBox(m_sMsg_62_GenaRes_server_is_not_online_or_the_add)
        End Try
    End Sub

    Private Sub chkTA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTA.CheckedChanged

    End Sub

End Class
