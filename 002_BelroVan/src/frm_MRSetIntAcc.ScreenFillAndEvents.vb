' Loads one interface's settings from two device tables into this form's controls, and shows the
' season and allocation grids. Saving runs from three places: the save button, the plan-code
' button and form closing. Each one calls ApplyDiscounts, ApplyRoomTypes, ApplySeasons and
' sbSaveData in that order, then sends every command in m_aCmdList through DeviceServer.sbSendMR
' and clears the list. The save and plan-code paths then rerun the Load handler to refresh the
' screen. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Partial Public Class frm_MRSetIntAcc
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Calls sbFillF first, then copies values from row 0 of the posting-code table and row 0 of the
  ''' device table into the controls.
  ''' </summary>
  Private Sub sbFillScreen()

    Call sbFillF()

    mdtDevice_CR = Tables.DeviceInterface_CR(" WHERE TYPE = 'CRM' ")

    mdtDeviceIPC = Tables.DeviceInterfacePostingCodes("WHERE INTID = 25")

    ' The empty Catch means the first missing row or failed conversion skips the rest of this
    ' block. For example, if room_type fails, def_city_ledger, reason_code and pay_ta keep their
    ' earlier values. The device-table reads below have no such guard, so an empty table throws
    ' out of this method.
    Try
      cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0)("market_segment")
      cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0)("referal_method")
      cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0)("room_type")
      cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0)("def_city_ledger")
      cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0)("reason_code")
      chkTA.Checked = mdtDeviceIPC.Rows(0)("pay_ta")
    Catch
    End Try

    txtID.Text = mdtDevice_CR.Rows(0)("hotel_id")
    txtURLUpdate.Text = mdtDevice_CR.Rows(0)("URL_Update")
    txtURLRequest.Text = mdtDevice_CR.Rows(0)("URL_Request")
    ' hold_policy is used as an index, so its stored number must match the item order of
    ' cboHoldPolicy.
    cboHoldPolicy.SelectedIndex = mdtDevice_CR.Rows(0)("hold_policy")
    txtUsr.Text = mdtDevice_CR.Rows(0)("Username")
    txtPwd.Text = mdtDevice_CR.Rows(0)("Password")

    ' Format "0" shows a whole number, e.g. 14.6 shows as "15".
    txtNumDays.Text = VB.Format(mdtDevice_CR.Rows(0)("MaxGDSDays"), "0")
    txtTimeBR.Text = VB.Format(mdtDevice_CR.Rows(0)("MinsToBR"), "0")
    chkInv.Checked = mdtDevice_CR.Rows(0)("SendInventory")
    ' "#0.##" keeps up to two decimals, e.g. 7.456 shows as "7.46" and 7.5 as "7.5".
    txtMinDiscount.Text = VB.Format(CDec(mdtDevice_CR.Rows(0)("MinDiscount")), "#0.##")

    ' Only the login with EmployeeID 1 sees this checkbox, but its Checked state is loaded for
    ' every user.
    If VM_EmpLogIn.EmployeeID = 1 Then
      ChkSyncRatesNightly.Visible = True
    Else
      ChkSyncRatesNightly.Visible = False
    End If
    ChkSyncRatesNightly.Checked = mdtDevice_CR.Rows(0)("Sync_Rates_Nightly")


  End Sub

  ''' <summary>
  ''' Row 0 of grdSeasons is its header, so a count above 1 means at least one season exists.
  ''' </summary>
  Private Sub ShowBW()
    grdMRRT.Visible = True
    grdMRRT.Enabled = True
    grdMRAlloc.Visible = True
    grdMRAlloc.Enabled = True
    GroupBoxSeasons.Visible = True
    GroupBoxSeasons.Enabled = True

    If grdSeasons.Rows.Count > 1 Then
      ' Seeds the selected season id and date range from columns 0 to 2 of the first season, so
      ' they are set before SetupComboBoxes runs.
      m_iSelectedSeasonID = CInt(grdSeasons(1, 0))
      m_dSeasonStartDate = CDate(grdSeasons(1, 1))
      m_dSeasonEndDate = CDate(grdSeasons(1, 2))
    End If

    Call SetupComboBoxes()

    ' Selects a header cell first, then the first season when there is one. With no seasons, the
    ' selection stays on row 0.
    grdSeasons.Select(0, 1, True)
    If grdSeasons.Rows.Count > 1 Then grdSeasons.Select(1, 1, True)
  End Sub

  ''' <summary>
  ''' Turns the share path into a UNC folder. "(local)" becomes \\&lt;machine name&gt;\VM_Shared, a
  ''' missing leading "\\" is added and one trailing "\" is removed. For example, "srv\share\"
  ''' becomes "\\srv\share", so the XML error folder is "\\srv\share\Logs\XML_MR\Errors".
  ''' </summary>
  Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
    Dim strLogFile As String
    strLogFile = VM_SharePath()

    If LCase(strLogFile) = "(local)" Then
      strLogFile = "\\" & System.Environment.MachineName & "\VM_Shared"
    End If

    If VB.Left(strLogFile, 2) <> "\\" Then
      strLogFile = "\\" & strLogFile
    End If

    If VB.Right(strLogFile, 1) = "\" Then
      strLogFile = VB.Left(strLogFile, strLogFile.Length - 1)
    End If

    ' The monitor form is filled in, then shown modally.
    frmMonCR2.lblLog.Text = DeviceServer.LogFilePath("CRM", False)
    frmMonCR2.lblXML.Text = strLogFile & "\Logs\XML_MR\Errors"
    frmMonCR2.Text = m_sMsg_19_MakeRes_Error_Logs
    frmMonCR2.Inter = "CRM"
    frmMonCR2.BringToFront()
    frmMonCR2.ShowDialog()

  End Sub

  ''' <summary>
  ''' Saves first so the service is told to refresh only after the stored settings are current.
  ''' It is not told when the save failed.
  ''' </summary>
  Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
    sbSaveData()
    If m_bSaveFailed Then Exit Sub
    DeviceServer.sbSend(enFNCodesToSRV.FN1004, "CRM")
  End Sub

  ''' <summary>
  ''' m_aCmdList is read only after the three Apply calls and sbSaveData, so whatever they queue
  ''' goes out in this pass.
  ''' </summary>
  Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
    Dim oCmd As Object
    Dim sCmd As String = ""


    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Call ApplyDiscounts()
    Call ApplyRoomTypes()
    Call ApplySeasons()
    Call sbSaveData()

    If m_aCmdList.Count > 0 Then

      ' Without this license flag, queued commands are not sent, yet they are still cleared below.
      If LicenseKey.CRMakeRes Then
        For Each oCmd In m_aCmdList
          ' The Try wraps each command separately, so one failed send does not stop the later
          ' ones. An ID outside the five cases is skipped.
          Try
            Select Case CType(oCmd.ID, eCmdType)
              Case eCmdType.PGUARANTEE
                sCmd = "PGUARANTEE  " & oCmd.Description
                Call DeviceServer.sbSendMR(enFNCodesToMR.F6006_Send_Guarantee_Flag, oCmd.Description)
              Case eCmdType.POVERALL
                sCmd = "POVERALL  " & oCmd.Description
                Call DeviceServer.sbSendMR(enFNCodesToMR.F6003_Send_Overall_Discount, oCmd.Description)
              Case eCmdType.PRATE
                sCmd = "PRATE  " & oCmd.Description
                Call DeviceServer.sbSendMR(enFNCodesToMR.F6005_Send_Rate_Code, oCmd.Description)
              Case eCmdType.PSPECIFIC
                sCmd = "PSPECIFIC  " & oCmd.Description
                Call DeviceServer.sbSendMR(enFNCodesToMR.F6004_Send_Specified_Plan_Code, oCmd.Description)
              Case eCmdType.PSTATUS
                sCmd = "PSTATUS  " & oCmd.Description
                Call DeviceServer.sbSendMR(enFNCodesToMR.F6007_Send_Status_Flag, oCmd.Description)

            End Select
          Catch ex As Exception
            ' Only the first failure shows a message. This code never sets m_bTWErrorDisplayed
            ' back to False, so later failures pass silently.
            If Not m_bTWErrorDisplayed Then
              MsgBox(m_sMsg_13_MR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
              m_bTWErrorDisplayed = True
            End If
          End Try
        Next
      End If

    End If

    ' The list is cleared whether or not sends succeeded, so a failed command is not retried.
    m_aCmdList.Clear()

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    ' Calls the Load handler with Nothing arguments to reload the screen from the saved data.
    Call frm_MRSetIntAcc_Load(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Each hover pair swaps in the "_C" image on enter and the "_G" image on leave.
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

  Private Sub btnPlanCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanCodes.Click
    Dim oCmd As Object
    Dim sCmd As String = ""

    ' Only EmployeeID 1 may edit plan codes. Everyone else gets a message and nothing is saved.
    If Not VM_EmpLogIn.EmployeeID = 1 Then
      MsgBox(m_sMsg_39_Option_not_available_for_your_Login_ID & vbCrLf & m_sMsg_20_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_19_Invalid_User_Rights)
      Exit Sub
    End If

    ' The editor is modal and is disposed right after it closes. Then the same save-and-send
    ' sequence as the save button runs, except that here there is no LicenseKey.CRMakeRes check
    ' before sending.
    Dim fEdit As New frm_MRSetPlanCode()
    fEdit.StartingLoc = PointToScreen(Me.Location)
    fEdit.ShowDialog()
    fEdit.Dispose()

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Call ApplyDiscounts()
    Call ApplyRoomTypes()
    Call ApplySeasons()
    Call sbSaveData()

    If m_aCmdList.Count > 0 Then

      For Each oCmd In m_aCmdList
        Try
          Select Case CType(oCmd.ID, eCmdType)
            Case eCmdType.PGUARANTEE
              sCmd = "PGUARANTEE  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6006_Send_Guarantee_Flag, oCmd.Description)
            Case eCmdType.POVERALL
              sCmd = "POVERALL  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6003_Send_Overall_Discount, oCmd.Description)
            Case eCmdType.PRATE
              sCmd = "PRATE  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6005_Send_Rate_Code, oCmd.Description)
            Case eCmdType.PSPECIFIC
              sCmd = "PSPECIFIC  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6004_Send_Specified_Plan_Code, oCmd.Description)
            Case eCmdType.PSTATUS
              sCmd = "PSTATUS  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6007_Send_Status_Flag, oCmd.Description)

          End Select
        Catch ex As Exception
          If Not m_bTWErrorDisplayed Then
            MsgBox(m_sMsg_13_MR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            m_bTWErrorDisplayed = True
          End If
        End Try
      Next
    End If

    m_aCmdList.Clear()

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    Call frm_MRSetIntAcc_Load(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Every close saves and sends pending commands. The close is never cancelled, and the screen is
  ''' not reloaded.
  ''' </summary>
  Private Sub frm_MRSetIntAcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
    Dim oCmd As Object
    Dim sCmd As String = ""

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Call ApplyDiscounts()
    Call ApplyRoomTypes()
    Call ApplySeasons()
    Call sbSaveData()

    If m_aCmdList.Count > 0 Then

      For Each oCmd In m_aCmdList
        Try
          Select Case CType(oCmd.ID, eCmdType)
            Case eCmdType.PGUARANTEE
              sCmd = "PGUARANTEE  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6006_Send_Guarantee_Flag, oCmd.Description)
            Case eCmdType.POVERALL
              sCmd = "POVERALL  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6003_Send_Overall_Discount, oCmd.Description)
            Case eCmdType.PRATE
              sCmd = "PRATE  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6005_Send_Rate_Code, oCmd.Description)
            Case eCmdType.PSPECIFIC
              sCmd = "PSPECIFIC  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6004_Send_Specified_Plan_Code, oCmd.Description)
            Case eCmdType.PSTATUS
              sCmd = "PSTATUS  " & oCmd.Description
              Call DeviceServer.sbSendMR(enFNCodesToMR.F6007_Send_Status_Flag, oCmd.Description)

          End Select
        Catch ex As Exception
          If Not m_bTWErrorDisplayed Then
            MsgBox(m_sMsg_13_MR_Send_Error & ": " & vbCrLf & vbCrLf & sCmd & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            m_bTWErrorDisplayed = True
          End If
        End Try
      Next
    End If

    m_aCmdList.Clear()

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
  End Sub

  Private Sub grdSeasons_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSeasons.AfterEdit
    ' Edits fired before bFormLoaded is set are ignored. After that, any edited column marks the
    ' row in column 10.
    If Not bFormLoaded Then Exit Sub
    grdSeasons(e.Row, 10) = True

    'if tier_id = 0, rate flat across the season
    'if tier_id <> 0, for Rate Period Seasons (tier_type = 1) only, rate is not stored on RateSeasons table
    '   top rate period rate for tiered room type stored in rateperiodrates table for grid's start date
    '   ie rate for tier_id > 1 would be highest rate for corresponding tier period

    If e.Col = 4 AndAlso grdSeasons(e.Row, 3) = 1 AndAlso grdSeasons(e.Row, 4) > 0 Then
      ' The message is only a warning: the edited value stays and the row remains marked.
      MsgBox(m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered)
    End If
  End Sub

  Private Sub pbAvail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAvail.Click
    ' Only Ctrl on its own matches, so Ctrl+Shift opens the form instead. MROverride.exe is
    ' started only when it exists in the startup folder and the license flag is set.
    If Control.ModifierKeys = Keys.Control Then
      If System.IO.File.Exists(Application.StartupPath & "\MROverride.exe") AndAlso LicenseKey.CRMakeRes Then
        VB.Shell(Application.StartupPath & "\MROverride.exe", AppWinStyle.NormalFocus)
      End If
    Else
      ' Opens frm_MRFrotoAva modally near this form and disposes it afterwards.
      Dim fEdit As New frm_MRFrotoAva()

      fEdit.StartingLoc = Me.PointToScreen(Me.Location)
      fEdit.ShowDialog()
      fEdit.Dispose()
    End If
  End Sub

  Private Sub pbGroupAlloc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbGroupAlloc.Click
  End Sub

  Private Sub pbSendRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSendRes.Click
  End Sub

  ''' <summary>
  ''' Walks the data rows of grdMRAlloc, starting at 1 to skip the header, and changes only rows
  ''' whose column 1 is False.
  ''' </summary>
  Private Sub pbAssignAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
    Dim i As Integer
    For i = 1 To grdMRAlloc.Rows.Count - 1
      If Not CBool(grdMRAlloc(i, 1)) Then
        ' This line runs only when the value is False, so it always sets True.
        grdMRAlloc(i, 1) = Not CBool(grdMRAlloc(i, 1))
        ' The allocation is column 2 minus column 3 of the current grdMRRT row m_RowRT. For
        ' example, 20 and 5 give 15. Column 9 is then flagged True.
        grdMRAlloc(i, 8) = CInt(grdMRRT(m_RowRT, 2)) - CInt(grdMRRT(m_RowRT, 3))
        grdMRAlloc(i, 9) = True
      End If
    Next
  End Sub

  ''' <summary>
  ''' "_B" is shown on hover and "_G" when the pointer leaves.
  ''' </summary>
  Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
    pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
  End Sub

  Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
    pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
  End Sub
End Class
