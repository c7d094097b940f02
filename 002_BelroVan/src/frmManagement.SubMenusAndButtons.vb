' Handles clicks and hover events for the picture-box buttons of frmManagement's submenus, along
' with the quick-link, logo, support-launch, on-call and guest-request actions and the form's
' closing. Most click handlers pass a Management value to ScreenSettings, which every menu shares.
' The room, rate, reprint and activities handlers then check m_bSeasonErrorExists, and only if it
' is clear do they repaint their sibling buttons so the clicked one shows its selected image.
' Child windows such as frmInfo and frmFroSupResSrq open as docked MDI children of this form, and
' the FormClosing handler closes whatever children remain. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmManagement
    Inherits System.Windows.Forms.Form

#Region " Declarations & Properties "

#End Region

#Region " Room Menu "
    ''' <summary>
    ''' This follows the rate handlers' pattern for the five room buttons. ScreenSettings runs
    ''' first, and only when m_bSeasonErrorExists stays False does pbRoomHouseAccounts get its _G
    ''' image while pbRoomSetup, pbRoomQualifiers, pbRoomTypeConfig and pbRoomPhoneExt get _B. A new
    ''' room button would need a _B line here too.
    ''' </summary>
    Private Sub pbRoomHouseAccounts_Click(sender As Object, e As EventArgs) Handles pbRoomHouseAccounts.Click
        ScreenSettings(Management.RoomHouseAccount) : If m_bSeasonErrorExists Then Exit Sub
        pbRoomSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomSetup_B")
        pbRoomQualifiers.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomQualifiers_B")
        pbRoomTypeConfig.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomTypeConfig_B")
        pbRoomPhoneExt.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomPhoneExt_B")
        pbRoomHouseAccounts.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomHouseAccounts_G")
    End Sub
#End Region

#Region " Rate Menu "
    ''' <summary>
    ''' Each of the eight rate handlers follows one pattern: pass its Management value to
    ''' ScreenSettings, and exit if m_bSeasonErrorExists is then True. Otherwise it sets its own
    ''' button to the _G image and the seven others to _B. Exiting early leaves every image as it
    ''' was, so the previously selected button stays highlighted. Adding a rate button means adding
    ''' a _B line for it in every one of these handlers, or its image will not reset when another is
    ''' chosen.
    ''' </summary>
    Private Sub pbRateSeasons_Click(sender As System.Object, e As System.EventArgs) Handles pbRateSeasons.Click
        ScreenSettings(Management.RateSeasons) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_G")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
    End Sub
    ''' <summary>
    ''' Example: if pbRateSeasons was chosen and pbRateRoom is then clicked, pbRateSeasons goes back
    ''' to _B and pbRateRoom becomes _G. The other six were already _B and are simply set again.
    ''' </summary>
    Private Sub pbRateRoom_Click(sender As System.Object, e As System.EventArgs) Handles pbRateRoom.Click
        ScreenSettings(Management.RateRoomRates) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_B")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_G")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
    End Sub
    Private Sub pbRatePackage_Click(sender As System.Object, e As System.EventArgs) Handles pbRatePackage.Click
        ScreenSettings(Management.RatePackage) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_B")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_G")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
    End Sub
    Private Sub pbRateRev_Click(sender As System.Object, e As System.EventArgs) Handles pbRateRev.Click
        ScreenSettings(Management.RateRevDistribution) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_B")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_G")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
    End Sub
    Private Sub pbRateDiscount_Click(sender As System.Object, e As System.EventArgs) Handles pbRateDiscount.Click
        ScreenSettings(Management.RateDiscounts) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_B")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_G")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
    End Sub
    Private Sub pbPeakDates_Click(sender As System.Object, e As System.EventArgs) Handles pbPeakDates.Click
        ' The peak-dates button maps to Management.TWOverrideRates rather than a Rate value, yet
        ' its images are handled as part of the rate group.
        ScreenSettings(Management.TWOverrideRates) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_B")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_G")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
    End Sub
    Private Sub pbRateMin_Click(sender As System.Object, e As System.EventArgs) Handles pbRateMin.Click
        ScreenSettings(Management.RateMinNightStay) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_B")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_G")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
    End Sub
    Private Sub pbRateYield_Click(sender As System.Object, e As System.EventArgs) Handles pbRateYield.Click
        ScreenSettings(Management.RateYieldMgmt) : If m_bSeasonErrorExists Then Exit Sub
        pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_B")
        pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
        pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
        pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
        pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
        pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
        pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
        pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_G")
    End Sub
