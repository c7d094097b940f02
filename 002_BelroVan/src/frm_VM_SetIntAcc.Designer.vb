Partial Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form

    Public m_sMsg_8_UC_VM_RT_RT As String = "VM_RT RT"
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
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_9_UC_THRESHOLD As String = "THRESHOLD"
    Public m_sMsg_10_UC_VM_DISC_CD As String = "VM DISC CD"
    Public m_sMsg_49_N_Allocated_may_not_be_changed_for_this As String = "# Allocated may not be changed for this plancode."
    Public m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    Public m_sMsg_104_BelroVan_Property_ID_has_been_left As String = "BelroVan Property ID has been left blank! This field is required for proper interface functionality."
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_6_Tiered As String = "Tiered"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_23_BelroVan_Error_Logs As String = "BelroVan Error Logs"
    Public m_sMsg_13_TC_Send_Error As String = "TC Send Error"
    Public m_sMsg_39_Option_not_available_for_your_Login_ID As String = "Option not available for your Login ID!"
    Public m_sMsg_20_Please_call_support As String = "Please call support."
    Public m_sMsg_19_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_13_VM_Send_Error As String = "VM Send Error"
    Public m_sMsg_34_Not_applied_if_Tier_Type_is_Tiered As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_57_Please_setup_this_Room_Type_in_the_Room As String = "Please setup this Room Type in the RoomType setup screen."
    Public m_sMsg_30_BelroVan_server_is_online As String = "BelroVan server is online!"
    Public m_sMsg_67_BelroVan_server_is_not_online_or_th As String = "BelroVan server is not online or the addresses above are wrong!"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnPlanCodes As System.Windows.Forms.Button
    Friend WithEvents pbAvail As System.Windows.Forms.Button
    Friend WithEvents pbSendRes As System.Windows.Forms.Button
    Friend WithEvents pbGroupAlloc As System.Windows.Forms.Button
    Friend WithEvents pbAssignAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbRmType As System.Windows.Forms.Button
    Friend WithEvents cboHoldPolicy As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbCopy As System.Windows.Forms.PictureBox
    Friend WithEvents btnPCAlloc As System.Windows.Forms.Button
    Friend WithEvents pbRecap As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNumDays As System.Windows.Forms.TextBox
    Friend WithEvents txtURLRequest As System.Windows.Forms.TextBox
    Friend WithEvents txtURLUpdate As System.Windows.Forms.TextBox
    Friend WithEvents btnPing As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtUsr As System.Windows.Forms.TextBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTimeBR As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkSendRes As System.Windows.Forms.CheckBox
    Friend WithEvents grdILAlloc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdILRT As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtURLConfirm As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ChkSyncRatesNightly As System.Windows.Forms.CheckBox

    Private frmMon As New frmSetIntAccMon
    Private frmMonCR2 As New frmFroSysIntMonCR2
    Private mdtDeviceVMC As New System.Data.DataTable
    Private mdtDevice_CR As New System.Data.DataTable
    Private mdtDevices As New System.Data.DataTable
    Private mdtDevicePA As New System.Data.DataTable
    Private marrTypes As System.Collections.ArrayList
    Private marrPrtCodes As System.Collections.ArrayList
    Private marrMktSeg As System.Collections.ArrayList
    Private marrRefMet As System.Collections.ArrayList
    Private marrRoomType As System.Collections.ArrayList
    Private marrVMRoomType As System.Collections.ArrayList
    Private marrDefCityLgr As System.Collections.ArrayList
    Private marrDefReason As System.Collections.ArrayList
    Private marrTier As System.Collections.ArrayList
    Private marrTierType As System.Collections.ArrayList
    Private marrCXLCode As System.Collections.ArrayList
    Private marrConfirmCode As System.Collections.ArrayList
    Private marrYesNo As System.Collections.ArrayList
    Private marrDiscount As System.Collections.ArrayList
    Private marrPlanCode As System.Collections.ArrayList
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean
    Private m_dvLU As System.Data.DataView
    Private m_drv As System.Data.DataRowView
    Private mdtSeasons As New System.Data.DataTable
    Private mdtVMRT As New System.Data.DataTable
    Private mdtAlloc As New System.Data.DataTable
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_VM_RTID As Integer
    Private m_iSelected_VM_RoomTypeID As Integer
    Private m_dSeasonStartDate As Date
    Private m_dSeasonEndDate As Date
    Private bFormLoaded As Boolean = False
    Private m_aCmdList As New System.Collections.ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer
End Class
