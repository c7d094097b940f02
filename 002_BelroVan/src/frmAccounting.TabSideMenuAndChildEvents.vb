' Handles the menu, tab, side-panel and child-form events of the accounting MDI window. Most
' handlers pass an Accounting screen value to ScrSettings, then call ResetAccountingMenuBtn or a
' ResetTabMenu_ routine so the highlighted section button and tab match the new screen. mintBtn
' records the current top section, and LastCitLedTab, LastOwnStaTab and LastNigAudTab record the
' last tab in each section, so the close paths can return there. The reservation and cash detail
' children are held in frmChild_Res and frmChild_CashDtl, reused until they are disposed, and side
' buttons act on them only while they exist. Option Compare Text makes every string comparison
' here case-insensitive, including the checks on child form names.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmAccounting
    Inherits System.Windows.Forms.Form

#Region "Menu Button Clicks"


    ''' <summary>
    ''' Each menu handler in this region only passes its owner statement screen to ScrSettings. No
    ''' access right is checked here, unlike the section buttons further down.
    ''' </summary>
    Private Sub mnuOwnSta_ownLis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnSta_ownLis.Click
        Call ScrSettings(Accounting.ossOwnListing)
    End Sub

    Private Sub mnuOwnRev_OwnRev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnRev_OwnRev.Click
        Call ScrSettings(Accounting.ossOwnRevReport)
    End Sub

    Private Sub mnuOwnSta_OwnPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnSta_OwnPay.Click
        Call ScrSettings(Accounting.ossOwnPaybles)
    End Sub

    Private Sub mnuVoiChe_VoiChe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVoiChe_VoiChe.Click
        Call ScrSettings(Accounting.ossVoidChecks)
    End Sub

    Private Sub mnuOwnSta_Worksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnSta_Worksheet.Click
        Call ScrSettings(Accounting.oss1099WorkSheet)
    End Sub

    Private Sub mnuOwnSta_Setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnSta_Setup.Click
        Call ScrSettings(Accounting.ossSetup)
    End Sub

    Private Sub mnuOwnSta_TraLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnSta_TraLog.Click
        Call ScrSettings(Accounting.ossTransLog)
    End Sub

#End Region


#Region "Side Menu Buttons"

    Private Sub btnSideClose_Click(sender As System.Object, e As System.EventArgs) Handles btnSideClose.Click

        ' The screen to go back to depends on the active child's name. Reservation and night audit
        ' lists return to night audit, the adjust/void log returns to the account detail for
        ' gCLID, and anything else returns to the last section. A listing that closes itself to open
        ' its selection calls this after it closed, when Mono has no active child left.
        Select Case If(ActiveMdiChild Is Nothing, "", ActiveMdiChild.Name)

            ' Matching is against the active child's Form.Name, and Option Compare Text makes it
            ' case-insensitive. A child whose name is not listed falls through to Case Else.
            Case "frmFroRes", "frmAccNig_PreAud", "frmAccNig_GueDue", "frmAccNig_NoShows", "frmAccNig_OpeTra", "frmFroSysIntMonCR2"

                Call ScrSettings(Accounting.NightAudit)

            Case "frmAccCLAcc_TraLogAjustVoid"
                ' gCLID is a shared global, so the detail shown is for whichever account it holds
                ' at the moment the close runs.
                Call ShowAccDetail(gCLID)

            Case Else

                ' For any other child, mintBtn decides the section to return to. It is set by the
                ' travel agent, owner and City Ledger buttons. A value outside these three, such
                ' as one left by Night Audit, changes no screen.
                If mintBtn = Acc_Btn.btnTraAge Then
                    Call tabTraAge_Click(Me, e)
                ElseIf mintBtn = Acc_Btn.btnOwnSta Then
                    Call tabOwner_Click(Me, e)
                    ' The owner payment transfer side button is hidden whenever the user returns
                    ' to the owner tab this way.
                    btnSideOwnPayTra.Visible = False
                ElseIf mintBtn = Acc_Btn.btnCitLed Then

                    ' This is the same screen, home reset, menu button and tab sequence that
                    ' btnCitLed_B_Click runs, but without its access check and mintBtn assignment.
                    Call ScrSettings(LastCitLedTab)

                    newMDIhome.ResetHome()

                    Call ResetAccountingMenuBtn(btnCitLed)
                    Call ResetTabMenu_CityLedger(tabCitLed_G)
                End If
                Exit Sub
        End Select
    End Sub

