' Loads this partial form's interface settings from two device-interface tables and handles its
' buttons, grid edits and hover images. Save, Plan Codes and closing the form share one sequence:
' ApplyDiscounts, ApplyRoomTypes, ApplySeasons and sbSaveData run first, then every queued command
' in m_aCmdList goes out through Globals.DeviceServer.sbSendVM, and the queue is cleared. Update
' saves and then asks the device server to update the "CRV" interface. The handlers share state
' through the queue, the m_bTWErrorDisplayed flag that limits send-error pop-ups, and bFormLoaded,
' which keeps grid edits made during loading from being marked. Option Compare Text makes the
' string comparisons below ignore case.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Common Functions"

    ''' <summary>
    ''' Runs sbFillF first, then reads the CRV interface table and the posting codes for interface
    ''' 27. Only row 0 of each table is used; an empty or Nothing table leaves its controls as they
    ''' were.
    ''' </summary>
    Private Sub sbFillScreen()
        sbFillF()

        mdtDevice_CR = Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CRV' ")
        mdtDeviceVMC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 27")

        ' The empty Catch means any failure while filling the posting-code controls silently skips
        ' the rest of them, but the CRV fields below are still loaded.
        Try
            If mdtDeviceVMC IsNot Nothing AndAlso mdtDeviceVMC.Rows.Count > 0 Then
                cboMktSeg.SelectedValue = mdtDeviceVMC.Rows(0)("market_segment")
                cboRefMet.SelectedValue = mdtDeviceVMC.Rows(0)("referal_method")
                cboRoomType.SelectedValue = mdtDeviceVMC.Rows(0)("room_type")
                cboDefCityLgr.SelectedValue = mdtDeviceVMC.Rows(0)("def_city_ledger")
                cboDefReason.SelectedValue = mdtDeviceVMC.Rows(0)("reason_code")

                If mdtDeviceVMC.Rows(0)("pay_ta") IsNot Nothing AndAlso mdtDeviceVMC.Rows(0)("pay_ta") IsNot DBNull.Value Then
                    chkTA.Checked = CBool(mdtDeviceVMC.Rows(0)("pay_ta"))
                Else
                    ' Nothing converts to False for a Boolean, so a missing or DBNull pay_ta
                    ' leaves the box unchecked.
                    chkTA.Checked = Nothing
                End If
            End If
        Catch
        End Try

        If mdtDevice_CR IsNot Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then

            txtID.Text = mdtDevice_CR.Rows(0)("hotel_id")
            txtURLUpdate.Text = mdtDevice_CR.Rows(0)("URL_Update")
            txtURLRequest.Text = mdtDevice_CR.Rows(0)("URL_Request")
            ' The stored hold_policy value is used as a list position, not matched against item
            ' values.
            cboHoldPolicy.SelectedIndex = mdtDevice_CR.Rows(0)("hold_policy")
            txtUsr.Text = mdtDevice_CR.Rows(0)("Username")
            txtPwd.Text = mdtDevice_CR.Rows(0)("Password")
            ' The "0" format shows the stored number with no decimal places.
            txtNumDays.Text = Format(mdtDevice_CR.Rows(0)("MaxGDSDays"), "0")
            txtTimeBR.Text = Format(mdtDevice_CR.Rows(0)("MinsToBR"), "0")
            chkSendRes.Checked = CBool(mdtDevice_CR.Rows(0)("SendResToCRS"))
            ' Only employee ID 1 can see the nightly rate sync box, but its checked state is
            ' loaded for every user, so a later save sees the stored value either way.
            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                ChkSyncRatesNightly.Visible = True
            Else
                ChkSyncRatesNightly.Visible = False
            End If
            ChkSyncRatesNightly.Checked = CBool(mdtDevice_CR.Rows(0)("Sync_Rates_Nightly"))
        End If
    End Sub

    Private Sub ShowBW()
        grdILRT.Visible = True
        grdILRT.Enabled = True

        grdILAlloc.Visible = True
        grdILAlloc.Enabled = True

        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True

        ' Reads the first data row of grdSeasons (columns 0 to 2), when the grid holds a season
        ' row.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons(1, 0)
            m_dSeasonStartDate = grdSeasons(1, 1)
            m_dSeasonEndDate = grdSeasons(1, 2)
        End If

        ' The season values are cached before SetupComboBoxes runs, so the combo setup can use the
        ' first season.
        SetupComboBoxes()

        ' Selects row 0 first so there is always a selection, then moves it to the first data row
        ' when a season exists.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)

    End Sub

    Private Sub pbMonitor_Click(sender As Object, e As EventArgs) Handles pbMonitor.Click
        Dim sPath As String

        ' Turns the configured share path into a UNC root with no trailing slash. For example,
        ' "(local)" on machine PC1 gives "\\PC1\VM_Shared", and "srv\share\" gives "\\srv\share".
        sPath = Business.Utility.VM_SharePath
        If LCase(sPath) = "(local)" Then sPath = "\\" & Environment.MachineName & "\VM_Shared"
        If Strings.Left(sPath, 2) <> "\\" Then sPath = "\\" & sPath
        If Strings.Right(sPath, 1) = "\" Then sPath = Strings.Left(sPath, sPath.Length - 1)

        ' frmMonCR2 is used as the default instance, so these properties must be set before
        ' ShowDialog for the monitor to open on the CRV log and the XML error folder.
        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CRV")
        frmMonCR2.lblXML.Text = sPath & "\Logs\XML_VM\Errors"
        frmMonCR2.Text = m_sMsg_23_BelroVan_Error_Logs
        frmMonCR2.Inter = "CRV"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()

    End Sub

    ''' <summary>
    ''' Saves first and stops if sbSaveData set m_bSaveFailed, so the server is only told to update
    ''' after a good save. The Apply steps and the command queue are not touched here.
    ''' </summary>
    Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click

        sbSaveData()
        If m_bSaveFailed Then Exit Sub

        Globals.DeviceServer.sbSend(enFNCodesToSRV.UPDATECR, "CRV")

    End Sub

    ''' <summary>
    ''' The three Apply calls and sbSaveData run before the queue is read, so anything they add to
    ''' m_aCmdList is sent in this same pass.
    ''' </summary>
    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click

        Dim cmd As Object
        Dim strFunDescript As String = ""

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()

        ApplyRoomTypes()

        ApplySeasons()

        sbSaveData()

        ' Commands are sent only when the CRZalriTro2 licence flag is set. The queue is cleared
        ' below either way, so queued commands are dropped when the flag is off.
        If m_aCmdList.Count > 0 AndAlso Globals.LicenseKey.CRZalriTro2 Then
            For Each cmd In m_aCmdList
                Try
                    ' cmd is late-bound, so ID and Description are resolved at run time. An ID
                    ' that matches none of the five cases is skipped without any message.
                    Select Case CType(cmd.ID, eCmdType)

                        Case eCmdType.PGUARANTEE
                            ' The description is set before the send so that, if it fails, the
                            ' message box names the command that failed.
                            strFunDescript = "PGUARANTEE  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PGUARANTEE, cmd.Description)

                        Case eCmdType.POVERALL
                            strFunDescript = "POVERALL  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.POVERALL, cmd.Description)

                        Case eCmdType.PRATE
                            strFunDescript = "PRATE  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PRATE, cmd.Description)

                        Case eCmdType.PSPECIFIC
                            strFunDescript = "PSPECIFIC  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSPECIFIC, cmd.Description)

                        Case eCmdType.PSTATUS
                            strFunDescript = "PSTATUS  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSTATUS, cmd.Description)

                    End Select
                Catch ex As Exception
                    ' This file never resets the flag, so only the first send failure shows a box.
                    ' Later failures are swallowed, and the loop still goes on to the next
                    ' command.
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_VM_Send_Error & ": " & vbNewLine & vbNewLine _
                                & strFunDescript & vbNewLine _
                                & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

        ' Calls the Load handler directly with Nothing arguments to refill the form from the saved
        ' data.
        frm_VM_SetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each hover pair swaps between the "_C" image on enter and the "_G" image on leave, both
    ''' fetched through the translation service.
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

    ''' <summary>
    ''' Only employee ID 1 may open the plan code editor. Everyone else gets an error box and
    ''' nothing is saved or sent.
    ''' </summary>
    Private Sub btnPlanCodes_Click(sender As Object, e As EventArgs) Handles btnPlanCodes.Click

        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbNewLine & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Return
        End If

        Dim frm As New frm_VM_SetPlanCode
        ' Passes the form's position to the dialog as its starting location before it is shown
        ' modally.
        frm.StartingLoc = Me.PointToScreen(Me.Location)
        frm.ShowDialog()
        frm.Dispose()

        Dim cmd As Object
        Dim strFunDescript As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' After the dialog closes, this runs the same apply, save and send sequence as Save.
        ' Unlike Save, it has no licence check before sending.
        ApplyDiscounts()

        ApplyRoomTypes()

        ApplySeasons()

        sbSaveData()

        If m_aCmdList.Count > 0 Then
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)

                        Case eCmdType.PGUARANTEE
                            strFunDescript = "PGUARANTEE  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PGUARANTEE, cmd.Description)

                        Case eCmdType.POVERALL
                            strFunDescript = "POVERALL  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.POVERALL, cmd.Description)

                        Case eCmdType.PRATE
                            strFunDescript = "PRATE  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PRATE, cmd.Description)

                        Case eCmdType.PSPECIFIC
                            strFunDescript = "PSPECIFIC  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSPECIFIC, cmd.Description)

                        Case eCmdType.PSTATUS
                            strFunDescript = "PSTATUS  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSTATUS, cmd.Description)

                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_VM_Send_Error & ": " & vbNewLine & vbNewLine _
                                & strFunDescript & vbNewLine _
                                & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

        frm_VM_SetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Every close saves (unless the load failed) and sends the queue in the same order as pbSave;
    ''' Cancel is never set, so closing is never blocked.
    ''' </summary>
    Private Sub frm_VM_SetIntAcc_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Dim cmd As Object
        Dim strFunDescript As String = ""

        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()

        ApplyRoomTypes()

        ApplySeasons()

        sbSaveData()

        ' As in the Plan Codes path, no licence flag is checked, so any queued command is sent on
        ' close.
        If m_aCmdList.Count > 0 Then
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)

                        Case eCmdType.PGUARANTEE
                            strFunDescript = "PGUARANTEE  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PGUARANTEE, cmd.Description)

                        Case eCmdType.POVERALL
                            strFunDescript = "POVERALL  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.POVERALL, cmd.Description)

                        Case eCmdType.PRATE
                            strFunDescript = "PRATE  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PRATE, cmd.Description)

                        Case eCmdType.PSPECIFIC
                            strFunDescript = "PSPECIFIC  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSPECIFIC, cmd.Description)

                        Case eCmdType.PSTATUS
                            strFunDescript = "PSTATUS  " & cmd.Description
                            Globals.DeviceServer.sbSendVM(enFNCodesToVM.PSTATUS, cmd.Description)

                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_VM_Send_Error & ": " & vbNewLine & vbNewLine _
                                & strFunDescript & vbNewLine _
                                & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        ' Clearing the queue here keeps already-sent commands from being sent again if the form
        ' instance is shown again.
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Edits made while the form is still loading are ignored. After that, each edit sets column 10
    ''' of the row to True.
    ''' </summary>
    Private Sub grdSeasons_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit

        If bFormLoaded = True Then
            grdSeasons(e.Row, 10) = True

            ' Warns, but keeps the value, when column 4 gets a positive value on a row whose
            ' column 3 is 1. For example, if column 3 is 1 and column 4 is edited to 5, the
            ' warning shows. If column 3 is 2, no warning shows.
            If e.Col = 4 AndAlso grdSeasons(e.Row, 3) = 1 AndAlso grdSeasons(e.Row, 4) > 0 Then
                MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
            End If
        End If

    End Sub

    Private Sub pbAvail_Click(sender As Object, e As EventArgs) Handles pbAvail.Click

        ' The key state must equal exactly Control, so Ctrl+Shift opens the availability form
        ' instead. A plain Ctrl-click never opens that form, even when VMOverride.exe is missing
        ' or the licence flag is off.
        If Control.ModifierKeys = Keys.Control Then
            If IO.File.Exists(Application.StartupPath & "\VMOverride.exe") AndAlso Globals.LicenseKey.CRBelroVan Then
                Shell(Application.StartupPath & "\VMOverride.exe", AppWinStyle.NormalFocus)
            End If
            Exit Sub
        End If
        Dim frm As New frm_VM_FrotoAva
        frm.StartingLoc = Me.PointToScreen(Me.Location)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

