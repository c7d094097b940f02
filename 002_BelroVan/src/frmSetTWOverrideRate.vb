' Declares the fields and lifetime plumbing of a Windows Forms dialog built around three
' C1FlexGrid grids. It holds public caption and message strings, the grid, label, button and
' picture-box controls, and private state for rate, date, room-type and discount data. It also
' keeps one pending-command list for each interface suffix and the selection and validation values
' used while editing. The constructor only calls InitializeComponent, and Dispose releases the
' component container before handing off to the base form.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These message fields are Public and pre-filled with English text, so outside code can
    ''' replace any of them before the form shows it. The digit in a name often equals the default
    ''' text's length (m_sMsg_12_ApplyChanges has 12 characters), but not always: "CRS Send Error"
    ''' has 14 under a 13.
    ''' </summary>
    Public m_sMsg_13_BW_Send_Error As String = "CRS Send Error"
    Public m_sMsg_18_Expedia_Send_Error As String = "Expedia Send Error"
    Public m_sMsg_17_SynXis_Send_Error As String = "SynXis Send Error"
    Public m_sMsg_22_TravelClick_Send_Error As String = "TravelClick Send Error"
    Public m_sMsg_18_GenaRes_Send_Error As String = "GenaRes Send Error"
    Public m_sMsg_18_InnLink_Send_Error As String = "InnLink Send Error"
    Public m_sMsg_18_WindSurfer_Send_Error As String = "WindSurfer Send Error"
    Public m_sMsg_21_SiteMinder_Send_Error As String = "SiteMinder Send Error"
    Public m_sMsg_19_EZ_Yield_Send_Error As String = "EZ_Yield Send Error"
    Public m_sMsg_18_Pegasus_Send_Error As String = "Pegasus Send Error"
    ''' <summary>
    ''' The default text of this field and the next does not follow the field name, so find messages
    ''' by field name rather than by their text.
    ''' </summary>
    Public m_sMsg_19_MakeRes_Send_Error As String = "Cubilis Send Error"
    Public m_sMsg_20_InnPoints_Send_Error As String = "ReservIT Send Error"
    Public m_sMsg_23_BelroVan_Send_Error As String = "BelroVan Send Error"
    Public m_sMsg_12_ApplyChanges As String = "ApplyChanges"
    Public m_sMsg_3_UC_DAY As String = "DAY"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_16_Delete_Peak_Date As String = "Delete Peak Date"
    Public m_sMsg_16_PRATE_Sync_Error As String = "PRATE Sync Error"
    Public m_sMsg_9_UC_ROOM_TYPE As String = "ROOM TYPE"
    Public m_sMsg_4_UC_DESC As String = "DESC"
    Public m_sMsg_6_UC_STATUS As String = "STATUS"
    Public m_sMsg_4_UC_TIER As String = "TIER"
    Public m_sMsg_4_UC_RATE As String = "RATE"
    Public m_sMsg_6_UC_GUESTS As String = "GUESTS"
    Public m_sMsg_8_UC_ADDL_AMT As String = "ADDL AMT"
    Public m_sMsg_27_Invalid_Peak_Override_Rate As String = "Invalid Peak Override Rate!"
    Public m_sMsg_32_Upto_Guests_must_be_from_1_to_6 As String = "Upto Guests must be from 1 to 6!"
    Public m_sMsg_31_Invalid_Peak_Additional_Amount As String = "Invalid Peak Additional Amount!"
    Public m_sMsg_4_UC_USER As String = "USER"
    Public m_sMsg_3_UC_NA As String = "N/A"
    Public m_sMsg_27_Please_enter_a_future_date As String = "Please enter a future date."
    Public m_sMsg_6_Active As String = "Active"
    Public m_sMsg_4_Code As String = "Code"
    Public m_sMsg_6_Disc_P As String = "Disc %"
    Public m_sMsg_8_Disc_Amt As String = "Disc Amt"
    Public m_sMsg_5_Fixed As String = "Fixed"
    Public m_sMsg_1_UC_P As String = "P"
    Public m_sMsg_42_Must_first_enter_peak_rates_for_Room_Ty As String = "Must first enter peak rates for Room Type!"
    Public m_sMsg_28_Cannot_select_discount_code As String = "Cannot select discount code."
    Public m_sMsg_72_Discount_Code_is_not_selected_in_the_B As String = "Discount Code is not selected in the Two Way Interface Setup Screen."
    Public m_sMsg_7_Warning As String = "Warning"
    Public m_sMsg_40_Must_select_discount_code_to_save_entry As String = "Must select discount code to save entry."
    Public m_sMsg_58_Can_only_enter_Percentage_for_Discount_ As String = "Can only enter Percentage for Discount of Percentage type!"
    Public m_sMsg_60_Can_only_enter_Flat_Amount_for_Discount As String = "Can only enter Flat Amount for Discount of Flat Amount type!"
    Public m_sMsg_67_Can_only_enter_Override_Rates_for_Disco As String = "Can only enter Override Rates for Discount of Exception/Fixed type!"
    ''' <summary>
    ''' This text stops at "up to", and m_sMsg_7_LC_people starts with a lowercase word, so the two
    ''' read as one sentence only when joined with a guest count between them.
    ''' </summary>
    Public m_sMsg_42_All_override_rates_must_be_filled_in_up As String = "All override rates must be filled in up to"
    Public m_sMsg_7_LC_people As String = "people."
    Public m_sMsg_6_UC_SYSTEM As String = "SYSTEM"
    Public m_sMsg_10_Yield_Mgmt As String = "Yield Mgmt"
    Public m_sMsg_Rev_Mgmt As String = "Rev Mgmt"
    Public m_sMsg_Amount_IsGreaterThan_Fixed_Exception_Limit As String = "Amount is greater than the Fixed/Exception Limit!"
    Public m_sMsg_Amount_IsLessThan_Fixed_Exception_Limit As String = "Amount is less than the Fixed/Exception Limit!"
    Public m_sMsg_Amount_HasChangedMoreThan_Fixed_Exception_ As String = "Amount has changed more than the Fixed/Exception Limit!"

    ''' <summary>
    ''' This container is the only object Dispose releases explicitly.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Because these controls are declared WithEvents, methods can attach to their events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents grdRoomTypeConfig As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdDiscounts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbAssignAll As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdDay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbPrate As System.Windows.Forms.Button
    Friend WithEvents pbCopyPeakDate As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' These tables and views are declared without New, so each stays Nothing until it is assigned;
    ''' reading one earlier throws a NullReferenceException.
    ''' </summary>
    Private m_dtPrimary As DataTable
    Private m_dtDates As DataTable
    Private m_dtRT As DataTable
    Private m_PC As DataTable
    Private m_PC_Orig As DataTable
    ''' <summary>
    ''' Each command list is created with the form, so it is empty but never Nothing at the start.
    ''' There is one list for each suffix (EX, SY, TC and so on) besides the unsuffixed one.
    ''' </summary>
    Private m_aCmdList As New ArrayList
    Private m_aCmdList_EX As New ArrayList
    Private m_aCmdList_SY As New ArrayList
    Private m_aCmdList_TC As New ArrayList
    Private m_aCmdList_GR As New ArrayList
    Private m_aCmdList_IL As New ArrayList
    Private m_aCmdList_WI As New ArrayList
    Private m_aCmdList_SM As New ArrayList
    Private m_aCmdList_EY As New ArrayList
    Private m_aCmdList_PG As New ArrayList
    Private m_aCmdList_MR As New ArrayList
    Private m_aCmdList_IP As New ArrayList
    Private m_aCmdList_VM As New ArrayList
    Private m_AuditDate As Date
    Private m_dvPC As DataView
    Private m_dvRT As DataView
    Private m_SelectedTWRateChangeID As Integer
    Private m_SelectedDate As DateTime
    Private m_SelectedDesc As String
    Private m_Selected_RTID As Integer
    Private m_Selected_Row As Integer
    Private m_Selected_UserType As Boolean
    Private m_SelectedDiscountCodeID As Integer
    ''' <summary>
    ''' This flag starts False, like the other Boolean fields.
    ''' </summary>
    Private m_bLoading As Boolean
    Private bChangesMade As Boolean
    Private marrDiscount As New ArrayList
    Private marrRoomType As New ArrayList
    ''' <summary>
    ''' Unlike marrDiscount and marrRoomType, marrTier has no New, so it stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Private marrTier As ArrayList

    Private m_bGaveWarning As Boolean
    Private m_bInvalidRow As Boolean

    ''' <summary>
    ''' These fields start at zero until they are assigned.
    ''' </summary>
    Private mdecRTRatePerOne As Decimal
    Private mintRTUptoGuests As Integer
    Private mdecRTAddlRate As Decimal
    Private mdecPrevRate As Decimal

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The container is disposed only on an explicit dispose (disposing is True) and only if it
    ''' exists. The base call always runs, so the form's own resources are released either way.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
