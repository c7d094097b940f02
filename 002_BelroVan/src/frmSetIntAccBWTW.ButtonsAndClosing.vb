' Applies, saves and sends this form's two-way interface settings, and handles its season grid,
' availability, allocation and hover-image buttons. Save, plan codes and closing share one
' pipeline: ApplyDiscounts, ApplyRateLevelDiscounts (only when mblnRateLevelEnabled is set and
' GrpRateLevel is visible), ApplyRoomTypes, ApplySeasons and sbSaveData. Then each entry in
' m_aCmdList is sent through Globals.DeviceServer.sbSend, and the list is cleared. The
' m_bTWErrorDisplayed flag is shared by all three send loops, so one failed send suppresses later
' error boxes. Option Compare Text makes every string "=", "<>" and Select Case comparison here
' case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports ElectronicLocks.Common

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

#Region "Code Generated for Best Western"
    ''' <summary>
    ''' Shows and enables the allocation grids and the seasons group, then loads the first season's
    ''' values before the season combo boxes are built.
    ''' </summary>
    Private Sub ShowBW()

        Me.grdTWRT.Visible = True
        Me.grdTWRT.Enabled = True
        Me.grdTWAlloc.Visible = True
        Me.grdTWAlloc.Enabled = True
        grdTWRateLevelAlloc.Visible = True
        grdTWRateLevelAlloc.Enabled = True
        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True

        ' Row 1 is the first row under the header, and columns 0 to 2 hold the season ID, start
        ' and end. At least one season row must exist or the CInt/CDate reads fail. These fields
        ' are filled before SetupComboBoxes runs, so they already hold the first season by then.
        m_iSelectedSeasonID = CInt(grdSeasons(1, 0))
        m_dSeasonStartDate = CDate(grdSeasons(1, 1))
        m_dSeasonEndDate = CDate(grdSeasons(1, 2))
        SetupComboBoxes()

        'If the header is not there, it does not load
        Me.grdSeasons.Select(0, 1, True)
        Me.grdSeasons.Select(1, 1, True)
    End Sub

#End Region 'Code Generated for Best Western

#Region "Variables and Constants Used BW"

#End Region 'Variables and Constants Used BW

#Region "Global Variables and Constants"
    'frmMonCR2

    'Best Western Error

    'LoadedBWData
    'PTM055443
    'These are the variables that are used to store the Selected Season from the combo from BW

    'TW_Command_Lists
    'Lists

#End Region 'Global Variables and Constants

#Region "Monitor Server Messages for BW"
    ''' <summary>
    ''' Builds the UNC path of the shared folder and shows the error monitor dialog with the log
    ''' path and the XML error folder.
    ''' </summary>
    Private Sub pbMonitor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbMonitor.Click
        ' Example: "(local)" on a machine named PC1 becomes "\\PC1\VM_Shared". A value of
        ' "srv\share\" gets the leading "\\" and then loses its trailing "\", giving
        ' "\\srv\share".
        Dim strPath = Utility.VM_SharePath
        If LCase(strPath) = "(local)" Then
            strPath = "\\" + Environment.MachineName + "\VM_Shared"
        End If

        If Strings.Left(strPath, 2) <> "\\" Then
            strPath = "\\" + strPath
        End If

        ' Dropping a trailing backslash stops the appended "\Logs\XML\Errors" from producing a
        ' doubled separator.
        If Strings.Right(strPath, 1) = "\" Then
            strPath = Strings.Left(strPath, strPath.Length - 1)
        End If

        ' The labels are filled before the dialog opens, so the monitor form shows them from the
        ' start.
        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CR2", False)
        frmMonCR2.lblXML.Text = strPath + "\Logs\XML\Errors"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()
    End Sub
#End Region

#Region "pbUpdate_Click BW"
    ''' <summary>
    ''' Saves with sbSaveData and then sends the general-parameters save code for "CR2". Unlike
    ''' pbSave, it runs no Apply step and sends nothing from m_aCmdList.
    ''' </summary>
    Private Sub pbUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbUpdate.Click
        sbSaveData()

        Globals.DeviceServer.sbSend(enFNCodesToSRV.fn_CR2_Save_General_Parameters, "CR2")

    End Sub
#End Region

