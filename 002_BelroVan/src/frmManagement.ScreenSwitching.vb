' Swaps the management window's docked working screen in response to its menu clicks, and keeps
' the menu images and panels in step with the choice. ScreenSettings is the central switch: it
' asks CloseMDIChildForms to clear the current screens, builds the requested one and docks it to
' fill the window. CloseMDIChildForms can refuse when certain setup screens hold invalid data. It
' then sets m_bSeasonErrorExists and points frmNewMDI at the blocking screen, so ScreenSettings
' docks nothing and the click handlers leave the menus as they are. Option Compare Text makes the
' form-name and empty-string comparisons here case-insensitive.
Option Compare Text

Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Business.VMPrint
Imports ElectronicLocks
Imports ElectronicLocks.Common
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports BelroVan.Data
Imports BelroVan.Container

Partial Public Class frmManagement

    ''' <summary>
    ''' Leaves the utilities sub-menu and opens the Interfaces screen, highlighting Interfaces with
    ''' its _C image while every other top item gets its _B image.
    ''' </summary>
    Private Sub pbSubClose_Click(sender As System.Object, e As System.EventArgs) Handles pbSubClose.Click
        pbSubClose.Visible = False
        pbSubClose.Enabled = False
        subUtilities.SendToBack()
        HideSubMenu()
        pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_B")
        pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_B")
        pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_B")
        pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_B")
        pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
        pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_C")
        ' Lets the new images paint before the slower screen switch starts.
        System.Windows.Forms.Application.DoEvents()
        Call ScreenSettings(modMain.Management.Interfaces)
    End Sub

    ''' <summary>
    ''' Closes the current child screens and docks a new screen for the option given. Most cases
    ''' only create the form in frmNewMDI; the shared block at the end docks it. If
    ''' CloseMDIChildForms returns True, no case creates anything. The invalid screen stays in
    ''' frmNewMDI and m_bSeasonErrorExists is True, so the final block is skipped and that screen
    ''' keeps focus.
    ''' </summary>
    Private Sub ScreenSettings(ByVal intNewMDI As modMain.Management)

        ' The system date label is refreshed from the accounting timestamp on every switch,
        ' including a blocked one.
        lblSysdate.Text = AccountingTimeStamp.ToShortDateString
        'remember last option for support screen
        miLastOption = intNewMDI

        ' Except for Info, each case calls CloseMDIChildForms first. Only a False result, meaning
        ' every non-background child closed, lets the case build its screen.
        Select Case intNewMDI

            Case modMain.Management.PropertyElectronicInvoice
                If CloseMDIChildForms() = False Then
                    ' This screen is built through FormsHelper.Create rather than New.
                    frmNewMDI = FormsHelper.Create(Of FrmSetProDigitalInvoice)
                End If


            Case modMain.Management.ForecastHotelStatus
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmForHot
                End If

            Case modMain.Management.ForecastOccupancy
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmForOcc
                End If

            Case modMain.Management.ForecastRevenue
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmForRev
                End If

            Case modMain.Management.ForecastMarketMix
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmForMix
                End If

            Case modMain.Management.ForecastYield
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmForYie
                End If

            ' This report screen also brings the reports sub-panel forward, then lifts the station
            ' label back above it.
            Case modMain.Management.ReportsStatistic
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmRepSta
                    subReports.BringToFront()
                    lblCS.BringToFront()
                End If

            Case modMain.Management.ReportsRoomType
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmRepRmPop
                End If

            Case modMain.Management.ReportsYield
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmRepYie
                End If

            Case modMain.Management.ReportsRevenue
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmRepRev
                End If

            Case modMain.Management.ReportsOperDeps
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmRepOpe
                End If

            Case modMain.Management.ReportsDailyRecap
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmRepDailyRecap
                End If

            Case modMain.Management.ReportsCensus
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmRepCensus
                End If

            ' The reprint screen opens on the day before the current accounting date.
            Case Management.ReprintReports
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAccNig_RepRep
                    CType(frmNewMDI, frmAccNig_RepRep).DayOf = AccountingTimeStamp.AddDays(-1)
                End If

            ' Security shows the blank sub-panel instead of a sub-menu, and keeps the station
            ' label on top.
            Case modMain.Management.Security
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAdmSec
                    SubBlank.BringToFront()
                    lblCS.BringToFront()
                End If

            Case modMain.Management.PropertyGeneral
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProGen
                End If

            Case modMain.Management.PropertyFixedFees
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProFix
                End If

            Case modMain.Management.PropertyEmail
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProEma
                End If

            Case modMain.Management.PropertyLetters
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProLet
                End If

            Case modMain.Management.PropertyForms
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProFor
                End If

            Case modMain.Management.PropertyParameters
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProPar
                End If

            Case modMain.Management.PropertyCurrency
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProCur
                End If

            Case modMain.Management.PropertyTaxes
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProTax
                End If

            Case modMain.Management.PropertyTouristTaxes
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetProTax_Tourist
                End If

            Case modMain.Management.Activities
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetActv
                End If

            Case modMain.Management.AccountingReportHeadings
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetAccRep
                End If

            Case modMain.Management.AccountingCodeSetup
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetAccSet
                End If

            ' These three accounting screens are kept in their own fields and docked here
            ' directly. A successful CloseMDIChildForms has already cleared frmNewMDI, so the
            ' shared block at the end skips them. For the same reason they never get its
            ' AutoScaleMode and AutoScroll settings.
            Case modMain.Management.AccountingCodeSetupMode
                If CloseMDIChildForms() = False Then
                    NewSetAccSet = New frmSetAccSet
                    With NewSetAccSet
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        ' Dock Fill is set afterwards and sizes the screen to the client area, so
                        ' these Left and Top values do not decide where the screen ends up.
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                        lblCS.BringToFront()
                    End With
                End If

            Case modMain.Management.AccountingCodes
                If CloseMDIChildForms() = False Then
                    NewSetAccAcc = New frmSetAccAcc
                    With NewSetAccAcc
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                        lblCS.BringToFront()
                    End With
                End If

            Case modMain.Management.AccountingDefinitions
                If CloseMDIChildForms() = False Then
                    NewSetAccGla = New frmSetAccGLA
                    With NewSetAccGla
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                        lblCS.BringToFront()
                    End With
                End If

            Case modMain.Management.RoomSetup
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRooRoo
                End If

            Case modMain.Management.RoomQualifiers
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRooQua
                End If

            Case modMain.Management.RoomTypeConfig
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRooRooT
                End If

            Case modMain.Management.RoomPhones
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRooPho
                End If

            Case modMain.Management.RoomHouseAccount
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRooHou
                End If

            Case modMain.Management.RateSeasons
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRatSea
                End If

            Case modMain.Management.RateRoomRates
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRatRoo
                End If

            Case modMain.Management.RatePackage
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRatPac
                End If

            Case modMain.Management.RateRevDistribution
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRatRev
                End If

            Case modMain.Management.RateDiscounts
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetPCRate
                End If

            Case modMain.Management.RateDiscountSetup
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRatDis
                End If

            Case modMain.Management.RateYieldMgmt
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetRatYie
                End If

            Case modMain.Management.TWOverrideRates
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetTWOverrideRate
                End If

            ' When two-way rate levels are enabled, the rate-level availability form takes the
            ' place of the minimum-stay screen. Its OK and Cancel buttons are hidden before it is
            ' docked.
            Case modMain.Management.RateMinNightStay
                If CloseMDIChildForms() = False Then
                    'min stay: two way vs legacy
                    If TwoWay.GetRateLevelEnabled() Then
                        Dim fmin As New frmFroRLAva
                        fmin.pbCancel.Visible = False
                        fmin.pbOK.Visible = False
                        frmNewMDI = fmin
                    Else
                        frmNewMDI = New frmSetRatMin
                    End If

                End If

            Case modMain.Management.Interfaces
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmSetInt
                End If

            ' Closing returns to the main window. frmNewMDI is already Nothing here, so nothing is
            ' docked afterwards.
            Case modMain.Management.Close_admin
                If CloseMDIChildForms() = False Then
                    Me.Close()
                    NewMain.Show()
                End If

            Case modMain.Management.Spesometro
                If CloseMDIChildForms() = False Then
                    frmNewMDI = New frmAccSpesometroSetup
                End If

            ' Info skips CloseMDIChildForms, so the screens already open stay open beneath it.
            ' frmNewMDI is cleared so the shared block below does not re-dock the previous screen,
            ' and frmInfo is docked over everything.
            Case modMain.Management.Info
                frmNewMDI = Nothing
                frmInfo = New frmInfo
                With frmInfo
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                    lblCS.BringToFront()
                End With
        End Select

        ' Both tests are needed. After a blocked close, frmNewMDI holds the invalid screen, and
        ' this block must not dock it a second time.
        If m_bSeasonErrorExists = False AndAlso frmNewMDI IsNot Nothing Then

            With frmNewMDI
                .MdiParent = Me
                .StartPosition = FormStartPosition.Manual
                .Left = 1000
                .Top = 1000
                ' Drawn at its designed size: Mono's wider font would scale a screen past the window; a
                ' screen wider than its place scrolls to its right edge.
                .AutoScaleMode = AutoScaleMode.None
                .AutoScroll = True
                .Visible = True
                .Dock = DockStyle.Fill
                .BringToFront()
                ' The station label is brought forward last so the newly docked screen does not
                ' cover it.
                lblCS.BringToFront()
            End With
        End If


    End Sub

    'needed so background doesn't disappear after menu forms
    Public Sub HideLeftCloseButton()
        'closes close button and sets showing menu to normal back view
        If pbSubClose.Visible Then
            ' Restores the three utility buttons and hides the utilities panel along with the
            ' sub-close button. This runs only when that button was showing.
            subUtilities.Visible = False
            subUtilities.Enabled = False
            pbUtilEma.Visible = True
            pbUtilEma.Enabled = True
            pbUtilRep.Visible = True
            pbUtilRep.Enabled = True
            pbUtilCon.Visible = True
            pbUtilCon.Enabled = True
            pbSubClose.Visible = False
            pbSubClose.Enabled = False
            subUtilities.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Closes every MDI child except frmBackground and returns False when done, leaving frmNewMDI
    ''' cleared. Four setup screens are checked through DataValid before they may close. The first
    ''' invalid one stops the loop, becomes frmNewMDI, takes focus and makes the function return
    ''' True. Screens earlier in MdiChildren order are already closed at that point. For example,
    ''' with children [frmBackground, frmSetRatSea with invalid data], the background is skipped,
    ''' the seasons screen fails DataValid, and True comes back with m_bSeasonErrorExists set.
    ''' </summary>
    Private Function CloseMDIChildForms() As Boolean

        Dim frmTmp As Form
        CloseMDIChildForms = False

        ' MdiChildren returns an array copy, so closing forms inside the loop does not disturb the
        ' iteration.
        For Each frmTmp In MdiChildren

            ' The background form must stay open, since it is the docked backdrop shown behind the
            ' menus.
            If frmTmp Is frmBackground Then
                Continue For
            End If

            ' Form names are matched as strings. Under Option Compare Text, a difference in letter
            ' case still matches.
            If frmTmp.Name = "frmSetRatSea" Then
                If Not CType(frmTmp, frmSetRatSea).DataValid Then
                    m_bSeasonErrorExists = True
                    frmNewMDI = frmTmp
                    frmTmp.Focus()
                    CloseMDIChildForms = True
                    Exit Function
                Else
                    ' A valid screen of a checked type clears the error flag, so a screen that was
                    ' once blocked stops blocking after it has been corrected.
                    m_bSeasonErrorExists = False
                    frmTmp.Close()
                End If
            End If

            If frmTmp.Name = "frmSetProPar" Then
                If Not CType(frmTmp, frmSetProPar).DataValid Then
                    m_bSeasonErrorExists = True
                    frmNewMDI = frmTmp
                    frmTmp.Focus()
                    CloseMDIChildForms = True
                    Exit Function
                Else
                    m_bSeasonErrorExists = False
                    frmTmp.Close()
                End If
            End If

            If frmTmp.Name = "frmSetIntAccCC" Then
                If Not CType(frmTmp, frmSetIntAccCC).DataValid Then
                    m_bSeasonErrorExists = True
                    frmNewMDI = frmTmp
                    frmTmp.Focus()
                    CloseMDIChildForms = True
                    Exit Function
                Else
                    m_bSeasonErrorExists = False
                    frmTmp.Close()
                End If
            End If

            If frmTmp.Name = "FrmSetProDigitalInvoice" Then
                If Not (CType(frmTmp, FrmSetProDigitalInvoice)).DataValid Then
                    m_bSeasonErrorExists = True
                    frmNewMDI = frmTmp
                    frmTmp.Focus()
                    CloseMDIChildForms = True
                    Exit Function
                Else
                    m_bSeasonErrorExists = False
                    frmTmp.Close()
                End If
            End If

            frmTmp.Close()
        Next frmTmp

        ' Reaching here means nothing blocked. Clearing frmNewMDI lets each case in ScreenSettings
        ' assign a fresh form, and keeps the Info and accounting cases from re-docking an old one.
        frmNewMDI = Nothing
        CloseMDIChildForms = False

        Exit Function
    End Function

    ''' <summary>
    ''' Hides all six setup sub-menu frames and the admin tabs panel. Each caller then makes exactly
    ''' the frame it needs visible again.
    ''' </summary>
    Private Sub HideSubMenu()

        fraSetupInterface.Visible = False
        fraSetupAccounting.Visible = False
        fraSetupRoom.Visible = False
        fraSetupRate.Visible = False
        fraSetupProperty.Visible = False
        fraSetupOwner.Visible = False


        pAdmin_tabs.Visible = False

    End Sub

    ''' <summary>
    ''' Prepares the window before the first paint: translation, culture and, on the first load
    ''' only, the background form and the two-way checks. The first working screen itself is opened
    ''' later, by pbLogo_Paint.
    ''' </summary>
    Private Sub frmManagement_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The station, user and date labels are saved before TranslateForm and restored after it,
        ' so translation cannot replace their runtime values.
        Dim sCurrentStation As String = lblCS.Text
        Dim sUser As String = lblUser.Text
        Dim sSysDate As String = lblSysdate.Text

        Translate.TranslateForm(Me)
        lblCS.Text = sCurrentStation
        lblUser.Text = sUser
        lblSysdate.Text = sSysDate

        If VM_App.bTrainingMode Then
            pbLogo.Image = frmPic.pbLogo_Train.Image
        End If

        ' The business culture is set from the translation language, so formatting follows the
        ' language just applied to the form.
        BelroVan.Business.Globals.Culture.Init(Translate.LanguageID)

        ' The block flag starts cleared on every load, so a flag left from an earlier session of
        ' this window cannot suppress screen switches.
        m_bSeasonErrorExists = False

        Dim miMDI As modMain.Management = miLastOption

        ' FirstLoad is still False until pbLogo_Paint opens the first screen. This block therefore
        ' runs before that screen exists, docking the background and highlighting Forecast.
        If FirstLoad = False Then
            ' frmManagement initial screen
            With frmBackground
                .MdiParent = Me
                .Visible = True
                .Dock = DockStyle.Fill
                pAdmin_tabs.BringToFront()
                SubForecast.BringToFront()
                pAdmin_menu.BringToFront()
                pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_G")
                lblCS.BringToFront()
            End With

            ' Any non-empty text returned by the two-way checks is shown to the user as a message.
            ' An empty result shows nothing.
            Dim sTwoWayCheck As String = BelroVan.Business.TwoWay.TwoWayChecks()
            If sTwoWayCheck <> "" Then
                MsgBox(sTwoWayCheck, , m_sMsg_Two_Way_Checks)
            End If

        End If

        ' Sends the device server this function code with the payload "1~" on every load, whether
        ' or not this is the first one.
        DeviceServer.sbSend(enFNCodesToSRV.FNSetNumberOfMsgSelectedByRegNewServer, 1.ToString & "~")

    End Sub

    ''' <summary>
    ''' Shows or hides the pending guest-request label, and can be called from any thread. Off the
    ''' UI thread it re-invokes itself through the callback delegate, so the second call runs on the
    ''' UI thread and takes the Else branch. Any exception is caught and ignored, so callers never
    ''' see a failure from this method.
    ''' </summary>
    Public Sub SetGuestRequestAlert(bEnable As Boolean)
        Try
            If lblGuestRequestsPending.InvokeRequired Then
                Dim d As New SetGuestRequestAlertCallback(AddressOf SetGuestRequestAlert)
                lblGuestRequestsPending.Invoke(d, New Object() {bEnable})
            Else
                lblGuestRequestsPending.Visible = bEnable
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the hotel-status forecast as the first screen on the logo's first paint, after the
    ''' form and the background docked in Load are showing. FirstLoad is set only after
    ''' ScreenSettings returns. If ScreenSettings throws, the error message is shown and the next
    ''' paint tries again.
    ''' </summary>
    Private Sub pbLogo_Paint(sender As Object, e As PaintEventArgs) Handles pbLogo.Paint

        Try
            If FirstLoad = False Then
                Call ScreenSettings(modMain.Management.ForecastHotelStatus)
                FirstLoad = True
            End If
        Catch ex As Exception
            MsgBox(m_sMsg_Error_Loading_Status, , m_sMsg_Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens Property General after the setup access check, then shows the property sub-menu with
    ''' General highlighted. The menu work runs only when the switch was not blocked, so a blocked
    ''' switch leaves the current menus unchanged.
    ''' </summary>
    Private Sub pbSetup_Click(sender As Object, e As EventArgs) Handles pbSetup.Click

        If VM_EmpLogIn.AccessMGT_SETUP Then

            Call ScreenSettings(modMain.Management.PropertyGeneral)

            If m_bSeasonErrorExists = False Then
                Call HideSubMenu()
                pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_G")
                pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
                pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
                pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
                pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
                pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
                pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
                pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")
                fraSetupProperty.Visible = True
                ' Unlike pbProperty_Click, this handler brings the blank sub-panel and the setup
                ' menu panel to the front and leaves the utilities close button alone.
                SubBlank.BringToFront()

                pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_C")
                pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_B")
                pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_B")
                pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_B")
                pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
                pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_B")
                pSetup_menu.BringToFront()
                System.Windows.Forms.Application.DoEvents()
            End If
        Else
            ' Without setup access only the denial message appears; no screen is closed or opened.
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    Private Sub pbHelp_admin_Click(sender As Object, e As EventArgs) Handles pbHelp_admin.Click

        Try
            Call PlayHelp("VMMG.EXE", Application.ExecutablePath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the management window through ScreenSettings. The return to the system-menu state is
    ''' recorded only when no invalid screen blocked the close.
    ''' </summary>
    Private Sub pbClose_admin_Click(sender As Object, e As EventArgs) Handles pbClose_admin.Click

        Call ScreenSettings(modMain.Management.Close_admin)

        If m_bSeasonErrorExists = False Then
            LastParent = modMain.eMode.Management
            LastOption = modMain.Parent_Options.CloseSystem_Menu
        End If

    End Sub

    ''' <summary>
    ''' Same property switch as pbSetup_Click, but here any open utilities panel is folded back
    ''' through HideLeftCloseButton before the top images are reset.
    ''' </summary>
    Private Sub pbProperty_Click(sender As Object, e As EventArgs) Handles pbProperty.Click

        If VM_EmpLogIn.AccessMGT_SETUP Then

            Call ScreenSettings(modMain.Management.PropertyGeneral)

            If m_bSeasonErrorExists = False Then
                Call HideSubMenu()
                pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_G")
                pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
                pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
                pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
                pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
                pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
                pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
                pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")
                fraSetupProperty.Visible = True

                If pbSubClose.Visible = True Then
                    Call HideLeftCloseButton()
                End If

                pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_B")
                pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_B")
                pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_B")
                pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
                pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_B")


                ' The chosen top item gets its _C image last, after the other top items have been
                ' set to _B.
                pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_C")

                System.Windows.Forms.Application.DoEvents()
            End If
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' Opens Accounting Report Headings as the default accounting screen. If that is not blocked,
    ''' it shows the accounting sub-menu with Report highlighted (_G) and the other accounting items
    ''' plain (_B).
    ''' </summary>
    Private Sub pbAccounting_Click(sender As Object, e As EventArgs) Handles pbAccounting.Click


        If VM_EmpLogIn.AccessMGT_SETUP Then

            Call ScreenSettings(modMain.Management.AccountingReportHeadings)

            If m_bSeasonErrorExists = False Then
                Call HideSubMenu()
                pbAccReport.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccReport_G")
                pbAccCodes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccCodes_B")
                pbAccGL.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccGL_B")
                ' The code-setup button uses the pbAcctCodeSetup image names, not names built from
                ' the control's own name.
                pbAccSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAcctCodeSetup_B")
                fraSetupAccounting.Visible = True

                If pbSubClose.Visible = True Then
                    Call HideLeftCloseButton()
                End If

                pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_B")
                pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_B")
                pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_B")
                pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
                pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_B")

                pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_C")

                System.Windows.Forms.Application.DoEvents()
            End If
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' Opens Room Setup as the default room screen. If that is not blocked, it shows the room
    ''' sub-menu with Setup highlighted and marks Rooms as the chosen top item.
    ''' </summary>
    Private Sub pbRooms_Click(sender As Object, e As EventArgs) Handles pbRooms.Click

        If VM_EmpLogIn.AccessMGT_SETUP Then

            Call ScreenSettings(modMain.Management.RoomSetup)

            If m_bSeasonErrorExists = False Then
                Call HideSubMenu()
                pbRoomSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomSetup_G")
                pbRoomQualifiers.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomQualifiers_B")
                pbRoomTypeConfig.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomTypeConfig_B")
                pbRoomPhoneExt.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomPhoneExt_B")

                pbRoomHouseAccounts.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomHouseAccounts_B")

                fraSetupRoom.Visible = True

                If pbSubClose.Visible = True Then
                    Call HideLeftCloseButton()
                End If

                pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_B")
                pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_B")
                pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_B")
                pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
                pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_B")


                pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_C")

                System.Windows.Forms.Application.DoEvents()
            End If

        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' Opens Rate Seasons as the default rate screen. A seasons screen with invalid data left open
    ''' sets the block flag, and the rate sub-menu then stays hidden. Otherwise the rate sub-menu
    ''' appears with Seasons highlighted.
    ''' </summary>
    Private Sub pbRates_Click(sender As Object, e As EventArgs) Handles pbRates.Click

        If VM_EmpLogIn.AccessMGT_SETUP Then

            Call ScreenSettings(modMain.Management.RateSeasons)

            If m_bSeasonErrorExists = False Then
                Call HideSubMenu()
                pbRateSeasons.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateSeasons_G")
                pbRateRoom.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRoom_B")
                pbRatePackage.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRatePackage_B")
                pbRateRev.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateRev_B")
                pbRateDiscount.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateDiscount_B")
                ' The peak-dates button is reset here along with the rate items, though
                ' ScreenSettings has no case of its own for it.
                pbPeakDates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPeakDates_B")
                pbRateMin.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateMin_B")
                pbRateYield.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRateYield_B")
                fraSetupRate.Visible = True

                If pbSubClose.Visible = True Then
                    Call HideLeftCloseButton()
                End If

                pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_B")
                pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_B")
                pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_B")
                pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
                pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_B")

                pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_C")
                System.Windows.Forms.Application.DoEvents()
            End If
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub
End Class
