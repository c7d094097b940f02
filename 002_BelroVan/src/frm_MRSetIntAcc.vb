' Declares the fields and lifecycle of a Windows Forms form: its text fields, designer controls,
' two child monitor forms, backing DataTables, lookup lists and selection state. The public string
' fields are ordinary instance fields, not constants, so any code holding the form can replace the
' default English text before the form uses it. The constructor runs after all field initializers,
' so both monitor forms and every DataTable already exist when InitializeComponent builds the
' controls. Dispose releases the designer's component container and then always hands off to the
' base form.
Imports BelroVan.Shared.Services
Imports BelroVan.Business
Imports System.Data.SqlClient
Imports BelroVan.Shared.Contracts
Imports System.Web
Imports System.Xml.Serialization
Imports ElectronicLocks.Common

Partial Public Class frm_MRSetIntAcc
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The number after m_sMsg_ is the character length of the default text, so "VM RT" gives 5 and
    ''' "START DATE" gives 10.
    ''' </summary>
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_N_RMS As String = "# RMS"
    Public m_sMsg_7_UC_N_CLOSE As String = "# CLOSE"
    Public m_sMsg_5_UC_ALLOW As String = "ALLOW"
    Public m_sMsg_7_UC_VM_DISC As String = "VM DISC"
    Public m_sMsg_7_UC_PLAN_CD As String = "PLAN CD"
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
    ''' The length rule also holds for long sentences: "# Allocated may not be changed for this
    ''' plancode." is 49 characters.
    ''' </summary>
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    ''' <summary>
    ''' The two spaces after "Zero." are part of the text and are counted in its length of 58.
    ''' </summary>
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    Public m_sMsg_99_MakeRes_Property_ID_has_been_left_blank As String = "MakeRes Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_13_MR_Send_Error As String = "MR Send Error"
    Public m_sMsg_19_MakeRes_Error_Logs As String = "Make-Res Error Logs"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    Public m_sMsg_26_MakeRes_server_is_online As String = "Make-Res server is online!"
    Public m_sMsg_63_MakeRes_server_is_not_online_or_the_ad As String = "Make-Res server is not online or the addresses above are wrong!"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses, and Friend
    ''' exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents gbCom2 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBoxSeasons As GroupBox
    Friend WithEvents grdSeasons As C1.Win.C1FlexGrid.C1FlexGrid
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

    ''' <summary>
    ''' Both monitor forms are created when this form is constructed, before InitializeComponent
    ''' runs, whether or not they are ever shown.
    ''' </summary>
    Private frmMon As frmSetIntAccMon = New frmSetIntAccMon
    Private frmMonCR2 As New frmFroSysIntMonCR2

    ''' <summary>
    ''' Each DataTable starts out empty but never Nothing, so code can read its Rows or Columns
    ''' without a null check.
    ''' </summary>
    Private mdtDeviceIPC As New DataTable
    Private mdtDevice_CR As New DataTable
    Private mdtDevices As New DataTable
    Private mdtDevicePA As New DataTable

    ''' <summary>
    ''' Unlike the DataTables, these ArrayLists have no initializer and stay Nothing until some code
    ''' assigns them.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrMRRoomType As ArrayList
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
    ''' These flags start as False and the lookup view and row fields as Nothing, because none has
    ''' an initializer.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean
    Private m_dvLU As DataView
    Private m_drv As DataRowView
    Private mdtSeasons As New System.Data.DataTable
    Private mdtMRRT As New System.Data.DataTable
    Private mdtAlloc As New System.Data.DataTable
    ''' <summary>
    ''' The selected IDs default to 0 until set, so 0 cannot be told apart from a real ID of 0.
    ''' </summary>
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_MRRTID As Integer
    Private m_iSelected_VMRTID As Integer
    ''' <summary>
    ''' Unset season dates hold Date.MinValue, the first day of year 1.
    ''' </summary>
    Private m_dSeasonStartDate As Date
    Private m_dSeasonEndDate As Date
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' m_aCmdList, unlike the other ArrayLists, exists from construction and starts empty.
    ''' </summary>
    Private m_aCmdList As New ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the Dispose call when components is Nothing, and it also skips it when
        ' disposing is False, which is the finalizer path.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every call, whatever the outcome of the check above.
        MyBase.Dispose(disposing)
    End Sub
End Class