#End Region

#Region " Forecast Menu "
    ''' <summary>
    ''' Forecast handlers only switch the screen through ScreenSettings. They do not test
    ''' m_bSeasonErrorExists and set no button images here.
    ''' </summary>
    Private Sub pbHotelStatus_Click(sender As Object, e As EventArgs) Handles pbHotelStatus.Click
        ScreenSettings(Management.ForecastHotelStatus)
    End Sub
    Private Sub pbOccupancyForecast_Click(sender As Object, e As EventArgs) Handles pbOccupancyForecast.Click
        ScreenSettings(Management.ForecastOccupancy)
    End Sub
    Private Sub pbMarketSegForecast_Click(sender As Object, e As EventArgs)
        ScreenSettings(Management.ForecastMarket)
    End Sub
    Private Sub pbRevenueForecast_Click(sender As Object, e As EventArgs) Handles pbRevenueForecast.Click
        ScreenSettings(Management.ForecastRevenue)
    End Sub
    Private Sub pbRoomForecast_Click(sender As Object, e As EventArgs)
        ScreenSettings(Management.ForecastRoomType)
    End Sub
    Private Sub pbMarketMixForecast_Click(sender As Object, e As EventArgs) Handles pbMarketMixForecast.Click
        ScreenSettings(Management.ForecastMarketMix)
    End Sub
    Private Sub pbYieldMgmtForecast_Click(sender As Object, e As EventArgs) Handles pbYieldMgmtForecast.Click
        ScreenSettings(Management.ForecastYield)
    End Sub
#End Region

#Region " Utilities Menu "
    ''' <summary>
    ''' Utility handlers, like the forecast ones, only pass their Management value to
    ''' ScreenSettings.
    ''' </summary>
    Private Sub pbUtilEma_Click(sender As Object, e As EventArgs) Handles pbUtilEma.Click
        ScreenSettings(Management.UtilityEmail)
    End Sub
    Private Sub pbUtilRep_Click(sender As Object, e As EventArgs) Handles pbUtilRep.Click
        ScreenSettings(Management.UtilityReprint)
    End Sub
    Private Sub pbUtilCon_Click(sender As Object, e As EventArgs) Handles pbUtilCon.Click
        ScreenSettings(Management.UtilityConfigure)
    End Sub
#End Region

#Region " Reports Menu "
    ''' <summary>
    ''' Report handlers likewise only call ScreenSettings; pbDailyRecap and pbCensus further down
    ''' take the same form.
    ''' </summary>
    Private Sub pbStatic_Click(sender As System.Object, e As System.EventArgs) Handles pbStatic.Click
        ScreenSettings(Management.ReportsStatistic)
    End Sub
    Private Sub pbRoomTypePop_Click(sender As System.Object, e As System.EventArgs) Handles pbRoomTypePop.Click
        ScreenSettings(Management.ReportsRoomType)
    End Sub
    Private Sub pbYieldMGT_Click(sender As System.Object, e As System.EventArgs) Handles pbYieldMGT.Click
        ScreenSettings(Management.ReportsYield)
    End Sub
    Private Sub pbRevenue_Click(sender As System.Object, e As System.EventArgs) Handles pbRevenue.Click
        ScreenSettings(Management.ReportsRevenue)
    End Sub
    Private Sub pbOperDepSum_Click(sender As System.Object, e As System.EventArgs) Handles pbOperDepSum.Click
        ScreenSettings(Management.ReportsOperDeps)
    End Sub
#End Region

