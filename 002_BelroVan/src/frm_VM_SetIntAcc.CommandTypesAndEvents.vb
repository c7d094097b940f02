' Event handlers for the interface settings form. Closing the room type editor and the season copy
' both first save the form's pending discount, room type and season edits, and both reload the
' form afterwards. The room type path also sends every command queued in m_aCmdList to the device
' server, then empties the queue. Grid edit checks, a rate recap print and a server ping that
' posts an XML message complete the file. With Option Compare Text, string comparisons in this
' file ignore case.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

#Region " Message Variables "

#End Region
#Region "Member Variables"
#End Region
#Region "Private Variables"
#End Region
    ''' <summary>
    ''' Maps the numeric ID of each queued command to its kind; PCLOSE and POPEN match no case in
    ''' pbRmType_Click, so such commands are skipped without being sent.
    ''' </summary>
    Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum



    Private Sub pbRmType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRmType.Click
        ' Only the employee with ID 1 may open room type setup; everyone else gets the invalid
        ' rights message and nothing is saved or sent.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, , m_sMsg_19_Invalid_User_Rights)
        Else
            Dim oForm As New frm_VM_SetRmType
            oForm.Location = Me.PointToScreen(Me.Location)
            oForm.BringToFront()
            ' ShowDialog blocks, so the save and send below run only after the room type editor
            ' has closed.
            oForm.ShowDialog()
            oForm.Dispose()

            'Save After Add / Remove / Edit.
            Dim sCmdDesc As String = ""
            ' Object, so ID and Description are resolved late-bound on whatever the queue holds.
            Dim oCmd As Object

            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The three Apply calls come before sbSaveData so the form's current edits are saved
            ' before the queued commands are sent.
            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()
            If m_aCmdList.Count > 0 Then
                For Each oCmd In m_aCmdList
                    Try
                        ' For example, a command whose ID is 5 converts to PRATE and is sent as
                        ' enFNCodesToVM.PRATE with its Description as the payload.
                        Select Case CType(oCmd.ID, eCmdType)
                            Case eCmdType.PGUARANTEE
                                ' The label is set before the send so that, if the send throws,
                                ' the error message names the command that failed.
                                sCmdDesc = "PGUARANTEE  " & oCmd.Description
                                Globals.DeviceServer.sbSendVM(enFNCodesToVM.PGUARANTEE, oCmd.Description)
                            Case eCmdType.POVERALL
                                sCmdDesc = "POVERALL  " & oCmd.Description
                                Globals.DeviceServer.sbSendVM(enFNCodesToVM.POVERALL, oCmd.Description)
                            Case eCmdType.PRATE
                                sCmdDesc = "PRATE  " & oCmd.Description
                                Globals.DeviceServer.sbSendVM(enFNCodesToVM.PRATE, oCmd.Description)
                            Case eCmdType.PSPECIFIC
                                sCmdDesc = "PSPECIFIC  " & oCmd.Description
                                Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSPECIFIC, oCmd.Description)
                            Case eCmdType.PSTATUS
                                sCmdDesc = "PSTATUS  " & oCmd.Description
                                Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSTATUS, oCmd.Description)
                        End Select
                    Catch ex As Exception
                        ' Only the first failure shows a message while m_bTWErrorDisplayed stays
                        ' True; the loop still goes on to the remaining commands.
                        If Not m_bTWErrorDisplayed Then
                            MsgBox(m_sMsg_13_VM_Send_Error & ": " & vbCrLf & vbCrLf & sCmdDesc & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next
            End If
            ' The queue is emptied even when sends failed, so failed commands are not retried on
            ' the next save.
            m_aCmdList.Clear()

            Windows.Forms.Cursor.Current = Cursors.Arrow
            ' Reloads the form so its grids show the saved state.
            frm_VM_SetIntAcc_Load(Nothing, Nothing)

            '****************END*SERVER SEND***************************************************************
        End If
    End Sub

    Private Sub grdILRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
        ' bFormLoaded keeps this check from running while the grid is being filled.
        If bFormLoaded Then
            ' A -1 in column 0 means the row cannot be used; columns 3 to 5 are reset and the edit
            ' cancelled, otherwise column 5 is set to True to flag the row.
            If grdILRT(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
                grdILRT(e.Row, 3) = 0
                grdILRT(e.Row, 4) = -1
                grdILRT(e.Row, 5) = False
                e.Cancel = True
            Else
                grdILRT(e.Row, 5) = True
            End If
        End If
    End Sub

    Private Sub btnPCAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click
        Dim oForm As New frmSetVM_RTPCOverride
        oForm.StartingLoc = Me.PointToScreen(Me.Location)
        oForm.ShowDialog()
        oForm.Dispose()
    End Sub

    Private Sub grdILAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.BeforeEdit
        ' Column 8 is editable only when UpdateCRSStatus accepts the value in column 2 of the same
        ' row.
        If e.Col = 8 Then
            ' Check if this can be edited
            If RateTiger.UpdateCRSStatus(grdILAlloc(e.Row, 2)) = False Then
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub grdILRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.BeforeEdit
    End Sub


    Private Sub pbCopy_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave

        ' The image toggles between the _G and _C variants as the mouse leaves and enters.
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter

        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        'Only Copy Current Season
        Dim oForm As New frm_VM_SetRatCopy

        ' Copying needs a selected season (ID above 0); pending edits are saved first so the copy
        ' starts from the current data.
        If m_iSelectedVMSeasonID > 0 Then   'There is at least one season defined
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()
            oForm.SourceSeasonID = m_iSelectedVMSeasonID
            ' The confirm and cancellation IDs passed on come from this form's own state.
            oForm.ZalriTroSetup = True
            oForm.WDConfirmID = m_iWDConfirmID
            oForm.WEConfirmID = m_iWEConfirmID
            oForm.WDCXLID = m_iWDCXLID
            oForm.WECXLID = m_iWECXLID
            ' The form is reloaded only when the copy dialog returns OK.
            If oForm.ShowDialog() = DialogResult.OK Then
                Dim iDestSSNID As Integer = oForm.DestSeasonID
                frm_VM_SetIntAcc_Load(Nothing, Nothing)
            End If

        End If
        ' The dialog is created before the season check, so it is disposed here on both paths.
        oForm.Dispose()
    End Sub

    Private Sub pbRecap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.Click
        Dim oForm As New PrintBWTWRecap

        ' Shows the print dialog first, so the user picks the printer before the recap prints.
        oForm.ShowPrintDialog = True
        oForm.PrintRecap()
    End Sub


    Private Sub pbRecap_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' VM_PRATE test
        Dim oCmdList As New ArrayList

        ' Test call with fixed arguments; the commands it adds to oCmdList are not used
        ' afterwards.
        RateTiger.VM_PRATE(oCmdList, New Date(2005, 2, 22), New Date(2005, 2, 23), 4, "", 0, False)

    End Sub

    ''' <summary>
    ''' Builds a reservation retrieval request, posts it to the configured request URL and reports
    ''' the server online if any response comes back.
    ''' </summary>
    Private Sub btnPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPing.Click
        Dim rgbyResponse() As Byte
        Dim rgbyRequest() As Byte
        Const C_DQUOTE As String = """"
        ' Parts of the XML are separated by carriage returns.
        Const C_CR As String = vbCr
        Dim szRequest As String = ""
        Dim szContent As String = ""
        Dim szResponse As String = ""
        Dim oHTTPClient As Net.WebClient = New Net.WebClient

        Try
            ' < OTA_HotelGetMsgRQ xmlns=”http://www.opentravel.org/OTA/2003/05” TimeStamp="2005-01-28T16:02:36+08:00" Version="1.100" xmlns:xsi=”http://www.w3.org/2001/XMLSchema-instance”>
            ' <Messages>
            '<Message HotelCode="" ReasonForRequest="Reservation Retrieval" EndSeqNmbr="9"/>
            '</Messages></OTA_HotelGetMsgRQ>
            szContent = "<OTA_HotelGetMsgRQ" & _
                        " xmlns=" & C_DQUOTE & "http://www.opentravel.org/OTA/2003/05" & C_DQUOTE & _
                        " TimeStamp=" & C_DQUOTE & VM_Xml.VM_XMLAuditDate() & C_DQUOTE & C_CR

            szContent = szContent & "Version=" & C_DQUOTE & "1.100" & C_DQUOTE & _
                        " xmlns:xsi=" & C_DQUOTE & "http://www.w3.org/2001/XMLSchema-instance" & C_DQUOTE & _
                        ">" & C_CR

            szContent = szContent & "<Messages>" & C_CR
            ' The hotel code comes from RateTiger.GetHotelID, and EndSeqNmbr is fixed at 9.
            szContent = szContent & "<Message HotelCode=" & C_DQUOTE & RateTiger.GetHotelID() & C_DQUOTE & _
                        " ReasonForRequest=" & C_DQUOTE & "Reservation Retrieval" & C_DQUOTE & _
                        " EndSeqNmbr=" & C_DQUOTE & "9" & C_DQUOTE & "/>" & C_CR
            szContent = szContent & "</Messages>" & C_CR
            szContent = szContent & "</OTA_HotelGetMsgRQ>"


            ' XML_Mess wraps the content under the OTA_HotelGetMsgRQ message name to form the full
            ' request body.
            szRequest = szRequest & VM_RT_XML.XML_Mess("OTA_HotelGetMsgRQ", szContent)

            rgbyRequest = System.Text.Encoding.UTF8.GetBytes(szRequest)
            oHTTPClient.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            ' UploadData posts the UTF-8 bytes and throws on network or HTTP errors, which sends
            ' control to the offline message.
            rgbyResponse = oHTTPClient.UploadData(Globals.VM_VM.URL_Request, rgbyRequest)
            ' The decoded reply is not checked; getting a response is enough for the online
            ' message.
            szResponse = System.Text.Encoding.UTF8.GetString(rgbyResponse)
            MsgBox(m_sMsg_30_BelroVan_server_is_online)
        Catch ex As Exception
            MsgBox(m_sMsg_67_BelroVan_server_is_not_online_or_th)
        Finally
            ' The client is disposed whether the post succeeded or failed.
            oHTTPClient.Dispose()
        End Try
    End Sub

    Private Sub chkTA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTA.CheckedChanged

    End Sub

End Class