#End Region

    Private Sub sidePriInvClose_Click(sender As System.Object, e As System.EventArgs) Handles sidePriInvClose.Click

        ' This requires an active MDI child. The print-invoice side panel is sent behind the
        ' others before the City Ledger home screen is restored.
        ActiveMdiChild.Close()
        sideCLPriInv.SendToBack()
        Call ScrSettings(LastCitLedTab)

        newMDIhome.ResetHome()

        Call ResetAccountingMenuBtn(btnCitLed)
        Call ResetTabMenu_CityLedger(tabCitLed_G)
    End Sub

#Region "Tab Click Events"

    Private Sub btnCitLed_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCitLed_B.Click
        ' The check is against the logged-in employee's City Ledger right. If it is denied, only
        ' the message is shown and no screen or flag changes.
        If Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER Then
            ' Every section button clears bIs_NightAudit_Form except Night Audit, which sets it.
            bIs_NightAudit_Form = False
            Call ScrSettings(LastCitLedTab)

            newMDIhome.ResetHome()

            ' btnSideClose_Click reads mintBtn to decide which section a close returns to.
            mintBtn = Acc_Btn.btnCitLed

            Call ResetAccountingMenuBtn(btnCitLed)
            Call ResetTabMenu_CityLedger(tabCitLed_G)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    Private Sub btnTraAge_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTraAge_B.Click
        ' The colon puts MsgBox on the If line, but Exit Sub is still inside the block, so the
        ' handler stops only when access is denied.
        If Globals.VM_EmpLogIn.AccessACCOUNTING_TRAVELAGENT <> True Then : MsgBox(m_sMsg_Access_Denied)
            Exit Sub
        End If
        bIs_NightAudit_Form = False
        Call ScrSettings(Accounting.TravelAgents)
        mintBtn = Acc_Btn.btnTraAge


        Call ResetAccountingMenuBtn(btnTraAge)
        Call ResetTabMenu_TraAge(tabTraAge_G)
    End Sub

    Private Sub btnNigAud_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNigAud_B.Click

        If Globals.VM_EmpLogIn.AccessACCOUNTING_NIGHTAUDIT <> True Then
            MsgBox(m_sMsg_Access_Denied)
            Exit Sub
        End If
        bIs_NightAudit_Form = True
        ' Night Audit neither sets mintBtn nor resets a tab menu, so mintBtn keeps the value from
        ' the section used before it.
        Call ScrSettings(Accounting.NightAudit)

        Call ResetAccountingMenuBtn(btnNigAud)

    End Sub

    Private Sub btnClose_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose_B.Click
        ' Set when a cash detail child is still open after the other children close. In that case
        ' the window stays up and shows that child instead of closing.
        Dim isCashDtlOpen As Boolean = False
        Try
            bIs_NightAudit_Form = False
            ' If a reservation child exists and gResID is nonzero, the reservation is unlocked
            ' before the children close. Otherwise it would stay locked after the window is left.
            If Not IsNothing(frmChild_Res) AndAlso gResID <> 0 Then
                Reservation.ReservationUnlock(gResID, 0)
            End If

            CloseMDIChildForms()
            ' The scan by name decides the outcome. With no cash detail child left, this window
            ' closes and NewMain is shown. If one is found, its panel is brought forward.
            For Each ChildForm As Form In Me.MdiChildren
                If ChildForm.Name = "frmFroCasDet" Then
                    isCashDtlOpen = True
                    Exit For
                End If
            Next
            If Not isCashDtlOpen Then
                Me.Close()
                NewMain.Show()
            Else
                subCasDet.BringToFront()
            End If

        Catch ex As Exception
            ' On any exception the night audit submenu and the cash detail panel are brought
            ' forward and the message is shown, so the window stays usable.
            _fraSubMenAcc_NigAud.BringToFront()
            subCasDet.BringToFront()
            MsgBox(ex.Message)
        Finally
            ' Finally runs on every path, so Accounting is always recorded as the last parent and
            ' -1 as the last option, even when closing failed.
            LastParent = eMode.Accounting
            LastOption = -1
        End Try
    End Sub

    Private Sub btnOwnSta_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOwnSta_B.Click
        If Globals.VM_EmpLogIn.AccessACCOUNTING_OWNERSTATEMENTS <> True Then : MsgBox(m_sMsg_Access_Denied)
            Exit Sub
        End If
        bIs_NightAudit_Form = False
        ' Owner statements follow the same pattern as the travel agent button: access check, clear
        ' the night audit flag, show the screen, then record mintBtn before the highlights.
        Call ScrSettings(Accounting.OwnerStatement)
        mintBtn = Acc_Btn.btnOwnSta

        Call ResetAccountingMenuBtn(btnOwnSta)
        Call ResetTabMenu_Owner(tabOwner_G)
    End Sub

    Private Sub tabCitLed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabCitLed.Click
        ' Returns to the City Ledger tab last used and resets the home child. Unlike the section
        ' button, it leaves mintBtn and the section highlight unchanged.
        Call ScrSettings(LastCitLedTab)

        newMDIhome.ResetHome()

        Call ResetTabMenu_CityLedger(tabCitLed_G)
    End Sub

    Private Sub tabAccDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabAccDet.Click
        ' Account detail and payments are opened through the home child rather than ScrSettings.
        ' This handler only moves the tab highlight.
        newMDIhome.BeOpened(e)
        ResetTabMenu_CityLedger(tabAccDet_G)
    End Sub

    Private Sub tabPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabPay.Click
        newMDIhome.OpenPay(e)
        ResetTabMenu_CityLedger(tabPay_G)
    End Sub

    'Owner Statemnets
    Sub tabOwner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabOwner.Click
        ' btnSideClose_Click also calls this handler directly. LastOwnStaTab sends the user back
        ' to whichever owner screen was shown last.
        Call ScrSettings(LastOwnStaTab)
        Call ResetTabMenu_Owner(tabOwner_G)
    End Sub

    Private Sub tabAccDet_Owner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabAccDet_Owner.Click
        Call ScrSettings(Accounting.osAccountDetail)
        Call ResetTabMenu_Owner(tabAccDet_G_Owner)
    End Sub

    Private Sub tabHis_Owner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabHis_Owner.Click
        Call ScrSettings(Accounting.osHistroy)
        Call ResetTabMenu_Owner(tabHis_G_Owner)
    End Sub

    Sub tabTraAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabTraAge.Click
        ' btnSideClose_Click also calls this handler directly. It always shows the travel agent
        ' list and not a remembered tab.
        Call ScrSettings(Accounting.TravelAgents)
        Call ResetTabMenu_TraAge(tabTraAge_G)
    End Sub

    ' Travel Agent
    Private Sub tabAccDet_TraAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabAccDet_TraAge.Click
        Call ScrSettings(Accounting.taAccountDetail)
        Call ResetTabMenu_TraAge(tabAccDet_G_TraAge)
    End Sub

    Private Sub tabHis_TraAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabHis_TraAge.Click
        Call ScrSettings(Accounting.taHistory)
        Call ResetTabMenu_TraAge(tabHis_G_TraAge)
    End Sub

    Private Sub tabNigAud_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabNigAud.Click
        ' Differs from tabNigAud1_Click only in that the night audit tab highlight is not reset.
        Call ScrSettings(LastNigAudTab)
    End Sub

    Private Sub tabNigAud1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabNigAud1.Click
        Call ScrSettings(LastNigAudTab)
        Call ResetTabMenu_NigAud(tabNigAud1_G)
    End Sub

    Private Sub tabRepRep_NA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabRepRep_NA.Click
        Call ScrSettings(Accounting.naReprintReports)
        Call ResetTabMenu_NigAud(tabRepRep_NA_G)
    End Sub

    Private Sub tabDefRep_NA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabDefRep_NA.Click
        Call ScrSettings(Accounting.naDefRepSettings)
        Call ResetTabMenu_NigAud(tabDefRep_NA_G)
    End Sub

    Private Sub tabPayLisHis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabPayLisHis.Click
        Call ScrSettings(Accounting.clHisPayListing)
        Call ResetTabMenu_CityLedger(tabPayLisHis_G)
    End Sub

    Private Sub tabInvLisHis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabInvLisHis.Click
        Call ScrSettings(Accounting.clHisInvListing)
        Call ResetTabMenu_CityLedger(tabInvLisHis_G)
    End Sub
