' Switches the front-office workspace to the screen named by a FrontOffice value, and keeps the
' menu panels and status bar in step with it. ScreenSettings first closes the open child forms. If
' that throws, it shows the error and leaves the current screen in place. Otherwise it picks the
' child form to show: some screens reuse a cached instance field unless it is Nothing or disposed,
' and others get a new instance on every call. It also picks a main panel, a sub panel and
' status-bar text, then docks and shows the form as an MDI child. Many form-level fields, such as
' mintLastMDIChild, mintCurrentMDIChild, mbRefreshReport, mbFlagForGroRoo and miResWaitListID, are
' read and written here and carry state from one screen switch to the next. Option Compare Text
' makes string comparisons in this file case-insensitive, including the child-form name check in
' the error path.
Option Compare Text

#Region " Imports "

Imports C1.Win.C1FlexGrid
Imports BelroVan.Base
Imports BelroVan.Shared.Data
Imports BelroVan.Shared.Data.Models
Imports BelroVan.Container
Imports BelroVan.Common.Lib
Imports BelroVan.Data

Imports BelroVan.Business
Imports BelroVan.Shared.Services
Imports BelroVan.Shared.Contracts
Imports BelroVan.Data.Services.Exceptions
Imports BelroVan.Shared.Infrastructure
Imports System.Web

#End Region

Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form

