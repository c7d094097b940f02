' Holds part of a Windows Forms form: the standard constructor and disposal, the controls it
' exposes, and the form-wide state shared by the rest of the class. That state includes lookup
' lists, DataTables for seasons, room types, allocations and devices, the currently selected IDs
' and dates, and public strings with the captions and messages the form can show. Field
' initializers run before the constructor body. Two monitor forms and several empty tables
' therefore exist as soon as an instance is created, while fields without initializers start as
' Nothing, zero or False.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports BelroVan.GlobalFunctions

Partial Public Class frm_EYSetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, where disposing is
        ' True, and not when the object is finalized.
        If disposing Then
            ' The container may never have been created, so it is checked before it is disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call always runs, so the form's own resources are released even when there are
        ' no components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new control to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pbUpdate As PictureBox
    Friend WithEvents pbMonitor As PictureBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents pbSave As PictureBox
    Friend WithEvents gbCom2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSeasons As GroupBox
    Friend WithEvents grdSeasons As C1FlexGrid
    Friend WithEvents txtID As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cboDefCityLgr As ComboBox
    Friend WithEvents cboDefReason As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents chkTA As CheckBox
    Friend WithEvents cboRoomType As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cboRefMet As ComboBox
#End Region

#Region "Form Variables"

    ''' <summary>
    ''' Each instance of this form creates its own two monitor forms up front, before the
    ''' constructor body runs.
    ''' </summary>
    Private frmMon As frmSetIntAccMon = New frmSetIntAccMon
    Private frmMonCR2 As frmFroSysIntMonCR2 = New frmFroSysIntMonCR2

    ''' <summary>
    ''' These tables start empty rather than Nothing, so code can read their rows or columns before
    ''' any data is loaded.
    ''' </summary>
    Private mdtDeviceIPC As DataTable = New DataTable
    Private mdtDevice_CR As DataTable = New DataTable
    Private mdtDevices As DataTable = New DataTable
    Private mdtDevicePA As DataTable = New DataTable

    ''' <summary>
    ''' None of these lists has an initializer, so each is Nothing until assigned, and using one
    ''' earlier raises a NullReferenceException.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrEYRoomType As ArrayList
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
    ''' These flags start as False because Boolean fields default to that value.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean

    Private m_dvLU As DataView
    Private m_drv As DataRowView

    Private mdtSeasons As DataTable = New DataTable
    Private mdtEYRT As DataTable = New DataTable
    Private mdtAlloc As DataTable = New DataTable
    ''' <summary>
    ''' Until a selection is stored, these IDs read as 0, the Integer default.
    ''' </summary>
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_EYRTID As Integer
    Private m_iSelected_VMRTID As Integer
    ''' <summary>
    ''' Until a season is selected, both dates hold DateTime.MinValue.
    ''' </summary>
    Private m_dSeasonStartDate As System.DateTime
    Private m_dSeasonEndDate As System.DateTime
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' Created empty up front, so commands can be added without a null check.
    ''' </summary>
    Private m_aCmdList As ArrayList = New ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    ''' <summary>
    ''' These are public instance fields rather than constants, so code holding the form can replace
    ''' the text per instance. The number in each name matches the length of its default text, as
    ''' with "VM RT" at 5 characters and "START DATE" at 10.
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
    ''' Messages used when a change to an allocation count is rejected.
    ''' </summary>
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    ''' <summary>
    ''' Warning text for a blank EZ_Yield property ID.
    ''' </summary>
    Public m_sMsg_100_EZ_Yield_Property_ID_has_been_left_bla As String = "EZ_Yield Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_19_EZ_Yield_Error_Logs As String = "EZ_Yield Error Logs"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_13_EY_Send_Error As String = "EY Send Error"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    ''' <summary>
    ''' The online and offline outcomes of an EZ_Yield server check.
    ''' </summary>
    Public m_sMsg_26_EZ_Yield_server_is_online As String = "EZ_Yield server is online!"
    Public m_sMsg_63_EZ_Yield_server_is_not_online_or_the_ad As String = "EZ_Yield server is not online or the addresses above are wrong!"

#End Region

End Class
