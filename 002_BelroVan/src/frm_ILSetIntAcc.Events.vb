' Event handlers for a settings form with several grids (seasons, room types, allocations) and
' buttons that open related dialogs. The Save, plan code, room type and form-closing handlers all
' run the same sequence: ApplyDiscounts, ApplyRoomTypes, ApplySeasons and sbSaveData. Each then
' walks the shared m_aCmdList, sends every recognised command through DeviceServer.sbSendIL and
' clears the list. They share m_bTWErrorDisplayed, so only the first send failure is reported.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports C1.Win.C1FlexGrid
Imports ElectronicLocks.Common
Imports BelroVan.Controls

Partial Public Class frm_ILSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only this handler checks LicenseKey.CRInnLink before sending. After sending it reloads the
    ''' form through its Load handler so the grids show the saved state.
    ''' </summary>
    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        Dim cmd As Object
        Dim sMsg As String = ""

        ' The wait cursor is set before the slow apply, save and send steps, and it is reset once
        ' the list has been cleared.
        Cursor.Current = Cursors.WaitCursor

        ' These four calls run before m_aCmdList is read, so anything they add to it is sent in
        ' this same pass.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        ' If the licence check fails, nothing is sent, but the list is still cleared below, so the
        ' queued commands are dropped.
        If m_aCmdList.Count > 0 Then

            If LicenseKey.CRInnLink = True Then
                For Each cmd In m_aCmdList
                    Try
                        ' The cmd variable is typed Object, so ID and Description are late-bound.
                        ' An ID that matches none of these five cases is skipped without any
                        ' message.
                        Select Case CType(cmd.ID, eCmdType)
                            Case eCmdType.PGUARANTEE
                                sMsg = "PGUARANTEE  " & cmd.Description
                                DeviceServer.sbSendIL(enFNCodesToIL.PGUARANTEE, cmd.Description)
                            Case eCmdType.POVERALL
                                sMsg = "POVERALL  " & cmd.Description
                                DeviceServer.sbSendIL(enFNCodesToIL.POVERALL, cmd.Description)
                            Case eCmdType.PRATE
                                sMsg = "PRATE  " & cmd.Description
                                DeviceServer.sbSendIL(enFNCodesToIL.PRATE, cmd.Description)
                            Case eCmdType.PSPECIFIC
                                sMsg = "PSPECIFIC  " & cmd.Description
                                DeviceServer.sbSendIL(enFNCodesToIL.PSPECIFIC, cmd.Description)
                            Case eCmdType.PSTATUS
                                sMsg = "PSTATUS  " & cmd.Description
                                DeviceServer.sbSendIL(enFNCodesToIL.PSTATUS, cmd.Description)
                        End Select
                    Catch ex As Exception
                        ' The flag is set after the first failure and is never reset in this file.
                        ' The loop keeps going after a failed send, and later failures pass
                        ' silently.
                        If m_bTWErrorDisplayed = False Then
                            MsgBox(m_sMsg_13_IL_Send_Error & ": " & vbCrLf & vbCrLf & sMsg & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next
            End If
        End If

        ' The list is cleared whether or not each send succeeded, so a failed command is not
        ' retried on the next save.
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
        'also refresh the season grid
        Call frm_ILSetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The MouseEnter and MouseLeave pairs swap each picture button between its translated
    ''' "_C"/"_B" image and its "_G" image.
    ''' </summary>
    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(sender As Object, e As EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(sender As Object, e As EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(sender As Object, e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(sender As Object, e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

    Private Sub btnPlanCodes_Click(sender As Object, e As EventArgs) Handles btnPlanCodes.Click
        Dim cmd As Object
        Dim sMsg As String = ""
        ' Only employee ID 1 may open this dialog. Every other login gets the rights message and
        ' returns before anything is saved or sent.
        If VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If
        ' The dialog is modal, so the save and send below run only after it closes. Unlike pbSave,
        ' this path sends without checking LicenseKey.CRInnLink.
        Dim form As frm_ILSetPlanCode = New frm_ILSetPlanCode()
        form.StartingLoc = PointToScreen(Location)
        form.ShowDialog()

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sMsg = "PGUARANTEE  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PGUARANTEE, cmd.Description)
                        Case eCmdType.POVERALL
                            sMsg = "POVERALL  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.POVERALL, cmd.Description)
                        Case eCmdType.PRATE
                            sMsg = "PRATE  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PRATE, cmd.Description)
                        Case eCmdType.PSPECIFIC
                            sMsg = "PSPECIFIC  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PSPECIFIC, cmd.Description)
                        Case eCmdType.PSTATUS
                            sMsg = "PSTATUS  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PSTATUS, cmd.Description)
                    End Select
                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_IL_Send_Error & ": " & vbCrLf & vbCrLf & sMsg & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
        'also refresh the season grid
        Call frm_ILSetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs on every close and does not set e.Cancel, so the form always closes. Pending edits are
    ''' applied, saved and sent first. There is no reload here because the form is going away.
    ''' </summary>
    Private Sub frm_ILSetIntAcc_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Dim cmd As Object
        Dim sMsg As String = ""

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sMsg = "PGUARANTEE  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PGUARANTEE, cmd.Description)
                        Case eCmdType.POVERALL
                            sMsg = "POVERALL  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.POVERALL, cmd.Description)
                        Case eCmdType.PRATE
                            sMsg = "PRATE  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PRATE, cmd.Description)
                        Case eCmdType.PSPECIFIC
                            sMsg = "PSPECIFIC  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PSPECIFIC, cmd.Description)
                        Case eCmdType.PSTATUS
                            sMsg = "PSTATUS  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PSTATUS, cmd.Description)
                    End Select
                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_IL_Send_Error & ": " & vbCrLf & vbCrLf & sMsg & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The bFormLoaded guard stops rows from being flagged while the grid is filled during load.
    ''' </summary>
    Private Sub grdSeasons_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdSeasons.AfterEdit
        If bFormLoaded = False Then
            Exit Sub
        End If

        ' Column 10 is set to True on any edit to the row.
        grdSeasons(e.Row, 10) = True

        ' This only warns; the value in column 4 is kept and the edit is not cancelled.
        If e.Col = 4 Then
            'if tiertype = tiered, then should not have value in tier specials column
            If grdSeasons(e.Row, 3) = 1 AndAlso grdSeasons(e.Row, 4) > 0 Then
                MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Holding Ctrl while clicking starts ILOverride.exe from the application folder. It starts
    ''' only if the file exists and CRInnLink is licensed; otherwise the click does nothing. Shell
    ''' does not wait for the program to exit. A plain click opens the frm_ILFrotoAva dialog
    ''' instead.
    ''' </summary>
    Private Sub pbAvail_Click(sender As Object, e As EventArgs) Handles pbAvail.Click
        If Control.ModifierKeys = Keys.Control Then
            If IO.File.Exists(Application.StartupPath & "\ILOverride.exe") = True Then
                If LicenseKey.CRInnLink Then
                    Call Shell(Application.StartupPath & "\ILOverride.exe", AppWinStyle.NormalFocus)
                End If
            End If
        Else
            Dim form As frm_ILFrotoAva = New frm_ILFrotoAva()
            form.StartingLoc = PointToScreen(Location)
            form.ShowDialog()
        End If
    End Sub

    Private Sub pbGroupAlloc_Click(sender As Object, e As EventArgs) Handles pbGroupAlloc.Click
    End Sub

    Private Sub pbSendRes_Click(sender As Object, e As EventArgs) Handles pbSendRes.Click
    End Sub

    ''' <summary>
    ''' Checks every allocation row that is not yet checked, and gives each one the same column 8
    ''' value taken from the room type row m_RowRT. Rows that were already checked keep their
    ''' values.
    ''' </summary>
    Private Sub pbAssignAll_Click(sender As Object, e As EventArgs) Handles pbAssignAll.Click
        Dim i As Integer

        ' The loop starts at 1 to skip the grid's first row. Every row at index 1 or above is
        ' visited.
        For i = 1 To grdILAlloc.Rows.Count - 1
            If CBool(grdILAlloc(i, 1)) = False Then
                grdILAlloc(i, 1) = Not CBool(grdILAlloc(i, 1))
                ' Column 8 gets room type column 2 minus column 3. For example, 10 and 4 give 6.
                grdILAlloc(i, 8) = CInt(grdILRT(m_RowRT, 2)) - CInt(grdILRT(m_RowRT, 3))
                grdILAlloc(i, 9) = True
            End If
        Next
    End Sub

    Private Sub pbAssignAll_MouseEnter(sender As Object, e As EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(sender As Object, e As EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    ''' <summary>
    ''' Same flow as btnPlanCodes_Click, including the employee ID 1 check and sending without the
    ''' licence check. The one difference is that the dialog is placed by setting its Location.
    ''' </summary>
    Private Sub pbRmType_Click(sender As Object, e As EventArgs) Handles pbRmType.Click
        Dim cmd As Object
        Dim sMsg As String = ""
        If VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If
        Dim form As frm_ILSetRmType = New frm_ILSetRmType()
        form.Location = PointToScreen(Location)
        form.BringToFront()
        form.ShowDialog()

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sMsg = "PGUARANTEE  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PGUARANTEE, cmd.Description)
                        Case eCmdType.POVERALL
                            sMsg = "POVERALL  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.POVERALL, cmd.Description)
                        Case eCmdType.PRATE
                            sMsg = "PRATE  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PRATE, cmd.Description)
                        Case eCmdType.PSPECIFIC
                            sMsg = "PSPECIFIC  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PSPECIFIC, cmd.Description)
                        Case eCmdType.PSTATUS
                            sMsg = "PSTATUS  " & cmd.Description
                            DeviceServer.sbSendIL(enFNCodesToIL.PSTATUS, cmd.Description)
                    End Select
                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_IL_Send_Error & ": " & vbCrLf & vbCrLf & sMsg & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
        'also refresh the room type grid
        Call frm_ILSetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Rows are not flagged while the form is still loading.
    ''' </summary>
    Private Sub grdILRT_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdILRT.AfterEdit
        'set update flag to yes
        If bFormLoaded = False Then
            Exit Sub
        End If

        ' A row whose column 0 holds -1 cannot be edited. Columns 3, 4 and 5 go back to 0, -1 and
        ' False, and the edit is cancelled.
        If grdILRT(e.Row, 0) = -1 Then
            MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
            grdILRT(e.Row, 3) = 0
            grdILRT(e.Row, 4) = -1
            grdILRT(e.Row, 5) = False
            e.Cancel = True
            Exit Sub
        End If

        ' Column 5 marks the room type row as changed.
        grdILRT(e.Row, 5) = True

    End Sub

    Private Sub btnPCAlloc_Click(sender As Object, e As EventArgs) Handles btnPCAlloc.Click

        Dim form As frmSetTWPCOverride = New frmSetTWPCOverride()
        form.StartingLoc = PointToScreen(Location)
        form.ShowDialog()

    End Sub

    ''' <summary>
    ''' Only edits to column 8 are gated. They are cancelled when InnLink.UpdateCRSStatus returns
    ''' False for the row's column 2 value. Every other column edits freely.
    ''' </summary>
    Private Sub grdILAlloc_BeforeEdit(sender As Object, e As RowColEventArgs) Handles grdILAlloc.BeforeEdit
        'determine if the crs has already allocated the room yet or not
        If e.Col = 8 Then
            If InnLink.UpdateCRSStatus(grdILAlloc(e.Row, 2)) = False Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdILRT_BeforeEdit(sender As Object, e As RowColEventArgs) Handles grdILRT.BeforeEdit

    End Sub

    Private Sub pbCopy_MouseLeave(sender As Object, e As EventArgs) Handles pbCopy.MouseLeave
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(sender As Object, e As EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    ''' <summary>
    ''' Saves pending edits, then opens the copy dialog for the selected season. Unlike the other
    ''' save paths, this one neither sends nor clears m_aCmdList.
    ''' </summary>
    Private Sub pbCopy_Click(sender As Object, e As EventArgs) Handles pbCopy.Click
        Dim Form As frm_ILSetRatCopy = New frm_ILSetRatCopy

        ' When no season is selected (ID zero or less) nothing is saved. The dialog instance
        ' created above is never shown.
        If m_iSelectedVMSeasonID <= 0 Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        ' The copy dialog receives the source season and the four confirm and cancel IDs held by
        ' this form.
        Form.SourceSeasonID = m_iSelectedVMSeasonID
        Form.ZalriTroSetup = True
        'update confirm/cxl ids
        Form.WDConfirmID = m_iWDConfirmID
        Form.WEConfirmID = m_iWEConfirmID
        Form.WDCXLID = m_iWDCXLID
        Form.WECXLID = m_iWECXLID
        ' The form reloads only when the dialog returns OK. Cancelling leaves the grids as they
        ' were after the save above.
        If Form.ShowDialog() = DialogResult.OK Then
            Dim lDest As Integer = Form.DestSeasonID
            'also refresh the form
            Call frm_ILSetIntAcc_Load(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Prints the recap, showing the print dialog first.
    ''' </summary>
    Private Sub pbRecap_Click(sender As Object, e As EventArgs) Handles pbRecap.Click
        Dim oPrint As New BelroVan.Business.PrintBWTWRecap
        oPrint.ShowPrintDialog = True
        oPrint.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(sender As Object, e As EventArgs) Handles pbRecap.MouseEnter
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(sender As Object, e As EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

End Class
