' A partial Windows Forms class that declares its public events, its public and private state
' fields and its designer controls, with no methods of its own. Other parts of the class can raise
' the four events to notify whatever subscribed to them. Every field starts at its type's default
' (zero, Date.MinValue, False or Nothing) until other code assigns it. The WithEvents controls let
' event handlers bind through Handles clauses.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports BelroVan.Controls

Imports BelroVan.Business
Imports BelroVan.Business.Constants
Imports BelroVan.Business.Commands
Imports BelroVan.Business.Dto
Imports BelroVan.Business.Events
Imports BelroVan.Business.Validation

Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Constants
Imports BelroVan.Shared.Services

Imports Validation = FluentValidation
Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form
#Region "Language Enhancement variable controls"


    'Status Enums



    'Ticket Item : X-130



    'Language strings from the Grid controls.

    'Language enhancement variable controls for MonthCalencar using in frmFrogGro screen


    Public Event LoadMDIChild As LoadMDIChildEventHandler
    ''' <summary>
    ''' Raising any of these events with no handler attached does nothing, so subscribers must use
    ''' AddHandler or WithEvents before the form raises them.
    ''' </summary>
    Public Event ChangeResMode As ChangeResModeEventHandler
    Public Event ChangeGuaranteeMode As ChangeGuaranteeModeEventHandler
    Public Event SetGroupEditMode As dgtSetGroupEditMode

#End Region


#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' These are public Int32 fields rather than properties, so any code holding the form can read
    ''' or overwrite them with no validation, and each reads 0 until assigned.
    ''' </summary>
    Public miGroupAllocationID As Int32
    Public miGroupHistoryID As Int32
    Public miGroupSubFolioID As Int32

    ''' <summary>
    ''' One statement declares both fields as Date, so each starts at Date.MinValue until set.
    ''' </summary>
    Public ArrDateIni, ArrDateEnd As Date
    Private iCalMode As CalMode
    Private mdatAuditDate As Date

    ''' <summary>
    ''' Each ArrayList is only declared here and stays Nothing until an instance is assigned, so
    ''' calling Add or Count before that throws NullReferenceException.
    ''' </summary>
    Private arrPackage As ArrayList
    Private arrTravel As ArrayList
    Private arrConfPref As ArrayList
    Private arrPaymentType As ArrayList
    Private arrSource As ArrayList
    Private arrMarket As ArrayList
    Private arrReferral As ArrayList
    Private arrReason As ArrayList
    Private arrDiscount As ArrayList
    Private arrCountry As ArrayList
    Private arrStates As ArrayList
    Private arrLanguage As ArrayList
    Private arrCustomLetter As ArrayList
    Private arrGroupType As ArrayList
    Private arrGtyMethod As ArrayList
    Private arrCxlPolicy As ArrayList
    Private arrAddrType As ArrayList
    Private arrBookingChannel As ArrayList
    Private miCLID As Int32
    ''' <summary>
    ''' An enum field starts at the member whose value is 0, whether or not that member is a
    ''' meaningful status.
    ''' </summary>
    Private miResStatus As ReservationStatus
    ''' <summary>
    ''' Both dates share one declaration and start at Date.MinValue.
    ''' </summary>
    Private mdatOrigArrival, mdatOrigDeparture As Date
    Private mstrAllocDropCode As String
    Private mstrAllocDropDays As String

    Private intAllocDropCodeOrig As Int32
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList
    ''' <summary>
    ''' Integer and Int32 are the same type in Visual Basic, so this field mixes with the Int32
    ''' fields above without conversion.
    ''' </summary>
    Private miOriginal_AllocDropDays As Integer
    Private mttToolTip As ToolTip


    'Group Activity
    Private mdtLookupActivities As DataTable
    Private mdtLookupActivityDetails As DataTable
    Private mdsGroupActvDetails As DataSet
    Private mdtResActivityDetails As DataTable
    Private m_intActivityID As Int32

    Private mblnSettingupGrid As Boolean
    ''' <summary>
    ''' The array is declared with no bounds and stays Nothing until assigned or sized with ReDim,
    ''' so reading Length before then throws.
    ''' </summary>
    Private maArrayDateCol() As Date
    ''' <summary>
    ''' Typed as Object, this field can hold a boxed Date or Nothing, so readers must check for
    ''' Nothing and convert before using it as a date.
    ''' </summary>
    Private mdBeginDate As Object
    Private miSelActivityID As Int32
    Private rgSelectedRange As C1.Win.C1FlexGrid.CellRange
    ''' <summary>
    ''' Boolean flags start False.
    ''' </summary>
    Private mblnEditMode As Boolean
    Private mblnSaveGroupActvMode As Boolean
    Private mintActvMouseRow As Integer
    Private mintActvMouseCol As Integer
    ''' <summary>
    ''' A Const with no access modifier is Private and its value is fixed when compiled, so these
    ''' defaults of 2 and 0 cannot change while the program runs.
    ''' </summary>
    Const DEF_ADULTS_COUNT As Int32 = 2
    Const DEF_KIDS_COUNT As Int32 = 0

    ''' <summary>
    ''' Like the other DataTable fields, these are Nothing until assigned.
    ''' </summary>
    Private mdtGroupAllocationOrg As DataTable
    Private mdtGroupInfoOrg As DataTable
    Private mdtGuestHistoryOrg As DataTable

    'Phase I-2013 Changes.
    Private mblnIsSureStay As Boolean

    'LORDATIX GroupPlanner

    'VMD - 3001 - Restrictions
    Private m_SelectedDate As Date
    ''' <summary>
    ''' Both Integer fields start at 0, and 0 is also a possible real value, so readers cannot tell
    ''' "unset" from zero.
    ''' </summary>
    Private m_SelectedStatus As Integer
    Private m_SelectedNumNights As Integer

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents makes each control visible across the assembly, and assigning a new
    ''' instance to the field moves any Handles-bound handlers to that new instance.
    ''' </summary>
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtInternal As System.Windows.Forms.TextBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents grpComments As System.Windows.Forms.GroupBox
    Friend WithEvents grpAllocations As System.Windows.Forms.GroupBox
    Friend WithEvents grpMod As System.Windows.Forms.GroupBox
    Friend WithEvents grpDeposits As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The three C1FlexGrid grids are declared WithEvents, so their grid events can be handled
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents grdRmAllocation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdMod As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdDeposit As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnTaxExempt As System.Windows.Forms.Button
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    ''' <summary>
    ''' A MonthCalendar declared WithEvents, so its date-selection events can be bound through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnNewReq As System.Windows.Forms.Button
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents txtEventName As System.Windows.Forms.TextBox
    Friend WithEvents txtContactLName As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxArea As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtPmtTypeValue As System.Windows.Forms.TextBox
#End Region
End Class
