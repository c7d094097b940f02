' Declares the state and events of the reservation form. It holds per-instance reservation data,
' lookup lists, activity-grid selection state, two parallel sets of guest and stay values,
' one-time warning flags and the designer's control references. Option Strict Off allows implicit
' narrowing conversions and late binding between these mixed types, such as Integer, String and
' the Object items in ArrayLists, so type mismatches surface only when a line runs. Option
' Explicit On still requires every variable to be declared before use. Other forms attach to its
' public events with AddHandler or Handles clauses.
Option Strict Off
Option Explicit On

Imports ProjectShared
Imports VB = Microsoft.VisualBasic
Imports BelroVan.Business.Controls
Imports ElectronicLocks.Common

Imports System.Web.HttpUtility
Imports BelroVan.Business.Forms.Reservations
Imports BelroVan.Business.Forms.Activities
Imports BelroVan.Controls.Buttons


Imports Autofac
Imports BelroVan.Container

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

    ' don't remove these fields, needed for using localization

    ' ****************************** 


    '**/////////////////////
    ' Use for Reactivate Reservation.
    '***//

    '**
    ' Use  for Cancel Reservation. */
    '***
    ' This one is now being used in several places.

    ''*********
    '// Used in frmPrevRes

    'New Reservation
    ''' <summary>
    ''' All state from here down is per instance, not Shared. Each open reservation form keeps its
    ''' own reservation, guest, rate and activity data. A newly created form starts from the type
    ''' defaults: 0, False, Nothing, and Date.MinValue for dates.
    ''' </summary>
    Public miResStatus As Integer
    'pcr 11011
    Public miLstUsedRoomNgDays As Integer
    Public mblnNoWeekEnds As Boolean
    ''' <summary>
    ''' This control is declared WithEvents outside the designer region, so Handles clauses can bind
    ''' to it. Assigning a new GroupBox to this field moves those handlers onto the new control
    ''' automatically.
    ''' </summary>
    Friend WithEvents grpGuestTextEnable As System.Windows.Forms.GroupBox


    ''' <summary>
    ''' Each event is typed by its named delegate, so any handler must match that delegate's
    ''' signature. Raising an event that has no subscribers does nothing.
    ''' </summary>
    Public Event LoadMDIChild As LoadMDIChildEventHandler
    ''' <summary>
    ''' The delegate type is spelled UpateResTabEventHandler, and handler declarations must use that
    ''' exact spelling to compile.
    ''' </summary>
    Public Event UpdateResTabs As UpateResTabEventHandler
    Public Event ChangeResMode As ChangeResModeEventHandler
    Public Event ChangeCancelButton As ChangeCancelButtonEventHandler


    ' This is to update the balance of cash activity and load up the payment detail screen
    Public Event LoadCashDtl As LoadCashDetail
    Private maDate As System.DateTime
    ' Database
    Private mdsFroRes As DataSet       ' 700 ROWS
    ''' <summary>
    ''' These DataSet and DataTable fields are Nothing until assigned. Reading their rows or tables
    ''' before they are filled throws NullReferenceException.
    ''' </summary>
    Private mdsFroGro As DataSet
    Private mdtMinNightStays As DataTable
    Private mdt As DataTable
    Private mdtResWaitList As DataTable
    Private mdsFroGueHis As DataSet
    Private mdtPropertyInfo As DataTable
    Private mintPropertyCountry As Integer
    'Used to Track Current Reservation Into
    'MODIFY  MULTIRESID  CONFIRM  RATETYPE
    Private mintCCAuthID As Integer

    ' Other
    Private mttToolTip As System.Windows.Forms.ToolTip
    Private strToolTipDesc As String

    'Reservation History 
    Private mdtResHistory As DataTable

    'Arraylists
    Private arrLanguage As ArrayList
    ''' <summary>
    ''' ArrayLists store their items as Object. With Option Strict Off, reading an item into a typed
    ''' variable is converted, and calling a member on it is late-bound, at run time. A wrong item
    ''' type therefore fails only on the line that uses it.
    ''' </summary>
    Private arrPaymentType As ArrayList
    Private arrCountry As ArrayList
    Private arrTravel As ArrayList
    Private arrStates As ArrayList
    Private arrDiscount As ArrayList
    Private arrDiscountWknd As ArrayList
    Private arrPackage As ArrayList
    Private arrConfPref As ArrayList
    Private arrSource As ArrayList
    Private arrMarket As ArrayList
    Private arrReferral As ArrayList
    Private arrReason As ArrayList
    Private arrRoomTypes As ArrayList
    Private arrCustomLetter As ArrayList    ' VM-1897
    Private arrRooms As ArrayList
    Private arrExtra1 As ArrayList
    Private arrExtra2 As ArrayList

    ''' <summary>
    ''' None of these lists is created with New. Each stays Nothing until assigned, so calling Add
    ''' or Count on it first throws NullReferenceException.
    ''' </summary>
    Private arrRateType As ArrayList       '//////////
    Private arrGuestType As ArrayList
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList


    Private mdArrivalDate As DateTime
    Private mdDepartureDate As DateTime
    Private mdArrivalDate_Switch As DateTime

    ''' <summary>
    ''' Two sets of activity tables are kept in separate fields: the lookup tables here, and the
    ''' reservation's own activity detail data in mdsResActvDetails and mdtResActivityDetails.
    ''' </summary>
    Private mdtLookupActivities As DataTable
    Private mdtLookupActivityDetails As DataTable

    Private mdsResActvDetails As DataSet
    Private mdtResActivityDetails As DataTable      '// 900 Rows
    Private m_intActivityID As Integer

    'Accommodation related variables
    Private mblnSettingupGrid As Boolean
    ''' <summary>
    ''' This array is declared without a size, so it is Nothing until ReDim or an assignment gives
    ''' it elements. Indexing it before then throws NullReferenceException.
    ''' </summary>
    Private maArrayDateCol() As DateTime
    Private mdBeginDate As DateTime
    Private mdEndDate As DateTime

    'selected accomm related variables
    Private miSelActivityID As Integer
    ''' <summary>
    ''' The selected range keeps its dates as DateTime and its start and end times as separate
    ''' Strings. No single field holds a date together with its time.
    ''' </summary>
    Private mdSelStartDate As DateTime
    Private mdSelEndDate As DateTime
    Private msSelStartTime As String
    Private msSelEndTime As String

    Private rgSelectedRange As C1.Win.C1FlexGrid.CellRange

    ''' <summary>
    ''' Both mode flags start False, so a newly opened form begins outside edit and save modes until
    ''' code sets them.
    ''' </summary>
    Private mblnEditMode As Boolean
    Private mblnSaveResActvMode As Boolean

    Private mintMouseRow As Integer
    Private mintMouseCol As Integer

    Private mstrDriverLicense As String
    Private mstrDriverLicenseState As String
    Private mstrCarMake As String
    Private mstrCarYear As String
    Private mstrCarLicense As String
    Private mstrCarState As String
    Private mstrLORDATIXTier As String               'pcr 4261
    ''' <summary>
    ''' This field is typed Integer despite its mstr prefix. With Option Strict Off, a String
    ''' assigned here is converted implicitly, and non-numeric text throws InvalidCastException at
    ''' run time.
    ''' </summary>
    Private mstrLORDATIX_PromotionCodeID As Integer        'pcr 5316
    Private mintLanguageID As Integer
    '///////////////Two Way Warning
    Private mTW_GuestHistoryID As Integer
    Private mTW_GuestLName As String
    Private mTW_GuestFName As String
    Private mTW_ArrivalDate As Date
    Private mTW_DepartureDate As Date
    Private mTW_NumAdults As Integer
    Private mTW_NumKids As Integer
    Private mTW_NumRooms As Integer
    Private mTW_RoomTypeID As Integer
    Private mTW_RoomID As Integer
    Private mTW_RateType As Integer
    Private mTW_RoomRates As DataTable
    Private mTW_DiscountCode As String
    Private mTW_OverrideRate As String
    Private mTW_AddOnPKG As Integer
    Private mTW_Extras As String
    ''' <summary>
    ''' The prefix is written mTw_ here. Visual Basic identifiers are case-insensitive, so code
    ''' naming it mTW_TaxStatus refers to this same field.
    ''' </summary>
    Private mTw_TaxStatus As Integer
    Private mTW_PaymentMethodID As String
    Private mTW_CCNum As String
    Private mTW_ExpDate As String
    Private mTW_City As String
    ''' <summary>
    ''' State, ZIP and Country are Integers, while City and Telephone are Strings. Assigning text to
    ''' the Integer fields relies on implicit conversion under Option Strict Off.
    ''' </summary>
    Private mTW_State As Integer
    Private mTW_ZIP As Integer
    Private mTW_Country As Integer
    Private mTW_Telephone As String
    Private mTW_GuestEMail As String
    Private mTW_Comments As String
    Private mTW_NumRequests As Integer
    Private mTW_TravelAgentID As Integer
    Private mTW_SourceCodeID As Integer
    Private mTW_FranchiseMemberCode As String
    ''' <summary>
    ''' Only the mTW_ group carries a group ID; the mWI_ group below has no matching field.
    ''' </summary>
    Private mTW_GroupID As Integer  'pcr 5080
    'Walk In Reservation 
    Private mWI_GuestHistoryID As Integer
    Private mWI_GuestLName As String
    Private mWI_GuestFName As String
    Private mWI_ArrivalDate As Date
    Private mWI_DepartureDate As Date
    Private mWI_NumAdults As Integer
    Private mWI_NumKids As Integer
    Private mWI_NumRooms As Integer
    Private mWI_RoomTypeID As Integer
    ''' <summary>
    ''' The spelling RommNum must be kept exactly when this field is referenced.
    ''' </summary>
    Private mWI_RommNum As Integer
    Private mWI_RateType As Integer
    Private mWI_RoomRates As DataTable
    Private mWI_DiscountCode As String
    Private mWI_OverrideRate As String
    Private mWI_AddOnPKG As Integer
    Private mWI_Extras As String
    Private mWI_TaxStatus As Integer
    Private mWI_PaymentMethodID As String
    Private mWI_CCNum As String
    Private mWI_ExpDate As String
    Private mWI_City As String
    Private mWI_State As Integer
    Private mWI_ZIP As Integer
    Private mWI_Country As Integer
    Private mWI_Telephone As String
    Private mWI_GuestEMail As String
    Private mWI_Comments As String
    Private mWI_NumRequests As Integer
    Private mWI_TravelAgentID As Integer
    Private mWI_SourceCodeID As Integer
    Private mWI_FranchiseMemberCode As String
    'ID Scanner
    Private mblnIDScanner As Boolean

    ' Message Displayed Once Per Screen Flag 
    Private mblnDiscountWarning As Boolean
    Private mblnCentralResWarning As Boolean
    Private mblnCentralBillWarning As Boolean
    Private mblnLORDATIXWarning As Boolean
    ' / Room Overbook Single Warning Display
    Private mblnUsedORPwd As Boolean

    ' City Ledger Applied

    ' Swiped Variables

    Private ttRes As ToolTip       '// To show tooltip on the tab page
    Private strResCreatedBy As String
    ''' <summary>
    ''' This field holds Nothing until a RegCard is assigned to it. Members called on it before then
    ''' throw NullReferenceException.
    ''' </summary>
    Private m_RegCard As RegCard

    'Milestone

    Private iCalMode As CalMode

    ' used to determine the original date selected from Reservations Screen.
    Private mstrOrgArrivalDate As String
    Private mstrOrgDepartureDate As String

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' This is the designer's component container. It has no initializer, so it starts as Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control reference is declared WithEvents so event procedures can attach through
    ''' Handles clauses. Renaming one of these fields means renaming it in every Handles clause that
    ''' names it.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents cboRateType As System.Windows.Forms.ComboBox
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents cboDCodeWknd As System.Windows.Forms.ComboBox
    Friend WithEvents cboDCodeWk As System.Windows.Forms.ComboBox
    Friend WithEvents cboPkg As System.Windows.Forms.ComboBox
    Friend WithEvents cboPmtMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cboProfile As System.Windows.Forms.ComboBox
    Friend WithEvents cboConf As System.Windows.Forms.ComboBox
    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA As System.Windows.Forms.ComboBox
    Friend WithEvents cboTax As System.Windows.Forms.ComboBox
    Friend WithEvents cboExtra2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboExtra1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtKids As System.Windows.Forms.TextBox
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents txtAdults As System.Windows.Forms.TextBox
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents cboCustomConfLetter As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents txtNights As System.Windows.Forms.TextBox
    Friend WithEvents txtLORDATIXSwipe As System.Windows.Forms.TextBox
    Friend WithEvents txtLORDATIXSwipe2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLORDATIXTier As System.Windows.Forms.TextBox
    Friend WithEvents pbLORDATIXLookup As System.Windows.Forms.Button
    Friend WithEvents lblLoyaltyID As System.Windows.Forms.Label
    Friend WithEvents btnEventGroup As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtHSKPIns As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Cal1 and Cal2 are two separate MonthCalendar controls with their own handlers. Choosing a
    ''' date on one leaves the other unchanged unless code copies the value across.
    ''' </summary>
    Friend WithEvents Cal1 As MonthCalendar
    Friend WithEvents pbMessages As PictureBox
    Friend WithEvents btnGroupAdd As Button
    Friend WithEvents cboPhoneType1 As ComboBox
    Friend WithEvents cboPhoneType2 As ComboBox
    Friend WithEvents txtState As TextBox
    Friend WithEvents btnCompanyAdd As Button
    Friend WithEvents btnViewBWTransID As Button
    Friend WithEvents btnNewArrival As Button
    Friend WithEvents btnVoid As Button
    Friend WithEvents btnCal3 As Button
    Friend WithEvents pbArrowLL As PictureBox
    Friend WithEvents pbArrowRR As PictureBox
    Friend WithEvents pbArrowL As PictureBox
    Friend WithEvents pbArrowR As PictureBox
    Friend WithEvents txtSDDate As TextBox
    Friend WithEvents Label22 As Label
    ''' <summary>
    ''' grdActivities, grdActivityDetails and grdResActivityDetail are three distinct C1FlexGrid
    ''' controls. mintMouseRow and mintMouseCol store a row and column but no record of which grid
    ''' they came from.
    ''' </summary>
    Friend WithEvents grdActivityDetails As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdActivities As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpresactvdetails As System.Windows.Forms.GroupBox
    Friend WithEvents grdResActivityDetail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblSelectedActivity As System.Windows.Forms.Label
    Friend WithEvents Cal2 As MonthCalendar
    Friend WithEvents Label23 As Label
    Friend WithEvents txtActvCharge As TextBox
    Friend WithEvents lblActvCharge As Label
    ''' <summary>
    ''' btnShowExistingActv and btnReserveNewActv have look-alike counterparts ending in 1. All four
    ''' are separate buttons, so a Handles clause on one does not cover its look-alike.
    ''' </summary>
    Friend WithEvents btnShowExistingActv As Button
    Friend WithEvents btnReserveNewActv As Button
    Friend WithEvents Label28 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents btnShowExistingActv1 As Button
    Friend WithEvents btnReserveNewActv1 As Button
    ''' <summary>
    ''' txtActivityCharge and txtActvCharge are different TextBoxes despite their similar names, and
    ''' code must reference the exact field it means.
    ''' </summary>
    Friend WithEvents txtActivityTax As TextBox
    Friend WithEvents txtActivityCharge As TextBox

#End Region
End Class
