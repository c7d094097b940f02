' Declares the state of a Windows Forms window built around three C1FlexGrid grids, one per group
' box, with DataTables that are each paired with a DataView. Public, writable string fields hold
' the captions, column headers, status codes and message texts, so other code can read or replace
' any of them on a given form instance. Private fields record the current selection (room type,
' code, date, status and night count) and change flags. A set of ArrayLists, one per outbound
' interface, starts empty with every new form. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's component container before calling the
' base form's Dispose.
Partial Public Class frmSetRatMin
    Inherits System.Windows.Forms.Form

#Region "[ Module level ]"
    ''' <summary>
    ''' The number in each field name is the character count of the text its name spells. For
    ''' example, "DEP" is 3 and "FULLPAY" is 7.
    ''' </summary>
    Public m_sMsg_3_UC_DEP As String = "DEP"
    Public m_sMsg_7_UC_FULLPAY As String = "FULLPAY"
    Public m_sMsg_2_UC_FY As String = "FY"
    Public m_sMsg_3_UC_GTD As String = "GTD"
    Public m_sMsg_4_UC_HOLD As String = "HOLD"

    ''' <summary>
    ''' Codes that end in D, H, PM or Y pair a number with a unit, so each one is exactly three
    ''' characters.
    ''' </summary>
    Public m_sMsg_2_UC_VC As String = "VC"
    Public m_sMsg_3_UC_01D As String = "01D"
    Public m_sMsg_3_UC_02D As String = "02D"
    Public m_sMsg_3_UC_03D As String = "03D"
    Public m_sMsg_3_UC_04D As String = "04D"
    Public m_sMsg_3_UC_05D As String = "05D"
    Public m_sMsg_3_UC_07D As String = "07D"
    Public m_sMsg_3_UC_10D As String = "10D"
    Public m_sMsg_3_UC_14D As String = "14D"
    Public m_sMsg_3_UC_15D As String = "15D"
    Public m_sMsg_3_UC_21D As String = "21D"
    Public m_sMsg_3_UC_24D As String = "24D"
    Public m_sMsg_3_UC_28D As String = "28D"
    Public m_sMsg_3_UC_30D As String = "30D"
    Public m_sMsg_3_UC_35D As String = "35D"
    Public m_sMsg_3_UC_60D As String = "60D"
    Public m_sMsg_3_UC_24H As String = "24H"
    Public m_sMsg_3_UC_48H As String = "48H"
    Public m_sMsg_3_UC_72H As String = "72H"
    Public m_sMsg_3_UC_4PM As String = "4PM"
    Public m_sMsg_3_UC_6PM As String = "6PM"
    Public m_sMsg_3_UC_90D As String = "90D"
    Public m_sMsg_3_UC_01Y As String = "01Y"

    ''' <summary>
    ''' Send-error texts, one per interface. Go by each value rather than the field name, since the
    ''' last two hold texts that differ from their names.
    ''' </summary>
    Public m_sMsg_13_TW_Send_Error As String = "TW Send Error"
    Public m_sMsg_18_Expedia_Send_Error As String = "Expedia Send Error"
    Public m_sMsg_17_SynXis_Send_Error As String = "SynXis Send Error"
    Public m_sMsg_22_TravelClick_Send_Error As String = "TravelClick Send Error"
    Public m_sMsg_18_GenaRes_Send_Error As String = "GenaRes Send Error"
    Public m_sMsg_18_iNNlINK_Send_Error As String = "InnLink Send Error"
    Public m_sMsg_18_WindSurfer_Send_Error As String = "WindSurfer Send Error"
    Public m_sMsg_21_SiteMinder_Send_Error As String = "SiteMinder Send Error"
    Public m_sMsg_19_EZ_Yield_Send_Error As String = "EZ_Yield Send Error"
    Public m_sMsg_18_Pegasus_Send_Error As String = "Pegasus Send Error"
    Public m_sMsg_20_InnPoints_Send_Error As String = "ReservIT Send Error"
    Public m_sMsg_20_RateTiger_Send_Error As String = "BelroVan Send Error"

    ''' <summary>
    ''' The uppercase entries here read as grid column headers, and the sentences that follow are
    ''' user messages stating the rules. Examples are nights from 1 to 99 and no duplicate
    ''' nights-and-status pair on one date.
    ''' </summary>
    Public m_sMsg_4_UC_DATE As String = "DATE"
    Public m_sMsg_5_UC_N_NTS As String = "# NTS"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_6_UC_STATUS As String = "STATUS"
    Public m_sMsg_68_Cannot_have_duplicate_Number_of_Nights_ As String = "Cannot have duplicate Number of Nights and Status for the same Date!"
    Public m_sMsg_39_CTA_must_be_set_for_each_night_of_stay As String = "CTA must be set for each night of stay."
    Public m_sMsg_42_Number_of_Nights_must_be_between_1_and_ As String = "Number of Nights must be between 1 and 99!"
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_18_Delete_this_entry As String = "Delete this entry?"
    Public m_sMsg_19_Delete_Confirmation As String = "Delete Confirmation"
    Public m_sMsg_45_Two_Way_Interface_not_active_Delete_Ab As String = "Two Way Interface not active, Delete Aborted!"
    Public m_sMsg_14_Delete_Failed As String = "Delete Failed!"

    ''' <summary>
    ''' The header set for the room type grid has a separate caption for when that grid is disabled.
    ''' </summary>
    Public m_sMsg_10_UC_ROOM_TYPES As String = "ROOM TYPES"
    Public m_sMsg_6_UC_ACTIVE As String = "ACTIVE"
    Public m_sMsg_4_UC_DESC As String = "DESC"
    Public m_sMsg_21_UC_ROOM_TYPES_DISABLED As String = "ROOM TYPES - DISABLED"
    Public m_sMsg_4_UC_DISC As String = "DISC"
    Public m_sMsg_6_UC_WD_CNF As String = "WD CNF"
    Public m_sMsg_6_UC_WE_CNF As String = "WE CNF"
    Public m_sMsg_6_UC_WD_CXL As String = "WD CXL"
    Public m_sMsg_6_UC_WE_CXL As String = "WE CXL"

    ''' <summary>
    ''' This text ends without punctuation after "for", so it reads as a prefix meant to have a name
    ''' or code appended.
    ''' </summary>
    Public m_sMsg_38_Please_select_a_valid_Room_Type_first As String = "Please select a valid Room Type first."
    Public m_sMsg_55_Discount_code_has_not_been_setup_in_Bes As String = "Discount code has not been setup in Best Western CR for"
    Public m_sMsg_32_Invalid_Minimum_Night_Stay_Date As String = "Invalid Minimum Night Stay Date!"
    Public m_sMsg_25_Invalid_Number_of_Nights As String = "Invalid Number of Nights!"
    Public m_sMsg_34_Invalid_Minimum_Night_Stay_Status As String = "Invalid Minimum Night Stay Status!"
    Public m_sMsg_24_Update_SystemParam_Table As String = "Update SystemParam Table"
    Public m_sMsg_45_Two_Way_Interface_not_active_Update_Ab As String = "Two Way Interface not active, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"
    Public m_sMsg_24_Must_select_Status_Type As String = "Must select Status Type!"
    Public m_sMsg_4_UC_SOFT As String = "SOFT"
    Public m_sMsg_4_UC_MLOS As String = "MLOS"

    Public m_sMsg_3_UC_CTA As String = "CTA"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles bind to a control's events whenever a control
    ''' is assigned to the field.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbAssignAll As System.Windows.Forms.PictureBox
    Friend WithEvents grdRT As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdMNS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdDC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cbMinNightByRT As System.Windows.Forms.CheckBox
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents lblRT As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRTDesc As Label

    ''' <summary>
    ''' Each table has a matching view, which can sort or filter its rows without changing the table
    ''' itself.
    ''' </summary>
    Private m_dtMNS_Update As DataTable
    Private m_dtRT As DataTable
    Private m_dtDC As DataTable
    Private m_dtMNS As DataTable
    Private m_dtSystemParam As DataTable
    Private m_dvMNS_Update As DataView
    Private m_dvRT As DataView
    Private m_dvDC As DataView
    Private m_dvMNS As DataView

    ''' <summary>
    ''' Until they are assigned, these hold their type defaults: False, 0, and Date.MinValue for the
    ''' date.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_Selected_RTID As Integer
    Private m_Selected_DCID As Integer
    Private m_SelectedDate As Date
    Private m_SelectedStatus As Integer
    Private m_SelectedNumNights As Integer
    Private m_bChanged As Boolean
    'param to send to two way 
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' Each list is created at field initialization, so it is never Nothing on a fresh form. Each
    ''' list is also private to one form instance.
    ''' </summary>
    Private m_aCmdList_EX As New ArrayList
    Private m_aCMDList_SY As New ArrayList
    Private m_aCMDList_TC As New ArrayList
    Private m_aCMDList_GR As New ArrayList
    Private m_aCMDList_IL As New ArrayList
    Private m_aCMDList_WI As New ArrayList
    Private m_aCMDList_SM As New ArrayList
    Private m_aCMDList_EY As New ArrayList
    Private m_aCMDList_PG As New ArrayList
    Private m_aCMDList_MR As New ArrayList
    Private m_aCMDList_IP As New ArrayList
    Private m_aCMDList_VM As New ArrayList

    ''' <summary>
    ''' These lists are declared without New, so they stay Nothing until something assigns them.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrStatus As ArrayList
    Private m_AuditDate As Date
    Private m_MNSRowID As Integer
    Private marrCXLCode As ArrayList
    Private marrConfirmCode As ArrayList

    ''' <summary>
    ''' Starts at -1, unlike the other integers, which start at 0.
    ''' </summary>
    Private mintSeasonId As Integer = -1


    ' whether user click New or Duplicate button
    Private m_bNewRow As Boolean = False

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only for an explicit Dispose call, not during finalization.
        ' The components container is checked because it stays Nothing if the designer added no
        ' components to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call is made on every path, so the base form always releases its own handle and
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
