' Event handlers for the setup form: editing room types, copying rates between seasons, printing a
' recap, guarding grid edits and checking whether the reservation server answers. The room-type
' and rate-copy handlers both run ApplyDiscounts, ApplyRoomTypes, ApplySeasons and then sbSaveData
' before opening their dialog, and afterwards reload the form through frm_MRSetIntAcc_Load. After
' the room-type dialog, commands queued in m_aCmdList are sent one by one through
' Globals.DeviceServer.sbSendMR, and the list is then cleared.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_MRSetIntAcc
    Inherits System.Windows.Forms.Form

    ' MakeRes variables

    Public Enum eCmdType
        ''' <summary>
        ''' Command kinds are stored as the ID of each entry in m_aCmdList. PCLOSE and POPEN have no
        ''' case in the send loop of pbRmType_Click, so entries of those kinds are passed over and
        ''' then dropped when the list is cleared.
        ''' </summary>
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        ''' <summary>
        ''' PSTATUS entries are sent with the MR_PALL function code, not a code named after PSTATUS.
        ''' </summary>
        PSTATUS = 6
    End Enum


    Private Sub pbRmType_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles pbRmType.Click
        ' Only the login whose EmployeeID equals 1 may open room-type setup; every other login
        ' gets the invalid-rights message and nothing is saved.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            Dim frmSet As New frm_MRSetRmType

            ' Places the dialog at this form's own Location converted to screen coordinates, so it
            ' opens offset from the form's top-left corner.
            frmSet.Location = Me.PointToScreen(Me.Location)

            frmSet.BringToFront()

            frmSet.ShowDialog()
            frmSet.Dispose()

            Dim cmd As Object
            Dim sCmd As String = ""

            Cursor.Current = Cursors.WaitCursor

            ' Grid edits are applied to the data before sbSaveData, so the save and any commands
            ' sent afterwards include pending changes.
            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()

            ' save everything
            sbSaveData()

            ' cmd is typed Object, so ID and Description are resolved at run time; each entry must
            ' expose both members.
            If m_aCmdList.Count > 0 Then
                For Each cmd In m_aCmdList
                    ' Each send has its own Try, so one failed command does not stop the rest of
                    ' the list.
                    Try
                        Select Case CType(cmd.ID, eCmdType)
                            Case eCmdType.PGUARANTEE
                                ' sCmd is set before the send so that the error message names the
                                ' command that failed.
                                sCmd = "PGUARANTEE  " & cmd.Description
                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MR_PGUARANTEE, cmd.Description)

                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & cmd.Description
                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MR_POVERALL, cmd.Description)

                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & cmd.Description
                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MR_PRATE, cmd.Description)

                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & cmd.Description
                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MR_PSPECIFIC, cmd.Description)

                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & cmd.Description
                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MR_PALL, cmd.Description)

                        End Select
                    Catch ex As Exception
                        ' The flag is not reset in this handler, so after the first failure later
                        ' send errors are swallowed without a message.
                        If m_bTWErrorDisplayed = False Then
                            MsgBox(m_sMsg_13_MR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next
            End If

            ' The queue is cleared even when sends failed, so failed commands are not retried on
            ' the next pass.
            m_aCmdList.Clear()

            Cursor.Current = Cursors.Arrow

            ' Reloads the form so it shows the data just saved and any room types changed in the
            ' dialog.
            frm_MRSetIntAcc_Load(Nothing, Nothing)
        Else
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, _
                    MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)

            Exit Sub
        End If

    End Sub

    Private Sub grdMRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMRRT.AfterEdit
        ' bFormLoaded keeps this check from running while the grid is being filled during load.
        If bFormLoaded = True Then
            ' A -1 in column 0 marks a room type not set up yet. The edit is undone by resetting
            ' columns 3, 4 and 5 and then cancelled. Column 5 is set False when an edit is
            ' rejected and True when one is accepted.
            If grdMRRT(e.Row, 0) = -1 Then
                Dim sMsg As String

                sMsg = m_sMsg_57_Please_setup_this_Room_Type_in_the_Room

                MsgBox(sMsg)

                grdMRRT(e.Row, 3) = 0
                grdMRRT(e.Row, 4) = -1
                grdMRRT(e.Row, 5) = False

                e.Cancel = True
            Else
                grdMRRT(e.Row, 5) = True
            End If
        End If
    End Sub

    Private Sub btnPCAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click
        Dim frmTWOverride As New BelroVan.frmSetTWPCOverride

        frmTWOverride.StartingLoc = Me.PointToScreen(Me.Location)

        frmTWOverride.ShowDialog()
        frmTWOverride.Dispose()
    End Sub

    Private Sub grdMRAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMRAlloc.BeforeEdit
        ' Column 8 can be edited only when UpdateCRSStatus returns True for the text in column 2
        ' of the same row; otherwise the edit is cancelled before it begins.
        If e.Col = 8 Then
            Dim sCRSInfo As String
            sCRSInfo = grdMRAlloc(e.Row, 2)
            If BelroVan.Business.MakeRes.UpdateCRSStatus(sCRSInfo) = False Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdMRRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMRRT.BeforeEdit

    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        ' The "_G" image is shown while the mouse is away and the "_C" image while it hovers.
        Me.pbCopy.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        Me.pbCopy.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub


    Private Sub pbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim frmRatCopy As New frm_MRSetRatCopy

        ' Nothing happens unless a season is selected (ID above 0), but the dialog created above
        ' is still disposed at the end.
        If m_iSelectedVMSeasonID > 0 Then
            Dim iDestSeasonID As Integer
            Cursor.Current = Cursors.WaitCursor

            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()

            sbSaveData()

            ' Passes the source season and the weekday and weekend confirmation and cancellation
            ' IDs so the copy dialog can use the current settings.
            frmRatCopy.SourceSeasonID = m_iSelectedVMSeasonID
            frmRatCopy.MakeResSetup = True

            frmRatCopy.WDConfirmID = m_iWDConfirmID
            frmRatCopy.WEConfirmID = m_iWEConfirmID
            frmRatCopy.WDCXLID = m_iWDCXLID
            frmRatCopy.WECXLID = m_iWECXLID

            ' The form is reloaded only when the copy is confirmed with OK.
            If frmRatCopy.ShowDialog = Windows.Forms.DialogResult.OK Then
                iDestSeasonID = frmRatCopy.DestSeasonID

                frm_MRSetIntAcc_Load(Nothing, Nothing)
            End If

        End If
        frmRatCopy.Dispose()
    End Sub

    Private Sub pbRecap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.Click
        Dim NewPrint As PrintBWTWRecap

        NewPrint = New PrintBWTWRecap
        ' Lets the user pick a printer before the recap prints.
        NewPrint.ShowPrintDialog = True

        NewPrint.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        Me.pbRecap.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        Me.pbRecap.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim aRates As New ArrayList

        BelroVan.Business.MakeRes.MR_PRATE(aRates, New Date(2005, 2, 22), New Date(2005, 2, 23), 4, "", 0)
    End Sub

    Private Sub btnPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPing.Click
        Dim request As Object
        Dim ResponseArray() As Byte
        Dim SendByteArray() As Byte
        Dim sQuot As String = Chr(34)
        ' sCRLF holds only a carriage return, Chr(13), with no line feed.
        Dim sCRLF As String = Chr(13)

        Dim sRQ As String
        Dim oWebClient As New System.Net.WebClient

        Try

            sRQ = ""
            sRQ = "<?xml version=" & sQuot & "1.0" & sQuot & " encoding=" & sQuot & "UTF-8" & sQuot & "?>" & sCRLF
            sRQ = sRQ & "<BookingRetrievalRQ xmlns=" & sQuot & "http://www.MakeResconnect.com/EQC/BR/2007/02" & sQuot & " xmlns:xsi=" & sQuot & "http://www.w3.org/2001/XMLSchema-instance" & sQuot & ">" & sCRLF
            ' Escape turns characters such as quotes and ampersands in the stored user name and
            ' password into entities, so they cannot break the XML attributes.
            sRQ = sRQ & "<Authentication username=" & sQuot & System.Security.SecurityElement.Escape(Globals.VM_MR.User) & sQuot & " password=" & sQuot & System.Security.SecurityElement.Escape(Globals.VM_MR.Pwd) & sQuot & "/>" & sCRLF
            sRQ = sRQ & "<Hotel id=" & sQuot & "0000" & sQuot & "/>" & sCRLF
            sRQ = sRQ & "</BookingRetrievalRQ>"

            SendByteArray = System.Text.Encoding.UTF8.GetBytes(sRQ)
            oWebClient.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            ' Posts the XML to URL_Request. The reply content is decoded but not checked: any
            ' reply counts as online, and any exception, such as a network or HTTP error, counts
            ' as offline.
            ResponseArray = oWebClient.UploadData(Globals.VM_MR.URL_Request, SendByteArray)

            request = System.Text.Encoding.UTF8.GetString(ResponseArray)

            MsgBox(m_sMsg_26_MakeRes_server_is_online)

        Catch ex As Exception
            MsgBox(m_sMsg_63_MakeRes_server_is_not_online_or_the_ad)
        Finally
            ' Disposing in Finally releases the WebClient on both the success path and the error
            ' path.
            oWebClient.Dispose()
        End Try

    End Sub
End Class
