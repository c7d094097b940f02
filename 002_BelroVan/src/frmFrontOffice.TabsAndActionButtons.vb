' Switches the front office MDI form between screens in response to tab pictures and action
' buttons. Most handlers pass a FrontOffice mode to ScreenSettings, often after a Reset...Tabs
' helper has restacked the tab images so the chosen green image is on top. Reservation and group
' buttons act on the NewMDIRes and NewMDIGro child forms and check ResStatus before they open
' dialogs, cancel, check in or send letters. Cash detail screens share frmCasDet and
' mstrPrior2CashDetail: frmCasSea_RetrieveOldFolio records which form asked for a detail, and
' btnCasDetClose_Click uses that name to go back. Option Compare Text makes string comparisons
' with =, such as form names and the "Email" text, ignore case.
Option Compare Text
Imports System.Globalization, System.IO, System.Threading, System.Xml, System.Text, System.ComponentModel , BelroVan.Controls.BelroVanTextBox , BelroVan.Controls.BelroVanComboBox , BelroVan.Controls.BelroVanCheck 
Imports BelroVan.Data
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Container

Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form

#Region " Form Events "
#Region "Casheiring"

    ''' <summary>
    ''' Go back to Cash Details from subCasHou
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCasDetClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasDetClose.Click
        ' nForm is reused as the loop variable for each MdiChildren scan in this method.
        Dim nForm As Windows.Forms.Form
        ' blnStatus does two jobs. It first records whether another frmFroCasDet child is still
        ' open, and then whether one was brought forward. If it is still False at the end, the
        ' screen that opened the detail is restored.
        Dim blnStatus As Boolean = False
        ' The closed child's name is kept here because ActiveMdiChild points to a different form
        ' once Close has run. If no child was active, sName stays Nothing and the check below does
        ' not match.
        Dim sName As String

        '*** Check if Cash Details is Open
        If Not Me.ActiveMdiChild Is Nothing Then
            sName = ActiveMdiChild.Name
            ' Closing the active child lets the MDI parent activate another child, if one exists,
            ' and the later ActiveMdiChild check depends on that.
            Me.ActiveMdiChild.Close()

            '*** Check if other instances of Cash Details are open
            For Each nForm In MdiChildren
                If nForm.Name = "frmFroCasDet" Then
                    blnStatus = True
                    Exit For
                End If
            Next

            '*** If last Cash Details was closed, nothing to show
            If Not blnStatus Then
                ' Clearing frmCasDet lets frmCasSea_RetrieveOldFolio find no old instance and
                ' create a fresh one.
                frmCasDet = Nothing
            End If
        End If

        '*** If Other Cash Details are open => Display
        If Not Me.ActiveMdiChild Is Nothing Then
            ' Both conditions must hold, so closing some other kind of child never brings
            ' subCasDet forward. For example, if two detail forms were open and one is closed, the
            ' other becomes active, its name equals sName ("frmFroCasDet"), and the detail button
            ' bar stays visible.
            If Me.ActiveMdiChild.Name = sName And sName = "frmFroCasDet" Then
                blnStatus = True
                subCasDet.BringToFront()
            End If
        End If

        '*** .. else show the screen that opened Cash Details
        If Not blnStatus Then
            ' mstrPrior2CashDetail holds the Name of the form that raised RetrieveOldFolio. A name
            ' not listed here leaves the screen as it is.
            Select Case mstrPrior2CashDetail
                Case "frmFroRes"
                    ScreenSettings(FrontOffice.Reservation)

                Case "frmFroCasGue"
                    ScreenSettings(FrontOffice.Cashiering)

                Case "frmFroCasGro"
                    ScreenSettings(FrontOffice.CashGroup)

                Case "frmFroCasHou"
                    ScreenSettings(FrontOffice.CashHouse)

                Case "frmFroCasSea"
                    ScreenSettings(FrontOffice.CashSearch)

                ' The matching child is shown first so that it becomes ActiveMdiChild. The
                ' DirectCast below relies on this to reach that form's RefreshForm.
                Case "frmAccNig_OpeTra"
                    ' Activate first the report subform 
                    For Each nForm In MdiChildren
                        If nForm.Name = mstrPrior2CashDetail Then
                            nForm.Show()
                            Exit For
                        End If
                    Next

                    ' move the report form to the front and refresh 
                    DirectCast(Me.ActiveMdiChild, frmAccNig_OpeTra).RefreshForm()

                    mnuRep.BringToFront()
                    SubRep.BringToFront()

                ' The same show-then-cast pattern is used for the room form, followed by the room
                ' menu, the empty button bar and the room rack status text.
                Case "frmFroRooRoo"
                    For Each nForm In MdiChildren
                        If nForm.Name = mstrPrior2CashDetail Then
                            nForm.Show()
                            Exit For
                        End If
                    Next
                    '' Refresh so the auto-refresh doesn't take away the lower grid numbers from view
                    DirectCast(Me.ActiveMdiChild, frmFroRooRoo).Refresh()
                    mnuRoo.BringToFront()
                    SubEmpty.BringToFront()
                    StatusBarPanel2.Text = m_sMsg_ROOM_RACK

                ' The form is only re-shown here, and the supervisor menu and system button bar
                ' are brought forward with no refresh.
                Case "frmFroSysIntCC"
                    For Each nForm In MdiChildren
                        If nForm.Name = mstrPrior2CashDetail Then
                            nForm.Show()
                            Exit For
                        End If
                    Next

                    mnuSup.BringToFront()
                    subSupSys.BringToFront()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Each cashiering tab click restacks the three tab images with its green image on top, then
    ''' passes the matching cashiering mode to ScreenSettings.
    ''' </summary>
    Private Sub btnCasGue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCasGue.Click
        ResetCashieringTabs(picCasGue_G)
        ScreenSettings(FrontOffice.Cashiering)
    End Sub
    Private Sub btnCasGro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCasGro.Click
        ResetCashieringTabs(picCasGro_G)
        ScreenSettings(FrontOffice.CashGroup)
    End Sub
    Private Sub btnCasHou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCasHou.Click
        ResetCashieringTabs(picCasHou_G)
        ScreenSettings(FrontOffice.CashHouse)
    End Sub
