' Runs the maintenance area as an MDI container whose picture-box tabs and sub-buttons swap
' highlight images and call ScreenSettings with a Maintenance value. ScreenSettings creates the
' matching child form and docks it to fill the client area; most cases first close every other
' child except the permanent background form. Shared state ties the parts together: miLastOption
' records the last request, WO_Search supplies the criteria copied into the work order search
' form, and NewWorOrd and NewWorSea stay as fields so the search form's SelectSearchID event can
' hand an ID to the open work order form. Load translates the form, docks the background and opens
' the work order tab through its click handler. Closing returns to NewMain and resets
' modMain.LastOption.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports System.IO

Public Class frmMaintenance
    ''' <summary>
    ''' These four messages are public and assignable, so code outside the form can replace their
    ''' text; the form itself only reads them as MsgBox text and captions.
    ''' </summary>
    Public m_sMsg_Err_Load_Forecast_Hotel_Startus As String = "Error loading Forecast Hotel Status"
    Public m_sMsg_ERROR As String = "ERROR"
    Public m_sMsg_Access_Denied As String = "Access Denied"
    Public m_sMsg_The_remote_connection_utility_was_not_found As String = "The remote connection utility was not found."

    ''' <summary>
    ''' Holds only a child created by the generic branches of ScreenSettings; it is reset to Nothing
    ''' at the start of each call, so the shared placement block at the end touches only a form made
    ''' in that same call.
    ''' </summary>
    Private WithEvents frmNewMDI As New Form
    ''' <summary>
    ''' A new instance is created on every WorkOrder request; it is kept in a field so
    ''' NewWorSea_SelectSearchID can set its WorkOrderID.
    ''' </summary>
    Private WithEvents NewWorOrd As frmManWorOrd
    ''' <summary>
    ''' Reused while it exists and is not disposed, so hiding it through pbSubClose_Click keeps the
    ''' instance for the next search; WithEvents lets this form handle its SelectSearchID event.
    ''' </summary>
    Private WithEvents NewWorSea As frmManWorSea
    ''' <summary>
    ''' Created once and docked in Load; CloseMDIChildForms skips it, so it stays behind every
    ''' screen for the life of the form.
    ''' </summary>
    Private WithEvents frmBackground As New frmBackground
    Private WithEvents frmInfo As New frmInfo
    ''' <summary>
    ''' Guards pbLogo_Paint so its ScreenSettings call succeeds at most once.
    ''' </summary>
    Private FirstLoad As Boolean = False
    ''' <summary>
    ''' Written by ScreenSettings with every requested Maintenance value, including Close and Info,
    ''' before the Select runs.
    ''' </summary>
    Private miLastOption As Integer
    Public Property LastOption() As Integer
        Get
            Return miLastOption
        End Get
        Set(ByVal Value As Integer)
            miLastOption = Value
        End Set
    End Property

    ''' <summary>
    ''' Read each time the work order search opens; its six values are copied into the search form,
    ''' so the filters shown match what is stored here.
    ''' </summary>
    Public WO_Search As New WorkOrderEventLastSearch

    ''' <summary>
    ''' Public entry that brings the warranty strip forward, with the close strip sent behind and
    ''' both submenu frames hidden; it opens no child form.
    ''' </summary>
    Public Sub ReactivateWarranty()
        subClose.SendToBack()
        HideSubMenu()
        SubWarranty.BringToFront()
    End Sub
    ''' <summary>
    ''' Central dispatcher: a request that replaces the current screen closes other children first,
    ''' while the three search screens and Info open on top without closing anything. Example:
    ''' Warranty then WarrantySearch leaves frmManWarranNew open under frmManWarSea, and
    ''' pbSubClose_Click later hides the search to reveal it again.
    ''' </summary>
    Private Sub ScreenSettings(ByVal intNewMDI As Maintenance)
        ' The date label is refreshed from the accounting timestamp on every screen change, not
        ' only at load.
        lblSysdate.Text = Utility.AccountingTimeStamp.ToShortDateString
        ' Cleared so a previous call's form is not placed again when this call's branch creates
        ' nothing.
        frmNewMDI = Nothing
        miLastOption = intNewMDI

        Select Case intNewMDI
            Case Maintenance.WorkOrder
                CloseMDIChildForms()
                ' The work order form is not stored in frmNewMDI, so it gets its own placement
                ' block below and the shared one is skipped.
                NewWorOrd = New frmManWorOrd
                With NewWorOrd
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
            Case Maintenance.WorkOrderSearch
                ' No CloseMDIChildForms here, so the work order form stays underneath;
                ' SelectSearchID relies on that form still existing.
                If NewWorSea Is Nothing OrElse NewWorSea.IsDisposed Then
                    NewWorSea = New frmManWorSea
                End If
                With NewWorSea
                    ' Each opening overwrites the form's filters with the stored last search,
                    ' including on a reused instance.
                    .StartDate = WO_Search.WorkOrderStartDateLastSearch
                    .EndDate = WO_Search.WorkOrderEndDateLastSearch
                    .strBy = WO_Search.WorkOrderLastSearchBy
                    .intcboCommonArea = WO_Search.WorkOrderCoomonAreaLastSearch
                    .intcboRooms = WO_Search.WorkOrderCboRoomLastSearch
                    .intcboAssigned = WO_Search.WorkOrderAssignedToLastSearch
                    .MdiParent = Me
                    .StartPosition = FormStartPosition.Manual
                    .Left = 1000
                    .Top = 1000
                    .Visible = True
                    .Dock = DockStyle.Fill
                    .BringToFront()
                End With
            ' Preventative and warranty entry screens close other children, while their search
            ' screens (next branches) open over whatever is current.
            Case Maintenance.PreventativeMaintenance
                CloseMDIChildForms()
                frmNewMDI = New frmManPreMai
            Case Maintenance.PreventativeMaintenanceSearch
                frmNewMDI = New frmManPreSea
            Case Maintenance.Warranty
                CloseMDIChildForms()
                frmNewMDI = New frmManWarranNew
            Case Maintenance.WarrantySearch
                frmNewMDI = New frmManWarSea
            Case Maintenance.WorkOrderAnalysis
                CloseMDIChildForms()
                frmNewMDI = New frmManRepWor
            Case Maintenance.PreventativeMaintenanceAnalysis
                CloseMDIChildForms()
                frmNewMDI = New frmManRepPre
            Case Maintenance.SetupMaintenance
                CloseMDIChildForms()
                frmNewMDI = New frmManSetMai
            Case Maintenance.SetupPreventativeItems
                CloseMDIChildForms()
                frmNewMDI = New frmManSetAss
            Case Maintenance.SetupWarrantyItems
                CloseMDIChildForms()
                frmNewMDI = New frmManSetWar
            ' Closes the children, then this form, then shows NewMain; pbClose_Click and the
            ' quick-link path both leave the maintenance area through this branch.
            Case Maintenance.Close
                CloseMDIChildForms()
                Me.Close()
                NewMain.Show()
            ' A new info form replaces the field's instance each time and is placed by its own
            ' block; other children stay open.
            Case Maintenance.Info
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
        End Select
        ' Runs only for forms made by the generic branches; WorkOrder, WorkOrderSearch, Info and
        ' Close leave frmNewMDI Nothing and skip it.
        If Not frmNewMDI Is Nothing Then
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
    ''' Closes every MDI child except frmBackground; MdiChildren returns an array, so closing forms
    ''' during the loop does not disturb the iteration.
    ''' </summary>
    Private Sub CloseMDIChildForms()
        Dim Child As Form

        For Each Child In Me.MdiChildren
            If Child IsNot Me.frmBackground Then
                Child.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hides only the setup and reports frames; the other submenu strips are switched by bringing
    ''' one to the front instead.
    ''' </summary>
    Private Sub HideSubMenu()
        fraSetup.Visible = False
        fraReports.Visible = False
    End Sub


    ''' <summary>
    ''' The three status labels are read before TranslateForm and written back after, so translation
    ''' does not replace their current texts.
    ''' </summary>
    Private Sub Maintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim strCSText As String = lblCS.Text
        Dim strUserText As String = lblUser.Text
        Dim strDateText As String = lblSysdate.Text
        Globals.Translate.TranslateForm(Me)
        lblCS.Text = strCSText
        lblUser.Text = strUserText
        lblSysdate.Text = strDateText
        ' In training mode the logo is replaced with the training image; pbLogo_MouseLeave
        ' restores the same image to keep it consistent.
        If Globals.VM_App.bTrainingMode Then pbLogo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
        ' Culture is initialised after translation, using the language the translator has just
        ' applied.
        Globals.Culture.Init(Globals.Translate.LanguageID)

        ' The background is docked before any screen opens, so later children sit on top of it.
        With frmBackground
            .MdiParent = Me
            .Visible = True
            .Dock = DockStyle.Fill
        End With

        HideSubMenu()
        SubWorkOrders.BringToFront()
        pbWorkOrders.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrder_C")

        ' Calling the handler directly applies the work order right check, tab images and screen
        ' opening; without the right the user sees Access Denied and only the background remains.
        pbWorkOrders_Click(Nothing, Nothing)

        If miLastOption = Maintenance.WorkOrderSearch Then
        End If
        Dim Device As enFNCodesToSRV = enFNCodesToSRV.LockNo_UpdateScreenStatus
        ' Sends the screen-status code to the device server with a payload built from the digit 1,
        ' a tilde and an empty string.
        Globals.DeviceServer.sbSend(Device, 1.ToString & "~" & "")
    End Sub

    ''' <summary>
    ''' May be called from any thread: off the UI thread it re-invokes itself through the delegate,
    ''' and that second call takes the Else branch. Every exception is caught and dropped, so
    ''' callers never see a failure.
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
    ''' Signature matches SetGuestRequestAlert so Invoke can pass the Boolean through an object
    ''' array.
    ''' </summary>
    Delegate Sub SetGuestRequestAlertCallback(ByVal bEnable As Boolean)

    ''' <summary>
    ''' FirstLoad is set only after ScreenSettings returns, so if opening the work order screen
    ''' throws, the flag stays False and the next paint tries again and shows the message again.
    ''' </summary>
    Private Sub pbLogo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Try
            If FirstLoad = False Then
                ScreenSettings(Maintenance.WorkOrder)

                FirstLoad = True
            End If
        Catch ex As Exception
            MsgBox(m_sMsg_Err_Load_Forecast_Hotel_Startus, , m_sMsg_ERROR)
        End Try
    End Sub

    ''' <summary>
    ''' Tab pattern shared by the five main tabs: check the right, reset submenus, show the tab's
    ''' strip, give the pressed tab its _C image and the others _B, let pending messages run so the
    ''' images repaint, then open the screen.
    ''' </summary>
    Private Sub pbWorkOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWorkOrders.Click

        If Globals.VM_EmpLogIn.AccessMAINENTANCE_WORKORDERS = True Then
            HideSubMenu()
            SubWorkOrders.BringToFront()
            pbWorkOrders.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrder_C")
            pbPreMaint.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreMaint_B")
            pbWarranty.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWarranty_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetup_B")
            System.Windows.Forms.Application.DoEvents()
            ScreenSettings(Maintenance.WorkOrder)
        Else 'Access denied
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' Same tab pattern, gated by the preventative right and opening the preventative maintenance
    ''' entry screen.
    ''' </summary>
    Private Sub pbPreMaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPreMaint.Click

        If Globals.VM_EmpLogIn.AccessMAINENTANCE_PREVENTATIVE = True Then
            HideSubMenu()
            SubPre.BringToFront()
            pbWorkOrders.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrder_B")
            pbPreMaint.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreMaint_C")
            pbWarranty.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWarranty_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetup_B")
            System.Windows.Forms.Application.DoEvents()
            ScreenSettings(Maintenance.PreventativeMaintenance)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' Same tab pattern, gated by the warranty right and opening the warranty entry screen.
    ''' </summary>
    Private Sub pbWarranty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWarranty.Click

        If Globals.VM_EmpLogIn.AccessMAINENTANCE_WARRANTY = True Then
            HideSubMenu()
            SubWarranty.BringToFront()
            pbWorkOrders.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrder_B")
            pbPreMaint.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreMaint_B")
            pbWarranty.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWarranty_C")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetup_B")
            System.Windows.Forms.Application.DoEvents()
            ScreenSettings(Maintenance.Warranty)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' The analysis sub-buttons are reset first so work order analysis is marked (_G), matching the
    ''' WorkOrderAnalysis screen this tab opens.
    ''' </summary>
    Private Sub pbReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReports.Click

        If Globals.VM_EmpLogIn.AccessMAINENTANCE_REPORTS = True Then
            pbWorkOrderAnal.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrderAnal_G")
            pbPreventiveAnal.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreventiveAnal_B")
            HideSubMenu()
            fraReports.Visible = True
            SubInfo.BringToFront()
            pbWorkOrders.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrder_B")
            pbPreMaint.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreMaint_B")
            pbWarranty.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWarranty_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbReports_C")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetup_B")
            System.Windows.Forms.Application.DoEvents()
            ScreenSettings(Maintenance.WorkOrderAnalysis)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    ''' <summary>
    ''' Sub-buttons are reset so setup maintenance is marked, matching the screen opened; the
    ''' reports frame is sent back and the setup frame shown and raised before the info strip comes
    ''' forward.
    ''' </summary>
    Private Sub pbSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSetup.Click

        If Globals.VM_EmpLogIn.AccessMAINENTANCE_SETUP = True Then
            pbSetupMaintenance.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupMaintenance_G")
            pbSetupAssign.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupAssign_B")
            pbSetupWarrantyItems.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupWarranty_B")
            HideSubMenu()
            fraReports.SendToBack()
            fraSetup.Visible = True
            fraSetup.BringToFront()
            SubInfo.BringToFront()
            pbWorkOrders.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrder_B")
            pbPreMaint.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreMaint_B")
            pbWarranty.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWarranty_B")
            pbReports.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbReports_B")
            pbSetup.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetup_C")
            System.Windows.Forms.Application.DoEvents()
            ScreenSettings(Maintenance.SetupMaintenance)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    ''' <summary>
    ''' Any exception from the help launcher is reported in a message box rather than escaping the
    ''' click.
    ''' </summary>
    Private Sub pbHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHelp.Click
        Try
            Utility.PlayHelp("VMMT.EXE", Application.ExecutablePath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After ScreenSettings closes this form, LastParent is zeroed and modMain.LastOption set to
    ''' -1; that module value is separate from this form's LastOption property.
    ''' </summary>
    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click

        ScreenSettings(Maintenance.Close)
        LastParent = 0
        modMain.LastOption = -1

    End Sub

    Private Sub pbHelp_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHelp.MouseEnter
        pbHelp.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbHelp_C")
    End Sub

    Private Sub pbHelp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbHelp.MouseLeave
        pbHelp.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbHelp_B")
    End Sub

    Private Sub pbClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbClose_C")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbClose_B")
    End Sub

    ''' <summary>
    ''' Setup sub-buttons carry no right check of their own; the setup right is checked in
    ''' pbSetup_Click, the only place here that shows fraSetup. Each opens its screen, then marks
    ''' its own button _G and the other two _B.
    ''' </summary>
    Private Sub pbSetupMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSetupMaintenance.Click
        ScreenSettings(Maintenance.SetupMaintenance)
        pbSetupMaintenance.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupMaintenance_G")
        pbSetupAssign.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupAssign_B")
        pbSetupWarrantyItems.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupWarranty_B")
    End Sub

    Private Sub pbSetupAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSetupAssign.Click
        ScreenSettings(Maintenance.SetupPreventativeItems)
        pbSetupMaintenance.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupMaintenance_B")
        pbSetupAssign.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupAssign_G")
        pbSetupWarrantyItems.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupWarranty_B")
    End Sub

    Private Sub pbSetupWarrantyItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSetupWarrantyItems.Click
        ScreenSettings(Maintenance.SetupWarrantyItems)
        pbSetupMaintenance.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupMaintenance_B")
        pbSetupAssign.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupAssign_B")
        pbSetupWarrantyItems.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbSetupWarranty_G")
    End Sub

    ''' <summary>
    ''' The close strip is raised so the search overlay can be dismissed; warranty search checks no
    ''' right here.
    ''' </summary>
    Private Sub pbsubWSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWarrantySearch.Click
        subClose.BringToFront()
        ScreenSettings(Maintenance.WarrantySearch)
    End Sub

    Private Sub pbWorkOrderAnal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWorkOrderAnal.Click
        ScreenSettings(Maintenance.WorkOrderAnalysis)
        pbWorkOrderAnal.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrderAnal_G")
        pbPreventiveAnal.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreventiveAnal_B")
    End Sub

    Private Sub pbPreventiveAnal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPreventiveAnal.Click
        ScreenSettings(Maintenance.PreventativeMaintenanceAnalysis)
        pbWorkOrderAnal.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbWorkOrderAnal_B")
        pbPreventiveAnal.Image = Globals.Translate.GetTranslatedImage("frmMaintenance_pics", "pbPreventiveAnal_G")
    End Sub

    ''' <summary>
    ''' Rechecks the work order right because this button can be reached without passing through
    ''' pbWorkOrders_Click.
    ''' </summary>
    Private Sub pbWOSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWorkOrderSearch.Click
        If Globals.VM_EmpLogIn.AccessMAINENTANCE_WORKORDERS = True Then
            subClose.BringToFront()
            ScreenSettings(Maintenance.WorkOrderSearch)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    ''' <summary>
    ''' The chosen ID goes to NewWorOrd, so a WorkOrder request must already have created that form
    ''' before a search result is selected.
    ''' </summary>
    Private Sub NewWorSea_SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs) Handles NewWorSea.SelectSearchID
        SubWorkOrders.BringToFront()
        NewWorOrd.WorkOrderID = e.WorkOrderID
    End Sub

    Private Sub pbSubSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSubSearch.Click
        subClose.BringToFront()
        ScreenSettings(Maintenance.PreventativeMaintenanceSearch)
    End Sub

    ''' <summary>
    ''' Hides rather than closes the active child, which keeps a search form alive for reuse; the
    ''' strip behind then shows the screen underneath.
    ''' </summary>
    Private Sub pbSubClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSubClose.Click
        ActiveMdiChild.Hide()
        subClose.SendToBack()
    End Sub

    ''' <summary>
    ''' Four info buttons share this handler; each click builds a new frmInfo through late binding
    ''' at the origin, docked to fill, without closing other children or using the frmInfo field.
    ''' </summary>
    Private Sub pbInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbInfo.Click, pbInfoPre.Click, pbInfoWO.Click, pbInfoWarranty.Click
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

    ''' <summary>
    ''' Same late-bound info form as pbInfo_Click, opened from the maintenance info button.
    ''' </summary>
    Private Sub pbMaintInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMaintInfo.Click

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

    Private Sub frmMaintenance_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' F12 opens the same quick-link dialog as the button.
        If e.KeyCode = Keys.F12 Then btnQL_B_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A non-zero key from the modal dialog is stored in KeyShortCut before leaving through
    ''' pbClose_Click, which closes this form and shows NewMain. A zero key means no choice: the
    ''' dialog is disposed and the maintenance screen stays.
    ''' </summary>
    Private Sub btnQL_B_Click(sender As Object, e As EventArgs) Handles btnQL_B.Click
        frmQuickLink = New frmKeyPreview
        frmQuickLink.ShowDialog()
        If frmQuickLink.Key <> 0 Then
            Dim vKey As Integer = frmQuickLink.Key
            frmQuickLink.Close()
            frmQuickLink.Dispose()
            frmQuickLink = Nothing
            KeyShortCut = vKey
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

    Private Sub pbMaintInfo_MouseEnter(sender As Object, e As EventArgs) Handles pbMaintInfo.MouseEnter
        pbMaintInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_B")
    End Sub

    Private Sub pbMaintInfo_MouseLeave(sender As Object, e As EventArgs) Handles pbMaintInfo.MouseLeave
        pbMaintInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInfo_G")
    End Sub

    Private Sub pbLogo_Click(sender As Object, e As EventArgs) Handles pbLogo.Click
        ' The path is built from the current working directory, not the executable's folder, and
        ' the launch is quoted so folders with spaces still work; Shell does not wait for the tool
        ' to exit.
        Dim StrVM_VNCPath As String = IO.Directory.GetCurrentDirectory & "\" & "VM_VNC.exe "
        If IO.File.Exists(StrVM_VNCPath) Then
            Shell("""" & StrVM_VNCPath.Trim() & """", AppWinStyle.NormalFocus, False)
        Else
            MsgBox(m_sMsg_The_remote_connection_utility_was_not_found)
        End If
    End Sub

    ''' <summary>
    ''' sender is used late-bound to set the image, so this handler works for any control that
    ''' exposes Image.
    ''' </summary>
    Private Sub pbLogo_MouseEnter(sender As Object, e As EventArgs) Handles pbLogo.MouseEnter
        Cursor.Current = Cursors.Hand
        sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo")
    End Sub

    Private Sub pbLogo_MouseLeave(sender As Object, e As EventArgs) Handles pbLogo.MouseLeave
        Cursor.Current = Cursors.Default
        ' Leaving restores the training logo in training mode, matching what Load set.
        If Globals.VM_App.bTrainingMode Then
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
        Else
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo")
        End If
    End Sub

    Private Sub PbVMOnline_Click(sender As Object, e As EventArgs) Handles PbVMOnline.Click
        Try
            ' Unlike the logo tool, this path comes from the application's startup folder; any
            ' start failure is shown as a message.
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(Application.StartupPath & "\" & "vmImageSupport.exe") With {.WindowStyle = ProcessWindowStyle.Normal})
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub pbOnCall_Click(sender As Object, e As EventArgs) Handles pbOnCall.Click
        ' Modal dialog, disposed as soon as it closes.
        Dim FrmOnCall As New frmOnCall
        FrmOnCall.ShowDialog()
        FrmOnCall.Dispose()
    End Sub

    Private Sub pbOnCall_MouseEnter(sender As Object, e As EventArgs) Handles pbOnCall.MouseEnter
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall_Over")
    End Sub


    Private Sub pbOnCall_MouseLeave(sender As Object, e As EventArgs) Handles pbOnCall.MouseLeave
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall")
    End Sub


    Private Sub lblGuestRequestsPending_Click(sender As Object, e As EventArgs) Handles lblGuestRequestsPending.Click
        ' Opening pending guest requests needs the front office supervisor right, not a
        ' maintenance right. The screen opens over the current one with the close strip showing;
        ' a failure while creating it puts the close button back and is shown to the user.
        If Globals.VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR = True Then
            ' The close button's earlier visibility is saved so a failure while opening the
            ' requests screen restores exactly that state.
            Dim bSubCloseVisible As Boolean = btnSubClose.Visible
            Try
                subClose.BringToFront()
                btnSubClose.Visible = True
                With CObj(New frmFroSupResSrq(True))
                    .SuspendLayout()
                    .Location = New Point(0, 0)
                    .MdiParent = Me
                    .Dock = DockStyle.Fill
                    .BringToFront()
                    .Show()
                    .ResumeLayout()
                End With
            Catch ex As Exception
                btnSubClose.Visible = bSubCloseVisible
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub
End Class
