Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports System.IO

''' <summary>
''' The main window: sign-in and sign-off, one button for each module in eMode order (front office,
''' accounting, housekeeping, maintenance, sales and marketing, management, revenue management,
''' point of sale) and exit. A module opens over it as a dialog, and modMain.NewParent holds the
''' module while it is open. Its buttons take their images from frmPics (pb1_On … pbExit_Off).
''' </summary>
Public Class frmMain
    Public m_sMsg_Access_Denied As String = "Access Denied"
    Public m_sMsg_Please_Log_In As String = "Please log in first."
    Public m_sMsg_Invalid_Login As String = "Username or Password invalid, Please Re-Enter!"

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' frmSetInt and the modules compare this text with "Server", so it is set after the
        ' translation.
        If Utility.GetDeviceServer() = Environment.MachineName Then
            lblCLISRV.Text = "Server"
        Else
            lblCLISRV.Text = "Client"
        End If
        RefreshImages()
        ShowSignedIn(False)
    End Sub

    ''' <summary>Reloads every button image, for the current language.</summary>
    Public Sub RefreshImages()
        For Each pb As PictureBox In New PictureBox() {pbBtn1, pbBtn2, pbBtn3, pbBtn4, pbBtn5, pbBtn6, pbBtn7, pbBtn8, pbLogin, pbLogoff, pbExit}
            pb.Image = Globals.Translate.GetTranslatedImage("frmPics", pb.Tag & "_Off")
        Next
    End Sub

    Private Sub Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBtn1.MouseEnter, pbBtn2.MouseEnter, pbBtn3.MouseEnter, pbBtn4.MouseEnter, pbBtn5.MouseEnter, pbBtn6.MouseEnter, pbBtn7.MouseEnter, pbBtn8.MouseEnter, pbLogin.MouseEnter, pbLogoff.MouseEnter, pbExit.MouseEnter
        sender.Image = Globals.Translate.GetTranslatedImage("frmPics", sender.Tag & "_On")
    End Sub

    Private Sub Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBtn1.MouseLeave, pbBtn2.MouseLeave, pbBtn3.MouseLeave, pbBtn4.MouseLeave, pbBtn5.MouseLeave, pbBtn6.MouseLeave, pbBtn7.MouseLeave, pbBtn8.MouseLeave, pbLogin.MouseLeave, pbLogoff.MouseLeave, pbExit.MouseLeave
        sender.Image = Globals.Translate.GetTranslatedImage("frmPics", sender.Tag & "_Off")
    End Sub

#Region "Sign-in"
    ''' <summary>The module buttons and sign-off show only while an employee is signed in.</summary>
    Private Sub ShowSignedIn(ByVal bSignedIn As Boolean)
        For Each pb As PictureBox In New PictureBox() {pbBtn1, pbBtn2, pbBtn3, pbBtn4, pbBtn5, pbBtn6, pbBtn7, pbBtn8, pbLogoff}
            pb.Visible = bSignedIn
        Next
        pbLogin.Visible = Not bSignedIn
        lblUser.Text = IIf(bSignedIn, Globals.VM_EmpLogIn.EmpLogIn, "")
        tmrSignOff.Enabled = bSignedIn
        dSign_Off_Timer = Now
    End Sub

    Private Sub pbLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogin.Click
        Dim frmLogIn As New AutoLogOff
        Globals.Translate.TranslateForm(frmLogIn)
        If frmLogIn.ShowDialog() = DialogResult.OK Then
            If frmLogIn.EmpID > 0 Then
                SignIn(frmLogIn.EmpID)
                ShowSignedIn(True)
            Else
                MsgBox(m_sMsg_Invalid_Login)
            End If
        End If
        frmLogIn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills VM_EmpLogIn from the employee's record and the rights that the security screen
    ''' (frmAdmSec) grants as rows of SecEmployeePermission: an area (1 front office, 2
    ''' housekeeping, 3 maintenance, 4 accounting, 5 sales and marketing, 6 management) and a
    ''' function of that area. Any right in accounting, sales and marketing or management opens
    ''' that module.
    ''' </summary>
    Private Sub SignIn(ByVal iEmployeeID As Integer)
        Dim dtEmp As DataTable = Globals.Tables.SecEmployee("WHERE EmployeeID = " & iEmployeeID)
        Dim dtRights As DataTable = Globals.Tables.SecEmployeePermission("WHERE EmployeeID = " & iEmployeeID)
        Dim Has = Function(iArea As Integer, iFunction As Integer) dtRights.Select("SystemAreaID = " & iArea & IIf(iFunction > 0, " AND FunctionID = " & iFunction, "")).Length > 0

        VM_EmpLogIn.EmployeeID = iEmployeeID
        VM_EmpLogIn.EmpLogIn = dtEmp.Rows(0)("EmpLogIn") & ""
        VM_EmpLogIn.Firstname = dtEmp.Rows(0)("FirstName") & ""
        VM_EmpLogIn.LastName = dtEmp.Rows(0)("LastName") & ""
        VM_EmpLogIn.Supervisor = CBool(dtEmp.Rows(0)("Supervisor"))
        VM_EmpLogIn.LangID = dtEmp.Rows(0)("LanguagePrefID")
        VM_EmpLogIn.AccessFRONTOFFICE_RES = Has(1, 1) : VM_EmpLogIn.AccessFRONTOFFICE_GROUPS = Has(1, 2) : VM_EmpLogIn.AccessFRONTOFFICE_CASHIERING = Has(1, 3)
        VM_EmpLogIn.AccessFRONTOFFICE_PBX = Has(1, 4) : VM_EmpLogIn.AccessFRONTOFFICE_ROOMRACK = Has(1, 5) : VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR = Has(1, 6)
        VM_EmpLogIn.AccessFRONTOFFICE_REPORTS = Has(1, 7) : VM_EmpLogIn.AccessFRONTOFFICE_INTERFACES = Has(1, 8)
        VM_EmpLogIn.AccessHOUSEKEEPING_ROOMSTATUS = Has(2, 11) : VM_EmpLogIn.AccessHOUSEKEEPING_LOSTFOUND = Has(2, 12)
        VM_EmpLogIn.AccessHOUSEKEEPING_REPORTS = Has(2, 13) : VM_EmpLogIn.AccessHOUSEKEEPING_SETUP = Has(2, 14)
        VM_EmpLogIn.AccessMAINENTANCE_WORKORDERS = Has(3, 24) : VM_EmpLogIn.AccessMAINENTANCE_PREVENTATIVE = Has(3, 25) : VM_EmpLogIn.AccessMAINENTANCE_WARRANTY = Has(3, 26)
        VM_EmpLogIn.AccessMAINENTANCE_REPORTS = Has(3, 27) : VM_EmpLogIn.AccessMAINENTANCE_SETUP = Has(3, 28)
        VM_EmpLogIn.AccessACCOUNTING = Has(4, 0) : VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER = Has(4, 32) : VM_EmpLogIn.AccessACCOUNTING_TRAVELAGENT = Has(4, 33)
        VM_EmpLogIn.AccessACCOUNTING_OWNERSTATEMENTS = Has(4, 34) : VM_EmpLogIn.AccessACCOUNTING_NIGHTAUDIT = Has(4, 35)
        VM_EmpLogIn.AccessSAM = Has(5, 0) : VM_EmpLogIn.AccessSAM_SOURCE = Has(5, 42) : VM_EmpLogIn.AccessSAM_TRAVELAGENT = Has(5, 43) : VM_EmpLogIn.AccessSAM_CITYLEDGER = Has(5, 44)
        VM_EmpLogIn.AccessSAM_GUESTPROFILER = Has(5, 45) : VM_EmpLogIn.AccessSAM_MARKETING = Has(5, 46) : VM_EmpLogIn.AccessSAM_IMPORT = Has(5, 47)
        VM_EmpLogIn.AccessSAM_REPORTS = Has(5, 48) : VM_EmpLogIn.AccessSAM_SETUP = Has(5, 49)
        VM_EmpLogIn.AccessMGT = Has(6, 0) : VM_EmpLogIn.AccessMGT_ADMIN = Has(6, 64) : VM_EmpLogIn.AccessMGT_SETUP = Has(6, 65) : VM_EmpLogIn.AccessMGT_KEYROTATION = Has(6, 66)
    End Sub

    Private Sub pbLogoff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogoff.Click
        Globals.VM_EmpLogIn.EmployeeID = 0
        Globals.VM_EmpLogIn.EmpLogIn = ""
        ShowSignedIn(False)
    End Sub

    ''' <summary>
    ''' After SystemParam.AutoLogOff minutes without a key or mouse move (the message filter
    ''' refreshes dSign_Off_Timer), the employee signs in again through AutoLogOff; Cancel closes
    ''' the open module and signs off.
    ''' </summary>
    Private Sub tmrSignOff_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSignOff.Tick
        Dim iMinutes As Integer = Globals.SQLServer.ExecSQLReturnDT("SELECT AutoLogOff FROM SystemParam", "SystemParam").Rows(0)("AutoLogOff")
        If iMinutes <= 0 OrElse Now < dSign_Off_Timer.AddMinutes(iMinutes) Then Exit Sub

        tmrSignOff.Enabled = False
        Dim frmLogIn As New AutoLogOff
        Globals.Translate.TranslateForm(frmLogIn)
        frmLogIn.Text = frmLogIn.m_sMsg_AutoLogOff
        If frmLogIn.ShowDialog() = DialogResult.OK AndAlso frmLogIn.EmpID > 0 Then
            If frmLogIn.EmpID <> Globals.VM_EmpLogIn.EmployeeID Then SignIn(frmLogIn.EmpID)
            ShowSignedIn(True)
        Else
            If Not IsNothing(NewParent) Then NewParent.Close()
            pbLogoff_Click(sender, e)
        End If
        frmLogIn.Dispose()
    End Sub