#End Region
#Region "Reservation"

#End Region
#Region "Groups"
#End Region
#Region "Interfaces"
    ''' <summary>
    ''' Every normal tab image is raised in turn and the green image passed in is raised last, so
    ''' only that image shows on top of its group. The other Reset...Tabs helpers use the same
    ''' pattern.
    ''' </summary>
    Private Sub ResetReservationTabs(ByRef GreenTab As Windows.Forms.PictureBox)
        picGuest.BringToFront()
        picAccount.BringToFront()
        picRoomMember.BringToFront()
        picDeposit.BringToFront()
        picActivities.BringToFront()
        picHistory.BringToFront()
        picMod.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>
    ''' Restacks the group tab images, then puts the chosen green image on top.
    ''' </summary>
    Private Sub ResetGroupTabs(ByRef GreenTab As Windows.Forms.PictureBox)
        picGroup.BringToFront()
        picGroupAcct.BringToFront()
        picGroDeposit.BringToFront()

        picGroRoom.BringToFront()
        picGroActivities.BringToFront()
        picGroModDetail.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>
    ''' Besides restacking, this helper decides whether Retrieve and the in-house button are shown.
    ''' They depend on the green image's Name, compared without regard to case.
    ''' </summary>
    Private Sub ResetCashieringTabs(ByRef GreenTab As Windows.Forms.PictureBox)
        picCasGue.BringToFront()
        picCasGro.BringToFront()
        picCasHou.BringToFront()

        GreenTab.BringToFront()

        ' For example, picCasHou_G hides both buttons, while picCasGue_G or picCasGro_G shows
        ' them.
        btnCasRetrieve.Visible = (GreenTab.Name <> "picCasHou_G")
        btnCasInH.Visible = (GreenTab.Name <> "picCasHou_G")
    End Sub
    ''' <summary>
    ''' Restacks the four PBX tab images, then puts the chosen green image on top.
    ''' </summary>
    Private Sub ResetPBXTabs(ByRef GreenTab As Windows.Forms.PictureBox)

        picPBXGue.BringToFront()
        picPBXGro.BringToFront()
        picPBXArr.BringToFront()
        picPBXDep.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>
    ''' Restacks the four supervisor tab images, then puts the chosen green image on top.
    ''' </summary>
    Private Sub ResetSupervisorTabs(ByRef GreenTab As Windows.Forms.PictureBox)
        picSupRes.BringToFront()
        picSupSta.BringToFront()
        picSupRep.BringToFront()
        picSupSys.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>
    ''' Restacks the main menu images, including pbInterface_B. The caller in
    ''' LoadInterfaceLimitedScreens passes pbInterface as the image to raise last.
    ''' </summary>
    Private Sub ResetMenuTabs(ByRef GreenTab As Windows.Forms.PictureBox)
        ResRes_B.BringToFront()
        ResGro_B.BringToFront()
        ResCas_B.BringToFront()
        ResPBX_B.BringToFront()
        ResRoo_B.BringToFront()
        ResSup_B.BringToFront()
        ResRep_B.BringToFront()
        pbInterface_B.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>
    ''' Each supervisor tab restacks its group and then selects the matching supervisor mode.
    ''' </summary>
    Private Sub picSupSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSupSys.Click
        ResetSupervisorTabs(picSupSys_G)
        ScreenSettings(FrontOffice.SupSystemMaint)
    End Sub
    Private Sub picSupRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSupRep.Click
        ResetSupervisorTabs(picSupRep_G)
        ScreenSettings(FrontOffice.SupReports)
    End Sub
    Private Sub picSupSta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSupSta.Click
        ResetSupervisorTabs(picSupSta_G)
        ScreenSettings(FrontOffice.SupStaSch)
    End Sub
    Private Sub picSupRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSupRes.Click
        ResetSupervisorTabs(picSupRes_G)
        ScreenSettings(FrontOffice.SupResPre)
    End Sub
    ''' <summary>
    ''' Each PBX tab click restacks the PBX images and then selects the PBX mode for guests, groups,
    ''' departures or arrivals.
    ''' </summary>
    Private Sub picPBXGue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPBXGue.Click
        ResetPBXTabs(picPBXGue_G)
        ScreenSettings(FrontOffice.PBX)
    End Sub
    Private Sub picPBXGro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPBXGro.Click
        ResetPBXTabs(picPBXGro_G)
        ScreenSettings(FrontOffice.PBXGroup)
    End Sub
    Private Sub picPBXDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPBXDep.Click
        ResetPBXTabs(picPBXDep_G)
        ScreenSettings(FrontOffice.PBXDeparture)
    End Sub
    Private Sub picPBXArr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPBXArr.Click
        ResetPBXTabs(picPBXArr_G)
        ScreenSettings(FrontOffice.PBXArrival)
    End Sub