#Region " Navigational Subroutines ( ScreenSettings )"

    'Desc:  Specific actions performed on the LOAD of every MDI Child Form.
    Private Sub ScreenSettings(ByVal intNewMDI As FrontOffice)
        ' The top menu panel and the sub-button panel to bring forward. As reference-type locals
        ' they start as Nothing, and any path that assigns neither, such as the group history
        ' report with no group chosen, leaves both panels as they are.
        Dim pnlMain As Panel
        Dim pnlSub As Panel
        ' Set when closing the old child forms fails. The Finally block tests it and skips the
        ' whole screen switch in that case, so the previous screen stays current.
        Dim bError As Boolean

        bError = False
        ' Layout is suspended for the whole switch, so the panel and child-form changes are laid
        ' out once when ResumeLayout runs after the Try block.
        Me.SuspendLayout()

        ' This must run before the Select. The Availability and ResBook cases read lblSysdate.Text
        ' back as a begin date.
        lblSysdate.Text = (Utility.AccountingTimeStamp().ToShortDateString)

        ' Closing the existing children is the one step that can abort the switch. Its exception
        ' is caught here rather than passed to the caller.
        Try
            ' Close any active child forms (except this new one to be opened).
            CloseMDIChildForms()
        Catch ex As Exception
            ' Marking the error here makes the Finally block fall through without choosing,
            ' showing or recording any new screen.
            bError = True
            ' When the cashier detail form is the active child, the user is put back on it: its
            ' sub panel is raised and focus goes to its cancel button. Option Compare Text makes
            ' this name match case-insensitive.
            If ActiveMdiChild.Name = "frmFroCasDet" Then
                subCasDet.BringToFront()
                frmCasDet.btnCancel.Focus()
            End If
            ' The exception text is shown after focus has been restored to the cashier detail
            ' screen, if that screen was active.
            MsgBox(ex.Message)
        Finally
            ' Finally runs both on success and after the Catch, so this check is what confines the
            ' switch to the success path.
            If Not bError Then
                ' Records the screen being left before mintCurrentMDIChild is overwritten after
                ' Show. The group room-list and label report cases overwrite this value again with
                ' GroupRoom.
                mintLastMDIChild = mintCurrentMDIChild
                ' Each case sets frmNewMDI, pnlMain and pnlSub, and most set StatusBarPanel2.Text.
                ' A cached form is recreated only when its field is Nothing or disposed, so a
                ' reused instance keeps its state between visits.
                Select Case intNewMDI
                    Case FrontOffice.Reservation
                        pnlMain = mnuRes
                        ' bNewRes decides between a new reservation, which gets Mode 0 and the
                        ' SubRes panel, and an existing one, which gets Mode 1 and the SubResSea
                        ' panel.
                        If bNewRes Then
                            pnlSub = SubRes

                            ' NewMDIRes serves the Reservation, Deposit, Activities, History and
                            ' ModDetail screens, and only its Mode tells them apart (0 or 1, then
                            ' 3, 4, 5 and 6). It is used without a Nothing check, so it has to be
                            ' assigned before any of these cases runs.
                            NewMDIRes.Mode = 0

                            'Check if user clicked "Confirm" on Waitlist tab. If yes, pass the wait list id
                            If miResWaitListID > 0 Then
                                NewMDIRes.ResWaitListID = miResWaitListID
                            End If

                            StatusBarPanel2.Text = " " & m_sMsg_NEW_RESERVATION & " " & m_sMsg_RESERVATION
                        Else
                            pnlSub = SubResSea
                            NewMDIRes.Mode = 1
                            StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_RESERVATION
                        End If
                        ' frmNewMDI is assigned before SetResMode is called, in case that routine
                        ' reads the current child.
                        frmNewMDI = NewMDIRes

                        SetResMode()
                    Case FrontOffice.GuestAccount
                        ' The guest account screen gets a fresh instance on every visit, stored
                        ' both in frmResGue and as the child to show.
                        frmResGue = New frmFroResGue()
                        frmNewMDI = frmResGue
                        pnlMain = mnuRes
                        pnlSub = SubResSea
                        StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_ACCOUNT
                    Case FrontOffice.ResRoomMember 'Guest Room Members Tab
                        frmResRoomMembers = New frmFroRoomMembers()
                        ' The room id is set before the form is shown, so the form has it when it
                        ' loads.
                        frmResRoomMembers.iRoomNumber = miRoomID
                        frmNewMDI = frmResRoomMembers
                        pnlMain = mnuRes
                        pnlSub = SubResSea
                        StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_ROOMMEMBER
                    Case FrontOffice.Rate
                        ' Constructor arguments are used only when the rate form is first created.
                        ' The With block below copies the same values onto it anyway, so a reused
                        ' instance also shows the current dates, room type, person count and room.
                        If NewMDIResRat Is Nothing OrElse NewMDIResRat.IsDisposed = True Then
                            NewMDIResRat = New frmFroResRat(" Available Rates", mdBeginDate, mdEndDate, miRoomTypeID, miPerson, miRoomID)
                        End If
                        With NewMDIResRat
                            .mdBeginDate = mdBeginDate
                            .mdEndDate = mdEndDate
                            .miRoomTypeID = miRoomTypeID
                            ' msRoomType is not a constructor argument, so this assignment is the
                            ' only way it reaches the rate form.
                            .msRoomType = msRoomType

                            .miPerson = miPerson
                            .miRoomID = miRoomID
                            ' RefreshGrid runs after every property is set, so the grid is built
                            ' from the current search values rather than the ones from the last
                            ' visit.
                            .RefreshGrid()
                        End With
                        frmNewMDI = NewMDIResRat
                        ' btnSubClose and btnSubCancel sit on the subClose panel, and each case
                        ' that uses subClose and sets them shows one and hides the other. Cases
                        ' that use subClose without setting them keep the visibility left by the
                        ' previous screen.
                        btnSubClose.Visible = True
                        btnSubCancel.Visible = False
                        pnlMain = mnuRes
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_RATES
                        ' PreviousReservationChild takes the value of mPrevRateScreen when the
                        ' rate screen opens.
                        PreviousReservationChild = mPrevRateScreen
                    Case FrontOffice.Deposit
                        frmNewMDI = NewMDIRes
                        pnlMain = mnuRes
                        pnlSub = SubResSea
                        NewMDIRes.Mode = 3
                        StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_DEPOSITS
                    Case FrontOffice.Activities
                        frmNewMDI = NewMDIRes
                        pnlMain = mnuRes
                        pnlSub = SubResSea
                        NewMDIRes.Mode = 4
                        StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_ACTIVITIES
                    Case FrontOffice.History
                        frmNewMDI = NewMDIRes
                        pnlMain = mnuRes
                        If bNewRes Then
                            pnlSub = SubRes
                        Else
                            pnlSub = SubResSea
                        End If
                        NewMDIRes.Mode = 5
                        StatusBarPanel2.Text = m_sMsg_GUEST & "  -  " & m_sMsg_HISTORY
                    Case FrontOffice.ModDetail
                        frmNewMDI = NewMDIRes
                        pnlMain = mnuRes
                        pnlSub = SubResSea
                        NewMDIRes.Mode = 6
                        StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_MOD_DETAIL
                    Case FrontOffice.Search
                        ' The search form is reused across visits, but GetSearchResult runs on
                        ' every visit, so its results are reloaded each time the screen opens.
                        If NewMDISea Is Nothing OrElse NewMDISea.IsDisposed = True Then
                            NewMDISea = New frmFroResResSea()
                        End If
                        NewMDISea.GetSearchResult()
                        frmNewMDI = NewMDISea
                        btnSubClose.Visible = True
                        btnSubCancel.Visible = False
                        pnlMain = mnuRes
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_RESERVATION & " - " & m_sMsg_SEARCH
                    Case FrontOffice.Availability
                        If NewMDIAva Is Nothing OrElse NewMDIAva.IsDisposed = True Then
                            NewMDIAva = New frmFroResResAva
                        End If
                        ' The date label is rewritten with the date part only, just before the
                        ' begin-date rule below may read it as text.
                        lblSysdate.Text = Utility.AccountingTimeStamp().Date.ToShortDateString()

                        With NewMDIAva
                            ' The begin date stays at mdBeginDate when coming from a reservation
                            ' with a loaded id (gResID > 0), from a group with an allocation id
                            ' above zero, or from Availability itself. Any other origin starts at
                            ' the accounting date. Example: miCurrentFOMode = Group with
                            ' allocation id 0 gives the accounting date. AndAlso keeps NewMDIGro
                            ' from being read unless the mode is Group.
                            If (miCurrentFOMode = FrontOffice.Reservation AndAlso gResID > 0) OrElse _
                                (miCurrentFOMode = FrontOffice.Group AndAlso NewMDIGro.miGroupAllocationID > 0) OrElse _
                                 (miCurrentFOMode = FrontOffice.Availability) Then

                                .BeginDate = mdBeginDate
                            Else
                                .BeginDate = lblSysdate.Text
                            End If

                            ' Mode receives the screen the user came from, held in
                            ' miCurrentFOMode, not the Availability value.
                            .Mode = miCurrentFOMode
                            ' The read-only flag is set through the type name frmFroResResAva, not
                            ' through the NewMDIAva instance used by the other lines of this
                            ' block.
                            frmFroResResAva.ReadOnlyMode = mbReadOnly
                            ' The grid is refreshed only after BeginDate and Mode are set, so it
                            ' reflects both.
                            .RefreshGrid()
                        End With

                        frmNewMDI = NewMDIAva
                        btnSubCancel.Visible = True
                        btnSubClose.Visible = False
                        pnlMain = mnuRes
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_ROOM & " " & m_sMsg_AVAILABILITY

                        ' The read-only flag is carried in mbFlagForGroRoo. The Group case passes
                        ' it to NewMDIGro.mbRetainScreenData when opening a new allocation and
                        ' then clears it.
                        mbFlagForGroRoo = mbReadOnly
                    Case FrontOffice.ResBook
                        If NewMDIBoo Is Nothing OrElse NewMDIBoo.IsDisposed = True Then
                            NewMDIBoo = New frmFroResBook
                        End If
                        lblSysdate.Text = Utility.AccountingTimeStamp().Date.ToShortDateString()
                        ' The same begin-date rule as Availability is applied, but this form gets
                        ' no Mode and no RefreshGrid call here.
                        With NewMDIBoo
                            If (miCurrentFOMode = FrontOffice.Reservation AndAlso gResID > 0) OrElse _
                                (miCurrentFOMode = FrontOffice.Group AndAlso NewMDIGro.miGroupAllocationID > 0) OrElse _
                                 (miCurrentFOMode = FrontOffice.Availability) Then
                                .BeginDate = mdBeginDate
                            Else
                                .BeginDate = lblSysdate.Text
                            End If

                        End With
                        frmNewMDI = NewMDIBoo
                        btnSubCancel.Visible = True
                        btnSubClose.Visible = False
                        pnlMain = mnuRes
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_ROOM & " " & m_sMsg_AVAILABILITY

                        ' As with Availability, the read-only state is stored for the next new
                        ' group allocation.
                        mbFlagForGroRoo = mbReadOnly
                    Case FrontOffice.RoomChart
                        If NewMDIRoo Is Nothing OrElse NewMDIRoo.IsDisposed = True Then
                            NewMDIRoo = New frmFroResResRoo
                        End If

                        With NewMDIRoo
                            ' With a reservation loaded, the chart starts at the reservation's
                            ' begin date and is pointed at its room type through
                            ' RoomChart_From_RES.
                            If gResID > 0 Then
                                .BeginDate = mdBeginDate
                                .TypeRoomID = miRoomTypeID
                                .RoomChart_From_RES(miRoomTypeID)
                            ElseIf gdatRoomChartBegin = Nothing Then
                                gdatRoomChartBegin = Utility.AccountingTimeStamp.Date
                                .BeginDate = gdatRoomChartBegin
                            Else
                                .BeginDate = gdatRoomChartBegin
                            End If
                            ' The chart's read-only state is refreshed on every visit, including
                            ' when the instance is reused.
                            .ReadOnlyMode = mbReadOnly
                        End With
                        btnSubClose.Visible = True
                        btnSubCancel.Visible = False
                        frmNewMDI = NewMDIRoo
                        pnlMain = mnuRes
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_ROOM & " " & m_sMsg_CHART
                    Case FrontOffice.WaitList
                        If NewMDIWait Is Nothing OrElse NewMDIWait.IsDisposed = True Then
                            NewMDIWait = New frmFroResResWai
                        End If
                        ' The wait-list form is attached, docked and shown inside the case. The
                        ' common block after the Select then repeats the same steps on the same
                        ' instance.
                        With NewMDIWait
                            .MdiParent = Me
                            .BringToFront()
                            .Dock = DockStyle.Fill
                            .Show()
                        End With
                        frmNewMDI = NewMDIWait
                        pnlMain = mnuRes
                        pnlSub = SubResWai
                        StatusBarPanel2.Text = m_sMsg_WAIT_LIST
                        ' WaitList sets miWaitListFormMode to 10 and GroHotList sets it to 18,
                        ' while both use the SubResWai panel. Regrets also uses that panel and
                        ' leaves the value unchanged.
                        miWaitListFormMode = 10

                    Case FrontOffice.Regrets
                        ' Regrets gets a new form on every visit, and no field keeps a reference
                        ' to it.
                        frmNewMDI = New frmFroResResReg
                        pnlMain = mnuRes
                        pnlSub = SubResWai
                        StatusBarPanel2.Text = m_sMsg_GUEST & " - " & m_sMsg_REGRETS
                    Case FrontOffice.Group

                        ' NewMDIGro is used without a Nothing check, and mbNewResGro decides the
                        ' mode. A new allocation gets Mode 0 and the SubGro panel. An existing one
                        ' gets Mode 1 and the subGroup panel.
                        If NewMDIGro.mbNewResGro Then
                            pnlSub = SubGro
                            ' The retained-screen flag set by the Availability or ResBook cases is
                            ' handed over, then cleared below, so it affects a single entry into a
                            ' new allocation.
                            NewMDIGro.mbRetainScreenData = mbFlagForGroRoo '2.4.32
                            NewMDIGro.Mode = 0
                            StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_NEW & " " & m_sMsg_ALLOCATION
                            mbFlagForGroRoo = False
                        Else
                            pnlSub = subGroup
                            NewMDIGro.Mode = 1
                            StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ALLOCATION
                        End If
                        frmNewMDI = NewMDIGro
                        pnlMain = mnuGro

                        ' Both mode routines run after frmNewMDI and the panels are chosen but
                        ' before the form is shown. The guarantee-status routine is passed True.
                        SetGroResMode()
                        SetGroGuaranteeStatusMode(True)

                    Case FrontOffice.GroSearch
                        If NewMDIGroSea Is Nothing OrElse NewMDIGroSea.IsDisposed = True Then
                            NewMDIGroSea = New frmFroGroSea
                        End If
                        ' Like the reservation search, the group search reloads its results on
                        ' every visit, even for a reused instance.
                        NewMDIGroSea.GetSearchResult()
                        frmNewMDI = NewMDIGroSea
                        pnlMain = mnuGro
                        btnSubClose.Visible = True
                        btnSubCancel.Visible = False
                        pnlSub = subClose

                    Case FrontOffice.GroHotList
                        ' The hot list gets the current allocation id only when it is above zero.
                        ' Otherwise it is built with the parameterless constructor.
                        If NewMDIGro.miGroupAllocationID > 0 Then
                            frmNewMDI = New frmFroGroGroHot(NewMDIGro.miGroupAllocationID)
                        Else
                            frmNewMDI = New frmFroGroGroHot()
                        End If
                        pnlMain = mnuGro
                        pnlSub = SubResWai
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_HOTLIST
                        miWaitListFormMode = 18
                    Case FrontOffice.GroupAccount
                        frmNewMDI = New frmFroGroAcc
                        pnlMain = mnuGro
                        pnlSub = subGroup
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ACCOUNT
                    Case FrontOffice.GroupActivities
                        frmNewMDI = NewMDIGro
                        pnlMain = mnuGro
                        pnlSub = subGroup
                        NewMDIGro.Mode = 6
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ACTIVITIES
                    Case FrontOffice.GroupRoom
                        ' GroupRoom, GroCheckIn and GroCancel each build a new frmFroGroRoo for
                        ' the current allocation, passing 0, 1 or 2 as the second argument. Each
                        ' visit replaces the instance held in NewMDIGroRoo.
                        NewMDIGroRoo = New frmFroGroRoo(NewMDIGro.miGroupAllocationID, 0)
                        '3.1.08
                        frmNewMDI = NewMDIGroRoo
                        pnlMain = mnuGro
                        pnlSub = subGroup
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ROOM & " " & m_sMsg_ALLOCATION
                    Case FrontOffice.GroCheckIn
                        NewMDIGroRoo = New frmFroGroRoo(NewMDIGro.miGroupAllocationID, 1)
                        '3.1.08
                        frmNewMDI = NewMDIGroRoo

                        pnlMain = mnuGro
                        pnlSub = subGroup
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ROOM & " " & m_sMsg_CHECKIN
                    Case FrontOffice.GroCancel
                        NewMDIGroRoo = New frmFroGroRoo(NewMDIGro.miGroupAllocationID, 2)
                        '3.1.08
                        frmNewMDI = NewMDIGroRoo
                        pnlMain = mnuGro
                        pnlSub = subGroup
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ROOM & " " & m_sMsg_CANCEL & " "
                    Case FrontOffice.GroupPickUps
                        ' The pick-up form is built fresh for the current allocation id and uses
                        ' the subClose panel.
                        frmNewMDI = New frmFroGroPic(NewMDIGro.miGroupAllocationID)
                        pnlMain = mnuGro
                        pnlSub = subClose
                    Case FrontOffice.GroupDeposit
                        frmNewMDI = NewMDIGro
                        pnlMain = mnuGro
                        pnlSub = subGroup
                        ' NewMDIGro also serves the group deposit screen (Mode 4), the group
                        ' mod-detail screen (Mode 5) and the group activities screen (Mode 6),
                        ' alongside Modes 0 and 1 above.
                        NewMDIGro.Mode = 4
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ALLOCATION
                    Case FrontOffice.GroupModDetail
                        frmNewMDI = NewMDIGro
                        pnlMain = mnuGro
                        pnlSub = subGroup
                        NewMDIGro.Mode = 5
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_MOD_DETAIL
                    Case FrontOffice.GroRepRoomList
                        If frmRepGroRoo Is Nothing OrElse frmRepGroRoo.IsDisposed = True Then
                            frmRepGroRoo = New frmFroRepGroRoo
                        End If
                        ' Here the refresh flag is set to True whether the report form was just
                        ' created or reused.
                        mbRefreshReport = True
                        pnlMain = mnuGro
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_ROOM & " " & m_sMsg_LIST
                        frmNewMDI = frmRepGroRoo
                        ' This replaces the value saved at the top of the switch, so the recorded
                        ' previous screen becomes GroupRoom rather than the one actually left.
                        mintLastMDIChild = FrontOffice.GroupRoom
                    Case FrontOffice.GroRepRoomListLabel
                        If frmRepGroRooLabel Is Nothing OrElse frmRepGroRooLabel.IsDisposed = True Then
                            frmRepGroRooLabel = New frmFroRepGroRooLabel
                        End If
                        mbRefreshReport = True
                        pnlMain = mnuGro
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_PRINT_LABELS
                        frmNewMDI = frmRepGroRooLabel
                        mintLastMDIChild = FrontOffice.GroupRoom
                    Case FrontOffice.GroRepForecast
                        ' Many report cases follow this pattern: a newly created instance gets
                        ' mbRefreshReport = False, and a reused instance gets True.
                        If frmSAMRepFor Is Nothing OrElse frmSAMRepFor.IsDisposed = True Then
                            frmSAMRepFor = New frmSAMRepFor
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True

                        End If
                        pnlMain = mnuGro
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_FORECAST
                        With frmSAMRepFor
                            ' The forecast window runs from ArrDateIni to 13 days after it.
                            ' Example: day D gives D through D+13, fourteen days counted
                            ' inclusively. The group id is passed along with the dates.
                            .txtResArrival1.Text = ArrDateIni.ToShortDateString
                            .txtResArrival2.Text = ArrDateIni.AddDays(13).ToShortDateString
                            .GroID = iGroID
                        End With
                        frmNewMDI = frmSAMRepFor
                        ' The wait cursor lasts while the form is loaded below, and WinForms
                        ' reverts Cursor.Current once control returns to the message loop.
                        Cursor.Current = Cursors.WaitCursor

                    Case FrontOffice.GroReportsHistory
                        ' The history report opens only for a chosen group (iGroID > 0). Otherwise
                        ' the warning is shown and pnlMain and pnlSub stay Nothing, so neither
                        ' panel is raised.
                        If iGroID > 0 Then
                            If frmSAMRepHist Is Nothing OrElse frmSAMRepHist.IsDisposed = True Then
                                frmSAMRepHist = New frmSAMRepHist()
                                mbRefreshReport = False
                            Else
                                mbRefreshReport = True
                            End If
                            pnlMain = mnuGro
                            pnlSub = subClose
                            StatusBarPanel2.Text = m_sMsg_GROUP & " - " & m_sMsg_HISTORY

                            With frmSAMRepHist
                                ' The history window mirrors the forecast window but looks
                                ' backwards. Example: day D gives D-13 through D.
                                .txtResArrival1.Text = ArrDateIni.AddDays(-13).ToShortDateString
                                .txtResArrival2.Text = ArrDateIni.ToShortDateString
                                .GroID = iGroID
                            End With
                            frmNewMDI = frmSAMRepHist
                        Else
                            ' Display warning if no group selected
                            MsgBox(m_sMsg_Please_select_a_group_on_Group_Tab)

                        End If

                        Cursor.Current = Cursors.WaitCursor

                    Case FrontOffice.Cashiering
                        ' Each cashier tab builds a new form on every visit. The picture box for
                        ' the opened tab is disabled and the other two enabled, and
                        ' LastCashieringTab records the tab.
                        frmCasGue = New frmFroCasGue()
                        frmNewMDI = frmCasGue
                        pnlMain = mnuCas
                        pnlSub = SubCas
                        StatusBarPanel2.Text = m_sMsg_CASHIERING & " - " & m_sMsg_GUEST
                        picCasGue.Enabled = False
                        picCasGro.Enabled = True
                        picCasHou.Enabled = True
                        LastCashieringTab = FrontOffice.Cashiering
                    Case FrontOffice.CashGroup
                        frmCasGro = New frmFroCasGro()
                        frmNewMDI = frmCasGro
                        pnlMain = mnuCas
                        pnlSub = SubCas
                        StatusBarPanel2.Text = m_sMsg_CASHIERING & " - " & m_sMsg_GROUP
                        picCasGue.Enabled = True
                        picCasGro.Enabled = False
                        picCasHou.Enabled = True
                        LastCashieringTab = FrontOffice.CashGroup
                    Case FrontOffice.CashHouse
                        frmCasHou = New frmFroCasHou()
                        frmNewMDI = frmCasHou
                        pnlMain = mnuCas
                        pnlSub = SubCas
                        StatusBarPanel2.Text = m_sMsg_CASHIERING & " - " & m_sMsg_HOUSE_ACCOUNT
                        picCasGue.Enabled = True
                        picCasGro.Enabled = True
                        picCasHou.Enabled = False
                        ' Only the house-account tab sets the cashier detail buttons. Void, split
                        ' and preview are shown, while redeem, post and check-out are hidden.
                        btnCasDetVoid.Visible = True
                        btnCasDetSplit.Visible = True
                        btnCasDetRedeem.Visible = False
                        btnCasDetPost.Visible = False
                        btnCasDetPreview.Visible = True
                        btnCasDetCheckOut.Visible = False
                        LastCashieringTab = FrontOffice.CashHouse
                    Case FrontOffice.CashSearch
                        If frmCasSea Is Nothing OrElse frmCasSea.IsDisposed = True Then
                            frmCasSea = New frmFroCasSea()
                        End If
                        ' Select Case False takes the first Case whose expression is False. The
                        ' disabled picture box marks the current cashier tab: a disabled guest tab
                        ' gives Guest mode and a disabled group tab gives Group mode. Example:
                        ' after CashGroup, picCasGue is enabled and picCasGro disabled, so Group
                        ' is chosen. With neither disabled, Mode is left as it was.
                        Select Case False
                            Case picCasGue.Enabled
                                frmCasSea.Mode = frmFroCasSea.SearchMode.Guest
                            Case picCasGro.Enabled
                                frmCasSea.Mode = frmFroCasSea.SearchMode.Group
                        End Select
                        frmNewMDI = frmCasSea
                        pnlMain = mnuCas
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_CASHIERING & " - " & m_sMsg_RETRIEVE_OLD_FOLIO

                    Case FrontOffice.PBX
                        ' The PBX guest screen is built new on every visit. Its requested
                        ' reservation id is set after Show, in the common block below.
                        frmNewMDI = New frmFroPBXGue()
                        pnlMain = mnuPBX
                        pnlSub = SubInfo
                        StatusBarPanel2.Text = m_sMsg_PBX

                    Case FrontOffice.PBXGroup
                        ' The PBX group, arrival and departure screens share NewMDIPBX and differ
                        ' only by Mode 1, 2 or 3. InitialLoad is True only when the instance has
                        ' just been created.
                        If NewMDIPBX Is Nothing OrElse NewMDIPBX.IsDisposed = True Then
                            NewMDIPBX = New frmFroPBXArr
                            NewMDIPBX.InitialLoad = True
                        Else
                            NewMDIPBX.InitialLoad = False
                        End If

                        NewMDIPBX.Mode = 1
                        frmNewMDI = NewMDIPBX
                        pnlMain = mnuPBX
                        pnlSub = SubInfo
                        StatusBarPanel2.Text = m_sMsg_PBX_Group
                    Case FrontOffice.PBXArrival
                        If NewMDIPBX Is Nothing OrElse NewMDIPBX.IsDisposed = True Then
                            NewMDIPBX = New frmFroPBXArr
                            NewMDIPBX.InitialLoad = True
                        Else
                            NewMDIPBX.InitialLoad = False
                        End If
                        NewMDIPBX.Mode = 2
                        frmNewMDI = NewMDIPBX
                        pnlMain = mnuPBX
                        pnlSub = SubInfo
                        StatusBarPanel2.Text = m_sMsg_PBX_Arrival
                    Case FrontOffice.PBXDeparture
                        If NewMDIPBX Is Nothing OrElse NewMDIPBX.IsDisposed = True Then
                            NewMDIPBX = New frmFroPBXArr
                            NewMDIPBX.InitialLoad = True
                        Else
                            NewMDIPBX.InitialLoad = False
                        End If
                        NewMDIPBX.Mode = 3
                        frmNewMDI = NewMDIPBX
                        pnlMain = mnuPBX
                        pnlSub = SubInfo
                        StatusBarPanel2.Text = m_sMsg_PBX_Departure
                    Case FrontOffice.RoomRack
                        ' A reused room rack gets mbRefreshReport = True. The common block then
                        ' calls its refresh handler after Show and clears the flag. A new instance
                        ' leaves the flag untouched.
                        If frmRooRoo Is Nothing OrElse frmRooRoo.IsDisposed = True Then
                            frmRooRoo = New frmFroRooRoo
                        Else
                            mbRefreshReport = True
                        End If
                        frmNewMDI = frmRooRoo
                        pnlMain = mnuRoo
                        pnlSub = SubEmpty
                        StatusBarPanel2.Text = m_sMsg_ROOM_RACK & " "
                        Cursor.Current = Cursors.WaitCursor
                    Case FrontOffice.SupResPre
                        ' The wait cursor is set before the preferences form is constructed, so it
                        ' shows during construction.
                        Cursor.Current = Cursors.WaitCursor
                        'Reservation Supervisor Preferences Screen
                        frmNewMDI = New frmFroSupResPre
                        pnlMain = mnuSup
                        pnlSub = SubSup
                        ' Only this supervisor case calls ResetSupervisorTabs, passing
                        ' picSupRes_G.
                        ResetSupervisorTabs(picSupRes_G)
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_RES_MANAGEMENT
                    Case FrontOffice.SupGueReq
                        'Reservation Supervisor Request Screen
                        frmNewMDI = New frmFroSupResSrq(True)
                        pnlMain = mnuSup
                        pnlSub = SubSup
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_GUEST_REQUEST
                    Case FrontOffice.SupResSpe
                        frmNewMDI = New frmFroSupResSrq(False)
                        pnlMain = mnuSup
                        pnlSub = SubSup
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_SPECIAL_REQUEST
                    Case FrontOffice.SupResNon
                        'Reservation Supervisor NGA Reservation
                        frmNewMDI = New frmFroSupResNgt
                        pnlMain = mnuSup
                        pnlSub = SubSup
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_NON_GTD_RESERVATION
                    Case FrontOffice.SupResHot
                        frmNewMDI = New frmFroSupResSta
                        pnlMain = mnuSup
                        pnlSub = SubSup
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_HOTEL_STATUS
                    Case FrontOffice.SupResLos
                        frmNewMDI = New frmFroSupResLos
                        pnlMain = mnuSup
                        pnlSub = SubSup
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_LOSS_OF_BUSINESS
                    Case FrontOffice.SupResRea
                        frmNewMDI = New frmFroSupResRea
                        pnlMain = mnuSup
                        pnlSub = SubSup
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REASON_FOR_STAY
                    Case FrontOffice.SupStaSch
                        ' The staff scheduler uses the subSupSta panel, while the shift screen
                        ' below shows the same status text but uses subClose.
                        frmNewMDI = New frmFroSupStfSch
                        pnlMain = mnuSup
                        pnlSub = subSupSta
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_STAFF_SCHEDULER
                    Case FrontOffice.SupStaShf
                        frmNewMDI = New frmFroSupStfShf
                        pnlMain = mnuSup
                        btnSubClose.Visible = True
                        btnSubCancel.Visible = False
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_STAFF_SCHEDULER
                    Case FrontOffice.SupGuestServices
                        frmNewMDI = New frmFroSupGue
                        pnlMain = mnuSup
                        pnlSub = SubEmpty
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_GUEST_SERVICES
                    Case FrontOffice.SupOpeDepUnv
                        ' The unverified deposit screen uses the subSupOpe panel. The verified
                        ' deposit and bank screens below show the same status text but use
                        ' subClose.
                        frmNewMDI = New frmFroSupOpeUdp
                        pnlMain = mnuSup
                        pnlSub = subSupOpe
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_OPERATOR_DEPOSIT
                    Case FrontOffice.SupOpeDepVer
                        frmNewMDI = New frmFroSupOpeVdp
                        pnlMain = mnuSup
                        btnSubClose.Visible = True
                        btnSubCancel.Visible = False
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_OPERATOR_DEPOSIT
                    Case FrontOffice.SupOpeBnk
                        frmNewMDI = New frmFroSupOpeBnk
                        pnlMain = mnuSup
                        btnSubClose.Visible = True
                        btnSubCancel.Visible = False
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_OPERATOR_DEPOSIT
                    Case FrontOffice.SupReports
                        If frmSupRpt Is Nothing OrElse frmSupRpt.IsDisposed = True Then
                            frmSupRpt = New frmSupRepResOper
                            ' This report form is given its MDI parent at creation as well as in
                            ' the common block below.
                            frmSupRpt.MdiParent = Me
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If

                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt
                    Case FrontOffice.SupReport2
                        If frmSupRpt2 Is Nothing OrElse frmSupRpt2.IsDisposed = True Then
                            frmSupRpt2 = New frmSupRepResRateOver
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt2
                    Case FrontOffice.SupReport3
                        If frmSupRpt3 Is Nothing OrElse frmSupRpt3.IsDisposed = True Then
                            frmSupRpt3 = New frmSupRepMarArr
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt3
                    Case FrontOffice.SupReport4
                        If frmSupRpt4 Is Nothing OrElse frmSupRpt4.IsDisposed = True Then
                            frmSupRpt4 = New frmSupForOcc
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt4
                    Case FrontOffice.SupReport5
                        If frmSupRpt5 Is Nothing OrElse frmSupRpt5.IsDisposed = True Then
                            frmSupRpt5 = New frmSupRepYldMgt
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt5
                    Case FrontOffice.SupReport6
                        If frmSupRpt6 Is Nothing OrElse frmSupRpt6.IsDisposed = True Then
                            frmSupRpt6 = New frmSupAdvDelDep
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = False
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt6
                    Case FrontOffice.SupReport7
                        If frmSupRpt7 Is Nothing OrElse frmSupRpt7.IsDisposed = True Then
                            frmSupRpt7 = New frmSupRoomHistPD
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt7
                    Case FrontOffice.SupReport8
                        ' SupReport8 opens the same cached frmSupRpt3 instance and form class as
                        ' SupReport3.
                        If frmSupRpt3 Is Nothing OrElse frmSupRpt3.IsDisposed = True Then
                            frmSupRpt3 = New frmSupRepMarArr
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt3
                    Case FrontOffice.SupReport9
                        If frmSupRpt9 Is Nothing OrElse frmSupRpt9.IsDisposed = True Then
                            frmSupRpt9 = New frmSupActRep
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt9

                    Case FrontOffice.SubReport10
                        If frmSupRpt10 Is Nothing OrElse frmSupRpt10.IsDisposed = True Then
                            frmSupRpt10 = New frmSupAdvSellout
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuSup
                        pnlSub = subSupRep
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_REPORTS
                        frmNewMDI = frmSupRpt10

                    Case FrontOffice.SupSystemMaint
                        ' System maintenance and interfaces share the NewMDISysInt instance and
                        ' differ only in status text. In both, the upgrade button is visible only
                        ' outside training mode.
                        If NewMDISysInt Is Nothing OrElse NewMDISysInt.IsDisposed = True Then
                            NewMDISysInt = New frmFroSysInt
                        End If
                        frmNewMDI = NewMDISysInt
                        pnlMain = mnuSup
                        pnlSub = subSupSys
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_SYSTEM_MAINTENANCE
                        If Globals.VM_App.bTrainingMode = False Then
                            btnSupUpgrade.Visible = True
                        Else
                            btnSupUpgrade.Visible = False
                        End If

                    Case FrontOffice.SupSysInt
                        If NewMDISysInt Is Nothing OrElse NewMDISysInt.IsDisposed = True Then
                            NewMDISysInt = New frmFroSysInt
                        End If
                        frmNewMDI = NewMDISysInt
                        pnlMain = mnuSup
                        pnlSub = subSupSys
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INTERFACES
                        If Globals.VM_App.bTrainingMode = False Then
                            btnSupUpgrade.Visible = True
                        Else
                            btnSupUpgrade.Visible = False
                        End If
                    Case FrontOffice.SupSysIntCC

                        ' The credit-card interface screen is rebuilt on every visit and uses the
                        ' subClose panel.
                        frmSysIntCC = New frmFroSysIntCC
                        frmNewMDI = frmSysIntCC
                        pnlMain = mnuSup
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INTERFACES & " " & m_sMsg_CREDIT_CARD

                    Case FrontOffice.Reports
                        ' The front-office report cases follow the same rule as the supervisor
                        ' reports: a reused instance sets mbRefreshReport to True, and a new one
                        ' sets it to False.
                        If frmRepArrivals Is Nothing OrElse frmRepArrivals.IsDisposed = True Then
                            frmRepArrivals = New frmFroRepArr
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS
                        frmNewMDI = frmRepArrivals
                        Cursor.Current = Cursors.WaitCursor
                    Case FrontOffice.Report2
                        If frmRepPackages Is Nothing OrElse frmRepPackages.IsDisposed = True Then
                            frmRepPackages = New frmFroRepPac()
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_PACKAGES
                        frmNewMDI = frmRepPackages
                        Cursor.Current = Cursors.WaitCursor
                    Case FrontOffice.Report3
                        If frmRepDepartures Is Nothing OrElse frmRepDepartures.IsDisposed = True Then
                            frmRepDepartures = New frmFroRepDep
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_DEPARTURES
                        frmNewMDI = frmRepDepartures
                        Cursor.Current = Cursors.WaitCursor
                    Case FrontOffice.Report4
                        If frmRepInHs Is Nothing OrElse frmRepInHs.IsDisposed = True Then
                            frmRepInHs = New frmRepInHouse
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If

                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_IN_HOUSE_GUESTS
                        frmNewMDI = frmRepInHs
                        Cursor.Current = Cursors.WaitCursor
                    Case FrontOffice.Report5
                        If frmRepOverLimit Is Nothing OrElse frmRepOverLimit.IsDisposed = True Then
                            frmRepOverLimit = New frmRepOCLR
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_OVER_CREDIT_LIMIT
                        frmNewMDI = frmRepOverLimit
                        Cursor.Current = Cursors.WaitCursor
                    Case FrontOffice.Report6
                        If frmRepTwoWeekFC Is Nothing OrElse frmRepTwoWeekFC.IsDisposed = True Then
                            frmRepTwoWeekFC = New frmFroRepTWFC()
                            mbRefreshReport = False
                        Else
                            mbRefreshReport = True
                        End If

                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_TWO_WEEK_FORECAST
                        frmNewMDI = frmRepTwoWeekFC
                        Cursor.Current = Cursors.WaitCursor
                    Case FrontOffice.Report8
                        ' The cash-out and operator-transaction reports share frmAccNigOpeTra.
                        ' Each visit stamps it with the logged-in employee id and switches its
                        ' Mode between FO_OCO and FO_TransLog.
                        If frmAccNigOpeTra Is Nothing OrElse frmAccNigOpeTra.IsDisposed Then
                            frmAccNigOpeTra = New frmAccNig_OpeTra()
                        End If

                        frmAccNigOpeTra.EmpID = Globals.VM_EmpLogIn.EmployeeID
                        frmAccNigOpeTra.Mode = frmAccNig_OpeTra.OCOMode.FO_OCO

                        frmNewMDI = frmAccNigOpeTra
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_CASH_OUT
                    Case FrontOffice.Report9
                        If frmAccNigOpeTra Is Nothing OrElse frmAccNigOpeTra.IsDisposed Then
                            frmAccNigOpeTra = New frmAccNig_OpeTra()
                        End If
                        frmAccNigOpeTra.EmpID = Globals.VM_EmpLogIn.EmployeeID
                        frmAccNigOpeTra.Mode = frmAccNig_OpeTra.OCOMode.FO_TransLog

                        frmNewMDI = frmAccNigOpeTra
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_OPERATOR_TRANSACTIONS
                    Case FrontOffice.ReportAirport
                        If frmRepAirSched Is Nothing OrElse frmRepAirSched.IsDisposed = True Then
                            frmRepAirSched = New frmFroRepAirport()
                        End If

                        frmNewMDI = frmRepAirSched
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_AIRPORT_SCHEDULE
                    Case FrontOffice.ReportActivity
                        If frmRepActivity Is Nothing OrElse frmRepActivity.IsDisposed = True Then
                            frmRepActivity = New frmFroRepActivity()
                        End If

                        frmNewMDI = frmRepActivity
                        pnlMain = mnuRep
                        pnlSub = SubRep
                        StatusBarPanel2.Text = m_sMsg_REPORTS & " - " & m_sMsg_ACTIVITY_SCHEDULER
                    Case FrontOffice.Help
                        Cursor.Current = Cursors.WaitCursor
                        ' Help reuses frmSysInt, a field separate from NewMDISysInt. The cast sets
                        ' bFO_Interfaces before the form is shown.
                        If frmSysInt Is Nothing OrElse frmSysInt.IsDisposed = True Then
                            frmSysInt = New frmFroSysInt()
                        End If

                        frmNewMDI = frmSysInt
                        CType(frmNewMDI, frmFroSysInt).bFO_Interfaces = True
                        pnlMain = mnuRoo
                        pnlSub = subClose
                        StatusBarPanel2.Text = m_sMsg_SYSTEM & " - " & m_sMsg_INTERFACES
                End Select

                ' The main panel is raised before the sub panel, so where the two overlap the sub
                ' panel ends up on top.
                If Not (pnlMain Is Nothing) Then
                    pnlMain.BringToFront()
                End If

                If Not (pnlSub Is Nothing) Then
                    pnlSub.BringToFront()
                End If

                ' All screens go through this common show step. Setting MdiParent before Show
                ' makes the form open inside this window rather than as a separate top-level
                ' window.
                If Not (frmNewMDI Is Nothing) Then
                    With frmNewMDI
                        'MDI Child Form Loading and viewing
                        .SuspendLayout()
                        .MdiParent = Me
                        .Dock = DockStyle.Fill
                        .BringToFront()
                        .Show()
                        .ResumeLayout()
                        ' The current-screen marker changes only when a form is actually shown.
                        mintCurrentMDIChild = intNewMDI
                        ' The cast holds because the PBX case always assigns a frmFroPBXGue. The
                        ' reservation id is set after Show has run.
                        If intNewMDI = FrontOffice.PBX Then
                            CType(frmNewMDI, frmFroPBXGue).RequestedResID = miPBXReservationID
                        End If
                        If intNewMDI = FrontOffice.RoomRack AndAlso mbRefreshReport Then
                            ' The refresh button handler is called directly with Nothing
                            ' arguments. The flag is then cleared so the refresh runs once per
                            ' reuse.
                            CType(frmNewMDI, frmFroRooRoo).btnRefresh_Click(Nothing, Nothing)
                            mbRefreshReport = False
                        End If
                        '1.4.4 User Interface - clean up : close waitlist screen
                        If intNewMDI = FrontOffice.Reservation AndAlso miResWaitListID > 0 Then
                            If Not NewMDIWait Is Nothing Then NewMDIWait.Close()
                            miResWaitListID = 0
                        End If
                    End With
                End If
            End If
        End Try
        ' Pairs with SuspendLayout at the start. It runs after both the success path and the
        ' handled close failure.
        Me.ResumeLayout()
    End Sub
#End Region

End Class
