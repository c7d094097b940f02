' Switches the sales and marketing MDI workspace to the screen chosen by a SAM value.
' ScreenSettings picks a child form for the option, attaches it to this form as MDI parent, docks
' it to fill the client area, brings it to the front and, for most options, records a screen name
' in Business.VM_App.sScreenName. Some options first clear the workspace with CloseMDIChildForms,
' which closes every child except frmBackground. Others reuse a cached form field when it is
' neither Nothing nor disposed, and leave other children open. Option Compare Text makes string
' comparisons here, such as the child-name check on close, ignore case.
Option Compare Text

Partial Public Class frmSalesMarket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through the shared form fields of this class and returns nothing. Options fall
    ''' into three groups. Some close all children and build a fresh form inline. Some close all
    ''' children and only assign frmNewMDI for the shared block at the end. The rest reuse a cached
    ''' field and stack over whatever is already open. A SAM value not listed in the Select only
    ''' refreshes the date label and miLastOption.
    ''' </summary>
    Private Sub ScreenSettings(ByVal intNewMDI As SAM)
        ' The label shows the accounting timestamp from Business.Utility, not the machine clock,
        ' and is refreshed on every switch, including Close and Info.
        lblSysdate.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        ' Cleared first so the trailing If only configures a form that this call assigned; without
        ' it a form from an earlier switch would be re-parented and shown again.
        frmNewMDI = Nothing
        ' Recorded before the Select runs, so it holds the requested option even when the chosen
        ' case opens nothing.
        miLastOption = intNewMDI

        Select Case intNewMDI
            Case SAM.ReportsMarketing
                ' Runs before the cached check below. Closing a modelessly shown form disposes it
                ' in Windows Forms, so if NewMarFC was open as a child it is disposed here and the
                ' IsDisposed test then builds a new instance.
                CloseMDIChildForms()
                ' The cached instance is reused only when it exists and has not been disposed; for
                ' example, a report the user already closed is disposed and is replaced by a new
                ' frmSAMRepMarArr.
                If NewMarFC Is Nothing OrElse NewMarFC.IsDisposed Then
                    NewMarFC = New frmSAMRepMarArr
                End If
                With NewMarFC
                    .MdiParent = Me
                    .AutoScale = True
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                ' Most cases write a display name into the shared VM_App.sScreenName after showing
                ' the form; Close and Info leave the previous name in place.
                Business.VM_App.sScreenName = "Marketing Forecast Report"

            Case SAM.Source
                CloseMDIChildForms()
                ' A new frmSAMSource is built on every selection; any earlier instance was already
                ' closed by CloseMDIChildForms just above.
                NewSAMSource = New frmSAMSource
                With NewSAMSource
                    .MdiParent = Me
                    .Dock = DockStyle.Fill
                    .BringToFront()
                    .Show()
                End With
                Business.VM_App.sScreenName = "Sales Source Codes"

            Case SAM.SourceListing
                ' Listing screens do not clear the workspace. A new listing form is made only when
                ' the field's current form is not visible; if it is still showing it is only
                ' brought to the front, so whatever is on it stays as it was. Visible is read
                ' without a Nothing test, so the field has to hold a form object before this
                ' option is chosen.
                If Not NewSAMSouLis.Visible Then
                    NewSAMSouLis = New frmSAMSouLis
                    With NewSAMSouLis
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                    End With
                Else
                    NewSAMSouLis.BringToFront()
                End If

                ' Set in both branches, whether the listing was rebuilt or only raised.
                Business.VM_App.sScreenName = "Sales Source Listing"

            ' Edit screens such as this one close all other children and replace the field with a
            ' fresh form each time, so nothing carries over from a previous visit.
            Case SAM.TravelAgent
                CloseMDIChildForms()
                NewSAMTraAgt = New frmSAMTraAgt
                With NewSAMTraAgt
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Travel Agent"

            Case SAM.TravelAgentListing
                ' Same visible-or-rebuild rule as the source listing, applied to NewSAMTraLis;
                ' NewSAMCitLis below follows it too.
                If Not NewSAMTraLis.Visible Then
                    NewSAMTraLis = New frmSAMTraLis
                    With NewSAMTraLis
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                    End With
                Else
                    NewSAMTraLis.BringToFront()
                End If

                Business.VM_App.sScreenName = "Travel Agent Listing"

            Case SAM.CityLedger
                CloseMDIChildForms()
                NewSAMCitLed = New frmSAMCitLed
                With NewSAMCitLed
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "City Ledger"

            Case SAM.CityLedgerListing
                If Not NewSAMCitLis.Visible Then
                    NewSAMCitLis = New frmSAMCitLis
                    With NewSAMCitLis
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                    End With
                Else
                    NewSAMCitLis.BringToFront()
                End If

                Business.VM_App.sScreenName = "City Ledger Listing"

            Case SAM.GuestProfiler
                CloseMDIChildForms()
                ' Only assigned here. MdiParent, docking and display are applied by the shared
                ' block after End Select, which runs because frmNewMDI is no longer Nothing.
                frmNewMDI = New frmSAMGuestP
                Business.VM_App.sScreenName = "Guest Profiler"

            Case SAM.MarketingGuest
                CloseMDIChildForms()
                NewSAMMarGue = New frmSAMMarGue
                With NewSAMMarGue
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Marketing Guest"

            ' Marketing source, travel and city follow the same frmNewMDI route as Guest Profiler,
            ' Import, Export, Hotel Status, Setup and Source Of Business: close everything, then
            ' let the shared block display the new form.
            Case SAM.MarketingSource
                CloseMDIChildForms()
                frmNewMDI = New frmSAMMarSou
                Business.VM_App.sScreenName = "Marketing Source"

            Case SAM.MarketingTravel
                CloseMDIChildForms()
                frmNewMDI = New frmSAMMarTra
                Business.VM_App.sScreenName = "Marketing Travel"

            Case SAM.MarketingCity
                CloseMDIChildForms()
                frmNewMDI = New frmSAMMarCit
                Business.VM_App.sScreenName = "Marketing City"

            Case SAM.Import
                CloseMDIChildForms()
                frmNewMDI = New frmSAMImport
                Business.VM_App.sScreenName = "Import"

            Case SAM.Export
                CloseMDIChildForms()
                frmNewMDI = New frmSAMExport
                Business.VM_App.sScreenName = "Export"

            Case SAM.ReportsHotelStatus
                CloseMDIChildForms()
                frmNewMDI = New frmSAMRepSta
                Business.VM_App.sScreenName = "Hotel Status Report"

            ' Both branches apply identical settings; they differ only in whether a new
            ' frmSAMRepFor is built first. There is no CloseMDIChildForms call, so this report
            ' opens on top of any existing children.
            Case SAM.ReportsForecastGroups
                If NewSAMRepFor Is Nothing OrElse NewSAMRepFor.IsDisposed Then
                    NewSAMRepFor = New frmSAMRepFor
                    With NewSAMRepFor
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                    End With
                Else
                    With NewSAMRepFor
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                    End With
                End If
                Business.VM_App.sScreenName = "Forecast Group Report"

            ' The forecast report options for source, travel, city, market, referral, reason,
            ' guest, discount and demographic share the single NewSAMRepForOthers instance and
            ' differ only by Mode. Going from the travel report to the city report reuses the same
            ' open form and just changes its Mode.
            Case SAM.ReportsForecastSource
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    ' Mode is set on every entry, not only at creation, because the instance is
                    ' shared; without this the form would keep whichever mode the previous report
                    ' option set.
                    .Mode = frmSAMRepForOthers.ExecutionMode.Source
                    ' Hidden for this mode and shown only for the demographic forecast. Because a
                    ' demographic visit leaves it visible on the shared form, every other mode has
                    ' to hide it again on entry.
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Company Report"

            Case SAM.ReportsForecastTravel
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    .Mode = frmSAMRepForOthers.ExecutionMode.Travel
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Travel Report"

            Case SAM.ReportsForecastCity
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    .Mode = frmSAMRepForOthers.ExecutionMode.City
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast City Report"

            Case SAM.ReportsForecastMarket
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    .Mode = frmSAMRepForOthers.ExecutionMode.Market
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Market Report"

            Case SAM.ReportsForecastReferal
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    .Mode = frmSAMRepForOthers.ExecutionMode.Referal
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Referral Report"

            Case SAM.ReportsForecastReason
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    .Mode = frmSAMRepForOthers.ExecutionMode.Reason
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Reason Report"

            Case SAM.ReportsForecastGuest
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    .Mode = frmSAMRepForOthers.ExecutionMode.Guest
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Guest Report"

            ' Occupancy, market mix and yield forecasts use the frmAdm report forms, each cached
            ' in its own field and flagged as a sales and marketing report.
            Case SAM.ReportsForecastFCO ' BEGIN -OCCUPANCY
                If NewAdmForOcc Is Nothing OrElse NewAdmForOcc.IsDisposed Then
                    NewAdmForOcc = New frmAdmForOcc
                End If
                With NewAdmForOcc
                    ' Set to True before the form is shown, for new and reused instances alike.
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Occupancy"
                'END -OCCUPANCY

            Case SAM.ReportsForecastMarketMix
                If NewAdmForMix Is Nothing OrElse NewAdmForMix.IsDisposed Then
                    NewAdmForMix = New frmAdmForMix
                End If
                With NewAdmForMix
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Market Mix"

            Case SAM.ReportsForecastReservationOrigination
                If NewSAMRepForOrigResType Is Nothing OrElse NewSAMRepForOrigResType.IsDisposed Then
                    NewSAMRepForOrigResType = New frmSAMRepForOrigResType
                End If
                With NewSAMRepForOrigResType
                    ' frmSAMRepForOrigResType serves both forecast and history origination, held
                    ' in two separate fields. ForecastOrHistory is True here and False in the
                    ' history case, so one open report of each kind can exist without the two
                    ' sharing a flag.
                    .ForecastOrHistory = True
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Reservation Origination"

            Case SAM.ReportsForecastYieldMgt
                If NewAdmForYie Is Nothing OrElse NewAdmForYie.IsDisposed Then
                    NewAdmForYie = New frmAdmForYie
                End If
                With NewAdmForYie
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Yield Management"

            Case SAM.ReportsForecastDiscountCode
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    ' Discount codes reuse the shared forecast form with Mode Discount, and the
                    ' demographic checkbox is hidden as in the other non-demographic modes.
                    .Mode = frmSAMRepForOthers.ExecutionMode.Discount
                    .ChkSumDemographic.Visible = False ' Setting to False
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Discount Codes"

            ' Mirrors the forecast group report: identical settings in both branches, with a new
            ' frmSAMRepHist only when the field is empty or disposed.
            Case SAM.ReportsHistoryGroups
                If NewSAMRepHis Is Nothing OrElse NewSAMRepHis.IsDisposed Then
                    NewSAMRepHis = New frmSAMRepHist
                    With NewSAMRepHis
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                    End With
                Else
                    With NewSAMRepHis
                        .MdiParent = Me
                        .StartPosition = FormStartPosition.Manual
                        .Left = 1000
                        .Top = 1000
                        .Visible = True
                        .Dock = DockStyle.Fill
                        .BringToFront()
                    End With
                End If
                Business.VM_App.sScreenName = "History Group Report"

            Case SAM.ReportsHistorySource
                If NewSAMRepHisOth Is Nothing OrElse NewSAMRepHisOth.IsDisposed Then
                    NewSAMRepHisOth = New frmSAMRepHistOth
                End If
                With NewSAMRepHisOth
                    ' History reports for source, travel, city, market, referral, reason and
                    ' discount share NewSAMRepHisOth and are told apart only by Mode, set on every
                    ' entry for the same reason as the forecast form. Unlike frmSAMRepForOthers,
                    ' no ChkSumDemographic setting is made.
                    .Mode = frmSAMRepHistOth.ExecutionMode.Source
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Source Report"

            Case SAM.ReportsHistoryTravel
                If NewSAMRepHisOth Is Nothing OrElse NewSAMRepHisOth.IsDisposed Then
                    NewSAMRepHisOth = New frmSAMRepHistOth
                End If
                With NewSAMRepHisOth
                    .Mode = frmSAMRepHistOth.ExecutionMode.Travel
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Travel Report"

            Case SAM.ReportsHistoryCity
                If NewSAMRepHisOth Is Nothing OrElse NewSAMRepHisOth.IsDisposed Then
                    NewSAMRepHisOth = New frmSAMRepHistOth
                End If
                With NewSAMRepHisOth
                    .Mode = frmSAMRepHistOth.ExecutionMode.City
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History City Report"

            Case SAM.ReportsHistoryMarket
                If NewSAMRepHisOth Is Nothing OrElse NewSAMRepHisOth.IsDisposed Then
                    NewSAMRepHisOth = New frmSAMRepHistOth
                End If
                With NewSAMRepHisOth
                    .Mode = frmSAMRepHistOth.ExecutionMode.Market
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Market Report"

            Case SAM.ReportsHistoryReferal
                If NewSAMRepHisOth Is Nothing OrElse NewSAMRepHisOth.IsDisposed Then
                    NewSAMRepHisOth = New frmSAMRepHistOth
                End If
                With NewSAMRepHisOth
                    .Mode = frmSAMRepHistOth.ExecutionMode.Referal
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Referal Report"

            Case SAM.ReportsHistoryReason
                If NewSAMRepHisOth Is Nothing OrElse NewSAMRepHisOth.IsDisposed Then
                    NewSAMRepHisOth = New frmSAMRepHistOth
                End If
                With NewSAMRepHisOth
                    .Mode = frmSAMRepHistOth.ExecutionMode.Reason
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Reason Report"

            ' Room type and yield history use frmAdmRepRmPop and frmAdmRepYie with the
            ' SalesAndMarketingReport flag, each cached in its own field.
            Case SAM.ReportsHistoryRoomType
                If NewAdmRepRmPop Is Nothing OrElse NewAdmRepRmPop.IsDisposed Then
                    NewAdmRepRmPop = New frmAdmRepRmPop
                End If
                With NewAdmRepRmPop
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History RoomType Report"

            Case SAM.ReportsHistoryYieldMgt
                If NewAdmRepYie Is Nothing OrElse NewAdmRepYie.IsDisposed Then
                    NewAdmRepYie = New frmAdmRepYie
                End If
                With NewAdmRepYie
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Yield Mgt Report"

            Case SAM.ReportsHistoryDiscount
                If NewSAMRepHisOth Is Nothing OrElse NewSAMRepHisOth.IsDisposed Then
                    NewSAMRepHisOth = New frmSAMRepHistOth
                End If
                With NewSAMRepHisOth
                    .Mode = frmSAMRepHistOth.ExecutionMode.Discount
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Discount Report"

            Case SAM.ReportsHistoryReservationOrigination
                If NewSAMRepHisOrigResType Is Nothing OrElse NewSAMRepHisOrigResType.IsDisposed Then
                    ' Same form class as the forecast origination case, but kept in the separate
                    ' field NewSAMRepHisOrigResType so it never overwrites the forecast instance.
                    NewSAMRepHisOrigResType = New frmSAMRepForOrigResType
                End If
                With NewSAMRepHisOrigResType
                    .ForecastOrHistory = False
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Reservation Origination"

            Case SAM.Setup
                CloseMDIChildForms()
                frmNewMDI = New frmSAMSetup
                Business.VM_App.sScreenName = "SAM Setup"

            ' Close first clears the children, leaving frmBackground open, and then tests the name
            ' of the active child.
            Case SAM.Close
                CloseMDIChildForms()
                ' Under Option Compare Text this <> test ignores case, so a child named
                ' frmSAMSetup matches and keeps this form open. Any other name closes this form
                ' and shows NewMain again.
                If ActiveMdiChild.Name <> "frmSAMsetup" Then
                    Me.Close()
                    NewMain.Show()
                End If

            ' Info opens over the current children without closing them and leaves sScreenName
            ' unchanged; a new frmInfo is created on each selection.
            Case SAM.Info
                frmInfo = New frmInfo
                With frmInfo
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With

            Case SAM.ReportsDemographicForecast
                If NewSAMRepForOthers Is Nothing OrElse NewSAMRepForOthers.IsDisposed Then
                    NewSAMRepForOthers = New frmSAMRepForOthers
                End If
                With NewSAMRepForOthers
                    .Mode = frmSAMRepForOthers.ExecutionMode.Demographic
                    ' The only report option that shows ChkSumDemographic; the other forecast
                    ' modes hide it again when they reuse the form.
                    .ChkSumDemographic.Visible = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "Forecast Demographic Analysis Report"

            ' Demographic history has its own form and field rather than sharing NewSAMRepHisOth,
            ' and it is set to history with ForecastOrHistory False plus the sales and marketing
            ' flag.
            Case SAM.ReportsDemographicHistory
                If NewSAMRepHisDemographic Is Nothing OrElse NewSAMRepHisDemographic.IsDisposed Then
                    NewSAMRepHisDemographic = New frmSAMRepHisDemographic
                End If
                With NewSAMRepHisDemographic
                    .ForecastOrHistory = False
                    .SalesAndMarketingReport = True
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
                Business.VM_App.sScreenName = "History Demographic Analysis Report"

            Case SAM.SourceOfBusiness
                CloseMDIChildForms()
                frmNewMDI = New frmRepSourceOfBusiness
                Business.VM_App.sScreenName = "Source Of Business Report"

        End Select

        ' Shared setup for every case that only assigned frmNewMDI. It attaches the form to this
        ' MDI parent, places it manually, shows it, docks it to fill the client area and raises it
        ' above the background form.
        If frmNewMDI IsNot Nothing Then
            With frmNewMDI
                .MdiParent = Me
                .StartPosition = FormStartPosition.Manual
                .Left = 1000
                .Top = 1000
                .Visible = True
                .Dock = DockStyle.Fill
                .BringToFront()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Empties the workspace before a screen that should stand alone. frmBackground is left open so
    ''' the MDI area keeps its backdrop. Every other child gets Close, which also disposes a
    ''' modeless child, and that is why cached fields are checked with IsDisposed before reuse.
    ''' </summary>
    Private Sub CloseMDIChildForms()
        'Closes the MDI Child forms
        Dim ChildForm As Form
        ' MdiChildren returns an array, so closing forms inside the loop does not disturb the
        ' iteration.
        For Each ChildForm In Me.MdiChildren
            ' A reference comparison: only the exact frmBackground instance is kept, not other
            ' forms of the same type.
            If ChildForm IsNot Me.frmBackground Then
                ChildForm.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hides the import, marketing and reports frames together so no sub-menu panel stays open; it
    ''' leaves every child form untouched.
    ''' </summary>
    Private Sub HideSubMenu()
        fraSAMImport.Visible = False
        fraSAMMarket.Visible = False
        fraSAMReports.Visible = False
    End Sub
End Class
