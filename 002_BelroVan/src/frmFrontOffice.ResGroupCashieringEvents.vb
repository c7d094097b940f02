' Handles the front-office window's reservation, group and cashiering buttons and the events
' raised by its MDI child forms, switching the visible screen through ScreenSettings. Shared
' form-level state links the handlers: bNewRes and gResID mark a reservation in progress, while
' PreviousReservationChild, LastGroupTab and LastCashieringTab tell btnSubClose_Click where to
' return. LoadMDIChild copies each child's event arguments into m-prefixed fields before acting on
' them. Opening an existing reservation takes a lock through GetReservationLock and releases the
' previously current one, and leaving an unsaved new reservation is refused with a message.
' Cashiering detail requests all go through frmCasGue_InformParent, which reuses one frmCasDet and
' picks the visible detail buttons from the calling form and the folio status. Option Compare Text
' makes the form-name comparisons in the Select Case blocks case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports System.IO
Imports VM = BelroVan
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.Utility
Imports BelroVan.Container


Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form


#Region "Reservation Button Click Events"

    ''' <summary>
    ''' Disables the button for the whole handler so a second click cannot start another new
    ''' reservation part way through; the Finally block re-enables it even when a step throws, and
    ''' any exception is only shown in a message box.
    ''' </summary>
    Private Sub btnRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRes.Click
        Try
            btnRes.Enabled = False

            ' Moving focus and running ValidateAll on the current reservation form lets its
            ' pending edits validate before the fields are cleared below; this is skipped when the
            ' form has not been created yet.
            If NewMDIRes IsNot Nothing Then
                NewMDIRes.txtGuestID.Focus()
                NewMDIRes.ValidateAll()
            End If

            LastReservationTab = FrontOffice.Reservation
            bNewRes = True

            ' ScreenSettings runs before ClearFields and SwitchMode, so NewMDIRes is used after
            ' the screen switch; an exception from either call lands in the Catch below.
            ScreenSettings(FrontOffice.Reservation)

            NewMDIRes.ClearFields()
            NewMDIRes.SwitchMode()

            ResetReservationTabs(picGuest_G)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            btnRes.Enabled = True
        End Try
    End Sub

    Private Sub btnResSea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResSea.Click


        Dim sCaption As String = m_sMsg_Search_Screen
        Dim sMsg As String


        Try

            ' gResID is tested as a Boolean, so the guard fires only when a new reservation is
            ' being entered and gResID is nonzero; for example bNewRes True with gResID 0 lets the
            ' search open, while gResID 57 blocks it. Throwing reuses the Catch to show the
            ' message under the swapped caption.
            If bNewRes AndAlso gResID Then
                NewMDIRes.pbSave.Focus()
                sCaption = m_sMsg_Currently_Processing_New_Reservation
                sMsg = m_sMsg_Please_Save_or_Cancel_this_reservation
                Throw New Exception(sMsg)
            End If

            ' Records Reservation as the last reservation tab even though the search screen is the
            ' one shown.
            LastReservationTab = FrontOffice.Reservation

            ScreenSettings(FrontOffice.Search)
            ResetReservationTabs(picGuest_G)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, sCaption)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves the close, wait-list close and cancel buttons and chooses the return
    ''' screen from the name of the active MDI child; any exception raised on the way is shown in a
    ''' message box.
    ''' </summary>
    Private Sub btnSubClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubClose.Click, cmdClose_Wai.Click, btnSubCancel.Click
        Try
            Select Case ActiveMdiChild.Name
                Case "frmFroResRat"
                    ' The rate form is still the active child here. The first branch closes it
                    ' and the Case Else branch below hides or closes it.
                    Select Case PreviousReservationChild
                        ' Reached from a reservation, person or account screen: the rate form is
                        ' closed, that screen comes back, and PreviousReservationChild then falls
                        ' back to Reservation.
                        Case FrontOffice.Reservation, FrontOffice.Person, FrontOffice.Account
                            ActiveMdiChild.Close()
                            ScreenSettings(PreviousReservationChild)
                            PreviousReservationChild = FrontOffice.Reservation
                        Case Else
                            If btnSubCancel.Visible Then
                                ActiveMdiChild.Hide()
                                ActiveMdiChild.SendToBack()
                            Else
                                ActiveMdiChild.Close()
                            End If
                    End Select
                Case "frmFroResResAva"
                    ' Modes other than Group, Reservation and Availability leave
                    ' PreviousReservationChild as it was, so the return screen is whatever was
                    ' last recorded.
                    Select Case NewMDIAva.Mode
                        Case FrontOffice.Group
                            PreviousReservationChild = FrontOffice.Group
                        Case FrontOffice.Reservation, FrontOffice.Availability
                            PreviousReservationChild = FrontOffice.Reservation
                    End Select
                    ' Leaving availability or booking resets the working begin date to the
                    ' accounting date.
                    mdBeginDate = AccountingTimeStamp.Date
                    ScreenSettings(PreviousReservationChild)
                Case "frmFroResBook"
                    PreviousReservationChild = FrontOffice.Reservation
                    mdBeginDate = AccountingTimeStamp.Date
                    ScreenSettings(PreviousReservationChild)
                ' Group screens return to whichever group tab was last chosen through the group
                ' tab handlers below.
                Case "frmFroGroGroHot", "frmFroGroSea", "frmFroGroPic", "frmFroRepGroRoo"
                    PreviousReservationChild = LastGroupTab
                    ScreenSettings(PreviousReservationChild)
                Case "frmFroRes", "frmFroResResWai", "frmFroResResSea"
                    PreviousReservationChild = FrontOffice.Reservation
                    ScreenSettings(PreviousReservationChild)
                Case "frmFroResResRoo"
                    ' The room chart is closed rather than hidden, and gdatRoomChartBegin is
                    ' cleared as well.
                    ActiveMdiChild.Close()
                    gdatRoomChartBegin = Nothing
                    PreviousReservationChild = FrontOffice.Reservation
                    ScreenSettings(PreviousReservationChild)
                ' Interface setup screens go back to Help when they were opened from Help,
                ' otherwise to the system interface screen.
                Case "frmFroSysIntCA", "frmFroSysIntICA", "frmFroSysIntCC", "frmFroSysIntPBX", "frmFroSysIntVM", _
                     "frmFroSysIntIRM", "frmFroSysIntIC", "frmFroSysIntR", "frmFroSysIntCR"
                    If mintCurrentMDIChild = FrontOffice.Help Then
                        ScreenSettings(FrontOffice.Help)
                    Else
                        ScreenSettings(FrontOffice.SupSysInt)
                    End If
                Case "frmFroSysInt"
                    ' From Help, the interface menu tab is reset and the reservation screen is
                    ' shown instead of the interface screen.
                    If mintCurrentMDIChild = FrontOffice.Help Then
                        ResetMenuTabs(pbInterface_B)
                        ScreenSettings(FrontOffice.Reservation)
                    Else
                        ScreenSettings(FrontOffice.SupSysInt)
                    End If
                Case "frmFroSysIntCC"
                    ScreenSettings(FrontOffice.SupSysInt)
                Case "frmFroCasSea"
                    ' Cashiering search closes its own form and returns to the last cashiering
                    ' tab.
                    frmCasSea.Close()
                    ScreenSettings(LastCashieringTab)
                Case Else
                    ' When the cancel button is showing, the child is hidden and sent back, so the
                    ' instance is kept; otherwise it is closed. Either way the last MDI child
                    ' screen is restored.
                    If btnSubCancel.Visible Then
                        ActiveMdiChild.Hide()
                        ActiveMdiChild.SendToBack()
                    Else
                        ActiveMdiChild.Close()
                    End If
                    ScreenSettings(mintLastMDIChild)
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdAvail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAvail.Click
        ' Same unsaved-new-reservation guard as the search button; only the caption differs.
        Dim sCaption As String = m_sMsg_Availability_Screen
        Dim sMsg As String

        Try
            If bNewRes AndAlso gResID Then
                NewMDIRes.pbSave.Focus()
                sCaption = m_sMsg_Currently_Processing_New_Reservation
                sMsg = m_sMsg_Please_Save_or_Cancel_this_reservation
                Throw New Exception(sMsg)
            End If
            ' Opens availability in editable mode; PreviousReservationChild and mPrevRateScreen
            ' are set after ScreenSettings, recording Availability here and RoomChart in
            ' cmdChart_Click.
            miCurrentFOMode = FrontOffice.Availability
            mbReadOnly = False
            ScreenSettings(FrontOffice.Availability)
            PreviousReservationChild = FrontOffice.Reservation
            mPrevRateScreen = FrontOffice.Availability
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, sCaption)
        End Try
    End Sub

    Private Sub cmdChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChart.Click
        Dim sCaption As String = m_sMsg_Room_Chart_Screen
        Dim sMsg As String

        Try
            If bNewRes AndAlso gResID Then
                NewMDIRes.pbSave.Focus()
                sCaption = m_sMsg_Currently_Processing_New_Reservation
                sMsg = m_sMsg_Please_Save_or_Cancel_this_reservation
                Throw New Exception(sMsg)
            End If

            ' Same shape as cmdAvail_Click but for the room chart, and miCurrentFOMode is left
            ' unchanged.
            mbReadOnly = False
            ScreenSettings(FrontOffice.RoomChart)
            PreviousReservationChild = FrontOffice.Reservation
            mPrevRateScreen = FrontOffice.RoomChart
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, sCaption)

        End Try
    End Sub

    Private Sub cmdWait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWait.Click
        Dim sCaption As String = m_sMsg_Wait_List_Screen
        Dim sMsg As String

        Try
            If bNewRes AndAlso gResID Then
                NewMDIRes.pbSave.Focus()
                sCaption = m_sMsg_Currently_Processing_New_Reservation
                sMsg = m_sMsg_Please_Save_or_Cancel_this_reservation
                Throw New Exception(sMsg)
            End If
            ' Only the guard and the screen switch; no return tab is recorded here.
            ScreenSettings(FrontOffice.WaitList)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, sCaption)
        End Try
    End Sub

    Private Sub cmdRegrets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegrets.Click
        Dim sCaption As String = m_sMsg_Wait_List_Screen
        Dim sMsg As String

        Try
            If bNewRes AndAlso gResID Then
                NewMDIRes.pbSave.Focus()
                sCaption = m_sMsg_Currently_Processing_New_Reservation
                sMsg = m_sMsg_Please_Save_or_Cancel_this_reservation
                Throw New Exception(sMsg)
            End If

            ' Regrets opens as a modal dialog rather than an MDI child, so the front office waits
            ' until it is closed.
            Dim frmResReg As New frmFroResResReg
            frmResReg.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, sCaption)
        End Try
    End Sub

    Private Sub cmdReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReg.Click
        ' No guard or error handling here; the preprint form opens modally.
        Dim frmPreprintReg As New frmFroPreprintReg
        frmPreprintReg.ShowDialog()
    End Sub

    Private Sub cmdInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmInfo As New frmInfo
        Dim sHold As String

        ' The status bar text is saved, replaced with the supervisor info caption while the form
        ' is set up, and put back. Show returns at once, so the saved text is restored as soon as
        ' the form is displayed.
        sHold = StatusBarPanel2.Text
        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INFO
        ' CObj makes the With block late-bound. Layout is suspended so that position, MDI parent
        ' and fill docking are applied in one pass.
        With CObj(frmInfo)
            .SuspendLayout()
            .Location = New Point(0, 0)
            .MdiParent = Me
            .Dock = DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With
        StatusBarPanel2.Text = sHold
    End Sub

    Private Sub cmdAddWai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWai.Click
        ' The wait-list entry dialog runs modally in the current mode; the customer wait-list view
        ' is refreshed only after it closes and only in CustomerWaitlist mode.
        With New frmFroResResWaiList
            .Mode = miWaitListFormMode
            .ShowDialog()
        End With
        If miWaitListFormMode = enumWaitListUpdateType.CustomerWaitlist Then
            NewMDIWait.GetSearchResult()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Shared handler for every child form that asks the front office to open another screen. It
    ''' copies all values from e into form-level fields, does extra work for index 0, and then calls
    ''' ScreenSettings with e.FrmIndex for every index. There is no Try here, so the exceptions
    ''' thrown below reach the code that raised the event.
    ''' </summary>
    Private Sub LoadMDIChild(ByVal sender As Object, _
                             ByVal e As MDIChildEventArgs) _
                             Handles NewMDIRoo.LoadMDIChild, _
                                     NewMDIWait.LoadMDIChild, _
                                     NewMDIBoo.LoadMDIChild, _
                                     NewMDIResRat.LoadMDIChild, _
                                     NewMDIAva.LoadMDIChild, _
                                     NewMDIRes.LoadMDIChild, _
                                     NewMDISysInt.LoadMDIChild, _
                                     NewMDIGro.LoadMDIChild, _
                                     NewMDIGroRoo.LoadMDIChild, _
                                     frmCasDet.LoadMDIChild, _
                                     frmRooRoo.LoadMDIChild, _
                                     frmSysInt.LoadMDIChild
        ' These fields outlive the call: they hold the last request's values until the next
        ' LoadMDIChild, and the new-reservation branch reads them back instead of reading e.
        mdBeginDate = e.BeginDate
        mdEndDate = e.EndDate
        msRoomType = e.RoomType
        miRoomTypeID = e.RoomTypeID
        miRoomID = e.RoomID
        miPerson = e.Persons
        miChildren = e.Children
        miDiscountCodeID = e.DiscountCodeID
        miResWaitListID = e.WaitListID
        mbReadOnly = e.ReadOnlyMode
        miCompanyID = e.CompanyID
        msFName = e.FName
        msLName = e.LName
        msAddr1 = e.Addr1
        msAddr2 = e.Addr2
        msCity = e.City
        msState = e.State
        msZip = e.Zip
        miPhoneTypeID = e.PhoneTypeID
        msPhone = e.Phone
        msEmail = e.Email
        miCountryID = e.CountryID
        mdBirthDate = e.BirthDate
        msDriversLicense = e.DriversLicense
        msDriversLicenseState = e.DriversLicenseState
        mbWalkIn = e.WalkIn
        miMarketSegmentID = e.MarketSegmentID
        miReferralCodeID = e.ReferralCodeID
        miReasonCodeID = e.ReasonCodeID
        miPaymentMethodID = e.PaymentMethodID


        ' Only index 0 does extra work; any other index goes straight to ScreenSettings.
        Select Case e.FrmIndex
            Case 0      'FrontOffice.Reservation
                ' Existing-reservation path. Example: with gResID 100, bNewRes False and e.ResID
                ' 200, locking 200 succeeds, 100 is unlocked and gResID becomes 200; if e.ResID is
                ' also 100, nothing is unlocked.
                If e.ResID > 0 Then
                    'check if current reservation already has a lock.
                    If bNewRes AndAlso gResID Then
                        NewMDIRes.pbSave.Focus()
                        Throw New Exception(m_sMsg_Please_Save_or_Cancel_pending_reservation)
                    ElseIf Not GetReservationLock(e.ResID, "X", CentralResType.None) Then
                        Throw New Exception(m_sMsg_Reservation_is_currently_being_updated_by & " " & ReservationLocked(e.ResID) & ". " & m_sMsg_0xe268608d_Cannot_obtain_current_lock)
                    ElseIf gResID AndAlso gResID <> e.ResID Then
                        'unlock the current reservation
                        ReservationUnlock(gResID, CentralResType.None)
                    End If


                    ' Set only after the lock checks pass, so a refused open leaves the current
                    ' reservation untouched.
                    bNewRes = False
                    gResID = e.ResID
                    If CType(sender, Form).Name = "frmFroCasDet" AndAlso gFolioNumber <> "" Then
                        'gFolioNumber is set before this point when entered from the cashiering detail form.
                    Else
                        ' Any other sender, or an empty folio number, uses "X" as the folio number
                        ' for the guest history lookup.
                        gFolioNumber = "X"
                    End If
                    gGuestHistoryID = GetGuestHistoryID(gResID, gFolioNumber)
                    NewMDIRes.NewResSearched = True
                Else
                    ' New-reservation path: NewMDIRes is cleared and then prefilled from the
                    ' fields copied above.
                    bNewRes = True
                    With NewMDIRes
                        Dim ResGroup As Integer = gResGroupID
                        .ClearFields()
                        gResGroupID = ResGroup              ' had to do this as ClearFields Sets the gResGroupID to zero and if Resgroup Creation Screen is shown then it looses its groupID and fails to show the status
                        ' miGuestHistoryID is not copied from e in this method, so whatever value
                        ' it already holds decides whether history is loaded.
                        If miGuestHistoryID > 0 Then
                            gGuestHistoryID = miGuestHistoryID
                            .LoadGuestHistoryInfo()
                        End If
                        .ArrivalDate = mdBeginDate
                        .DepartureDate = mdEndDate
                        .Adults = miPerson
                        .Children = miChildren
                        ' Room type precedence is wait-list ID, then room type ID, then room type
                        ' name. Example: wait-list ID 0 with room type ID 12 sets RoomTypeID 12
                        ' and ignores msRoomType.
                        If miResWaitListID > 0 Then
                            .ResWaitListID = miResWaitListID
                        ElseIf miRoomTypeID > 0 Then
                            .RoomTypeID = miRoomTypeID
                        Else
                            .RoomType = msRoomType
                        End If
                        .DiscountCodeID = miDiscountCodeID
                        ' The integer is used as a Boolean, so any nonzero room ID is assigned.
                        If miRoomID Then
                            .RoomID = miRoomID
                        End If
                        .CompanyID = miCompanyID
                        ' Guest details, the save and the walk-in check-in happen only when both
                        ' first and last name are present; otherwise the form is only prefilled
                        ' with dates, guest counts and room data.
                        If msFName <> "" AndAlso msLName <> "" Then
                            .FName = msFName
                            .LName = msLName
                            .Addr1 = msAddr1
                            .Addr2 = msAddr2
                            .City = msCity
                            .State = msState
                            .Zip = msZip
                            .CountryID = miCountryID
                            .PhoneTypeID = miPhoneTypeID
                            .Phone = msPhone
                            .Email = msEmail
                            .BirthDate = mdBirthDate
                            .DriversLicense = msDriversLicense
                            .DriversLicenseState = msDriversLicenseState
                            .MarketSegmentID = miMarketSegmentID
                            .ReferralCodeID = miReferralCodeID
                            .ReasonCodeID = miReasonCodeID
                            .PaymentMethodID = miPaymentMethodID

                            'clicking the save needs to come before 
                            'check-in because the check in function
                            'references the Guest ID.  This would be
                            'blank if the customer's perfered information
                            'was not saved to the database.
                            .cboRateType.SelectedIndex = 1
                            .pbSave_Click(sender, e)

                            'walk in needs to come first because if an
                            'active reservation is open and the walk in
                            'reservation is assigned a lock, if a user
                            'tries to check-in the new reservation it 
                            'won't find it because the lock would 
                            'reference the other reservation. 
                            If mbWalkIn Then
                                ' Check-in runs only for a walk-in arriving on the accounting
                                ' date; a walk-in dated later is saved but not checked in.
                                If mdBeginDate = AccountingTimeStamp.Date Then
                                    btnResCheckIn_Click(sender, e)
                                End If
                            End If
                        End If
                    End With
                End If
                ' Reached by both the existing and the new path once no exception has been thrown.
                ResetMenuTabs(ResRes)
        End Select

        ' Runs for every index, including index 0 after the reservation work.
        ScreenSettings(e.FrmIndex)

    End Sub

    Private Sub NewMDIRes_ChangeCancelButton(ByVal sender As Object, ByVal e As ChangeCancelButtonEventArgs) Handles NewMDIRes.ChangeCancelButton
        ' Mirrors the reservation form's cancel state: the button image and the cancel mode are
        ' stored for later use.
        btnResCanRes.Image = e.NewImage
        miCancelMode = e.Mode
    End Sub

    Private Sub NewMDIRes_ChangeResMode(ByVal sender As Object, ByVal e As ResModeEventArgs) Handles NewMDIRes.ChangeResMode
        ' bNewRes must be set before SetResMode, which enables or disables the reservation tabs
        ' from it.
        bNewRes = e.IsNewRes
        SetResMode()
        ScreenSettings(FrontOffice.Reservation)
    End Sub

    Private Sub NewMDISea_CloseMDIChild(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewMDISea.CloseMDIChild
        ' Closing the search screen treats the result as an existing reservation and returns to
        ' the reservation screen.
        bNewRes = False
        NewMDIRes.NewResSearched = True
        ScreenSettings(FrontOffice.Reservation)
    End Sub

    Private Sub NewMDISea_SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs) Handles NewMDISea.SelectSearchID
        ' Only records the selected IDs; the screen switch is done by the CloseMDIChild handler
        ' above.
        gResID = e.ResID
        gGuestHistoryID = e.GuestHistoryID
    End Sub

