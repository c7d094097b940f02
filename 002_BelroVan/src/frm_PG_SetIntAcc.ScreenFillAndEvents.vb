' Handles the buttons and grid events of this form. pbSave, btnPlanCodes, pbRmType and form
' closing each run ApplyDiscounts, ApplyRoomTypes, ApplySeasons and sbSaveData. Each then sends
' every command in m_aCmdList through Globals.DeviceServer.sbSendPG, mapping each eCmdType to one
' enFNCodesToPG code, and clears the list at the end. Send errors are caught per command and
' reported through the shared flag m_bTWErrorDisplayed. Other handlers swap button images on
' hover, open helper dialogs or external tools, and flag edited rows in grdSeasons and grdGRAlloc.
' Option Compare Text makes the string comparisons below, such as the UNC prefix check,
' case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_PG_SetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows and enables the two allocation grids and the seasons group, then preloads the first
    ''' season.
    ''' </summary>
    Private Sub ShowPG()
        grdGRRT.Visible = True
        grdGRRT.Enabled = True
        grdGRAlloc.Visible = True
        grdGRAlloc.Enabled = True
        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True
        ' Row 0 is the header, so Rows.Count > 1 means at least one season row exists. Its columns
        ' 0, 1 and 2 go into m_iSelectedSeasonID, m_dSeasonStartDate and m_dSeasonEndDate. With no
        ' season rows, those fields keep whatever they held before.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons(1, 0)
            m_dSeasonStartDate = grdSeasons(1, 1)
            m_dSeasonEndDate = grdSeasons(1, 2)
        End If
        SetupComboBoxes()
        ' The header row is selected first, so selecting row 1 afterwards is a move from a
        ' different row. When the grid holds only the header, just the header selection happens.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)
    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        Dim sServer As String

        ' The share path is normalised to a UNC path without a trailing backslash. Example:
        ' "(local)" on a machine named HOST becomes "\\HOST\VM_Shared". A value of "srv\share\"
        ' gains the "\\" prefix and loses its final "\", giving "\\srv\share", so the XML label
        ' reads "\\srv\share\Logs\XML_PG\Errors".
        sServer = Utility.VM_SharePath

        If LCase(sServer) = "(local)" Then
            sServer = "\\" & Environment.MachineName & "\VM_Shared"
        End If

        ' This runs after the "(local)" replacement, which already starts with "\\", so that case
        ' passes through unchanged.
        If Strings.Left(sServer, 2) <> "\\" Then
            sServer = "\\" & sServer
        End If

        If Strings.Right(sServer, 1) = "\" Then
            sServer = Strings.Left(sServer, sServer.Length - 1)
        End If

        ' frmMonCR2 receives the "CRP" log path, the XML error folder, its title and its Inter
        ' value before it is shown. ShowDialog blocks until the monitor window closes.
        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CRP")
        frmMonCR2.lblXML.Text = sServer & "\Logs\XML_PG\Errors"
        frmMonCR2.Text = m_sMsg_18_Pegasus_Error_Logs
        frmMonCR2.Inter = "CRP"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()
    End Sub

    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        ' Only sbSaveData runs here. The apply steps and the command list are not used before the
        ' update request goes out, and it does not go out when the save failed.
        Call sbSaveData()
        If m_bSaveFailed Then Exit Sub

        'update la PG wiith reason of change
        Globals.DeviceServer.sbSend(enFNCodesToSRV.Con_Update_PG, "CRP")
    End Sub

    ''' <summary>
    ''' Save runs the same apply-and-save sequence as closing, and sends through sbSendPG with PG
    ''' codes, but only when the license has CRPegasus.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        '----------------------------------
        'Save action create a command list
        '       for PG and TC 
        '----------------------------------------------------------------------------
        Dim Cmd As Object
        ' Cmd is declared As Object, so Cmd.ID and Cmd.Description are resolved by late binding at
        ' run time. sDescription is set before each send so the catch block can name the command
        ' that failed.
        Dim sDescription As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' The four steps run in this fixed order on every sending path in this file. m_aCmdList is
        ' read only after sbSaveData returns.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            If Globals.LicenseKey.CRPegasus Then
                ' Each command has its own Try, so one failing send does not stop the rest of the
                ' list. IDs that match no Case are skipped without a send.
                For Each Cmd In m_aCmdList
                    Try
                        Select Case Cmd.ID
                            Case eCmdType.PGUARANTEE
                                sDescription = "PGUARANTEE  " & Cmd.Description
                                Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateIntergrationAccount, Cmd.Description)
                            Case eCmdType.POVERALL
                                sDescription = "POVERALL  " & Cmd.Description
                                Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRate, Cmd.Description)
                            Case eCmdType.PRATE
                                sDescription = "PRATE  " & Cmd.Description
                                Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomType, Cmd.Description)
                            Case eCmdType.PSPECIFIC
                                sDescription = "PSPECIFIC  " & Cmd.Description
                                Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomSpecific, Cmd.Description)
                            Case eCmdType.PSTATUS
                                sDescription = "PSTATUS  " & Cmd.Description
                                Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreatePackage, Cmd.Description)
                        End Select

                    Catch ex As Exception
                        ' m_bTWErrorDisplayed lets only the first failure show a message box.
                        ' Nothing in this file resets it, so later failures stay silent, whether
                        ' in this loop or in later saves.
                        If m_bTWErrorDisplayed = False Then
                            MsgBox(m_sMsg_13_PG_Send_Error & ": " & vbCrLf & vbCrLf & sDescription & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next
            End If
        End If
        ' The list is cleared whether or not the license check passed. When CRPegasus is off, the
        ' queued commands are therefore dropped rather than kept for a later save.
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
        ' Calling the Load handler with Nothing arguments rebuilds the form's contents after the
        ' send.
        frm_PG_SetIntAcc_Load(Nothing, Nothing)
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        ' Hover handlers swap between a translated "_C" image on enter and a "_G" image on leave.
        ' pbMonitor and pbUpdate follow the same pattern, and pbAssignAll uses "_B" on enter.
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

    Private Sub btnPlanCodes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPlanCodes.Click
        Dim frm As BelroVan.frm_PG_SetPlanCode
        Dim Cmd As Object
        Dim sDescription As String = ""

        '----------------------------------------------------------------------------
        'Add this Plan Code and make the list of CHanged CMD 
        '----------------------------------------------------------------------------
        '----------------------------------
        'Manage Plan Code by User 1
        ''----------------------------------------------------------------------------
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, , m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If

        ' The dialog is disposed explicitly because a form shown with ShowDialog is only hidden
        ' when it closes. The save-and-send sequence below runs after the dialog closes, whatever
        ' the user did in it, because no DialogResult is checked.
        frm = New frm_PG_SetPlanCode
        frm.StartingLoc = Me.PointToScreen(Location)
        frm.ShowDialog()
        frm.Dispose()

        '----------------------------------
        'Save action create a command list
        '       for PG and TC 
        '----------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor

        ' Same apply, save and send sequence as pbSave, but this path sends with no license check.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each Cmd In m_aCmdList
                Try
                    Select Case Cmd.ID
                        Case eCmdType.PGUARANTEE
                            sDescription = "PGUARANTEE  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateIntergrationAccount, Cmd.Description)
                        Case eCmdType.POVERALL
                            sDescription = "POVERALL  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRate, Cmd.Description)
                        Case eCmdType.PRATE
                            sDescription = "PRATE  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomType, Cmd.Description)
                        Case eCmdType.PSPECIFIC
                            sDescription = "PSPECIFIC  " & Cmd.Description
                            ' Like the Save button, this path sends PSPECIFIC commands as
                            ' PG_CreateRoomSpecific.
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomSpecific, Cmd.Description)
                        Case eCmdType.PSTATUS
                            sDescription = "PSTATUS  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreatePackage, Cmd.Description)
                    End Select

                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_PG_Send_Error & ": " & vbCrLf & vbCrLf & sDescription & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
        frm_PG_SetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' On close, commands go through sbSendPG with PG codes and with no license check. There is no
    ''' reload because the form is going away.
    ''' </summary>
    Private Sub frm_PG_SetIntAcc_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.FormClosing
        ' The apply, save and send cycle runs on every close. e.Cancel is never set, so a failed
        ' send does not keep the form open.
        Dim Cmd As Object
        Dim sDescription As String = ""

        '----------------------------------
        'Save action create a command list
        '       for PG and TC 
        '----------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each Cmd In m_aCmdList
                Try
                    Select Case Cmd.ID
                        Case eCmdType.PGUARANTEE
                            sDescription = "PGUARANTEE  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateIntergrationAccount, Cmd.Description)
                        Case eCmdType.POVERALL
                            sDescription = "POVERALL  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRate, Cmd.Description)
                        Case eCmdType.PRATE
                            sDescription = "PRATE  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomType, Cmd.Description)
                        Case eCmdType.PSPECIFIC
                            sDescription = "PSPECIFIC  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomSpecific, Cmd.Description)
                        ' Unknown command IDs fall through to Case Else and are skipped.
                        Case eCmdType.PSTATUS 'discount status
                            sDescription = "PSTATUS  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreatePackage, Cmd.Description)
                        Case Else
                    End Select

                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_PG_Send_Error & ": " & vbCrLf & vbCrLf & sDescription & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdSeasons.AfterEdit
        ' Edits mark the row only once bFormLoaded is True. Column 10 is the row's modified flag.
        If bFormLoaded = True Then
            'set grdseasons is modifed
            grdSeasons(e.Row, 10) = True

            ' Example: setting column 4 to 5 on a row whose column 3 is 1 shows the tier warning.
            ' The edited value is still kept, and the row stays flagged as modified.
            If e.Col = 4 AndAlso grdSeasons(e.Row, 3) = 1 AndAlso grdSeasons(e.Row, 4) > 0 Then
                MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
            End If
        End If
    End Sub

    Private Sub pbAvail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbAvail.Click
        '----------------------------------------------------------------------------
        'Add this Action and make the list of CHanged CMD 
        '----------------------------------------------------------------------------
        If Control.ModifierKeys = Keys.Control Then
            If IO.File.Exists(Application.StartupPath & "\PGOverride.exe") AndAlso Globals.LicenseKey.CRPegasus Then
                ' Wait is False, so Shell returns immediately and the form stays usable while the
                ' program runs.
                Microsoft.VisualBasic.Shell(Application.StartupPath & "\PGOverride.exe", AppWinStyle.NormalFocus, False)
            End If
        Else
            ' The dialog is positioned from this form, shown modally and disposed once it closes.
            Dim frm As New frm_PG_FrotoAva
            frm.StartingLoc = Me.PointToScreen(Location)
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    Private Sub pbGroupAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click
    End Sub

    Private Sub pbSendRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSendRes.Click
    End Sub

    Private Sub pbAssignAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
        Dim i As Integer

        ' The loop starts at 1 to skip the header row. Only rows whose column 1 is False change:
        ' column 1 becomes True, column 8 gets grdGRRT column 2 minus column 3 on row m_RowRT, and
        ' column 9 is set True. Example: if that row holds 12 and 5, every newly ticked row gets
        ' 7, while rows that were already ticked keep their column 8 value.
        For i = 1 To grdGRAlloc.Rows.Count - 1
            'Refresh all Allocation with Availability avail
            If Not CBool(grdGRAlloc(i, 1)) Then
                ' The If has already required column 1 to be False, so this assignment always
                ' stores True.
                grdGRAlloc(i, 1) = Not CBool(grdGRAlloc(i, 1))
                ' CInt on both grdGRRT cells means a non-numeric or empty cell raises an exception
                ' here, which this handler does not catch.
                grdGRAlloc(i, 8) = CInt(grdGRRT(m_RowRT, 2)) - CInt(grdGRRT(m_RowRT, 3))
                grdGRAlloc(i, 9) = True
            End If
        Next
    End Sub

    Private Sub pbAssignAll_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    Private Sub pbRmType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbRmType.Click
        Dim frm As frm_PG_SetRmType
        Dim Cmd As Object
        Dim sDescription As String = ""

        '----------------------------------
        'Manage Plan Code by User 1
        ''----------------------------------------------------------------------------
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, , m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If

        frm = New frm_PG_SetRmType
        ' Unlike the other dialogs, this one is placed through its Location property. Whether that
        ' position takes effect depends on the dialog's StartPosition setting.
        frm.Location = PointToScreen(Location)
        frm.BringToFront()
        frm.ShowDialog()
        frm.Dispose()

        '----------------------------------
        'Save action create a command list
        '       for PG and TC 
        '----------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor

        ' Same apply, save and send sequence as btnPlanCodes, with no license check before
        ' sending.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each Cmd In m_aCmdList
                Try
                    Select Case Cmd.ID
                        Case eCmdType.PGUARANTEE
                            sDescription = "PGUARANTEE  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateIntergrationAccount, Cmd.Description)
                        Case eCmdType.POVERALL
                            sDescription = "POVERALL  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRate, Cmd.Description)
                        Case eCmdType.PRATE
                            sDescription = "PRATE  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomType, Cmd.Description)
                        Case eCmdType.PSPECIFIC
                            sDescription = "PSPECIFIC  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreateRoomSpecific, Cmd.Description)
                        Case eCmdType.PSTATUS
                            sDescription = "PSTATUS  " & Cmd.Description
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.PG_CreatePackage, Cmd.Description)
                    End Select

                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_13_PG_Send_Error & ": " & vbCrLf & vbCrLf & sDescription & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        ' Clearing after the loop leaves the list empty before the reload, so the next save starts
        ' from whatever the apply steps queue then.
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
        ' Reloads the form so the grids reflect the room type changes and the save that just ran.
        frm_PG_SetIntAcc_Load(Nothing, Nothing)

    End Sub

End Class
