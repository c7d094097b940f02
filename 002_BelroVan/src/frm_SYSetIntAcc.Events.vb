' Event handlers for a settings form that edits seasons, room types and allocation rows in grids
' and sends changes out through Globals.DeviceServer.sbSendSY. Save, the plan-code and room-type
' dialogs, and form closing all run the same sequence: ApplyDiscounts, ApplyRoomTypes and
' ApplySeasons, then sbSaveData, then each command queued in m_aCmdList is sent and the list is
' cleared. Every one of these paths except closing then calls frm_SYSetIntAcc_Load to repopulate
' the form. Grid edit handlers use bFormLoaded to ignore edits made during loading, and they set
' per-row flag columns when a row is edited. Option Compare Text makes string comparisons in this
' file case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frm_SYSetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Variable Messages"

#End Region

#Region "Class Level Variables"

#End Region


    ''' <summary>
    ''' Saves the grids and sends the queued commands, but unlike the other save paths it sends only
    ''' when m_aCmdList has entries and Globals.LicenseKey.CRSynXis is True.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Dim sMsgHdr As String = ""
        Dim lCmd As Object

        Cursor.Current = Cursors.WaitCursor

        ' m_aCmdList is read only after these three calls and sbSaveData, so any commands they add
        ' are sent during the same click.
        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()

        Call sbSaveData()

        If m_aCmdList.Count > 0 AndAlso Globals.LicenseKey.CRSynXis = True Then
            ' lCmd is declared as Object, so ID and Description are resolved at run time. An ID
            ' that matches none of the five eCmdType cases falls through the Select and nothing is
            ' sent for it.
            For Each lCmd In m_aCmdList
                Try
                    ' Each command type maps to one enFNCodesToSY code, and Description is passed
                    ' as the payload. sMsgHdr is set before the send so that a failure message
                    ' names the command that threw.
                    Select Case CType(lCmd.ID, eCmdType)
                        Case eCmdType.POVERALL
                            sMsgHdr = "POVERALL  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysOverallDis, lCmd.Description)
                        Case eCmdType.PRATE
                            sMsgHdr = "PRATE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysRates, lCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sMsgHdr = "PSPECIFIC  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysSpecificDis, lCmd.Description)
                        Case eCmdType.PSTATUS
                            sMsgHdr = "PSTATUS  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysStatus, lCmd.Description)
                        Case eCmdType.PGUARANTEE
                            sMsgHdr = "PGUARANTEE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysGuarantee, lCmd.Description)
                    End Select
                Catch ex As Exception
                    ' The first failure is shown and m_bSyErrorDisplayed is set. While the flag
                    ' stays True, later failures are swallowed. The loop continues with the next
                    ' command, so one failed send does not stop the rest.
                    If m_bSyErrorDisplayed = False Then
                        MsgBox("Synxis " & m_sMsg_10_Send_Error & ": " & vbCrLf _
                        & vbCrLf & sMsgHdr & vbCrLf & vbCrLf _
                        & ex.Message, MsgBoxStyle.Critical)
                        m_bSyErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        ' The list is cleared even when nothing was sent, including when the license flag is
        ' False. Queued commands are therefore dropped rather than carried over to the next save.
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
        ' Calls the Load handler directly, with Nothing arguments, to repopulate the form after
        ' saving.
        frm_SYSetIntAcc_Load(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Hover handlers swap the button picture between two translated images from the frmPics set:
    ''' the _C image on enter and the _G image on leave.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub
    Private Sub pbUpdate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub
    Private Sub btnPlanCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click

        ' Only the login with EmployeeID 1 may open this dialog. Any other user gets the rights
        ' message, and nothing is saved or sent.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            Call MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & _
                        m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Return
        End If

        Dim frmSydialog As New frm_SYSetPlanCode

        ' Positions the dialog through its StartingLoc property, using this form's location
        ' converted to screen coordinates.
        frmSydialog.StartingLoc = Me.PointToScreen(Me.Location)
        Call frmSydialog.ShowDialog()
        Call frmSydialog.Dispose()

        ' After the modal dialog closes, the same apply, save and send sequence as pbSave runs.
        ' The send loop here has no license check.
        Dim sMsgHdr As String = ""
        Dim lCmd As Object

        Cursor.Current = Cursors.WaitCursor

        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()

        Call sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each lCmd In m_aCmdList
                Try
                    Select Case CType(lCmd.ID, eCmdType)
                        Case eCmdType.POVERALL
                            sMsgHdr = "POVERALL  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysOverallDis, lCmd.Description)
                        Case eCmdType.PRATE
                            sMsgHdr = "PRATE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysRates, lCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sMsgHdr = "PSPECIFIC  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysSpecificDis, lCmd.Description)
                        Case eCmdType.PSTATUS
                            sMsgHdr = "PSTATUS  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysStatus, lCmd.Description)
                        Case eCmdType.PGUARANTEE
                            sMsgHdr = "PGUARANTEE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysGuarantee, lCmd.Description)
                    End Select
                Catch ex As Exception
                    If m_bSyErrorDisplayed = False Then
                        MsgBox("Sy " & m_sMsg_10_Send_Error & ": " & vbCrLf _
                        & vbCrLf & sMsgHdr & vbCrLf & vbCrLf _
                        & ex.Message, MsgBoxStyle.Critical)
                        m_bSyErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
        frm_SYSetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Runs on every close and uses the same apply, save and send sequence but does not reload.
    ''' e.Cancel is never set, so the form closes even when a send fails.
    ''' </summary>
    Private Sub frm_SYSetIntAcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        Dim sMsgHdr As String = ""
        Dim lCmd As Object

        Cursor.Current = Cursors.WaitCursor

        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()

        Call sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each lCmd In m_aCmdList
                Try
                    Select Case CType(lCmd.ID, eCmdType)
                        Case eCmdType.POVERALL
                            sMsgHdr = "POVERALL  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysOverallDis, lCmd.Description)
                        Case eCmdType.PRATE
                            sMsgHdr = "PRATE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysRates, lCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sMsgHdr = "PSPECIFIC  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysSpecificDis, lCmd.Description)
                        Case eCmdType.PSTATUS
                            sMsgHdr = "PSTATUS  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysStatus, lCmd.Description)
                        Case eCmdType.PGUARANTEE
                            sMsgHdr = "PGUARANTEE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysGuarantee, lCmd.Description)
                    End Select
                Catch ex As Exception
                    If m_bSyErrorDisplayed = False Then
                        MsgBox("Sy " & m_sMsg_10_Send_Error & ": " & vbCrLf _
                        & vbCrLf & sMsgHdr & vbCrLf & vbCrLf _
                        & ex.Message, MsgBoxStyle.Critical)
                        m_bSyErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Ignored until bFormLoaded is True, so filling the grid during load does not flag rows. Any
    ''' edit after that sets column 10 of the edited row to True.
    ''' </summary>
    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        If bFormLoaded = True Then
            grdSeasons(e.Row, 10) = True

            ' Warns without undoing the edit when column 4 is edited to a value above 0 on a row
            ' whose column 3 is 1. For example, with column 3 = 1, a new column 4 value of 5 shows
            ' the message, while a value of 0 does not.
            If e.Col = 4 AndAlso grdSeasons(e.Row, 3) = 1 AndAlso grdSeasons(e.Row, 4) > 0 Then
                MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
            End If
        End If
    End Sub
    Private Sub pbAvail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAvail.Click

        ' ModifierKeys must equal Keys.Control exactly, so only Ctrl alone takes this branch. Ctrl
        ' with Shift or Alt, or no modifier at all, opens frm_SyFrotoAva instead.
        If Control.ModifierKeys = Keys.Control Then

            ' SyOverride.exe in the startup folder is launched only if the file exists and
            ' CRSynXis is True. Otherwise the Ctrl-click does nothing.
            If IO.File.Exists(Application.StartupPath & "\SyOverride.exe") AndAlso _
               Globals.LicenseKey.CRSynXis = True Then

                Call Shell(Application.StartupPath & "\SyOverride.exe", AppWinStyle.NormalFocus)
            End If

        Else

            Dim frmSydialog As New frm_SyFrotoAva
            frmSydialog.StartingLoc = Me.PointToScreen(Me.Location)
            Call frmSydialog.ShowDialog()
            Call frmSydialog.Dispose()

        End If

    End Sub
    Private Sub pbGroupAlloc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click

    End Sub
    Private Sub pbSendRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSendRes.Click

    End Sub
    ''' <summary>
    ''' Visits rows 1 through the last row and checks column 1 on each row that is not yet checked.
    ''' It sets that row's column 8 to column 2 minus column 3 of the room-type row m_RowRT, and
    ''' sets column 9 to True. Every newly checked row gets the same value: with 10 in column 2 and
    ''' 4 in column 3, each one gets 6. Rows that are already checked keep their column 8.
    ''' </summary>
    Private Sub pbAssignAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click

        For Row As Integer = 1 To grdSyAlloc.Rows.Count - 1
            If Not CBool(grdSyAlloc(Row, 1)) Then
                grdSyAlloc(Row, 1) = Not CBool(grdSyAlloc(Row, 1))
                grdSyAlloc(Row, 8) = CInt(grdSyRT(m_RowRT, 2)) - CInt(grdSyRT(m_RowRT, 3))
                grdSyAlloc(Row, 9) = True

            End If
        Next

    End Sub
    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub
    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub
    Private Sub pbRmType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRmType.Click

        ' Applies the same EmployeeID 1 rights check as the plan-code button before the room-type
        ' dialog opens.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            Call MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & _
                        m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Return
        End If

        Dim frmSydialog As New frm_SySetRmType

        ' This dialog is placed by setting Location directly, while the plan-code dialog uses
        ' StartingLoc.
        frmSydialog.Location = Me.PointToScreen(Me.Location)
        frmSydialog.BringToFront()
        Call frmSydialog.ShowDialog()
        Call frmSydialog.Dispose()
        ' The same apply, save and send sequence follows the dialog, again without the license
        ' check on sending.
        Dim sMsgHdr As String = ""
        Dim lCmd As Object

        Cursor.Current = Cursors.WaitCursor

        Call ApplyDiscounts()
        Call ApplyRoomTypes()
        Call ApplySeasons()

        Call sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each lCmd In m_aCmdList
                Try
                    Select Case CType(lCmd.ID, eCmdType)
                        Case eCmdType.POVERALL
                            sMsgHdr = "POVERALL  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysOverallDis, lCmd.Description)
                        Case eCmdType.PRATE
                            sMsgHdr = "PRATE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysRates, lCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sMsgHdr = "PSPECIFIC  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysSpecificDis, lCmd.Description)
                        Case eCmdType.PSTATUS
                            sMsgHdr = "PSTATUS  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysStatus, lCmd.Description)
                        Case eCmdType.PGUARANTEE
                            sMsgHdr = "PGUARANTEE  " & lCmd.Description
                            Globals.DeviceServer.sbSendSY(enFNCodesToSY.SelectSysGuarantee, lCmd.Description)
                    End Select
                Catch ex As Exception
                    If m_bSyErrorDisplayed = False Then
                        MsgBox("Sy " & m_sMsg_10_Send_Error & ": " & vbCrLf _
                        & vbCrLf & sMsgHdr & vbCrLf & vbCrLf _
                        & ex.Message, MsgBoxStyle.Critical)
                        m_bSyErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
        frm_SYSetIntAcc_Load(Nothing, Nothing)
    End Sub
    Private Sub grdSyRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSyRT.AfterEdit


        ' A row whose column 0 holds -1 cannot be edited. The handler shows a message and resets
        ' columns 3 to 6 to 0, -1, False and -1. Any other row has column 5 set to True to mark it
        ' as edited, and the reset clears that mark.
        If bFormLoaded = True Then
            If grdSyRT(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)
                grdSyRT(e.Row, 3) = 0
                grdSyRT(e.Row, 4) = -1
                grdSyRT(e.Row, 5) = False
                grdSyRT(e.Row, 6) = -1
                e.Cancel = True
            Else
                grdSyRT(e.Row, 5) = True
            End If
        End If
    End Sub
    Private Sub btnPCAlloc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click

    End Sub
    Private Sub grdSyAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSyAlloc.BeforeEdit
        ' Column 8 can be edited only when UpdateCRSStatus returns True for the row's column 2
        ' value. A False result cancels the edit before the editor opens.
        If e.Col = 8 Then
            If Not SynXis.UpdateCRSStatus(grdSyAlloc(e.Row, 2)) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdSyRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSyRT.BeforeEdit


    End Sub

    ''' <summary>
    ''' pbCopy uses the same _G and _C hover image pair from frmPics.
    ''' </summary>
    Private Sub pbCopy_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim frmSeasCopy As New frm_SYSetRatCopy
        Dim iAns As System.Windows.Forms.DialogResult
        Dim iDestSeasonID As Integer

        ' Nothing happens unless a season is selected, meaning m_iSelectedVMSeasonID is above 0.
        ' The copy form is still created and disposed in either case.
        If m_iSelectedVMSeasonID > 0 Then
            Cursor.Current = Cursors.WaitCursor
            Call ApplyDiscounts()
            Call ApplyRoomTypes()
            Call ApplySeasons()

            ' The grids are applied and saved before the copy dialog opens. Unlike the other save
            ' paths, m_aCmdList is neither sent nor cleared here.
            Call sbSaveData()

            ' The dialog receives the source season, the SynXisSetup flag, and the four confirm
            ' and CXL IDs that this form holds.
            frmSeasCopy.SourceSeasonID = m_iSelectedVMSeasonID
            frmSeasCopy.SynXisSetup = True

            frmSeasCopy.WDConfirmID = m_iWDConfirmID
            frmSeasCopy.WEConfirmID = m_iWEConfirmID

            frmSeasCopy.WDCXLID = m_iWDCXLID
            frmSeasCopy.WECXLID = m_iWECXLID

            iAns = frmSeasCopy.ShowDialog()

            ' Only an OK result reloads the form so the copy is shown. Cancel leaves the form as
            ' it was after the save.
            If iAns = Windows.Forms.DialogResult.OK Then
                iDestSeasonID = frmSeasCopy.DestSeasonID
                frm_SYSetIntAcc_Load(Nothing, Nothing)
            End If
        End If
        frmSeasCopy.Dispose()

    End Sub

    Private Sub pbRecap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.Click

        ' ShowPrintDialog is set before PrintRecap so that the setting applies to this print.
        Dim objPrinting As New BelroVan.Business.PrintBWSyRecap

        objPrinting.ShowPrintDialog = True

        objPrinting.PrintRecap()

    End Sub

    ''' <summary>
    ''' Only a MouseEnter image is set for pbRecap in this file, and it comes from the frmSAM_pics
    ''' set rather than frmPics.
    ''' </summary>
    Private Sub pbRecap_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

End Class