#End Region
#Region "Main Menu Buttons"
    ''' <summary>
    ''' On hover, the close image is swapped for the translated "pbClose" image of this form, and
    ''' leaving restores "pbClose_B". Both images come from Translate.GetTranslatedImage, keyed by
    ''' form name and image name.
    ''' </summary>
    Private Sub pbClose_B_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose_B.MouseEnter
        pbClose_B.Image = Translate.GetTranslatedImage("frmFrontOffice", "pbClose")
    End Sub
    Private Sub pbClose_B_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose_B.MouseLeave
        pbClose_B.Image = Translate.GetTranslatedImage("frmFrontOffice", "pbClose_B")
    End Sub
    Private Sub pbHelp_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbInterface.Click
    End Sub
    Private Sub pbInterface_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbInterface_B.Click
        LoadInterfaceLimitedScreens()
    End Sub
    ''' <summary>
    ''' The interfaces screen opens only when VM_EmpLogIn.AccessFRONTOFFICE_INTERFACES is true.
    ''' Otherwise an access-denied message is shown.
    ''' </summary>
    Private Sub LoadInterfaceLimitedScreens()
        '******************************************************************************************************************
        ' If the user has access to the Interfaces screen, then Load the screen
        ' ... Otherwise Not.
        '******************************************************************************************************************

        If VM_EmpLogIn.AccessFRONTOFFICE_INTERFACES Then
            Try
                ' Before leaving, any open reservation form gets focus on its guest ID box. When
                ' gResID is nonzero, it is also validated. If validation throws, the screen switch
                ' below is skipped.
                If Not NewMDIRes Is Nothing Then
                    NewMDIRes.txtGuestID.Focus()
                    If gResID <> 0 Then
                        NewMDIRes.ValidateAll()
                    End If
                End If
                ResetMenuTabs(pbInterface)
                ScreenSettings(Interfaces)
            Catch ex As Exception
                ' On failure the user is returned to the reservation form along with the exception
                ' text. If NewMDIRes is Nothing, no message is shown.
                If Not NewMDIRes Is Nothing Then
                    NewMDIRes.BringToFront()
                    NewMDIRes.Show()
                    MsgBox(ex.Message)
                End If
            End Try
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub
#End Region
#Region "btnRes..."   'Reservation Actions
    ''' <summary>
    ''' After the check-in attempt, the registration card button is shown only if the reservation
    ''' now reads as checked in or checked out.
    ''' </summary>
    Private Sub btnResCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResCheckIn.Click
        NewMDIRes.CheckIn(False) 'False => Do not chek from DoubleClick
        Select Case NewMDIRes.ResStatus
            Case ReservationStatus.CheckedIn, ReservationStatus.CheckedOut
                btnResRegCard.Visible = True
            Case Else
                btnResRegCard.Visible = False
        End Select
    End Sub
    Private Sub btnResAdvDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResAdvDep.Click
        ' An advance deposit is offered only for Reserved or Confirmed reservations. Any other
        ' status shows an invalid-status message.
        Select Case NewMDIRes.ResStatus
            Case ReservationStatus.Reserved, ReservationStatus.Confirmed
                Dim nfrmAdv As New frmFroResCheckIn(False)
                nfrmAdv.Mode = frmFroResCheckIn.FormMode.AdvDeposit
                nfrmAdv.Text = m_sMsg_Advance_Deposit
                ' On OK, the rate info is updated and the status is set to Confirmed before the
                ' reservation and its deposit detail are reloaded, so the reload picks up both
                ' changes.
                If nfrmAdv.ShowDialog(Me) = DialogResult.OK Then
                    NewMDIRes.UpdateRateInfo()
                    NewMDIRes.UpdateResStatusChange(ReservationStatus.Confirmed)
                    nfrmAdv.Dispose()
                    nfrmAdv = Nothing
                    NewMDIRes.LoadReservationByID()
                    NewMDIRes.LoadDepositDetail()
                Else
                    ' The dialog is disposed on cancel too, so neither outcome leaves it open.
                    nfrmAdv.Dispose()
                End If

            Case Else
                MsgBox(m_sMsg_Can_not_process_Advanced_Deposit_for_this_reservation & m_sSpace, MsgBoxStyle.Information, m_sMsg_Invalid_Status)

        End Select
    End Sub
    Private Sub btnResCanRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResCanRes.Click
        ' sTitle is the caption of any message raised in the Try. It changes to the reactivation
        ' caption in mode 1.
        Dim sTitle As String = m_sMsg_Cancel_Reservation
        Try
            ' miCancelMode 0 cancels and 1 reactivates. Any other value skips both and only
            ' updates the registration card button.
            Select Case miCancelMode
                Case 0 'Cancellation
                    Select Case NewMDIRes.ResStatus
                        Case ReservationStatus.Reserved, ReservationStatus.Confirmed
                            NewMDIRes.CancelRes(False) 'Fal => Do not cancel group from Grid
                        Case Else
                            ' Status checks throw instead of showing a message directly, so every
                            ' refusal appears through the single Catch with sTitle as its caption.
                            Throw New Exception(m_sMsg_Can_not_Cancel_this_Reservation_Invalid_Status)
                    End Select
                Case 1 'Re-activation
                    sTitle = m_sMsg_Reactivate_Reservation

                    '-- Fix Reservation Reactivation TTP #1951
                    If gResGroupID <> 0 Then
                        ' A reservation that belongs to a group cannot be reactivated while the
                        ' group's status reads as Canceled.
                        Dim oGRS As ReservationStatus = Reservation.CheckGroupResStatus(gResGroupID)
                        If oGRS = ReservationStatus.Canceled Then
                            Throw New Exception(m_sMsg_Cannot_reactivate_Main_Group_has_been_cancelled)
                        End If
                    End If

                    ' ReActivateSubFolio returns True on success. Only then, and only when
                    ' LicenseKey.CRZalriTro2 is true, is btnRes_Click called with Nothing for both
                    ' arguments.
                    If NewMDIRes.ReActivateSubFolio Then

                        'Reservatin is Re-activated
                        If LicenseKey.CRZalriTro2 Then btnRes_Click(Nothing, Nothing)

                    End If
            End Select

            'Prepare the screen depending on the final Res Status
            '=====================================================
            Select Case NewMDIRes.ResStatus
                ' The registration card button follows the status after the cancel or
                ' reactivation. It is visible only for checked in or checked out.
                Case ReservationStatus.CheckedIn, ReservationStatus.CheckedOut
                    btnResRegCard.Visible = True
                Case Else
                    btnResRegCard.Visible = False
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, sTitle)
        End Try
    End Sub
#End Region
#Region "Supervisor PB"
    Private Sub btnSupResNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupResNon.Click
        ' Each supervisor button below maps directly to one FrontOffice mode, without restacking
        ' tabs.
        ScreenSettings(FrontOffice.SupResNon)
    End Sub
    Private Sub btnSupOpeBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupOpeBan.Click
        ScreenSettings(FrontOffice.SupOpeBnk)
    End Sub
    Private Sub btnSupOpeUnv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ScreenSettings(FrontOffice.SupOpeDepUnv)
    End Sub
    Private Sub btnSupOpeVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupOpeVer.Click
        ScreenSettings(FrontOffice.SupOpeDepVer)
    End Sub
    Private Sub btnSupGueReq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupGueReq.Click
        ScreenSettings(FrontOffice.SupGueReq)
    End Sub
    Private Sub btnSupResSpe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupResSpe.Click
        ScreenSettings(FrontOffice.SupResSpe)
    End Sub
    Private Sub btnSupResPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupResPre.Click
        ScreenSettings(FrontOffice.SupResPre)
    End Sub
    Private Sub btnSupResInf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '= 2.6.7 Arrival Preferences and Influence Preferences Tab Problem Solved 
        Dim frmTempInfo As New frmInfo()
        Dim m_status As String = StatusBarPanel2.Text

        StatusBarPanel2.Text = m_sMsg_SUPERVISOR & " - " & m_sMsg_INFO


        With CType(frmTempInfo, Object)
            .SuspendLayout()

            .Location = New Point(0, 0)
            .MdiParent = Me
            .Dock = DockStyle.Fill
            .BringToFront()
            .Show()

            .ResumeLayout()
        End With

        '= 5.0.0.9 Restore the window title
        '
        StatusBarPanel2.Text = m_status
    End Sub
    Private Sub btnSupResRea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupResRea.Click
        ScreenSettings(FrontOffice.SupResRea)
    End Sub
    Private Sub btnSupResLos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupResLos.Click
        ScreenSettings(FrontOffice.SupResLos)
    End Sub
    Private Sub btnSupResHot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupResHot.Click
        ScreenSettings(FrontOffice.SupResHot)
    End Sub
    ''' <summary>
    ''' Retrieve opens the cash search screen. ResetCashieringTabs hides this button while the house
    ''' tab is selected.
    ''' </summary>
    Private Sub btnCasRetrieve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasRetrieve.Click
        ScreenSettings(FrontOffice.CashSearch)
    End Sub
    Private Sub btnSupStaShi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupStaShi.Click
        ScreenSettings(FrontOffice.SupStaShf)
    End Sub
    Private Sub btnSupStaEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ScreenSettings(FrontOffice.SupStaSch)
    End Sub

#End Region
#Region "Groups"
    ''' <summary>
    ''' Unlike the tab handlers, group search switches screens first and then restacks the group
    ''' tabs with the group image on top.
    ''' </summary>
    Private Sub btnGroSea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroSea.Click
        ScreenSettings(FrontOffice.GroSearch)
        ResetGroupTabs(picGroup_G)
    End Sub
    Private Sub btnGroAva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroAva.Click
        ' The current mode is recorded as Group before switching to Availability, so the
        ' availability screen is entered from a group context.
        miCurrentFOMode = FrontOffice.Group
        ScreenSettings(FrontOffice.Availability)
        ResetGroupTabs(picGroup_G)
    End Sub
    ''' <summary>
    ''' The group form reports new-versus-existing here. The flag is copied back, SetGroResMode
    ''' runs, and then the group screen is shown.
    ''' </summary>
    Private Sub NewMDIGro_ChangeResMode(ByVal sender As System.Object, ByVal e As ResModeEventArgs) Handles NewMDIGro.ChangeResMode
        NewMDIGro.mbNewResGro = e.IsNewRes
        SetGroResMode()
        ScreenSettings(FrontOffice.Group)
    End Sub
    ''' <summary>
    ''' The same handler serves both hot list buttons.
    ''' </summary>
    Private Sub btnGroHot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroHot.Click, btnGroHotChangeMode.Click
        ScreenSettings(FrontOffice.GroHotList)
    End Sub
    Private Sub NewMDIGroSea_SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs) Handles NewMDIGroSea.SelectSearchID
        With NewMDIGro
            ' PKey1 becomes the history ID and PKey the allocation ID. mbNewResGro is set to False
            ' so the allocation is treated as existing when LoadGroupAllocationInfo runs.
            .miGroupHistoryID = e.PKey1
            .miGroupAllocationID = e.PKey
            .mbNewResGro = False
            .LoadGroupAllocationInfo()
            ''Based on this search Dates take it to form data fields and vars
            ArrDateIni = .ArrDateIni : ArrDateEnd = .ArrDateEnd
            iGroID = .miGroupAllocationID
        End With

        ScreenSettings(FrontOffice.Group)

        '*** Enable Guarantee Status for Groups
        If NewMDIGro.cboGuaranteeType.SelectedIndex > 1 Then
            SetGroGuaranteeStatusMode(True)
        Else
            SetGroGuaranteeStatusMode(True)
        End If

    End Sub
    Private Sub btnGroupAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupAdd.Click

        ' A new group is started by setting the new flag, restacking the tabs and recording Group
        ' as LastGroupTab before the screen switch.
        NewMDIGro.mbNewResGro = True
        ResetGroupTabs(picGroup_G)

        LastGroupTab = FrontOffice.Group

        ScreenSettings(FrontOffice.Group)

        ' The allocation drop text colour is set to black after the group screen is shown.
        NewMDIGro.txtAllocationDrop.ForeColor = Utility.ColorBlack

    End Sub
    Private Sub btnGroupDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupDeposit.Click
        ' A group advance deposit is allowed only for Reserved or Confirmed groups. The dialog
        ' receives the allocation ID and the group deposit mode.
        Select Case NewMDIGro.ResStatus
            Case ReservationStatus.Reserved, ReservationStatus.Confirmed
                Dim nfrmAdv As New frmFroResCheckIn(False)
                nfrmAdv.Mode = frmFroResCheckIn.FormMode.AdvDepositGroup
                nfrmAdv.GroupAllocationID = NewMDIGro.miGroupAllocationID
                nfrmAdv.Text = m_sMsg_Advance_Deposit_For_Groups
                ' On OK, the group is marked Confirmed and its allocation info is reloaded. The
                ' dialog is disposed in both cases.
                If nfrmAdv.ShowDialog(Me) = DialogResult.OK Then
                    NewMDIGro.UpdateResStatusChange(ReservationStatus.Confirmed)
                    NewMDIGro.LoadGroupAllocationInfo()
                End If
                nfrmAdv.Dispose()
            Case Else
                MsgBox(m_sMsg_Can_not_process_Advanced_Deposit_for_this_reservation & m_sSpace, MsgBoxStyle.Information, m_sMsg_Invalid_Status)
        End Select
    End Sub
    Private Sub btnGroupCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupCheckIn.Click
        ' For guarantee type 2 the whole group's status is read first. Checked in, canceled or
        ' checked out each stop with a message. Any other status asks Yes/No before
        ' NewMDIGro.CheckIn runs. Other guarantee types go to the group check-in screen.
        If NewMDIGro.miGuaranteeTypeID = 2 Then 'Group Master 
            Dim nIResStatus As ReservationStatus = Reservation.CheckGroupResStatus(NewMDIGro.miGroupAllocationID)
            Select Case nIResStatus
                Case ReservationStatus.CheckedIn
                    MsgBox(m_sMsg_Group_already_checked_in)
                    Exit Sub
                Case ReservationStatus.Canceled : MsgBox(m_sMsg_Group_has_been_Canceled_Cannot_Check_In)
                    Exit Sub
                Case ReservationStatus.CheckedOut : MsgBox(m_sMsg_Group_has_been_Checked_Out)
                    Exit Sub
                Case Else
                    If MsgBox(m_sMsg_Based_on_Guarantee_Type_Can_only_Check_In_Group_Master & " " & vbCrLf & m_sMsg_Continue, vbYesNo) = vbYes Then
                        NewMDIGro.CheckIn()
                    End If
            End Select
        Else 'Individual Reservation
            ScreenSettings(FrontOffice.GroCheckIn)
        End If

    End Sub
    Private Sub btnGroupLetter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupLetter.Click
        Dim oReport As New Business.RegCardConfirmLetterGRP()
        Dim sSQL As String
        Dim sFileName As String
        Dim iRDLID As Integer
        Dim iLangID As Integer

        ' Letters are produced only for Confirmed, Reserved or Canceled groups. Any other status
        ' shows the already-checked-in message.
        If NewMDIGro.ResStatus = ReservationStatus.Confirmed OrElse NewMDIGro.ResStatus = ReservationStatus.Reserved OrElse NewMDIGro.ResStatus = ReservationStatus.Canceled Then
            ' A positive language selection is used. Otherwise the default language ID from
            ' LanguagePreference is used.
            If NewMDIGro.cboLanguage.SelectedValue > 0 Then
                iLangID = CInt(NewMDIGro.cboLanguage.SelectedValue)
            Else
                iLangID = Business.LanguagePreference.GetDefaultLanguageID
            End If
            ' The e-mail path is taken when the confirmation value is 2 or its text is "Email", in
            ' any case. Everything else prints.
            If NewMDIGro.cboConf.SelectedValue = 2 Or Trim(NewMDIGro.cboConf.Text) = "Email" Then
                ' The pattern accepts a local part of word characters, hyphens and dots, then
                ' either a bracketed numeric prefix or dot-separated labels, ending in 2 to 4
                ' letters or 1 to 3 digits. An address that fails the pattern is printed instead
                ' of mailed.
                If System.Text.RegularExpressions.Regex.IsMatch(NewMDIGro.txtEmail.Text, "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$") Then
                    Dim CKRows As Integer = 0
                    Dim iResStatusID As Integer = 0
                    Dim hAdvDeposit As Decimal = 0
                    Dim cGroMas As String = ""
                    Dim oTable As DataTable
                    ' The header row comes from dbo.udf_VM_RegConfirmHdrGRP for the group's first
                    ' subfolio. The integer ID is joined into the SQL text.
                    Dim SubFolioID As Integer = Business.Reports.FirstGroupSubFolioID(NewMDIGro.miGroupAllocationID)
                    cGroMas = "SELECT *, '' AS Text FROM dbo.udf_VM_RegConfirmHdrGRP(" & SubFolioID & ") "
                    oTable = SQLServer.ExecSQLReturnDT(cGroMas, "NewTable")
                    If Not oTable Is Nothing AndAlso oTable.Rows.Count > 0 Then
                        ' A negative AdvDeposit is turned positive. For example, -150 becomes 150,
                        ' while a null, zero or positive value leaves hAdvDeposit at 0. If the
                        ' table is empty, both status and deposit stay 0.
                        If Not oTable.Rows(0)("AdvDeposit") Is System.Convert.DBNull AndAlso CDec(oTable.Rows(0)("AdvDeposit")) < 0 Then
                            hAdvDeposit = CDec(oTable.Rows(0)("AdvDeposit")) * -1
                        End If
                        If Not oTable.Rows(0)("ResStatusID") Is System.Convert.DBNull Then
                            iResStatusID = CInt(oTable.Rows(0)("ResStatusID"))
                        End If
                    End If
                    ' The confirmation letter layout is chosen from the status, language and
                    ' deposit amount, and that ID picks the HTML file name.
                    iRDLID = oReport.GetConfLetterID(iResStatusID, iLangID, hAdvDeposit)
                    sFileName = Reservation.GetHTMLFileName(NewMDIGro.miGroupAllocationID, True, iRDLID)
                    ' When an HTML file name exists, that file is e-mailed and a confirmation is
                    ' shown once it is sent. Otherwise the report object builds and sends the letter
                    ' itself, with no message here.
                    If Len(sFileName) > 0 Then
                        If Reservation.EmailHTML(sFileName, NewMDIGro.txtEmail.Text, NewMDIGro.miGroupAllocationID, iLangID) Then MsgBox(m_sMsg_The_Email_was_sent_to & " " & NewMDIGro.txtEmail.Text)
                    Else
                        oReport.EmailConfirmLetterGRP(iLangID, NewMDIGro.txtEmail.Text, False, NewMDIGro.miGroupAllocationID, True)
                    End If
                Else
                    ' An address that fails the pattern falls back to a printed letter.
                    oReport.PrintRegCardConfirmLetterGRP(iLangID, NewMDIGro.miGroupAllocationID)
                End If
            Else
                oReport.PrintRegCardConfirmLetterGRP(iLangID, NewMDIGro.miGroupAllocationID)
            End If
        Else
            MsgBox(m_sMsg_Group_already_checked_in)
        End If
    End Sub
    Private Sub btnGroupCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupCancel.Click
        Select Case NewMDIGro.ResStatus
            Case ReservationStatus.Reserved, ReservationStatus.Confirmed
                Try
                    ' CheckGroupCancel returns one of several codes. 0 cancels at once, 1 opens
                    ' the group cancel screen, 2 refuses until the balance is zero, and any other
                    ' value throws and is shown with the Group Cancel caption.
                    Select Case Reservation.CheckGroupCancel(NewMDIGro.miGroupAllocationID)
                        Case 0 : NewMDIGro.GroupCancel()
                        Case 1 : ScreenSettings(FrontOffice.GroCancel)
                        Case 2 : MsgBox(m_sMsg_The_account_balance_needs_to_be_zero_before_it_can_be_cancelled, MsgBoxStyle.Information, m_sMsg_Cancel_Not_Executed)
                        Case Else : Throw New Exception(m_sMsg_Error_in_Group_Cancel_Validity_Check)
                    End Select

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_Group_Cancel)
                End Try

            Case Else
                MsgBox(m_sMsg_Can_not_Cancel_this_reservation, MsgBoxStyle.Information, m_sMsg_Invalid_Status)
        End Select
    End Sub
