' Declares the state of a Windows Forms dialog: public message and column-caption strings,
' designer control fields, and private fields for lookup lists, data tables, selected IDs and
' loading flags. The constructor calls InitializeComponent, and Dispose releases the designer's
' component container before handing off to the base Form. Field initializers run before the
' constructor body, so the two monitor forms and every New DataTable already exist when
' InitializeComponent runs. The ArrayList fields, m_dvLU, m_drv, m_drowvRLDiscCode and
' mdtSystemParam stay Nothing until code assigns them.
Option Explicit On

Imports BelroVan.Business.RateLevel
Imports BelroVan.Business.TwoWay
Imports BelroVan.Business.Splash
Imports VMShared = BelroVan.Shared.Services

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public instance fields rather than constants, so each message can be read or reassigned per
    ''' form instance before it is shown.
    ''' </summary>
    Public m_sMsg_Num_Alloc_for_OB_should_b As String = "# Alloc for OB should be between 0 and 99."
    Public m_sMsg_Num_Alloc_exceeds_Max_Num As String = "# Alloc exceeds Max # OB Rooms!"
    Public m_sMsg_Num_Allocated_may_not_be As String = "# Allocated may not be changed for this plancode."
    Public m_sMsg_Cannot_set_to_Zero_Plea As String = "Cannot set to Zero.  Please uncheck this plancode instead."
    ''' <summary>
    ''' This text and the next field read as one two-part warning about keeping rate-plan selections
    ''' in step with Member Web.
    ''' </summary>
    Public m_sMsg_The_setups_for_the_Two_Wa As String = "The setups for the Two Way Interface have been configured based on rate plans for each room type that have been approved with your revenue manager. It is  important that setups remain in sync with Member Web."
    Public m_sMsg_The_setups_for_the_Two_Wa1 As String = "Selecting or deselecting rate plans for a room type that are not configured the same on member web will generate Two Way errors. If you require assistance in making these changes, you should contact technical support."
    Public m_sMsg_By_Unselecting_this_plan As String = "By un-selecting this plancode, you are removing any daily allocations. Continue?"
    Public m_sMsg_TW_Send_Erro As String = "TW Send Error"
    Public m_sMsg_Option_not_available_for As String = "Option not available for your Login ID!"
    Public m_sMsg_Please_call_support As String = "Please call support."
    Public m_sMsg_Invalid_User_Right As String = "Invalid User Rights"
    Public m_sMsg_Not_applied_if_Tier_Type As String = "Not applied if Tier Type is Tiered"
    Public m_sMsg_The_value_is_not_Numeri As String = "The value is not Numeric"
    Public m_sMsg_BelroVan_System_Pa As String = "BelroVan - System Param"
    Public m_sMsg_Number_must_be_minimum_of As String = "Number must be minimum of 3"
    Public m_sMsg_When_enabling_OverBooking As String = "When enabling OverBooking, Please make sure it is setup at ZalriTro CRS!"
    Public m_sMsg_Allocation_must_be_equal As String = "Allocation must be equal or greater than Zero."
    Public m_sMsg_Cannot_set_Allocation_gre As String = "Cannot set Allocation greater than rooms available."
    Public m_sMsg_By_Uunselecting_this_leve As String = "By un-selecting this level, you are removing any daily allocations. Continue?"
    Public m_sMsg_Two_Way_interface_is_not As String = "Two Way interface is not active!"
    Public m_sMsg_Failed As String = "Failed!"
    Public m_sMsg_Comparing_CRS_Vs_PMS_Data As String = "Comparing CRS Vs PMS Data, this process may take few minutes."
    Public m_sMsg_Do_you_want_to_include_Ra As String = "Do you want to include Rate Plan Room Type combination detail in comparison?"

    ''' <summary>
    ''' Short uppercase texts that serve as column captions, unlike the sentence-style messages
    ''' above.
    ''' </summary>
    Public m_sMsg_START_DATE As String = "START DATE"
    Public m_sMsg_END_DATE As String = "END DATE"
    Public m_sMsg_TIER_TYPE As String = "TIER TYPE"
    Public m_sMsg_TIER_LEVEL As String = "TIER LEVEL"
    Public m_sMsg_WD_CONFIRM As String = "WD CONFIRM"
    Public m_sMsg_WE_CONFIRM As String = "WE CONFIRM"
    Public m_sMsg_WD_CXL As String = "WD CXL"
    Public m_sMsg_WE_CXL As String = "WE CXL"
    Public m_sMsg_REOPEN As String = "REOPEN"
    Public m_sMsg_VM_RT As String = "VM RT"
    Public m_sMsg_Num_RMS As String = "# RMS"
    Public m_sMsg_Num_CLOSE As String = "# CLOSE"
    Public m_sMsg_ALLOW As String = "ALLOW"
    Public m_sMsg_PLAN_CD As String = "PLAN CD"
    Public m_sMsg_VM_DISC_CD As String = "VM DISC CD"
    Public m_sMsg_Num_ALLOC As String = "# ALLOC"
    ''' <summary>
    ''' Shown when the ZalriTro link is down, as opposed to the Two Way interface itself being
    ''' inactive.
    ''' </summary>
    Public m_sMsg_BW_Client_not_active As String = "ZalriTro Interface Client is not active!"
    ''' <summary>
    ''' Covers the case where the link is reachable but the CRS behind it does not answer, unlike
    ''' the inactive-client message above.
    ''' </summary>
    Public m_sMsg_BW_CRS_not_responding As String = "ZalriTro CRS is not responding!"

    ''' <summary>
    ''' Designer container that Dispose frees. It may stay Nothing, which is why Dispose checks it
    ''' first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsLormeRel As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Both monitor forms are created whenever this form is constructed, even if they are never
    ''' shown.
    ''' </summary>
    Private frmMon As New frmSetIntAccMon 'Monitor
    Private frmMonCR2 As New frmFroSysIntMonCR2 'Monitor
    ''' <summary>
    ''' Starts False, so no lookup counts as cancelled until code sets this flag.
    ''' </summary>
    Private mblnLUCanceled As Boolean = False
    ''' <summary>
    ''' These tables start empty with no columns, so any code that reads them before they are filled
    ''' sees zero rows instead of Nothing.
    ''' </summary>
    Private mdtDeviceIPC As New DataTable
    Private mdtDevice_CR As New DataTable
    Private mdtDevices As New DataTable
    Private mdtDevicePA As New DataTable
    ''' <summary>
    ''' None of the ArrayList fields has an initializer, so each one is Nothing until assigned, and
    ''' using one before then throws.
    ''' </summary>
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrMktSeg As ArrayList
    Private marrRefMet As ArrayList
    Private marrRoomType As ArrayList
    Private marrBWRoomType As ArrayList
    Private marrDefCityLgr As ArrayList
    Private marrDefReason As ArrayList
    Private marrTier As ArrayList
    Private marrTierType As ArrayList
    Private marrRateLevel As ArrayList
    Private marrStatus As ArrayList
    Private marrCXLCode As ArrayList
    Private marrConfirmCode As ArrayList
    Private marrYesNo As ArrayList
    Private marrDiscount As ArrayList
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' Boolean fields without an initializer start False.
    ''' </summary>
    Private m_bFirstInit As Boolean
    Private m_bGaveWarning As Boolean
    Private m_bTWErrorDisplayed As Boolean
    Private m_dvLU As DataView
    Private m_drv As DataRowView
    Private mdtSeasons As New DataTable
    Private mdtTWRT As New DataTable
    Private mdtAlloc As New DataTable
    Private mdtRateLevelAlloc As New DataTable
    Private mdtRLDiscountCodes As New DataTable
    Private m_drowvRLDiscCode As DataRowView
    ''' <summary>
    ''' Selected IDs and row indexes start at 0 until a selection is made.
    ''' </summary>
    Private m_iSelectedSeasonID As Integer
    Private m_iSelectedVMSeasonID As Integer
    Private m_iWDConfirmID As Integer
    Private m_iWEConfirmID As Integer
    Private m_iWDCXLID As Integer
    Private m_iWECXLID As Integer
    Private m_iSelected_BWRTID As Integer
    Private m_iSelected_VMRTID As Integer
    ''' <summary>
    ''' Season dates start at DateTime.MinValue until a season is chosen.
    ''' </summary>
    Private m_dSeasonStartDate As DateTime
    Private m_dSeasonEndDate As DateTime
    ''' <summary>
    ''' bFormLoaded starts False and mblnLoading starts True. Together they mark the form as still
    ''' loading until code flips them.
    ''' </summary>
    Private bFormLoaded As Boolean = False
    Private mblnLoading As Boolean = True
    ''' <summary>
    ''' Prior allocation values start as empty strings, not Nothing, so string comparisons against
    ''' them do not need a null check.
    ''' </summary>
    Private m_Allocated_Prior As String = ""
    Private m_RateLevel_Allocated_Prior As String = ""
    Private mblnRLAllocGridLoad As Boolean = False
    Private mblnRateLevelEnabled As Boolean = False
    Private mblnIsLormeRel As Boolean = False
    ''' <summary>
    ''' Has no initializer, unlike its neighbours, so it defaults to False.
    ''' </summary>
    Private mblnIsSureStay As Boolean
    Private m_aCmdList As New ArrayList
    Private m_RowRT As Integer
    Private m_RowSeason As Integer
    Private m_LastAllocRowChanged As Integer
    Private m_LastAllocatRLRowChanged As Integer
    ''' <summary>
    ''' Not created with New, so it stays Nothing until a table is assigned.
    ''' </summary>
    Private mdtSystemParam As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Frees the container only on an explicit Dispose call, not during finalization, and only
        ' if the designer created one.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base Form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
