' Declares the designer-side half of a Windows Forms dialog: its WithEvents control fields, public
' caption and message text fields, and private fields for data tables, lookup lists and selection
' state. The constructor calls InitializeComponent, so every control field is Nothing until that
' call returns. Field initializers marked New run before the constructor body, so the DataTables,
' the command list and the second form exist once construction starts. Dispose frees the
' components container before the base form, and the base call runs even if the first step throws.
' Option Strict Off allows late-bound calls and implicit narrowing conversions in this file only.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.VM_Models

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_WISetIntAcc
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these controls receive their events; a
    ''' handler is rewired whenever the field is reassigned.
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboMktSeg As System.Windows.Forms.ComboBox

#Region " Form Globals "

    ''' <summary>
    ''' The display texts are public instance fields rather than constants, so any code holding this
    ''' form can replace a text at runtime; each starts with the English default shown here.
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

    Public m_sMsg_99_WindSurfer_Property_ID_has_been_left_blank As String = "WindSurfer Property ID has been left blank! This field is required for proper interface functionality."

    Public m_sMsg_5_Fixed As String = "Fixed"

    Public m_sMsg_6_Tiered As String = "Tiered"

    Public m_sMsg_2_No As String = "No"

    Public m_sMsg_3_Yes As String = "Yes"

    Public m_sMsg_18_WindSurfer_Error_Logs As String = "WindSurfer Error Logs"

    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"

    Public m_sMsg_20_Please_call_support As String = "Please call support."

    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"

    Public m_sMsg_WI_Send_Error As String = "WI Send Error"

    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"

    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."

    Public m_sMsg_25_WindSurfer_server_is_online As String = "WindSurfer server is online!"

    Public m_sMsg_62_WindSurfer_server_is_not_online_or_the_add As String = "WindSurfer server is not online or the addresses above are wrong!"

    ''' <summary>
    ''' A second form instance is created with every instance of this form, whether or not it is
    ''' ever shown.
    ''' </summary>
    Private frmMonCR2 As New frmFroSysIntMonCR2

    Private mdtDeviceIPC As New DataTable

    Private mdtDevice_CR As New DataTable

    ''' <summary>
    ''' With As New and two names, each name gets its own separate DataTable, not one shared table.
    ''' </summary>
    Private mdtDevices, mdtDevicePA As New DataTable

    ''' <summary>
    ''' These ArrayList fields have no New, so each stays Nothing until code assigns it; reading one
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private marrMktSeg, marrRefMet, marrRoomType, marrILRoomType As ArrayList

    Private marrDefCityLgr, marrDefReason As ArrayList

    Private marrTier As ArrayList

    Private marrTierType As ArrayList
    Private marrCXLCode As ArrayList
    Private marrConfirmCode As ArrayList
    Private marrYesNo As ArrayList

    Private marrDiscount As ArrayList

    Private marrPlanCode As ArrayList

    ''' <summary>
    ''' Boolean flags start as False when the form is created.
    ''' </summary>
    Private m_bFirstInit As Boolean

    Private m_bTWErrorDisplayed As Boolean

    Private m_dvLU As DataView

    Private m_drv As DataRowView

    Private mdtSeasons As New DataTable

    Private mdtILRT As New DataTable

    Private mdtAlloc As New DataTable

    ''' <summary>
    ''' Integer IDs and row indexes start at 0 until assigned, so 0 is also what an unset selection
    ''' reads as.
    ''' </summary>
    Private m_iSelectedSeasonID As Integer

    Private m_iSelectedVMSeasonID As Integer

    Private m_iWDConfirmID As Integer

    Private m_iWEConfirmID As Integer

    Private m_iWDCXLID As Integer

    Private m_iWECXLID As Integer

    Private m_iSelected_ILRTID As Integer

    Private m_iSelected_VMRTID As Integer

    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue, midnight of 1 January year 1, not Nothing.
    ''' </summary>
    Private m_dSeasonStartDate As Date

    Private m_dSeasonEndDate As Date

    ''' <summary>
    ''' The explicit False matches the Boolean default, so it changes nothing at construction.
    ''' </summary>
    Private bFormLoaded As Boolean = False

    ''' <summary>
    ''' The command list starts empty but not Nothing, so items can be added without a prior check.
    ''' </summary>
    Private m_aCmdList As New ArrayList

    Private m_RowRT As Integer

    Private m_RowSeason As Integer

    Private m_LastAllocRowChanged As Integer

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any code reads a control field.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees MyBase.Dispose runs even when components.Dispose raises an
        ' exception.
        Try
            ' When disposing is False the call comes from finalization, and managed components are
            ' left alone; components is Nothing when the designer added no component to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form releases its window handle and child controls here.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
