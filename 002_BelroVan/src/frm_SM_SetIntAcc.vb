' Holds the state of a Windows Forms settings form: public caption and message texts, the form's
' control references, the form's lookup lists and DataTables, and the IDs, row indexes and dates
' of the current selection. Field initializers create the two monitor forms, the empty DataTables
' and the command list when the form is constructed, before InitializeComponent runs. Dispose
' releases the designer's component container, then hands off to the base Form.
Partial Public Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form
    ''  488-SM2 Cancellation policy messages
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    ''' <summary>
    ''' The number after m_sMsg_ equals the length of the text, e.g. "# RMS" has 5 characters and "#
    ''' CLOSE" has 7. These are public mutable fields, not constants, so any code holding the form
    ''' can replace a text at run time.
    ''' </summary>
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

    ''' <summary>
    ''' The same length rule holds here, e.g. "TIER LEVEL" and "VM DISC CD" are both 10 characters.
    ''' </summary>
    Public m_sMsg_10_UC_START_DATE As String = "START DATE"
    Public m_sMsg_8_UC_END_DATE As String = "END DATE"
    Public m_sMsg_9_UC_TIER_TYPE As String = "TIER TYPE"
    Public m_sMsg_10_UC_TIER_LEVEL As String = "TIER LEVEL"
    Public m_sMsg_10_UC_WD_CONFIRM As String = "WD CONFIRM"
    Public m_sMsg_10_UC_WE_CONFIRM As String = "WE CONFIRM"
    Public m_sMsg_6_UC_REOPEN As String = "REOPEN"
    Public m_sMsg_9_UC_THRESHOLD As String = "THRESHOLD"
    Public m_sMsg_10_UC_VM_DISC_CD As String = "VM DISC CD"

    ''  514-Cannot set Allocated to 0 
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    ''' <summary>
    ''' The numbering also holds for sentence-length messages, e.g. the "# Allocated may not be
    ''' changed for this plancode." text above is 49 characters.
    ''' </summary>
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."

    '' 554-Display SiteMinder Property ID messages
    Public m_sMsg_102_SiteMinder_Property_ID_has_been_left_b As String = "SiteMinder Property ID has been left blank! This field is required for proper interface functionality."
    ''' <summary>
    ''' The message fields from here on keep the text's original casing, unlike the upper-case
    ''' labels above.
    ''' </summary>
    Public m_sMsg_21_SiteMinder_Error_Logs As String = "SiteMinder Error Logs"
    Public m_sMsg_13_TC_Send_Error As String = "TC Send Error"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_13_SM_Send_Error As String = "SM Send Error"
    '#712 - Dispay approprate message for tiered and RT UnMatch
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    ''#779 SiteMinder ONline/Offline
    Public m_sMsg_28_SiteMinder_server_is_online As String = "SiteMinder server is online!"
    Public m_sMsg_65_SiteMinder_server_is_not_online_or_the_ As String = "SiteMinder server is not online or the addresses above are wrong!"

    'Extended rate topic
    Public m_sMsg_5_Fixed As String = "Fixed"
    ''' <summary>
    ''' "Fixed" and "Tiered" are tier-type names.
    ''' </summary>
    Public m_sMsg_6_Tiered As String = "Tiered"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets this class handle these controls' events through Handles clauses.
    ''' InitializeComponent assigns the controls, so they are Nothing before the constructor runs
    ''' it.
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
    ''' This grid is a ComponentOne C1FlexGrid, not a standard WinForms control.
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
    Friend WithEvents Label1 As System.Windows.Forms.Label

#Region " Img 7412"
    ''' <summary>
    ''' Both monitor forms are created each time this form is built, even if they are never shown.
    ''' </summary>
    Private frmMon As frmSetIntAccMon = New frmSetIntAccMon
    Private frmMonCR2 As frmFroSysIntMonCR2 = New frmFroSysIntMonCR2

    ''' <summary>
    ''' These tables start with no columns or rows. Anything that reads them before they are filled
    ''' sees empty tables, not Nothing.
    ''' </summary>
    Private mdtDeviceIPC As DataTable = New DataTable
    Private mdtDevice_CR As DataTable = New DataTable
    Private mdtDevices As DataTable = New DataTable
    Private mdtDevicePA As DataTable = New DataTable

#End Region
    ''' <summary>
    ''' None of these ArrayLists is created here, so each stays Nothing until assigned. A call on
    ''' one before assignment throws NullReferenceException.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrSMRoomType As ArrayList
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
    ''' Boolean flags start as False.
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
    ''' The selected IDs start at 0 until a selection is made.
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
    ''' An unset season date holds Date.MinValue.
    ''' </summary>
    Private m_dSeasonStartDate As Date
    Private m_dSeasonEndDate As Date
    Private bFormLoaded As Boolean = False


    ''' <summary>
    ''' Dim at class level declares a Private field. Unlike the ArrayLists above, this list is
    ''' created with the form and starts empty.
    ''' </summary>
    Dim m_aCmdList As ArrayList = New ArrayList
    Dim m_RowRT As Integer
    Dim m_RowSeason As Integer
    Dim m_LastAllocRowChanged As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer added no container-owned components, so the
        ' check prevents a NullReferenceException. Managed components are released only when
        ' disposing is True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form is disposed on both the disposing and finalizer paths.
        MyBase.Dispose(disposing)
    End Sub
End Class