#End Region


#Region "MDI Child Load Events"

    Private Sub frmAccNigOneBut_LoadMDIChild(ByVal sender As System.Object, ByVal e As MDIChildEventArgs) Handles frmAccNigOneBut.LoadMDIChild
        ' The child raises LoadMDIChild with a numeric index that is cast straight to Accounting,
        ' so the index must equal an Accounting member's value.
        ScrSettings(CType(e.FrmIndex, Accounting))
    End Sub

    Private Sub NewMDINight_LoadMDIChild(ByVal sender As System.Object, ByVal e As MDIChildEventArgs) Handles NewMDINight.LoadMDIChild
        ScrSettings(CType(e.FrmIndex, Accounting))
    End Sub

    Private Sub frmChild_AccDet_SelectSearchID(sender As System.Object, e As SelectSearchIDEventArgs) Handles frmChild_AccDet.SelectSearchID

    End Sub

    Private Sub frmChild_Home_SelectSearchID(ByVal sender As System.Object, ByVal e As SelectSearchIDEventArgs) Handles NewMDIHome.SelectSearchID
        ' ScrSettings runs first so that frmChild_AccDet is showing before it receives the
        ' selected account ID. The payment handler below uses the same order with frmChild_AccPay.
        ScrSettings(Accounting.clAccountDetail)
        frmChild_AccDet.clid = e.CLID
    End Sub

    Private Sub NewMDIHome_CatchCLID_Pay(ByVal sender As System.Object, ByVal e As CatchCLID_PayEventArgs) Handles NewMDIHome.CatchCLID_Pay
        ScrSettings(Accounting.clPayments)
        frmChild_AccPay.clid = e.CLID
    End Sub

    Private Sub sidePriInvModFol_Click(sender As System.Object, e As System.EventArgs) Handles sidePriInvModFol.Click

    End Sub

    Private Sub sidePriInvTraFol_Click(sender As System.Object, e As System.EventArgs) Handles sidePriInvTraFol.Click
        ' Folio transfer is turned off for the Italian locale, and the click returns without a
        ' message.
        If Globals.Country.IsItalyLocal() = True Then
            Exit Sub
        End If

        ' At least one invoice detail entry must be selected. With a count of zero, the message is
        ' shown and no dialog opens.
        If newMDIpriInv.CLInvoiceDetailIDs.Count = 0 Then
            MsgBox(m_sMsg_Must_Select_Invoice_Detail_Entries_to_Transfer)
            Exit Sub
        End If

        Dim f As New frmAccCL_Folio
        f.CLInvoiceDetailIDs = newMDIpriInv.CLInvoiceDetailIDs
        ' The dialog is modal. After it closes it is disposed and the print-invoice child is
        ' refreshed, so the list shows whatever the transfer changed.
        f.ShowDialog()
        f.Dispose()

        newMDIpriInv.RefreshForm()
    End Sub

    Private Sub sidePayVoiPay_Click(sender As System.Object, e As System.EventArgs) Handles sidePayVoiPay.Click

        frmChild_AccPay.VoidPayment_Pre()

    End Sub

    Private Sub sideHisPayUnapplyChk_Click(sender As System.Object, e As System.EventArgs) Handles sideHisPayUnapplyChk.Click
        ' frmNewMDI can hold any child. The void is sent only when that child is the payment
        ' history listing, matched by name.
        If frmNewMDI Is Nothing OrElse frmNewMDI.IsDisposed Then
            Exit Sub
        End If
        If frmNewMDI.Name = "frmAccCLAcc_PayLisHis" Then
            DirectCast(frmNewMDI, frmAccCLAcc_PayLisHis).VoidPayment_Pre()
        End If
    End Sub

    Private Sub btnResCheckIn_Click(sender As System.Object, e As System.EventArgs) Handles btnResCheckIn.Click
        ' The reservation side buttons act only on a live reservation child. If frmChild_Res is
        ' Nothing or disposed, the click does nothing.
        If Not IsNothing(frmChild_Res) AndAlso Not frmChild_Res.IsDisposed Then
            frmChild_Res.CheckIn(True)
        End If
    End Sub

    Private Sub btnResCanRes_Click(sender As System.Object, e As System.EventArgs) Handles btnResCanRes.Click
        If Not IsNothing(frmChild_Res) AndAlso Not frmChild_Res.IsDisposed Then
            frmChild_Res.CancelRes(True)
        End If
    End Sub

    Private Sub btnResClose_Click(sender As System.Object, e As System.EventArgs) Handles btnResClose.Click
        If Not IsNothing(frmChild_Res) AndAlso Not frmChild_Res.IsDisposed Then
            ' The reservation child is reset to a new reservation rather than closed, and the view
            ' goes back to the last night audit tab.
            frmChild_Res.ResetAsNewRes()
        End If

        Call ScrSettings(LastNigAudTab)
    End Sub

    Private Sub frmAccNigPreAud_LoadRes(ByVal sender As System.Object, ByVal e As ResEventArgs) Handles frmAccNigPreAud.LoadRes
        LoadResChild(e)
    End Sub

    Private Sub frmAccNigNoShows_LoadRes(ByVal sender As System.Object, ByVal e As ResEventArgs) Handles frmAccNigNoShows.LoadRes
        LoadResChild(e)
    End Sub

    Private Sub LoadResChild(e As ResEventArgs)

        ' This requires an active MDI child. The pre-audit list hides Cancel and Check In, and
        ' every other caller shows them. In both cases the reservation edit panel comes forward.
        If ActiveMdiChild.Name = "frmAccNig_PreAud" Then
            subResEdit.BringToFront()
            btnResCanRes.Visible = False
            btnResCheckIn.Visible = False
        Else
            btnResCanRes.Visible = True
            btnResCheckIn.Visible = True
            subResEdit.BringToFront()
        End If

        ' A single reservation child is reused across loads and recreated only when it is missing
        ' or disposed.
        If IsNothing(frmChild_Res) OrElse frmChild_Res.IsDisposed Then
            frmChild_Res = New frmFroRes
        End If

        With frmChild_Res

            .BringToFront()
            .MdiParent = Me
            .Dock = DockStyle.Fill
            .Show()

            ' The reservation globals are replaced on each load. The group ID is reset to 0 and
            ' the reservation, guest history and folio come from the event, before Mode and
            ' NewResSearched are set on the child.
            gResGroupID = 0
            gResID = e.ResID
            gGuestHistoryID = e.GuestHistoryID

            gFolioNumber = e.FolioNum
            .Mode = 1
            .NewResSearched = True
            .ResumeLayout()
        End With
    End Sub
    ''' <summary>
    ''' This one handler serves the LoadCashDtl event of twelve children, so every list that opens a
    ''' folio goes through LoadCashDtlChild.
    ''' </summary>
    Private Sub frmAccNig_LoadCashDtl(ByVal sender As System.Object, ByVal e As Global.BelroVan.Controls.CasFolioEventArgs) Handles NewMDIPriInv.LoadCashDtl, frmAccNigGueDue.LoadCashDtl, frmAccNigOpeTra.LoadCashDtl, frmChild_AccDet.LoadCashDtl, frmChild_InvLisHis.LoadCashDtl, frmChild_ComPay.LoadCashDtl, frmChild_TAAccDet.LoadCashDtl, frmChild_TraHis.LoadCashDtl, frmChild_OwnRev.LoadCashDtl, frmChild_OwnDet.LoadCashDtl, frmChild_OwnHis.LoadCashDtl, frmChild_OwnPay.LoadCashDtl
        LoadCashDtlChild(sender, e)
    End Sub

    Private Sub LoadCashDtlChild(sender As Object, e As Global.BelroVan.Controls.CasFolioEventArgs)

        subCasDet.BringToFront()

        ' As with reservations, one cash detail child is reused and created again only when it is
        ' missing or disposed.
        If IsNothing(frmChild_CashDtl) OrElse frmChild_CashDtl.IsDisposed Then
            frmChild_CashDtl = New frmFroCasDet
        End If

        With frmChild_CashDtl
            .MdiParent = Me
            ' The folio is loaded by ID, type and date before the child is docked and shown.
            .LoadFormData(e.FolioID, e.FolioType, e.FolioDate)
            .Dock = DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()

            ' For a moved folio, Check Out, Post, Redeem and Split are hidden. Void, Preview and
            ' Close are not changed here, so they stay available.
            If e.FolioStatus = BelroVan.Controls.CasSubFolio.FolioStatus.Moved Then
                btnCasDetCheckOut.Visible = False
                btnCasDetPost.Visible = False
                btnCasDetRedeem.Visible = False
                btnCasDetSplit.Visible = False
            Else
                btnCasDetCheckOut.Visible = True
                btnCasDetPost.Visible = True
                btnCasDetRedeem.Visible = True
                btnCasDetSplit.Visible = True
            End If
        End With
    End Sub

    Private Sub btnCasDetCheckOut_Click(sender As System.Object, e As System.EventArgs) Handles btnCasDetCheckOut.Click
        If Not IsNothing(frmChild_CashDtl) AndAlso Not frmChild_CashDtl.IsDisposed Then
            ' The button is disabled while CheckOut runs, so a second click cannot start another
            ' check-out, and is enabled again when it returns.
            btnCasDetCheckOut.Enabled = False
            frmChild_CashDtl.CheckOut()
            btnCasDetCheckOut.Enabled = True
        End If
    End Sub

    Private Sub btnCasDetClose_Click(sender As System.Object, e As System.EventArgs) Handles btnCasDetClose.Click
        If Not IsNothing(frmChild_CashDtl) AndAlso Not frmChild_CashDtl.IsDisposed Then
            Dim Child As Form
            Dim isCashDtlFound As Boolean = False

            Dim isFormFound As Boolean = False
            ' The active child, normally the cash detail, is closed first. The remaining children
            ' are then scanned by name. If none is a cash detail form, the field is cleared so the
            ' next folio load creates a new one.
            If Not ActiveMdiChild Is Nothing Then
                Dim strFormName As String = ActiveMdiChild.Name
                ActiveMdiChild.Close()

                'Cash Dtl form is being closed in presence of a current form,
                'need to confirm the current form is displayed. 

                For Each Child In Me.MdiChildren
                    If Child.Name = "frmFroCasDet" Then
                        isCashDtlFound = True
                        Exit For
                    End If
                Next

                If Not isCashDtlFound Then
                    frmChild_CashDtl = Nothing
                End If

            End If

            ' When no cash detail is left, the first remaining child whose name is listed below is
            ' shown along with its matching submenu and side menu. Each subMenu and sideMenu pair
            ' is stored and then brought forward.
            If Not isCashDtlFound Then

                'Show the remaining form that is not disposed.
                For Each Child In Me.MdiChildren
                    ' isFormFound is set for any remaining child before its name is matched. If
                    ' children remain but none is listed, nothing is brought forward and the
                    ' window does not close.
                    isFormFound = True
                    Select Case Child.Name
                        Case "frmAccNig_GueDue"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_NigAud
                            sideMenu = sideClose
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            ' RefreshForm is called through ActiveMdiChild, so it relies on the
                            ' child just shown having become the active child.
                            DirectCast(Me.ActiveMdiChild, frmAccNig_GueDue).RefreshForm()
                            Exit For

                        Case "frmAccNig_OpeTra"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_NigAud
                            sideMenu = sideClose
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            DirectCast(Me.ActiveMdiChild, frmAccNig_OpeTra).RefreshForm()
                            Exit For

                        Case "frmAccCLAcc_InvLisHis"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_CitLed
                            sideMenu = sideCLHisInvLis
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmCLAcc_AccDet"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_CitLed
                            sideMenu = sideCLAccDet
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmAccCLAcc_PriInv"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_CitLed
                            sideMenu = sideCLPriInv
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmTraAge_ComPay"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_TraAge
                            sideMenu = sideClose
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmAccTra_AccDet"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_TraAge
                            sideMenu = SubTraAgeMenu
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmAccTra_History"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_TraAge
                            sideMenu = SubTraAgeMenu
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmTACheckReconcile"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_TraAge
                            sideMenu = SubTraAgeMenu
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmAccOwn_OwnPay"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_OwnSta
                            sideMenu = sideClose
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmAccOwn_History"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_OwnSta
                            sideMenu = SubOwnStaMenu
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmAccOwn_AccDet"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_OwnSta
                            sideMenu = SubOwnStaMenu
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For

                        Case "frmAccOwn_OwnRev"
                            Child.BringToFront()
                            Child.Show()
                            subMenu = _fraSubMenAcc_OwnSta
                            sideMenu = SubOwnStaMenu
                            subMenu.BringToFront()
                            sideMenu.BringToFront()
                            Exit For
                    End Select
                Next

                ' When no children remain at all, the cash detail close falls back to the full
                ' window close of btnClose_B_Click.
                If Not isFormFound Then
                    btnClose_B_Click(sender, e)
                End If
            End If
        End If
    End Sub

    Private Sub btnCasDetVoid_Click(sender As System.Object, e As System.EventArgs) Handles btnCasDetVoid.Click
        If Not IsNothing(frmChild_CashDtl) AndAlso Not frmChild_CashDtl.IsDisposed Then
            frmChild_CashDtl.Void()
        End If
    End Sub

    Private Sub btnCasDetSplit_Click(sender As System.Object, e As System.EventArgs) Handles btnCasDetSplit.Click
        If Not IsNothing(frmChild_CashDtl) AndAlso Not frmChild_CashDtl.IsDisposed Then
            frmChild_CashDtl.Split()
        End If
    End Sub

    Private Sub btnCasDetRedeem_Click(sender As System.Object, e As System.EventArgs) Handles btnCasDetRedeem.Click
        If Not IsNothing(frmChild_CashDtl) AndAlso Not frmChild_CashDtl.IsDisposed Then
            frmChild_CashDtl.Redeem()
        End If
    End Sub

    Private Sub btnCasDetPost_Click(sender As System.Object, e As System.EventArgs) Handles btnCasDetPost.Click
        If Not IsNothing(frmChild_CashDtl) AndAlso Not frmChild_CashDtl.IsDisposed Then
            frmChild_CashDtl.PostRoom()
        End If

    End Sub

    Private Sub btnCasDetPreview_Click(sender As System.Object, e As System.EventArgs) Handles btnCasDetPreview.Click
        If Not IsNothing(frmChild_CashDtl) AndAlso Not frmChild_CashDtl.IsDisposed Then
            frmChild_CashDtl.Preview()
        End If

    End Sub

