' Declares the state of a Windows Forms dialog: public string fields holding upper-case captions
' and user messages, designer-managed control references, and private tables, lists, selected IDs,
' dates and flags. The constructor builds the controls through InitializeComponent. Dispose
' releases the component container before the base form cleans up. Option Strict and Option
' Explicit require every variable to be declared and every narrowing conversion to be written out.
Option Strict On
Option Explicit On

Imports BelroVan.Shared.Services
Imports BelroVan.Business
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Shared.Contracts

Partial Public Class frm_IPSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are public instance fields, not constants, so each form instance can have its text
    ''' reassigned. In this caption group, the number after m_sMsg_ equals the length of the default
    ''' text: "VM RT" is 5 characters and "START DATE" is 10.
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
    ''' The message group uses the same prefix pattern, but the number and words in a name are not
    ''' always the length or wording of the value. For example, the value at 44 is 19 characters
    ''' while its name says 20.
    ''' </summary>
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    Public m_sMsg_101_InnPoints_Property_ID_has_been_left_bl As String = "ReservIT Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_20_InnPoints_Error_Logs As String = "ReservIT Error Logs"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_13_IP_Send_Error As String = "ReservIT Send Error"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    Public m_sMsg_27_InnPoints_server_is_online As String = "ReservIT server is online!"
    Public m_sMsg_64_InnPoints_server_is_not_online_or_the_a As String = "ReservIT server is not online or the addresses above are wrong!"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets methods that use a Handles clause bind to these controls. Assigning a
    ''' new control instance to the field moves those handlers to the new instance automatically.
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
    ''' The seasons grid is a C1FlexGrid control, not a standard Windows Forms grid.
    ''' </summary>
    Friend WithEvents grdSeasons As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDefCityLgr As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Field initializers run before the constructor body. Both monitor forms are therefore created
    ''' whenever this form is constructed, even if they are never shown.
    ''' </summary>
    Private frmMon As frmSetIntAccMon = New frmSetIntAccMon()
    Private frmMonCR2 As frmFroSysIntMonCR2 = New frmFroSysIntMonCR2()
    ''' <summary>
    ''' The DataTables start empty rather than Nothing, so code can add columns or rows to them
    ''' without a null check.
    ''' </summary>
    Private mdtDeviceIPC As DataTable = New DataTable()
    Private mdtDevice_CR As DataTable = New DataTable()
    Private mdtDevices As DataTable = New DataTable()
    Private mdtDevicePA As DataTable = New DataTable()
    ''' <summary>
    ''' These ArrayLists have no initializer and stay Nothing until they are assigned. Calling a
    ''' member on one before then throws a NullReferenceException.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrIPRoomType As ArrayList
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
    ''' Without initializers, the Booleans start False, the Integers start 0 and the DateTimes start
    ''' at DateTime.MinValue.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean
    Private m_dvLU As DataView
    Private m_drv As DataRowView
    Private mdtSeasons As DataTable = New DataTable()
    Private mdtIPRT As DataTable = New DataTable()
    Private mdtAlloc As DataTable = New DataTable()
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_IPRTID As Integer
    Private m_iSelected_VMRTID As Integer
    Private m_dSeasonStartDate As DateTime
    Private m_dSeasonEndDate As DateTime
    ''' <summary>
    ''' The explicit False matches the default value a Boolean field would get anyway.
    ''' </summary>
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' Unlike the other ArrayLists, this one is created empty, so items can be added to it
    ''' immediately.
    ''' </summary>
    Private m_aCmdList As ArrayList = New ArrayList()
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    ''' <summary>
    ''' InitializeComponent must run before any code touches the control fields, because until then
    ''' those fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not on the finalizer path. The null
        ' check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths and releases the form's window handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
