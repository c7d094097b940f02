' Declares part of a Windows Forms form with a grid of employees, department checkboxes and
' access-area checkboxes, and holds the data tables, views and flags that go with them. The
' constructor builds the controls, and Dispose releases the component container before the base
' form is disposed. A long list of public string fields gives each user-facing message and column
' caption a default English text. Because these fields are public, other code can replace the
' texts on an instance.
Partial Public Class frmAdmSec
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every WithEvents control field below stays Nothing until InitializeComponent runs, so the
    ''' constructor must make that call before any code touches a control.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose(True) is the explicit-dispose path, and only then are the managed components
        ' released; the finalizer path passes False and skips them.
        If disposing Then
            ' The container stays Nothing if no component was ever added to it, so this check
            ' guards the call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether disposing is True or False, so the form's own resources are
        ' released on both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpSec As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Unlike the other controls, this grid is Private. It is still WithEvents, so this class can
    ''' handle its events through Handles clauses.
    ''' </summary>
    Private WithEvents grdEmployee As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    ''' <summary>
    ''' These six checkboxes sit beside the access checkboxes below, whose prefixes FO_, HK_ and
    ''' Maint_ match cbFrontOffice, cbHouseKeeping and cbMaint.
    ''' </summary>
    Friend WithEvents cbFrontOffice As System.Windows.Forms.CheckBox
    Friend WithEvents cbMaint As System.Windows.Forms.CheckBox
    Friend WithEvents cbHouseKeeping As System.Windows.Forms.CheckBox
    Friend WithEvents cbAccounting As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM As System.Windows.Forms.CheckBox
    Friend WithEvents cbMGT As System.Windows.Forms.CheckBox
    Friend WithEvents grpAccess As System.Windows.Forms.GroupBox
    Friend WithEvents cbFO_Res As System.Windows.Forms.CheckBox
    Friend WithEvents cbFO_Group As System.Windows.Forms.CheckBox
    Friend WithEvents cbFO_Cashiering As System.Windows.Forms.CheckBox
    Friend WithEvents cbFO_PBX As System.Windows.Forms.CheckBox
    Friend WithEvents cbFO_RoomRack As System.Windows.Forms.CheckBox
    Friend WithEvents cbFO_Supervisor As System.Windows.Forms.CheckBox
    Friend WithEvents cbFO_Reports As System.Windows.Forms.CheckBox
    Friend WithEvents cbHK_RoomStatus As System.Windows.Forms.CheckBox
    Friend WithEvents cbHK_LostFound As System.Windows.Forms.CheckBox
    Friend WithEvents cbHK_Reports As System.Windows.Forms.CheckBox
    Friend WithEvents cbHK_Setup As System.Windows.Forms.CheckBox
    Friend WithEvents cbMaint_WorkOrders As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' Each message field starts with an English default. Code that reads one gets whatever text
    ''' was assigned most recently.
    ''' </summary>
    Public m_sMsg_BW_FDI As String = "FDI"
    Public m_sMsg_Login_Name As String = "LOGIN"
    Public m_sMsg_Login_Password As String = "PASSWORD"
    Public m_sMsg_First_Name As String = "FIRST"
    Public m_sMsg_Last_Name As String = "LAST"
    Public m_sMsg_Dept_Name As String = "DEPT"
    Public m_sMsg_Is_Active As String = "ACTIVE"
    Public m_sMsg_Can_Exit As String = "CAN EXIT"
    Public m_sMsg_Is_Supervisor As String = "SUPERVISOR"
    Public m_sMsg_Can_Override_Rates As String = "OVERRIDE RATES"
    Public m_sMsg_Admin_Reserved_Warning As String = "Admin is a reserved Account."
    Public m_sMsg_Login_Required As String = "Login Required"
    Public m_sMsg_Password_Required As String = "Password Required"
    Public m_sMsg_First_Name_Required As String = "First Name Required"
    Public m_sMsg_Last_Name_Required As String = "Last Name Required"
    Public m_sMsg_Dept_Required As String = "Dept Required"
    Public m_sMsg_Duplicate_Warning As String = "Duplicates not allowed."
    Public m_sMsg_Yes_Flag As String = "YES"
    Public m_sMsg_No_Flag As String = "NO"
    Public m_sMsg_Login_Changed As String = "Login Changed From"
    Public m_sMsg_Changed_From As String = "from"
    Public m_sMsg_Changed_To As String = "to"
    Public m_sMsg_Supervisor_Status_For As String = "Supervisor Status For"
    Public m_sMsg_Password_Changed As String = "Password Changed for Login"
    Public m_sMsg_New_User As String = "New User Added"
    Public m_sMsg_Lockout_Reset As String = "Lockout Reset For"

    Public m_sMsg_Enter_Cert_Password As String = "m_sMsg_Enter_Cert_Password"
    Public m_sMsg_Enter_New_Password As String = "Please enter new user password"
    Public m_sMsg_Password As String = "Password"
    Public m_sMsg_Confirm As String = "Confirm"
    Public m_sMsg_Not_Valid_Super As String = "Not a valid Supervisor login!"
    Public m_sMsg_Super_Reqd As String = "Supervisor required"
    Public m_sMsg_Invalid_Login As String = "Invalid Supervisor Login"
    Public m_sMsg_New_User_Password As String = "New user password"
    Public m_sMsg_Invalid_Password As String = "Invalid password!"
    Public m_sMsg_Password_Guidelines As String = "Password must be at least 7 alphanumeric characters and can not be one of 4 passwords used in the past."
    Public m_sMsg_New_Password As String = "New password"
    Public m_sMsg_Auth_Reqd As String = "Authorization Required"

#End Region

    ''' <summary>
    ''' The three tables are created along with the form, so they are never Nothing, although they
    ''' start with no columns or rows.
    ''' </summary>
    Private m_dtSecurity As New DataTable
    Private m_dtEmployees As New DataTable
    Private m_dtDept As New DataTable
    Private m_EmployeeID As Integer
    ''' <summary>
    ''' m_bLoading starts as False by default.
    ''' </summary>
    Private m_bLoading As Boolean
    ''' <summary>
    ''' m_SecurityView and m_AlertView start as Nothing, unlike m_EmployeesAllView, so they must be
    ''' assigned before use.
    ''' </summary>
    Private m_SecurityView As DataView
    Private m_AlertView As DataView
    ''' <summary>
    ''' m_Enc starts True, while every other Boolean here starts False.
    ''' </summary>
    Private m_Enc As Boolean = True
    Private m_EmployeesAllView As New DataView
    ''' <summary>
    ''' Both lists are Nothing until something assigns them.
    ''' </summary>
    Private marrLangPref As ArrayList
    Private marrCarriers As ArrayList

End Class