#Region "Group Window Events"

    Private Sub picGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGroup.Click
        ' Each group tab handler marks its tab, records it in LastGroupTab for btnSubClose_Click
        ' to return to, and shows the screen.
        ResetGroupTabs(picGroup_G)

        LastGroupTab = FrontOffice.Group
        ScreenSettings(FrontOffice.Group)
    End Sub

    Private Sub picGroRoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGroRoom.Click
        ResetGroupTabs(picGroRoom_G)

        LastGroupTab = FrontOffice.GroupRoom
        ScreenSettings(FrontOffice.GroupRoom)
    End Sub

    Private Sub picGroDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGroDeposit.Click
        ResetGroupTabs(picGroDeposit_G)

        LastGroupTab = FrontOffice.GroupDeposit
        ScreenSettings(FrontOffice.GroupDeposit)
    End Sub

    Private Sub picGroupAcct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGroupAcct.Click
        ResetGroupTabs(picGroupAcct_G)

        LastGroupTab = FrontOffice.GroupAccount
        ' The group allocation ID is copied into gGroupID before ScreenSettings, so it is in place
        ' when the account screen is shown.
        gGroupID = NewMDIGro.miGroupAllocationID
        ScreenSettings(FrontOffice.GroupAccount)
    End Sub

    Private Sub picGroModDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGroModDetail.Click
        ResetGroupTabs(picGroModDetail_G)

        LastGroupTab = FrontOffice.GroupModDetail
        ScreenSettings(FrontOffice.GroupModDetail)
    End Sub