#End Region

    Private Sub sideHisPayRepInv_Click(sender As System.Object, e As System.EventArgs) Handles sideHisPayRepInv.Click, sideHisLisRepInv.Click, sideAccDetRepInv.Click, btnReprintInv.Click
        ' Requires a positive invoice ID. Start and end are both set to it, so exactly one invoice
        ' is reprinted through the print dialog. With 0, only the prompt is shown.
        If m_InvoiceToPrint > 0 Then
            Dim c As New CLInvoice
            c.StartInvoiceID = m_InvoiceToPrint
            c.EndInvoiceID = m_InvoiceToPrint
            c.ShowPrintDialog = True
            c.ProcessInvoices(False)
        Else
            MsgBox(m_sMsg_Please_select_an_invoice)
        End If
    End Sub

    Private Sub frmChild_CLAccLis_LoadCLAccount(sender As System.Object, e As SelectSearchIDEventArgs) Handles frmChild_CLAccLis.LoadCLAccount, frmChild_CLSearch.LoadCLAccount
        ' After an account is picked in the listing or the search child, the City Ledger home
        ' screen is restored with the same steps as the section button.
        Call ScrSettings(LastCitLedTab)

        newMDIhome.ResetHome()

        Call ResetAccountingMenuBtn(btnCitLed)
        Call ResetTabMenu_CityLedger(tabCitLed_G)

    End Sub

    Private Sub btnUnapplyInv_Click(sender As System.Object, e As System.EventArgs) Handles btnUnapplyInv.Click
        If Not IsNothing(frmChild_AccDet) AndAlso Not frmChild_AccDet.IsDisposed Then
            frmChild_AccDet.UnApplyInvoice()
        End If
    End Sub

    Private Sub btnInfo_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo_B.Click
        ' Each click creates a new info form docked to fill this window. No earlier instance is
        ' reused.
        With CObj(New frmInfo)
            .SuspendLayout()
            .Location = New Point(0, 0)
            .MdiParent = Me
            .Dock = DockStyle.Fill
            .BringToFront()
            .Show()
            .ResumeLayout()
        End With
    End Sub


    Private Sub frmAccounting_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' F12 on key release runs the same path as the Quick Link button.
        If e.KeyCode = System.Windows.Forms.Keys.F12 Then
            btnQL_B_Click(sender, e)
        End If

    End Sub

    Private Sub btnQL_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQL_B.Click
        ' Quick Link is ignored while a night audit is running.
        If Not gbolIsNightAuditRunning Then
            frmQuickLink = New frmKeyPreview
            frmQuickLink.ShowDialog()

            ' A nonzero Key means a shortcut was picked. It is saved in KeyShortCut, the side
            ' close runs, and this window closes. A Key of zero only disposes the dialog and stays
            ' on this screen.
            If frmQuickLink.Key <> 0 Then
                Dim intKey As Integer = frmQuickLink.Key
                frmQuickLink.Close()
                frmQuickLink.Dispose()
                frmQuickLink = Nothing
                KeyShortCut = intKey
                btnSideClose_Click(sender, e)
                Me.Close()
            Else
                frmQuickLink.Dispose()
            End If
        End If
    End Sub

    Private Sub btnQL_B_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQL_B.MouseEnter
        ' Hover and leave swap the button between its two translated images.
        Me.btnQL_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbQL_B")
    End Sub

    Private Sub btnQL_B_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQL_B.MouseLeave
        Me.btnQL_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbQL_G")
    End Sub

    Private Sub pbInfo_MouseEnter(sender As System.Object, e As System.EventArgs) Handles btnInfo_B.MouseEnter
        btnInfo_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_B")
    End Sub

    Private Sub pbInfo_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnInfo_B.MouseLeave
        btnInfo_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_G")
    End Sub

