' Declares the state of a Windows Forms dialog: the designer-style control fields, two companion
' forms, DataTables and ArrayLists for lookup and grid data, selection and row trackers, and
' public caption and message strings. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form. Fields with initializers are created with each instance; the others keep their default
' values until other code assigns them.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports System.Web.HttpUtility
Imports System.Environment
Imports BelroVan.Controls

Partial Public Class frm_ILSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The WithEvents control fields below are Nothing until assigned, so code that touches them
    ''' must run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A true disposing means an explicit Dispose call, so managed objects may be released. A
        ' false value means finalization, where only the base cleanup runs. The null check covers
        ' a form that never created a component container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' there is no container.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Components placed in this container are disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind through Handles clauses. Assigning a different control to one
    ''' of these fields moves those handlers to the new object.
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
    ''' Field initializers run before the constructor body, so each instance of this form creates
    ''' its own pair of these forms before InitializeComponent runs.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon
    Dim frmMonCR2 As New frmFroSysIntMonCR2

    ''' <summary>
    ''' These tables start empty, with no columns, until code fills them.
    ''' </summary>
    Dim mdtDeviceIPC As New DataTable

    Dim mdtDevice_CR As New DataTable
    Dim mdtDevices As New DataTable
    Dim mdtDevicePA As New DataTable

    ''' <summary>
    ''' These strings are public and writable, so outside code can replace the text before it is
    ''' shown. The number in each name matches the text's length: "VM RT" is 5 characters and
    ''' "InnLink Error Logs" is 18.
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
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    Public m_sMsg_99_InnLink_Property_ID_has_been_left_blank As String = "InnLink Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_18_InnLink_Error_Logs As String = "InnLink Error Logs"
    Public m_sMsg_13_TC_Send_Error As String = "TC Send Error"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_13_IL_Send_Error As String = "IL Send Error"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    Public m_sMsg_25_InnLink_server_is_online As String = "InnLink server is online!"
    Public m_sMsg_62_InnLink_server_is_not_online_or_the_add As String = "InnLink server is not online or the addresses above are wrong!"

    ''' <summary>
    ''' None of these lists is created here, so each stays Nothing until assigned. Calling a member
    ''' on one before that throws a NullReferenceException.
    ''' </summary>
    Dim marrTypes As ArrayList
    Dim marrPrtCodes As ArrayList
    Dim marrMktSeg As ArrayList
    Dim marrRefMet As ArrayList
    Dim marrRoomType As ArrayList
    Dim marrILRoomType As ArrayList
    Dim marrDefCityLgr As ArrayList
    Dim marrDefReason As ArrayList
    Dim marrTier As ArrayList
    Dim marrTierType As ArrayList
    Dim marrCXLCode As ArrayList
    Dim marrConfirmCode As ArrayList
    Dim marrYesNo As ArrayList
    Dim marrDiscount As ArrayList
    Dim marrPlanCode As ArrayList

    ''' <summary>
    ''' These flags start as False.
    ''' </summary>
    Dim m_bFirstInit As Boolean
    Dim m_bGaveWarning As Boolean
    Dim m_bTWErrorDisplayed As Boolean

    ''' <summary>
    ''' The view and row view start as Nothing. m_drv can only refer to a row of some DataView once
    ''' it has been assigned.
    ''' </summary>
    Dim m_dvLU As DataView
    Dim m_drv As DataRowView
    Dim mdtSeasons As New DataTable
    Dim mdtILRT As New DataTable
    Dim mdtAlloc As New DataTable

    ''' <summary>
    ''' The IDs start at 0 and both dates start at Date.MinValue, so 0 or that date means nothing
    ''' has been assigned yet.
    ''' </summary>
    Dim m_iSelectedSeasonID As Integer
    Dim m_iSelectedVMSeasonID As Integer
    Dim m_iWDConfirmID As Integer
    Dim m_iWEConfirmID As Integer
    Dim m_iWDCXLID As Integer
    Dim m_iWECXLID As Integer
    Dim m_iSelected_ILRTID As Integer
    Dim m_iSelected_VMRTID As Integer
    Dim m_dSeasonStartDate As Date
    Dim m_dSeasonEndDate As Date
    ''' <summary>
    ''' The explicit False matches the Boolean default.
    ''' </summary>
    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' Unlike the ArrayLists above, this list is created with the form, so it can be used
    ''' immediately while it is still empty.
    ''' </summary>
    Dim m_aCmdList As New ArrayList


    ''' <summary>
    ''' The grid row trackers start at 0.
    ''' </summary>
    Dim m_RowRT As Integer
    Dim m_RowSeason As Integer

    ''' <summary>
    ''' This field starts at 0 until code records a changed row.
    ''' </summary>
    Dim m_LastAllocRowChanged As Integer

End Class