#End Region

#Region "Group Allotment Grid"

    Private Sub pbGroupAlloc_Click(sender As System.Object, e As EventArgs) Handles pbGroupAlloc.Click


    End Sub
    Private Sub pbSendRes_Click(sender As System.Object, e As EventArgs) Handles pbSendRes.Click

    End Sub
#End Region


    Private Sub pbAssignAll_Click(sender As Object, e As EventArgs) Handles pbAssignAll.Click
        ' row starts at 1 which is the first row of the grid
        For i As Integer = 1 To grdILAlloc.Rows.Count - 1
            ' if already checked then do nothing
            If Not CBool(grdILAlloc(i, 1)) Then
                ' The row is known to be unchecked here, so this always sets it to True.
                grdILAlloc(i, 1) = Not CBool(grdILAlloc(i, 1))
                ' Column 8 gets the selected rate-type row's column 2 minus column 3. For example,
                ' 10 and 4 give 6 for every newly checked row. Column 9 marks the row as changed.
                grdILAlloc(i, 8) = CInt(grdILRT(m_RowRT, 2)) - CInt(grdILRT(m_RowRT, 3))
                grdILAlloc(i, 9) = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Hovering shows the "_B" image, and leaving restores "_G".
    ''' </summary>
    Private Sub pbAssignAll_MouseEnter(sender As Object, e As EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(sender As Object, e As EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub
End Class
