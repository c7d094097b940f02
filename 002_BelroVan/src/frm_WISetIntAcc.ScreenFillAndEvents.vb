' Drives the season, room type and allocation settings screen: showing its grids, opening the
' error log viewer and sub-dialogs, marking edited rows and saving. Every save path (the Save
' button, the plan code and room type dialogs, and closing the form) runs the same order. It calls
' ApplyDiscounts, ApplyRoomTypes and ApplySeasons, then sbSaveData, then reads the shared
' m_aCmdList, sends each entry to the device server and clears the list. The Save button and both
' dialog paths then rerun the Load handler to refresh the screen. Option Compare Text makes every
' string comparison here case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Partial Public Class frm_WISetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Windsurfer Commands"
#End Region

#Region " Windsurfer Display Settings "

    ''' <summary>
    ''' Makes the allocation grids and the seasons group usable and caches the first season row into
    ''' the shared season fields. Row 0 is treated as a heading, so an empty season grid leaves
    ''' those fields untouched.
    ''' </summary>
    Private Sub ShowBW()

        'Enable Grids
        grdILRT.Visible = True
        grdILRT.Enabled = True
        grdILAlloc.Visible = True
        grdILAlloc.Enabled = True
        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True

        ' Columns 0, 1 and 2 of a season row hold its ID, start date and end date. Row 1 is read
        ' when the grid has one.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons.Item(1, 0)
            m_dSeasonStartDate = grdSeasons.Item(1, 1)
            m_dSeasonEndDate = grdSeasons.Item(1, 2)
        End If

        ' Runs only after the season fields have been refreshed.
        SetupComboBoxes()

        ' The heading cell is selected first, so a grid with no data rows still ends up with a
        ' selection; when a first data row exists, the selection moves to row 1, column 1.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)

    End Sub
#End Region

    ''' <summary>
    ''' Builds the UNC folder of the shared XML error logs and shows it, with the "CRF" device log
    ''' path, in the monitor dialog.
    ''' </summary>
    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click

        Dim inStr As String
        Dim outStr As String
        Dim xmlPath As String

        'Get Info about XMl Path
        inStr = Utility.VM_SharePath

        ' For example, "(local)" on a machine named HOST gives \\HOST\VM_Shared; "srv\share\"
        ' becomes \\srv\share\ and then \\srv\share below.
        If LCase(inStr) = "(local)" Then
            xmlPath = "\\" & System.Environment.MachineName & "\VM_Shared"
        Else
            ' A value that already starts with \\ is used as it is, so the prefix is never
            ' doubled.
            If Microsoft.VisualBasic.Left(inStr, 2) = "\\" Then
                xmlPath = inStr
            Else
                xmlPath = "\\" & inStr
            End If
        End If

        ' If XMLPath ends with \ then strip it off because more \ are added during processing.
        outStr = Microsoft.VisualBasic.Right(xmlPath, 1)
        ' Only one trailing backslash is removed, so "\\srv\share\\" still ends with a backslash.
        If outStr = "\" Then
            xmlPath = Microsoft.VisualBasic.Left(xmlPath, xmlPath.Length - 1)
        End If

        With frmMonCR2
            .lblLog.Text = Globals.DeviceServer.LogFilePath("CRF", False)
            .lblXML.Text = xmlPath & "\Logs\XML_WI\Errors"
            .Text = m_sMsg_18_WindSurfer_Error_Logs
            ' "CRF" is the same interface code used for the log path above and for the reset sent
            ' by pbUpdate_Click.
            .Inter = "CRF"
            .BringToFront()
            ' ShowDialog blocks until the monitor is closed.
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Unlike the other save paths, this one does not call the Apply methods, does not send or
    ''' clear m_aCmdList and does not reload the form.
    ''' </summary>
    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click

        ' Settings are saved before ResetSurfer is sent, so the reset follows the save. It is
        ' not sent if the save failed.
        sbSaveData()
        If m_bSaveFailed Then Exit Sub

        'Tell Windsufer to update
        Globals.DeviceServer.sbSend(enFNCodesToSRV.ResetSurfer, "CRF")

    End Sub

    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click


        'Apply Discounts to Grid
        'Call the Save Sub which commits the changes to disk

        Dim objCmd As Object
        Dim sCmd As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' m_aCmdList is read only after these three Apply calls and sbSaveData have run, so
        ' nothing added during them is left out of this send.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then

            ' Without the license flag the queued commands are not sent, but the Clear below still
            ' drops them.
            If Globals.LicenseKey.CRWindSurfer = True Then

                ' objCmd is an Object, so ID and Description are resolved at run time; an entry
                ' that lacks them raises inside the Try and is reported like a failed send.
                For Each objCmd In m_aCmdList

                    ' Each command has its own Try, so one failed send does not stop the rest of
                    ' the list.
                    Try

                        ' An ID that matches none of the five cases is skipped without a message.
                        Select Case CType(objCmd.ID, eCmdType)

                            ' sCmd is set before the send so the error box can name the command
                            ' that failed, for example "PRATE  " followed by its description.
                            Case eCmdType.PGUARANTEE
                                sCmd = "PGUARANTEE  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PGUARANTEE, objCmd.Description)

                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.POVERALL, objCmd.Description)

                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PRATE, objCmd.Description)

                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSPECIFIC, objCmd.Description)

                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSTATUS, objCmd.Description)

                        End Select

                    Catch ex As System.Exception

                        ' Only the first failure raises a message box. Nothing here resets
                        ' m_bTWErrorDisplayed, so later failures, even on later saves, are silent.
                        If m_bTWErrorDisplayed = False Then
                            MsgBox(m_sMsg_WI_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If

                    End Try

                Next

            End If

        End If

        ' The list is emptied whether or not the sends succeeded, so failed commands are not
        ' queued again.
        m_aCmdList.Clear()

        'Reload form, to update screen
        Cursor.Current = Cursors.Arrow

        ' Passing Nothing works because the Load handler is called directly rather than raised by
        ' the form.
        frm_WISetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Each picture button swaps to its "_C" image while the mouse is over it and back to its "_G"
    ''' image when the mouse leaves.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

    ''' <summary>
    ''' Only employee ID 1 may open the plan code dialog; every other login gets the rights message
    ''' and nothing is saved.
    ''' </summary>
    Private Sub btnPlanCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, , m_sMsg_19_Invalid_User_Rights)
        Else
            Dim frmWISetPlanCode As New frm_WISetPlanCode
            frmWISetPlanCode.StartingLoc = Me.PointToScreen(Me.Location)
            frmWISetPlanCode.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            frmWISetPlanCode.Dispose()

            'Apply Discounts to Grid
            'Call the Save Sub which commits the changes to disk

            Dim objCmd As Object
            Dim sCmd As String = ""

            Cursor.Current = Cursors.WaitCursor

            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()

            ' This path sends the queued commands without the license check that pbSave_Click
            ' makes.
            If m_aCmdList.Count > 0 Then

                For Each objCmd In m_aCmdList

                    Try

                        Select Case CType(objCmd.ID, eCmdType)

                            Case eCmdType.PGUARANTEE
                                sCmd = "PGUARANTEE  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PGUARANTEE, objCmd.Description)

                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.POVERALL, objCmd.Description)

                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PRATE, objCmd.Description)

                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSPECIFIC, objCmd.Description)

                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSTATUS, objCmd.Description)

                        End Select

                    Catch ex As System.Exception

                        If m_bTWErrorDisplayed = False Then
                            MsgBox(m_sMsg_WI_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If

                    End Try

                Next

            End If

            m_aCmdList.Clear()

            'Reload form, to update screen
            Cursor.Current = Cursors.Arrow

            frm_WISetIntAcc_Load(Nothing, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Runs the full save-and-send sequence on every close. It does not check m_bSaveFailed, does
    ''' not set e.Cancel, and does not reload, so the form always goes on to close.
    ''' </summary>
    Private Sub frm_WISetIntAcc_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.FormClosing

        'Apply Discounts to Grid
        'Call the Save Sub which commits the changes to disk

        Dim objCmd As Object
        Dim sCmd As String = ""

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        ' Like the dialog paths, this sends without checking the license flag.
        If m_aCmdList.Count > 0 Then

            For Each objCmd In m_aCmdList

                Try

                    Select Case CType(objCmd.ID, eCmdType)

                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & objCmd.Description
                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.PGUARANTEE, objCmd.Description)

                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & objCmd.Description
                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.POVERALL, objCmd.Description)

                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & objCmd.Description
                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.PRATE, objCmd.Description)

                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & objCmd.Description
                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSPECIFIC, objCmd.Description)

                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & objCmd.Description
                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSTATUS, objCmd.Description)

                    End Select

                Catch ex As System.Exception

                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_WI_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If

                End Try

            Next

        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

    End Sub

    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit

        ' The guard keeps edits made before bFormLoaded is set from flagging rows.
        If bFormLoaded = True Then

            ' Column 10 flags the row as edited; it is set for an edit in any column.
            grdSeasons.Item(e.Row, 10) = True

            ' For example, when column 3 holds 1 and column 4 is changed to 5, the warning is
            ' shown, but the value entered stays in the cell.
            If e.Col = 4 Then
                If grdSeasons.Item(e.Row, 3) = 1 Then
                    If grdSeasons.Item(e.Row, 4) > 0 Then
                        MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
                    End If
                End If
            End If

        End If

    End Sub

    Private Sub pbAvail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAvail.Click

        ' The comparison is exact, so Ctrl+Shift+click does not count as Ctrl and opens the
        ' availability dialog instead.
        If Control.ModifierKeys = Keys.Control Then
            ' WIOverride.exe is started only when it exists in the startup folder and the license
            ' flag is set; otherwise a Ctrl+click does nothing. Shell returns without waiting for
            ' it.
            If IO.File.Exists(Application.StartupPath & "\WIOverride.exe") Then
                If Globals.LicenseKey.CRWindSurfer = True Then
                    Shell(Application.StartupPath & "\WIOverride.exe", vbNormalFocus)
                End If
            End If
        Else
            Dim frmWTSetAva As New frm_WIFrotoAva
            frmWTSetAva.StartingLoc = Me.PointToScreen(Me.Location)
            frmWTSetAva.ShowDialog()
            frmWTSetAva.Dispose()
        End If

    End Sub

    Private Sub pbGroupAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click

    End Sub

    Private Sub pbSendRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSendRes.Click

    End Sub

    ''' <summary>
    ''' Checks every unchecked allocation row and gives it the value of the currently selected room
    ''' type row (m_RowRT), column 2 minus column 3.
    ''' </summary>
    Private Sub pbAssignAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click

        Dim iRowAlloc As Integer

        For iRowAlloc = 1 To grdILAlloc.Rows.Count - 1

            ' Rows that are already checked keep their column 8 value and are not flagged again.
            If CBool(grdILAlloc.Item(iRowAlloc, 1)) = False Then
                grdILAlloc.Item(iRowAlloc, 1) = Not CBool(grdILAlloc.Item(iRowAlloc, 1))
                ' For example, a room type row holding 10 and 4 gives 6 for every newly checked
                ' row.
                grdILAlloc.Item(iRowAlloc, 8) = CInt(grdILRT.Item(m_RowRT, 2)) - CInt(grdILRT.Item(m_RowRT, 3))
                ' Column 9 flags the allocation row as changed.
                grdILAlloc.Item(iRowAlloc, 9) = True
            End If

        Next

    End Sub

    Private Sub pbAssignAll_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    ''' <summary>
    ''' Like btnPlanCodes_Click, this is limited to employee ID 1 and runs the same save, send and
    ''' reload sequence after the room type dialog closes.
    ''' </summary>
    Private Sub pbRmType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRmType.Click
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, , m_sMsg_19_Invalid_User_Rights)
        Else
            Dim frmWTSetRmType As New frm_WISetRmType()

            ' Unlike the plan code path, this dialog is placed through Location rather than
            ' StartingLoc.
            frmWTSetRmType.Location = Me.PointToScreen(Me.Location)
            frmWTSetRmType.BringToFront()
            frmWTSetRmType.ShowDialog()
            frmWTSetRmType.Dispose()

            'Apply Discounts to Grid
            'Call the Save Sub which commits the changes to disk

            Dim objCmd As Object
            Dim sCmd As String = ""

            Cursor.Current = Cursors.WaitCursor

            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()

            ' This path also sends without checking the license flag.
            If m_aCmdList.Count > 0 Then

                For Each objCmd In m_aCmdList

                    Try

                        Select Case CType(objCmd.ID, eCmdType)

                            Case eCmdType.PGUARANTEE
                                sCmd = "PGUARANTEE  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PGUARANTEE, objCmd.Description)

                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.POVERALL, objCmd.Description)

                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PRATE, objCmd.Description)

                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSPECIFIC, objCmd.Description)

                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & objCmd.Description
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.PSTATUS, objCmd.Description)

                        End Select

                    Catch ex As System.Exception

                        If m_bTWErrorDisplayed = False Then
                            MsgBox(m_sMsg_WI_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If

                    End Try

                Next

            End If

            m_aCmdList.Clear()

            'Reload form, to update screen
            Cursor.Current = Cursors.Arrow

            ' The Load handler is rerun here as well, so the screen shows what was just saved.
            frm_WISetIntAcc_Load(Nothing, Nothing)

        End If
    End Sub

End Class