#Region " Info "
    ''' <summary>
    ''' Opens a new frmInfo as an MDI child of this form. Layout is suspended while the form is
    ''' placed at the origin and docked to fill the client area, then resumed after Show so it lays
    ''' out at full size. Each click creates a new instance.
    ''' </summary>
    Private Sub pbInfo_Click(sender As System.Object, e As System.EventArgs) Handles pbInfo.Click
        With New frmInfo
            .SuspendLayout()
            .Location = New System.Drawing.Point(0, 0)
            .MdiParent = Me
            .Dock = DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With
    End Sub
#End Region

#Region " Character Changes "
    ''' <summary>
    ''' These are hover pairs: entering a help or close button loads its _C image, and leaving
    ''' restores _B. The admin and plain versions of each button use the same keys, so changing one
    ''' image key means changing both pairs.
    ''' </summary>
    Private Sub pbHelp_admin_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbHelp_admin.MouseEnter
        pbHelp_admin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbHelp_C")
    End Sub
    Private Sub pbHelp_admin_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbHelp_admin.MouseLeave
        pbHelp_admin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbHelp_B")
    End Sub
    Private Sub pbClose_admin_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbClose_admin.MouseEnter
        pbClose_admin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbClose_C")
    End Sub
    Private Sub pbClose_admin_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbClose_admin.MouseLeave
        pbClose_admin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbClose_B")
    End Sub
    Private Sub pbHelp_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbHelp.MouseEnter
        pbHelp.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbHelp_C")
    End Sub
    Private Sub pbHelp_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbHelp.MouseLeave
        pbHelp.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbHelp_B")
    End Sub
    Private Sub pbClose_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbClose_C")
    End Sub
    Private Sub pbClose_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbClose_B")
    End Sub

#End Region

#Region " Reprint Menu "
    ''' <summary>
    ''' Unlike the submenu handlers, this one repaints the top-level menu buttons. pbRepRep gets
    ''' pbRepRep_Audit_Green and the other six get _B, again only when m_bSeasonErrorExists is
    ''' clear.
    ''' </summary>
    Private Sub pbRepRep_Click(sender As System.Object, e As System.EventArgs) Handles pbRepRep.Click
        ScreenSettings(Management.ReprintReports) : If m_bSeasonErrorExists Then Exit Sub
        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_B")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_B")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Green")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_B")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_B")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_B")
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_B")
        ' SubBlank is raised to the front, and DoEvents then processes pending window messages so
        ' the new images and control order paint before the handler returns.
        SubBlank.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub
#End Region

#Region " QuickLink "
    ''' <summary>
    ''' Releasing F12 while this form receives key events opens the quick-link dialog by the same
    ''' path as the button.
    ''' </summary>
    Private Sub frmManagement_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F12 Then : btnQL_B_Click(sender, e) : End If
    End Sub
    ''' <summary>
    ''' Shows frmKeyPreview modally and reads its Key property. A nonzero key is copied to iKey
    ''' before the dialog is closed, disposed and cleared, so the value survives the dialog. It is
    ''' then stored in KeyShortCut, pbClose_Click runs, and this form closes. A zero key means no
    ''' choice was made, so the dialog is only disposed.
    ''' </summary>
    Private Sub btnQL_B_Click(sender As System.Object, e As System.EventArgs) Handles btnQL_B.Click
        frmQuickLink = New frmKeyPreview
        frmQuickLink.ShowDialog()
        If frmQuickLink.Key <> 0 Then
            Dim iKey As Integer = frmQuickLink.Key
            frmQuickLink.Close() : frmQuickLink.Dispose() : frmQuickLink = Nothing
            KeyShortCut = iKey
            pbClose_Click(sender, e)
            Me.Close()
        Else
            frmQuickLink.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Quick-link hover uses the frmPics set: _B while the pointer is over the button, and _G after
    ''' it leaves.
    ''' </summary>
    Private Sub btnQL_B_MouseEnter(sender As Object, e As System.EventArgs) Handles btnQL_B.MouseEnter
        btnQL_B.Image = Translate.GetTranslatedImage("frmPics", "pbQL_B")
    End Sub
    Private Sub btnQL_B_MouseLeave(sender As Object, e As System.EventArgs) Handles btnQL_B.MouseLeave
        btnQL_B.Image = Translate.GetTranslatedImage("frmPics", "pbQL_G")
    End Sub
#End Region

#Region " Info "
    ''' <summary>
    ''' Info hover uses the same frmPics pairing as the quick-link button: _B on enter, _G on leave.
    ''' </summary>
    Private Sub pbInfo_B_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbInfo.MouseEnter
        pbInfo.Image = Translate.GetTranslatedImage("frmPics", "pbInfo_B")
    End Sub
    Private Sub pbInfo_B_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbInfo.MouseLeave
        pbInfo.Image = Translate.GetTranslatedImage("frmPics", "pbInfo_G")
    End Sub
