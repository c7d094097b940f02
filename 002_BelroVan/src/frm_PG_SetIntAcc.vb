' Holds the state of a Windows Forms settings window: empty DataTables, option ArrayLists,
' selection IDs, season dates, display strings and the designer's controls. Field initialisers run
' at the start of the constructor, before its body calls InitializeComponent, so the two monitor
' forms and the DataTables exist before any control is built. Dispose releases the components
' container and then hands off to the base Form, which tears down the controls and window handle.
Imports C1.Win.C1FlexGrid
Imports System.Linq
Imports BelroVan.Data
Imports System.Data.SqlClient
Imports FluentValidation
Imports BelroVan.PMS
Imports Autofac
Imports BelroVan.Controls

'-----  Partial Class!!! ------------------------
Partial Public Class frm_PG_SetIntAcc
    Inherits System.Windows.Forms.Form

    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' Untyped list, so items come back as Object and readers must cast them.
    ''' </summary>
    Private m_aCmdList As New ArrayList()

#Region "Private Declarations"

#Region " Common Class Declarations "

    ''' <summary>
    ''' Both monitor forms are constructed with every instance of this form, even if they are never
    ''' shown.
    ''' </summary>
    Private frmMon As frmSetIntAccMon = New frmSetIntAccMon()
    Private frmMonCR2 As New frmFroSysIntMonCR2

#End Region

#Region " Class Object Declarations "

    Dim mdtDeviceIPC As New DataTable   'Migrated Devices Table
    Dim mdtDevice_CR As New DataTable   'Migrated Devices Table

    ''' <summary>
    ''' These tables start with no columns, so columns must be added before rows can be.
    ''' </summary>
    Dim mdtDevices As New DataTable 'Hold Device Info (required to interface)
    Dim mdtDevicePA As New DataTable    'Hold Device Info (required to interface)
    ''' <summary>
    ''' None of these ArrayLists has an initialiser, so each stays Nothing until assigned, and
    ''' reading one earlier throws NullReferenceException.
    ''' </summary>
    Dim marrTypes As ArrayList         'Store Comm Type Options
    Dim marrPrtCodes As ArrayList      'Store Available Ports
    Dim marrMktSeg As ArrayList         'Store TM Market Seg
    Dim marrRefMet As ArrayList
    Dim marrRoomType As ArrayList         'Store VM Room Types
    Dim marrPGRoomType As ArrayList         'Store PG Room Types
    Dim marrDefCityLgr As ArrayList         'Store TM City Ledger
    Dim marrDefReason As ArrayList         'Store TM Defer Reason
    Dim marrTier As ArrayList         'Store Tier
    Dim marrTierType As ArrayList      'Store Tier Type
    Dim marrCXLCode As ArrayList        'Store CXL Codes
    Dim marrConfirmCode As ArrayList    'Store Confirm Codes
    Dim marrYesNo As ArrayList    'Store Yes No Options
    Dim marrDiscount As ArrayList    'Store Discount Codes
    Dim marrPlanCode As ArrayList    'Store Plan Codes

#End Region

#Region " Class Variable Declarations "

    ''' <summary>
    ''' Booleans default to False, so each of these flags starts unset.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean

    'Declare DataView 
    Private m_dvLU As DataView      'mimic get lookup here instead of okc
    ''' <summary>
    ''' Nothing until a row view is assigned.
    ''' </summary>
    Private m_drv As DataRowView

    'Declare DataTable
    Private mdtSeasons As New DataTable     'Manage Seasons
    Private mdtGRRT As New DataTable        'Grest Options for Selected Season
    Private mdtAlloc As New DataTable       'Allocation table

    'Declare Variables
    Private m_iSelectedSeasonID As Integer

    ''' <summary>
    ''' Integer IDs default to 0 until set.
    ''' </summary>
    Private m_iSelected_GRRTID As Integer           'for GRRT
    Private m_iSelected_VMRTID As Integer             'for mddtgrrt

    'Declare Date variables (for handling season start and end date)
    Private m_dSeasonStartDate As Date
    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue (1/1/0001), so code comparing against these must
    ''' not treat that as a real season boundary.
    ''' </summary>
    Private m_dSeasonEndDate As Date

    'Renaming heading
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_N_RMS As String = "# RMS"
    Public m_sMsg_7_UC_N_CLOSE As String = "# CLOSE"
    Public m_sMsg_5_UC_ALLOW As String = "ALLOW"
    Public m_sMsg_7_UC_PLAN_CD As String = "PLAN CD"
    Public m_sMsg_7_UC_VM_DISC As String = "VM DISC"
    Public m_sMsg_7_UC_WD_CONF As String = "WD CONF"
    Public m_sMsg_7_UC_WE_CONF As String = "WE CONF"
    Public m_sMsg_6_UC_WD_CXL As String = "WD CXL"
    Public m_sMsg_6_UC_WE_CXL As String = "WE CXL"
    Public m_sMsg_7_UC_N_ALLOC As String = "# ALLOC"
    Public m_sMsg_10_UC_START_DATE As String = "START DATE"
    Public m_sMsg_8_UC_END_DATE As String = "END DATE"
    Public m_sMsg_9_UC_TIER_TYPE As String = "TIER TYPE"
    Public m_sMsg_10_UC_TIER_LEVEL As String = "TIER LEVEL"
    Public m_sMsg_10_UC_WD_CONFIRM As String = "WD CONFIRM"
    Public m_sMsg_10_UC_WE_CONFIRM As String = "WE CONFIRM"
    Public m_sMsg_6_UC_REOPEN As String = "REOPEN"
    Public m_sMsg_9_UC_THRESHOLD As String = "THRESHOLD"
    Public m_sMsg_10_UC_VM_DISC_CD As String = "VM DISC CD"


    ''' <summary>
    ''' Message names follow the same rule, with the length first and then the opening words. "#
    ''' Allocated may not be changed for this plancode." is 49 characters.
    ''' </summary>
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    Public m_sMsg_99_PEGASUS_Property_ID_has_been_left_blank As String = "PEGASUS Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_18_Pegasus_Error_Logs As String = "Pegasus Error Logs"
    Public m_sMsg_13_TC_Send_Error As String = "TC Send Error"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_13_PG_Send_Error As String = "PG Send Error"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    Public m_sMsg_25_Pegasus_server_is_online As String = "Pegasus server is online!"
    Public m_sMsg_62_PEGASUS_server_is_not_online_or_the_add As String = "PEGASUS server is not online or the addresses above are wrong!"
#End Region

#End Region

#Region " Controls "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind with Handles clauses, and reassigning one of these
    ''' fields moves those bindings to the new control.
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
    ''' <summary>
    ''' Third-party C1FlexGrid, imported at the top of the file, used for the seasons list.
    ''' </summary>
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

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Row indexes default to 0, which is also a valid grid row, so 0 alone does not mean "no row".
    ''' </summary>
    Dim m_RowRT As Integer
    Dim m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because until then every
    ''' WithEvents control is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Container items are released only on an explicit Dispose. The Nothing check covers a
        ' form whose designer created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, whatever disposing is, so the base Form can release its child controls
        ' and window handle.
        MyBase.Dispose(disposing)
    End Sub

#End Region


End Class
'----- End of Partial Class ------------------------
