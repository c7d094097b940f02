' Partial form class that declares the form's caption and message strings, its designer controls,
' the tables, lists and selection fields the form keeps as state, and its construction and
' disposal. The public strings hold short column captions and longer prompt texts. Private
' DataTables and ArrayLists hold lookup and grid data, and integer and date fields record the
' currently selected season and room type rows. The constructor builds the controls, and Dispose
' releases the component container before the base form.
Imports System.Data.SqlClient
Imports System.Timers
Imports System.Math
Imports Microsoft.Win32
Imports C1.Win.C1FlexGrid
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frm_EXSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In each short caption field, the number in the name equals the length of its text, so "VM
    ''' RT" gives 5 and "# CLOSE" gives 7. These fields are public, so other code can read or
    ''' reassign them.
    ''' </summary>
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
    Public m_sMsg_9_UC_THRESHOLD As String = "THRESHOLD"
    Public m_sMsg_10_UC_VM_DISC_CD As String = "VM DISC CD"
    Public m_sMsg_10_UC_WD_CONFIRM As String = "WD CONFIRM"
    Public m_sMsg_10_UC_WE_CONFIRM As String = "WE CONFIRM"
    ''' <summary>
    ''' The Yes and No texts follow the same length rule: 3 and 2 characters.
    ''' </summary>
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_18_Expedia_Error_Logs As String = "Expedia Error Logs"
    ''' <summary>
    ''' Each longer message field is named after the opening words of its own text, cut short,
    ''' rather than by its length.
    ''' </summary>
    Public m_sMsg_Allocated_may_not_be_chan As String = "Allocated may not be changed for this plancode."
    Public m_sMsg_Cannot_set_to_Zero_Please As String = "Cannot set to Zero. Please uncheck this plancode instead."
    Public m_sMsg_Expedia_Property_ID_has_b As String = "Expedia Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_EX_Send_Error As String = "EX Send Error"
    Public m_sMsg_Option_not_available_for As String = "Option not available for your Login ID!"
    Public m_sMsg_Please_call_support As String = "Please call support."
    Public m_sMsg_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_Not_applied_if_Tier_Type As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_Please_setup_this_Room_Ty As String = "Please setup this Room Type in the RoomType setup screen."
    Public m_sMsg_Expedia_server_is_online As String = "Expedia server is online!"
    Public m_sMsg_Expedia_server_is_not_onl As String = "Expedia server is not online or the addresses above are wrong!"
    Public m_sMsg_START_DATE As String = "START DATE"
    Public m_sMsg_END_DATE As String = "END DATE"
    Public m_sMsg_TIER_TYPE As String = "TIER TYPE"
    Public m_sMsg_TIER_LEVEL As String = "TIER LEVEL"
    ''' <summary>
    ''' This field holds the same text as m_sMsg_10_UC_WD_CONFIRM, but the two are separate fields,
    ''' so reassigning one leaves the other unchanged.
    ''' </summary>
    Public m_sMsg_WD_CONFIRM As String = "WD CONFIRM"
    Public m_sMsg_WE_CONFIRM As String = "WE CONFIRM"
    Public m_sMsg_WD_CXL As String = "WD CXL"
    Public m_sMsg_WE_CXL As String = "WE CXL"
    Public m_sMsg_REOPEN As String = "REOPEN"
    Public m_sMsg_Fixed As String = "Fixed"
    Public m_sMsg_Tiered As String = "Tiered"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance moves
    ''' those handlers to it.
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

    ''' <summary>
    ''' Field initializers run each time this form is constructed, before InitializeComponent, so
    ''' both monitor forms and the four device tables exist from the start.
    ''' </summary>
    Private frmMon As New frmSetIntAccMon
    Private frmMonCR2 As New frmFroSysIntMonCR2
    Private mdtDeviceIPC As New DataTable
    Private mdtDevice_CR As New DataTable
    Private mdtDevices As New DataTable
    Private mdtDevicePA As New DataTable
    ''' <summary>
    ''' These ArrayLists start as Nothing, so each must be assigned before any use.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrEXRoomType As ArrayList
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
    ''' These flags start False.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean

    Private m_dvLU As DataView
    Private m_drv As DataRowView

    ''' <summary>
    ''' These tables start empty, with no columns, until they are filled.
    ''' </summary>
    Private mdtSeasons As New DataTable
    Private mdtEXRT As New DataTable
    Private mdtAlloc As New DataTable
    ''' <summary>
    ''' The selected IDs default to 0 until a selection sets them.
    ''' </summary>
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_EXRTID As Integer
    Private m_iSelected_VMRTID As Integer
    ''' <summary>
    ''' Until set, the season dates hold Date.MinValue.
    ''' </summary>
    Private m_dSeasonStartDate As Date
    Private m_dSeasonEndDate As Date

    ''' <summary>
    ''' The form starts out marked as not loaded.
    ''' </summary>
    Private bFormLoaded As Boolean = False

    ''' <summary>
    ''' The command list starts empty.
    ''' </summary>
    Private m_aCmdList As New ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    ''' <summary>
    ''' InitializeComponent must run before any control field above is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Cleanup runs only on an explicit Dispose, and AndAlso skips the call when no component
        ' container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every path, whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

End Class