#End Region
#Region "frmFroCasGue"
    ''' <summary>
    ''' Express runs only when the guest cashiering form exists and has not been disposed.
    ''' </summary>
    Private Sub btnCasExpress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCasExpress.Click
        If Not frmCasGue Is Nothing AndAlso Not frmCasGue.IsDisposed Then
            frmCasGue.Express()
        End If
    End Sub
#End Region
#Region "frmFroCasSea"
    ''' <summary>
    ''' The sender's Name is stored before anything else, so btnCasDetClose_Click can return to the
    ''' form that asked for the folio.
    ''' </summary>
    Private Sub frmCasSea_RetrieveOldFolio(ByVal sender As Object, ByVal e As frmFroCasSea.OldFolioArgs) Handles frmCasSea.RetrieveOldFolio
        '***
        '*** Show Old Cash Detail
        '***

        '*** Save Where the Cash Detail was called from
        mstrPrior2CashDetail = CType(sender, Windows.Forms.Form).Name

        '*** If a cash Detail is New for that Guest ==> Create the Instance and show
        If Not frmCasDet Is Nothing Then
            ' Any previous detail form is disposed and released, so frmCasDet always refers to the
            ' single newly created instance.
            If Not frmCasDet.IsDisposed Then
                frmCasDet.Dispose()
            End If

            frmCasDet = Nothing

        End If

        '*** If a cash Folio/Detail does not exist ==> Create the Instance and show
        '=== Startup Performance Update ===
        frmCasDet = FormsHelper.Create(Of frmFroCasDet)()

        ' Folio data is loaded before Show, using the subfolio ID and its type as an integer. The
        ' form is docked to fill the MDI area after it is shown.
        With frmCasDet
            .MdiParent = Me
            .BringToFront()
            .LoadFormData(e.SubFolioID, CInt(e.SubFolioType))
            .Show()
            .Dock = DockStyle.Fill
        End With

        subCasDet.BringToFront()
        ' All six detail buttons are made visible first. A checked-out folio then hides check-out,
        ' post, redeem and split, which leaves only void and preview.
        btnCasDetVoid.Visible = True
        btnCasDetSplit.Visible = True
        btnCasDetRedeem.Visible = True
        btnCasDetPost.Visible = True
        btnCasDetPreview.Visible = True
        btnCasDetCheckOut.Visible = True

        If e.FolioStatus = ReservationStatus.CheckedOut Then
            btnCasDetCheckOut.Visible = False
            btnCasDetPost.Visible = False
            btnCasDetRedeem.Visible = False
            btnCasDetSplit.Visible = False
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Duplication is handed to the reservation form with False as its flag.
    ''' </summary>
    Private Sub btnResDupRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResDupRes.Click
        NewMDIRes.DuplicateRes(False)
    End Sub
    ''' <summary>
    ''' When the reservation form asks for its tabs to be updated, SetResMode rebuilds the
    ''' reservation mode.
    ''' </summary>
    Private Sub NewMDIRes_UpdateResTabs(ByVal sender As System.Object, ByVal e As ResTabEventArgs) Handles NewMDIRes.UpdateResTabs
        SetResMode()
    End Sub

