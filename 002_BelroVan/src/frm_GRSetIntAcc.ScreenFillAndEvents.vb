' Handles the buttons and grid events of a settings form: it shows its grids, opens an error-log
' monitor, opens sub-dialogs and saves the user's edits. The Save button, the plan-code and
' room-type dialogs and form closing all run the same sequence. That sequence calls
' ApplyDiscounts, ApplyRoomTypes, ApplySeasons and sbSaveData, sends each command queued in
' m_aCmdList to Globals.DeviceServer according to its ID, and then clears the list. Apart from
' closing, each path then reloads the form by calling frm_GRSetIntAcc_Load directly. State shared
' across handlers includes m_aCmdList, m_bTWErrorDisplayed, m_bSaveFailed, bFormLoaded and the
' selected-season fields. Option Compare Text makes the string = and <> tests below
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frm_GRSetIntAcc
    Inherits System.Windows.Forms.Form


#Region "Interface Functions "

    ''' <summary>
    ''' Makes both grids and the season group visible and usable, then picks a default season and
    ''' selects it. It leaves the season fields unchanged when the grid holds only its header row.
    ''' </summary>
    Private Sub ShowBW()

        grdGRRT.Visible = True
        grdGRRT.Enabled = True
        grdGRAlloc.Visible = True
        grdGRAlloc.Enabled = True
        GroupBoxSeasons.Visible = True
        GroupBoxSeasons.Enabled = True

        ' Row 0 is the grid's header row, so row 1 is the first season. Its ID, start date and end
        ' date become the default selection before the combo boxes are built, when the grid has it.
        If grdSeasons.Rows.Count > 1 Then
            m_iSelectedSeasonID = grdSeasons.Item(1, 0)
            m_dSeasonStartDate = grdSeasons.Item(1, 1)
            m_dSeasonEndDate = grdSeasons.Item(1, 2)
        End If
        Call SetupComboBoxes()

        ' The header row is selected first. A real season row is selected only if one exists, so
        ' an empty grid ends with row 0 selected.
        grdSeasons.Select(0, 1, True)
        If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)
    End Sub

    ''' <summary>
    ''' Builds the log folder path for the monitor dialog as a UNC path. For example, a share path
    ''' of "(LOCAL)" on machine PC1 becomes \\PC1\VM_Shared. A share path of "srv\VM_Shared\"
    ''' becomes \\srv\VM_Shared, and the XML label then reads \\srv\VM_Shared\Logs\XML_GR\Errors.
    ''' </summary>
    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        Dim sSharePath As String
        sSharePath = Utility.VM_SharePath()
        ' The "(local)" match ignores case twice over: through LCase and through Option Compare
        ' Text.
        If LCase(sSharePath) = "(local)" Then
            sSharePath = "\\" & System.Environment.MachineName & "\VM_Shared"
        End If

        If Strings.Left(sSharePath, 2) <> "\\" Then sSharePath = "\\" & sSharePath
        ' Dropping one trailing backslash keeps the later "\Logs" append from producing a doubled
        ' separator.
        If Strings.Right(sSharePath, 1) = "\" Then sSharePath = Strings.Left(sSharePath, sSharePath.Length - 1)

        frmMonCR2.lblLog.Text = Globals.DeviceServer.LogFilePath("CRG")
        frmMonCR2.lblXML.Text = sSharePath & "\Logs\XML_GR\Errors"
        frmMonCR2.Text = "GenaRes " & m_sMsg_10_Error_Logs

        ' "CRG" is the same key passed to LogFilePath above, so the monitor and its log label
        ' refer to the same interface.
        frmMonCR2.Inter = "CRG"
        frmMonCR2.BringToFront()
        frmMonCR2.ShowDialog()

    End Sub

    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        ' Saving comes first so the server task, sent right after, works on the current settings.
        ' It is not sent when the save failed.
        sbSaveData()
        If m_bSaveFailed Then Exit Sub
        ' The task is sent with the same "CRG" key that the monitor dialog uses.
        Globals.DeviceServer.sbSend(enFNCodesToSRV.TASK_UPD_GENARES_INTERFACES_SET, "CRG")
    End Sub

    ''' <summary>
    ''' Commits the grid edits through the three Apply steps before sbSaveData persists them. The
    ''' sends then go out from m_aCmdList, and the form reloads so it shows the stored state.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Dim oCmd As Object
        Dim sCmd As String = ""

        Cursor.Current = Cursors.WaitCursor

        'Save current values
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        'Send posts
        If m_aCmdList.Count > 0 Then
            ' The sends happen only when the CRGenaRes license flag is set. The list is cleared
            ' afterwards in either case, so without the license the queued commands are dropped.
            If Globals.LicenseKey.CRGenaRes Then
                For Each oCmd In m_aCmdList
                    Try
                        ' oCmd is declared As Object, so ID and Description are resolved
                        ' late-bound at run time. An ID matching none of the five cases is skipped
                        ' without a message. sCmd is filled before each send so that a failure
                        ' message can name the command.
                        Select Case oCmd.ID
                            Case eCmdType.PGUARANTEE
                                sCmd = "PGUARANTEE  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostGua, oCmd.Description)
                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostOver, oCmd.Description)
                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostRate, oCmd.Description)
                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostSpec, oCmd.Description)
                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostStat, oCmd.Description)
                        End Select
                    Catch ex As Exception
                        ' Once this flag is True, later send failures show no message. Nothing in
                        ' this file sets it back to False.
                        If Not m_bTWErrorDisplayed Then
                            MsgBox(m_sMsg_13_GR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next oCmd
            End If
        End If
        ' The list is cleared whether the sends succeeded or not, so a command that failed is not
        ' retried on the next save.
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
        ' The Load handler is called with Nothing for both arguments to rebuild the screen from
        ' the saved data.
        frm_GRSetIntAcc_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each hover pair swaps the translated image, using the _C variant on enter and the _G variant
    ''' on leave (the _B variant for pbAssignAll).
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

    ''' <summary>
    ''' Only the login with EmployeeID 1 may open the plan-code dialog. After that dialog closes,
    ''' this handler runs the same save-and-send sequence as pbSave_Click, but without the license
    ''' check before sending.
    ''' </summary>
    Private Sub btnPlanCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click
        Dim frm As frm_GRSetPlanCode
        Dim oCmd As Object
        Dim sCmd As String = ""

        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & _
            m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
        Else
            frm = New frm_GRSetPlanCode
            frm.StartingLoc = PointToScreen(Location)
            frm.ShowDialog()
            ' Forms shown with ShowDialog are not disposed when closed, so Dispose is called
            ' explicitly.
            frm.Dispose()

            Cursor.Current = Cursors.WaitCursor

            'Save current values
            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()

            'Send posts
            If m_aCmdList.Count > 0 Then
                For Each oCmd In m_aCmdList
                    Try
                        Select Case oCmd.ID
                            Case eCmdType.PGUARANTEE
                                sCmd = "PGUARANTEE  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostGua, oCmd.Description)
                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostOver, oCmd.Description)
                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostRate, oCmd.Description)
                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostSpec, oCmd.Description)
                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostStat, oCmd.Description)
                        End Select
                    Catch ex As Exception
                        If Not m_bTWErrorDisplayed Then
                            MsgBox(m_sMsg_13_GR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next oCmd
            End If
            m_aCmdList.Clear()

            Cursor.Current = Cursors.Arrow
            frm_GRSetIntAcc_Load(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Saves and sends pending commands every time the form closes. e.Cancel is never set, so
    ''' closing always proceeds, and the form is not reloaded. Sends here are not gated by the
    ''' license flag.
    ''' </summary>
    Private Sub frm_GRSetIntAcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        'Send commands if data changed
        Dim oCmd As Object
        Dim sCmd As String = ""

        Cursor.Current = Cursors.WaitCursor

        'Save current values
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        'Send posts
        If m_aCmdList.Count > 0 Then
            For Each oCmd In m_aCmdList
                Try
                    Select Case oCmd.ID
                        Case eCmdType.PGUARANTEE
                            sCmd = "PGUARANTEE  " & oCmd.Description
                            Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostGua, oCmd.Description)
                        Case eCmdType.POVERALL
                            sCmd = "POVERALL  " & oCmd.Description
                            Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostOver, oCmd.Description)
                        Case eCmdType.PRATE
                            sCmd = "PRATE  " & oCmd.Description
                            Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostRate, oCmd.Description)
                        Case eCmdType.PSPECIFIC
                            sCmd = "PSPECIFIC  " & oCmd.Description
                            Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostSpec, oCmd.Description)
                        Case eCmdType.PSTATUS
                            sCmd = "PSTATUS  " & oCmd.Description
                            Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostStat, oCmd.Description)
                    End Select
                Catch ex As Exception
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_13_GR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next oCmd
        End If
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Edits made while the form is loading are ignored because of the bFormLoaded check. Any later
    ''' edit sets column 10 of that row to True.
    ''' </summary>
    Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
        If bFormLoaded = True Then
            grdSeasons.Item(e.Row, 10) = True
            ' When column 4 is edited on a row whose column 3 is 1, a value above 0 triggers a
            ' warning. For example, typing 5 shows the message, but the 5 stays in the cell.
            If e.Col = 4 Then
                If grdSeasons.Item(e.Row, 3) = 1 AndAlso grdSeasons.Item(e.Row, 4) > 0 Then
                    MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)

                End If
            End If
        End If
    End Sub

    Private Sub pbAvail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAvail.Click
        Dim frm As frm_GRFrotoAva

        ' The override launch requires Ctrl alone: Ctrl+Shift does not equal Keys.Control, so it
        ' opens the dialog instead. The executable is started only if it exists in the startup
        ' folder and the CRGenaRes license flag is set.
        If Control.ModifierKeys = Keys.Control Then
            If IO.File.Exists(Application.StartupPath & "\GROverride.exe") Then
                If Globals.LicenseKey.CRGenaRes Then
                    Call Shell(Application.StartupPath & "\GROverride.exe", AppWinStyle.NormalFocus)
                End If
            End If
        Else
            frm = New frm_GRFrotoAva
            frm.StartingLoc = PointToScreen(Location)
            frm.ShowDialog()
            frm.Dispose()
        End If

    End Sub

    Private Sub pbGroupAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click

    End Sub

    Private Sub pbSendRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSendRes.Click

    End Sub

    ''' <summary>
    ''' Loops from row 1 to skip the header. For each allocation row not yet ticked in column 1, it
    ''' ticks the row, puts a count in column 8 and flags the row in column 9. The count comes from
    ''' the currently selected room-type row m_RowRT and is column 2 minus column 3. For example, 10
    ''' minus 4 gives 6 on every newly ticked row. Rows that were already ticked keep their column
    ''' 8.
    ''' </summary>
    Private Sub pbAssignAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
        Dim r As Integer
        For r = 1 To grdGRAlloc.Rows.Count - 1
            If Not CBool(grdGRAlloc.Item(r, 1)) Then
                grdGRAlloc.Item(r, 1) = Not CBool(grdGRAlloc.Item(r, 1))
                grdGRAlloc.Item(r, 8) = CInt(grdGRRT.Item(m_RowRT, 2)) - CInt(grdGRRT.Item(m_RowRT, 3))
                grdGRAlloc.Item(r, 9) = True
            End If
        Next
    End Sub

    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    ''' <summary>
    ''' Follows the same rights check and save-and-send sequence as btnPlanCodes_Click, including
    ''' sending without the license check. This dialog's position is set through Location rather
    ''' than StartingLoc.
    ''' </summary>
    Private Sub pbRmType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRmType.Click
        Dim frm As frm_GRSetRmType
        Dim oCmd As Object
        Dim sCmd As String = ""

        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & _
            m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
        Else
            frm = New frm_GRSetRmType
            frm.Location = PointToScreen(Location)
            frm.BringToFront()
            frm.ShowDialog()
            frm.Dispose()

            Cursor.Current = Cursors.WaitCursor

            'Save current values
            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()

            'Send posts
            If m_aCmdList.Count > 0 Then
                For Each oCmd In m_aCmdList
                    Try
                        Select Case oCmd.ID
                            Case eCmdType.PGUARANTEE
                                sCmd = "PGUARANTEE  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostGua, oCmd.Description)
                            Case eCmdType.POVERALL
                                sCmd = "POVERALL  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostOver, oCmd.Description)
                            Case eCmdType.PRATE
                                sCmd = "PRATE  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostRate, oCmd.Description)
                            Case eCmdType.PSPECIFIC
                                sCmd = "PSPECIFIC  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostSpec, oCmd.Description)
                            Case eCmdType.PSTATUS
                                sCmd = "PSTATUS  " & oCmd.Description
                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.GR_PostStat, oCmd.Description)
                        End Select
                    Catch ex As Exception
                        If Not m_bTWErrorDisplayed Then
                            MsgBox(m_sMsg_13_GR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            m_bTWErrorDisplayed = True
                        End If
                    End Try
                Next oCmd
            End If
            m_aCmdList.Clear()

            Cursor.Current = Cursors.Arrow
            frm_GRSetIntAcc_Load(Nothing, Nothing)
        End If

    End Sub
#End Region

End Class
