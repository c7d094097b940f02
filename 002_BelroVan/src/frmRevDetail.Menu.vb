Option Strict Off
Option Explicit On

Imports BelroVan.Business

''' <summary>
''' The revenue-management module window's menu. The main window opens frmRevDetail for revenue
''' management, and this menu above the details joins the revenue-management screens: the four
''' tabs of this window (ChangeTab), the set-up screens (definition, budget, high occupancy) and the
''' reports (analysis, analysis by occupancy, projected occupancy, rate history, change log). A
''' set-up or report screen is shown in the window's own area below the menu, in place of the tabs,
''' until another item is chosen.
''' </summary>
Partial Public Class frmRevDetail

    Public m_sMsg_Menu_Revenue As String = "Revenue"
    Public m_sMsg_Menu_Details As String = "Details"
    Public m_sMsg_Menu_Current_Occupancy As String = "Current Occupancy"
    Public m_sMsg_Menu_Projected_Occupancy As String = "Projected Occupancy"
    Public m_sMsg_Menu_Competitors As String = "Competitors"
    Public m_sMsg_Menu_Setup As String = "Setup"
    Public m_sMsg_Menu_Definition As String = "Definition"
    Public m_sMsg_Menu_Budget As String = "Budget"
    Public m_sMsg_Menu_High_Occupancy As String = "High Occupancy"
    Public m_sMsg_Menu_Reports As String = "Reports"
    Public m_sMsg_Menu_Analysis As String = "Analysis"
    Public m_sMsg_Menu_Analysis_By_Occupancy As String = "Analysis by Occupancy"
    Public m_sMsg_Menu_Rate_History As String = "Rate History"
    Public m_sMsg_Menu_Change_Log As String = "Change Log"
    Public m_sMsg_Menu_Close As String = "Close"

    Friend WithEvents mnuRevenue As MenuStrip
    ''' <summary>Holds the set-up or report screen shown in place of the tabs.</summary>
    Friend pnlScreen As Panel
    Private mfrmScreen As Form

    ''' <summary>After the window's own Load: the menu, then the details tab.</summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        mnuRevenue = New MenuStrip With {.Name = "mnuRevenue"}
        Dim mnuTabs As New ToolStripMenuItem(m_sMsg_Menu_Revenue)
        mnuTabs.DropDownItems.Add(m_sMsg_Menu_Details, Nothing, Sub() ShowTab(RevMan.RevenueManagement.Details))
        mnuTabs.DropDownItems.Add(m_sMsg_Menu_Current_Occupancy, Nothing, Sub() ShowTab(RevMan.RevenueManagement.CurrentOccupancy))
        mnuTabs.DropDownItems.Add(m_sMsg_Menu_Projected_Occupancy, Nothing, Sub() ShowTab(RevMan.RevenueManagement.ProjectedOccupancy))
        mnuTabs.DropDownItems.Add(m_sMsg_Menu_Competitors, Nothing, Sub() ShowTab(RevMan.RevenueManagement.Competitors))
        Dim mnuSetup As New ToolStripMenuItem(m_sMsg_Menu_Setup)
        mnuSetup.DropDownItems.Add(m_sMsg_Menu_Definition, Nothing, Sub() ShowScreen(New frmRevSetupDefinition))
        mnuSetup.DropDownItems.Add(m_sMsg_Menu_Budget, Nothing, Sub() ShowScreen(New frmRevSetupBudget))
        mnuSetup.DropDownItems.Add(m_sMsg_Menu_High_Occupancy, Nothing, Sub() ShowScreen(New frmRevSetupHighOccupancy))
        Dim mnuReports As New ToolStripMenuItem(m_sMsg_Menu_Reports)
        mnuReports.DropDownItems.Add(m_sMsg_Menu_Analysis, Nothing, Sub() ShowScreen(New frmRevMngAnalysis))
        mnuReports.DropDownItems.Add(m_sMsg_Menu_Analysis_By_Occupancy, Nothing, Sub() ShowScreen(New frmRevMngAnalysis2))
        mnuReports.DropDownItems.Add(m_sMsg_Menu_Projected_Occupancy, Nothing, Sub() ShowScreen(New frmRevMngProjOcc))
        mnuReports.DropDownItems.Add(m_sMsg_Menu_Rate_History, Nothing, Sub() ShowScreen(New frmRevMngRateHistory))
        mnuReports.DropDownItems.Add(m_sMsg_Menu_Change_Log, Nothing, Sub() ShowScreen(New frmRevMngChangeLog))
        ' The set-up screen shown is closed first: its changes are written when it closes.
        Dim mnuClose As New ToolStripMenuItem(m_sMsg_Menu_Close, Nothing, Sub()
                                                                              CloseScreen()
                                                                              Me.Close()
                                                                          End Sub)
        mnuRevenue.Items.AddRange(New ToolStripItem() {mnuTabs, mnuSetup, mnuReports, mnuClose})

        ' The window's own controls move down below the menu.
        Dim iMenu As Integer = mnuRevenue.GetPreferredSize(Size.Empty).Height
        For Each c As Control In Controls
            c.Top += iMenu
        Next
        ClientSize = New Size(ClientSize.Width, ClientSize.Height + iMenu)
        pnlScreen = New Panel With {.Name = "pnlScreen", .Location = New Point(0, iMenu), .Size = New Size(ClientSize.Width, ClientSize.Height - iMenu), .Visible = False}
        Controls.Add(pnlScreen)
        Controls.Add(mnuRevenue)
        MainMenuStrip = mnuRevenue
        ShowTab(RevMan.RevenueManagement.Details)
    End Sub

    ''' <summary>Shows one of this window's tabs, closing a set-up or report screen shown in its place.</summary>
    Public Sub ShowTab(ByVal eTab As RevMan.RevenueManagement)
        CloseScreen()
        ChangeTab(eTab, True)
    End Sub

    ''' <summary>Shows a set-up or report screen in the window's area below the menu.</summary>
    Public Sub ShowScreen(ByVal frm As Form)
        CloseScreen()
        mfrmScreen = frm
        frm.TopLevel = False
        frm.FormBorderStyle = FormBorderStyle.None
        frm.Dock = DockStyle.Fill
        ' Drawn at its designed size: Mono's wider font would scale a screen past the window.
        frm.AutoScaleMode = AutoScaleMode.None
        pnlScreen.Controls.Add(frm)
        pnlScreen.Visible = True
        pnlScreen.BringToFront()
        frm.Show()
    End Sub

    Private Sub CloseScreen()
        If mfrmScreen IsNot Nothing Then
            mfrmScreen.Close()
            mfrmScreen.Dispose()
            mfrmScreen = Nothing
        End If
        If pnlScreen IsNot Nothing Then pnlScreen.Visible = False
    End Sub

End Class
