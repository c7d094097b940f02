' Holds the shared state of a Windows Forms screen for discount codes, blackout dates and rate
' levels, declared as one part of a partial form class. It sets up public message and caption
' strings with English defaults, the designer-created controls, and the form's private tables,
' lists and flags. Field initializers run first, which creates the empty DataTables and command
' lists and loads the system parameter table. The constructor then builds the controls, and
' Dispose releases the component container before handing off to the base form.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports ElectronicLocks.Common
Imports Microsoft.VisualBasic.Devices
Imports BelroVan.Business
Imports BelroVan.Controls
Partial Public Class frmSetRatDis
    Inherits System.Windows.Forms.Form

#Region "Localization variables"
    '## Message box text
    Public m_sMsg_6_UC_ACTIVE As String = "ACTIVE"
    Public m_sMsg_4_UC_CODE As String = "CODE"
    Public m_sMsg_7_UC_CODE_VM As String = "CODE VM"
    Public m_sMsg_10_Rate_Level As String = "Rate Level"
    Public m_sMsg_6_UC_WE_CXL As String = "WE CXL"
    Public m_sMsg_6_UC_WD_CXL As String = "WD CXL"
    Public m_sMsg_10_UC_WE_CONFIRM As String = "WE CONFIRM"
    Public m_sMsg_10_UC_WD_CONFIRM As String = "WD CONFIRM"
    Public m_sMsg_2_UC_BW As String = "BW"
    Public m_sMsg_5_UC_ORDER As String = "ORDER"
    ''' <summary>
    ''' Error texts for the rule that a flat amount goes only with the flat type and a percentage
    ''' only with the percentage type.
    ''' </summary>
    Public m_sMsg_46_Cannot_enter_Flat_Value_when_type_is_no As String = "Cannot enter Flat Value when type is not Flat!"
    Public m_sMsg_35_Must_enter_valid_Flat_Amount_Value As String = "Must enter valid Flat Amount Value!"
    Public m_sMsg_58_Cannot_enter_Percentage_Value_when_type As String = "Cannot enter Percentage Value when type is not Percentage!"
    Public m_sMsg_34_Must_enter_valid_Percentage_Value As String = "Must enter valid Percentage Value!"
    Public m_sMsg_28_Must_enter_valid_Type_Value As String = "Must enter valid Type Value!"
    Public m_sMsg_84_This_code_should_be_added_to_the_Interf As String = "This code should be added to the Interface setup screen and Best Western Member Web."
    Public m_sMsg_12_Delete_Error As String = "Delete Error"
    Public m_sMsg_20_Valid_date_required As String = "Valid date required."
    Public m_sMsg_41_Duplicate_blackout_Dates_are_not_allowe As String = "Duplicate blackout Dates are not allowed."
    Public m_sMsg_8_Caution As String = "Caution!"
    Public m_sMsg_11_Delete_Row As String = "Delete Row?"
    Public m_sMsg_14_UC_BLACKOUT_DATES As String = "BLACKOUT DATES"
    Public m_sMsg_28_Post_separately_is_required As String = "Post separately is required!"
    Public m_sMsg_28_Accounting_code_is_required As String = "Accounting code is required!"
    Public m_sMsg_23_Tier_level_is_required As String = "Tier level is required!"
    Public m_sMsg_37_Code_must_apply_to_weekend_or_weekday As String = "Code must apply to weekend or weekday"
    Public m_sMsg_24_Description_is_required As String = "Description is required!"
    Public m_sMsg_26_Discount_code_is_required As String = "Discount code is required!"
    Public m_sMsg_16_Data_entry_error As String = "Data entry error"
    Public m_sMsg_20_Only_numbers_allowed As String = "Only numbers allowed"
    ''' <summary>
    ''' Yes/no prompt text, shown before a discount code's type is changed.
    ''' </summary>
    Public m_sMsg_215_Changing_the_discount_code_type_will_r As String = "Changing the discount code type will require that you correct all seasonal rates that use the discount code and all future reservations where the discount code has been selected. Do you wish to continue with change?"
    Public m_sMsg_29_Discount_code_already_exists As String = "Discount code already exists!"
    Public m_sMsg_10_UC_RATE_LEVEL As String = "RATE LEVEL"
    Public m_sMsg_12_Rate_Private As String = "Rate Private"
    Public m_sMsg_2_UC_NO As String = "NO"
    Public m_sMsg_3_UC_YES As String = "YES"
    Public m_sMsg_10_UC_SHOW_AVAIL As String = "SHOW AVAIL"
    Public m_sMsg_8_UC_POST_SEP As String = "POST SEP"
    Public m_sMsg_9_UC_ACCT_CODE As String = "ACCT CODE"
    Public m_sMsg_10_UC_TIER_LEVEL As String = "TIER LEVEL"
    Public m_sMsg_6_UC_WK_END As String = "WK END"
    Public m_sMsg_6_UC_WK_DAY As String = "WK DAY"
    Public m_sMsg_8_UC_FLAT_AMT As String = "FLAT AMT"
    Public m_sMsg_6_UC_DISC_P As String = "DISC %"
    Public m_sMsg_9_UC_DISC_TYPE As String = "DISC TYPE"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_9_UC_DISC_CODE As String = "DISC CODE"
    Public m_sMsg_16_Caught_exception As String = "Caught exception"


    ''' <summary>
    ''' Caption texts for send failures, one string per outside connection.
    ''' </summary>
    Public m_sMsg_19_MakeRes_Send_Error As String = "Make-Res Send Error"
    Public m_sMsg_18_Pegasus_Send_Error As String = "Pegasus Send Error"
    Public m_sMsg_19_EZ_Yield_Send_Error As String = "EZ_Yield Send Error"
    Public m_sMsg_21_SiteMinder_Send_Error As String = "SiteMinder Send Error"
    Public m_sMsg_18_InnLink_Send_Error As String = "InnLink Send Error"
    Public m_sMsg_18_WindSurfer_Send_Error As String = "WindSurfer Send Error"
    Public m_sMsg_18_GenaRes_Send_Error As String = "GenaRes Send Error"
    Public m_sMsg_22_TravelClick_Send_Error As String = "TravelClick Send Error"
    Public m_sMsg_17_SynXis_Send_Error As String = "SynXis Send Error"
    Public m_sMsg_18_Expedia_Send_Error As String = "Expedia Send Error"