#Region "Owner Payment Transfer"

    Private Sub btnSideOwnPayTra_Click(sender As System.Object, e As System.EventArgs) Handles btnSideOwnPayTra.Click
        ' Requires at least one selected owner payment detail. The IDs, categories and category
        ' IDs are each read from the child again to fill the transfer dialog.
        If frmChild_OwnPay.OwnPayDetailIDs().Count = 0 Then
            MsgBox(m_sMsg_Must_Select_Pay_Detail_Entries_to_Transfer)
            Exit Sub
        End If

        Dim f As New frmAccOwn_Tra
        f.OwnPayDetailIDs = frmChild_OwnPay.OwnPayDetailIDs()
        f.OwnPayDetailCategories = frmChild_OwnPay.OwnPayDetailCategories()
        f.OwnPayDetailCatIDs = frmChild_OwnPay.OwnPayDetailCatIDs()

        f.ShowDialog()
        f.Dispose()

        ' The owner payables child is refreshed after the modal transfer closes, so moved entries
        ' disappear from its list.
        frmChild_OwnPay.RefreshForm()

    End Sub

#End Region

#Region "Help System Triggers"
    ''' <summary>
    ''' Opens remote connection if vm_vnc.exe is present
    ''' </summary>
    Private Sub pbLogo_Click(sender As Object, e As EventArgs) Handles pbLogo.Click
        ' The path is built from the process's current directory, not the executable's folder. The
        ' trailing space is trimmed before the name is quoted for Shell.
        Dim AppName As String = System.Environment.CurrentDirectory & "\" & "VM_VNC.exe "
        If System.IO.File.Exists(AppName) Then
            Call Shell("""" & AppName.Trim() & """", vbNormalFocus)
        Else
            MsgBox(m_sMsg_The_remote_connection_utility_was_not_found)
        End If
    End Sub

#End Region

End Class
