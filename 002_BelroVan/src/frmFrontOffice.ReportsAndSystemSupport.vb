' Handles the front-office form's report, system-support and quick-link buttons. Most report
' buttons pass a FrontOffice screen value to ScreenSettings, while the support buttons open modal
' dialogs, check access, rebuild or back up data, or run the scanner library. Reservation state is
' shared through globals such as gResID, gGuestHistoryID, gFolioNumber and bNewRes. The quick-link
' path runs from btnQL_B_Click, which first saves or blocks the open reservation, through the key
' dialog to ShowQuickLinkForm. Option Compare Text makes every string comparison here
' case-insensitive, including the ActiveMdiChild.Name test.
Option Compare Text

#Region "Imports"

Imports System.IO

Imports BelroVan.Business.Globals

Imports BelroVan.Business.Utility

#End Region

Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form

#Region "Form Members"

#End Region

#Region "Reports"

#Region "Reports"

    ''' <summary>
    ''' Each report button only switches the front-office screen; ScreenSettings picks which report
    ''' view to show from the FrontOffice value passed.
    ''' </summary>
    Private Sub btnRepPac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepPac.Click

        ScreenSettings(FrontOffice.Report2)

    End Sub

    Private Sub btnRepDep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepDep.Click

        ScreenSettings(FrontOffice.Report3)

    End Sub

    Private Sub btnRepInH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepInH.Click

        ScreenSettings(FrontOffice.Report4)

    End Sub

    Private Sub btnRepOve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepOve.Click

        ScreenSettings(FrontOffice.Report5)

    End Sub

    Private Sub btnRepTwo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepTwo.Click

        ScreenSettings(FrontOffice.Report6)

    End Sub

    Private Sub btnRepDow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepDow.Click

        ' The downtime report is built before the question is asked, so it exists even when the
        ' user answers No.
        Dim rptRepDowntime As New RepDownTime

        If MsgBox(m_sMsg_This_option_will_print_Arrivals_Departures_Inhouse_RoomRack_and_Availability & vbCrLf & _
                  "                                   " & m_sMsg_Continue & "                              ", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Try
                ' The report date comes from the accounting timestamp rather than the clock, and
                ' only its date part is kept.
                rptRepDowntime.ReportDate = AccountingTimeStamp().Date
                rptRepDowntime.ShowPrintDialog = True
                ' Any failure while refreshing or printing is shown as a critical message box
                ' instead of leaving the handler.
                rptRepDowntime.RefreshAllReports()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        Else
            Exit Sub
        End If

    End Sub

    Private Sub btnRepOpe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepOpe.Click

        ScreenSettings(FrontOffice.Report8)

    End Sub

    Private Sub btnRepTra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepTra.Click

        ScreenSettings(FrontOffice.Report9)

    End Sub

    Private Sub btnAirSched_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAirSched.Click

        ScreenSettings(FrontOffice.ReportAirport)

    End Sub

    Private Sub btnActivity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivity.Click

        ScreenSettings(FrontOffice.ReportActivity)

    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Shows the info form as a child filling this MDI form. The status bar's second panel is
        ' saved first and put back afterwards.
        Dim reportfrmInfo As New frmInfo
        Dim sTempStatusBarPanel2 As String

        sTempStatusBarPanel2 = StatusBarPanel2.Text

        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INFO

        ' CObj makes the member calls late-bound, so the With block does not use frmInfo's
        ' compile-time members.
        With CObj(reportfrmInfo)
            .SuspendLayout()
            .Location = New System.Drawing.Point(0, 0)
            .MdiParent = Me
            .Dock = Windows.Forms.DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With

        ' Show does not block for a non-modal MDI child, so the saved status text returns as soon
        ' as the form appears.
        StatusBarPanel2.Text = sTempStatusBarPanel2

    End Sub

#End Region

#End Region

    Private Sub NewMDIGro_ChangeGuaranteeMode(ByVal sender As Object, ByVal e As BelroVan.ResModeEventArgs) Handles NewMDIGro.ChangeGuaranteeMode

        ' Passes the event's GTDMenuIsAllowed flag on, so the group guarantee menu state follows
        ' the group form.
        SetGroGuaranteeStatusMode(e.GTDMenuIsAllowed)

    End Sub

#Region "System Management"

    Private Sub btnSupSysMtx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupSysMtx.Click

        ' Rebuilding runs only after the user confirms with OK. The wait cursor covers the
        ' synchronous rebuild, which writes to the Logs folder under the share path.
        If MsgBox(m_sMsg_Are_you_sure_you_wish_to_rebuild_the_Reservation_Matrix, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information) = MsgBoxResult.Ok Then
            Cursor.Current = Cursors.WaitCursor
            Business.Reservation.RebuildResMatrix(VM_SharePath & "Logs\")
            Cursor.Current = Cursors.Default
            MsgBox(m_sMsg_Rebuild_of_Reservation_Matrix_Complete)
        End If

    End Sub

#End Region

#Region "System Support"

    Private Sub btnCasPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasPrint.Click

        Dim frmPrint As New frmFroPreprintCash

        frmPrint.ShowDialog()

    End Sub

    Private Sub NewMDIGro_SetGroupEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewMDIGro.SetGroupEditMode

        ' The group sub-panel and group menu are brought forward before SetGroResMode switches the
        ' form into group reservation mode.
        subGroup.BringToFront()
        mnuGro.BringToFront()

        SetGroResMode()

    End Sub

    Private Sub NewMDIGroRoo_ReLoadGroupForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewMDIGroRoo.ReLoadGroupForm

        ' The group form may never have been created, so the reload is skipped when NewMDIGro is
        ' Nothing.
        If NewMDIGro IsNot Nothing Then NewMDIGro.LoadGroupAllocationInfo()

    End Sub

    Private Sub frmResGue_LoadResForm(ByVal sender As Object, ByVal e As BelroVan.Controls.ResFolioEventArgs) Handles frmResGue.LoadResForm

        ' Shows the reservation form as a docked MDI child, then loads the chosen guest's
        ' reservation through the globals.
        With NewMDIRes
            .BringToFront()
            .MdiParent = Me
            .Dock = Windows.Forms.DockStyle.Fill
            .Show()

            ' gResGroupID is cleared to 0 so the reservation loads as an individual booking, not
            ' as part of a group.
            gResGroupID = 0
            gResID = e.ResID
            gGuestHistoryID = e.GuestID
            gFolioNumber = e.FolioNum

            ' Mode and NewResSearched are set only after the reservation, guest and folio globals
            ' have been filled from the event arguments.
            .Mode = 1
            .NewResSearched = True
            .ResumeLayout()
            ResetReservationTabs(picGuest_G)
        End With

    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click

        ' Same sequence as the other info buttons: swap the status text, open frmInfo docked to
        ' fill the form, then restore the text.
        Dim reportfrmInfo As New frmInfo
        Dim sTempStatusBarPanel2 As String

        sTempStatusBarPanel2 = StatusBarPanel2.Text

        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INFO

        With CObj(reportfrmInfo)
            .SuspendLayout()
            .Location = New System.Drawing.Point(0, 0)
            .MdiParent = Me
            .Dock = Windows.Forms.DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With

        StatusBarPanel2.Text = sTempStatusBarPanel2

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim reportfrmInfo As New frmInfo
        Dim sTempStatusBarPanel2 As String

        sTempStatusBarPanel2 = StatusBarPanel2.Text

        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INFO

        With CObj(reportfrmInfo)
            .SuspendLayout()
            .Location = New System.Drawing.Point(0, 0)
            .MdiParent = Me
            .Dock = Windows.Forms.DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With

        StatusBarPanel2.Text = sTempStatusBarPanel2

    End Sub

    Private Sub btnResSea_07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim reportfrmInfo As New frmInfo
        Dim sTempStatusBarPanel2 As String

        sTempStatusBarPanel2 = StatusBarPanel2.Text

        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INFO

        With CObj(reportfrmInfo)
            .SuspendLayout()
            .Location = New System.Drawing.Point(0, 0)
            .MdiParent = Me
            .Dock = Windows.Forms.DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With

        StatusBarPanel2.Text = sTempStatusBarPanel2

    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click

        Dim reportfrmInfo As New frmInfo
        Dim sTempStatusBarPanel2 As String

        sTempStatusBarPanel2 = StatusBarPanel2.Text

        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INFO

        With CObj(reportfrmInfo)
            .SuspendLayout()
            .Location = New System.Drawing.Point(0, 0)
            .MdiParent = Me
            .Dock = Windows.Forms.DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With

        StatusBarPanel2.Text = sTempStatusBarPanel2

    End Sub

    Private Sub btnResConfLetter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResConfLetter.Click

        ' Passes True to the reservation form's confirmation-letter routine; the flag's meaning is
        ' defined by NewMDIRes.
        NewMDIRes.ConfirmLetter(True)

    End Sub

    Private Sub btnResPerforma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResProforma.Click

        NewMDIRes.Proforma(True)

    End Sub

    ''' <summary>
    ''' Reads a string value from a subkey of HKEY_LOCAL_MACHINE, opened read-only. A failed open, a
    ''' missing key or any error while reading the value returns sDefault, so callers always get a
    ''' string back.
    ''' </summary>
    Private Function GetReg(ByVal sPath As String, ByVal sKey As String, ByVal sDefault As String) As String
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            ' Errors from OpenSubKey, for example a lack of permission, are swallowed and leave
            ' regKey as Nothing, which leads to the default below.
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sPath, False)
        Catch ex As Exception

        End Try
        If IsNothing(regKey) Then
            Return sDefault
        Else
            Try
                ' If the value does not exist, GetValue returns Nothing and ToString throws; the
                ' Catch then returns sDefault.
                Dim s As String = regKey.GetValue(sKey).ToString()
                If IsNothing(s) Then
                    s = sDefault
                End If
                Return s
            Catch ex As Exception
                Return sDefault
            Finally
                ' The Finally block closes the key on both the success and error paths, after the
                ' return value has been chosen.
                regKey.Close()
            End Try
        End If

    End Function

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click

        Dim sBackupFile As String, sSuffix As String

        ' Builds the file suffix from the accounting date, with slashes replaced by underscores,
        ' then the current clock time as zero-padded HHMMSS. For example, 9:05:03 becomes
        ' "090503". The date and the time come from different sources.
        sSuffix = AccountingTimeStamp.ToShortDateString.Replace("/", "_") & "_" & CStr(Now.Hour).PadLeft(2, "0"c) & CStr(Now.Minute).PadLeft(2, "0"c) & CStr(Now.Second).PadLeft(2, "0"c)

        ' sBackupFile starts as Nothing, and concatenating onto Nothing treats it as an empty
        ' string, so the name begins "VM_".
        sBackupFile &= "VM_" & sSuffix & ".dbk"

        ' The full target path, backup directory plus file name, is shown in the confirmation so
        ' the user sees exactly where the backup goes.
        If MsgBox(m_sMsg_Proceed_with_backup & vbCrLf & vbCrLf & VM_BackupDir() & sBackupFile, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Cursor.Current = Cursors.WaitCursor

            Try
                ' The backup directory and file name are joined directly, so VM_BackupDir is
                ' expected to end with a separator.
                Business.NightAudit.BackupDatabase(VM_BackupDir() & sBackupFile, True, False)
                MsgBox(m_sMsg_Backup_Complete)
            Catch ex As Exception
                ' A failed backup shows the error with the backup file name as the caption.
                MsgBox(ex.Message, MsgBoxStyle.Critical, sBackupFile)
            End Try

            Cursor.Current = Cursors.Arrow
            ' DoEvents lets the cursor change and pending repaints take effect right after the
            ' long-running backup.
            Application.DoEvents()

        End If

    End Sub

    Private Sub btnSupPrePrintConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupPrePrintConf.Click

        Dim oPreConf As New frmFroPreprintConf
        oPreConf.ShowDialog()

    End Sub

    Private Sub btnSupPromoLetters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupPromoLetters.Click

        Dim frmPromoLtr As New frmFroPromoLtr
        frmPromoLtr.ShowDialog()

    End Sub

    Private Sub btnSupRepAdvSellout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepAdvSellout.Click

        ScreenSettings(FrontOffice.SubReport10)

    End Sub

    Private Sub btnCasInH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasInH.Click

        ' Reuses whichever cashiering form is still alive, checking the guest form before the
        ' group form. Each branch refreshes its in-house list and then shows the matching screen.
        If frmCasGue IsNot Nothing AndAlso frmCasGue.IsDisposed = False Then
            Me.frmCasGue.InHouseList()
            ScreenSettings(FrontOffice.Cashiering)
        ElseIf frmCasGro IsNot Nothing AndAlso frmCasGro.IsDisposed = False Then
            Me.frmCasGro.InHouseList()
            ScreenSettings(FrontOffice.CashGroup)
        Else
            ' When neither form is usable, the cashiering screen is switched to first and only
            ' then is InHouseList called on frmCasGue. The call fails on Nothing if frmCasGue is
            ' still unset at that point.
            ScreenSettings(FrontOffice.Cashiering)
            Me.frmCasGue.InHouseList()
            ScreenSettings(FrontOffice.Cashiering)

        End If

    End Sub

    Private Sub pbAcct_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAcct_B.Click

        Dim frmAcct As frmAccounting

        ' Opens the accounting module only when the logged-in employee has accounting access.
        If VM_EmpLogIn.AccessACCOUNTING = True Then
            frmAcct = New frmAccounting

            ' The module runs modally with the user name and client/server label copied in. It is
            ' disposed when closed, and the previous MDI screen is then restored through
            ' mintCurrentMDIChild.
            RaiseScreenFocus(frmAcct)
            With frmAcct
                .lblUser.Text = VM_EmpLogIn.EmpLogIn
                .lblCS.Text = NewMain.lblCLISRV.Text
                .ShowDialog()
                .Dispose()
            End With

            ScreenSettings(mintCurrentMDIChild)

        Else
            MsgBox(m_sMsg_Access_Denied)

        End If

    End Sub

    Private Sub pbMgmt_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMgmt_B.Click

        Dim frmMgmt As frmManagement

        ' Same gated pattern as accounting, using the management access flag.
        If VM_EmpLogIn.AccessMGT = True Then
            frmMgmt = New frmManagement

            RaiseScreenFocus(frmMgmt)
            With frmMgmt
                .lblUser.Text = VM_EmpLogIn.EmpLogIn
                .lblCS.Text = NewMain.lblCLISRV.Text
                .ShowDialog()
                .Dispose()
            End With

            ScreenSettings(mintCurrentMDIChild)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    Private Sub pbSAM_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSAM_B.Click

        Dim frmSalesAndMarket As frmSalesMarket

        ' Same gated pattern, using the sales-and-marketing access flag.
        If VM_EmpLogIn.AccessSAM = True Then
            frmSalesAndMarket = New frmSalesMarket

            RaiseScreenFocus(frmSalesAndMarket)
            With frmSalesAndMarket
                .lblUser.Text = VM_EmpLogIn.EmpLogIn
                .lblCS.Text = NewMain.lblCLISRV.Text
                .ShowDialog()
                .Dispose()
            End With

            ScreenSettings(mintCurrentMDIChild)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

#End Region

    Private Sub btnCalibrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalibrate.Click

        ' Calibration is attempted only when the scanner library object exists.
        If Not clsSLib Is Nothing Then
            Select Case clsSLib.InitLibrary("YOUR-SCANNER-LICENSE-KEY")
                ' A missing device is still treated as acceptable for continuing, like SUCCESS;
                ' any other initialisation result reports a calibration error.
                Case NetScanW.InitLibRetVals.SUCCESS, NetScanW.InitLibRetVals.WARN_NODEVICE
                    ' Keeps asking the user to load calibration paper until the paper sensor
                    ' reports SUCCESS. Choosing Cancel leaves without calibrating.
                    While clsSLib.PaperInTray <> NetScanW.NoPaperSensor.SUCCESS
                        If MsgBox(m_sMsg_Please_load_scanner_with_Calibration_Paper, MsgBoxStyle.OkCancel, m_sMsg_Calibrate_Scanner) = MsgBoxResult.Cancel Then Exit Sub
                    End While
                    clsSLib.CalibrateScanner()
                    ' Success is judged by the library's LastErrorStatus after CalibrateScanner,
                    ' not by a return value.
                    If clsSLib.LastErrorStatus = NetScanW.AcquireVals.SUCCESS Then
                        MsgBox(m_sMsg_Scanner_Calibrated_Successfully)
                    Else
                        MsgBox(m_sMsg_Scanner_Calibration_Error)
                    End If
                Case Else
                    MsgBox(m_sMsg_Scanner_Calibration_Error)
            End Select
        End If

    End Sub


    Private Sub pbInfo_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbInfo_B.Click

        ' Declared as Object, so the member calls below are late-bound, like the CObj pattern used
        ' by the other info buttons.
        Dim reportfrmInfo As Object = New frmInfo

        With reportfrmInfo
            .SuspendLayout()
            .Location = New System.Drawing.Point(0, 0)
            .MdiParent = Me
            .Dock = Windows.Forms.DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With


    End Sub

    Private Sub frmFrontOffice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        ' F12 anywhere on the form runs the same quick-link routine as the quick-link button.
        If e.KeyCode = Keys.F12 Then
            btnQL_B_Click(sender, e)
        End If

    End Sub

    Private Sub btnQL_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQL_B.Click

        Dim sCurrentMsgBox As String = ""
        Dim intFormKey As Integer

        Try

            ' Leaving the cashiering detail screen is blocked while a reserved folio still has a
            ' balance. The name test is case-insensitive under Option Compare Text.
            If ActiveMdiChild.Name = "frmFroCasDet" Then
                If frmCasDet IsNot Nothing AndAlso frmCasDet.IsZeroBalance = False And frmCasDet.ResStatus = ReservationStatus.Reserved Then
                    MsgBox(m_sMsg_Folio_balance_must_be_zero)
                    Exit Sub
                End If
            End If


            ' An unsaved new reservation stops the quick link. Focus moves to Save, and the thrown
            ' exception reuses the Catch block to show the prompt with a caption.
            If bNewRes = True AndAlso gResID <> 0 Then

                Me.NewMDIRes.pbSave.Focus()
                sCurrentMsgBox = m_sMsg_Currently_Processing_New_Reservation

                Throw New Exception(m_sMsg_Please_Save_or_Cancel_this_reservation)

            ElseIf (gResID <> 0) AndAlso (Not NewMDIRes Is Nothing) Then
                NewMDIRes.txtGuestID.Focus()
                NewMDIRes.ValidateAll()
                NewMDIRes.UpdateTables(False, True, False)
                Business.Reservation.ReservationUnlock(gResID, Business.CentralResType.None)

            End If

            frmQuickLink = New frmKeyPreview
            frmQuickLink.ShowDialog()

            ' A non-zero key is stored in KeyShortCut and the dialog is released. With a zero key,
            ' intFormKey stays 0, and ShowQuickLinkForm matches no case for 0.
            If (Not frmQuickLink.Key = 0) Then
                intFormKey = frmQuickLink.Key
                frmQuickLink.Close()
                frmQuickLink.Dispose()
                frmQuickLink = Nothing

                KeyShortCut = intFormKey
            Else
                frmQuickLink.Dispose()
            End If

            ShowQuickLinkForm(intFormKey)


        Catch ex As Exception
            ' On any failure, the reservation form is brought back to the front so the user
            ' returns to the record that blocked navigation.
            If NewMDIRes IsNot Nothing Then

                NewMDIRes.BringToFront()
                NewMDIRes.Show()

            End If

            MsgBox(ex.Message, MsgBoxStyle.Information, sCurrentMsgBox)

        End Try

    End Sub

    ''' <summary>
    ''' Maps a quick-link number to a front-office screen. Each case accepts both 1–11 and 112–122;
    ''' the second set equals the Keys values for F1 through F11. The wait cursor is always reset in
    ''' Finally, and errors are rethrown to the caller.
    ''' </summary>
    Public Sub ShowQuickLinkForm(ByVal intFormID As Integer)

        Try

            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            Application.DoEvents()

            Select Case intFormID
                Case 1, 112 : cmdAvail_Click(Nothing, Nothing) ' Availibility Search 

                Case 2, 113 : ScreenSettings(FrontOffice.Reservation)

                Case 3, 114 : btnResSea_Click(Nothing, Nothing) ' Reservation Search

                ' Cases 4 and 5 do the same thing: show cashiering, then open the in-house guest
                ' list.
                Case 4, 115 : ScreenSettings(FrontOffice.Cashiering) : Me.Show() : btnCasInH_Click(Nothing, Nothing) ' In house Guest

                Case 5, 116 : ScreenSettings(FrontOffice.Cashiering) : Me.Show() : btnCasInH_Click(Nothing, Nothing) ' In house Guest

                Case 6, 117 : ResRoo_Click(Nothing, Nothing) ' Room Rack

                ' The cast assumes the support button leaves frmNewMDI holding a frmFroSupResSta;
                ' any other type makes CType throw.
                Case 7, 118 : btnSupResHot_Click(Nothing, Nothing) : CType(frmNewMDI, frmFroSupResSta).RefreshGrids() ' Support Reservation Status

                ' mbRefreshReport is set before the report button runs, so the report screen can
                ' tell that it should refresh.
                Case 8, 119 : mbRefreshReport = True : btnRepInH_Click(Nothing, Nothing) ' InHouse Guest List

                Case 9, 120 : mbRefreshReport = True : btnRepArr_Click(Nothing, Nothing) ' Report Arrivals

                Case 10, 121 : mbRefreshReport = True : btnRepDep_Click(Nothing, Nothing) ' Report Departure

                Case 11, 122 : mbRefreshReport = True : btnRepOpe_Click(Nothing, Nothing) ' Report Operations

            End Select

        Catch ex As Exception
            Throw ex
        Finally

            Me.Cursor = Cursors.Default

        End Try


    End Sub

    Private Sub btnResUndoCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResUndoCheckIn.Click

        NewMDIRes.UndoCheckIn()

        ' After undoing a check-in, the registration-card button is shown only for waitlisted or
        ' reserved bookings.
        Select Case NewMDIRes.ResStatus
            Case ReservationStatus.Waitlisted, ReservationStatus.Reserved : btnResRegCard.Visible = True ' Show Reg Card Button
            Case Else : btnResRegCard.Visible = False ' Hide Reg Card Button
        End Select

    End Sub


    Private Sub btnGroRepForecast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroRepForecast.Click

        ScreenSettings(FrontOffice.GroRepForecast)

    End Sub

    Private Sub btnGroRepHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroRepHistory.Click

        ScreenSettings(FrontOffice.GroReportsHistory)


    End Sub

    Private Sub btnQL_B_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQL_B.MouseEnter

        ' Hovering swaps the button image to its _B variant, and leaving restores the _G variant.
        ' Both images come from the translation image store, so they can vary by language.
        btnQL_B.Image = Translate.GetTranslatedImage("frmPics", "pbQL_B")

    End Sub
    Private Sub btnQL_B_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQL_B.MouseLeave
        btnQL_B.Image = Translate.GetTranslatedImage("frmPics", "pbQL_G")
    End Sub

    Private Sub pbInfo_B_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbInfo_B.MouseEnter
        pbInfo_B.Image = Translate.GetTranslatedImage("frmPics", "pbInfo_B")
    End Sub
    Private Sub pbInfo_B_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbInfo_B.MouseLeave
        pbInfo_B.Image = Translate.GetTranslatedImage("frmPics", "pbInfo_G")

    End Sub

    Private Sub btnResRegCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResRegCard.Click

        ' A reservation status value of 5 returns without printing the card.
        If NewMDIRes.ResStatus = 5 Then Exit Sub

        NewMDIRes.PrintRegCardFromRes()

    End Sub

    Private Sub btnSupUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupUpgrade.Click

        Dim oUpgrade As New frmFroSupUpgrade
        oUpgrade.ShowDialog()


    End Sub

#Region "Public Screen Method"

    ''' <summary>
    ''' Lets other forms request a screen by number. Only 117 is handled, and it opens the room
    ''' rack, matching the room-rack case in ShowQuickLinkForm.
    ''' </summary>
    Public Sub ScreenSettings_Public(ByVal iFormID As Integer)

        Select Case iFormID

            Case 117
                ScreenSettings(FrontOffice.RoomRack)

        End Select

    End Sub

#End Region

    Private Sub btnCRSResend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCRSResend.Click

        ' Resends to the central reservation system by status: a modification for Reserved, a
        ' cancellation for Cancelled. Any other status sends nothing.
        Select Case NewMDIRes.ResStatus

            Case ReservationStatus.Reserved
                NewMDIRes.ResendCRSMod()

            Case ReservationStatus.Cancelled
                NewMDIRes.ResendCRSCxl()

        End Select

    End Sub

    Private Sub pbLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbLogo.Click
        ' The path ends with a space; Trim removes it before the path is quoted, so a directory
        ' containing spaces reaches Shell as one argument.
        Dim sSpawnVNCProcess As String = Environment.CurrentDirectory & "\VM_VNC.exe "

        ' The remote connection utility is looked for in the process's current directory, not in a
        ' fixed install path.
        If File.Exists(sSpawnVNCProcess) Then
            Shell("""" & sSpawnVNCProcess.Trim() & """", AppWinStyle.NormalFocus)
        Else
            MsgBox(m_sMsg_The_remote_connection_utility_was_not_found)
        End If

    End Sub

    Private Sub pbLogo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbLogo.MouseEnter

        Cursor.Current = Cursors.Hand
        ' sender is used late-bound here, so the Image assignment works only when the sender has
        ' an Image property, as the logo picture box does.
        sender.Image = Translate.GetTranslatedImage("frmPics", "pbLogo_Support")

    End Sub

End Class
