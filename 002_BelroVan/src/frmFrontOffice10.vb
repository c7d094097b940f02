' Drives the front-office parent window: it holds the preview filter settings, closes or hides
' child screens, lays out the menu at load, and sends each menu or tab click to ResetMenuTabs and
' ScreenSettings. State is shared through module globals such as gResID, bNewRes, NewMDIRes,
' frmCasDet and the Last…Tab values. Most tab handlers first move focus to txtGuestID and call
' ValidateAll while a reservation is loaded, so any exception stops the switch and the catch block
' shows the reservation screen again with the message. Option Compare Text makes the string tests
' on form names here case-insensitive.
Option Compare Text

Partial Public Class frmFrontOffice
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Setting this to True also clears the checkout-only flag through its property, so a house
  ''' account preview never runs in checkout-only mode.
  ''' </summary>
  Public Property Preview_IsHouseAcct As Boolean
    Get
      Return m_bIsHouseAcct
    End Get
    Set
      m_bIsHouseAcct = Value
      ' Assigning False through the property only stores False; the filter reset in the setter
      ' runs only when the value is True.
      If m_bIsHouseAcct Then Preview_CheckoutONLY = False
    End Set
  End Property
  ''' <summary>
  ''' Checkout-only and the posting code, type and date filters exclude each other: True resets code
  ''' and type to 0 and both dates to the default date, and each filter setter below sets this flag
  ''' back to False.
  ''' </summary>
  Public Property Preview_CheckoutONLY As Boolean
    Get
      Return m_CASIsCheckout
    End Get
    Set
      m_CASIsCheckout = Value
      If m_CASIsCheckout = True Then
        m_CASPostingCodeID = 0
        m_CASPostingTypeID = 0
        m_CASFrom = Business.Globals.VM_Date.gdatDefaultDate
        m_CASTo = Business.Globals.VM_Date.gdatDefaultDate
      End If
    End Set
  End Property
  Public Property Preview_PostingCodeID As Integer
    Get
      Return m_CASPostingCodeID
    End Get
    Set
      ' Values of zero or less are stored as 0, e.g. -5 becomes 0, the same value the checkout
      ' setter writes.
      If Value > 0 Then
        m_CASPostingCodeID = Value
      Else
        m_CASPostingCodeID = 0
      End If
      ' Writes the field directly rather than the property, so the other filters keep their
      ' values.
      m_CASIsCheckout = False
    End Set
  End Property
  Public Property Preview_PostingTypeID As Integer
    Get
      Return m_CASPostingTypeID
    End Get
    Set
      If Value > 0 Then
        m_CASPostingTypeID = Value
      Else
        m_CASPostingTypeID = 0
      End If
      m_CASIsCheckout = False
    End Set
  End Property
  ''' <summary>
  ''' Both date setters store the value as given; nothing checks that From is on or before To.
  ''' </summary>
  Public Property Preview_DateFrom As Date
    Get
      Return m_CASFrom
    End Get
    Set
      m_CASFrom = Value
      m_CASIsCheckout = False
    End Set
  End Property
  Public Property Preview_DateTo As Date
    Get
      Return m_CASTo
    End Get
    Set
      m_CASTo = Value
      m_CASIsCheckout = False
    End Set
  End Property

  ''' <summary>
  ''' Walks every MDI child: listed screens are closed, their remaining controls disposed and a
  ''' collection forced, while any unlisted child is only hidden. MdiChildren returns a new array,
  ''' so closing forms inside the loop does not upset the enumeration.
  ''' </summary>
  Private Sub CloseMDIChildForms()

    ' close all the mdi childs

    Dim frm As Form
    Dim bIsChild As Boolean = False

    For Each frm In MdiChildren
      'check if caller is a child also
      Select Case frm.Name
        ' After closing, the children are scanned again; frmCasDet is cleared only when no cashier
        ' detail form remains, and pbClose_B_Click uses that reference to decide whether to leave
        ' the front office.
        Case "frmFroCasDet"
          frm.Close()
          Dim frmtemp As Form
          bIsChild = False
          For Each frmTemp In MdiChildren
            If frmTemp.Name = "frmFroCasDet" Then
              bIsChild = True
              Exit For
            End If
          Next
          If Not bIsChild Then frmCasDet = Nothing
        Case "frmFroCasGue", "frmFroCasGro", "frmFroCasHou", "frmFroSysInt", "frmFroSysIntCR", "frmFroResBook"
          frm.Close()
          ' Disposes every control still on the closed form unless it is already disposing, then
          ' drops the reference and waits for finalizers before collecting.
          For Each ctl As Control In frm.Controls
            If ctl IsNot Nothing Then If Not ctl.Disposing Then ctl.Dispose()
          Next
          frm = Nothing
          GC.WaitForPendingFinalizers()
          GC.Collect()
        ' The wait-list screen is closed only when miResWaitListID is 0; otherwise it is left as
        ' it is, neither closed nor hidden, because it does not reach Case Else.
        Case "frmFroResResWai"
          If miResWaitListID = 0 Then
            frm.Close()
            For Each ctl As Control In frm.Controls
              If ctl IsNot Nothing Then If Not ctl.Disposing Then ctl.Dispose()
            Next
            frm = Nothing
            GC.WaitForPendingFinalizers()
            GC.Collect()
          End If
        Case "frmFroResResRoo", "frmFroRepGroRoo"
          frm.Close()
          For Each ctl As Control In frm.Controls
            If ctl IsNot Nothing Then If Not ctl.Disposing Then ctl.Dispose()
          Next
          frm = Nothing
          GC.WaitForPendingFinalizers()
          GC.Collect()

        ' Other children keep their state: they are sent behind and hidden so they can be shown
        ' again later.
        Case Else
          frm.SendToBack()
          frm.Hide()
      End Select
    Next

  End Sub

  ''' <summary>
  ''' Hides each direct child control whose exact type is Panel; comparing FullName means classes
  ''' derived from Panel are not matched.
  ''' </summary>
  Private Sub HideSubMenu()
    Dim i As Integer
    For i = 0 To Me.Controls.Count - 1
      Select Case Me.Controls(i).GetType().FullName
        Case "System.Windows.Forms.Panel"
          Me.Controls(i).Visible = False
      End Select
    Next
  End Sub

  ''' <summary>
  ''' Builds the screen: translates it, adjusts the tab strip for Italy and the menu bar for the
  ''' lite mode, resets the reservation globals and opens the reservation child or a pending quick
  ''' link.
  ''' </summary>
  Private Sub FrontOffice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The three status labels are saved before translation and written back after it, so
    ' TranslateForm cannot replace their run-time text.
    Dim strMDI_CS As String = lblCS.Text
    Dim strMDI_User As String = lblUser.Text
    Dim strMDI_Sysdate As String = lblSysdate.Text

    ' Translate this screen's controls
    Business.Globals.Translate.TranslateForm(Me)
    lblCS.Text = strMDI_CS
    lblUser.Text = strMDI_User
    lblSysdate.Text = strMDI_Sysdate

    frmNewMDI.MdiParent = Me

    If Business.Globals.VM_App.bTrainingMode Then : pbLogo.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train") : End If

    ' Italian layout places each tab 132 pixels apart (0, 132, 264 … 792); each grey _G image sits
    ' at the same point as its coloured one, and bringing the _G first puts the coloured image on
    ' top. Only this layout shows the room member tab and the deduct tax button.
    If Business.Globals.Country.IsItalyLocal() Then
      picGuest_G.BringToFront()
      picGuest.BringToFront()

      picAccount.Location = New System.Drawing.Point(132, 0)
      picAccount_G.Location = New System.Drawing.Point(132, 0)
      picAccount_G.BringToFront()
      picAccount.BringToFront()

      picRoomMember.Location = New System.Drawing.Point(264, 0)
      picRoomMember_G.Location = New System.Drawing.Point(264, 0)
      picRoomMember.Visible = True
      picRoomMember_G.Visible = True
      picRoomMember_G.BringToFront()
      picRoomMember.BringToFront()

      picDeposit.Location = New System.Drawing.Point(396, 0)
      picDeposit_G.Location = New System.Drawing.Point(396, 0)
      picDeposit_G.BringToFront()
      picDeposit.BringToFront()

      picActivities.Location = New System.Drawing.Point(528, 0)
      picActivities_G.Location = New System.Drawing.Point(528, 0)
      picActivities.SizeMode = PictureBoxSizeMode.CenterImage
      picActivities_G.SizeMode = PictureBoxSizeMode.CenterImage
      picActivities_G.BringToFront()
      picActivities.BringToFront()

      picHistory.Location = New System.Drawing.Point(660, 0)
      picHistory_G.Location = New System.Drawing.Point(660, 0)
      picHistory_G.BringToFront()
      picHistory.BringToFront()

      picMod.Location = New System.Drawing.Point(792, 0)
      picMod_G.Location = New System.Drawing.Point(792, 0)
      picMod_G.BringToFront()
      picMod.BringToFront()

      btnDeductTax.Visible = True
    End If

    ' Starts in new-reservation mode with no reservation, guest history or group loaded, and a
    ' date range of a single accounting day.
    bNewRes = True
    modMain.gResID = 0
    modMain.gGuestHistoryID = 0
    modMain.gGroupID = 0
    modMain.gResGroupID = 0
    mdBeginDate = Business.Utility.AccountingTimeStamp().Date
    mdEndDate = Business.Utility.AccountingTimeStamp().Date
    lblSysdate.Text = Business.Utility.AccountingTimeStamp().ToShortDateString()                            'only to set the date

    StatusBarPanel1.Text = m_sMsg_FRONTOFFICE
    StatusBarPanel2.Text = m_sMsg_NEW_RESERVATION

    ' Lite mode hides the group and PBX buttons and moves the rest left to slot n at 14 + 84n,
    ' e.g. ResRes at 98, ResCas at 182 and pbClose_B at 854; the info and quick link buttons share
    ' x = 14 + 924 + 5 = 943, at y 20 and 53.
    If modMain.gbVM_Lite Then

      Dim iLeft As Integer = 14
      Dim iBy As Integer = 84

      ResGro.Visible = False
      ResGro_B.Visible = False

      ResRes_B.Location = New Point(iLeft + (iBy * 1), 25)
      ResRes.Location = New Point(iLeft + (iBy * 1), 25)
      ResCas_B.Location = New Point(iLeft + (iBy * 2), 25)
      ResCas.Location = New Point(iLeft + (iBy * 2), 25)
      ResPBX.Visible = False
      ResPBX_B.Visible = False
      ResRoo_B.Location = New Point(iLeft + (iBy * 3), 25)
      ResRoo.Location = New Point(iLeft + (iBy * 3), 25)
      ResSup_B.Location = New Point(iLeft + (iBy * 4), 25)
      ResSup.Location = New Point(iLeft + (iBy * 4), 25)
      ResRep_B.Location = New Point(iLeft + (iBy * 5), 25)
      ResRep.Location = New Point(iLeft + (iBy * 5), 25)
      pbAcct_B.Location = New Point(iLeft + (iBy * 6), 25)
      pbAcct_B.Visible = True
      pbSAM_B.Location = New Point(iLeft + (iBy * 7), 25)
      pbSAM_B.Visible = True
      pbMgmt_B.Location = New Point(iLeft + (iBy * 8), 25)
      pbMgmt_B.Visible = True
      pbInterface.Location = New Point(iLeft + (iBy * 9), 25)
      pbInterface_B.Location = New Point(iLeft + (iBy * 9), 25)
      pbClose_B.Location = New Point(iLeft + (iBy * 10), 25)
      pbInfo_B.Location = New Point(iLeft + (iBy * 11) + 5, 20)
      btnQL_B.Location = New Point(iLeft + (iBy * 11) + 5, 53)
    End If

    With NewMDIRes
      .MdiParent = Me
      .BringToFront()
      .Show()
      .Dock = DockStyle.Fill
      ' A nonzero KeyShortCut is a quick link waiting to open; it is shown and cleared, otherwise
      ' the last reservation tab is restored.
      If KeyShortCut = 0 Then
        ScreenSettings(LastReservationTab)
      Else
        ShowQuickLinkForm(KeyShortCut)
        KeyShortCut = 0
      End If
    End With

    'Notify device server that VM is active
    Business.Globals.DeviceServer.sbSend(BelroVan.Business.enFNCodesToSRV.fnActive, 1.ToString() & "~")

  End Sub

  ''' <summary>
  ''' May be called from any thread: when the label's handle belongs to another thread it calls
  ''' itself again through Invoke, and the second call sets Visible. Any exception is swallowed, so
  ''' a failure leaves the label unchanged.
  ''' </summary>
  Public Sub SetGuestRequestAlert(ByVal bEnable As Boolean)
    Try
      If Me.lblGuestRequestsPending.InvokeRequired Then
        Dim d As New SetGuestRequestAlertCallback(AddressOf SetGuestRequestAlert)
        Me.lblGuestRequestsPending.Invoke(d, New Object() {bEnable})
      Else
        Me.lblGuestRequestsPending.Visible = bEnable
      End If
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Leaves the front office only when no cashier detail screen is left open; otherwise that screen
  ''' is brought forward. The Finally block always resets LastParent and LastOption.
  ''' </summary>
  Private Sub pbClose_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose_B.Click

    Dim sTitle As String = m_sMsg_Close_Reservation_Screen

    Try
      KeyShortCut = 0

      ' A new reservation that has an ID but is not yet saved blocks closing; the exception
      ' carries the message to the catch block, with the title changed to say a new reservation is
      ' in progress.
      If bNewRes AndAlso gResID <> 0 Then
        NewMDIRes.pbSave.Focus()
        sTitle = m_sMsg_Currently_Processing_New_Reservation
        Throw New Exception(m_sMsg_Please_Save_or_Cancel_this_reservation)
      End If

      ' A loaded existing reservation is validated and then written back before the child screens
      ' close.
      If gResID <> 0 AndAlso Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        NewMDIRes.ValidateAll()
        NewMDIRes.UpdateTables(False, False, False)
      End If

      ' This call may set frmCasDet to Nothing, which the next test depends on.
      Call CloseMDIChildForms()

      If frmCasDet Is Nothing Then

        ' Clears the four room, group, house and folio slots and the room chart start date so that
        ' nothing carries into the next visit.
        gstrRoomNum_1 = ""
        gstrRoomNum_2 = ""
        gstrRoomNum_3 = ""
        gstrRoomNum_4 = ""
        gintGroupID_1 = 0
        gintGroupID_2 = 0
        gintGroupID_3 = 0
        gintGroupID_4 = 0
        gintHouseID_1 = 0
        gintHouseID_2 = 0
        gintHouseID_3 = 0
        gintHouseID_4 = 0
        gstrFolioNum_1 = ""
        gstrFolioNum_2 = ""
        gstrFolioNum_3 = ""
        gstrFolioNum_4 = ""
        gstrGFolioNum_1 = ""
        gstrGFolioNum_2 = ""
        gstrGFolioNum_3 = ""
        gstrGFolioNum_4 = ""
        gdatRoomChartBegin = System.DateTime.MinValue
        KeyShortCut = 0
        ' Code after Close still runs in this handler: reservation locks are released, the IDs
        ' reset and the main screen shown.
        Me.Close()
        Business.Reservation.ReservationUnlockAll(Business.CentralResType.None)
        gResID = 0 : gGuestHistoryID = 0 : gGroupID = 0 : gResGroupID = 0
        NewMain.Show()
      Else
        frmCasDet.Show()
        subCasDet.BringToFront()
      End If
    Catch ex As Exception
      ' The failure path shows the reservation screen again and selects its menu tab before the
      ' message appears.
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        'reset all menu selections
        If NewMDIRes.Name = "frmFroRes" Then
          mnuRes.BringToFront()
          SubRes.BringToFront()
        End If
        ResetMenuTabs(ResRes)
      End If
      MsgBox(ex.Message, MsgBoxStyle.Information, sTitle)
    Finally
      LastParent = eMode.NA
      LastOption = -1
    End Try

  End Sub

  ''' <summary>
  ''' Switches without checking access or validating the current reservation, unlike the other menu
  ''' buttons.
  ''' </summary>
  Private Sub ResRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResRes_B.Click

    miCurrentFOMode = FrontOffice.Reservation
    ResetMenuTabs(ResRes)
    ScreenSettings(LastReservationTab)
  End Sub

  Private Sub ResGro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResGro_B.Click

    ' Access is checked before the Try, so a denied user changes no screen state.
    If Not Business.Globals.VM_EmpLogIn.AccessFRONTOFFICE_GROUPS Then
      MsgBox(m_sMsg_Access_Denied)
      Exit Sub
    End If
    Try
      ' Outside lite mode the group screen is rebuilt on each click: any open one is closed and a
      ' new instance is docked in its place.
      If Not gbVM_Lite Then
        If NewMDIGro IsNot Nothing AndAlso Not NewMDIGro.IsDisposed Then NewMDIGro.Close()
        NewMDIGro = New frmFroGro
        With NewMDIGro
          .MdiParent = Me
          .BringToFront()
          .Show()
          .Dock = DockStyle.Fill
        End With
      End If

      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        ' Validation runs only while a reservation is loaded (gResID not 0); an exception skips
        ' the mode and tab change.
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If

      miCurrentFOMode = FrontOffice.Group
      ResetMenuTabs(ResGro)
      ScreenSettings(LastGroupTab)
    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try
  End Sub

  Private Sub ResCas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResCas_B.Click

    If Not Business.Globals.VM_EmpLogIn.AccessFRONTOFFICE_CASHIERING Then
      MsgBox(m_sMsg_Access_Denied)
      Exit Sub
    End If
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetMenuTabs(ResCas)
      ScreenSettings(LastCashieringTab)
    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try

  End Sub

  Private Sub ResPBX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResPBX_B.Click

    If Not Business.Globals.VM_EmpLogIn.AccessFRONTOFFICE_PBX Then
      MsgBox(m_sMsg_Access_Denied)
      Exit Sub
    End If
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetMenuTabs(ResPBX)
      ' Each PBX visit starts on the guests sub-tab, whatever was selected before.
      ResetPBXTabs(picPBXGue_G)   'Guests
      ScreenSettings(LastPBXTab)
    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try

  End Sub

  Private Sub ResRoo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResRoo_B.Click

    If Not Business.Globals.VM_EmpLogIn.AccessFRONTOFFICE_ROOMRACK Then
      MsgBox(m_sMsg_Access_Denied)
      Exit Sub
    End If
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetMenuTabs(ResRoo)
      ScreenSettings(LastRoomRack)

    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try

  End Sub

  Private Sub ResSup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResSup_B.Click

    If Not Business.Globals.VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR Then
      MsgBox(m_sMsg_Access_Denied)
      Exit Sub
    End If
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetMenuTabs(ResSup)
      ScreenSettings(LastSupervisorTab)

    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try


  End Sub

  Private Sub ResRep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResRep_B.Click

    If Not Business.Globals.VM_EmpLogIn.AccessFRONTOFFICE_REPORTS Then
      MsgBox(m_sMsg_Access_Denied)
      Exit Sub
    End If
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetMenuTabs(ResRep)
      ScreenSettings(LastReportsTab)

    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try


  End Sub

  Private Sub ResUti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResUti_B.Click

    ResetMenuTabs(ResUti)
    ScreenSettings(LastUtilityTab)
  End Sub

  ''' <summary>
  ''' The guests tab opens without validating the current reservation; the other reservation tabs
  ''' validate first.
  ''' </summary>
  Private Sub cmdGuest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picGuest.Click
    ResetReservationTabs(picGuest_G)                 'Guests
    LastReservationTab = FrontOffice.Reservation
    ScreenSettings(FrontOffice.Reservation)
  End Sub

  Private Sub cmdAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picAccount.Click
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ' The chosen tab is recorded in LastReservationTab so that later ResRes clicks and the form
      ' load reopen it.
      ResetReservationTabs(picAccount_G)                 'Account Summary
      LastReservationTab = FrontOffice.GuestAccount
      ScreenSettings(FrontOffice.GuestAccount)
    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try
  End Sub

  Private Sub picRoomMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRoomMember.Click
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ' The room member tab is made visible only in the Italian layout set at load.
      ResetReservationTabs(picRoomMember_G)
      LastReservationTab = FrontOffice.ResRoomMember
      ScreenSettings(FrontOffice.ResRoomMember)
    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try
  End Sub

  Private Sub cmdDeposit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDeposit.Click
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetReservationTabs(picDeposit_G)
      LastReservationTab = FrontOffice.Deposit
      ScreenSettings(FrontOffice.Deposit)

    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try


  End Sub

  Private Sub cmdActivities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picActivities.Click
    Try
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetReservationTabs(picActivities_G)
      LastReservationTab = FrontOffice.Activities
      ScreenSettings(FrontOffice.Activities)
    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try

  End Sub

  ''' <summary>
  ''' Switches the group sub-tab without validating a reservation, and records it in LastGroupTab
  ''' for the next ResGro click.
  ''' </summary>
  Private Sub cmdGroupActivities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picGroActivities.Click
    ResetGroupTabs(picGroActivities_G)                   'Group Activities
    LastGroupTab = FrontOffice.GroupActivities
    ScreenSettings(FrontOffice.GroupActivities)
  End Sub

  Private Sub cmdMod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMod.Click
    Try

      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetReservationTabs(picMod_G)                 'Mode Detail
      LastReservationTab = FrontOffice.ModDetail
      ScreenSettings(FrontOffice.ModDetail)

    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try

  End Sub

  Private Sub cmdHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHistory.Click
    Try

      If Not NewMDIRes Is Nothing Then
        NewMDIRes.txtGuestID.Focus()
        If gResID <> 0 Then NewMDIRes.ValidateAll()
      End If
      ResetReservationTabs(picHistory_G)                 'Guest History
      LastReservationTab = FrontOffice.History
      ScreenSettings(FrontOffice.History)

    Catch ex As Exception
      If Not NewMDIRes Is Nothing Then
        NewMDIRes.BringToFront()
        NewMDIRes.Show()
        MsgBox(ex.Message)
      End If
    End Try

  End Sub

  Private Sub cmdRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRate.Click
    ' The rates of the menu's dates and room type, as the availability and room chart buttons open their screens;
    ' closing it returns to the reservation screen.
    Try
      ' gResID is an Integer here and becomes True when nonzero, so an unsaved new reservation
      ' with an ID blocks opening the rate screen.
      If bNewRes AndAlso gResID Then
        NewMDIRes.pbSave.Focus()
        Throw New Exception(m_sMsg_Please_Save_or_Cancel_this_reservation)
      End If
      ' Records the reservation screen as the place the rate screen goes back to.
      mPrevRateScreen = FrontOffice.Reservation
      ScreenSettings(FrontOffice.Rate)
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_Currently_Processing_New_Reservation)
    End Try
  End Sub
End Class