#End Region

#Region "Modules"
    ''' <summary>
    ''' Opens a module over this window, as the front office opens accounting, management and sales
    ''' and marketing: the user and client/server labels first, then ShowDialog. LastOption -1
    ''' opens its default screen.
    ''' </summary>
    Private Sub OpenModule(ByVal frmModule As Form, ByVal eModule As eMode)
        If Globals.VM_EmpLogIn.EmployeeID <= 0 Then
            MsgBox(m_sMsg_Please_Log_In)
            Exit Sub
        End If
        If eModule <> eMode.RevManagement AndAlso eModule <> eMode.POS Then
            ' The labels are Friend fields, which late binding does not reach.
            frmModule.Controls.Find("lblUser", True)(0).Text = Globals.VM_EmpLogIn.EmpLogIn
            frmModule.Controls.Find("lblCS", True)(0).Text = lblCLISRV.Text
        End If
        If eModule <> eMode.FrontOffice AndAlso eModule < eMode.RevManagement Then CObj(frmModule).LastOption = -1
        NewParent = frmModule
        LastParent = eModule
        RaiseScreenFocus(frmModule)
        Try
            frmModule.ShowDialog()
        Finally
            NewParent = Nothing
            frmModule.Dispose()
        End Try
    End Sub

    ''' <summary>Public, because the message filter opens the front office for F1 to F11.</summary>
    Public Sub pbBtn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBtn1.Click
        OpenModule(New frmFrontOffice, eMode.FrontOffice)
    End Sub

    Private Sub pbBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBtn2.Click
        If Globals.VM_EmpLogIn.AccessACCOUNTING Then OpenModule(New frmAccounting, eMode.Accounting) Else MsgBox(m_sMsg_Access_Denied)
    End Sub

    Private Sub pbBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBtn3.Click
        OpenModule(New frmHSKP_Home, eMode.Housekeeping)
    End Sub

    Private Sub pbBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBtn4.Click
        OpenModule(New frmMaintenance, eMode.Maintenance)
    End Sub

    Private Sub pbBtn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBtn5.Click
        If Globals.VM_EmpLogIn.AccessSAM Then OpenModule(New frmSalesMarket, eMode.SalesMarket) Else MsgBox(m_sMsg_Access_Denied)
    End Sub

    Private Sub pbBtn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBtn6.Click
        If Globals.VM_EmpLogIn.AccessMGT Then OpenModule(New frmManagement, eMode.Management) Else MsgBox(m_sMsg_Access_Denied)
    End Sub

    Private Sub pbBtn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBtn7.Click
        OpenModule(New frmRevDetail, eMode.RevManagement)
    End Sub

    Private Sub pbBtn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBtn8.Click
        OpenModule(New frmPOS_Home, eMode.POS)
    End Sub

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Starts vmRestartDevices.exe from the program's folder, which brings the device server back
    ''' after it was stopped. Nothing happens where it is not installed.
    ''' </summary>
    Public Sub TryToRun_vmRestartDevices()
        Dim sPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "vmRestartDevices.exe")
        If File.Exists(sPath) Then Process.Start(sPath)
    End Sub

    ''' <summary>Enabled after the encryption keys are reset: the program closes so that it is started again.</summary>
    Private Sub tmrShutdown_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrShutdown.Tick
        tmrShutdown.Enabled = False
        Application.Exit()
    End Sub
End Class