#End Region
    ''' <summary>
    ''' Sets the reservation tabs and the registration-card and resend buttons from bNewRes,
    ''' gGuestHistoryID and NewMDIRes.ResStatus; NewMDIRes_ChangeResMode sets bNewRes before calling
    ''' it.
    ''' </summary>
    Private Sub SetResMode()
        'Menus are available only for an existing reservation
        picAccount.Enabled = Not bNewRes
        picDeposit.Enabled = Not bNewRes
        picRoomMember.Enabled = Not bNewRes
        picActivities.Enabled = Not bNewRes
        picHistory.Enabled = Not bNewRes
        ' History stays available for a new reservation when a guest history is known. Example: a
        ' new reservation with gGuestHistoryID 42 leaves Account disabled but History enabled.
        If gGuestHistoryID > 0 Then
            picHistory.Enabled = True
        End If
        picMod.Enabled = Not bNewRes

        ' Both buttons are hidden first so a previous status never leaves them showing; the status
        ' cases below turn them back on.
        btnResRegCard.Visible = False
        btnCRSResend.Visible = False
        Select Case NewMDIRes.ResStatus
            Case enumResStatus.CheckIn
                btnResRegCard.Visible = True
            Case enumResStatus.CheckOut
                btnResRegCard.Visible = True
                ' The resend button needs a saved reservation, the CRZalriTro2 license flag and
                ' employee ID 1; checked-out and cancelled reservations get different images from
                ' the translation table.
                If gResID > 0 AndAlso LicenseKey.CRZalriTro2 Then
                    If VM_EmpLogIn.EmployeeID = 1 Then
                        btnCRSResend.Visible = True
                        btnCRSResend.Image = Translate.GetTranslatedImage("frmPics", "pbCRSResendMod")
                    End If
                End If
            Case enumResStatus.Cancel
                If gResID > 0 AndAlso LicenseKey.CRZalriTro2 Then
                    If VM_EmpLogIn.EmployeeID = 1 Then
                        btnCRSResend.Visible = True
                        btnCRSResend.Image = Translate.GetTranslatedImage("frmPics", "pbCRSResendCxl")
                    End If
                End If
        End Select
    End Sub

    Private Sub SetGroResMode()
        ' The group tabs other than the main one are off while a new group reservation is unsaved
        ' and on once it exists.
        If NewMDIGro.mbNewResGro Then
            'New Reservation
            picGroDeposit.Enabled = False
            picGroModDetail.Enabled = False
            picGroRoom.Enabled = False
            picGroupAcct.Enabled = False
        Else
            'Existing reservation
            picGroDeposit.Enabled = True
            picGroModDetail.Enabled = True
            picGroRoom.Enabled = True
            picGroupAcct.Enabled = True
        End If
    End Sub

    Private Sub SetGroGuaranteeStatusMode(ByVal bMenuIsAllowed As Boolean)
        'Existing reservation
        picGroDeposit.Enabled = True
        picGroModDetail.Enabled = True
        picGroRoom.Enabled = bMenuIsAllowed
        picGroupAcct.Enabled = True

    End Sub

#Region "Cashiering Button Click Events"

    Private Sub frmCasGue_InformParent(ByVal sender As Object, ByVal e As BelroVan.Controls.CasFolioEventArgs) Handles frmCasGue.InformParent, _
                                                                                                                        frmCasGro.InformParent, _
                                                                                                                        frmCasHou.InformParent, _
                                                                                                                        frmRooRoo.LoadCashDtl, _
                                                                                                                        frmAccNigOpeTra.LoadCashDtl, _
                                                                                                                        frmSysIntCC.LoadCashDtl, _
                                                                                                                        NewMDIRes.LoadCashDtl

        ' Shared entry for every request to show cashiering detail. The sender's form name, kept
        ' in mstrPrior2CashDetail, decides below which detail buttons stay visible, and the other
        ' MDI children are closed first.
        Dim frmForm As Form = CType(sender, Form)
        mstrPrior2CashDetail = frmForm.Name

        CloseMDIChildForms()
        ' Deduct tax is hidden outside an Italy local setup; it is never made visible here.
        If Not Country.IsItalyLocal() Then
            btnDeductTax.Visible = False
        End If

        ' The first request creates the detail form and loads the folio from e; the folio index is
        ' stored only on this path.
        If frmCasDet Is Nothing Then
            frmCasDet = FormsHelper.Create(Of frmFroCasDet)()
            With frmCasDet
                .MdiParent = Me
                .BringToFront()
                mintFolioIndex = e.FolioIndex

                .LoadFormData(e.FolioID, e.FolioType, "")
                .Dock = DockStyle.Fill
                .Show()
            End With
        Else
            ' When frmCasDet already exists it is given this form as MDI parent again and shown;
            ' LoadFormData is not called on this path.
            With frmCasDet
                .MdiParent = Me
                .BringToFront()
                .Dock = DockStyle.Fill
                .Show()
            End With
        End If
        ' The cashiering menus are brought forward first and subCasDet last, so the detail submenu
        ' ends up on top.
        mnuCas.BringToFront()
        SubCas.BringToFront()

        ' All six buttons start visible; the Select below hides some of them by origin and folio
        ' status.
        btnCasDetVoid.Visible = True
        btnCasDetSplit.Visible = True
        btnCasDetRedeem.Visible = True
        btnCasDetPost.Visible = True
        btnCasDetPreview.Visible = True
        btnCasDetCheckOut.Visible = True

        ' Example: a house folio keeps Void, Split and Preview; an open group folio hides only
        ' Post; a checked-out guest, group or other folio keeps only Void and Preview; the room
        ' screen keeps all six.
        Select Case mstrPrior2CashDetail
            Case "frmFroCasGue"
                If e.FolioStatus = enumFolioStatus.CheckOut Then
                    btnCasDetCheckOut.Visible = False
                    btnCasDetPost.Visible = False
                    btnCasDetRedeem.Visible = False
                    btnCasDetSplit.Visible = False
                End If
            Case "frmFroCasGro"
                If e.FolioStatus = enumFolioStatus.CheckOut Then
                    btnCasDetCheckOut.Visible = False
                    btnCasDetPost.Visible = False
                    btnCasDetRedeem.Visible = False
                    btnCasDetSplit.Visible = False
                Else
                    btnCasDetPost.Visible = False
                End If
            Case "frmFroCasHou"
                btnCasDetRedeem.Visible = False
                btnCasDetPost.Visible = False
                btnCasDetCheckOut.Visible = False
            Case "frmFroRooRoo"
                ResRoo_B.BringToFront()
            Case Else
                If e.FolioStatus = enumFolioStatus.CheckOut Then
                    btnCasDetCheckOut.Visible = False
                    btnCasDetPost.Visible = False
                    btnCasDetRedeem.Visible = False
                    btnCasDetSplit.Visible = False
                End If
        End Select

        subCasDet.BringToFront()

    End Sub

    Private Sub btnCasDetVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasDetVoid.Click
        ' Each detail button forwards to frmCasDet and does nothing while that form has not been
        ' created.
        If frmCasDet IsNot Nothing Then
            frmCasDet.Void()
        End If
    End Sub

    Private Sub btnCasDetSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasDetSplit.Click
        If frmCasDet IsNot Nothing Then
            frmCasDet.Split()
        End If
    End Sub

    Private Sub btnCasDetRedeem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasDetRedeem.Click
        If frmCasDet IsNot Nothing Then
            frmCasDet.Redeem()
        End If
    End Sub

    Private Sub btnCasDetPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasDetPost.Click
        If frmCasDet IsNot Nothing Then
            frmCasDet.PostRoom()
        End If
    End Sub

    Private Sub btnCasDetPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasDetPreview.Click
        If frmCasDet IsNot Nothing Then
            frmCasDet.Preview()
        End If
    End Sub

    Private Sub btnCasDetCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasDetCheckOut.Click
        Try
            ' The button is disabled during check-out so it cannot be pressed twice; on error the
            ' message also shows the stack trace.
            btnCasDetCheckOut.Enabled = False
            If frmCasDet IsNot Nothing Then
                frmCasDet.CheckOut()
            End If
        Catch ex As Exception
            MsgBox("Error during Check Out Process: " & vbNewLine & vbNewLine & ex.Message & vbNewLine & vbNewLine & ex.StackTrace)
        Finally
            ' Finally re-enables the button and runs the detail close handler whether the
            ' check-out succeeded or failed.
            btnCasDetCheckOut.Enabled = True
            btnCasDetClose_Click(sender, e)
        End Try
    End Sub

#End Region

End Class