#Region "pbSave_Click BW"
    ''' <summary>
    ''' Runs the full apply/save pipeline, sends the queued interface commands, and then reruns the
    ''' Load handler to refresh the form.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbSave.Click
        Dim oCmd As Object
        Dim m_sCurrentCmd As String
        Cursor.Current = Cursors.WaitCursor
        ' m_sCurrentCmd is a local that names the command being sent, so an error box can show
        ' which one failed.
        m_sCurrentCmd = ""
        ' 1- Process the Grids
        ApplyDiscounts()
        ' Rate-level discounts are applied only when the rate-level feature is on and its group
        ' box is shown.
        If mblnRateLevelEnabled AndAlso Me.GrpRateLevel.Visible Then
            ApplyRateLevelDiscounts()
        End If

        ApplyRoomTypes()
        ApplySeasons()

        ' 2-  Save All the Data
        sbSaveData()

        ' Sending happens only when commands are queued and the CRBestWestern2 license flag is
        ' set. Each item is late-bound: its ID, cast to eCmdType, picks the function code, and its
        ' Description is the payload. IDs outside the five cases fall through the Select and are
        ' not sent.
        If m_aCmdList.Count > 0 AndAlso Globals.LicenseKey.CRBestWestern2 Then
            ' Only if there is change this part is executed
            For Each oCmd In m_aCmdList
                ' Each send has its own Try, so one failure does not stop the rest. Only the first
                ' failure shows a message; while m_bTWErrorDisplayed stays True, later failures
                ' pass silently.
                Try
                    Select Case CType(CType(oCmd, Object).ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            ' The label is set before sbSend is called, so if the send throws, the
                            ' catch block reports the command that failed.
                            m_sCurrentCmd = "PGUARANTEE  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Guarantee, CType(oCmd, Object).Description)
                        Case eCmdType.POVERALL
                            m_sCurrentCmd = "POVERALL  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Overall, CType(oCmd, Object).Description)
                        Case eCmdType.PRATE
                            m_sCurrentCmd = "PRATE  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Rate, CType(oCmd, Object).Description)
                        Case eCmdType.PSPECIFIC
                            m_sCurrentCmd = "PSPECIFIC  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Specific, CType(oCmd, Object).Description)
                        Case eCmdType.PSTATUS
                            m_sCurrentCmd = "PSTATUS  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Status, CType(oCmd, Object).Description)

                    End Select
                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_TW_Send_Erro & ": " & vbCrLf & vbCrLf & m_sCurrentCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        ' The list is cleared whether or not anything was sent. With the license flag off, queued
        ' commands are dropped rather than kept for later.
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

        ' Refresh Description Label
        frmSetIntAccBWTW_Load(Nothing, Nothing)
    End Sub
#End Region 'BW


#Region "pbSave pbMonitor and pbUpdate Pictures"
    ''' <summary>
    ''' Each hover pair swaps a translated image: the "_C" variant on enter and the "_G" variant on
    ''' leave.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub
    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
    End Sub
    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub
    Private Sub pbUpdate_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub
#End Region

    ''' <summary>
    ''' Asks for a password in a modal frmMsgBox, captioned by IsSureStay, and returns True only
    ''' when it matches the configured support password.
    ''' </summary>
    Private Function NonAdminPasswordValid() As Boolean
        NonAdminPasswordValid = False

        Dim f As New frmMsgBox
        Dim bStatus As Boolean = False
        Try
            If Globals.VM_TW.IsSureStay Then
                f.Text = "CRS Interface"
            Else
                f.Text = "Best Western Interface"
            End If

            f.lblFormCaption.Text = "Please enter the Password."
            f.txtPassword.Focus()
            f.ShowDialog(Me)

            ' The text is read before Dispose. The dialog result is never checked, so Cancel is
            ' judged only by whatever text the box holds.
            Dim strPwd As String = f.txtPassword.Text

            f.Dispose()

            ' The password is the setting BelroVan.SupportPassword (App.config); nothing passes while it
            ' is empty. The typed text is matched without regard to case.
            Dim sSupportPassword As String = System.Configuration.ConfigurationManager.AppSettings("BelroVan.SupportPassword") & ""
            If sSupportPassword <> "" AndAlso UCase(strPwd) = UCase(sSupportPassword) Then
                bStatus = True
            Else
                bStatus = False
            End If
        Catch ex As Exception
            ' Any exception, including one from reading the configuration, returns False through
            ' the Finally block.
            bStatus = False 'this prevents an unauthorized user from hitting cancel to get access
        Finally
            NonAdminPasswordValid = bStatus
        End Try
    End Function

