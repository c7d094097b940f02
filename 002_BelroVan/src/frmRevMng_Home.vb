Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

''' <summary>
''' The revenue management module's window (eMode.RevManagement), which the main window opens: a
''' row of buttons over the module's screens, each shown inside this window as the other modules
''' show theirs. The details screen (frmRevDetail) opens first; its current occupancy, projected
''' occupancy and competitor views are its tabs (ChangeTab). Close returns to the main window.
''' </summary>
Public Class frmRevMng_Home
    Inherits System.Windows.Forms.Form

    Public m_sMsg_Details As String = "Details"
    Public m_sMsg_Current_Occupancy As String = "Current Occupancy"
    Public m_sMsg_Projected_Occupancy As String = "Projected Occupancy"
    Public m_sMsg_Competitors As String = "Competitors"
    Public m_sMsg_Analysis As String = "Analysis"
    Public m_sMsg_Analysis_2 As String = "Analysis 2"
    Public m_sMsg_Occupancy_Forecast As String = "Occupancy Forecast"
    Public m_sMsg_Rate_History As String = "Rate History"
    Public m_sMsg_Change_Log As String = "Change Log"
    Public m_sMsg_Setup As String = "Setup"
    Public m_sMsg_Budget As String = "Budget"
    Public m_sMsg_High_Occupancy As String = "High Occupancy"
    Public m_sMsg_Close As String = "Close"

    Private ReadOnly pnlMenu As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 64, .Padding = New Padding(4)}
    Private mfrmScreen As Form

    Public Sub New()
        ClientSize = New Size(1024, 768)
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        Name = "frmRevMng_Home"
        Text = "Revenue Management"
        Controls.Add(pnlMenu)
        IsMdiContainer = True
    End Sub

    Private Sub frmRevMng_Home_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        AddButton(m_sMsg_Details, Sub() ShowTab(RevMan.RevenueManagement.Details))
        AddButton(m_sMsg_Current_Occupancy, Sub() ShowTab(RevMan.RevenueManagement.CurrentOccupancy))
        AddButton(m_sMsg_Projected_Occupancy, Sub() ShowTab(RevMan.RevenueManagement.ProjectedOccupancy))
        AddButton(m_sMsg_Competitors, Sub() ShowTab(RevMan.RevenueManagement.Competitors))
        AddButton(m_sMsg_Analysis, Sub() ShowScreen(New frmRevMngAnalysis))
        AddButton(m_sMsg_Analysis_2, Sub() ShowScreen(New frmRevMngAnalysis2))
        AddButton(m_sMsg_Occupancy_Forecast, Sub() ShowScreen(New frmRevMngProjOcc))
        AddButton(m_sMsg_Rate_History, Sub() ShowScreen(New frmRevMngRateHistory))
        AddButton(m_sMsg_Change_Log, Sub() ShowScreen(New frmRevMngChangeLog))
        AddButton(m_sMsg_Setup, Sub() ShowScreen(New frmRevSetupDefinition))
        AddButton(m_sMsg_Budget, Sub() ShowScreen(New frmRevSetupBudget))
        AddButton(m_sMsg_High_Occupancy, Sub() ShowScreen(New frmRevSetupHighOccupancy))
        AddButton(m_sMsg_Close, Sub() Close())
        ShowTab(RevMan.RevenueManagement.Details)
    End Sub

    Private Sub AddButton(ByVal sText As String, ByVal oAction As Action)
        Dim btn As New Button With {.Text = sText, .Size = New Size(120, 26), .Name = "btn" & Replace(sText, " ", "")}
        AddHandler btn.Click, Sub() oAction()
        pnlMenu.Controls.Add(btn)
    End Sub

    ''' <summary>Closes the screen shown (which saves its changes as it closes) and shows frm in its place.</summary>
    Private Sub ShowScreen(ByVal frm As Form)
        If mfrmScreen IsNot Nothing Then
            mfrmScreen.Close()
            mfrmScreen.Dispose()
        End If
        mfrmScreen = frm
        frm.FormBorderStyle = FormBorderStyle.None
        frm.MdiParent = Me
        frm.Dock = DockStyle.Fill
        frm.Show()
    End Sub

    ''' <summary>
    ''' Shows a view of the details screen, which stays open while only its tab changes. The view is
    ''' read again (the details load only when asked to refresh; the other views on every change).
    ''' </summary>
    Private Sub ShowTab(ByVal eTab As RevMan.RevenueManagement)
        If Not TypeOf mfrmScreen Is frmRevDetail OrElse mfrmScreen.IsDisposed Then ShowScreen(New frmRevDetail)
        CType(mfrmScreen, frmRevDetail).ChangeTab(eTab, True)
    End Sub

End Class
