' A Windows Forms window, split across partial class files, whose shown part declares its state
' and its construction and disposal. Public message fields carry English default texts for labels
' and prompts, and any code that holds the form can overwrite them. WithEvents fields hold the
' designer's controls, and private fields hold lookup lists, data tables, selection IDs, season
' dates and flags. Construction runs the field initializers first, which builds two monitor forms
' and several empty tables, and then InitializeComponent. Dispose releases the designer container
' before the base form.
Partial Public Class frm_TCSetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Language Related Variables"
    ''' <summary>
    ''' The number in each message field name equals the character count of its default text: "VM
    ''' RT" has 5 characters and "START DATE" has 10.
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
    ''' For long texts the name keeps only the start of the message, but the number still counts the
    ''' full text: "# Allocated may not be changed for this plancode." has 49 characters.
    ''' </summary>
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    ''' <summary>
    ''' The default text has two spaces after "Zero.", and the 58 in the name counts both of them.
    ''' </summary>
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    Public m_sMsg_103_TravelClick_Property_ID_has_been_left_ As String = "TravelClick Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_22_TravelClick_Error_Logs As String = "TravelClick Error Logs"
    Public m_sMsg_13_TC_Send_Error As String = "TC Send Error"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_13_EX_Send_Error As String = "EX Send Error"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    Public m_sMsg_29_TravelClick_server_is_online As String = "TravelClick server is online!"
    Public m_sMsg_66_TravelClick_server_is_not_online_or_the As String = "TravelClick server is not online or the addresses above are wrong!"
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any handler that uses Handles on them is
    ''' attached to whatever control the field holds; assigning a new control moves those handlers
    ''' to it.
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

    ''' <summary>
    ''' Both monitor forms are created by the field initializer, so each instance of this form
    ''' builds its own pair before its constructor body runs, even if they are never shown.
    ''' </summary>
    Private frmMon As New frmSetIntAccMon
    Private frmMonCR2 As New frmFroSysIntMonCR2
    ''' <summary>
    ''' These tables start empty, with no columns, so code reading them must first load or define
    ''' their schema.
    ''' </summary>
    Private mdtDeviceIPC As New DataTable
    Private mdtDevice_CR As New DataTable
    Private mdtDevices As New DataTable
    Private mdtDevicePA As New DataTable
    ''' <summary>
    ''' The ArrayList fields have no initializer and stay Nothing until assigned, so calling a
    ''' member on one before then throws a NullReferenceException.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrTCRoomType As ArrayList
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
    ''' Boolean fields default to False, so each of these flags starts unset.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean
    Private m_dvLU As DataView
    Private m_drv As DataRowView
    Private mdtSeasons As New DataTable
    Private mdtTCRT As New DataTable
    Private mdtAlloc As New DataTable
    ''' <summary>
    ''' The selection IDs start at 0 and the two season dates at Date.MinValue until they are
    ''' assigned.
    ''' </summary>
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_TCRTID As Integer
    Private m_iSelected_VMRTID As Integer
    Private m_dSeasonStartDate As Date
    Private m_dSeasonEndDate As Date
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' Unlike the lookup lists, this list is created empty at construction, so it can be added to
    ''' immediately.
    ''' </summary>
    Private m_aCmdList As New ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    ''' <summary>
    ''' InitializeComponent runs after the field initializers, so the tables and monitor forms
    ''' already exist when the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The designer container is disposed only on an explicit Dispose (disposing True), not during
    ''' finalization, and the base call always runs last to release the form itself.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
