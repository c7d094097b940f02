' Holds the form's user-visible message strings, its grid and picture-box controls, and the state
' the form's event code shares. The state includes two season-discount data tables, one command
' list per interface, the selected season and room type IDs, and the loading and update flags. The
' constructor builds the controls through InitializeComponent, and Dispose releases the components
' container before the base form cleans up. Every message is a public instance field, so other
' code can replace the text before the form uses it.
Option Explicit On
Option Strict On

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' These default texts are in English. Field names and texts don't always match: the MakeRes
    ''' and InnPoints fields hold other interface names, and several fields share a numeric prefix,
    ''' so pick a message by its full field name and check its text.
    ''' </summary>
    Public m_sMsg_16_BW_CR_Send_Error As String = "CRS Send Error"
    Public m_sMsg_18_Expedia_Send_Error As String = "Expedia Send Error"
    Public m_sMsg_17_SynXis_Send_Error As String = "SynXis Send Error"
    Public m_sMsg_22_TravelClick_Send_Error As String = "TravelClick Send Error"
    Public m_sMsg_18_GenaRes_Send_Error As String = "GenaRes Send Error"
    Public m_sMsg_18_InnLink_Send_Error As String = "InnLink Send Error"
    Public m_sMsg_18_WindSurfer_Send_Error As String = "WindSurfer Send Error"
    Public m_sMsg_19_EZ_Yield_Send_Error As String = "EZ_Yield Send Error"
    Public m_sMsg_18_Pegasus_Send_Error As String = "Pegasus Send Error"
    Public m_sMsg_19_MakeRes_Send_Error As String = "Cubilis Send Error"
    Public m_sMsg_20_InnPoints_Send_Error As String = "ReservIT Send Error"
    Public m_sMsg_23_BelroVan_Send_Error As String = "BelroVan Send Error"
    ''' <summary>
    ''' Short labels such as Active, Code, Amt and Min Nts.
    ''' </summary>
    Public m_sMsg_6_Active As String = "Active"
    Public m_sMsg_4_Code As String = "Code"
    Public m_sMsg_3_Amt As String = "Amt"
    Public m_sMsg_7_Min_Nts As String = "Min Nts"
    Public m_sMsg_1_UC_P As String = "P"

    ''' <summary>
    ''' Most interfaces have a pair of messages, one for "currently selected" and one for "not
    ''' selected", but some have only one. Many fields share the same leading text and differ only
    ''' in their trailing letters, so a wrong pick compiles silently and shows another interface's
    ''' text.
    ''' </summary>
    Public m_sMsg_74_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in Two Way Interface Setup Screen."
    Public m_sMsg_28_Cannot_select_discount_code As String = "Cannot select discount code."
    Public m_sMsg_72_Discount_Code_is_not_selected_in_the_B As String = "Discount Code is not selected in the Two Way Interface Setup Screen."
    Public m_sMsg_70_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in Expedia Interface Setup Screen."
    Public m_sMsg_68_Discount_Code_is_not_selected_in_the_Ex As String = "Discount Code is not selected in the Expedia Interface Setup Screen."
    Public m_sMsg_69_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in SynXis Interface Setup Screen."
    Public m_sMsg_67_Discount_Code_is_not_selected_in_the_Sy As String = "Discount Code is not selected in the SynXis Interface Setup Screen."
    Public m_sMsg_72_Discount_Code_is_not_selected_in_the_Tr As String = "Discount Code is not selected in the TravelClick Interface Setup Screen."
    Public m_sMsg_68_Discount_Code_is_not_selected_in_the_Ge As String = "Discount Code is not selected in the GenaRes Interface Setup Screen."
    Public m_sMsg_68_Discount_Code_is_not_selected_in_the_In As String = "Discount Code is not selected in the InnLink Interface Setup Screen."
    Public m_sMsg_77_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in InnLink Interface Setup Screen."
    Public m_sMsg_68_Discount_Code_is_not_selected_in_the_Wi As String = "Discount Code is not selected in the WindSurfer Interface Setup Screen."
    Public m_sMsg_76_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in WindSurfer Interface Setup Screen."
    Public m_sMsg_68_Discount_Code_is_not_selected_in_the_Ma As String = "Discount Code is not selected in the Cubilis Interface Setup Screen."
    Public m_sMsg_68_Discount_Code_is_not_selected_in_the_EZ As String = "Discount Code is not selected in the EZYield Interface Setup Screen."
    Public m_sMsg_68_Discount_Code_is_not_selected_in_the_Pe As String = "Discount Code is not selected in the Pegasus Interface Setup Screen."
    Public m_sMsg_72_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in ReservIT Interface Setup Screen."
    Public m_sMsg_70_Discount_Code_is_not_selected_in_the_In As String = "Discount Code is not selected in the ReservIT Interface Setup Screen."
    Public m_sMsg_75_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in BelroVan Interface Setup Screen."
    Public m_sMsg_73_Discount_Code_is_not_selected_in_the_Vi As String = "Discount Code is not selected in the BelroVan Interface Setup Screen."
    Public m_sMsg_73_Discount_Code_is_currently_selected_in_ As String = "Discount Code is currently selected in SiteMinder Interface Setup Screen."
    Public m_sMsg_71_Discount_Code_is_not_selected_in_the_Si As String = "Discount Code is not selected in the SiteMinder Interface Setup Screen."

    ''' <summary>
    ''' These checks tie what may be entered to the discount's type: percentage, flat amount, or
    ''' exception/fixed override rates.
    ''' </summary>
    Public m_sMsg_40_Must_select_discount_code_to_save_entry As String = "Must select discount code to save entry."
    Public m_sMsg_58_Can_only_enter_Percentage_for_Discount_ As String = "Can only enter Percentage for Discount of Percentage type!"
    Public m_sMsg_60_Can_only_enter_Flat_Amount_for_Discount As String = "Can only enter Flat Amount for Discount of Flat Amount type!"
    Public m_sMsg_67_Can_only_enter_Override_Rates_for_Disco As String = "Can only enter Override Rates for Discount of Exception/Fixed type!"
    Public m_sMsg_10_UC_START_DATE As String = "START DATE"
    Public m_sMsg_8_UC_END_DATE As String = "END DATE"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_9_UC_ROOM_TYPE As String = "ROOM TYPE"
    ''' <summary>
    ''' This text ends with "up to" and the next field holds "people", so the two read as a sentence
    ''' only when a count is placed between them, as in "...up to 4 people".
    ''' </summary>
    Public m_sMsg_42_All_override_rates_must_be_filled_in_up As String = "All override rates must be filled in up to"
    Public m_sMsg_6_LC_people As String = "people"
    Public m_sMsg_7_Warning As String = "Warning"
    ''' <summary>
    ''' The three limit warnings cover an amount above a limit, below a limit, or changed by more
    ''' than a limit.
    ''' </summary>
    Public m_sMsg_Amount_IsGreaterThan_Fixed_Exception_Limit As String = "Amount is greater than the Fixed/Exception Limit!"
    Public m_sMsg_Amount_IsLessThan_Fixed_Exception_Limit As String = "Amount is less than the Fixed/Exception Limit!"
    Public m_sMsg_Amount_HasChangedMoreThan_Fixed_Exception_ As String = "Amount has changed more than the Fixed/Exception Limit!"

    ''' <summary>
    ''' MyBase.New runs first so the base form exists before InitializeComponent creates and places
    ''' the child controls. Any code that touches the controls must run after this constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, which is not the case on
        ' the finalizer path. The Nothing check covers a form whose designer added no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's own resources are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls with Handles clauses. The three grids
    ''' hold seasons, room type settings and discounts.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSeason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRoomTypeConfig As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbSetup As System.Windows.Forms.PictureBox
    Friend WithEvents grdDiscounts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbAssignAll As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbCopy As System.Windows.Forms.PictureBox
