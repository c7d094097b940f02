' Switches the accounting window between its screens, each of which is a child form hosted inside
' it. Every menu handler passes an Accounting value to ScrSettings. ScrSettings first closes the
' open children through CloseMDIChildForms and, only if that throws nothing, builds the child form
' for that value. It then raises the matching submenu panel and side menu and docks the child to
' fill the window. Shared fields such as frmNewMDI, subMenu, sideMenu, m_bReportPrintMode,
' m_bRefreshReport, m_eReportType and m_ReportDate carry state from one call to the next. The
' night-audit report cases reuse one live frmAccNARep instead of creating a new one each time,
' while the ResetTabMenu helpers restack tab pictures so the chosen tab ends up on top.
Option Compare Text
Option Explicit On

Imports BelroVan.Business.Aud.Service
Imports BelroVan.Business.Globals
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts.Enumeration
Imports BelroVan.Shared.Contracts.Pms

Partial Public Class frmAccounting
    Inherits System.Windows.Forms.Form

#Region "PRIVATE METHODS"

    ''' <summary>Screen Settings</summary>
    Private Sub ScrSettings(ByVal intNewMDI As modMain.Accounting)
        ' Becomes True only when closing the current children throws; the Finally block then skips
        ' building a new screen, so the user stays on the form that refused to close.
        Dim bChildFormIsOpen As Boolean = False

        ' Layout is held from here so that closing children, restacking menus and docking the new
        ' child reach the screen as one layout pass rather than many.
        SuspendLayout()

        ' Cleared before anything else, so a switch aborted by a close failure leaves no reference
        ' to the previous screen's form in frmNewMDI.
        frmNewMDI = Nothing

        ' The system-date label is refreshed on every screen switch from the accounting timestamp,
        ' not the machine clock, in the current culture's short date format.
        Me.lblSysdate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString


        ' Any exception raised while a child is closing aborts the switch; the catch shows the
        ' message and the flag below stops the new screen from opening.
        Try
            CloseMDIChildForms()
        Catch ex As Exception
            bChildFormIsOpen = True
            ' When the blocking child is the cash-detail form, its night-audit submenu and
            ' cash-detail side menu are brought back in front and focus goes to its Cancel button,
            ' so the user returns to where the close was refused.
            If ActiveMdiChild.Name = "frmFroCasDet" Then
                Me._fraSubMenAcc_NigAud.BringToFront()
                Me.subCasDet.BringToFront()
                frmChild_CashDtl.btnCancel.Focus()
            End If
            ' The exception text is shown only after the cash-detail screen has been restored, so
            ' the message box appears over the right context.
            MsgBox(ex.Message)
        Finally
            ' Finally runs on both paths; the flag is what keeps the switch from going ahead after
            ' a failed close.
            If Not bChildFormIsOpen Then
                ' Both fields record the requested screen before the form is created, so they are
                ' updated even for values that match no Case below.
                Me.LastChildForm = intNewMDI
                Me.LastOption = intNewMDI
                ' The wait cursor stays on until the new child has been shown, where it is set
                ' back to Default inside the With block.
                Cursor = Cursors.WaitCursor

                ' Each Case must set frmNewMDI, because the With block below dereferences it.
                ' subMenu and sideMenu are fields, so a Case that skips them keeps the panels from
                ' the previous call. The search, account-listing and adjust/void cases do not
                ' assign m_bReportPrintMode and keep whatever the last call left there.
                Select Case intNewMDI
                    Case modMain.Accounting.CityLedger
                        ' The home form is kept in NewMDIHome as well as frmNewMDI, so other code
                        ' can reach this instance after frmNewMDI is pointed elsewhere. It is
                        ' built with False and given the City Ledger home side menu.
                        NewMDIHome = New frmAccCL_Home(False)
                        frmNewMDI = NewMDIHome
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.SubCLAcc
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clsSearchCL
                        ' Screens stored in a frmChild_ field can be reached through that field by
                        ' other handlers; screens created straight into frmNewMDI are reachable
                        ' only until the next switch.
                        frmChild_CLSearch = New frmAccCLAcc_Search
                        frmNewMDI = frmChild_CLSearch
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose
                    Case modMain.Accounting.clsAccListing
                        frmChild_CLAccLis = New frmAccCLAcc_AccLis
                        frmNewMDI = frmChild_CLAccLis
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose
                    Case modMain.Accounting.clsPriInvoices
                        ' Print Invoices is the one City Ledger listing that gets its own side
                        ' menu; the other listings here get the plain close side menu.
                        NewMDIPriInv = New frmAccCLAcc_PriInv
                        frmNewMDI = NewMDIPriInv
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideCLPriInv
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clsPriStatements
                        frmNewMDI = New frmAccCLAcc_PriSta
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clsAgiReport
                        frmNewMDI = New frmAccCLAcc_AgiRep
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clsOverCredit
                        frmNewMDI = New frmAccCLAcc_OveCre
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clsMemBilling
                        frmNewMDI = New frmAccCLAcc_MemBil
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clsTransLog
                        frmNewMDI = New frmAccCLAcc_TraLog
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False

                        'Tab Menus
                    Case modMain.Accounting.clAccountDetail
                        ' The tab-menu screens reuse the City Ledger submenu, but each has a
                        ' dedicated side menu, except the adjust/void transaction log below.
                        frmChild_AccDet = New frmCLAcc_AccDet
                        frmNewMDI = frmChild_AccDet
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideCLAccDet
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clPayments
                        frmChild_AccPay = New frmAccCLAcc_Pay
                        frmNewMDI = frmChild_AccPay
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideCLPayment
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clHisPayListing
                        frmNewMDI = New frmAccCLAcc_PayLisHis
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideCLHisPayLis
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clHisInvListing
                        frmChild_InvLisHis = New frmAccCLAcc_InvLisHis
                        frmNewMDI = frmChild_InvLisHis
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideCLHisInvLis
                        m_bReportPrintMode = False
                    Case modMain.Accounting.clTraLogAjustVoid
                        frmChildAccCLAcc_TraLogAjustVoid = New frmAccCLAcc_TraLogAjustVoid
                        frmNewMDI = frmChildAccCLAcc_TraLogAjustVoid
                        subMenu = Me._fraSubMenAcc_CitLed
                        sideMenu = Me.sideClose


                        'Travel Agents 
                    Case modMain.Accounting.TravelAgents
                        ' Travel Agent screens all use the Travel Agent submenu. Only the home
                        ' screen and the three tab screens keep the Travel Agent side menu; the
                        ' other listings show the close side menu.
                        frmNewMDI = New frmAccTra_Home
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.SubTraAgeMenu
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tasTAListing
                        frmNewMDI = New frmAccTra_TAListing
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tasComPayable
                        frmChild_ComPay = New frmTraAge_ComPay
                        frmNewMDI = frmChild_ComPay
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tasAgiReport
                        frmNewMDI = New frmAccTra_AgiRep
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tasVoidChecks
                        frmNewMDI = New frmAccTra_VoiChe
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tas1009WorkSheet
                        frmNewMDI = New frmAccTra_Worksheet
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tasSetup
                        frmNewMDI = New frmAccTra_Setup
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tasTransLog
                        frmNewMDI = New frmAccTra_TraLog
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False

                        'Tab Menus
                    Case modMain.Accounting.taAccountDetail
                        ' Account detail, history and check reconciliation keep the Travel Agent
                        ' home side menu rather than the close menu, so the tab row stays usable.
                        frmChild_TAAccDet = New frmAccTra_AccDet
                        frmNewMDI = frmChild_TAAccDet
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.SubTraAgeMenu
                        m_bReportPrintMode = False
                    Case modMain.Accounting.taHistory
                        frmChild_TraHis = New frmAccTra_History
                        frmNewMDI = frmChild_TraHis
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.SubTraAgeMenu
                        m_bReportPrintMode = False
                    Case modMain.Accounting.tacheckReconcilation
                        frmChild_TAReconcile = New frmTACheckReconcile
                        frmNewMDI = frmChild_TAReconcile
                        subMenu = Me._fraSubMenAcc_TraAge
                        sideMenu = Me.SubTraAgeMenu
                        m_bReportPrintMode = False

                        'Owner Statements
                    Case modMain.Accounting.OwnerStatement
                        ' Owner Statement screens follow the same split: home and the two tab
                        ' screens use the owner side menu, and the remaining listings use the
                        ' close menu.
                        frmNewMDI = New frmAccOwn_Home
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.SubOwnStaMenu
                        m_bReportPrintMode = False
                    Case modMain.Accounting.ossPostCharges
                        frmNewMDI = New frmAccOwn_PosCha
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.ossOwnListing
                        frmNewMDI = New frmAccOwn_OwnLis
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.ossOwnRevReport
                        frmChild_OwnRev = New frmAccOwn_OwnRev
                        frmNewMDI = frmChild_OwnRev
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.ossOwnPaybles
                        frmChild_OwnPay = New frmAccOwn_OwnPay
                        frmNewMDI = frmChild_OwnPay
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        ' The owner-payables transfer button is made visible only here, and
                        ' nothing in this file hides it again, so it stays visible after leaving
                        ' this screen.
                        Me.btnSideOwnPayTra.Visible = True
                        m_bReportPrintMode = False
                    Case modMain.Accounting.ossVoidChecks
                        frmNewMDI = New frmAccOwn_VoiChe
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.oss1099WorkSheet
                        frmNewMDI = New frmAccOwn_Worksheet
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.ossSetup
                        frmNewMDI = New frmAccOwn_Setup
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False
                    Case modMain.Accounting.ossTransLog
                        frmNewMDI = New frmAccOwn_TraLog
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.sideClose
                        m_bReportPrintMode = False

                        'Tab Menus
                    Case modMain.Accounting.osAccountDetail
                        ' Account detail and history are tracked in frmChild_OwnDet and
                        ' frmChild_OwnHis so their current instances can be reached from outside
                        ' this switch.
                        frmChild_OwnDet = New frmAccOwn_AccDet
                        frmNewMDI = frmChild_OwnDet
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.SubOwnStaMenu
                        m_bReportPrintMode = False
                    Case modMain.Accounting.osHistroy
                        frmChild_OwnHis = New frmAccOwn_History
                        frmNewMDI = frmChild_OwnHis
                        subMenu = Me._fraSubMenAcc_OwnSta
                        sideMenu = Me.SubOwnStaMenu
                        m_bReportPrintMode = False
                    Case modMain.Accounting.NightAudit
                        ' Night-audit home uses the second night-audit panel (NigAud1) and the
                        ' sideItaly side menu. It records itself as the last night-audit tab and
                        ' puts the green night-audit tab on top of the tab row.
                        NewMDINight = New frmAccNig_Home
                        frmNewMDI = NewMDINight
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideItaly
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                        ResetTabMenu_NigAud(tabNigAud1_G)
                    Case modMain.Accounting.nasGuestsDueOut
                        frmAccNigGueDue = New frmAccNig_GueDue
                        frmNewMDI = frmAccNigGueDue
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideClose
                        ' Every night-audit sub-screen stores its own value in LastNigAudTab, so
                        ' returning to night audit can reopen the last sub-screen used.
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.nasNoShow
                        frmAccNigNoShows = New frmAccNig_NoShows
                        frmNewMDI = frmAccNigNoShows
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideClose
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.nasPreAuditReport
                        frmAccNigPreAud = New frmAccNig_PreAud
                        frmNewMDI = frmAccNigPreAud
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideClose
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.nasOpeCashOut
                        frmAccNigOpeTra = New frmAccNig_OpeTra
                        ' One form class serves both the operator cash-out and the operator
                        ' transaction screens; Mode is assigned before the form is shown and
                        ' selects which of the two it acts as.
                        frmAccNigOpeTra.Mode = frmAccNig_OpeTra.OCOMode.NA_OCO
                        frmNewMDI = frmAccNigOpeTra
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideClose
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.nasOpeTransaction
                        frmAccNigOpeTra = New frmAccNig_OpeTra
                        frmAccNigOpeTra.Mode = frmAccNig_OpeTra.OCOMode.NA_TransLog
                        frmNewMDI = frmAccNigOpeTra
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideClose
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.nasCR2ErrorLog
                        frmAccNigCR2Err = New frmFroSysIntMonCR2
                        ' The CR2 error log reuses the front-system monitor form, set to its
                        ' Modified mode, inside the night-audit frame.
                        frmAccNigCR2Err.Mode = frmFroSysIntMonCR2.eModes.Modified
                        frmNewMDI = frmAccNigCR2Err
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideClose
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.nasTACommissions
                        frmNewMDI = New frmAccNig_TACom
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideClose
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.nasOneButtonAudit
                        frmAccNigOneBut = New frmAccNig_OneBut
                        frmNewMDI = frmAccNigOneBut
                        subMenu = Me._fraSubMenAcc_NigAud
                        ' One-button audit shows no side menu and records NightAudit, not itself,
                        ' as the last night-audit tab, so a return lands on night-audit home.
                        sideMenu = Me.sideNothing
                        Me.LastNigAudTab = modMain.Accounting.NightAudit
                        m_bReportPrintMode = False

                    Case modMain.Accounting.naNAonly
                        ' Creates a night-audit home like the NightAudit case, but it sits under
                        ' the first night-audit panel with no side menu and leaves both the tab
                        ' row and LastNigAudTab... set to this value rather than resetting tabs.
                        NewMDINight = New frmAccNig_Home
                        frmNewMDI = NewMDINight
                        subMenu = Me._fraSubMenAcc_NigAud
                        sideMenu = Me.sideNothing
                        Me.LastNigAudTab = intNewMDI
                        m_bReportPrintMode = False
                    Case modMain.Accounting.naReprintReports
                        frmNewMDI = New frmAccNig_RepRep
                        ' Sets the report date to one day before the accounting timestamp; for
                        ' example, a timestamp on day 10 gives day 9. In this file m_ReportDate is
                        ' set only here, so every report case below uses the date from the last
                        ' Reprint Reports visit, or the field's initial value if that screen was
                        ' never opened.
                        m_ReportDate = BelroVan.Business.Utility.AccountingTimeStamp.AddDays(-1)
                        DirectCast(frmNewMDI, frmAccNig_RepRep).DayOf = m_ReportDate
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = False

                        ' Puts the green Reprint Reports tab on top, so the tab row marks this
                        ' screen as selected.
                        ResetTabMenu_NigAud(tabRepRep_NA_G)
                    Case modMain.Accounting.naDefRepSettings
                        frmNewMDI = New frmAccNig_DefRep
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = False

                    Case modMain.Accounting.naNADRStaticRecap
                        ' A report form is created only when none exists or the old one was
                        ' disposed; m_bRefreshReport is then False. A live instance is reused with
                        ' m_bRefreshReport True, so it is refreshed after being shown. Every
                        ' report case below follows this rule.
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        ' Print mode is True only for the report cases; it decides, after the form
                        ' is shown, whether the refresh check runs.
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        ' The report type is kept in m_eReportType as well as passed to the form,
                        ' so the last chosen report stays in a field after the switch.
                        m_eReportType = eNAReport.DAILY_ALL
                        ' Date and mode are set before the form is shown, and on a reused instance
                        ' they replace the previous report's values ahead of the refresh below.
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADRSalesRsForStay
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.SALES_REASONFORSTAY
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADRSalesReferral
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.SALES_REFERRAL
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADRSalesMktSeg
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.SALES_MKTSEG
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naItalyStatistics
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.ITALY_STATISTIC
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    ' Same reuse rule. The mode is LORDATIX_ELITE.
                    Case modMain.Accounting.naLordatixElite
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.LORDATIX_ELITE
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    ' Room tax, operator transactions, general ledger, detail listing, daily
                    ' transaction log and credit-card transactions all differ from the cases above
                    ' only in the eNAReport mode they assign.
                    Case modMain.Accounting.naNADRRoomTax
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.ROOMTAXLISTING
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADROperTrans
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.OPERATOR_XLOG
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADRGenLedger
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_bReportPrintMode = True
                        m_eReportType = eNAReport.GENERALLEDGER
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADRDetailListing
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            frmNewMDI = frmNAReports
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.DAILY_DETAILLISTING
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADRDailyTransLog
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.DAILY_XLOG
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                    Case modMain.Accounting.naNADRCCTRans
                        If frmNAReports Is Nothing OrElse frmNAReports.IsDisposed Then
                            frmNAReports = New frmAccNARep
                            m_bRefreshReport = False
                        Else
                            m_bRefreshReport = True
                        End If
                        subMenu = Me._fraSubMenAcc_NigAud1
                        sideMenu = Me.sideNothing
                        m_bReportPrintMode = True

                        frmNewMDI = frmNAReports
                        m_eReportType = eNAReport.CC_XLOG
                        DirectCast(frmNewMDI, frmAccNARep).ReportDate = m_ReportDate
                        DirectCast(frmNewMDI, frmAccNARep).Mode = m_eReportType
                End Select

                ' The submenu panel is raised before the side menu, so where the two overlap the
                ' side menu ends up on top.
                Me.subMenu.BringToFront()
                Me.sideMenu.BringToFront()

                With frmNewMDI
                    ' Layout of the child is held while its border, position and parent change,
                    ' and released only after it is shown.
                    .SuspendLayout()

                    ' The child is made borderless and placed at the origin, so it looks like part
                    ' of this window rather than a separate window.
                    .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    .StartPosition = FormStartPosition.Manual
                    .Left = 0
                    .Top = 0

                    ' MdiParent is set before Dock.Fill, so the fill is measured against this
                    ' window's client area.
                    .MdiParent = Me
                    .Dock = DockStyle.Fill
                    .Update()
                    ' Show comes after Update; on a reused report form this puts the existing
                    ' instance back in view instead of creating a new one.
                    .Show()
                    .ResumeLayout()
                    Cursor = Cursors.Default

                    ' Only a reused report instance is refreshed here, and RefreshReports is
                    ' always called with 1; a newly created report form gets no refresh call from
                    ' this method.
                    If m_bReportPrintMode Then
                        If m_bRefreshReport Then DirectCast(frmNewMDI, frmAccNARep).RefreshReports(1)
                    End If
                End With
            End If
            ' The layout suspended at the start resumes on every path, so the MDI area is laid out.
            ResumeLayout()
        End Try
    End Sub
    ''' <summary>Help</summary>
    Private Sub btnHelp_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp_B.Click
        ' Any failure from the help launcher is shown in a message box, so a help click never
        ' stops the application.
        Try
            ' The help call is given a fixed executable name together with this application's own
            ' path.
            BelroVan.Business.Utility.PlayHelp("VMAC.EXE", Application.ExecutablePath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>Help</summary>
    Private Sub btnHelp_B_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp_B.MouseEnter
        ' On hover the button shows the pbHelp image from the translated image set; leaving
        ' restores pbHelp_B.
        btnHelp_B.Image = Translate.GetTranslatedImage("frmPics", "pbHelp")
    End Sub
    ''' <summary>Help</summary>
    Private Sub btnHelp_B_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp_B.MouseLeave
        ' Restores the resting image that the MouseEnter handler replaced.
        btnHelp_B.Image = Translate.GetTranslatedImage("frmPics", "pbHelp_B")
    End Sub
    ''' <summary>Close button hover image</summary>
    Private Sub btnClose_B_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose_B.MouseEnter
        ' The close button uses the same hover pattern as help: pbClose on enter and pbClose_B on
        ' leave, both taken from the translated image set.
        btnClose_B.Image = Translate.GetTranslatedImage("frmPics", "pbClose")
    End Sub
    ''' <summary>Close button normal image</summary>
    Private Sub btnClose_B_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose_B.MouseLeave
        ' Without this handler the button would keep its hover image after the pointer leaves.
        btnClose_B.Image = Translate.GetTranslatedImage("frmPics", "pbClose_B")
    End Sub
    ''' <summary>Close MDI Child Forms</summary>
    Private Sub CloseMDIChildForms()
        'for each form in the group of mdichildren
        ' Enumerates the child form.
        Dim ChildForm As Form
        ' MdiChildren returns an array snapshot, so closing forms inside the loop does not disturb
        ' the iteration. An exception from any Close stops the loop and reaches the catch in
        ' ScrSettings, leaving later children open.
        For Each ChildForm In Me.MdiChildren
            'close each form
            If ChildForm.Name = "frmFroRes" Then
                frmChild_Res.ResetAsNewRes()
                ChildForm.Close()
            Else
                ChildForm.Close()
            End If
        Next
    End Sub
    ''' <summary>Reset Accounting Menu Click</summary>
    Private Sub ResetAccountingMenuBtn(ByRef GreenTab As PictureBox)
        ' The four accounting buttons are raised first and the chosen tab last, so it is drawn on
        ' top of all four wherever they overlap; reversing the order would hide it.
        Me.btnCitLed_B.BringToFront()
        Me.btnTraAge_B.BringToFront()
        Me.btnOwnSta_B.BringToFront()
        Me.btnNigAud_B.BringToFront()

        ' This must stay the last call; anything brought to front after it would cover the
        ' selected tab.
        GreenTab.BringToFront()
    End Sub
    ''' <summary>Reset Tab Menu City Ledger</summary>
    Private Sub ResetTabMenu_CityLedger(ByRef GreenTab As PictureBox)
        ' Same stacking pattern for the City Ledger tab row: all five tabs are raised, then the
        ' selected green tab is placed above them.
        Me.tabCitLed.BringToFront()
        Me.tabAccDet.BringToFront()
        Me.tabPay.BringToFront()
        Me.tabPayLisHis.BringToFront()
        Me.tabInvLisHis.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>Reset Tab Menu Owner</summary>
    Private Sub ResetTabMenu_Owner(ByRef GreenTab As PictureBox)
        ' The owner tab row has three tabs; the green tab passed in is raised after them so it
        ' shows as selected.
        Me.tabOwner.BringToFront()
        Me.tabAccDet_Owner.BringToFront()
        Me.tabHis_Owner.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>Reset Tab Menu Travel Agent</summary>
    Private Sub ResetTabMenu_TraAge(ByRef GreenTab As PictureBox)
        ' The Travel Agent tab row works the same way with its three tabs.
        Me.tabTraAge.BringToFront()
        Me.tabAccDet_TraAge.BringToFront()
        Me.tabHis_TraAge.BringToFront()

        GreenTab.BringToFront()
    End Sub
    ''' <summary>Reset Tab Menu Night Audit</summary>
    Private Sub ResetTabMenu_NigAud(ByRef GreenTab As PictureBox)
        ' ScrSettings calls this for the night-audit home and reprint-reports screens, with their
        ' green tab pictures, so the tab for the screen just opened is on top.
        Me.tabNigAud1.BringToFront()
        Me.tabRepRep_NA.BringToFront()
        Me.tabDefRep_NA.BringToFront()

        GreenTab.BringToFront()
    End Sub

#End Region

#Region "City Ledger Home_click menu"
    ''' <summary>Click SEARCH, then Laod this Event</summary>
    Private Sub btnCLSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLSearch.Click
        ' Each click handler below only passes its Accounting value to ScrSettings, which does all
        ' closing, creating and menu switching; adding a menu item needs both a handler and a
        ' matching Case there.
        ScrSettings(modMain.Accounting.clsSearchCL)
    End Sub
    ''' <summary>Click CITY LEDGER on SubMenu, then Laod this Event</summary>
    Private Sub mnuSubAcc_AccLis_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubAcc_AccLis.Click
        ScrSettings(modMain.Accounting.clsAccListing)
    End Sub
    ''' <summary>Click PRINT INVOICES on SubMenu, then Laod this Event</summary>
    Private Sub mnuSubAcc_PriInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubAcc_PriInv.Click
        ScrSettings(modMain.Accounting.clsPriInvoices)
    End Sub
    ''' <summary>Click PRINT STATEMENTS on SubMenu, then Laod this Event</summary>
    Private Sub mnuSubAcc_PriSta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubAcc_PriSta.Click
        ScrSettings(modMain.Accounting.clsPriStatements)
    End Sub
    ''' <summary>Click AGING REPORT on SubMenu, then Laod this Event</summary>
    Private Sub mnuSubAcc_AgiRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubAcc_AgiRep.Click
        ScrSettings(modMain.Accounting.clsAgiReport)
    End Sub
    ''' <summary>Click OVER CREDIT on SubMenu, then Laod this Event</summary>
    Private Sub mnuSubAcc_OveCre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubAcc_OveCre.Click
        ScrSettings(modMain.Accounting.clsOverCredit)
    End Sub
    ''' <summary>Click MEMBERSHIP BILLING on SubMenu, then Laod this Event</summary>
    Private Sub mnuSubAcc_Membil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubAcc_Membil.Click
        ScrSettings(modMain.Accounting.clsMemBilling)
    End Sub
    ''' <summary>Click TRANSACTION LOG on SubMenu, then Laod this Event</summary>
    Private Sub mnuSubAcc_TraLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSubAcc_TraLog.Click
        ScrSettings(modMain.Accounting.clsTransLog)
    End Sub
#End Region

#Region "Travel Agents Home_click menu"
    ''' <summary>Click TRAVEL AGENT LISTING on SubMenu, then Laod this Event</summary>
    Private Sub mnuTA_Listing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTA_Listing.Click
        ' Travel Agent submenu items each map to one tas value handled in the Travel Agents block
        ' of ScrSettings.
        ScrSettings(modMain.Accounting.tasTAListing)
    End Sub
    ''' <summary>Click COMMISSION PAYABLE on SubMenu, then Laod this Event</summary>
    Private Sub mnuTA_ComPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTA_ComPay.Click
        ScrSettings(modMain.Accounting.tasComPayable)
    End Sub
    ''' <summary>Click COMMISSION AGING REPORT on SubMenu, then Laod this Event</summary>
    Private Sub mnuTA_ComAging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTA_ComAging.Click
        ScrSettings(modMain.Accounting.tasAgiReport)
    End Sub
    ''' <summary>Click VOID CHECKS on SubMenu, then Laod this Event</summary>
    Private Sub mnuTA_VoiChe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTA_VoiChe.Click
        ScrSettings(modMain.Accounting.tasVoidChecks)
    End Sub
    ''' <summary>Click FORM WORKSHEET on SubMenu, then Laod this Event</summary>
    Private Sub mnuTA_worksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTA_worksheet.Click
        ScrSettings(modMain.Accounting.tas1009WorkSheet)
    End Sub
    ''' <summary>Click SETUP on SubMenu, then Laod this Event</summary>
    Private Sub mnuTA_setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTA_setup.Click
        ScrSettings(modMain.Accounting.tasSetup)
    End Sub
    ''' <summary>Click TAS TRANSACTION LOG on SubMenu, then Laod this Event</summary>
    Private Sub mnuTa_TraLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTa_TraLog.Click
        ScrSettings(modMain.Accounting.tasTransLog)
    End Sub
#End Region

#Region "Owner Statements_click menu"
    ''' <summary>Click POST CHARGES on SubMenu, then Laod this Event</summary>
    Private Sub mnuOwnSta_PosCha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnSta_PosCha.Click
        ' The Owner Statements submenu wires only Post Charges in this file, and it opens with the
        ' owner submenu and the close side menu.
        ScrSettings(modMain.Accounting.ossPostCharges)
    End Sub
#End Region


End Class
