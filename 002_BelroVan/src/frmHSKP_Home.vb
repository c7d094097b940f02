' Hosts the housekeeping area as an MDI parent, and ScreenSettings switches between its child
' screens. A switch hides or closes the current children, creates the requested screen on first
' use, docks it to fill the parent and raises that screen's pair of submenu panels. Four of the
' five top menu buttons check an employee access flag before switching, and each one restacks its
' picture boxes so the active image sits on top. mintLastMDIChild and mintCurrentMDIChild give
' btnSubClose a one-step way back. The info, on-call, quick-link and guest-request screens open
' outside that tracking, and SetGuestRequestAlert toggles the pending-requests label from any
' thread.
Option Compare Text
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Utility

Public Class frmHSKP_Home
    ''' <summary>
    ''' Holds the child being switched to. ScreenSettings points it at the cached field for the
    ''' chosen screen, so after a switch it refers to the tracked child now shown.
    ''' </summary>
    Private WithEvents frmNewMDI As New Form
    ''' <summary>
    ''' Screen to open on load. Load maps -1 to room assignment and casts any other value straight
    ''' to HouseKeeping.
    ''' </summary>
    Private miLastOption As Integer = 0

    ''' <summary>
    ''' Screen shown before the current one. ScreenSettings copies the current value here at the
    ''' start of each switch, and btnSubClose returns to it.
    ''' </summary>
    Private mintLastMDIChild As HouseKeeping = HouseKeeping.RoomAssignment
    ''' <summary>
    ''' Set only when a tracked child is actually shown, so frmInfo and the guest request screen
    ''' leave it unchanged.
    ''' </summary>
    Private mintCurrentMDIChild As HouseKeeping = HouseKeeping.RoomAssignment
    ''' <summary>
    ''' Texts passed to MsgBox for a failed access check and for a missing remote connection
    ''' program.
    ''' </summary>
    Public m_sMsg_Access_Denied As String = "Access Denied", m_sMsg_The_remote_connection_uti As String = "The remote connection utility was not found."

    ''' <summary>
    ''' Has the same signature as SetGuestRequestAlert, so that method can hand itself to Invoke.
    ''' </summary>
    Public Delegate Sub SetGuestRequestAlertCallback(ByVal bEnable As Boolean)

    ''' <summary>
    ''' Translates the designer controls first, then initialises culture settings from the
    ''' translator's LanguageID, so the culture follows the chosen language.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub

    Private WithEvents chifrmHSKP_RooAss As frmHSKP_RooAss
    Private WithEvents chifrmHSKP_RooAssMai As frmHSKP_RooAssMai
    Private WithEvents ChifrmLosFou As frmHSKP_LosFou
    Private WithEvents ChifrmLosFouSea As frmHSKP_LosFouSea
    Private WithEvents ChifrmRepSupAna As frmHSKP_RepSupAna
    Private WithEvents ChifrmRooAssReport As frmHSKP_RooAssReport
    Private WithEvents ChifrmRooSta As frmHSKP_RooSta
    Private WithEvents ChifrmRooStaDis As frmHSKP_RooStaDis
    Private WithEvents ChifrmRepAlert As frmHSKP_RepAlert
    Private WithEvents ChifrmRooStaDisRep As frmHSKP_RooStaDisRep
    Private WithEvents ChifrmSetHouSec As frmHSKP_SetHouSec
    Private WithEvents ChifrmSetSupUsa As frmHSKP_SetSupUsa
    Private WithEvents ChirfrmSetTimAll As frmHSKP_SetTimAll
    Private WithEvents ChifrmRepTimAna As frmHSKP_RepTimAna
    Private WithEvents ChifrmRepSerHis As frmHSKP_RepSerHis
    Private WithEvents chifrmRooStaRep As frmRooStaRep
    Private WithEvents ChifrmRepArrivals As frmHSKP_RepArivals
    Private WithEvents ChifrmRepRoomStatusHistory As frmHSKP_RepRoomStatusHistory


    Const intLeftMargin As Short = 0
    Const intTopMargin As Short = 0
    ''' <summary>
    ''' Only Load reads the backing field, so this must be set before the form loads to choose the
    ''' first screen.
    ''' </summary>
    Public Property LastOption() As Integer
        Get
            LastOption = miLastOption
        End Get
        Set(ByVal Value As Integer)
            miLastOption = Value
        End Set
    End Property

    Private Sub frmHSKP_Home_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strCS As String, strUser As String, strSysDate As String

        ' Load translates the form a second time, which would overwrite these labels. Their
        ' current texts are copied here and written back after TranslateForm so they survive.
        strCS = lblCS.Text
        strUser = lblUser.Text
        strSysDate = lblSysdate.Text
        Globals.Translate.TranslateForm(Me)
        lblCS.Text = strCS
        lblUser.Text = strUser
        lblSysdate.Text = strSysDate

        ' Training mode swaps in the training logo, and pbLogo_MouseLeave applies the same rule
        ' when it restores the image.
        If Globals.VM_App.bTrainingMode = True Then pbLogo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")

        ' Housekeeping initialisation runs before ScreenSettings builds the first child screen.
        Call HSKP.InitHSKP()

        ' Example: with miLastOption still at -1 the form opens on RoomAssignment, and a saved
        ' value opens the screen whose HouseKeeping value it holds.
        If miLastOption = -1 Then
            ScreenSettings(HouseKeeping.RoomAssignment)
        Else
            ScreenSettings(CType(miLastOption, HouseKeeping))
        End If


        'CALL - frmOnCall / Register button
        Globals.DeviceServer.sbSend(enFNCodesToSRV.RegisterDevice, $"{1.ToString}~")
    End Sub


    ''' <summary>
    ''' Can be called from a worker thread. When InvokeRequired is true, it calls itself again
    ''' through Invoke on the label's thread, and that second call sets Visible directly. Any
    ''' exception, including one from Invoke, is swallowed, so the caller never sees a failure.
    ''' </summary>
    Public Sub SetGuestRequestAlert(ByVal bEnable As Boolean)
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
    ''' Every menu handler switches screens through this method. It refreshes the date, hides or
    ''' closes children, records the outgoing screen, picks or creates the target form and its two
    ''' panels, shows the form docked, and then raises the panels. Layout stays suspended for the
    ''' whole sequence.
    ''' </summary>
    Private Sub ScreenSettings(ByVal intNewMDI As HouseKeeping)
        Me.SuspendLayout()
        ' The date label is refreshed on every switch, so it follows AccountingTimeStamp while the
        ' form stays open.
        lblSysdate.Text = AccountingTimeStamp().ToShortDateString
        Try
            ' Errors while closing children are ignored so the switch still goes ahead.
            CloseMDIChildForms()
        Catch ex As Exception
        End Try

        ' Example: with RoomStatus showing, btnStaRep switches to StatusReport. Here the last
        ' screen becomes RoomStatus, and the show step below makes StatusReport current, so
        ' btnSubClose later returns to RoomStatus.
        mintLastMDIChild = mintCurrentMDIChild

        ' PanelMainSub is the section's submenu strip, and PanelSubSub is the lower panel, such as
        ' the close, status, lost-and-found or info panel.
        Dim PanelMainSub As Panel, PanelSubSub As Panel
        Select Case intNewMDI
            Case HouseKeeping.RoomAssignment
                ' Each case creates its form only when the field is Nothing, so hidden children
                ' are reused with their state. The three report and search forms whose fields
                ' CloseMDIChildForms clears are rebuilt fresh each time.
                If chifrmHSKP_RooAss Is Nothing Then chifrmHSKP_RooAss = New frmHSKP_RooAss()
                frmNewMDI = chifrmHSKP_RooAss
                PanelMainSub = Me.HSKP_SubMenu_RoomAssignment
                PanelSubSub = Me.subAssignment
            Case HouseKeeping.MaidInstructions
                If chifrmHSKP_RooAssMai Is Nothing Then chifrmHSKP_RooAssMai = New frmHSKP_RooAssMai()
                frmNewMDI = chifrmHSKP_RooAssMai
                PanelMainSub = Me.HSKP_SubMenu_RoomAssignment
                PanelSubSub = Me.subAssignment
            Case HouseKeeping.AssignmentReport
                If ChifrmRooAssReport Is Nothing Then ChifrmRooAssReport = New frmHSKP_RooAssReport()
                frmNewMDI = ChifrmRooAssReport
                PanelMainSub = Me.HSKP_SubMenu_None
                PanelSubSub = Me.subClose
            Case HouseKeeping.RoomStatus
                If ChifrmRooSta Is Nothing Then ChifrmRooSta = New frmHSKP_RooSta()
                frmNewMDI = ChifrmRooSta
                PanelMainSub = Me.HSKP_SubMenu_RoomStatus
                PanelSubSub = Me.SubSta
            Case HouseKeeping.RoomDiscrepancy
                If ChifrmRooStaDis Is Nothing Then ChifrmRooStaDis = New frmHSKP_RooStaDis()
                frmNewMDI = ChifrmRooStaDis
                PanelMainSub = Me.HSKP_SubMenu_RoomStatus
                PanelSubSub = Me.SubSta
                ' Discrepancy, alert, history and two of the setup screens also restack their tabs
                ' here, so any path into them highlights the right tab.
                ResetTabMenu_RooStatus(btnSubMenu_RooDis_G)
            Case HouseKeeping.RoomAlert
                If ChifrmRepAlert Is Nothing Then ChifrmRepAlert = New frmHSKP_RepAlert()
                frmNewMDI = ChifrmRepAlert
                PanelMainSub = Me.HSKP_SubMenu_RoomStatus
                PanelSubSub = Me.SubSta
                ResetTabMenu_RooStatus(btnSubMenu_RooAlert_G)
            Case HouseKeeping.StatusReport
                If chifrmRooStaRep Is Nothing Then chifrmRooStaRep = New frmRooStaRep
                frmNewMDI = chifrmRooStaRep
                PanelMainSub = Me.HSKP_SubMenu_None
                PanelSubSub = Me.subClose
            Case HouseKeeping.DiscrepancyReport
                If ChifrmRooStaDisRep Is Nothing Then ChifrmRooStaDisRep = New frmHSKP_RooStaDisRep
                frmNewMDI = ChifrmRooStaDisRep
                PanelMainSub = Me.HSKP_SubMenu_None
                PanelSubSub = Me.subClose
            Case HouseKeeping.LostFound
                If ChifrmLosFou Is Nothing Then ChifrmLosFou = New frmHSKP_LosFou()
                frmNewMDI = ChifrmLosFou
                PanelMainSub = Me.HSKP_SubMenu_None
                PanelSubSub = Me.SubLos
            Case HouseKeeping.LostFoundSearch
                If ChifrmLosFouSea Is Nothing Then ChifrmLosFouSea = New frmHSKP_LosFouSea
                frmNewMDI = ChifrmLosFouSea
                PanelMainSub = Me.HSKP_SubMenu_None
                PanelSubSub = Me.subClose
            Case HouseKeeping.ReportSupply
                If ChifrmRepSupAna Is Nothing Then ChifrmRepSupAna = New frmHSKP_RepSupAna
                frmNewMDI = ChifrmRepSupAna
                PanelMainSub = Me.HSKP_SubMenu_Reports
                PanelSubSub = Me.SubInfo
            Case HouseKeeping.ReportTimeAllotment
                If ChifrmRepTimAna Is Nothing Then ChifrmRepTimAna = New frmHSKP_RepTimAna
                frmNewMDI = ChifrmRepTimAna
                PanelMainSub = Me.HSKP_SubMenu_Reports
                PanelSubSub = Me.SubInfo
            Case HouseKeeping.ReportServiceHistory
                If ChifrmRepSerHis Is Nothing Then ChifrmRepSerHis = New frmHSKP_RepSerHis
                frmNewMDI = ChifrmRepSerHis
                PanelMainSub = Me.HSKP_SubMenu_Reports
                PanelSubSub = Me.SubInfo
            Case HouseKeeping.SetupHouseKeeping
                If ChifrmSetHouSec Is Nothing Then ChifrmSetHouSec = New frmHSKP_SetHouSec
                frmNewMDI = ChifrmSetHouSec
                PanelMainSub = Me.HSKP_SubMenu_SetUp
                PanelSubSub = Me.SubInfo
            Case HouseKeeping.SetupSuppyUsage
                If ChifrmSetSupUsa Is Nothing Then ChifrmSetSupUsa = New frmHSKP_SetSupUsa
                frmNewMDI = ChifrmSetSupUsa
                PanelMainSub = Me.HSKP_SubMenu_SetUp
                PanelSubSub = Me.SubInfo
                ResetTabMenu_Setup(btnSubMenu_SupUsa_G)
            Case HouseKeeping.SetupTimeAllotment
                If ChirfrmSetTimAll Is Nothing Then ChirfrmSetTimAll = New frmHSKP_SetTimAll
                frmNewMDI = ChirfrmSetTimAll
                PanelMainSub = Me.HSKP_SubMenu_SetUp
                PanelSubSub = Me.SubInfo
                ResetTabMenu_Setup(btnSubMenu_TimAll_G)
            Case HouseKeeping.Arrivals
                If ChifrmRepArrivals Is Nothing Then ChifrmRepArrivals = New frmHSKP_RepArivals
                frmNewMDI = ChifrmRepArrivals
                PanelMainSub = Me.HSKP_SubMenu_Reports
                PanelSubSub = Me.SubInfo
            Case HouseKeeping.RoomStatusHistory
                If ChifrmRepRoomStatusHistory Is Nothing Then ChifrmRepRoomStatusHistory = New frmHSKP_RepRoomStatusHistory
                frmNewMDI = ChifrmRepRoomStatusHistory
                PanelMainSub = Me.HSKP_SubMenu_RoomStatus
                PanelSubSub = Me.SubSta
                ResetTabMenu_RooStatus(btnSubMenu_RoomStatusHistory_G)
        End Select
        ' The size is set before docking. Dock Fill then stretches the child over the parent's MDI
        ' client area, so the fixed size applies only until docking takes effect.
        If frmNewMDI IsNot Nothing Then
            With frmNewMDI
                .SuspendLayout()
                .Size = New System.Drawing.Size(919, 635)
                .MdiParent = Me
                .Dock = DockStyle.Fill
                .BringToFront()
                .Show()
                .ResumeLayout()
                ' The current screen is recorded only after the child has been shown.
                mintCurrentMDIChild = intNewMDI
            End With
        End If
        ' The section panel is raised before the lower panel, so where they overlap the lower
        ' panel ends up on top.
        PanelMainSub.BringToFront()
        PanelSubSub.BringToFront()
        Me.ResumeLayout()

    End Sub


    ''' <summary>
    ''' Compares the exact type name, so a control of a class derived from Panel is not hidden. Only
    ''' the form's direct controls are checked.
    ''' </summary>
    Private Sub HideSubMenu()
        Dim x As Integer
        For x = 0 To Me.Controls.Count - 1
            If Me.Controls(x).GetType.FullName = "System.Windows.Forms.Panel" Then
                Me.Controls(x).Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each top menu slot holds stacked picture boxes. Raising all five inactive buttons and then
    ''' ActiveTab leaves only the active image visible.
    ''' </summary>
    Private Sub ResetHSKPMenuBtn(ByRef ActiveTab As PictureBox)
        Me.btnHSKP_RooAssi_B.BringToFront()
        Me.btnHSKP_RooSta_B.BringToFront()
        Me.btnHSKP_LosFou_B.BringToFront()
        Me.btnHSKP_Rep_B.BringToFront()
        Me.btnHSKP_Setup_B.BringToFront()
        ActiveTab.BringToFront()
    End Sub

    ''' <summary>
    ''' Raises every plain tab and then the green one passed in. The other three ResetTabMenu
    ''' methods use the same stacking rule for their own tab rows.
    ''' </summary>
    Private Sub ResetTabMenu_RooAssign(ByRef GreenTab As PictureBox)
        Me.btnSubMenu_RooAss.BringToFront()
        Me.btnSubMenu_MaiIns.BringToFront()
        GreenTab.BringToFront()
    End Sub

    Private Sub ResetTabMenu_RooStatus(ByRef GreenTab As PictureBox)
        Me.btnSubMenu_RooSta.BringToFront()
        Me.btnSubMenu_RooDis.BringToFront()
        Me.btnSubMenu_RooAlert.BringToFront()
        Me.btnSubMenu_RoomStatusHistory.BringToFront()
        GreenTab.BringToFront()
    End Sub

    ''' <summary>
    ''' The arrivals tab, picPBXArr, belongs to the reports tab row.
    ''' </summary>
    Private Sub ResetTabMenu_Reports(ByRef GreenTab As PictureBox)
        Me.btnSubMenu_SupUsaAna.BringToFront()
        Me.btnSubMenu_TimAllAna.BringToFront()
        Me.btnSubMneu_SerHis.BringToFront()
        Me.picPBXArr.BringToFront()
        GreenTab.BringToFront()
    End Sub

    Private Sub ResetTabMenu_Setup(ByRef GreenTab As PictureBox)
        Me.btnSubMenu_HouSec.BringToFront()
        Me.btnSubMenu_SupUsa.BringToFront()
        Me.btnSubMenu_TimAll.BringToFront()
        GreenTab.BringToFront()
    End Sub
    ''' <summary>
    ''' The status report sits under the room status section, so the status tabs are reset with room
    ''' status highlighted.
    ''' </summary>
    Private Sub btnStaRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStaRep.Click
        ScreenSettings(HouseKeeping.StatusReport)
        ResetTabMenu_RooStatus(btnSubMenu_RooSta_G)
    End Sub
    Private Sub btnDisRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisRep.Click
        ScreenSettings(HouseKeeping.DiscrepancyReport)
    End Sub
    Private Sub btnAssRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssRep.Click
        ScreenSettings(HouseKeeping.AssignmentReport)
    End Sub
    Private Sub btnLosSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLosSearch.Click
        ScreenSettings(HouseKeeping.LostFoundSearch)
    End Sub
    Private Sub btnSubClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubClose.Click
        ' The close panel is sent back first, and ScreenSettings then raises the panels of the
        ' screen it returns to.
        Me.subClose.SendToBack()
        ' The guest request screen is untracked, so closing it goes back to the screen it was
        ' opened over, and that screen keeps its own way back.
        If TypeOf ActiveMdiChild Is frmFroSupResSrq Then
            Dim intLast As HouseKeeping = mintLastMDIChild
            ScreenSettings(mintCurrentMDIChild)
            mintLastMDIChild = intLast
        Else
            ' Example: after RoomStatus and then DiscrepancyReport, the last screen is RoomStatus,
            ' so this returns there and DiscrepancyReport becomes the last screen.
            ScreenSettings(mintLastMDIChild)
        End If
    End Sub

    Private Sub btnHSKP_LosFou_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_LosFou_B.Click
        ' If the access flag is not set, only the denial message appears and the current screen
        ' stays as it is.
        If Globals.VM_EmpLogIn.AccessHOUSEKEEPING_LOSTFOUND = True Then
            ' The section's landing screen is kept in btnSubClose.Tag.
            btnSubClose.Tag = HouseKeeping.LostFound
            ScreenSettings(HouseKeeping.LostFound)
            ResetHSKPMenuBtn(btnHSKP_LosFou)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub
    ''' <summary>
    ''' Reports open on the arrivals screen, so the arrivals tab is the one highlighted.
    ''' </summary>
    Private Sub btnHSKP_Rep_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Rep_B.Click
        If Globals.VM_EmpLogIn.AccessHOUSEKEEPING_REPORTS = True Then
            btnSubClose.Tag = HouseKeeping.Arrivals
            ScreenSettings(HouseKeeping.Arrivals)
            ResetHSKPMenuBtn(btnHSKP_Rep)
            ResetTabMenu_Reports(Me.picPBXArr_G)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub
    Private Sub btnHSKP_Setup_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Setup_B.Click
        If Globals.VM_EmpLogIn.AccessHOUSEKEEPING_SETUP = True Then
            btnSubClose.Tag = HouseKeeping.SetupHouseKeeping
            ScreenSettings(HouseKeeping.SetupHouseKeeping)
            ResetHSKPMenuBtn(btnHSKP_Setup)
            ResetTabMenu_Setup(btnSubMenu_HouSec_G)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    ''' <summary>
    ''' Room assignment is the one top menu entry that has no access check.
    ''' </summary>
    Private Sub btnHSKP_RooAssi_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_RooAssi_B.Click
        btnSubClose.Tag = HouseKeeping.RoomAssignment
        ScreenSettings(HouseKeeping.RoomAssignment)
        ResetHSKPMenuBtn(btnHSKP_RooAssi)
        ResetTabMenu_RooAssign(btnSubMenu_RooAss_G)
    End Sub

    Private Sub btnHSKP_RooSta_B_Click_1(sender As Object, e As EventArgs) Handles btnHSKP_RooSta_B.Click
        If Globals.VM_EmpLogIn.AccessHOUSEKEEPING_ROOMSTATUS = True Then
            btnSubClose.Tag = HouseKeeping.RoomStatus
            ScreenSettings(HouseKeeping.RoomStatus)
            ResetHSKPMenuBtn(btnHSKP_RooSta)
            ResetTabMenu_RooStatus(btnSubMenu_RooSta_G)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    ''' <summary>
    ''' -1 is the same value Load treats as no saved screen. The form closes before NewMain is
    ''' shown.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        LastParent = 0
        modMain.LastOption = -1
        Me.Close()
        NewMain.Show()

    End Sub
    ''' <summary>
    ''' Passes the help program name and this executable's path to Utility.PlayHelp, and shows any
    ''' error as a message instead of raising it.
    ''' </summary>
    Private Sub btnHSKP_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Help.Click
        Try
            Utility.PlayHelp("VMHK.EXE", Application.ExecutablePath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each hover handler swaps in a translated image from the frmPics set, and its matching leave
    ''' handler restores the resting image.
    ''' </summary>
    Private Sub btnHSKP_Help_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Help.MouseEnter
        btnHSKP_Help.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbHelp")
    End Sub

    Private Sub btnHSKP_Help_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Help.MouseLeave
        btnHSKP_Help.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbHelp_B")
    End Sub
    Private Sub btnClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseEnter
        btnClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose")
    End Sub
    Private Sub btnClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave
        btnClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_B")
    End Sub

    Private Sub btnSubMenu_HouSec_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_HouSec.Click
        ScreenSettings(HouseKeeping.SetupHouseKeeping)
        ResetTabMenu_Setup(btnSubMenu_HouSec_G)
    End Sub

    Private Sub btnSubMenu_TimAll_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_TimAll.Click
        ScreenSettings(HouseKeeping.SetupTimeAllotment)
        ResetTabMenu_Setup(btnSubMenu_TimAll_G)
    End Sub

    Private Sub btnSubMenu_SupUsaAna_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_SupUsaAna.Click
        ScreenSettings(HouseKeeping.ReportSupply)
        ResetTabMenu_Reports(btnSubMenu_SupUsaAna_G)
    End Sub

    Private Sub btnSubMenu_TimAllAna_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_TimAllAna.Click
        ScreenSettings(HouseKeeping.ReportTimeAllotment)
        ResetTabMenu_Reports(btnSubMenu_TimAllAna_G)
    End Sub

    Private Sub btnSubMneu_SerHis_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMneu_SerHis.Click
        ScreenSettings(HouseKeeping.ReportServiceHistory)
        ResetTabMenu_Reports(btnSubMneu_SerHis_G)
    End Sub

    Private Sub btnSubMenu_RooAss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_RooAss.Click
        ScreenSettings(HouseKeeping.RoomAssignment)
        ResetTabMenu_RooAssign(btnSubMenu_RooAss_G)
    End Sub

    Private Sub btnSubMenu_MaiIns_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_MaiIns.Click
        ScreenSettings(HouseKeeping.MaidInstructions)
        ResetTabMenu_RooAssign(btnSubMenu_MaiIns_G)
    End Sub

    Private Sub btnSubMenu_SupUsa_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_SupUsa.Click
        ScreenSettings(HouseKeeping.SetupSuppyUsage)
        ResetTabMenu_Setup(btnSubMenu_SupUsa_G)
    End Sub

    Private Sub btnSubMenu_RooSta_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_RooSta.Click
        ScreenSettings(HouseKeeping.RoomStatus)
        ResetTabMenu_RooStatus(btnSubMenu_RooSta_G)
    End Sub
    Private Sub btnSubMenu_RooDis_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_RooDis.Click
        ScreenSettings(HouseKeeping.RoomDiscrepancy)
        ResetTabMenu_RooStatus(btnSubMenu_RooDis_G)
    End Sub
    Private Sub btnSubMenu_RooAlert_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubMenu_RooAlert.Click
        ScreenSettings(HouseKeeping.RoomAlert)
        ResetTabMenu_RooStatus(btnSubMenu_RooAlert_G)
    End Sub

    ''' <summary>
    ''' Switching to lost and found first closes the search form, clears its field and makes sure
    ''' ChifrmLosFou exists, so the lot id can then be set on that form.
    ''' </summary>
    Private Sub ChifrmLosFouSea_SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs) Handles ChifrmLosFouSea.SelectSearchID
        ScreenSettings(HouseKeeping.LostFound)
        ChifrmLosFou.LotNumID = e.PKey
    End Sub

    ''' <summary>
    ''' Opens a new frmInfo over the whole MDI area. It is late bound through Object and the local
    ''' reference is dropped, but the form stays an MDI child until CloseMDIChildForms closes it on
    ''' the next switch. The tracked screen does not change.
    ''' </summary>
    Private Sub btnGro_104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGro_104.Click
        Dim DefInfo As Object = New frmInfo
        DefInfo.SuspendLayout()
        DefInfo.Location = New System.Drawing.Point(0, 0)
        DefInfo.MdiParent = Me
        DefInfo.Dock = DockStyle.Fill
        DefInfo.BringToFront()
        DefInfo.Show()
        DefInfo.ResumeLayout()
        DefInfo = Nothing
    End Sub

    ''' <summary>
    ''' Opens frmInfo the same way as btnGro_104.
    ''' </summary>
    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim DefInfo As Object = New frmInfo
        DefInfo.SuspendLayout()
        DefInfo.Location = New System.Drawing.Point(0, 0)
        DefInfo.MdiParent = Me
        DefInfo.Dock = DockStyle.Fill
        DefInfo.BringToFront()
        DefInfo.Show()
        DefInfo.ResumeLayout()
        DefInfo = Nothing
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim DefInfo As Object = New frmInfo
        DefInfo.SuspendLayout()
        DefInfo.Location = New System.Drawing.Point(0, 0)
        DefInfo.MdiParent = Me
        DefInfo.Dock = DockStyle.Fill
        DefInfo.BringToFront()
        DefInfo.Show()
        DefInfo.ResumeLayout()
        DefInfo = Nothing
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim DefInfo As Object = New frmInfo
        DefInfo.SuspendLayout()
        DefInfo.Location = New System.Drawing.Point(0, 0)
        DefInfo.MdiParent = Me
        DefInfo.Dock = DockStyle.Fill
        DefInfo.BringToFront()
        DefInfo.Show()
        DefInfo.ResumeLayout()
        DefInfo = Nothing
    End Sub

    Private Sub btnHSKP_RooAssi_Click(sender As Object, e As EventArgs) Handles btnHSKP_RooAssi.Click

    End Sub

    ''' <summary>
    ''' A new frmInfo is created on every click. CloseMDIChildForms closes it on the next screen
    ''' switch.
    ''' </summary>
    Private Sub btnHSKP_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Info.Click
        Dim DefInfo As Object = New frmInfo
        DefInfo.SuspendLayout()
        DefInfo.Location = New System.Drawing.Point(0, 0)
        DefInfo.MdiParent = Me
        DefInfo.Dock = DockStyle.Fill
        DefInfo.BringToFront()
        DefInfo.Show()
        DefInfo.ResumeLayout()
        DefInfo = Nothing
    End Sub

    ''' <summary>
    ''' Releasing F12 on the form runs the quick link handler.
    ''' </summary>
    Private Sub frmHSKP_Home_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F12 Then
            Call btnQL_B_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Shows the key picker modally. A nonzero Key is stored in KeyShortCut, then btnClose_Click
    ''' returns to NewMain and Me.Close runs again. A Key of 0 only disposes the picker, and the
    ''' form stays open.
    ''' </summary>
    Private Sub btnQL_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQL_B.Click

        frmQuickLink = New frmKeyPreview
        frmQuickLink.ShowDialog()
        If frmQuickLink.Key <> 0 Then
            Dim iKey As Integer
            ' The key is copied into iKey before the picker is disposed and its variable cleared.
            iKey = CInt(frmQuickLink.Key)
            frmQuickLink.Close()
            frmQuickLink.Dispose()
            frmQuickLink = Nothing
            KeyShortCut = iKey
            btnClose_Click(sender, e)
            Me.Close()
        Else
            frmQuickLink.Dispose()
        End If

    End Sub
    Private Sub btnQL_B_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQL_B.MouseEnter
        btnQL_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbQL_B")
    End Sub

    Private Sub btnQL_B_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQL_B.MouseLeave
        btnQL_B.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbQL_G")
    End Sub
    Private Sub btnInfo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Info.MouseEnter
        btnHSKP_Info.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_B")
    End Sub
    Private Sub btnInfo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHSKP_Info.MouseLeave
        btnHSKP_Info.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_G")
    End Sub

    ''' <summary>
    ''' Children are matched by form Name. The three report and search forms are closed and their
    ''' fields cleared, so ScreenSettings builds a new instance next time. frmInfo and
    ''' frmFroSupResSrq are closed as well. All other children are only hidden and kept for reuse.
    ''' </summary>
    Private Sub CloseMDIChildForms()
        Dim objChildren As Form
        ' MdiChildren returns an array, so closing children during the loop does not disturb the
        ' enumeration.
        For Each objChildren In Me.MdiChildren
            Select Case objChildren.Name
                Case "frmRooStaRep"
                    objChildren.Close()
                    Me.chifrmRooStaRep = Nothing
                Case "frmHSKP_RooStaDisRep"
                    objChildren.Close()
                    Me.ChifrmRooStaDisRep = Nothing
                Case "frmHSKP_LosFouSea"
                    objChildren.Close()
                    Me.ChifrmLosFouSea = Nothing
                Case "frmInfo", "frmFroSupResSrq"
                    objChildren.Close()
                Case Else
                    ' Hidden children keep their fields, and ScreenSettings shows them again
                    ' instead of creating new ones.
                    objChildren.SendToBack()
                    objChildren.Hide()
            End Select
        Next objChildren

    End Sub

    Private Sub picPBXArr_Click(sender As Object, e As EventArgs) Handles picPBXArr.Click
        ScreenSettings(HouseKeeping.Arrivals)
        ResetTabMenu_Reports(picPBXArr_G)
    End Sub

    Private Sub pbLogo_Click(sender As Object, e As EventArgs) Handles pbLogo.Click
        Dim lResult As Integer
        Dim sCmd As String
        ' The remote connection program is looked up in the current working directory, which can
        ' differ from the startup folder that PbVMOnline uses.
        sCmd = Environment.CurrentDirectory & "\VM_VNC.exe "
        If IO.File.Exists(sCmd) = True Then
            ' The trailing space is trimmed and the path is quoted before Shell starts it in a
            ' normal window with focus.
            lResult = Shell("""" & sCmd.Trim() & """", vbNormalFocus)
        Else
            MsgBox(m_sMsg_The_remote_connection_uti)
        End If
    End Sub

    Private Sub pbLogo_MouseEnter(sender As Object, e As EventArgs) Handles pbLogo.MouseEnter
        ' The hand cursor and support image mark the logo as clickable. sender is late bound so
        ' that Image can be set on it.
        Cursor.Current = Cursors.Hand
        sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Support")
    End Sub
    Private Sub pbLogo_MouseLeave(sender As Object, e As EventArgs) Handles pbLogo.MouseLeave
        Cursor.Current = Cursors.Default
        If Globals.VM_App.bTrainingMode = True Then
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
        Else
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo")
        End If
    End Sub

    ''' <summary>
    ''' Starts the support program from the application's startup folder in a normal window.
    ''' </summary>
    Private Sub PbVMOnline_Click(sender As Object, e As EventArgs) Handles PbVMOnline.Click
        '"Live help" featured introduced in 2.42.05 release
        Process.Start(New ProcessStartInfo($"{Application.StartupPath}\vmImageSupport.exe") With {.WindowStyle = ProcessWindowStyle.Normal})
    End Sub


    Private Sub btnSubMenu_RoomStatusHistory_Click(sender As Object, e As EventArgs) Handles btnSubMenu_RoomStatusHistory.Click
        ScreenSettings(HouseKeeping.RoomStatusHistory)
        ResetTabMenu_RooStatus(btnSubMenu_RoomStatusHistory_G)
    End Sub

    ''' <summary>
    ''' The on-call dialog is modal and is disposed as soon as it closes.
    ''' </summary>
    Private Sub pbOnCall_Click(sender As Object, e As EventArgs) Handles pbOnCall.Click
        Dim frmOnCallDevice As New frmOnCall
        frmOnCallDevice.ShowDialog()
        frmOnCallDevice.Dispose()
    End Sub
    Private Sub pbOnCall_MouseEnter(sender As Object, e As EventArgs) Handles pbOnCall.MouseEnter
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall_Over")
    End Sub

    Private Sub pbOnCall_MouseLeave(sender As Object, e As EventArgs) Handles pbOnCall.MouseLeave
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall")
    End Sub


    ''' <summary>
    ''' The request screen is opened as an untracked MDI child. mintCurrentMDIChild is unchanged,
    ''' and btnSubClose returns to it.
    ''' </summary>
    Private Sub lblGuestRequestsPending_Click(sender As Object, e As EventArgs) Handles lblGuestRequestsPending.Click
        ' Only employees with front office supervisor access can open guest requests.
        If Globals.VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR = True Then
            ' The button's visibility is saved so a failure while opening the screen restores it.
            Dim bSubCloseVisible As Boolean = Me.btnSubClose.Visible
            Try
                ' The close panel and its button are shown so that btnSubClose_Click can return
                ' from the request screen.
                Me.subClose.BringToFront()
                Me.btnSubClose.Visible = True


                ' Built late bound like frmInfo, and CloseMDIChildForms closes it by name on the
                ' next switch.
                Dim frontsupervisor As Object = New frmFroSupResSrq(True)
                frontsupervisor.SuspendLayout()
                frontsupervisor.Location = New System.Drawing.Point(0, 0)
                frontsupervisor.MdiParent = Me
                frontsupervisor.Dock = DockStyle.Fill
                frontsupervisor.BringToFront()
                frontsupervisor.Show()
                frontsupervisor.ResumeLayout()
                frontsupervisor = Nothing
            Catch ex As Exception
                Me.btnSubClose.Visible = bSubCloseVisible
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub
End Class
