' Partial form code for an interface settings screen: it loads one row each from two device tables
' into the controls, handles the picture buttons, and keeps the season and allocation grids. Save,
' the plan-code dialog and closing all follow one path: apply the discount, room-type and season
' edits, call sbSaveData, then send each queued entry of m_aCmdList through DeviceServer.sbSendTC
' and clear the list. Save and the plan-code path then reload the form through
' frm_TCSetIntAcc_Load. m_bTWErrorDisplayed is shared by all three paths and limits send-failure
' messages to one.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts

Partial Public Class frm_TCSetIntAcc
    Inherits System.Windows.Forms.Form

    ' 20150910: Added variables so more strings can be translated \\
    ' END 20150910 \\

    'Used to store current season selected in Travelclick season grid.
    'So, if any seasons are refreshed, this information can be used to restore selection.

    Private Sub sbFillScreen()
        Call sbFillF()

        ' Only row 0 of this table is read. With no 'CRT' row, the Rows(0) reads below throw,
        ' because they are outside the Try.
        mdtDevice_CR = Tables.DeviceInterface_CR(" WHERE TYPE = 'CRT' ")

        Me.mdtDeviceIPC = Tables.DeviceInterfacePostingCodes("WHERE INTID = 18")

        ' The empty Catch swallows a missing row, a missing column or a bad value. The assignments
        ' after the one that fails are skipped, so the order of these lines decides which fields
        ' still get filled.
        Try
            Me.cboMktSeg.SelectedValue = Me.mdtDeviceIPC.Rows(0)("market_segment")
            Me.cboRefMet.SelectedValue = Me.mdtDeviceIPC.Rows(0)("referal_method")
            Me.cboRoomType.SelectedValue = Me.mdtDeviceIPC.Rows(0)("room_type")
            Me.cboDefCityLgr.SelectedValue = Me.mdtDeviceIPC.Rows(0)("def_city_ledger")
            Me.cboDefReason.SelectedValue = Me.mdtDeviceIPC.Rows(0)("reason_code")
            Me.chkTA.Checked = Me.mdtDeviceIPC.Rows(0)("pay_ta")
        Catch
        End Try

        Me.txtID.Text = Me.mdtDevice_CR.Rows(0)("hotel_id")
        Me.txtURLUpdate.Text = Me.mdtDevice_CR.Rows(0)("URL_Update")
        Me.txtURLRequest.Text = Me.mdtDevice_CR.Rows(0)("URL_Request")
        ' hold_policy is used as a list position, not a value, so the stored number must be a
        ' valid index into cboHoldPolicy's items.
        Me.cboHoldPolicy.SelectedIndex = Me.mdtDevice_CR.Rows(0)("hold_policy")
        Me.txtUsr.Text = Me.mdtDevice_CR.Rows(0)("Username")
        Me.txtPwd.Text = Me.mdtDevice_CR.Rows(0)("Password")
        ' The "0" format shows whole numbers only, so a stored 30.6 shows as "31".
        Me.txtNumDays.Text = Format(Me.mdtDevice_CR.Rows(0)("MaxGDSDays"), "0")
        Me.txtTimeBR.Text = Format(Me.mdtDevice_CR.Rows(0)("MinsToBR"), "0")
        ' The MinsToUpdate column feeds the txtMaxResponses box.
        Me.txtMaxResponses.Text = Format(Me.mdtDevice_CR.Rows(0)("MinsToUpdate"), "0")
        ' Only employee ID 1 sees the nightly sync checkbox, but its Checked state is loaded below
        ' for every user.
        If VM_EmpLogIn.EmployeeID = 1 Then
            Me.ChkSyncRatesNightly.Visible = True
        Else
            Me.ChkSyncRatesNightly.Visible = False
        End If
        Me.ChkSyncRatesNightly.Checked = Me.mdtDevice_CR.Rows(0)("Sync_Rates_Nightly")
    End Sub

    ''' <summary>
    ''' Shows and enables both grids and the season group. It records the first season row, builds
    ''' the combo boxes and selects the first season.
    ''' </summary>
    Private Sub ShowBW()
        Me.grdTCRT.Visible = True
        Me.grdTCRT.Enabled = True
        Me.grdTCAlloc.Visible = True
        Me.grdTCAlloc.Enabled = True
        Me.GroupBoxSeasons.Visible = True
        Me.GroupBoxSeasons.Enabled = True

        ' Row 0 is the header, so row 1 is the first season row, with ID, start and end in
        ' columns 0 to 2, when the grid has one.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons(1, 0)
            m_dSeasonStartDate = grdSeasons(1, 1)
            m_dSeasonEndDate = grdSeasons(1, 2)
        End If

        SetupComboBoxes()

        ' Selecting the header cell first resets the selection. It moves to row 1, column 1 only
        ' when a season row exists, so an empty grid leaves no data row selected.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)
    End Sub

    Private Sub pbMonitor_Click(sender As Object, e As EventArgs) Handles pbMonitor.Click

        ' Builds a UNC share path. "(local)" becomes \\machine\VM_Shared, a missing leading \\ is
        ' added, and one trailing \ is removed, so "srv\VM_Shared\" becomes "\\srv\VM_Shared".
        Dim SharePath As String = Utility.VM_SharePath()
        If LCase$(SharePath) = "(local)" Then
            SharePath = "\\" & Environment.MachineName & "\VM_Shared"
        End If
        ' Make sure we have '\\'
        If Strings.Left(SharePath, 2) <> "\\" Then
            SharePath = "\\" & SharePath
        End If
        ' Make sure we don't have the final '\'
        If Strings.Right(SharePath, 1) = "\" Then
            SharePath = Strings.Left(SharePath, SharePath.Length - 1)
        End If

        frmMonCR2.lblLog.Text = DeviceServer.LogFilePath("CRT", False)
        ' The XML error folder sits under the normalized share, so the path must not end in \
        ' before "\Logs" is added.
        frmMonCR2.lblXML.Text = SharePath & "\Logs\XML_TC\Errors"

        frmMonCR2.Text = m_sMsg_22_TravelClick_Error_Logs
        ' Inter and both labels are set on the frmMonCR2 instance before ShowDialog, so they are
        ' in place when the dialog opens.
        frmMonCR2.Inter = "CRT"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()
    End Sub

    Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click
        ' Settings are saved before the send request is issued, which is not sent if the save
        ' failed.
        Call sbSaveData()
        If m_bSaveFailed Then Exit Sub
        ' This send happens only after a successful save, so the device server receives the
        ' settings just stored.
        DeviceServer.sbSend(enFNCodesToSRV.CRTr, "CRT")
    End Sub

    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        Dim Cmd As Object
        Dim sLastCmd As String = ""

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The three Apply calls run before sbSaveData, and m_aCmdList is read only after both
        ' steps.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()

        Call sbSaveData()

        ' Only this save path requires the CRTravelClick license before sending. The plan-code and
        ' closing paths send without it.
        If (m_aCmdList.Count > 0) AndAlso (LicenseKey.CRTravelClick) Then
            ' Cmd is late-bound (Option Strict Off), so ID and Description are resolved at run
            ' time. An ID that matches no case is skipped silently, and PRATE is sent with the
            ' ABSinglePerson code.
            For Each Cmd In m_aCmdList
                Try
                    Select Case CType(Cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            ' sLastCmd is set before each send, so the error message names the
                            ' command that threw.
                            sLastCmd = "PGUARANTEE  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PGuarantee, CType(Cmd.Description, String))
                        Case eCmdType.POVERALL
                            sLastCmd = "POVERALL  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.POverAll, CType(Cmd.Description, String))
                        Case eCmdType.PRATE
                            sLastCmd = "PRATE  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.ABSinglePerson, CType(Cmd.Description, String))
                        Case eCmdType.PSPECIFIC
                            sLastCmd = "PSPECIFIC  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PSpecific, CType(Cmd.Description, String))
                        Case eCmdType.PSTATUS
                            sLastCmd = "PSTATUS  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PStatus, CType(Cmd.Description, String))
                    End Select
                Catch Ex As Exception
                    ' Only the first failure shows a message. Nothing in these handlers clears the
                    ' flag, so later failures, here or in later saves, pass without a message.
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_TC_Send_Error & ": " & vbNewLine & vbNewLine & sLastCmd & vbNewLine & vbNewLine & Ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        ' The list is cleared whether the sends failed or were never tried because of the license
        ' check, so those commands are not retried.
        m_aCmdList.Clear()
        ' After the cursor is restored, the form reloads so the controls show the values just
        ' saved.
        Windows.Forms.Cursor.Current = Cursors.Arrow
        ' 20150212: New values from devices are loaded each time the user saves values in the form \\
        frm_TCSetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Hover swaps to the "_C" image, and leaving restores the "_G" image. The Monitor and Update
    ''' buttons below follow the same pattern.
    ''' </summary>
    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(sender As Object, e As EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(sender As Object, e As EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(sender As Object, e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(sender As Object, e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

    Private Sub btnPlanCodes_Click(sender As Object, e As EventArgs) Handles btnPlanCodes.Click
        ' 20150910: Check to see if user is Admin and show message accordingly \\
        If VM_EmpLogIn.EmployeeID <> 1 Then
            ' Users other than employee ID 1 get the invalid-rights message and return before the
            ' dialog opens.
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & Chr(13) & Chr(10) & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
            Exit Sub
        End If
        ' END 20150910 \\
        Dim frmPlan As New frm_TCSetPlanCode
        frmPlan.StartingLoc = Me.PointToScreen(Me.Location)

        frmPlan.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmPlan.Dispose()

        Dim Cmd As Object
        Dim sLastCmd As String = ""

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Once the plan-code dialog closes, the save pipeline runs as in pbSave_Click, with no
        ' license check on the sends.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()

        Call sbSaveData()

        If (m_aCmdList.Count > 0) Then
            For Each Cmd In m_aCmdList
                Try
                    Select Case CType(Cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sLastCmd = "PGUARANTEE  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PGuarantee, CType(Cmd.Description, String))
                        Case eCmdType.POVERALL
                            sLastCmd = "POVERALL  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.POverAll, CType(Cmd.Description, String))
                        Case eCmdType.PRATE
                            sLastCmd = "PRATE  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.ABSinglePerson, CType(Cmd.Description, String))
                        Case eCmdType.PSPECIFIC
                            sLastCmd = "PSPECIFIC  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PSpecific, CType(Cmd.Description, String))
                        Case eCmdType.PSTATUS
                            sLastCmd = "PSTATUS  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PStatus, CType(Cmd.Description, String))
                    End Select
                Catch Ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_TC_Send_Error & ": " & vbNewLine & vbNewLine & sLastCmd & vbNewLine & vbNewLine & Ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()
        Windows.Forms.Cursor.Current = Cursors.Arrow
        frm_TCSetIntAcc_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Closing applies, saves and sends in the same order as Save but does not reload. e.Cancel is
    ''' never set, so the form closes even when the save or a send fails.
    ''' </summary>
    Private Sub frm_TCSetIntAcc_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        Dim Cmd As Object
        Dim sLastCmd As String = ""

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()

        Call sbSaveData()

        If (m_aCmdList.Count > 0) Then
            For Each Cmd In m_aCmdList
                Try
                    Select Case CType(Cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sLastCmd = "PGUARANTEE  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PGuarantee, CType(Cmd.Description, String))
                        Case eCmdType.POVERALL
                            sLastCmd = "POVERALL  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.POverAll, CType(Cmd.Description, String))
                        Case eCmdType.PRATE
                            sLastCmd = "PRATE  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.ABSinglePerson, CType(Cmd.Description, String))
                        Case eCmdType.PSPECIFIC
                            sLastCmd = "PSPECIFIC  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PSpecific, CType(Cmd.Description, String))
                        Case eCmdType.PSTATUS
                            sLastCmd = "PSTATUS  " & Cmd.Description
                            DeviceServer.sbSendTC(enFNCodesToTC.PStatus, CType(Cmd.Description, String))
                    End Select
                Catch Ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_TC_Send_Error & ": " & vbNewLine & vbNewLine & sLastCmd & vbNewLine & vbNewLine & Ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear()
        Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub grdSeasons_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        ' The bFormLoaded guard keeps edits made while the grid is being filled from setting
        ' column 10.
        If bFormLoaded Then
            grdSeasons(e.Row, 10) = True

            If (e.Col = 4) Then
                ' When column 3 is 1 and column 4 is above zero, the warning is shown, but the
                ' entered value is kept.
                If (grdSeasons(e.Row, 3) = 1) AndAlso (grdSeasons(e.Row, 4) > 0) Then
                    ' 20150910: Translated message "Commissions not applied if Tier Type is Tiered." \\
                    Call MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
                    ' END 20150910 \\
                End If
            End If
        End If
    End Sub

    Private Sub pbAvail_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles pbAvail.Click

        ' The test is equality, so Ctrl combined with Shift or Alt falls through to the dialog.
        ' With only Ctrl held but no license or no executable, nothing happens.
        If Windows.Forms.Control.ModifierKeys = Keys.Control Then
            If System.IO.File.Exists(Application.StartupPath & "\TCOverride.exe") AndAlso LicenseKey.CRTravelClick Then
                ' Wait is False, so the external program starts and this handler returns at once.
                Call Shell(Application.StartupPath & "\TCOverride.exe", AppWinStyle.NormalFocus, False)
            End If
        Else
            Dim frmFroAva As New frm_TCFrotoAva
            frmFroAva.StartingLoc = Me.PointToScreen(Me.Location)
            frmFroAva.ShowDialog()
            frmFroAva.Dispose()
        End If
    End Sub

    Private Sub pbGroupAlloc_Click(sender As Object, e As EventArgs) Handles pbGroupAlloc.Click

    End Sub

    Private Sub pbSendRes_Click(sender As Object, e As EventArgs) Handles pbSendRes.Click

    End Sub

    Private Sub pbAssignAll_Click(sender As Object, e As EventArgs) Handles pbAssignAll.Click
        Dim r As Integer

        ' Row 0 is the header. Rows already ticked in column 1 are left as they are.
        For r = 1 To grdTCAlloc.Rows.Count - 1
            If Not CBool(grdTCAlloc(r, 1)) Then
                grdTCAlloc(r, 1) = Not CBool(grdTCAlloc(r, 1))
                ' Column 8 gets column 2 minus column 3 of the room-type row at m_RowRT, so 10 and
                ' 4 give 6.
                grdTCAlloc(r, 8) = CInt(grdTCRT(m_RowRT, 2)) - CInt(grdTCRT(m_RowRT, 3))
                grdTCAlloc(r, 9) = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Hover uses the "_B" image here, not "_C".
    ''' </summary>
    Private Sub pbAssignAll_MouseEnter(sender As Object, e As EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(sender As Object, e As EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub
End Class