#End Region

    ''' <summary>
    ''' Neither table is created in this declaration, so both stay Nothing until other code assigns
    ''' them.
    ''' </summary>
    Private m_dtYSDUpdate As DataTable           'Used to update the YieldSeasonDiscount table
    Private m_dtYSDView As DataTable 'Used to view the YieldSeasonDiscount table

    'these are needed among copy to selected routines
    Private m_aCmdList As ArrayList = New ArrayList
    ''' <summary>
    ''' Each interface has its own list, created with the form, so the lists start empty rather than
    ''' Nothing. Code that fills one list per interface must also clear each one, or old commands
    ''' carry over into the next copy.
    ''' </summary>
    Private m_aCmdList_EX As ArrayList = New ArrayList
    Private m_aCmdList_SY As ArrayList = New ArrayList
    Private m_aCmdList_TC As ArrayList = New ArrayList
    Private m_aCmdList_GR As ArrayList = New ArrayList
    Private m_aCmdList_IL As ArrayList = New ArrayList
    Private m_aCmdList_SM As ArrayList = New ArrayList
    Private m_aCmdList_EY As ArrayList = New ArrayList
    Private m_aCmdList_PG As ArrayList = New ArrayList
    Private m_aCmdList_MR As ArrayList = New ArrayList
    Private m_aCmdList_IP As ArrayList = New ArrayList
    Private m_aCmdList_VM As ArrayList = New ArrayList
    Private m_aCmdList_WI As ArrayList = New ArrayList
    ''' <summary>
    ''' Both dates are declared on one line and hold the Date default until they are set.
    ''' </summary>
    Private m_SeasonStartDate, m_SeasonEndDate As Date


    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private m_bInvalidRow As Boolean

    ''' <summary>
    ''' Both IDs are 0 until a season or room type is chosen, so code should not treat 0 as a real
    ''' selection.
    ''' </summary>
    Private m_SelectedSeasonID As Integer
    Private m_SelectedRTID As Integer

    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Private m_bLoading As Boolean
    Private m_bUpdate As Boolean
    ''' <summary>
    ''' These lists are created empty when the form is built.
    ''' </summary>
    Private marrDiscount As New ArrayList
    Private marrSeason As New ArrayList ' MTG 25390 In order to rename the dropdown for seasons to Active
    Private marrRoomType As New ArrayList ' MTG 27024
    ''' <summary>
    ''' Starting values for the fixed-discount maximum (500), minimum (15) and allowed change (50).
    ''' They are instance fields, so each form object gets its own copy.
    ''' </summary>
    Private mdecFixedDiscountMax As Decimal = 500
    Private mdecFixedDiscountMin As Decimal = 15
    Private mdecFixedDiscountDelta As Decimal = 50
    ''' <summary>
    ''' The previous rate starts at 0 until it is assigned.
    ''' </summary>
    Private mdecPrevRate As Decimal = 0


End Class
