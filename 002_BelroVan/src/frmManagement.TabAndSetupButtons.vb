' Switches the management form between its sections and sub-sections and keeps the button images
' in step with the chosen one. Except for help, every handler first calls ScreenSettings with a
' Management value and then reads m_bSeasonErrorExists right after it; only when the flag is False
' does it swap images, so a stopped switch leaves every button as it was. Buttons are handled in
' groups: the setup row (property, accounting, rooms, rates, owners, interfaces), the top row, the
' property row, the accounting row and the room row. Within a group the chosen button gets its _G
' key (_C for Interfaces) and every sibling gets its _B key, all looked up through
' Translate.GetTranslatedImage in the "frmManagement_pics" set. Some handlers also bring a panel
' forward, hide the sub-menu, remove the left close button or process pending messages with
' DoEvents.
Imports Microsoft.VisualBasic
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business
Imports System.Data.SqlClient

Partial Public Class frmManagement
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Public entry for opening the interfaces section from outside this form. It is guarded by
    ''' AccessFRONTOFFICE_INTERFACES, while the pbInterfaces click checks AccessMGT_SETUP, so the
    ''' two gates can answer differently for the same employee.
    ''' </summary>
    Public Sub Public_pbInterfaces(ByVal bParam As Boolean)

        ' Without this right only the denial message appears. ScreenSettings is not called and no
        ' button image changes.
        If VM_EmpLogIn.AccessFRONTOFFICE_INTERFACES Then
            ' This passes the same Management.Interfaces value as the pbInterfaces click, so once
            ' its own right is granted, this entry reaches the same screen setup as the button.
            ScreenSettings(Management.Interfaces)

            ' The season flag is read only after ScreenSettings has run. When it is True the
            ' method leaves before the sub-menu is hidden or any image changes, so the buttons
            ' keep showing the previous selection.
            If m_bSeasonErrorExists = True Then Exit Sub
            ' The sub-menu is hidden on every interfaces switch that gets past the season check,
            ' whatever section was showing before.
            HideSubMenu()

            ' HideLeftCloseButton is called only while pbSubClose is visible.
            If Me.pbSubClose.Visible Then HideLeftCloseButton()

            ' The five sibling setup buttons are reset to their _B keys so that whichever one was
            ' highlighted before no longer is. Each key is fetched fresh from the
            ' "frmManagement_pics" set on every switch.
            pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_B")
            pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_B")
            pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_B")
            pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_B")
            pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
            ' Interfaces gets its _C image key, while the other buttons in this group get their _B
            ' keys.
            pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_C")

            ' Processing pending window messages lets the new images paint before the handler
            ' returns. Any clicks already queued also run at this point.
            Application.DoEvents()

        Else
            ' Both interface entries show the same form-level denial text, so changing
            ' m_sMsg_Access_Denied changes the message for both.
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' This handler repeats Public_pbInterfaces step for step, and only the access right it checks
    ''' differs. A change to the switching steps or images in one of them has to be made in the
    ''' other as well, or the two entries will leave the form in different states.
    ''' </summary>
    Private Sub pbInterfaces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbInterfaces.Click
        ' The click is gated by AccessMGT_SETUP. On denial the message is shown and the current
        ' section stays as it is.
        If VM_EmpLogIn.AccessMGT_SETUP Then

            ' ScreenSettings is called before any visual change, so the season check on the next
            ' line can still stop the switch before the sub-menu or images are touched.
            Call ScreenSettings(Management.Interfaces)
            ' Exiting here also skips HideSubMenu and the left close button, not just the image
            ' swap.
            If m_bSeasonErrorExists = True Then Exit Sub

            Call HideSubMenu()

            If Me.pbSubClose.Visible Then HideLeftCloseButton()

            pbProperty.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbProperty_B")
            pbAccounting.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccounting_B")
            pbRooms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRooms_B")
            pbRates.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRates_B")
            pbOwners.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOwners_B")
            ' Interfaces is given its _C key here as well, matching the public entry.
            pbInterfaces.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbInterfaces_C")

            Application.DoEvents()

        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' Help is not gated by any access right and does not call ScreenSettings. It reads no season
    ''' flag and changes no images, so the current section stays on screen.
    ''' </summary>
    Private Sub pbHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHelp.Click
        Try
            ' Help is opened with the "VMMG.EXE" key and the running executable's path. Any
            ' exception is shown in a message box and does not leave the click handler.
            Utility.PlayHelp("VMMG.EXE", Application.ExecutablePath)

        Catch ex As Exception
            ' Only the exception text is shown. The handler then returns normally with the form
            ' unchanged.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' pbClose is the fullest reset in this file. It performs the forecast switch and also restores
    ''' pAdmin_tabs, the sub-menu state, the left close button and the stacking of the menu.
    ''' </summary>
    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click

        ' Closing a sub-section returns to the same forecast view that pbForecast opens. This path
        ' also hides the sub-menu, shows pAdmin_tabs and removes the left close button.
        ScreenSettings(Management.ForecastHotelStatus)
        ' When the flag is set, the close stops here, so the sub-menu, pAdmin_tabs, the images and
        ' the left close button all keep their previous state.
        If m_bSeasonErrorExists = True Then Exit Sub

        Call HideSubMenu()

        ' Every top-row handler resets all seven buttons: the chosen one gets its _G key and the
        ' rest get _B. pbRepRep always receives pbRepRep_Audit_Gray, whichever button is chosen.
        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_G")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_B")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Gray")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_B")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_B")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_B")
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_B")

        ' pAdmin_tabs is made visible only on this path. None of the other top-row handlers here
        ' change its visibility.
        Me.pAdmin_tabs.Visible = True

        ' The left close button is removed after pAdmin_tabs is shown, and only while pbSubClose
        ' is visible.
        If Me.pbSubClose.Visible Then HideLeftCloseButton()

        ' pAdmin_menu is brought forward after SubForecast, so where the two overlap the menu ends
        ' up on top.
        SubForecast.BringToFront()
        ' Removing this call would leave SubForecast above pAdmin_menu where they overlap after a
        ' close.
        pAdmin_menu.BringToFront()

        ' Pending paint and input messages are processed before the click returns, so the new
        ' images and panel order show at once.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Unlike pbClose, this only swaps images and brings SubForecast forward. The sub-menu and
    ''' pAdmin_tabs are left as they are.
    ''' </summary>
    Private Sub pbForecast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecast.Click

        ' The same ForecastHotelStatus value is used as in pbClose, so both paths set up the same
        ' forecast screen.
        ScreenSettings(Management.ForecastHotelStatus)
        ' A set flag leaves all seven top-row images and the panel order untouched.
        If m_bSeasonErrorExists = True Then Exit Sub

        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_G")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_B")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Gray")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_B")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_B")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_B")
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_B")

        ' Unlike pbClose, pAdmin_menu is not brought forward afterward, so SubForecast keeps the
        ' topmost position it gets here.
        SubForecast.BringToFront()

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Reports follows the top-row pattern: ReportsStatistic is passed to ScreenSettings, pbReports
    ''' gets _G, and subReports is brought forward.
    ''' </summary>
    Private Sub pbReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReports.Click

        ' With the flag set, the reports panel is not brought forward and the previous highlight
        ' remains.
        ScreenSettings(Management.ReportsStatistic)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_B")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_G")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Gray")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_B")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_B")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_B")
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_B")

        ' subReports is raised only after the images are set, and DoEvents then paints both
        ' changes together.
        subReports.BringToFront()

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Security passes Management.Security and highlights pbSecurity. Its only panel change is the
    ''' shared SubBlank.
    ''' </summary>
    Private Sub pbSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSecurity.Click

        ' The season check comes before the images, as in every other switching handler.
        ScreenSettings(Management.Security)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_B")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_B")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Gray")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_G")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_B")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_B")
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_B")

        ' Security and Archives both bring SubBlank forward, not a panel of their own.
        SubBlank.BringToFront()

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Archives differs from Security only in the Management value passed and in which button gets
    ''' _G.
    ''' </summary>
    Private Sub pbArchives_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArchives.Click

        ScreenSettings(Management.Archives)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_B")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_B")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Gray")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_B")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_G")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_B")
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_B")

        ' SubBlank is raised here too, so after either Security or Archives the same blank panel
        ' lies over the others.
        SubBlank.BringToFront()

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Utilities passes Management.UtilityEmail, a different value from the PropertyEmail used by
    ''' pbPropEmail.
    ''' </summary>
    Private Sub pbUtilities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUtilities.Click

        ' A set flag leaves subUtilities where it was in the stacking order.
        ScreenSettings(Management.UtilityEmail)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_B")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_B")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Gray")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_B")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_B")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_G")
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_B")

        ' subUtilities is brought forward only after the seven images are reset.
        subUtilities.BringToFront()

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The property handlers differ from the top-row ones: their work is wrapped in Try, and they
    ''' neither bring a panel forward nor call DoEvents.
    ''' </summary>
    Private Sub pbPropGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropGeneral.Click

        ' Both ScreenSettings and the image lookups are inside Try, so an exception from either is
        ' caught by the handler below.
        Try
            ScreenSettings(Management.PropertyGeneral)
            ' Exit Sub inside Try leaves the handler directly, and the catch block does not run.
            If m_bSeasonErrorExists = True Then Exit Sub

            ' Each property handler sets all eight property buttons, with _G for the chosen one
            ' and _B for the rest. A new property button has to be added to every one of these
            ' handlers.
            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_G")
            ' pbPropFixedFees and the six other siblings are reset so that only pbPropGeneral
            ' stays highlighted.
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
            ' pbActivities is part of the property group, so every property handler here resets it
            ' to _B.
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")

        Catch ex As Exception
            ' The message is shown only while frmNewMDI exists, and that form is brought forward
            ' and shown first so the message appears over it. When frmNewMDI is Nothing, the
            ' exception ends here with no message.
            If frmNewMDI Is Nothing = False Then
                ' The catch acts on frmNewMDI, not on this form, so the message appears in front
                ' of that form.
                frmNewMDI.BringToFront()
                frmNewMDI.Show()
                MsgBox(ex.Message)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fixed fees uses the same Try, season check and eight-image pattern as the other property
    ''' handlers, with PropertyFixedFees passed.
    ''' </summary>
    Private Sub pbPropFixedFees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropFixedFees.Click

        ' An exception partway through the images leaves some buttons updated and the rest
        ' unchanged.
        Try
            ScreenSettings(Management.PropertyFixedFees)
            If m_bSeasonErrorExists = True Then Exit Sub

            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_B")
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_G")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")

        Catch ex As Exception
            ' As in the other property handlers, no message appears when frmNewMDI is Nothing.
            If frmNewMDI Is Nothing = False Then
                frmNewMDI.BringToFront()
                frmNewMDI.Show()
                MsgBox(ex.Message)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Despite its prefix, this button belongs to the top row. It resets the forecast, reports,
    ''' security, archives and utilities images, not the property buttons, and it runs without Try
    ''' or DoEvents.
    ''' </summary>
    Private Sub pbPropEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropEmail.Click

        ' ScreenSettings is given PropertyEmail, a property value, yet the images changed are the
        ' top-row ones, so the property buttons keep their previous highlight.
        ScreenSettings(Management.PropertyEmail)
        ' There is no Try here, so an exception from ScreenSettings or an image lookup leaves this
        ' handler and goes to the caller.
        If m_bSeasonErrorExists = True Then Exit Sub

        pbForecast.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbForecast_B")
        pbReports.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbReports_B")
        pbRepRep.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRepRep_Audit_Gray")
        pbSecurity.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbSecurity_B")
        pbArchives.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbArchives_B")
        pbUtilities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbUtilities_B")
        ' pbPropEmail is assigned last and gets _G. No panel is raised and no DoEvents follows.
        pbPropEmail.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropEmail_G")

    End Sub

    ''' <summary>
    ''' Letters follows the property pattern, with PropertyLetters passed and pbPropLetters
    ''' highlighted.
    ''' </summary>
    Private Sub pbPropLetters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropLetters.Click

        ' The Try also covers ScreenSettings, so a failure there is handled by the frmNewMDI catch
        ' rather than passed to the caller.
        Try

            ScreenSettings(Management.PropertyLetters)
            If m_bSeasonErrorExists = True Then Exit Sub

            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_B")
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_G")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")

        Catch ex As Exception
            If frmNewMDI Is Nothing = False Then
                frmNewMDI.BringToFront()
                frmNewMDI.Show()
                MsgBox(ex.Message)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Forms follows the property pattern, with PropertyForms passed and pbPropForms highlighted.
    ''' </summary>
    Private Sub pbPropForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropForms.Click

        Try

            ScreenSettings(Management.PropertyForms)
            If m_bSeasonErrorExists = True Then Exit Sub

            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_B")
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_G")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")

        Catch ex As Exception
            If frmNewMDI Is Nothing = False Then
                frmNewMDI.BringToFront()
                frmNewMDI.Show()
                MsgBox(ex.Message)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Parameters follows the property pattern, with PropertyParameters passed and pbPropParameters
    ''' highlighted.
    ''' </summary>
    Private Sub pbPropParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropParameters.Click

        Try
            ScreenSettings(Management.PropertyParameters)
            If m_bSeasonErrorExists = True Then Exit Sub

            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_B")
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_G")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")

        Catch ex As Exception
            If frmNewMDI Is Nothing = False Then
                frmNewMDI.BringToFront()
                frmNewMDI.Show()
                MsgBox(ex.Message)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Taxes follows the property pattern, with PropertyTaxes passed and pbPropTaxes highlighted.
    ''' </summary>
    Private Sub pbPropTaxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropTaxes.Click

        Try
            ScreenSettings(Management.PropertyTaxes)
            If m_bSeasonErrorExists = True Then Exit Sub

            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_B")
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_G")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_B")

        Catch ex As Exception
            If frmNewMDI Is Nothing = False Then
                frmNewMDI.BringToFront()
                frmNewMDI.Show()
                MsgBox(ex.Message)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Currency follows the property pattern, with PropertyCurrency passed and pbPropCurrency
    ''' highlighted.
    ''' </summary>
    Private Sub pbPropCurrency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPropCurrency.Click

        Try
            ' A set flag leaves all eight property images as they were.
            ScreenSettings(Management.PropertyCurrency)
            If m_bSeasonErrorExists = True Then Exit Sub

            pbPropGeneral.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropGeneral_B")
            pbPropFixedFees.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropFixedFees_B")
            pbPropLetters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropLetters_B")
            pbPropForms.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropForms_B")
            pbPropParameters.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropParameters_B")
            pbPropTaxes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropTaxes_B")
            pbActivities.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbActivities_B")
            ' pbPropCurrency is the last of the eight assignments, so an exception earlier in the
            ' list leaves it unhighlighted.
            pbPropCurrency.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbPropCurrency_G")

        Catch ex As Exception
            If frmNewMDI Is Nothing = False Then
                frmNewMDI.BringToFront()
                frmNewMDI.Show()
                MsgBox(ex.Message)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves the search events of both NewSetAccAcc and NewSetAccGla. Either event
    ''' switches to code setup mode, highlights pbAccSetup and passes the chosen account code to
    ''' NewSetAccSet.
    ''' </summary>
    Private Sub NewSetAccAcc_SelectSearchID(ByVal sender As System.Object, ByVal e As SelectSearchIDEventArgs) Handles NewSetAccAcc.SelectSearchID, NewSetAccGla.SelectSearchID

        ' AccountingCodeSetupMode is a different value from the AccountingCodeSetup passed by
        ' pbAccSetup. Choosing a code in a search list and clicking the setup button therefore
        ' call ScreenSettings differently, even though both end with pbAccSetup highlighted.
        ScreenSettings(BelroVan.Management.AccountingCodeSetupMode)
        If m_bSeasonErrorExists = True Then Exit Sub

        ' A set flag skips all four accounting images as well as the code ID assignment.
        pbAccReport.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccReport_B")
        ' The image keys for this button use the pbAcctCodeSetup prefix, not the control name.
        pbAccSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAcctCodeSetup_G")
        ' The code and GL buttons are reset to _B whichever of the two search lists raised the
        ' event.
        pbAccCodes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccCodes_B")
        pbAccGL.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccGL_B")

        ' This is assigned last, so when the season flag stops the switch, NewSetAccSet keeps its
        ' previous code ID.
        NewSetAccSet.AcctCodeID = e.AccountCodeID

    End Sub

    ''' <summary>
    ''' The accounting row handlers have no Try and no DoEvents, so an exception goes to the caller
    ''' and repainting waits for the normal message loop.
    ''' </summary>
    Private Sub pbAccReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAccReport.Click

        ' Only AccountingReportHeadings is passed here. No code ID is handed on, unlike the
        ' search-selection path.
        ScreenSettings(BelroVan.Management.AccountingReportHeadings)
        If m_bSeasonErrorExists = True Then Exit Sub

        ' The four accounting buttons follow the same rule: _G on the chosen one, _B on the
        ' others.
        pbAccReport.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccReport_G")
        ' pbAccSetup is reset with the pbAcctCodeSetup_B key, as in every accounting handler.
        pbAccSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAcctCodeSetup_B")
        pbAccCodes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccCodes_B")
        pbAccGL.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccGL_B")

    End Sub

    ''' <summary>
    ''' The setup button passes AccountingCodeSetup and sets no AcctCodeID, so NewSetAccSet keeps
    ''' whatever code ID it already holds.
    ''' </summary>
    Private Sub pbAccSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAccSetup.Click

        ' With the flag set, pbAccSetup does not become highlighted.
        ScreenSettings(BelroVan.Management.AccountingCodeSetup)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbAccReport.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccReport_B")
        pbAccSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAcctCodeSetup_G")
        pbAccCodes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccCodes_B")
        pbAccGL.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccGL_B")

    End Sub

    ''' <summary>
    ''' The codes button highlights pbAccCodes and resets the report, setup and GL buttons.
    ''' </summary>
    Private Sub pbAccCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAccCodes.Click

        ' AccountingCodes is passed with the BelroVan prefix, as in the other accounting handlers.
        ScreenSettings(BelroVan.Management.AccountingCodes)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbAccReport.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccReport_B")
        pbAccSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAcctCodeSetup_B")
        pbAccCodes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccCodes_G")
        pbAccGL.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccGL_B")

    End Sub

    ''' <summary>
    ''' The GL button passes AccountingDefinitions, written without the BelroVan prefix that the
    ''' other accounting handlers use.
    ''' </summary>
    Private Sub pbAccGL_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAccGL.Click

        ' A set flag leaves the previous accounting highlight in place.
        ScreenSettings(Management.AccountingDefinitions)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbAccReport.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccReport_B")
        pbAccSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAcctCodeSetup_B")
        pbAccCodes.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccCodes_B")
        ' pbAccGL gets _G last, after its three siblings have been reset.
        pbAccGL.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbAccGL_G")

    End Sub

    ''' <summary>
    ''' The room handlers follow the accounting style, with no Try, no panel raised and no DoEvents.
    ''' </summary>
    Private Sub pbRoomSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRoomSetup.Click

        ScreenSettings(Management.RoomSetup)
        If m_bSeasonErrorExists = True Then Exit Sub

        ' The room handlers set the images of all five room buttons, pbRoomHouseAccounts included,
        ' in the same _G and _B pattern.
        pbRoomSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomSetup_G")
        ' Each sibling is reset explicitly, so the previous highlight clears even when it was a
        ' room button other than this one.
        pbRoomQualifiers.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomQualifiers_B")
        pbRoomTypeConfig.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomTypeConfig_B")
        pbRoomPhoneExt.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomPhoneExt_B")
        ' pbRoomHouseAccounts is reset here, so a highlight it had is cleared by any room switch.
        pbRoomHouseAccounts.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomHouseAccounts_B")

    End Sub

    ''' <summary>
    ''' Qualifiers passes RoomQualifiers and highlights pbRoomQualifiers.
    ''' </summary>
    Private Sub pbRoomQualifiers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRoomQualifiers.Click

        ' A set flag keeps all five room images unchanged.
        ScreenSettings(Management.RoomQualifiers)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbRoomSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomSetup_B")
        pbRoomQualifiers.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomQualifiers_G")
        pbRoomTypeConfig.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomTypeConfig_B")
        pbRoomPhoneExt.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomPhoneExt_B")
        pbRoomHouseAccounts.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomHouseAccounts_B")

    End Sub

    ''' <summary>
    ''' Type configuration passes RoomTypeConfig and highlights pbRoomTypeConfig.
    ''' </summary>
    Private Sub pbRoomTypeConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRoomTypeConfig.Click

        ' With the flag set, the room buttons keep their earlier state.
        ScreenSettings(Management.RoomTypeConfig)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbRoomSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomSetup_B")
        pbRoomQualifiers.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomQualifiers_B")
        pbRoomTypeConfig.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomTypeConfig_G")
        pbRoomPhoneExt.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomPhoneExt_B")
        pbRoomHouseAccounts.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomHouseAccounts_B")

    End Sub

    ''' <summary>
    ''' The phone extension button passes Management.RoomPhones, a value whose name does not match
    ''' the button's.
    ''' </summary>
    Private Sub pbRoomPhoneExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRoomPhoneExt.Click

        ' A set flag stops the room switch before any image is changed.
        ScreenSettings(Management.RoomPhones)
        If m_bSeasonErrorExists = True Then Exit Sub

        pbRoomSetup.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomSetup_B")
        pbRoomQualifiers.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomQualifiers_B")
        pbRoomTypeConfig.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomTypeConfig_B")
        pbRoomPhoneExt.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomPhoneExt_G")
        ' pbRoomHouseAccounts is again reset to _B, and pbRoomPhoneExt stays as the only room
        ' button with _G.
        pbRoomHouseAccounts.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbRoomHouseAccounts_B")

    End Sub

End Class
