' Loads and saves the form's interface settings and sends queued rate-plan and policy commands
' through the device server. sbFillScreen copies one settings row and one posting-code row into
' the controls, and ShowSM reveals the season and allocation grids. Save, plan-code edits and
' closing all run the same sequence: ApplyDiscounts, ApplyRoomTypes, ApplySeasons, sbSaveData,
' then send every command queued in m_aCmdList and clear the list. After a send, Save and plan
' codes reload the form through its Load handler. Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business

Partial Public Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the controls from two tables after sbFillF has run. Only the first row of each result
    ''' is used.
    ''' </summary>
    Private Sub sbFillScreen()
        sbFillF()
        
        mdtDevice_CR = Tables.DeviceInterface_CR(" WHERE TYPE = 'CRS' ")
        

        ' The posting-code row is looked up by a fixed interface id.
        mdtDeviceIPC = Tables.DeviceInterfacePostingCodes("WHERE INTID = 22")


        ' Any failure in this block leaves the remaining posting-code controls as they were, with
        ' no message. Examples are an empty result, where Rows(0) throws, or a null pay_ta that
        ' cannot become a Boolean.
        Try
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0).Item("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0).Item("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0).Item("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0).Item("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0).Item("reason_code")
            chkTA.Checked = mdtDeviceIPC.Rows(0).Item("pay_ta")
        Catch
        End Try
        ' These reads are outside the Try, so an empty settings table raises out of sbFillScreen
        ' to its caller.
        txtID.Text = mdtDevice_CR.Rows(0).Item("hotel_id")
        txtURLUpdate.Text = mdtDevice_CR.Rows(0).Item("URL_Update")
        txtURLRequest.Text = mdtDevice_CR.Rows(0).Item("URL_Request")
        ' The stored hold_policy number is used directly as a list index, so the order of
        ' cboHoldPolicy's items must match the stored values.
        cboHoldPolicy.SelectedIndex = mdtDevice_CR.Rows(0).Item("hold_policy")
        txtUsr.Text = mdtDevice_CR.Rows(0).Item("Username")
        txtPwd.Text = mdtDevice_CR.Rows(0).Item("Password")
        ' Format with "0" drops decimals and rounds, so 30.0 shows as "30" and 2.6 as "3".
        txtNumDays.Text = Format(mdtDevice_CR.Rows(0).Item("MaxGDSDays"), "0")
        txtTimeBR.Text = Format(mdtDevice_CR.Rows(0).Item("MinsToBR"), "0")
        chkSendRes.Checked = mdtDevice_CR.Rows(0).Item("SendResToCRS")

        ' Only employee ID 1 sees the nightly sync option. Its checked state is still loaded for
        ' every user, so a save keeps the stored value.
        If globals.VM_EmpLogIn.EmployeeID = 1 Then
            ChkSyncRatesNightly.Visible = True
        Else
            ChkSyncRatesNightly.Visible = False
        End If
        ChkSyncRatesNightly.Checked = mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly")

    End Sub

    ''' <summary>
    ''' Shows and enables the season and allocation grids. When the seasons grid has a data row
    ''' below its header, the first season's id and dates are cached before SetupComboBoxes runs.
    ''' </summary>
    Private Sub ShowSM()
        grdGRRT.Visible = True
        grdGRRT.Enabled = True
        grdGRAlloc.Visible = True
        grdGRAlloc.Enabled = True
        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True

        ' Row 0 is the header, so a count above 1 means at least one season exists. Columns 0 to 2
        ' hold the id, start and end.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons(1, 0)
            m_dSeasonStartDate = grdSeasons(1, 1)
            m_dSeasonEndDate = grdSeasons(1, 2)
        End If

        SetupComboBoxes()

        ' The final True scrolls the selected cell into view. The second Select moves the
        ' selection onto the first season when there is one.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)
    End Sub

    '============================================================================
    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        Dim src_path As String

        ' Normalises the share path to a UNC root with no trailing slash. For example, "(local)"
        ' becomes "\\<machine>\VM_Shared", and "srv\VM_Shared\" becomes "\\srv\VM_Shared".
        src_path = Utility.VM_SharePath()
        If LCase(src_path) = "(local)" Then src_path = "\\" & Environment.MachineName & "\VM_Shared"
        If Strings.Left(src_path, 2) <> "\\" Then src_path = "\\" & src_path
        If Strings.Right(src_path, 1) = "\" Then src_path = Strings.Left(src_path, src_path.Length - 1)

        ' The monitor form is a default instance, so its labels and Inter are set each time before
        ' it is shown modally.
        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CRS", False)
        frmMonCR2.lblXML.Text = src_path & "\Logs\XML_SM\Errors"
        frmMonCR2.Text = m_sMsg_21_SiteMinder_Error_Logs
        frmMonCR2.Inter = "CRS"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()
    End Sub

    Private Sub pbUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.Click

        ' The settings are saved before the activate request is sent. It is not sent when the save
        ' failed.
        sbSaveData()
        ' m_bSaveFailed is read right after sbSaveData, so the check must stay directly after the
        ' save call.
        If m_bSaveFailed Then Exit Sub
        'added new method sbSend in device server
        'update the hotel information's related table in database 
        'while adding or updating GHC. RM. CRM,SP codes,
        'restrictions and different charges
        Globals.DeviceServer.sbSend(Business.enFNCodesToSRV.enActivateFro, "CRS")

    End Sub

    ''' <summary>
    ''' Applies the grid edits, saves, then sends each queued command. Commands are sent only when
    ''' either of the two license flags is set. The list is cleared even when nothing was sent, so
    ''' unlicensed commands are dropped.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Dim oCmd As Object
        Dim sCmd As String = ""

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        ' Each command is late-bound through Object, so it only needs ID and Description members.
        ' An ID matching none of the five cases is skipped silently.
        If m_aCmdList.Count > 0 Then
            If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
                For Each oCmd In m_aCmdList
                    Try
                        Select Case oCmd.ID
                            Case eCmdType.PGUARANTEE
                                ' sCmd records the label and description of the command being
                                ' sent, for example "PRATE  <description>", so the error box can
                                ' name the command that failed.
                                sCmd = "PGUARANTEE  " & oCmd.Description
                                Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddPolicyGuarantee, oCmd.Description)
                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & oCmd.Description
                                Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddPolicy, oCmd.Description)
                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & oCmd.Description
                                Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddRatePlan, oCmd.Description)
                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & oCmd.Description
                                Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddSpecificRP, oCmd.Description)
                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & oCmd.Description
                                Globals.DeviceServer.sbSendSM(enFNCodesToSM.enUpdateRatePlanStatus, oCmd.Description)
                        End Select
                    Catch ex As Exception
                        ' Only the first send error is shown. Nothing in this file resets
                        ' m_bTWErrorDisplayed, so later failures stay silent and the loop
                        ' continues with the next command.
                        If Not m_bTWErrorDisplayed Then
                            MsgBox(m_sMsg_13_SM_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If

                    End Try
                Next
            End If
        End If

        m_aCmdList.Clear()
        Windows.Forms.Cursor.Current = Cursors.Arrow

        ' Calling the Load handler with Nothing arguments rebuilds the screen from the saved data.
        frm_SM_SetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each hover pair swaps a button between its "_C" image on enter and its "_G" image on leave,
    ''' both from the translated "frmPics" set.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub
    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub
    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
    End Sub
    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub
    Private Sub pbUpdate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub
    Private Sub pbUpdate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

    ''' <summary>
    ''' Restricted to employee ID 1. After the modal plan-code dialog closes, it runs the same
    ''' apply, save and send sequence as pbSave_Click, but sends the queued commands without
    ''' checking the license flags.
    ''' </summary>
    Private Sub btnPlanCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click
        Dim frmPlanCode As frm_SM_SetPlanCode
        Dim oCmd As Object
        Dim sCmd As String = ""

        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If

        frmPlanCode = New frm_SM_SetPlanCode
        ' The dialog receives this form's location in screen coordinates as its start position.
        frmPlanCode.StartingLoc = PointToScreen(Location)
        frmPlanCode.ShowDialog()
        frmPlanCode.Dispose()

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each oCmd In m_aCmdList
                Try
                    Select Case oCmd.ID
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddPolicyGuarantee, oCmd.Description)
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddPolicy, oCmd.Description)
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddRatePlan, oCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddSpecificRP, oCmd.Description)
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enUpdateRatePlanStatus, oCmd.Description)
                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_SM_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If

                End Try
            Next
        End If

        m_aCmdList.Clear()
        Windows.Forms.Cursor.Current = Cursors.Arrow

        frm_SM_SetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Saves and sends queued commands whenever the form closes. e.Cancel is never set, so closing
    ''' goes ahead even if the save or a send fails. The form is not reloaded because it is going
    ''' away.
    ''' </summary>
    Private Sub frm_SM_SetIntAcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Dim oCmd As Object
        Dim sCmd As String = ""

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each oCmd In m_aCmdList
                Try
                    Select Case oCmd.ID
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddPolicyGuarantee, oCmd.Description)
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddPolicy, oCmd.Description)
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddRatePlan, oCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enAddSpecificRP, oCmd.Description)
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & oCmd.Description
                            Globals.DeviceServer.sbSendSM(enFNCodesToSM.enUpdateRatePlanStatus, oCmd.Description)
                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_SM_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If

                End Try
            Next
        End If

        m_aCmdList.Clear()
        Windows.Forms.Cursor.Current = Cursors.Arrow


    End Sub

    ''' <summary>
    ''' Edits made before bFormLoaded is set, for example while the grid is being filled, are not
    ''' flagged.
    ''' </summary>
    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        If bFormLoaded = True Then
            ' Column 10 of the edited row is set True each time a user edit completes.
            grdSeasons(e.Row, 10) = True
            ' A value above zero in column 4, while column 3 is 1, only brings up the warning. The
            ' entered value stays in the cell.
            If e.Col = 4 Then
                If grdSeasons(e.Row, 3) = 1 Then
                    If grdSeasons(e.Row, 4) > 0 Then
                        MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    

    
    Private Sub pbAvail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAvail.Click

        'If user presses ctrl+click on availability, the SMOverride app should run
        Dim Frotoavail As frm_SM_FrotoAva
        ' The comparison is exact, so Ctrl must be the only modifier held; Ctrl+Shift opens the
        ' dialog instead. The executable is started only if it exists in the startup folder and a
        ' license flag is set. Shell with Wait False returns at once.
        If Windows.Forms.Control.ModifierKeys = Keys.Control Then
            If System.IO.File.Exists(Windows.Forms.Application.StartupPath + "\SMOverride.exe") Then
                If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
                    Shell(Windows.Forms.Application.StartupPath + "\SMOverride.exe", AppWinStyle.NormalFocus, False)
                End If
            End If
        Else

            Frotoavail = New frm_SM_FrotoAva
            Frotoavail.StartingLoc = PointToScreen(Location)
            Frotoavail.ShowDialog()
            Frotoavail.Dispose()
        End If
    End Sub

    Private Sub pbGroupAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click

    End Sub

    Private Sub pbSendRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSendRes.Click

    End Sub
    ''' <summary>
    ''' Marks every unassigned allocation row in grdGRAlloc as assigned. It also sets column 8 to
    ''' grdGRRT's column 2 minus column 3 on row m_RowRT, so 10 and 4 give 6. Rows already ticked
    ''' keep their column 8 value.
    ''' </summary>
    Private Sub pbAssignAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
        Dim i As Integer

        For i = 1 To grdGRAlloc.Rows.Count - 1
            If Not CBool(grdGRAlloc(i, 1)) Then
                grdGRAlloc(i, 1) = Not CBool(grdGRAlloc(i, 1))
                grdGRAlloc(i, 8) = CInt(grdGRRT(m_RowRT, 2)) - CInt(grdGRRT(m_RowRT, 3))
                ' Column 9 is set True on each row this loop changes.
                grdGRAlloc(i, 9) = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The assign-all button uses a "_B" image on hover and the "_G" image on leave.
    ''' </summary>
    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub
    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

End Class