#End Region

#Region " Daily Recap "
    ''' <summary>
    ''' Daily recap only switches the screen, as the report handlers do.
    ''' </summary>
    Private Sub pbDailyRecap_Click(sender As System.Object, e As System.EventArgs) Handles pbDailyRecap.Click
        ScreenSettings(Management.ReportsDailyRecap)
    End Sub
#End Region

#Region " VM Logo "
    ''' <summary>
    ''' Looks for VM_VNC.exe in the process's current directory. When the file is found, the path is
    ''' trimmed and wrapped in double quotes before Shell, so spaces in the directory do not split
    ''' the command line, and the program opens in a normal focused window. Otherwise
    ''' m_sMsg_Remote_Utility_Not_Found is shown.
    ''' </summary>
    Private Sub pbLogo_Click(sender As System.Object, e As System.EventArgs) Handles pbLogo.Click
        Dim sFilename As String = System.Environment.CurrentDirectory & "\VM_VNC.exe "
        If System.IO.File.Exists(sFilename) Then
            Call Shell("""" & sFilename.Trim() & """", AppWinStyle.NormalFocus)
        Else
            MsgBox(m_sMsg_Remote_Utility_Not_Found)
        End If
    End Sub
    ''' <summary>
    ''' Hovering shows a hand cursor and the support logo. Because sender is typed Object, Image is
    ''' set through a late-bound call, which reaches pbLogo since only pbLogo raises these events.
    ''' </summary>
    Private Sub pbLogo_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbLogo.MouseEnter
        Cursor.Current = Cursors.Hand
        sender.Image = Translate.GetTranslatedImage("frmPics", "pbLogo_Support")
    End Sub
    Private Sub pbLogo_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbLogo.MouseLeave
        Cursor.Current = Cursors.Default
        ' On leave, the logo returns to the training image when VM_App.bTrainingMode is set and to
        ' the normal logo otherwise. This way the training marker comes back after every hover.
        If VM_App.bTrainingMode Then
            sender.Image = Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
        Else
            sender.Image = Translate.GetTranslatedImage("frmPics", "pbLogo")
        End If
    End Sub
#End Region

#Region " VMOnline "
    Private Sub PbVMOnline_Click(sender As System.Object, e As System.EventArgs) Handles PbVMOnline.Click
        ' No existence check is made here. If the file is missing, the error from Process.Start is
        ' shown as a message.
        Dim startInfo As New ProcessStartInfo(Application.StartupPath & "\vmImageSupport.exe")
        ' The path is built from Application.StartupPath, so it does not depend on the current
        ' directory that pbLogo_Click uses.
        startInfo.WindowStyle = ProcessWindowStyle.Normal
        Try : Process.Start(startInfo) : Catch ex As Exception : MsgBox(ex.Message) : End Try
    End Sub
#End Region

#Region " Closure "
    ''' <summary>
    ''' Before this form closes, each MDI child is closed in turn. The inner Try keeps one child's
    ''' failure from stopping the rest, and the outer Try keeps any failure during the loop from
    ''' escaping the closing event.
    ''' </summary>
    Private Sub frmManagement_Closing(sender As Object, e As _
        System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Try
            For Each childForm As Form In Me.MdiChildren
                Try : childForm.Close() : Catch ex As Exception : End Try
            Next
        Catch ex As Exception : End Try
    End Sub
#End Region

#Region " Census "
    ''' <summary>
    ''' Census only switches the screen, like the other report handlers.
    ''' </summary>
    Private Sub pbCensus_Click(sender As System.Object, e As System.EventArgs) Handles pbCensus.Click
        ScreenSettings(Management.ReportsCensus)
    End Sub
#End Region

#Region " Activities "
    ''' <summary>
    ''' Uses the same selection pattern as the rate handlers, over the property buttons:
    ''' pbActivities gets _G and the seven pbProp buttons get _B.
    ''' </summary>
    Private Sub pbActivities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbActivities.Click
        Try
            ScreenSettings(Management.Activities) : If m_bSeasonErrorExists Then Exit Sub
            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_B")
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_G")
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")
        Catch ex As Exception
            ' Any failure in screen switching or image loading lands here. The message is shown
            ' only when frmNewMDI exists, after that form is brought forward and shown so the box
            ' appears over it. When frmNewMDI is Nothing, the exception is dropped without notice.
            If frmNewMDI IsNot Nothing Then : frmNewMDI.BringToFront() : frmNewMDI.Show() : MsgBox(ex.Message) : End If
        End Try
    End Sub
#End Region

#Region " OnCall "
    Private Sub pbOnCall_Click(sender As Object, e As EventArgs) Handles pbOnCall.Click
        ' This will start up the OnCall Schedule in a "pop window"
        Dim OCWin As New frmOnCall
        ' frmOnCall runs modally, so this handler waits until it closes. A form shown with
        ' ShowDialog is not disposed when it closes, which is why Dispose follows.
        OCWin.ShowDialog()
        OCWin.Dispose()
    End Sub

    Private Sub pbOnCall_MouseEnter(sender As Object, e As EventArgs) Handles pbOnCall.MouseEnter
        ' Hover swap for pbOnCall, reached through Business.Globals.Translate: the _Over image
        ' while the pointer is over it, and the plain key after.
        pbOnCall.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall_Over")
    End Sub

    Private Sub pbOnCall_MouseLeave(sender As Object, e As EventArgs) Handles pbOnCall.MouseLeave
        pbOnCall.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall")
    End Sub

#End Region

#Region " Manager On-Call - Guest Room Requests "
    ''' <summary>
    ''' Delegate type for a Sub that takes one Boolean.
    ''' </summary>
    Delegate Sub SetGuestRequestAlertCallback(bEnable As Boolean)

#End Region

    ''' <summary>
    ''' Only users with AccessFRONTOFFICE_SUPERVISOR may open the guest request list; others get
    ''' m_sMsg_Access_Denied. The current visibility of btnSubClose is saved first so the Catch can
    ''' restore it.
    ''' </summary>
    Private Sub lblGuestRequestsPending_Click(sender As Object, e As EventArgs) Handles lblGuestRequestsPending.Click
        If VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR = True Then
            Dim bSubCloseVisible As Boolean = btnSubClose.Visible
            Try
                ' The close panel and its button are brought up before the child window is
                ' created. If creating or showing the child fails, the button is put back and the
                ' user is told.
                subClose.BringToFront()
                btnSubClose.Visible = True
                ' frmFroSupResSrq opens as a docked MDI child in the same way as frmInfo, with
                ' layout suspended until it has been shown.
                With New frmFroSupResSrq(True)
                    .SuspendLayout()
                    .Location = New System.Drawing.Point(0, 0)
                    .MdiParent = Me
                    .Dock = DockStyle.Fill
                    .BringToFront()
                    .Show()
                    .ResumeLayout()
                End With
            Catch ex As Exception
                btnSubClose.Visible = bSubCloseVisible
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    Private Sub btnSubClose_Click(sender As Object, e As EventArgs) Handles btnSubClose.Click
        ' Closes the active MDI child, normally the one opened from lblGuestRequestsPending_Click.
        ' It then sends subClose behind the other controls, undoing the BringToFront done there.
        ActiveMdiChild.Close() : subClose.SendToBack()
    End Sub


End Class