#End Region

    ''' <summary>
    ''' Controls for the fixed discount validation group: a group box with minimum, maximum and
    ''' delta text boxes and their labels.
    ''' </summary>
    Friend WithEvents grpFixedDiscountValidation As GroupBox
    Friend WithEvents lblFixedDiscountDelta As Label
    Friend WithEvents lblFixedDiscountMin As Label
    Friend WithEvents txtFixedDiscountDelta As TextBox
    Friend WithEvents txtFixedDiscountMin As TextBox
    Friend WithEvents txtFixedDiscountMax As TextBox
    Friend WithEvents lblFixedDiscountMax As Label
    ''' <summary>
    ''' Send-error caption declared outside the localization region but used the same way as the
    ''' strings above.
    ''' </summary>
    Public m_sMsg_13_TW_Send_Error As String = "TW Send Error"
    ''' <summary>
    ''' Container for designer components; it is released only through Dispose.
    ''' </summary>
    Private components As IContainer

    ''' <summary>
    ''' By the time InitializeComponent runs, every field initializer below has already run, so the
    ''' tables and lists already exist when the controls are created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Component objects are freed only when disposing is True, meaning a call from Dispose rather
    ''' than a finalizer; the base form is released in both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Me.components IsNot Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Grids and dropdowns are Private WithEvents, so only handlers in this class can use Handles
    ''' on their events.
    ''' </summary>
    Private WithEvents grdDiscountCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtGlobalDate As TextBox
    Private WithEvents grdBlackout As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbCal1 As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Private WithEvents cboAcctCode As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Private WithEvents cboDiscountType As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents LblRACK As Label
    Friend WithEvents cboWD_ConfirmCodeID As System.Windows.Forms.ComboBox
    Friend WithEvents cboWE_ConfirmCodeID As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' The three tables are created empty with the form, so they are never Nothing before data is
    ''' loaded into them.
    ''' </summary>
    Dim dtDiscountCode As New DataTable
    Dim dtBlockout As New DataTable
    Dim dtAccountingCode As New DataTable
    ''' <summary>
    ''' These lists have no New, so they stay Nothing until something assigns them and must not be
    ''' read before that.
    ''' </summary>
    Dim marrAcctCodes As ArrayList
    Dim marrDiscType As ArrayList
    Dim DiscountCodeID As Integer 'context object
    Dim m_bFormHasFocus As Boolean
    Dim mintCurRow As Integer
    ''' <summary>
    ''' One command list for each suffix, each created empty per form instance, so lists never share
    ''' entries between forms.
    ''' </summary>
    Dim m_aCmdList As New ArrayList
    Dim m_aCmdListEX As New ArrayList
    Dim m_aCmdListSY As New ArrayList
    Dim m_aCmdListTC As New ArrayList
    Dim m_aCmdListGR As New ArrayList
    Dim m_aCmdListIL As New ArrayList
    Dim m_aCmdListWI As New ArrayList
    Dim m_aCmdListSM As New ArrayList
    Dim m_aCmdListEY As New ArrayList
    Dim m_aCmdListPG As New ArrayList
    Dim m_aCmdListMR As New ArrayList
    ''' <summary>
    ''' Holding fields start at zero; the two Doubles default to 0.0 because they have no
    ''' initializer.
    ''' </summary>
    Dim intDiscCode_Temp As Integer = 0
    Dim dblPerc_Temp As Double
    Dim dblFlat_Temp As Double
    ''' <summary>
    ''' Both flags start cleared: no new grid row pending and no discount code change recorded.
    ''' </summary>
    Dim bIsNewRow As Boolean = False
    Dim intChangeDiscountCode As Integer = 0
    ''' <summary>
    ''' Supervisor.GetSystemParamDT is called once per form instance, during construction and before
    ''' InitializeComponent; if it throws, the form is never created.
    ''' </summary>
    Dim mdtSysParam As DataTable = Supervisor.GetSystemParamDT
    ''' <summary>
    ''' The rate level list and table start as Nothing, and bLoadingRL starts False.
    ''' </summary>
    Dim marrRateLevel As ArrayList
    Dim DT_RL As DataTable
    Dim bLoadingRL As Boolean

End Class
