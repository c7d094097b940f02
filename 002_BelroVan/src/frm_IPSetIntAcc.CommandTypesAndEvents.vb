' Handles the buttons, grids and closing event of the settings form. Every save path runs
' ApplyDiscounts, ApplyRoomTypes, ApplySeasons and then sbSaveData, then walks the shared
' m_aCmdList, sends only its PSPECIFIC and PGUARANTEE entries through DeviceServer.sbSendIP, and
' clears the list. The save paths other than closing then call the Load handler to rebuild the
' screen. Shared flags tie the handlers together: m_bTWErrorDisplayed limits send-error dialogs,
' and bFormLoaded keeps grid edit handlers quiet while data is being loaded. Option Strict Off is
' what allows the late-bound ID and Description reads on the untyped command entries.
Option Compare Text
Option Explicit On
Option Strict Off

Imports System
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms

Partial Public Class frm_IPSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The members take the values 0 to 6 in declaration order, and each m_aCmdList entry's ID is
    ''' cast to this enum, so reordering or inserting members changes which entries get sent.
    ''' </summary>
    Public Enum eCmdType
        PCLOSE          '0
        POPEN           '1
        POVERALL        '2
        PSPECIFIC       '3
        PGUARANTEE      '4
        PRATE           '5
        PSTATUS         '6
    End Enum

    ''' <summary>
    ''' Saves, then sends queued commands only when the license-key flag is set; this is the only
    ''' one of the four send loops in this file that checks that flag.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        ' Holds the text of the most recent SPECIFIC or GUARANTEE command for the error dialog; it
        ' is not reset per entry, so a failure on another entry shows the last text set.
        Dim sTWCmd As String = ""

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The three Apply calls always precede sbSaveData in this file; keep that order in every
        ' save path if one of them changes.
        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()
        Call sbSaveData()

        ' Both guards only skip the sending; the Clear below still runs, so with the license flag
        ' off, queued commands are dropped unsent.
        If (m_aCmdList.Count > 0) Then
            If (Business.Globals.LicenseKey.CRReservIT = True) Then
                ' Entries are plain Objects read by late binding, so an entry without ID or
                ' Description raises an exception inside the Try and goes to the error dialog
                ' instead of stopping the loop.
                For Each asCmd As Object In m_aCmdList
                    Try
                        ' POPEN, POVERALL, PRATE and PSTATUS have empty branches, and an ID
                        ' outside 0 to 6 matches no case, so those entries are consumed without
                        ' any call.
                        Select Case (CType(asCmd.ID, eCmdType))
                            Case eCmdType.POPEN
                            Case eCmdType.POVERALL
                            Case eCmdType.PSPECIFIC
                                sTWCmd = "PSPECIFIC  " & asCmd.Description
                                ' The entry's Description is passed through unchanged as the
                                ' payload; the text in sTWCmd is only for display.
                                Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.SPECIFIC, asCmd.Description)
                            Case eCmdType.PGUARANTEE
                                sTWCmd = "PGUARANTEE  " & asCmd.Description
                                Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.GUARANTEE, asCmd.Description)
                            Case eCmdType.PRATE
                            Case eCmdType.PSTATUS
                        End Select

                    Catch ex As Exception
                        ' Once set, this flag suppresses the dialog for every later failure in all
                        ' four send loops of this file, and none of them resets it.
                        If m_bTWErrorDisplayed = False Then
                            MsgBox(m_sMsg_13_IP_Send_Error & ": " & vbCrLf & vbCrLf & sTWCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next
            End If
        End If
        ' Clearing after the loop, whatever the sends did, means a command that failed is not
        ' retried on the next save.
        m_aCmdList.Clear()

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        ' Rebuilds the screen by calling the Load handler directly with Nothing for sender and e,
        ' so that handler must not depend on its arguments.
        Call frm_IPSetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Each hover handler pair swaps a translated image from the "frmPics" group on enter and puts
    ''' the other variant back on leave.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub


    ''' <summary>
    ''' Only EmployeeID 1 may continue; any other login gets the rights message and nothing is saved
    ''' or sent.
    ''' </summary>
    Private Sub btnPlanCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click
        If (Business.Globals.VM_EmpLogIn.EmployeeID <> 1) Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, , m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If
        Dim frmChild As New frm_IPSetPlanCode
        ' The form's own Location is passed through PointToScreen, so the child's start point is
        ' offset from this form's screen position.
        frmChild.StartingLoc = PointToScreen(Me.Location)
        frmChild.ShowDialog()
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' here explicitly.
        frmChild.Dispose()

        Dim asCmd As Object
        Dim sTWCmd As String = ""

        ' After the child dialog closes, the same save, send and reload sequence as pbSave_Click
        ' runs, except that no license flag is checked before sending.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()
        Call sbSaveData()

        '... SEND THE COMMANDS TO THE SERVER

        If (m_aCmdList.Count > 0) Then
            For Each asCmd In m_aCmdList
                Try
                    Select Case (CType(asCmd.ID, eCmdType))
                        Case eCmdType.POPEN
                        Case eCmdType.POVERALL
                        Case eCmdType.PSPECIFIC
                            sTWCmd = "PSPECIFIC  " & asCmd.Description
                            Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.SPECIFIC, asCmd.Description)
                        Case eCmdType.PGUARANTEE
                            sTWCmd = "PGUARANTEE  " & asCmd.Description
                            Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.GUARANTEE, asCmd.Description)
                        Case eCmdType.PRATE
                        Case eCmdType.PSTATUS
                    End Select

                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_IP_Send_Error & ": " & vbCrLf & vbCrLf & sTWCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        Call frm_IPSetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Saves and sends on close but never sets e.Cancel and does not reload, so the form always
    ''' closes even when a send fails.
    ''' </summary>
    Private Sub frm_IPSetIntAcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Dim asCmd As Object
        Dim sTWCmd As String = ""
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Moving focus away from the current control can raise that control's Validating event,
        ' such as txtPwd_Validating, before the save steps run.
        txtID.Focus()
        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()
        Call sbSaveData()
        If (m_aCmdList.Count > 0) Then
            For Each asCmd In m_aCmdList
                Try
                    Select Case (CType(asCmd.ID, eCmdType))
                        Case eCmdType.POPEN
                        Case eCmdType.POVERALL
                        Case eCmdType.PSPECIFIC
                            sTWCmd = "PSPECIFIC  " & asCmd.Description
                            Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.SPECIFIC, asCmd.Description)
                        Case eCmdType.PGUARANTEE
                            sTWCmd = "PGUARANTEE  " & asCmd.Description
                            Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.GUARANTEE, asCmd.Description)
                        Case eCmdType.PRATE
                        Case eCmdType.PSTATUS
                    End Select

                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_IP_Send_Error & ": " & vbCrLf & vbCrLf & sTWCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()
        System.Windows.Forms.Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Skipped until bFormLoaded is True, so values written while the grid is filling do not flag
    ''' rows as changed.
    ''' </summary>
    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        If (bFormLoaded = True) Then
            grdSeasons.SetData(e.Row, 10, True)   ' STD,EXTENDED,SPECIFIC DT COMMENT WAS CHANGED.. NEED TO SAVE

            '... CHECK FOR TIER THINGS - IF TIER TYPE IS : TIERED then Locked
            If (e.Col = 4 AndAlso grdSeasons.GetData(e.Row, 3) = 1) Then
                '... NOT APPLIED IF TIER TYPE IS TIERED
                If grdSeasons.GetData(e.Row, 4) > 0 Then
                    ' This is only a warning: the entered value stays, and column 10 is already
                    ' set, so it is saved. Example: column 3 holds 1 and the user types 5 into
                    ' column 4, the message shows and 5 remains.
                    MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ctrl alone must be held, since ModifierKeys must equal Keys.Control exactly (Ctrl+Shift
    ''' fails). The external program starts only if it exists in the startup folder and the license
    ''' flag is set; otherwise the click does nothing.
    ''' </summary>
    Private Sub pbAvail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAvail.Click
        If (System.Windows.Forms.Control.ModifierKeys = Keys.Control) Then
            If IO.File.Exists(Application.StartupPath & "\IPOverride.exe") AndAlso Business.Globals.LicenseKey.CRReservIT Then
                Shell(Application.StartupPath & "\IPOverride.exe", AppWinStyle.NormalFocus)
            End If
        Else
            '... NEW SCREEN : INPOINTS AVAILABILITY
            Dim frmChild As New frm_IPFrotoAva
            ' A plain click opens the availability dialog modally and disposes it afterwards.
            frmChild.StartingLoc = PointToScreen(Me.Location)
            frmChild.ShowDialog()
            frmChild.Dispose()
        End If

    End Sub

    Private Sub pbGroupAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click

    End Sub


    Private Sub pbSendRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSendRes.Click

    End Sub

    Private Sub pbAssignAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
        Dim i As Integer
        ' Starts at row 1 because row 0 of the grid is the header row.
        For i = 1 To grdILAlloc.Rows.Count - 1
            If (CBool(grdILAlloc.GetData(i, 1)) = False) Then
                ' Because the guard just found column 1 False, this expression always stores True.
                grdILAlloc.SetData(i, 1, CType(grdILAlloc.GetData(i, 1), Boolean) = False)
                ' Every unassigned row gets the same figure from the selected room-type row
                ' m_RowRT. Example: column 2 holds 10 and column 3 holds 4, so each such row gets
                ' 6.
                grdILAlloc.SetData(i, 8, CInt(grdILRT.GetData(m_RowRT, 2)) - CInt(grdILRT.GetData(m_RowRT, 3)))
                grdILAlloc.SetData(i, 9, True)
            End If
        Next
    End Sub

    Private Sub pbAssignAll_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    ''' <summary>
    ''' Same EmployeeID 1 gate and the same save, send and reload sequence after the dialog as
    ''' btnPlanCodes_Click.
    ''' </summary>
    Private Sub pbRmType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRmType.Click
        If (Business.Globals.VM_EmpLogIn.EmployeeID <> 1) Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, , m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If
        Dim frmChild As New frm_IPSetRmType
        ' Unlike the other child dialogs, this one is placed through Location rather than
        ' StartingLoc.
        frmChild.Location = PointToScreen(Me.Location)
        frmChild.BringToFront()
        frmChild.ShowDialog()
        frmChild.Dispose()

        Dim asCmd As Object
        Dim sTWCmd As String = ""

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()
        Call sbSaveData()

        '... SEND THE COMMANDS TO THE SERVER

        If (m_aCmdList.Count > 0) Then
            For Each asCmd In m_aCmdList
                Try
                    Select Case (CType(asCmd.ID, eCmdType))
                        Case eCmdType.POPEN
                        Case eCmdType.POVERALL
                        Case eCmdType.PSPECIFIC
                            sTWCmd = "PSPECIFIC  " & asCmd.Description
                            Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.SPECIFIC, asCmd.Description)
                        Case eCmdType.PGUARANTEE
                            sTWCmd = "PGUARANTEE  " & asCmd.Description
                            Business.Globals.DeviceServer.sbSendIP(Business.enFNCodesToIP.GUARANTEE, asCmd.Description)
                        Case eCmdType.PRATE
                        Case eCmdType.PSTATUS
                    End Select

                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_IP_Send_Error & ": " & vbCrLf & vbCrLf & sTWCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        Call frm_IPSetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A column 0 value of -1 marks a row with no room type set up. Such an edit resets columns 3,
    ''' 4 and 5 and leaves early. Any other edit after loading sets the row's status back to open.
    ''' </summary>
    Private Sub grdILRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
        If (bFormLoaded = True) Then
            If (grdILRT.GetData(e.Row, 0) = -1) Then
                '... must have a room type setup, so tell the user to setup the room type in the room type selection.
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
                grdILRT.SetData(e.Row, 3, 0)
                grdILRT.SetData(e.Row, 4, -1)
                grdILRT.SetData(e.Row, 5, False)               '... set status to closed
                e.Cancel = True
                Exit Sub
            Else
                grdILRT.SetData(e.Row, 5, True)            '... set status to open
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only shows the override dialog; unlike the plan-code and room-type dialogs, it has no rights
    ''' check and no save or send afterwards.
    ''' </summary>
    Private Sub btnPCAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click
        Dim frmChild As New frmSetTWPCOverride

        frmChild.StartingLoc = PointToScreen(Me.Location)
        frmChild.ShowDialog()
        frmChild.Dispose()

    End Sub

    ''' <summary>
    ''' Column 8 can be edited only when UpdateCRSStatus, called with the row's column 2 value,
    ''' returns True; otherwise the editor never opens. pbAssignAll_Click fills column 8 with
    ''' SetData, which is not a user edit and does not go through this check.
    ''' </summary>
    Private Sub grdILAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.BeforeEdit
        If e.Col = 8 Then
            '... make call to update agent confirm checkbox
            If (Business.InnPoints.UpdateCRSStatus(grdILAlloc.GetData(e.Row, 2)) = False) Then
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    Private Sub grdILRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.BeforeEdit
    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        Me.pbCopy.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        Me.pbCopy.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        ' The child is created before the season check, so the Dispose at the end runs in both
        ' cases.
        Dim frmChild As New frm_IPSetRatCopy
        ' Nothing happens unless a season is selected (ID above 0).
        If (Me.m_iSelectedVMSeasonID > 0) Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            '... save the setup and copy it to the newly added season.
            Call ApplyDiscounts()
            Call ApplyRoomTypes()
            Call ApplySeasons()
            Call sbSaveData()
            frmChild.SourceSeasonID = m_iSelectedVMSeasonID
            frmChild.ZalriTroSetup = True
            ' The four confirm and cancellation IDs are passed into the dialog alongside the
            ' source season.
            frmChild.WDConfirmID = m_iWDConfirmID
            frmChild.WEConfirmID = m_iWEConfirmID
            frmChild.WDCXLID = m_iWDCXLID
            frmChild.WECXLID = m_iWECXLID

            If frmChild.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The screen is reloaded only when the dialog returns OK; on any other result the
                ' current view stays as it is.
                Call frm_IPSetIntAcc_Load(Nothing, Nothing)   'start over
            End If
        End If
        frmChild.Dispose()

    End Sub

    Private Sub pbRecap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.Click
        ' The print dialog is shown before the recap is printed.
        Dim rpt As New Business.PrintBWTWRecap()
        rpt.ShowPrintDialog = True
        rpt.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        ' These images come from the "frmSAM_pics" group rather than "frmPics".
        Me.pbRecap.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRecap.MouseLeave
        Me.pbRecap.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub btnPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPing.Click
        Using objTest As New System.Net.WebClient()
        End Using
    End Sub
    Private Sub txtPwd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPwd.Validating

        ' Acts only when a device row exists and its stored Password differs from the text box.
        ' Matching text, or no row, leaves focus free to move.
        If mdtDevice_CR IsNot Nothing AndAlso mdtDevice_CR.Rows.Count > 0 AndAlso CType(mdtDevice_CR.Rows(0)("Password"), String) <> txtPwd.Text Then
            Dim sMsg As String = ""
            Dim lProceed As Boolean = False

            ' When no password is stored, the change is accepted without asking or contacting the
            ' server.
            If CType(mdtDevice_CR.Rows(0)("Password"), String) = "" Then
                lProceed = True
            ElseIf MsgBox("Send Password Change to ReservIT?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Cursor.Current = Cursors.WaitCursor
                Me.Refresh()

                ' The interface is cleared before the new request is filled in, so no field from
                ' an earlier request is carried over.
                Business.Globals.PWD_Interface.PWD_Clear()
                Business.Globals.PWD_Interface.Login = Me.txtUsr.Text
                Business.Globals.PWD_Interface.NewPassword = txtPwd.Text
                Business.Globals.PWD_Interface.OldPassword = CType(mdtDevice_CR.Rows(0)("Password"), String)

                ' The request is queued at the head with 30000 as its timeout argument. A True
                ' result only means a reply came back; the reply XML is judged next.
                If Business.Globals.PWD_Interface.ProcessPWD(Business.enQuePrio.eInsertAtHead, 30000) Then

                    Cursor.Current = Cursors.Default
                    Me.Refresh()

                    Dim i As Integer = 0
                    Dim sCode As String = ""
                    Dim sType As String = ""
                    Dim sError As String = ""

                    ' InStr returns 0 when "<Success" is absent, and the comparison ignores case.
                    ' Without it, the reply is treated as a failure and lProceed stays False.
                    If InStr(Business.Globals.PWD_Interface.PWD_RET_XML, "<Success", CompareMethod.Text) <= 0 Then
                        sMsg = ""
                        ' Counts the "<Error " elements and reads each by its 1-based index.
                        ' Example: two errors give i = 1 and 2, which adds two lines to the
                        ' message.
                        Dim iCountField As Integer = Business.VM_Xml.CountXML(Business.Globals.PWD_Interface.PWD_RET_XML, "", "", "<Error ")
                        i = 1
                        Do While i <= iCountField
                            sCode = Business.VM_Xml.GetXML(Business.Globals.PWD_Interface.PWD_RET_XML, "<Error ", "code", "'", i, False)
                            sType = Business.VM_Xml.GetXML(Business.Globals.PWD_Interface.PWD_RET_XML, "<Error ", "Type", "'", i, False)
                            sError = Business.VM_Xml.GetXML(Business.Globals.PWD_Interface.PWD_RET_XML, "", "<Error", ">", i, False)
                            sMsg = sMsg & vbCrLf & "Error Code: " & sCode & " Error Type: " & sType & " '" & sError & "'"
                            i = i + 1
                        Loop
                        MsgBox("Unsuccessfull Password Change - " & vbCrLf & sMsg)
                    Else
                        sMsg = ""
                        ' Warnings are counted by their closing tag but read through the "<Warning
                        ' " opening, so both forms must appear in the reply.
                        Dim iCountField As Integer = Business.VM_Xml.CountXML(Business.Globals.PWD_Interface.PWD_RET_XML, "", "", "</Warning>")
                        i = 1
                        Do While i <= iCountField
                            sError = Business.VM_Xml.GetXML(Business.Globals.PWD_Interface.PWD_RET_XML, "", "<Warning ", ">", i, False)
                            sMsg = sMsg & vbCrLf & "Warning: " & sError
                            i = i + 1
                        Loop

                        ' Success goes ahead even when warnings are present; they are only added
                        ' to the closing message.
                        lProceed = True
                    End If
                Else

                    Cursor.Current = Cursors.Default
                    Me.Refresh()

                    MsgBox("Error communicating with ReservIT!")
                End If
            End If

            If lProceed = False Then
                '... If nothing was entered... then force the use to enter the password or 
                '... cancel/exit the screen
                txtPwd.Text = CType(mdtDevice_CR.Rows(0)("Password"), String)
                ' Restoring the stored password and cancelling keeps focus in the box, so the user
                ' cannot leave it with an unsent change.
                e.Cancel = True
            Else
                ' The save runs only after the change is accepted, either with no stored password
                ' or with a success reply.
                Call sbSaveData()

                '... if the cloud already exists then call the command that will update the devicesettings
                '... change with the cloud... this will be asynchronous... similar to calling the routine
                '... that will upload a room image.
                '... the CR file, only holds the setting in the cloud and these are not downloaded to 
                '... the local machine.
                Business.Globals.DeviceServer.sbSend(Business.enFNCodesToSRV.CRTEXT, "CRN")
                ' sMsg carries any warnings collected above; with no warnings or no stored
                ' password, only the success line shows.
                MsgBox("Successfully Submitted Password Change to ReservIT!" & vbCrLf & sMsg)
            End If
        End If

    End Sub

End Class
