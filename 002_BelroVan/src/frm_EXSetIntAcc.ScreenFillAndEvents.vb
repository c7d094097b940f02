' Fills the interface settings screen and handles its buttons, grid edits and closing.
' sbFillScreen copies the first row of two interface tables into the controls. The save button,
' the plan-code button and closing the form all follow one order: ApplyDiscounts, ApplyRoomTypes,
' ApplySeasons, then sbSaveData, then each command queued in m_aCmdList is sent through
' Globals.DeviceServer.sbSendEX and the list is cleared. Send errors share the m_bTWErrorDisplayed
' flag, so at most one error box is shown for as long as the flag stays set. Option Compare Text
' makes the string comparisons below ignore case.
Option Compare Text

Imports System.IO
Imports Microsoft.VisualBasic.ControlChars
Imports BelroVan.Business

Partial Public Class frm_EXSetIntAcc
    Inherits System.Windows.Forms.Form


    Private Sub sbFillScreen()
        sbFillF
        ' Only row 0 of each table is used later, so any extra rows returned by these filters have
        ' no effect on the screen.
        mdtDevice_CR = Globals.Tables.DeviceInterface_CR(" WHERE TYPE = 'CRE' ")
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("WHERE INTID = 15")

        ' Any exception in this block is swallowed, and the assignments after the one that failed
        ' are skipped. For example, a DBNull in pay_ta would leave chkTA unchanged.
        Try
            If Not mdtDeviceIPC Is Nothing AndAlso mdtDeviceIPC.Rows.Count > 0 Then
                cboMktSeg.SelectedValue = mdtDeviceIPC.Rows( 0 ).Item( "market_segment" )
                cboRefMet.SelectedValue = mdtDeviceIPC.Rows( 0 ).Item( "referal_method" )
                cboRoomType.SelectedValue = mdtDeviceIPC.Rows( 0 ).Item( "room_type" )
                cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows( 0 ).Item( "def_city_ledger" )
                cboDefReason.SelectedValue = mdtDeviceIPC.Rows( 0 ).Item( "reason_code" )
                chkTA.Checked = mdtDeviceIPC.Rows( 0 ).Item( "pay_ta" )
            End If
        Catch
        End Try

        If Not mdtDevice_CR Is Nothing AndAlso mdtDevice_CR.Rows.Count > 0 Then
            txtID.Text = mdtDevice_CR.Rows( 0 ).Item( "hotel_id" )
            ' URL_Update is the only field here that is checked for Nothing and DBNull; when it is
            ' null the box is cleared instead of being assigned.
            If Not mdtDevice_CR.Rows( 0 ).Item( "URL_Update" ) Is Nothing AndAlso Not mdtDevice_CR.Rows( 0 ).Item( "URL_Update" ) Is DBNull.Value Then
                txtURLUpdate.Text = mdtDevice_CR.Rows( 0 ).Item( "URL_Update" )
            Else
                txtURLUpdate.Text = ""
            End If
            txtURLRequest.Text = mdtDevice_CR.Rows( 0 ).Item( "URL_Request" )
            txtURLConfirm.Text = mdtDevice_CR.Rows( 0 ).Item( "URL_Confirm" )
            ' hold_policy is used as a position in the combo list rather than as a value, so the
            ' stored number must fall inside the list's item range.
            cboHoldPolicy.SelectedIndex = mdtDevice_CR.Rows( 0 ).Item( "hold_policy" )
            txtUsr.Text = mdtDevice_CR.Rows( 0 ).Item( "Username" )
            txtPwd.Text = mdtDevice_CR.Rows( 0 ).Item( "Password" )
            ' Format with "0" rounds to a whole number, so a stored 30.6 shows as "31".
            txtNumDays.Text = Format(mdtDevice_CR.Rows( 0 ).Item( "MaxGDSDays" ), "0")
            txtTimeBR.Text = Format(mdtDevice_CR.Rows( 0 ).Item( "MinsToBR" ), "0")
            chkInv.Checked = mdtDevice_CR.Rows( 0 ).Item( "SendInventory" )
            ' "#0.##" keeps at most two decimals and always at least one digit before the point:
            ' 12.5 shows as "12.5", 5 as "5" and 0.256 as "0.26".
            txtMinDiscount.Text = Format(CDec(mdtDevice_CR.Rows( 0 ).Item( "MinDiscount" )), "#0.##")
            txtMarginAmt.Text = Format(CDec(mdtDevice_CR.Rows( 0 ).Item( "MarginAmt" )), "#0.##")
            ' The nightly-sync box is only shown to employee 1, but its Checked state is still
            ' loaded for every user.
            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                ChkSyncRatesNightly.Visible = True
            Else
                ChkSyncRatesNightly.Visible = False
            End If
            ChkSyncRatesNightly.Checked = mdtDevice_CR.Rows(0).Item("Sync_Rates_Nightly")
        End If
    End Sub

    ''' <summary>
    ''' Shows and enables the two grids and the seasons group, records the first season, and then
    ''' selects it.
    ''' </summary>
    Private Sub ShowBW()
        grdEXRT.Visible = True
        grdEXRT.Enabled = True
        grdEXAlloc.Visible = True
        grdEXAlloc.Enabled = True
        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True
        ' Row 1 is the first season row, with ID, start and end in columns 0 to 2, when the grid
        ' has one.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons(1, 0)
            m_dSeasonStartDate = grdSeasons(1, 1)
            m_dSeasonEndDate = grdSeasons(1, 2)
        End If
        ' When the seasons grid has only its header row, the three season fields keep whatever
        ' values they held before.
        SetupComboBoxes
        ' Row 0 column 1 is selected first, so the selection still lands somewhere when there is
        ' no season row. When there is one, the selection moves to row 1.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)
    End Sub

    Private Sub pbMonitor_Click(Byval sender As Object, Byval e As EventArgs) Handles pbMonitor.Click
        ' Normalises the share path into a UNC path without a trailing slash. "(local)" on machine
        ' PC1 becomes "\\PC1\VM_Shared", and "srv\share\" becomes "\\srv\share".
        Dim SharePath As String = Utility.VM_SharePath()

        If LCase( SharePath ) = "(local)" Then SharePath = "\\" & System.Environment.MachineName & "\VM_Shared"
        If Strings.Left( SharePath, 2 ) <> "\\" Then SharePath = "\\" & SharePath
        If Strings.Right( SharePath, 1 ) = "\" Then SharePath = Strings.Left( SharePath, SharePath.Length - 1 )

        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath( "CRE", False )
        frmMonCR2.lblXML.Text = SharePath & "\Logs\XML_EX\Errors"
        frmMonCR2.Text = m_sMsg_18_Expedia_Error_Logs
        frmMonCR2.Inter = "CRE"
        frmMonCR2.BringToFront
        ' Modal, so the settings form waits until the log viewer is closed.
        frmMonCR2.ShowDialog( )
    End Sub

    Private Sub pbUpdate_Click(Byval sender As Object, Byval e As EventArgs) Handles pbUpdate.Click
        ' Saves without running the Apply steps and without sending queued commands, so m_aCmdList
        ' is left as it is. The server is not told when the save failed.
        sbSaveData
        ' m_bSaveFailed is read right after sbSaveData, so it reflects this save only.
        If m_bSaveFailed Then Exit Sub
        Globals.DeviceServer.sbSend( enFNCodesToSRV.eGetRatePlanInfo, "CRE" )
    End Sub
    ''' <summary>
    ''' The Apply steps run before sbSaveData so that the grid edits are included in the save.
    ''' </summary>
    Private Sub pbSave_Click(Byval Sender As Object, Byval e As EventArgs) Handles pbSave.Click
        Dim cmd As Object, sCmd As String = ""

        Cursor.Current = cursors.WaitCursor

        ApplyDiscounts
        ApplyRoomTypes
        ApplySeasons
        sbSaveData

        ' Commands are sent only when both conditions hold. The list is cleared further down in
        ' every case, so queued commands are dropped unsent when the license flag is off.
        If m_aCmdList.Count > 0 AndAlso Globals.LicenseKey.CRExpedia Then
            ' cmd is Object, so ID and Description are resolved late at run time. An ID that
            ' matches none of the five cases is skipped without a message and is still cleared.
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            ' sCmd is set before the send so that the error box can name the
                            ' command that failed.
                            sCmd = "PGUARANTEE  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPGUARANTEE, cmd.Description )
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPOVERALL, cmd.Description )
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPRATE, cmd.Description )
                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPSPECOFFER, cmd.Description )
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPSTATUS, cmd.Description )
                    End Select
                Catch exc As Exception
                    ' Once m_bTWErrorDisplayed is True, later send errors are silent. Nothing in
                    ' this file sets it back to False.
                    If Not m_bTWErrorDisplayed Then
                        Microsoft.VisualBasic.MsgBox( m_sMsg_EX_Send_Error & ": " & CRLF & CRLF & sCmd & CRLF & CRLF & exc.Message,
                                                      MsgBoxStyle.Critical )
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear
        Cursor.Current = cursors.Arrow
        ' Calling the Load handler reloads the screen from the saved data.
        frm_EXSetIntAcc_Load( Nothing, Nothing )
    End Sub
    ''' <summary>
    ''' The hover images use the _C variants and the leave images the _G variants. The monitor and
    ''' update buttons below follow the same pattern.
    ''' </summary>
    Private Sub pbSave_MouseEnter(Byval sender As Object, Byval e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbSave_C" )
    End Sub
    Private Sub pbSave_MouseLeave(Byval sender As Object, Byval e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbSave_G" )
    End Sub
    Private Sub pbMonitor_MouseEnter(Byval sender As Object, Byval e As EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbErrLog_C" )
    End Sub
    Private Sub pbMonitor_MouseLeave(Byval sender As Object, Byval e As EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbErrLog_G" )
    End Sub
    Private Sub pbUpdate_MouseEnter(Byval sender As Object, Byval e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbUpdate_C" )
    End Sub
    Private Sub pbUpdate_MouseLeave(Byval sender As Object, Byval e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbUpdate_G" )
    End Sub

    Private Sub btnPlanCodes_Click(Byval sender As Object, Byval e As EventArgs) Handles btnPlanCodes.Click
        ' Only employee 1 may edit plan codes; everyone else gets a rights message and nothing is
        ' saved.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox( m_sMsg_Option_not_available_for & Constants.vbCrLf & m_sMsg_Please_call_support,
                    MsgBoxStyle.OkOnly,
                    m_sMsg_Invalid_User_Rights )
        Else
            Dim frmCode As New frm_EXSetPlanCode
            frmCode.StartingLoc = Me.PointToScreen( location )
            ' The save and send below only run after the plan-code dialog has closed.
            frmCode.ShowDialog( )

            Dim cmd As Object, sCmd As String = ""

            Cursor.Current = cursors.WaitCursor

            ApplyDiscounts
            ApplyRoomTypes
            ApplySeasons
            sbSaveData

            ' Unlike pbSave, this checks no license.
            If m_aCmdList.Count > 0 Then
                For Each cmd In m_aCmdList
                    Try
                        Select Case CType(cmd.ID, eCmdType)
                            Case eCmdType.PGUARANTEE
                                sCmd = "PGUARANTEE  " & CStr(cmd.Description)
                                Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPGUARANTEE, cmd.Description )
                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & CStr(cmd.Description)
                                Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPOVERALL, cmd.Description )
                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & CStr(cmd.Description)
                                Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPRATE, cmd.Description )
                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & CStr(cmd.Description)
                                Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPSPECOFFER, cmd.Description )
                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & CStr(cmd.Description)
                                Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPSTATUS, cmd.Description )
                        End Select
                    Catch exc As Exception
                        If Not m_bTWErrorDisplayed Then
                            Microsoft.VisualBasic.MsgBox( m_sMsg_EX_Send_Error & ": " & CRLF & CRLF & sCmd & CRLF & CRLF & exc.Message,
                                                          MsgBoxStyle.Critical )
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next
            End If
            m_aCmdList.Clear
            Cursor.Current = cursors.Arrow
            frm_EXSetIntAcc_Load( Nothing, Nothing )
        End If
    End Sub

    ''' <summary>
    ''' Saves (once loaded) and sends on every close. e.Cancel is never set, so the form closes
    ''' even when a send fails.
    ''' </summary>
    Private Sub frm_EXSetIntAcc_Closing(Byval sender As Object, Byval e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Unlike pbSave, this handler ignores m_bSaveFailed and the license flag, and it does not
        ' reload the screen, because the form is closing.
        Dim cmd As Object, sCmd As String = ""

        Cursor.Current = cursors.WaitCursor

        ApplyDiscounts
        ApplyRoomTypes
        ApplySeasons
        sbSaveData

        ' Sends use the same command mapping and the same shared error flag as the save button.
        If m_aCmdList.Count > 0 Then
            For Each cmd In m_aCmdList
                Try
                    Select Case CType(cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPGUARANTEE, cmd.Description )
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPOVERALL, cmd.Description )
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPRATE, cmd.Description )
                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPSPECOFFER, cmd.Description )
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & CStr(cmd.Description)
                            Globals.DeviceServer.sbSendEX( enFNCodesToEX.eRPSTATUS, cmd.Description )
                    End Select

                Catch exc As Exception
                    If Not m_bTWErrorDisplayed Then
                        Microsoft.VisualBasic.MsgBox( m_sMsg_EX_Send_Error & ": " & CRLF & CRLF & sCmd & CRLF & CRLF & exc.Message,
                                                      MsgBoxStyle.Critical )
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If
        m_aCmdList.Clear
        Cursor.Current = cursors.Arrow
    End Sub

    Private Sub grdSeasons_AfterEdit(Byval sender As object, Byval e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        ' bFormLoaded keeps the marks from being set while the grid is being filled.
        If bFormLoaded Then
            ' Column 10 is set True on any edit after load, whichever column was changed.
            grdSeasons(e.Row, 10) = True
            If e.Col = 4 Then
                ' Only a warning; the value is kept. Column 3 = 1 with column 4 = 5 shows the
                ' message, and column 4 = 0 does not.
                If grdSeasons(e.Row, 3) = 1 AndAlso grdSeasons(e.Row, 4) > 0 Then
                    MsgBox( m_sMsg_Not_applied_if_Tier_Type )
                End If
            End If
        End If
    End Sub

    Private Sub pbAvail_Click(Byval sender As Object, Byval e As EventArgs) Handles pbAvail.Click
        ' The test is for equality, so only Ctrl by itself matches; Ctrl+Shift opens the
        ' availability form instead.
        If Control.ModifierKeys = Keys.Control Then
            ' When the file is missing or the license flag is off, a Ctrl-click does nothing.
            If File.Exists( Application.StartupPath & "\" & "EXOverride.exe" ) AndAlso Globals.LicenseKey.CRExpedia Then
                ' Shell starts the program and returns without waiting for it to finish.
                Shell( Application.StartupPath & "\" & "EXOverride.exe", vbNormalFocus )
            End If
        Else
            Dim frmEXAva As New frm_EXFrotoAva
            frmEXAva.StartingLoc = Me.PointToScreen( location )
            frmEXAva.ShowDialog( )
        End If
    End Sub

    Private Sub pbGroupAlloc_Click(Byval sender As Object, Byval e As EventArgs) Handles pbGroupAlloc.Click
    End Sub

    Private Sub pbSendRes_Click( Byval sender As Object, Byval e As EventArgs ) Handles pbSendRes.Click
    End Sub

    ''' <summary>
    ''' Row 0 is the header, so the loop starts at 1. Rows already ticked in column 1 keep their
    ''' column 8 value.
    ''' </summary>
    Private Sub pbAssignAll_Click(Byval sender As Object, Byval e As EventArgs) Handles pbAssignAll.Click
        Dim i As Integer

        For i = 1 To grdEXAlloc.Rows.Count - 1
            If Not CBool( grdEXAlloc( i, 1 ) ) Then
                grdEXAlloc( i, 1 ) = Not CBool( grdEXAlloc( i, 1 ) )
                ' The count comes from the room-type row at m_RowRT: columns 2 and 3 holding 10
                ' and 4 give 6 for every newly ticked row.
                grdEXAlloc( i, 8 ) = CInt( grdEXRT( m_RowRT, 2 ) ) - CInt( grdEXRT( m_RowRT, 3 ) )
                ' Column 9 is set True on each row this loop ticks.
                grdEXAlloc( i, 9 ) = True
            End If
        Next

    End Sub
    ''' <summary>
    ''' Hover uses the _B image and leave uses the _G image.
    ''' </summary>
    Private Sub pbAssignAll_MouseEnter(Byval sender As Object, Byval e As EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbAssignAll_B" )
    End Sub
    Private Sub pbAssignAll_MouseLeave(Byval sender As Object, Byval e As EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage( "frmPics", "pbAssignAll_G" )
    End Sub
End Class
