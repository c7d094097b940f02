' Backs the buttons and grid events of the interface settings form. Several handlers first push
' pending edits through ApplyDiscounts, ApplyRoomTypes, ApplySeasons and sbSaveData, and then
' reload the form through frm_TCSetIntAcc_Load. The room-type button also sends each queued entry
' in m_aCmdList to the device server and then empties that list. The ping button builds an XML
' booking-retrieval request from the stored credentials and treats any reply as proof that the
' server is reachable.
Option Compare Text

Imports System.Text
Imports System.Net

Imports BelroVan.Business


Partial Public Class frm_TCSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each value is matched against the ID of an entry in m_aCmdList. PCLOSE and POPEN have no
    ''' branch in the send loop, so entries with those IDs are skipped there.
    ''' </summary>
    Public Enum eCmdType As Integer
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum


    Private Sub pbRmType_Click(sender As Object, e As System.EventArgs) Handles pbRmType.Click
        ' Only the login whose EmployeeID is 1 may open the room-type setup. Every other login
        ' gets the rights message and nothing is saved or sent.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If

        Dim frm As frm_TCSetRmType = New frm_TCSetRmType
        frm.Location = Me.PointToScreen(Location)
        frm.BringToFront()
        frm.ShowDialog()
        frm.Dispose()
        Dim cmd As Object
        Dim sResult As String = ""

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        ' Edits are applied and saved in this order before sending. This lets the commands go out
        ' after the new data is stored.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()

        sbSaveData()

        If m_aCmdList.Count > 0 Then

            ' The cmd variable is declared As Object, so ID and Description are resolved at run
            ' time. Each command type maps to its own code cast to enFNCodesToTC, with Description
            ' as the payload.
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            ' sResult is set before the send, so if the send throws, the error
                            ' message names the command that failed.
                            sResult = "PGUARANTEE  " & cmd.Description
                            Globals.DeviceServer.sbSendTC(CType(6006, enFNCodesToTC), CStr(cmd.Description))

                        Case eCmdType.POVERALL
                            sResult = "POVERALL  " & cmd.Description
                            Globals.DeviceServer.sbSendTC(CType(6003, enFNCodesToTC), CStr(cmd.Description))

                        Case eCmdType.PRATE
                            sResult = "PRATE  " & cmd.Description
                            Globals.DeviceServer.sbSendTC(CType(6005, enFNCodesToTC), CStr(cmd.Description))

                        Case eCmdType.PSPECIFIC
                            sResult = "PSPECIFIC  " & cmd.Description
                            Globals.DeviceServer.sbSendTC(CType(6004, enFNCodesToTC), CStr(cmd.Description))

                        Case eCmdType.PSTATUS
                            sResult = "PSTATUS  " & cmd.Description
                            Globals.DeviceServer.sbSendTC(CType(6007, enFNCodesToTC), CStr(cmd.Description))

                    End Select
                Catch ex As Exception
                    ' m_bTWErrorDisplayed limits the send-error box to the first failure while the
                    ' flag stays False. Later failures in the loop, or in later runs, are passed
                    ' over silently.
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_EX_Send_Error & ": " & vbCrLf & vbCrLf & sResult & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try

            Next
        End If

        ' The list is cleared even when sends failed, so those commands are not retried on the
        ' next run.
        m_aCmdList.Clear()

        System.Windows.Forms.Cursor.Current = Cursors.Arrow

        ' Reloads the form so the grids show the data that was just saved.
        Call frm_TCSetIntAcc_Load(Nothing, Nothing)
    End Sub

    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTCRT.AfterEdit
        If bFormLoaded = False Then Exit Sub

        ' A value of -1 in column 0 marks a room type not yet set up. Example: an edit on such a
        ' row resets column 3 to 0, column 4 to -1 and column 5 to False, then cancels. Any other
        ' row gets column 5 set to True.
        If grdTCRT(e.Row, 0) = -1 Then
            MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
            grdTCRT(e.Row, 3) = 0
            grdTCRT(e.Row, 4) = -1
            grdTCRT(e.Row, 5) = False
            e.Cancel = True
            Exit Sub
        End If

        grdTCRT(e.Row, 5) = True
    End Sub

    Private Sub btnPCAlloc_Click(sender As Object, e As System.EventArgs) Handles btnPCAlloc.Click
        Dim frm As frmSetTWPCOverride = New frmSetTWPCOverride

        frm.StartingLoc = Me.PointToScreen(Location)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub grdTCAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTCAlloc.BeforeEdit
        ' Column 8 may be edited only when UpdateCRSStatus, given the row's column 2 text, returns
        ' True. Otherwise the edit is cancelled before it starts.
        If e.Col = 8 Then
            If Not TravelClick.UpdateCRSStatus(CStr(grdTCAlloc(e.Row, 2))) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdTCRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTCRT.BeforeEdit
    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim f As frm_TCSetRatCopy = New frm_TCSetRatCopy

        ' Copying needs a selected season with an ID above zero.
        If m_iSelectedVMSeasonID <= 0 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Saves current edits first so the copy form starts from the stored data for the source
        ' season.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()

        sbSaveData()

        f.SourceSeasonID = m_iSelectedVMSeasonID
        ' The confirmation and cancellation IDs for weekdays and weekends are handed over together
        ' with the source season.
        f.ZalriTroSetup = True

        f.WDConfirmID = m_iWDConfirmID
        f.WEConfirmID = m_iWEConfirmID

        f.WDCXLID = m_iWDCXLID
        f.WECXLID = m_iWECXLID

        If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim iSeasonID As Integer = f.DestSeasonID

            ' Reloads only when the copy form returns OK, so cancelling leaves the display as it
            ' was.
            Call frm_TCSetIntAcc_Load(Nothing, Nothing)
        End If
        f.Dispose()
    End Sub

    Private Sub pbRecap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.Click
        Dim printObj As PrintBWTWRecap = New PrintBWTWRecap
        printObj.ShowPrintDialog = True
        printObj.PrintRecap()
    End Sub



    Private Sub pbRecap_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        Me.pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        Me.pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim aCmds As ArrayList = New ArrayList
        TravelClick.TC_PRATE(aCmds, New Date(2005, 2, 22), New Date(2005, 2, 23), 4, "", 0)
    End Sub


    Private Sub btnPing_Click(sender As Object, e As System.EventArgs) Handles btnPing.Click
        Dim q As String = """"
        Dim n As String = Chr(13)
        Dim request As String

        Dim responseData As String
        Dim request_1B As Byte()
        Dim response_1B As Byte()

        Dim webClient As New System.Net.WebClient

        Try
            request = ""

            ' The request is built by hand. Chr(13) separates lines, and the user and password are
            ' XML-escaped so quotes or angle brackets cannot break the attributes.
            request = "<?xml version=" & q & "1.0" & q & " encoding=" & q & "UTF-8" & q & "?>" & n
            request = request & "<BookingRetrievalRQ xmlns=" & q & "http://www.expediaconnect.com/EQC/BR/2007/02" & q & " xmlns:xsi=" & q & "http://www.w3.org/2001/XMLSchema-instance" & q & ">" & n
            request = request & "<Authentication username=" & q & System.Security.SecurityElement.Escape(Globals.VM_TC.User) & q & " password=" & q & System.Security.SecurityElement.Escape(Globals.VM_TC.Pwd) & q & "/>" & n
            request = request & "<Hotel id=" & q & "0000" & q & "/>" & n
            request = request & "</BookingRetrievalRQ>"

            request_1B = System.Text.Encoding.UTF8.GetBytes(request)

            webClient.Headers.Add("Content-Type", "application/x-www-form-urlencoded")

            ' The reply content is not checked; a successful upload alone counts as online. Any
            ' exception, such as a network failure or an HTTP error status raised by WebClient,
            ' shows the not-online message instead.
            response_1B = webClient.UploadData(Globals.VM_TC.URL_Request, request_1B)
            responseData = System.Text.Encoding.UTF8.GetString(response_1B)

            MsgBox(m_sMsg_29_TravelClick_server_is_online)
        Catch ex As Exception
            MsgBox(m_sMsg_66_TravelClick_server_is_not_online_or_the)
        Finally
            ' Disposes the client on both the success and the failure path.
            webClient.Dispose()
        End Try

    End Sub
End Class
