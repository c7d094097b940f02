' Loads and drives the sales and marketing module window, which hosts its screens as MDI children.
' Load translates the form, puts back three runtime labels, applies the culture, docks a
' background child and opens on the Source submenu. Each top-level menu picture checks one
' employee access right, hides the submenus, raises its own panel and swaps in image variants so
' only the clicked picture shows its "_C" image. It then pumps pending messages and passes a SAM
' value to ScreenSettings. Submenu pictures do the same with "_G" and "_B" images, or just call
' ScreenSettings. LastParent, LastOption, FirstLoad and KeyShortCut carry state between these
' handlers and the form's close.
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmSalesMarket
	Inherits System.Windows.Forms.Form

	Private Sub frmSalesMarket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The three status labels are saved before TranslateForm runs, because that call walks the
        ' whole form and may overwrite their runtime text.
        Dim sCS As String = lblCS.Text
        Dim sUser As String = lblUser.Text
        Dim sDate As String = lblSysDate.Text

        Globals.Translate.TranslateForm(Me)

        ' Restoring after translation keeps the values that were set before Load, whatever
        ' TranslateForm wrote to these labels.
        lblCS.Text = sCS
        lblUser.Text = sUser
		lblSysDate.Text = sDate

		' In training mode the logo is swapped once here; the logo's mouse-leave handler checks
		' the same flag so that a hover does not bring back the normal logo.
		If Globals.VM_App.bTrainingMode Then
            pbLogo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
		End If

        ' The culture is set up after translation and takes the language ID that the translator
        ' currently holds.
        Globals.Culture.Init(Globals.Translate.LanguageID)

		' Setting MdiParent to Me only works when this form is an MDI container. The background
		' child then fills the client area behind any screen opened later.
		With Me.frmBackground
			.MdiParent = Me
			.Visible = True
			.Dock = DockStyle.Fill
		End With

        Globals.VM_App.sModuleName = m_sMsg_0x1ef30b99_Sales_Marketing

        ' The module always opens with the Source submenu raised and the Source picture
        ' highlighted, matching what the first paint of the logo loads.
        HideSubMenu()
		subSource.BringToFront()

        pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_C")

		' The menu item only carries miLastOption as a string Tag, so it can be compared with
		' LastOption as text below. For example, miLastOption = 3 gives Tag "3", which matches
		' when LastOption is 3.
		Dim mMenuItem As ToolStripMenuItem = New ToolStripMenuItem() With {.Tag = CStr(miLastOption)}
		If Not mMenuItem Is Nothing Then
			' The branch runs when the last parent was Source and either the option matches or
			' LastOption is -1. And evaluates both sides, so the Tag comparison always runs,
			' late-bound under Option Strict Off.
			If (LastParent = eMode.Source) And ((mMenuItem.Tag = CStr(LastOption)) Or (LastOption = -1)) Then
				subClose.BringToFront()
                ' DirectCast requires the active MDI child to be a frmSAMSource. If there is no
                ' active child, the property access throws, and a child of another type throws on
                ' the cast.
                DirectCast(Me.LastActiveMDI, BelroVan.frmSAMSource).MinimumSize = New System.Drawing.Size(976, 690)
                DirectCast(Me.LastActiveMDI, BelroVan.frmSAMSource).WindowState = FormWindowState.Maximized
            End If
		End If

        '*****Customer Tracking*****
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.m_iTrackCustomerLogin, CStr(1).ToString & "~")

    End Sub

    ''' <summary>The module's screen last made active: its active MDI child.</summary>
    Private ReadOnly Property LastActiveMDI As Form
        Get
            ' ActiveMdiChild is Nothing when no child form is open or active, so callers that cast
            ' or dereference this must expect that.
            Return Me.ActiveMdiChild
        End Get
    End Property

    ''' <summary>
    ''' Shows or hides the pending guest requests label, and may be called from any thread. From a
    ''' worker thread the call is marshalled through Invoke, which runs this same method on the
    ''' label's thread and waits for it. On that second pass InvokeRequired is False, so the Visible
    ''' assignment runs.
    ''' </summary>
    Public Sub SetGuestRequestAlert(bEnable As Boolean)
        ' Any exception, including one raised through Invoke, is discarded, so the caller gets no
        ' sign that the label did not change.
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
    ''' The delegate's signature matches SetGuestRequestAlert, so AddressOf can bind to it for the
    ''' Invoke call above.
    ''' </summary>
    Delegate Sub SetGuestRequestAlertCallback(ByVal bEnable As Boolean)

    ''' <summary>
    ''' The first paint of the logo triggers the initial Source screen setup, after the form is on
    ''' screen.
    ''' </summary>
    Private Sub pbLogo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbLogo.Paint
		Try
			' FirstLoad is set only after ScreenSettings returns. If that call throws, the flag
			' stays False, so the next repaint retries and can show the error again.
			If Not FirstLoad Then
				ScreenSettings(SAM.Source)
				FirstLoad = True
			End If
		Catch ex As System.Exception
			ExceptionHandler.CatchError(ex, m_sMsg_0x84416079_loading_SAM_module, True)
			MsgBox(ExceptionHandler.Message, , m_sMsg_Error_loading_SAM_Module)
		End Try
	End Sub

	''' <summary>
	''' Every top-level menu handler follows this pattern: check the right, hide submenus, raise one
	''' panel, set the eight menu images, pump messages, then call ScreenSettings. When adding a
	''' menu entry, every handler must set the new picture's "_B" image, or it keeps a stale
	''' highlight.
	''' </summary>
	Private Sub pbSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSource.Click
		If Globals.VM_EmpLogIn.AccessSAM_SOURCE Then
			HideSubMenu()
			subSource.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_C")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_B")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_B")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_B")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_B")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_B")

			' DoEvents paints the swapped images before ScreenSettings runs. It also processes any
			' queued clicks, so another menu handler can run before this one finishes.
			Application.DoEvents()

			ScreenSettings(SAM.Source)
		Else
			' When the right is missing, no panel, image or screen changes, so the previous
			' selection stays on display.
			MsgBox(m_sMsg_Access_Denied)
		End If
	End Sub

	''' <summary>
	''' Same pattern as Source, gated by the travel agent right and ending on SAM.TravelAgent.
	''' </summary>
	Private Sub pbTravel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbTravel.Click
		If Globals.VM_EmpLogIn.AccessSAM_TRAVELAGENT Then
			HideSubMenu()
			subTravelAgent.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_B")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_C")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_B")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_B")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_B")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_B")

			Application.DoEvents()

			ScreenSettings(SAM.TravelAgent)
		Else
			MsgBox(m_sMsg_Access_Denied)
		End If
	End Sub

    Private Sub pbCity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCity.Click

        ' Same pattern, gated by the city ledger right and opening SAM.CityLedger.
        If Globals.VM_EmpLogIn.AccessSAM_CITYLEDGER Then
            HideSubMenu()
            subCityLedger.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_B")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_B")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_C")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_B")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_B")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_B")

            Application.DoEvents()

            ScreenSettings(SAM.CityLedger)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

	Private Sub pbGuest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbGuest.Click
		' Same pattern, gated by the guest profiler right and opening SAM.GuestProfiler.
		If Globals.VM_EmpLogIn.AccessSAM_GUESTPROFILER Then
			HideSubMenu()
			subGuestProfiler.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_B")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_B")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_B")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_C")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_B")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_B")

			Application.DoEvents()

			ScreenSettings(SAM.GuestProfiler)
		Else
			MsgBox(m_sMsg_Access_Denied)
		End If
	End Sub

	Private Sub pbMarketing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMarketing.Click
		If Globals.VM_EmpLogIn.AccessSAM_MARKETING Then
            ' The marketing submenu is reset so Guest shows "_G" and the rest "_B", matching the
            ' SAM.MarketingGuest screen opened at the end.
            pbMarketGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketGuest_G")
            pbMarketSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketSource_B")
            pbMarketTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketTravel_B")
            pbMarketCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketCity_B")


			HideSubMenu()
			' The frame is shown after HideSubMenu, so it ends up visible whatever that call hid.
			fraSAMMarket.Visible = True
			subInfo.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_B")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_B")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_B")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_B")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_C")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_B")

			Application.DoEvents()

			ScreenSettings(SAM.MarketingGuest)
		Else
			MsgBox(m_sMsg_Access_Denied)
		End If
	End Sub

	Private Sub pbImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbImport.Click
		If Globals.VM_EmpLogIn.AccessSAM_IMPORT Then
			' The import submenu starts with Imports highlighted, matching the SAM.Import screen
			' opened at the end. The image key for the export picture is "pbExports_B", not
			' "pbExport_B".
			pbImports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImports_G")
            pbExport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExports_B")

			HideSubMenu()
			fraSAMImport.Visible = True
			subInfo.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_B")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_B")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_B")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_B")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_B")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_C")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_B")

			Application.DoEvents()

			ScreenSettings(SAM.Import)
		Else
			MsgBox(m_sMsg_Access_Denied)
		End If
	End Sub

	Private Sub pbReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReports.Click
		If Globals.VM_EmpLogIn.AccessSAM_REPORTS Then
            ' The reports submenu starts on Status, with the status panel raised and
            ' SAM.ReportsHotelStatus opened. The image keys use "pbReport..." while the controls
            ' are named "pbReports...".
            pbReportsStatus.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportStatus_G")
            pbReportsForecast.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportForecast_B")
            pbReportsHistory.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportHistory_B")

			HideSubMenu()
			fraSAMReports.Visible = True
			SubReportsStatus.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_B")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_B")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_B")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_B")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_B")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_C")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_B")

			Application.DoEvents()

			ScreenSettings(SAM.ReportsHotelStatus)
		Else
			MsgBox(m_sMsg_Access_Denied)
		End If
	End Sub

	Private Sub pbSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.Click
		' Setup raises the info panel without showing any frame, then opens SAM.Setup.
		If Globals.VM_EmpLogIn.AccessSAM_SETUP Then
			HideSubMenu()
			subInfo.BringToFront()

            pbSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSource_B")
            pbTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbTravel_B")
            pbCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCity_B")
            pbGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuest_B")
            pbMarketing.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketing_B")
            pbImport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImport_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSetup_C")

			Application.DoEvents()

			ScreenSettings(SAM.Setup)
		Else
			MsgBox(m_sMsg_Access_Denied)
		End If
	End Sub

	'Displays Online Help File
	Private Sub pbHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbHelp.Click
		Try
			'PLAYS HELP FILE BASED ON APP PATH & EXE NAME
			Utility.PlayHelp("VMSM.EXE", Application.ExecutablePath)
		Catch ex As System.Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
		' LastParent and LastOption are reset after the close screen is set. With LastParent =
		' eMode.Close, the Source-restore branch in Load is not taken the next time it runs.
		ScreenSettings(SAM.Close)
		LastParent = eMode.Close
		LastOption = -1
	End Sub

	'*****Begin SOURCE events*****
	Private Sub NewSAMSouLis_SelectSearchID(ByVal sender As System.Object, ByVal e As SelectSearchIDEventArgs) Handles NewSAMSouLis.SelectSearchID
		' A record picked in the source listing raises the Source panel again and loads that
		' record by handing its GenID to the source screen.
		subSource.BringToFront()
		NewSAMSource.GenID = e.GenID
	End Sub

	Private Sub pbSourceLising_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSourceListing.Click
		' Listing screens raise the close strip first, so the user has a way back out of the
		' listing.
		subClose.BringToFront()
		ScreenSettings(SAM.SourceListing)
	End Sub

	Private Sub pbCityLedgerListing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCityLedgerListing.Click
		subClose.BringToFront()
		ScreenSettings(SAM.CityLedgerListing)
	End Sub
	'*****End SOURCE events*****

	'*****Begin CITY LEDGER events*****
	Private Sub NewSAMCitLis_SelectSearchID(ByVal sender As System.Object, ByVal e As SelectSearchIDEventArgs) Handles NewSAMCitLis.SelectSearchID
		' The city ledger listing returns its pick the same way: the panel comes back and the
		' ledger screen takes the GenID.
		subCityLedger.BringToFront()
		NewSAMCitLed.GenID = e.GenID
	End Sub
	'*****End CITY LEDGER events*****

	'*****Begin TRAVEL AGENT events*****
	Private Sub pbTravelListing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbTravelListing.Click
		' Opens the travel agent listing with the close strip raised, as the other listings do.
		subClose.BringToFront()
		ScreenSettings(SAM.TravelAgentListing)
	End Sub

	''' <summary>
	''' The event comes from the travel listing control (NewSAMTraLis), although the handler is
	''' named after the agent screen it fills.
	''' </summary>
	Private Sub NewSAMTraAgt_SelectSearchID(ByVal sender As System.Object, ByVal e As SelectSearchIDEventArgs) Handles NewSAMTraLis.SelectSearchID
		subTravelAgent.BringToFront()
		NewSAMTraAgt.GenID = e.GenID
	End Sub
	'*****End TRAVEL AGENT*****

	'*****Begin MARKETING events*****
	Private Sub pbMarketGuest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMarketGuest.Click
        ' Each marketing submenu handler leaves exactly one of the four pictures on its "_G" image
        ' before opening the matching screen.
        pbMarketGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketGuest_G")
        pbMarketSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketSource_B")
        pbMarketTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketTravel_B")
        pbMarketCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketCity_B")
		System.Windows.Forms.Application.DoEvents()
		ScreenSettings(SAM.MarketingGuest)
	End Sub

	Private Sub pbMarketSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMarketSource.Click
        pbMarketGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketGuest_B")
        pbMarketSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketSource_G")
        pbMarketTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketTravel_B")
        pbMarketCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketCity_B")
		System.Windows.Forms.Application.DoEvents()

		ScreenSettings(SAM.MarketingSource)
	End Sub

	Private Sub pbMarketTravel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMarketTravel.Click
        pbMarketGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketGuest_B")
        pbMarketSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketSource_B")
        pbMarketTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketTravel_G")
        pbMarketCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketCity_B")
		System.Windows.Forms.Application.DoEvents()

		ScreenSettings(SAM.MarketingTravel)
	End Sub

	Private Sub pbMarketCity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMarketCity.Click
        pbMarketGuest.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketGuest_B")
        pbMarketSource.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketSource_B")
        pbMarketTravel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketTravel_B")
        pbMarketCity.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbMarketCity_G")
		System.Windows.Forms.Application.DoEvents()
		ScreenSettings(SAM.MarketingCity)
	End Sub
	'*****End MARKETING events*****

    '*****Begin IMPORT/EXPORT events*****
    Private Sub pbImports_Click(sender As Object, e As EventArgs) Handles pbImports.Click
        ' Imports and Export toggle each other's highlight; ScreenSettings then switches between
        ' SAM.Import and SAM.Export.
        pbImports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImports_G")
        pbExport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExports_B")

        System.Windows.Forms.Application.DoEvents()


        ScreenSettings(SAM.Import)
    End Sub

	Private Sub pbExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExport.Click
        pbImports.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbImports_B")
        pbExport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExports_G")

		System.Windows.Forms.Application.DoEvents()


		ScreenSettings(SAM.Export)
	End Sub
	'*****End IMPORT/EXPORT events*****

	'*****Begin REPORTS events*****
	'SUB-MENU ITEMS FOR REPORTS: STATUS, FORECAST, AND HISTORY
	Private Sub pbReportsStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReportsStatus.Click
        ' Switching report groups raises that group's panel and opens its first report, here the
        ' hotel status report.
        pbReportsStatus.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportStatus_G")
        pbReportsForecast.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportForecast_B")
        pbReportsHistory.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportHistory_B")
		SubReportsStatus.BringToFront()
		System.Windows.Forms.Application.DoEvents()
		ScreenSettings(SAM.ReportsHotelStatus)
	End Sub

	'STATUS REPORTS (SUB-MENU)
	Private Sub pbStatusHotel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStatusHotel.Click
		' The individual report pictures only open a screen; they change neither images nor
		' panels, so the group highlight stays as it was.
		ScreenSettings(SAM.ReportsHotelStatus)
	End Sub
	Private Sub pbStatusMarketing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStatusMarketing.Click
		ScreenSettings(SAM.ReportsMarketing)
	End Sub
	Private Sub pbSOB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSOB.Click
		ScreenSettings(SAM.SourceOfBusiness)
	End Sub

	'SUB-MENU ITEMS FOR REPORTS FORECAST 
	Private Sub pbReportsForecast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReportsForecast.Click
        pbReportsStatus.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportStatus_B")
        pbReportsForecast.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportForecast_G")
        pbReportsHistory.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportHistory_B")
		' The forecast panel opens on the groups forecast, the same screen as the first forecast
		' picture.
		subReportsForecast.BringToFront()

		System.Windows.Forms.Application.DoEvents()

		ScreenSettings(SAM.ReportsForecastGroups)
	End Sub

	'SUB-MENU ITEMS FOR REPORTS HISTORY
	Private Sub pbReportsHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReportsHistory.Click
        pbReportsStatus.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportStatus_B")
        pbReportsForecast.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportForecast_B")
        pbReportsHistory.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbReportHistory_G")
		' The history panel opens on the groups history, the same screen as the first history
		' picture.
		subReportsHistory.BringToFront()

		System.Windows.Forms.Application.DoEvents()


		ScreenSettings(SAM.ReportsHistoryGroups)
	End Sub

	'*****FORECAST REPORTS SUB-MENU EVENTS ***** :::UNIQUE:::
	Private Sub pbForecastGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastGroups.Click
		' Each forecast picture maps directly to one SAM forecast value, with no access check
		' beyond the one made when Reports was opened.
		ScreenSettings(SAM.ReportsForecastGroups)
	End Sub

	Private Sub pbForecastSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastSource.Click
		ScreenSettings(SAM.ReportsForecastSource)
	End Sub

	Private Sub pbForecastTravel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastTravel.Click
		ScreenSettings(SAM.ReportsForecastTravel)
	End Sub

	Private Sub pbForecastCity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastCity.Click
		ScreenSettings(SAM.ReportsForecastCity)
	End Sub

	Private Sub pbForecastMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastMarket.Click
		ScreenSettings(SAM.ReportsForecastMarket)
	End Sub

	Private Sub pbForecastReferal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastReferal.Click
		ScreenSettings(SAM.ReportsForecastReferal)
	End Sub

	Private Sub pbForecastReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastReason.Click
		ScreenSettings(SAM.ReportsForecastReason)
	End Sub

	Private Sub pbForecastGuest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecastGuest.Click
		ScreenSettings(SAM.ReportsForecastGuest)
	End Sub

	Private Sub btnSupRepFCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepFCO.Click
		ScreenSettings(SAM.ReportsForecastFCO)
	End Sub

	Private Sub pbYieldMgmtForecast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbYieldMgmtForecast.Click
		ScreenSettings(SAM.ReportsForecastYieldMgt)
	End Sub

	Private Sub pbMarketMixForecast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMarketMixForecast.Click
		ScreenSettings(SAM.ReportsForecastMarketMix)
	End Sub

	Private Sub pbForcastDiscountCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForcastDiscountCodes.Click
		ScreenSettings(SAM.ReportsForecastDiscountCode)
	End Sub

	Private Sub pbResOrigFor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbResOrigFor.Click
		ScreenSettings(SAM.ReportsForecastReservationOrigination)
	End Sub

	'HISTORY REPORTS SUB-MENU EVENTS ::UNIQUE::
	Private Sub pbHistoryGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHistoryGroups.Click
		' Each history picture maps directly to one SAM history value, as the forecast pictures
		' do.
		ScreenSettings(SAM.ReportsHistoryGroups)
	End Sub

	Private Sub pbHistorySource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHistorySource.Click
		ScreenSettings(SAM.ReportsHistorySource)
	End Sub

	Private Sub pbHistoryTravel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHistoryTravel.Click
		ScreenSettings(SAM.ReportsHistoryTravel)
	End Sub

	Private Sub pbHistoryCity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHistoryCity.Click
		ScreenSettings(SAM.ReportsHistoryCity)
	End Sub

	Private Sub pbHistoryMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHistoryMarket.Click
		ScreenSettings(SAM.ReportsHistoryMarket)
	End Sub

	Private Sub pbHistoryReferal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHistoryReferal.Click
		ScreenSettings(SAM.ReportsHistoryReferal)
	End Sub

	Private Sub pbHistoryReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHistoryReason.Click
		ScreenSettings(SAM.ReportsHistoryReason)
	End Sub

	Private Sub pbRoomTypePop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRoomTypePop.Click
		ScreenSettings(SAM.ReportsHistoryRoomType)
	End Sub

	Private Sub pbYieldMGT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbYieldMGT.Click
		ScreenSettings(SAM.ReportsHistoryYieldMgt)
	End Sub

	Private Sub pbDiscountCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDiscountCode.Click
		ScreenSettings(SAM.ReportsHistoryDiscount)
	End Sub

	Private Sub pbResOrigHis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbResOrigHis.Click
		ScreenSettings(SAM.ReportsHistoryReservationOrigination)
	End Sub

	Private Sub pbSubClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSubClose.Click
		' Closes the active MDI child and hides the close strip again. If no child is active,
		' ActiveMdiChild is Nothing and Close throws.
		Me.ActiveMdiChild.Close()
		subClose.SendToBack()
	End Sub
	'*****End REPORTS events*****

	'MOUSE EVENTS ON FORM CONTROLS
	Private Sub pbHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbHelp.MouseEnter
        ' Help and Close show "_C" while hovered and "_B" otherwise, the same pair the menu
        ' pictures use for selected and unselected.
        pbHelp.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbHelp_C")
	End Sub

	Private Sub pbHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbHelp.MouseLeave
        pbHelp.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbHelp_B")
	End Sub

	Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbClose_C")
	End Sub

	Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbClose_B")
	End Sub

	Private Sub pbIncentiveList_Click(sender As Object, e As EventArgs) Handles pbIncentiveList.Click
		' ShowMembersOnly is called before ShowDialog, so the setting is in place when the lookup
		' first shows.
		Dim iLookUps As New frmLU_Guest
        iLookUps.ShowMembersOnly(True)
        ' Any dialog result other than Cancel counts as a choice, so closing with OK, None or
        ' another result all go on to load the guest.
        If iLookUps.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            Dim guestProfiler As frmSAMGuestP = Nothing
            ' Only the first guest profiler among the MDI children is used. If none is open, the
            ' choice is dropped without a message.
            For Each m As System.Windows.Forms.Form In Me.MdiChildren
                If TypeOf m Is frmSAMGuestP Then
                    guestProfiler = DirectCast(m, frmSAMGuestP)
                    Exit For
                End If
            Next
            If Not guestProfiler Is Nothing Then
                ' The ID is read through the frmLU_Guest type name. GenID loads that guest's row
                ' into the profiler found above and shows it (its table holds only the guest shown).
                guestProfiler.GenID = frmLU_Guest.mGuestHistoryID

            End If
        End If

    End Sub

    Private Sub pbMailListSetUp_Click(sender As Object, e As EventArgs) Handles pbMailListSetUp.Click


        ' The mailing list setup is modal, so this form waits until it closes.
        Dim MailChimpSetup As New frmSAMMaiList()
        MailChimpSetup.ShowDialog()

    End Sub


    Private Sub pbDemographicFor_Click(sender As Object, e As EventArgs) Handles pbDemographicFor.Click
        ' Demographic forecast and history open like the other report pictures, with no image
        ' change.
        ScreenSettings(SAM.ReportsDemographicForecast)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ScreenSettings(SAM.ReportsDemographicHistory)
    End Sub

    Private Sub pbHistoryMerge_Click(sender As Object, e As EventArgs) Handles pbHistoryMerge.Click
        ' The history merge lookup is modal, as the mailing-list setup is.
        Dim HistoryMerge As New frmLU_HistoryMerge()
        HistoryMerge.ShowDialog()
    End Sub

    Private Sub pbInfo_Click(sender As Object, e As EventArgs) Handles pbInfo.Click
        ' The info screen opens through ScreenSettings without changing any menu image.
        ScreenSettings(SAM.Info)
    End Sub

    Private Sub pbInfo_MouseEnter(sender As Object, e As EventArgs) Handles pbInfo.MouseEnter
        ' Unlike the menu pictures, the info picture shows "_B" while hovered and "_G" otherwise;
        ' the quick-link button below uses the same pair.
        pbInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_B")
    End Sub

    Private Sub pbInfo_MouseLeave(sender As Object, e As EventArgs) Handles pbInfo.MouseLeave
        pbInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_G")
    End Sub

    Private Sub frmSalesMarket_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' F12 opens the quick link dialog, as clicking the button does. The form only sees the key
        ' when it has focus or KeyPreview is on.
        If e.KeyCode = Keys.F12 Then btnQL_B_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A Key of 0 means nothing was chosen and this screen stays open. A non-zero key is handed on
    ''' through KeyShortCut before the screen closes.
    ''' </summary>
    Private Sub btnQL_B_Click(sender As Object, e As EventArgs) Handles btnQL_B.Click
        frmQuickLink = New frmKeyPreview
        ' ShowDialog hides the form on close without disposing it, so Key can still be read
        ' afterwards.
        frmQuickLink.ShowDialog()
        If frmQuickLink.Key <> 0 Then
            ' The key is copied before Close and Dispose, and the field is cleared, because the
            ' dialog instance is no longer used after this.
            Dim vKey As Integer = frmQuickLink.Key
            frmQuickLink.Close()
            frmQuickLink.Dispose()
            frmQuickLink = Nothing
            ' KeyShortCut is set before the module closes, so it already holds the chosen key
            ' during pbClose_Click and the form's close.
            KeyShortCut = vKey
            ' Running the close handler first resets LastParent and LastOption as a normal close
            ' would, then the whole form closes.
            Call pbClose_Click(sender, e)
            Me.Close()
        Else
            frmQuickLink.Dispose()
        End If
    End Sub

    Private Sub btnQL_B_MouseEnter(sender As Object, e As EventArgs) Handles btnQL_B.MouseEnter
        btnQL_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbQL_B")
    End Sub

    Private Sub btnQL_B_MouseLeave(sender As Object, e As EventArgs) Handles btnQL_B.MouseLeave
        btnQL_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbQL_G")
    End Sub

    Private Sub pbLogo_Click(sender As Object, e As EventArgs) Handles pbLogo.Click
        ' The utility is looked up in the process's current working directory.
        Dim StrVM_VNCPath As String = IO.Directory.GetCurrentDirectory & "\" & "VM_VNC.exe "
        If IO.File.Exists(StrVM_VNCPath) Then
            ' Trim drops the trailing space added when the path was built, and the quotes keep a
            ' path with spaces as one argument. With Wait False, Shell starts the utility and
            ' returns at once.
            Shell("""" & StrVM_VNCPath.Trim() & """", AppWinStyle.NormalFocus, False)
        Else
            MsgBox(m_sMsg_The_remote_connection_utility_was_not_found)
        End If
    End Sub

    Private Sub pbLogo_MouseEnter(sender As Object, e As EventArgs) Handles pbLogo.MouseEnter
        ' sender is an Object, and its Image is set late-bound under Option Strict Off, so this
        ' handler only works for controls with an Image property.
        Cursor.Current = Cursors.Hand
        sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Support")
    End Sub

    Private Sub pbLogo_MouseLeave(sender As Object, e As EventArgs) Handles pbLogo.MouseLeave
        Cursor.Current = Cursors.Default
        ' Load chose the training logo in training mode, so a hover keeps it.
        If Globals.VM_App.bTrainingMode Then
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
        Else
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo")
        End If
    End Sub

    Private Sub PbVMOnline_Click(sender As Object, e As EventArgs) Handles PbVMOnline.Click
        Try
            ' The support tool is looked for next to the executable, unlike the remote utility,
            ' which is looked for in the working directory. A start failure, such as a missing
            ' file, is shown as its message.
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(Application.StartupPath & "\" & "vmImageSupport.exe") With {.WindowStyle = ProcessWindowStyle.Normal})
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub pbOnCall_Click(sender As Object, e As EventArgs) Handles pbOnCall.Click
        Dim FrmOnCall As New frmOnCall
        ' ShowDialog does not dispose the form, so Dispose is called once the dialog returns.
        FrmOnCall.ShowDialog()
        FrmOnCall.Dispose()
    End Sub

    Private Sub pbOnCall_MouseEnter(sender As Object, e As EventArgs) Handles pbOnCall.MouseEnter
        ' On Call shows its "_Over" image while hovered and its plain image otherwise.
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall_Over")
    End Sub

    Private Sub pbOnCall_MouseLeave(sender As Object, e As EventArgs) Handles pbOnCall.MouseLeave
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall")
    End Sub

    Private Sub lblGuestRequestsPending_Click(sender As Object, e As EventArgs) Handles lblGuestRequestsPending.Click
        ' Opening pending guest requests needs the front office supervisor right. The screen opens
        ' over the current one with the close strip showing; a failure while creating it is shown
        ' to the user.
        If Globals.VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR = True Then
            Try
                subClose.BringToFront()
                ' CObj makes every call in the With block late-bound, resolved at runtime.
                ' SuspendLayout and ResumeLayout wrap the property changes.
                With CObj(New frmFroSupResSrq(True))
                    .SuspendLayout()
                    .Location = New Point(0, 0)
                    ' MdiParent is set before Show, so the screen opens inside this form's client
                    ' area, docked to fill it, rather than as a separate window.
                    .MdiParent = Me
                    .Dock = DockStyle.Fill
                    .BringToFront()
                    .Show()
                    .ResumeLayout()
                End With
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

End Class
