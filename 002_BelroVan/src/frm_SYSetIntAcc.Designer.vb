Partial Class frm_SYSetIntAcc
    Inherits System.Windows.Forms.Form

    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_N_RMS As String = "# RMS"
    Public m_sMsg_7_UC_N_CLOSE As String = "# CLOSE"
    Public m_sMsg_9_UC_THRESHOLD As String = "THRESHOLD"
    Public m_sMsg_5_UC_ALLOW As String = "ALLOW"
    Public m_sMsg_7_UC_PLAN_CD As String = "PLAN CD"
    Public m_sMsg_7_UC_VM_DISC As String = "VM DISC"
    Public m_sMsg_7_UC_WD_CONF As String = "WD CONF"
    Public m_sMsg_7_UC_WE_CONF As String = "WE CONF"
    Public m_sMsg_6_UC_WD_CXL As String = "WD CXL"
    Public m_sMsg_6_UC_WE_CXL As String = "WE CXL"
    Public m_sMsg_10_UC_START_DATE As String = "START DATE"
    Public m_sMsg_8_UC_END_DATE As String = "END DATE"
    Public m_sMsg_9_UC_TIER_TYPE As String = "TIER TYPE"
    Public m_sMsg_10_UC_TIER_LEVEL As String = "TIER LEVEL"
    Public m_sMsg_10_UC_WD_CONFIRM As String = "WD CONFIRM"
    Public m_sMsg_10_UC_WE_CONFIRM As String = "WE CONFIRM"
    Public m_sMsg_6_UC_REOPEN As String = "REOPEN"
    Public m_sMsg_10_UC_VM_DISC_CD As String = "VM DISC CD"
    Public m_sMsg_7_UC_N_ALLOC As String = "# ALLOC"
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_10_Error_Logs As String = "Error Logs"
    Public m_sMsg_10_Send_Error As String = "Send Error"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."

    Public m_sMsg_24_SynXis_server_is_online As String = "SynXis server is online!"
    Public m_sMsg_61_SynXis_server_is_not_online_or_the_addr As String = "SynXis server is not online or the addresses above are wrong!"

    Private components As System.ComponentModel.IContainer

    Private frmMon As frmSetIntAccMon = New frmSetIntAccMon
    Private frmMonCR2 As frmFroSysIntMonCR2 = New frmFroSysIntMonCR2

    Private mdtDeviceIPC As New DataTable
    Private mdtDevice_CR As New DataTable
    Private mdtDevices As New DataTable

    Private mdtDevicePA As New DataTable

    Private marrTypes As ArrayList
    Private marrPrtCodes, marrMktSeg, marrRefMet As ArrayList
    Private marrRoomType, marrBWRoomType As ArrayList
    Private marrDefCityLgr, marrDefReason As ArrayList
    Private marrTier, marrTierType, marrCXLCode, marrConfirmCode As ArrayList


    Private marrYesNo, marrDiscount, marrPlanCode As ArrayList

    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bSyErrorDisplayed As Boolean

    Private m_dvLU As DataView
    Private m_drv As DataRowView

    Private mdtSeasons As New DataTable
    Private mdtSyRT As New DataTable
    Private mdtAlloc As New DataTable

    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_SyRTID As Integer
    Private m_iSelected_VMRTID As Integer
    Private m_dSeasonStartDate As Date
    Private m_dSeasonEndDate As Date
    Private m_dAuditDate As Date

    Private bFormLoaded As Boolean = False
    Private m_aCmdList As New ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents pbUpdate As PictureBox
    Friend WithEvents pbMonitor As PictureBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents pbSave As PictureBox
    Friend WithEvents gbCom2 As GroupBox
    Friend WithEvents GroupBoxSeasons As GroupBox
    Friend WithEvents grdSeasons As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdSyRT As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdSyAlloc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtID As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cboDefCityLgr As ComboBox
    Friend WithEvents cboDefReason As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cboRoomType As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cboRefMet As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cboMktSeg As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents btnPlanCodes As Button

    Friend WithEvents pbAvail As System.Windows.Forms.Button
    Friend WithEvents pbSendRes As System.Windows.Forms.Button
    Friend WithEvents pbGroupAlloc As System.Windows.Forms.Button
    Friend WithEvents pbAssignAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbRmType As System.Windows.Forms.Button
    Friend WithEvents pbCopy As System.Windows.Forms.PictureBox
    Friend WithEvents btnPCAlloc As Button
    Friend WithEvents pbRecap As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents txtNumDays As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtUsr As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtPwd As TextBox
    Friend WithEvents btnPing As Button
    Friend WithEvents cboHoldPolicy As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtURLRequest As TextBox
    Friend WithEvents txtURLUpdate As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkTA As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtTimeBR As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents ChkSyncRatesNightly As CheckBox
End Class
