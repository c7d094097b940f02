Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports ChilkatDotNet4
Imports System.Runtime.Serialization.Formatters.Binary
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Web

Partial Public Class frm_GRSetIntAcc
    Inherits System.Windows.Forms.Form
    'Messages
    Public m_sMsg_5_UC_VM_RT As String = "VM RT" 'VM RT
    ''' <summary>
    ''' These texts are public fields, so other code holding the form can replace them before they
    ''' are shown as headers or prompts.
    ''' </summary>
    Public m_sMsg_5_UC_N_RMS As String = "# RMS" '#RMS
    Public m_sMsg_7_UC_N_CLOSE As String = "# CLOSE" '# CLOSE
    Public m_sMsg_5_UC_ALLOW As String = "ALLOW" 'ALLOW
    'Res Types
    Public m_sMsg_7_UC_PLAN_CD As String = "PLAN CD" 'PLAN CD
    Public m_sMsg_7_UC_VM_DISC As String = "VM DISC" 'VM DISC
    Public m_sMsg_7_UC_WD_CONF As String = "WD CONF" 'WD CONF
    Public m_sMsg_7_UC_WE_CONF As String = "WE CONF" 'WE CONF
    Public m_sMsg_6_UC_WD_CXL As String = "WD CXL" 'WD CXL
    Public m_sMsg_6_UC_WE_CXL As String = "WE CXL" 'WE CXL
    'Grid
    Public m_sMsg_7_UC_N_ALLOC As String = "# ALLOC" '#ALLOC
    Public m_sMsg_10_UC_START_DATE As String = "START DATE" 'START DATE
    Public m_sMsg_8_UC_END_DATE As String = "END DATE" 'END DATE
    Public m_sMsg_9_UC_TIER_TYPE As String = "TIER TYPE" 'TIER TYPE
    Public m_sMsg_10_UC_TIER_LEVEL As String = "TIER LEVEL" 'Tier level
    Public m_sMsg_10_UC_WD_CONFIRM As String = "WD CONFIRM" 'WD CONFIRM
    Public m_sMsg_10_UC_WE_CONFIRM As String = "WE CONFIRM" 'WE CONFIRM
    Public m_sMsg_6_UC_REOPEN As String = "REOPEN" 'REOPEN
    Public m_sMsg_9_UC_THRESHOLD As String = "THRESHOLD" 'THRESHOLD
    Public m_sMsg_10_UC_VM_DISC_CD As String = "VM DISC CD" 'VM DISC CD
    'MESSAGES
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode." '# Allocated may not be changed for this plancode.
    ''' <summary>
    ''' This message and the previous one are both about a plan code's allocated count; this one
    ''' covers a value of zero.
    ''' </summary>
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead." 'Cannot set to Zero.  Please uncheck this plancode instead.
    Public m_sMsg_99_GenaRes_Property_ID_has_been_left_blank As String = "GenaRes Property ID has been left blank! This field is required for proper interface functionality." 'GenaRes Property ID has been left blank! This field is required for proper interface functionality.
    Public m_sMsg_5_Fixed As String = "Fixed" 'Fixed
    Public m_sMsg_6_Tiered As String = "Tiered" 'Tiered
    Public m_sMsg_2_No As String = "No" 'No 
    Public m_sMsg_3_Yes As String = "Yes" 'Yes 
    Public m_sMsg_10_Error_Logs As String = "Error Logs" 'Error Logs
    Public m_sMsg_13_TC_Send_Error As String = "TC Send Error" 'TC Send Error
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!" 'Option not available for your Login ID!
    Public m_sMsg_20_Please_call_support As String = "Please call support." 'Please call support.
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights" 'Invalid User Rights
    Public m_sMsg_13_GR_Send_Error As String = "GR Send Error" 'GR Send Error
    ''' <summary>
    ''' The text names the Tiered tier type, which matches the m_sMsg_6_Tiered option text.
    ''' </summary>
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered" 'Not applied if Tier Type is Tiered
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen." 'Please setup this Room Type in the RoomType setup screen.
    Public m_sMsg_25_GenaRes_server_is_online As String = "GenaRes server is online!" 'GenaRes server is online!
    Public m_sMsg_62_GenaRes_server_is_not_online_or_the_add As String = "GenaRes server is not online or the addresses above are wrong!" 'GenaRes server is not online or the addresses above are wrong!

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents, so assigning a different control to one of these fields
    ''' moves its Handles-bound event handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents gbCom2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSeasons As System.Windows.Forms.GroupBox
    Friend WithEvents grdSeasons As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDefCityLgr As System.Windows.Forms.ComboBox
    Friend WithEvents cboDefReason As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkTA As System.Windows.Forms.CheckBox
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboRefMet As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' These monitor forms are built when this form is constructed, before InitializeComponent runs
    ''' in New, so each instance of this screen creates its own pair even if monitoring is never
    ''' opened.
    ''' </summary>
    Private frmMon As frmSetIntAccMon = New frmSetIntAccMon
    Private frmMonCR2 As frmFroSysIntMonCR2 = New frmFroSysIntMonCR2
    'Purpose : Holds a DataTable for Avail DeviceIPC
    Private mdtDeviceIPC As DataTable = New DataTable
    ''' <summary>
    ''' Each table starts empty with no columns, so reading a column before it is filled fails
    ''' rather than returning Nothing.
    ''' </summary>
    Private mdtDevice_CR As DataTable = New DataTable
    Private mdtDevices As DataTable = New DataTable
    Private mdtDevicePA As DataTable = New DataTable
    ''' <summary>
    ''' These lists have no initializer and stay Nothing until assigned, unlike the DataTables
    ''' above, which always start as empty tables.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrGRRoomType As ArrayList
    Private marrDefCityLgr As ArrayList
    Private marrDefReason As ArrayList
    Private marrTier As ArrayList
    Private marrTierType As ArrayList
    Private marrCXLCode As ArrayList
    Private marrConfirmCode As ArrayList
    Private marrYesNo As ArrayList
    Private marrDiscount As ArrayList
    Private marrPlanCode As ArrayList

    ''' <summary>
    ''' These flags start False, the Boolean default.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean
    Private m_dvLU As DataView
    Private m_drv As DataRowView
    Private mdtSeasons As DataTable = New DataTable
    Private mdtGRRT As DataTable = New DataTable
    Private mdtAlloc As DataTable = New DataTable
    ''' <summary>
    ''' The selected IDs hold 0, the Integer default, until a row is chosen.
    ''' </summary>
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_GRRTID As Integer
    Private m_iSelected_VMRTID As Integer
    ''' <summary>
    ''' Both dates hold Date.MinValue until assigned, which any range check against them must allow
    ''' for.
    ''' </summary>
    Private m_dSeasonStartDate As Date
    Private m_dSeasonEndDate As Date
    ''' <summary>
    ''' The explicit False matches the Boolean default.
    ''' </summary>
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' This list starts empty rather than Nothing, so it can be added to at any time.
    ''' </summary>
    Private m_aCmdList As ArrayList = New ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    ''' <summary>
    ''' Every control field above stays Nothing until InitializeComponent runs, so nothing may touch
    ''' a control before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is only created when the designer adds a component that needs it, so it can
        ' be Nothing here.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not disposing is True, so the form's own resources are
        ' released on either path.
        MyBase.Dispose(disposing)
    End Sub
End Class