#Region "btnPlanCodes_Click BW"

    ''' <summary>
    ''' Employee 1 opens the plan-code editor directly; any other employee must first pass
    ''' NonAdminPasswordValid.
    ''' </summary>
    Private Sub btnPlanCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click

        ' Add 'available' edit for admin user only
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then 'Not adminuser
            If NonAdminPasswordValid() = False Then 'Invalid User
                MsgBox(m_sMsg_Option_not_available_for & vbCrLf & m_sMsg_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_Invalid_User_Right)
                Exit Sub
            End If
        End If

        Dim f As New frmSetPlanCode
        f.StartingLoc = Me.PointToScreen(Me.Location)

        ' show form
        f.ShowDialog()
        f.Dispose()

        ' After the plan-code dialog closes, runs the same apply, save and send steps as pbSave.
        ' Here commands are sent without the CRBestWestern2 license check.
        Dim oCmd As Object
        Dim m_sCurrentCmd As String
        Cursor.Current = Cursors.WaitCursor
        m_sCurrentCmd = ""
        ' 1- Process the Grids
        ApplyDiscounts()
        If mblnRateLevelEnabled AndAlso Me.GrpRateLevel.Visible Then
            ApplyRateLevelDiscounts()
        End If

        ApplyRoomTypes()
        ApplySeasons()
        ' 2-  Save All the Data
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            ' Only if there is change this part is executed
            For Each oCmd In m_aCmdList
                Try
                    Select Case CType(CType(oCmd, Object).ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            m_sCurrentCmd = "PGUARANTEE  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Guarantee, CType(oCmd, Object).Description)
                        Case eCmdType.POVERALL
                            m_sCurrentCmd = "POVERALL  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Overall, CType(oCmd, Object).Description)
                        Case eCmdType.PRATE
                            m_sCurrentCmd = "PRATE  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Rate, CType(oCmd, Object).Description)
                        Case eCmdType.PSPECIFIC
                            m_sCurrentCmd = "PSPECIFIC  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Specific, CType(oCmd, Object).Description)
                        Case eCmdType.PSTATUS
                            m_sCurrentCmd = "PSTATUS  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Status, CType(oCmd, Object).Description)

                    End Select
                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_TW_Send_Erro & ": " & vbCrLf & vbCrLf & m_sCurrentCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow

        ' Refresh Description Label
        frmSetIntAccBWTW_Load(Nothing, Nothing)
    End Sub

#End Region

#Region "frmSetIntAccBWTW_Closing"
    ''' <summary>
    ''' Every close after a full load applies, saves and sends pending changes. e.Cancel is never
    ''' set here, so the close always goes ahead.
    ''' </summary>
    Private Sub frmSetIntAccBWTW_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Unlike pbSave, this runs no license check before sending and does not reload the form
        ' afterwards.
        Dim oCmd As Object
        Dim m_sCurrentCmd As String
        ' A load that failed leaves mblnLoading set; its unfilled fields are not saved.
        If mblnLoading Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        m_sCurrentCmd = ""

        ' The selection is moved to the rate-level grid's first data row before the Apply steps
        ' read the grids.
        If grdTWRateLevelAlloc.Visible Then
            grdTWRateLevelAlloc.Select(1, 0)
        End If

        ApplyDiscounts()
        If mblnRateLevelEnabled AndAlso Me.GrpRateLevel.Visible Then
            ApplyRateLevelDiscounts()
        End If

        ApplyRoomTypes()
        ApplySeasons()
        ' 2-  Save All the Data
        sbSaveData()

        If m_aCmdList.Count > 0 Then
            ' Only if there is change this part is executed
            For Each oCmd In m_aCmdList
                Try
                    Select Case CType(CType(oCmd, Object).ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            m_sCurrentCmd = "PGUARANTEE  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Guarantee, CType(oCmd, Object).Description)
                        Case eCmdType.POVERALL
                            m_sCurrentCmd = "POVERALL  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Overall, CType(oCmd, Object).Description)
                        Case eCmdType.PRATE
                            m_sCurrentCmd = "PRATE  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Rate, CType(oCmd, Object).Description)
                        Case eCmdType.PSPECIFIC
                            m_sCurrentCmd = "PSPECIFIC  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Specific, CType(oCmd, Object).Description)
                        Case eCmdType.PSTATUS
                            m_sCurrentCmd = "PSTATUS  " & CType(oCmd, Object).Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.fn_TW_Status, CType(oCmd, Object).Description)
                    End Select
                Catch ex As Exception
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_TW_Send_Erro & ": " & vbCrLf & vbCrLf & m_sCurrentCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
    End Sub
#End Region 'End

#Region "grdSeasons Grid Events Edi and AfterEdit"

    ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' grdSeasons AfterEdit
    ''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        ' Edits made while the form is still loading are ignored. After loading, any edit sets
        ' column 10 of the row to True.
        If bFormLoaded Then
            grdSeasons(e.Row, 10) = True
            'If grdSeasons tier type 1
            If e.Col = 4 Then
                ' Example: column 3 is 1 and 5 is entered in column 4. The warning appears, but
                ' the 5 is kept.
                If grdSeasons(e.Row, 3) = 1 Then
                    If grdSeasons(e.Row, 4) > 0 Then
                        MsgBox(m_sMsg_Not_applied_if_Tier_Type)
                    End If
                End If
            End If
        End If
    End Sub
#End Region


#Region "pbAvail_Click BW Add Availability"
    ''' <summary>
    ''' Under the CRBestWestern2 license, the client and the CRS link must both answer, or a message
    ''' shows and nothing opens. Without that license, both checks are skipped.
    ''' </summary>
    Private Sub pbAvail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAvail.Click
        'Only for bw
        If Globals.LicenseKey.CRBestWestern2 Then
            'If Not TwoWay via IPConnect is running.

            If Not TwoWay.IsCRActive(60000) Then
                MsgBox(m_sMsg_BW_Client_not_active)
                Exit Sub
            End If
            'CRS is not in connection
            If Not Globals.DeviceServer.IsTWOnLine(20) Then
                MsgBox(m_sMsg_BW_CRS_not_responding)
                Exit Sub
            End If
        End If
        ' Equality with Keys.Control means only Ctrl alone takes this branch; Ctrl+Shift falls to
        ' the normal forms. The override program starts only if the file exists and the license
        ' flag is set. Shell returns without waiting for it.
        If (ModifierKeys = Keys.Control) Then
            If System.IO.File.Exists(Application.StartupPath & "\TWOverride.exe") Then
                If Globals.LicenseKey.CRBestWestern2 Then
                    Shell(Application.StartupPath & "\TWOverride.exe", AppWinStyle.NormalFocus)
                End If
            End If
        Else
            'This is the normal behavior
            If mblnRateLevelEnabled = True Then
                ' The rate-level availability form is used when rate levels are enabled, and the
                ' plain one otherwise. Both open modally and are disposed after they close.
                Dim f As New frmFroRLAva
                f.StartingLoc = Me.PointToScreen(Me.Location)

                ' show form
                f.ShowDialog()
                f.Dispose()
            Else
                Dim f As New frmFrotoAva
                f.StartingLoc = Me.PointToScreen(Me.Location)

                ' show form
                f.ShowDialog()
                f.Dispose()
            End If

            Exit Sub
        End If

    End Sub
#End Region 'Best Western

    ''' <summary>
    ''' Opens the group upload dialog modally and disposes it once it closes.
    ''' </summary>
    Private Sub pbGroupAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click
        Dim f As New frmTWGrpUpload()

        f.ShowDialog()
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the reservation upload options dialog modally and disposes it once it closes.
    ''' </summary>
    Private Sub pbSendRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSendRes.Click
        Dim f As New frmTWResUploadOpt

        f.ShowDialog()
        f.Dispose()

    End Sub

#Region "pbAssignAll_Click"
    ' For BW please set all Invoice Groups to Active (for BW and CROS only)
    Private Sub pbAssignAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
        ' Row 0 is the header, so the loops start at 1. Only rows whose column 1 is False change:
        ' they become True, get an allocation and are flagged in the change column. Rows already
        ' active are left as they are.
        Dim i As Integer
        If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then
            For i = 1 To grdTWRateLevelAlloc.Rows.Count - 1
                If Not CBool(grdTWRateLevelAlloc(i, 1)) Then
                    grdTWRateLevelAlloc(i, 1) = Not CBool(grdTWRateLevelAlloc(i, 1))
                    ' The allocation is column 2 minus column 3 of the room-type row m_RowRT.
                    ' Example: 10 and 4 give 6. m_RowRT must point at a valid data row of grdTWRT.
                    grdTWRateLevelAlloc(i, 3) = CInt(grdTWRT(m_RowRT, 2)) - CInt(grdTWRT(m_RowRT, 3))
                    grdTWRateLevelAlloc(i, 4) = True
                End If
            Next
        Else
            For i = 1 To grdTWAlloc.Rows.Count - 1
                If Not CBool(grdTWAlloc(i, 1)) Then
                    grdTWAlloc(i, 1) = Not CBool(grdTWAlloc(i, 1))
                    ' "OB" rows, matched in any case, get an allocation of 0; every other row gets
                    ' the room-type difference.
                    Select Case UCase(grdTWAlloc(i, 2))
                        Case "OB" ' Out of Box
                            grdTWAlloc(i, 8) = 0
                        Case Else
                            grdTWAlloc(i, 8) = CInt(grdTWRT(m_RowRT, 2)) - CInt(grdTWRT(m_RowRT, 3))
                    End Select
                    grdTWAlloc(i, 9) = True
                End If
            Next
        End If

    End Sub
#End Region

#Region "pbAssignAll Mouse Move Events"
    ' For BW please set all Invoice Groups to Active (for BW and CROS only)
    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub
    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub
#End Region

End Class
