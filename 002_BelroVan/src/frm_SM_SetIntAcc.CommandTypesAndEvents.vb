' Handles the buttons and grid events of a partial form class that edits rates, room types and
' seasons and pushes queued commands to a device server. The room type and copy buttons share one
' flow: apply the pending discount, room type and season edits, save through sbSaveData, then act
' and reload the form by calling its Load handler. Queued commands in m_aCmdList are sent one by
' one by ID, and m_bTWErrorDisplayed limits send failures to one message box. The grid handlers
' check cell edits, and the ping button posts an XML request to Globals.VM_SM.URL_Request.
Option Compare Text
Imports System.Net
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Partial Public Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form

    '
    ' the values for the commands can be position dependent therefore , before any commandes are added please
    ' make note of the ordering of this list.
    ' Also note that the values of the commands dont seem to have a meaning to Siteminder either other than the
    ' uniqieness , all commands must be uniqs that identifes them. Starts at 0
    '
    ' If you add to this list add it to the end and not the middle.....
    '
    Enum eCmdType
        ''' <summary>
        ''' Values follow declaration order from 0, so PCLOSE is 0 and PSTATUS is 6. The send loop
        ''' has no Case for PCLOSE or POPEN, so queued entries with those IDs send nothing.
        ''' </summary>
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum


    '
    ' Determine if an error is displayed , if so , only display it once.
    '


    Private Sub pbRmType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRmType.Click
        ' Only employee ID 1 may go on; any other login gets the rights message and returns before
        ' the dialog opens.
        If BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If

        Dim frm As New frm_SM_SetRmType
        frm.Location = PointToScreen(Location)
        frm.BringToFront()
        ' ShowDialog blocks until the room type dialog closes, so the apply and save steps below
        ' run after it.
        frm.ShowDialog()
        frm.Dispose()

        Dim cmd As Object
        Dim sCommand As String = ""
        Cursor.Current = Cursors.WaitCursor

        ' These three Apply calls run before sbSaveData, in this order; the copy button uses the
        ' same sequence.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()

        sbSaveData()                        '    update databse 02/02/2011 

        '
        '   send all changes to SM
        '
        If m_aCmdList.Count > 0 Then
            ' cmd is declared Object, so ID and Description are resolved late at run time. Each
            ' command has its own Try, so one failed send does not stop the rest.
            For Each cmd In m_aCmdList

                Try
                    Select Case cmd.ID
                        Case eCmdType.PGUARANTEE
                            ' sCommand keeps the label and payload of the current send so the
                            ' error box can show which command failed.
                            sCommand = "PGUARANTEE  " & cmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.PGUARANTEE, cmd.Description)
                        Case eCmdType.POVERALL
                            sCommand = "POVERALL  " & cmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.POVERALL, cmd.Description)
                        Case eCmdType.PRATE
                            sCommand = "PRATE  " & cmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.PRATE, cmd.Description)
                        Case eCmdType.PSPECIFIC
                            sCommand = "PSPECIFIC  " & cmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.PSPECIFIC, cmd.Description)
                        Case eCmdType.PSTATUS
                            sCommand = "PSTATUS  " & cmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.PSTATUS, cmd.Description)
                    End Select
                Catch ex As Exception
                    ' The flag is never reset here, so after the first failure, later failures in
                    ' this loop and in later clicks show no message.
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_SM_Send_Error & ": " & vbCrLf & vbCrLf & sCommand & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If

                End Try
            Next
        End If

        ' The list is cleared whether the sends worked or not, so a failed command is not sent
        ' again.
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow

        ' Reloads the form by calling its Load handler directly, with no sender or event args.
        frm_SM_SetIntAcc_Load(Nothing, Nothing)
    End Sub

    Private Sub grdGRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit
        If bFormLoaded Then
            ' A value of -1 in column 0 marks a room type that has no setup. The edit is undone by
            ' resetting columns 3 to 5 and cancelling it.
            If grdGRRT(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
                grdGRRT(e.Row, 3) = 0
                grdGRRT(e.Row, 4) = -1
                grdGRRT(e.Row, 5) = False
                e.Cancel = True
                Exit Sub
            End If
            ' Column 5 is set to True on each accepted edit. The bFormLoaded check keeps grid
            ' filling during load from setting it.
            grdGRRT(e.Row, 5) = True
        End If

    End Sub

    Private Sub btnPCAlloc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click
        Dim frm As New frmSetTWPCOverride

        ' The dialog opens at the screen position of this form's Location point.
        frm.StartingLoc = PointToScreen(Location)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub grdGRAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRAlloc.BeforeEdit
        ' Column 8 can only be edited when UpdateCRSStatus returns True for the column 2 value of
        ' that row.
        If e.Col = 8 Then
            If Not SiteMinder.UpdateCRSStatus(grdGRAlloc(e.Row, 2)) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdGRRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.BeforeEdit

    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    ''' <summary>
    ''' The hover swaps the image to the _C variant; leaving restores the _G variant.
    ''' </summary>
    Private Sub pbCopy_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim CopyForm As New frm_SM_SetRatCopy

        ' If no season is selected (ID 0 or less), nothing is saved and the copy dialog is not
        ' shown, but CopyForm is still disposed.
        If m_iSelectedVMSeasonID > 0 Then
            Cursor.Current = Cursors.WaitCursor

            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()

            sbSaveData()                        ' update databse 02/02/2011 

            CopyForm.SourceSeasonID = m_iSelectedVMSeasonID
            CopyForm.BestWesternSetup = True
            CopyForm.WDConfirmID = m_iWDConfirmID
            CopyForm.WEConfirmID = m_iWEConfirmID
            CopyForm.WDCXLID = m_iWDCXLID
            CopyForm.WECXLID = m_iWECXLID
            ' The form reloads only when the copy dialog returns OK.
            If CopyForm.ShowDialog = DialogResult.OK Then
                Dim iDestSeasonID As Integer = CopyForm.DestSeasonID
                frm_SM_SetIntAcc_Load(Nothing, Nothing)
            End If
        End If
        CopyForm.Dispose()

    End Sub


    Private Sub pbRecap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.Click
        Dim RateRecap As New PrintBWTWRecap()
        ' ShowPrintDialog lets the user pick a printer before the recap prints.
        RateRecap.ShowPrintDialog = True
        RateRecap.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

Private Sub btnPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPing.Click

    Dim content As Byte()
    Dim result As Byte()

    ' Chr(34) is the double quote used around attribute values. Chr(13) is a carriage return that
    ' separates the request lines.
    Dim l_Quote As String = Chr(34)
    Dim newline As String = Chr(13)
    Dim l_sRequestString As String
    Dim l_sPOSTData As String = ""
    Dim request As WebClient = New WebClient

    Try

        l_sRequestString = "<OTA_HotelGetMsgRQ xmlns=" & l_Quote & "http://www.opentravel.org/OTA/2003/05" & l_Quote & " TimeStamp=" & l_Quote & VM_Xml.SiteMinderXMLAuditDate() & l_Quote & newline
        l_sRequestString += "Version=" & l_Quote & "1.100" & l_Quote & " xmlns:xsi=" & l_Quote & "http://www.w3.org/2001/XMLSchema-instance" & l_Quote & ">" & newline
        l_sRequestString += ("<Messages>") & newline
        ' The hotel code comes from SiteMinder.GetHotelID at send time.
        l_sRequestString += "<Message HotelCode=" & l_Quote & BelroVan.Business.SiteMinder.GetHotelID() & l_Quote & " ReasonForRequest=" & l_Quote & "Reservation Retrieval" & l_Quote & " EndSeqNmbr=" & l_Quote & "9" & l_Quote & "/>" & newline
        l_sRequestString += ("</Messages>") & newline
        l_sRequestString += ("</OTA_HotelGetMsgRQ>")

        ' XML_Mess wraps the request with its message name before it is posted.
        l_sPOSTData = l_sPOSTData & SM_Xml.XML_Mess("OTA_HotelGetMsgRQ", l_sRequestString)

        content = System.Text.Encoding.UTF8.GetBytes(l_sPOSTData)

        request.Headers.Add("Content-Type", "application/x-www-form-urlencoded")

        ' UploadData posts the bytes with the POST method by default.
        result = request.UploadData(BelroVan.Business.Globals.VM_SM.URL_Request, content)

        ' The decoded reply is discarded. Reaching the next line only means the upload did not
        ' throw, so online status rests on the lack of an exception.
        System.Text.Encoding.UTF8.GetString(result)

        MsgBox(m_sMsg_28_SiteMinder_server_is_online)
    Catch ex As Exception
        ' Any exception, including one raised while building the request, shows the offline
        ' message.
        MsgBox(m_sMsg_65_SiteMinder_server_is_not_online_or_the_)

    Finally
        ' The WebClient is disposed on both paths.
        request.Dispose()
    End Try

End Sub


End Class