#End Region
#Region "Supervisor"
    Private Sub btnSupSysInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupSysInt.Click
        ScreenSettings(FrontOffice.SupSysInt)
    End Sub
#End Region
#Region "Supervisor/Reports"
    ''' <summary>
    ''' Each report button maps directly to a FrontOffice report mode. Note that the numbered modes
    ''' do not follow button order: for example, resource activity uses SupReport9 and market uses
    ''' SupReport3.
    ''' </summary>
    Private Sub btnSupRepRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepRes.Click
        ScreenSettings(FrontOffice.SupReports)
    End Sub
    Private Sub btnSupRepRat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepRat.Click
        ScreenSettings(FrontOffice.SupReport2)
    End Sub
    Private Sub btnSupRepResAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepResAct.Click
        ScreenSettings(FrontOffice.SupReport9)
    End Sub
    Private Sub btnSupRepMar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepMar.Click
        ScreenSettings(FrontOffice.SupReport3)
    End Sub
    Private Sub btnSupRepFCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepFCO.Click
        ScreenSettings(FrontOffice.SupReport4)
    End Sub
    Private Sub btnSupRepYie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepYie.Click
        ScreenSettings(FrontOffice.SupReport5)
    End Sub
    Private Sub btnSupRepAdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepAdv.Click
        ScreenSettings(FrontOffice.SupReport6)
    End Sub
    Private Sub btnSupRepRoo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupRepRoo.Click
        ScreenSettings(FrontOffice.SupReport7)
    End Sub
#End Region
#Region "Reports"
    ''' <summary>
    ''' The arrivals report button opens the general Reports mode.
    ''' </summary>
    Private Sub btnRepArr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepArr.Click
        ScreenSettings(FrontOffice.Reports)
    End Sub
#End Region
#Region " PRIVATE VARS "

#End Region
End Class
