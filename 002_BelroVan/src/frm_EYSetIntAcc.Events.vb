' Option Compare Text makes every string comparison in this file case-insensitive. These are the
' event handlers of a settings form that edits discount, room type, season and allocation grids
' and pushes changes out as queued commands. The Save, Plan Codes and Room Type buttons and the
' FormClosing handler share one sequence: run ApplyDiscounts, ApplyRoomTypes, ApplySeasons and
' sbSaveData, then send each entry of m_aCmdList through Globals.DeviceServer.sbSendEY, then clear
' the list. All but FormClosing then reload the form by calling frm_EYSetIntAcc_Load directly.
' Grid edit handlers mark changed rows in flag columns, but only once bFormLoaded is set.
Option Compare Text

Imports System.Windows.Forms.Form
Imports System.IO
Imports Microsoft.Win32
Imports System.Math
Imports BelroVan.Business

Partial Public Class frm_EYSetIntAcc
    Inherits System.Windows.Forms.Form



    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click
        ' sbCmd is typed as Object, so its ID and Description members are resolved by late binding
        ' at run time.
        Dim sbCmd As Object
        Dim sCmd As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' These calls must come before the queue is read, so anything they add to m_aCmdList goes
        ' out in the same pass.
        ApplyDiscounts()

        ApplyRoomTypes()

        ApplySeasons()

        sbSaveData()

        ' AndAlso skips the licence check when nothing is queued. Without the CREZ_Yield licence
        ' nothing is sent, but the list is still cleared below, so the queued commands are
        ' dropped.
        If m_aCmdList.Count > 0 AndAlso BelroVan.Business.Globals.LicenseKey.CREZ_Yield Then

            For Each sbCmd In m_aCmdList
                ' Each command has its own Try, so one failed send does not stop the ones after
                ' it. sCmd holds the text of the command being sent, for the error message.
                Try
                    ' The command's ID is cast to eCmdType to pick the matching function code for
                    ' sbSendEY. An ID that matches no case is skipped silently.
                    Select Case CType(sbCmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetGuaranteeValues, sbCmd.Description)

                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetOverallValues, sbCmd.Description)

                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetRateValues, sbCmd.Description)

                        Case eCmdType.PSPECIFIC
                            ' sCmd is still built here, but no send follows, so this branch cannot
                            ' raise a send error.
                            sCmd = "PSPECIFIC  " & sbCmd.Description
                            'GS-892 - Don't send source specific command

                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetStatusValues, sbCmd.Description)

                    End Select
                Catch ex As Exception
                    ' m_bTWErrorDisplayed limits the dialog to the first failure. None of these
                    ' handlers resets it, so later failures pass without a message.
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_EY_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next

        End If

        ' The list is cleared whether each send worked or failed, so failed commands are not
        ' retried.
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

        ' The Load handler is called directly with Nothing arguments to refresh the grids from the
        ' saved data.
        frm_EYSetIntAcc_Load(Nothing, Nothing)
    End Sub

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


    Private Sub btnPlanCodes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click
        ' Only the login with EmployeeID 1 may open this dialog. Every other user gets the rights
        ' message and nothing is saved.
        If BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If

        Dim frm = New frm_EYSetPlanCode

        ' The child form receives a screen point computed from this form's location.
        frm.StartingLoc = Me.PointToScreen(Me.Location)
        frm.ShowDialog()

        Dim sbCmd As Object
        Dim sCmd As String = ""

        ' The save-and-send sequence runs after the plan code dialog closes, whatever it returned.
        ' Unlike pbSave, there is no licence check.
        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()

        ApplyRoomTypes()

        ApplySeasons()

        sbSaveData()

        If m_aCmdList.Count > 0 Then

            For Each sbCmd In m_aCmdList
                Try
                    Select Case CType(sbCmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetGuaranteeValues, sbCmd.Description)
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetOverallValues, sbCmd.Description)
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetRateValues, sbCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & sbCmd.Description
                            ' In this handler, PSPECIFIC commands are sent.
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetSpecificValues, sbCmd.Description)
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetStatusValues, sbCmd.Description)

                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_EY_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next

        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

        frm_EYSetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The closing handler never sets e.Cancel, so the form always closes. It saves and sends with
    ''' no licence check and does not reload.
    ''' </summary>
    Private Sub frm_EYSetIntAcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Dim sbCmd As Object
        Dim sCmd As String = ""

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()

        ApplyRoomTypes()

        ApplySeasons()

        sbSaveData()

        If m_aCmdList.Count > 0 Then

            For Each sbCmd In m_aCmdList
                Try
                    Select Case CType(sbCmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetGuaranteeValues, sbCmd.Description)
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetOverallValues, sbCmd.Description)
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetRateValues, sbCmd.Description)
                        Case eCmdType.PSPECIFIC
                            ' As in pbSave, PSPECIFIC commands are recorded in sCmd but not sent
                            ' on close.
                            sCmd = "PSPECIFIC  " & sbCmd.Description
                            'GS-892 - Don't send source specific command
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetStatusValues, sbCmd.Description)

                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_EY_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next

        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        ' The bFormLoaded guard keeps grid population during load from marking rows as changed.
        If bFormLoaded = True Then
            ' Column 10 flags the season row as edited for the save step.
            grdSeasons(e.Row, 10) = True

            If e.Col = 4 Then
                ' The warning fires only when column 3 is 1 and column 4 is positive. For example,
                ' with column 3 = 1 and 5 typed into column 4, the message appears but the 5 stays
                ' in the grid.
                If grdSeasons(e.Row, 3) = 1 Then
                    If grdSeasons(e.Row, 4) > 0 Then
                        MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
                    End If
                End If
            End If

        End If
    End Sub

    Private Sub pbAvail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAvail.Click

        ' The test is for Ctrl alone, so Ctrl+Shift takes the else branch and opens the
        ' availability dialog.
        If Control.ModifierKeys = Keys.Control Then
            ' The external program starts only if it exists beside the application and the yield
            ' licence is set. If either check fails, a Ctrl-click does nothing at all.
            If File.Exists(Application.StartupPath & "\EYOverride.exe") Then
                If Globals.LicenseKey.CREZ_Yield Then
                    ' Shell starts the program and returns without waiting for it.
                    Shell(Application.StartupPath & "\EYOverride.exe", AppWinStyle.NormalFocus)
                End If
            End If
        Else
            Dim frm = New frm_EYFrotoAva
            frm.StartingLoc = Me.PointToScreen(Me.Location)
            frm.ShowDialog()
        End If
        Exit Sub
    End Sub

    Private Sub pbGroupAlloc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click
    End Sub

    Private Sub pbSendRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSendRes.Click
    End Sub

    Private Sub pbAssignAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
        Dim iRow As Integer

        ' Row 0 is the grid's header, so the loop starts at 1. With only the header present, the
        ' loop does not run.
        For iRow = 1 To (grdILAlloc.Rows.Count - 1)
            ' Only rows whose column 1 is unchecked change. Rows already checked keep their column
            ' 8 value.
            If CBool(grdILAlloc(iRow, 1)) = False Then
                ' This negates a value just found to be False, so the cell always becomes True.
                grdILAlloc(iRow, 1) = Not CBool(grdILAlloc(iRow, 1))
                ' The allocation is taken from the currently selected room type row m_RowRT:
                ' column 2 minus column 3. For example, 20 and 5 give 15 for every newly checked
                ' row.
                grdILAlloc(iRow, 8) = CInt(grdILRT(m_RowRT, 2)) - CInt(grdILRT(m_RowRT, 3))
                ' Column 9 flags the allocation row as edited.
                grdILAlloc(iRow, 9) = True
            End If

        Next
    End Sub

    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    Private Sub pbRmType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRmType.Click
        ' The same EmployeeID 1 restriction as Plan Codes applies here.
        If BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If

        Dim frm = New frm_EYSetRmType
        Dim sbCmd As Object
        Dim sCmd As String = ""

        frm.Location = Me.PointToScreen(Me.Location)
        frm.BringToFront()
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' before the save sequence runs.
        frm.Dispose()

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()

        ApplyRoomTypes()

        ApplySeasons()

        sbSaveData()

        If m_aCmdList.Count > 0 Then

            For Each sbCmd In m_aCmdList
                Try
                    Select Case CType(sbCmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetGuaranteeValues, sbCmd.Description)
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetOverallValues, sbCmd.Description)
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetRateValues, sbCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & sbCmd.Description
                            ' In this handler too, PSPECIFIC commands are sent.
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetSpecificValues, sbCmd.Description)
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & sbCmd.Description
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY._EYSetStatusValues, sbCmd.Description)

                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_EY_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next

        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

        frm_EYSetIntAcc_Load(Nothing, Nothing)

    End Sub

    Private Sub grdILRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
        If bFormLoaded Then

            ' A value of -1 in column 0 marks a room type that is not yet set up. Columns 3, 4 and
            ' 5 are reset to 0, -1 and False, and the edit is flagged as cancelled.
            If grdILRT(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_57_Please_setup_this_Room_Type_in_the_Room)

                grdILRT(e.Row, 3) = 0
                grdILRT(e.Row, 4) = -1
                grdILRT(e.Row, 5) = False
                e.Cancel = True
            Else
                ' Column 5 flags the room type row as edited.
                grdILRT(e.Row, 5) = True
            End If
        End If
    End Sub


    Private Sub btnPCAlloc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click
        Dim frm = New frmSetTWPCOverride
        frm.StartingLoc = Me.PointToScreen(Me.Location)
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    Private Sub grdILAlloc_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.BeforeEdit
        ' Only column 8 is guarded. The edit is cancelled unless UpdateCRSStatus returns True for
        ' the row's column 2 value.
        If e.Col = 8 Then

            If Not EZ_Yield.UpdateCRSStatus(grdILAlloc.Item(e.Row, 2)) Then
                e.Cancel = True
            End If

        End If
    End Sub

    Private Sub grdILRT_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.BeforeEdit
    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        ' The copy form is created even when no season is selected, and it is disposed on both
        ' paths.
        Dim frm = New frm_EYSetRatCopy

        ' A season ID of 0 or less means no season is selected, and the click does nothing.
        If m_iSelectedVMSeasonID > 0 Then
            Cursor.Current = Cursors.WaitCursor

            ' Pending edits are saved first so the copy works from stored data. Unlike the other
            ' save paths, the command queue is not sent or cleared here.
            ApplyDiscounts()

            ApplyRoomTypes()

            ApplySeasons()

            sbSaveData()

            ' The copy dialog gets the source season and this form's four confirmation and
            ' cancellation IDs.
            frm.SourceSeasonID = m_iSelectedVMSeasonID
            frm.ZalriTroSetup = True
            frm.WDConfirmID = m_iWDConfirmID
            frm.WEConfirmID = m_iWEConfirmID
            frm.WDCXLID = m_iWDCXLID
            frm.WECXLID = m_iWECXLID

            ' The form reloads only when the copy dialog returns OK. A cancel leaves the grids as
            ' they were.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim DestSeasonID As Integer = frm.DestSeasonID
                frm_EYSetIntAcc_Load(Nothing, Nothing)
            End If
        End If
        frm.Dispose()
    End Sub

    Private Sub pbRecap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.Click

        Dim ZalriTroTWRecap As PrintBWTWRecap
        ZalriTroTWRecap = New PrintBWTWRecap()
        ' Setting ShowPrintDialog to True lets the user choose a printer before PrintRecap runs.
        ZalriTroTWRecap.ShowPrintDialog = True
        ZalriTroTWRecap.PrintRecap()
    End Sub


    Private Sub pbRecap_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRecap.MouseEnter
        ' This image comes from the "frmSAM_pics" set, not "frmPics" as the other buttons use.
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

End Class
