' Holds the shared state of the front-office main form: a block of fixed English message and
' caption strings, the navigation fields that remember which front-office section and tab were
' last in use, a few reservation-search starting values, and the form's constructor and disposal
' code. The fields carry no logic of their own. Other parts of this partial class read and
' overwrite them, and the Friend fields can also be reached from elsewhere in the assembly.
' Construction builds the controls first and only then calls Culture.Init with
' Translate.LanguageID. Disposal releases the component container before handing off to the base
' Form.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Blue.Cryptography
Imports NetScanWexLib
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Components.Data
Imports BelroVan.Components.Data.VmDatabase
Imports BelroVan.Components.Forms
Imports BelroVan.Components.VmComponent
Imports BelroVan.Components.VmIDPictureEdit
Imports BelroVan.Components.VmPictureEdit
Imports BelroVan.Components.VmCamPictureForEdit
Imports BelroVan.Components.VmSigPictureEdit
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Classes

Imports System.Data.OleDb
Imports System.Collections.Generic
Imports BelroVan.ElectronicLocks.Common
Imports BelroVan.ElectronicLocks.VingCard
Imports VMBusiness = BelroVan.Business.Entities
Imports CMBusiness = BelroVan.Business.CommonModule
Imports System.Web.Mail
Imports BelroVan.Business.Classes.frmComboBox.VmTextField

Imports BelroVan.Business.Classes.DateEdit
Imports BelroVan.Business.Classes.COA
Imports BelroVan.Shared.Contracts
Imports BelroVan.Business.Entities.Shared
Imports System.ComponentModel
Imports BelroVan.Business.CommonModule
Imports BelroVan.Business.Entities.Table_Interface

Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Message and caption texts for this form, kept as instance fields rather than constants. Each
    ''' starts with the English text shown, and because none is ReadOnly, code elsewhere in the
    ''' class can replace a value at run time.
    ''' </summary>
    Private m_sMsg_DEPOSITS As String = "DEPOSITS"
    Private m_sMsg_ACTIVITIES As String = "ACTIVITIES"
    Private m_sMsg_HISTORY As String = "HISTORY"
    Private m_sMsg_ACCOUNT As String = "ACCOUNT"
    Private m_sMsg_ROOMMEMBER As String = "ROOM MEMBER"
    ''' <summary>
    ''' Holds the same text as m_sMsg_NEW further down. The two are separate fields, so assigning
    ''' one leaves the other unchanged.
    ''' </summary>
    Private m_sMsg_NEW_RESERVATION As String = "NEW"
    Private m_sMsg_GUEST As String = "GUEST"
    Private m_sMsg_RESERVATION As String = "RESERVATION"
    Private m_sMsg_Available_Rates As String = "Available Rates"
    Private m_sMsg_RATES As String = "RATES"
    Private m_sMsg_MOD_DETAIL As String = "MOD DETAIL"
    Private m_sMsg_SEARCH As String = "SEARCH"
    Private m_sMsg_ROOM As String = "ROOM"
    Private m_sMsg_AVAILABILITY As String = "AVAILABILITY"
    Private m_sMsg_WIZARD As String = "WIZARD"
    Private m_sMsg_CHART As String = "CHART"
    Private m_sMsg_WAIT_LIST As String = "WAIT LIST"
    Private m_sMsg_REGRETS As String = "REGRETS"
    Private m_sMsg_GROUP As String = "GROUP"
    Private m_sMsg_NEW As String = "NEW"
    Private m_sMsg_ALLOCATION As String = "ALLOCATION"
    Private m_sMsg_HOTLIST As String = "HOTLIST"
    Private m_sMsg_CHECKIN As String = "CHECKIN"
    Private m_sMsg_CANCEL As String = "CANCEL"
    Private m_sMsg_LIST As String = "LIST"
    Private m_sMsg_PRINT_LABELS As String = "PRINT LABELS"
    Private m_sMsg_CASHIERING As String = "CASHIERING"
    Private m_sMsg_HOUSE_ACCOUNT As String = "HOUSE ACCOUNT"
    Private m_sMsg_RETRIEVE_OLD_FOLIO As String = "RETRIEVE OLD FOLIO"
    ''' <summary>
    ''' These three PBX texts have two spaces after PBX, so any code that displays or compares them
    ''' gets that double space.
    ''' </summary>
    Private m_sMsg_PBX_Group As String = "PBX  Group"
    Private m_sMsg_PBX_Arrival As String = "PBX  Arrival"
    Private m_sMsg_PBX_Departure As String = "PBX  Departure"
    Private m_sMsg_ROOM_RACK As String = "ROOM RACK"
    Private m_sMsg_SUPERVISOR As String = "SUPERVISOR"
    Private m_sMsg_RES_MANAGEMENT As String = "RES MANAGEMENT"
    Private m_sMsg_GUEST_REQUEST As String = "GUEST REQUEST"
    Private m_sMsg_SPECIAL_REQUEST As String = "SPECIAL REQUEST"
    Private m_sMsg_NON_GTD_RESERVATION As String = "NON-GTD RESERVATION"
    Private m_sMsg_HOTEL_STATUS As String = "HOTEL STATUS"
    Private m_sMsg_LOSS_OF_BUSINESS As String = "LOSS OF BUSINESS"
    Private m_sMsg_REASON_FOR_STAY As String = "REASON FOR STAY"
    Private m_sMsg_STAFF_SCHEDULER As String = "STAFF SCHEDULER"
    Private m_sMsg_GUEST_SERVICES As String = "GUEST SERVICES"
    Private m_sMsg_OPERATOR_DEPOSIT As String = "OPERATOR DEPOSIT"
    Private m_sMsg_REPORTS As String = "REPORTS"
    Private m_sMsg_SYSTEM_MAINTENANCE As String = "SYSTEM MAINTENANCE"
    Private m_sMsg_INTERFACES As String = "INTERFACES"
    Private m_sMsg_CREDIT_CARD As String = "CREDIT CARD"
    Private m_sMsg_PACKAGES As String = "PACKAGES"
    Private m_sMsg_DEPARTURES As String = "DEPARTURES"
    Private m_sMsg_IN_HOUSE_GUESTS As String = "IN HOUSE GUESTS"
    Private m_sMsg_OVER_CREDIT_LIMIT As String = "OVER CREDIT LIMIT"
    Private m_sMsg_TWO_WEEK_FORECAST As String = "TWO WEEK FORECAST"
    Private m_sMsg_CASH_OUT As String = "CASH OUT"
    Private m_sMsg_OPERATOR_TRANSACTIONS As String = "OPERATOR TRANSACTIONS"
    Private m_sMsg_AIRPORT_SCHEDULE As String = "AIRPORT SCHEDULE"
    Private m_sMsg_ACTIVITY_SCHEDULER As String = "ACTIVITY SCHEDULER"
    Private m_sMsg_FORECAST As String = "FORECAST"
    ''' <summary>
    ''' From here most entries are full sentences or dialog titles rather than single-word captions.
    ''' </summary>
    Private m_sMsg_Please_select_a_group_on_Group_Tab As String = "Please select a group on Group Tab."
    Private m_sMsg_SYSTEM As String = "SYSTEM"
    Private m_sMsg_FRONTOFFICE As String = "FRONTOFFICE"
    Private m_sMsg_Close_Reservation_Screen As String = "Close Reservation Screen"
    Private m_sMsg_Currently_Processing_New_Reservation As String = "Currently Processing New Reservation"
    Private m_sMsg_Please_Save_or_Cancel_this_reservation As String = "Please Save or Cancel this reservation."
    Private m_sMsg_Access_Denied As String = "Access Denied"
    Private m_sMsg_Search_Screen As String = "Search Screen"
    Private m_sMsg_Currently_Processing_New_Resservation As String = "Currently Processing New Resservation "
    Private m_sMsg_Availability_Screen As String = "Availability Screen"
    Private m_sMsg_Room_Chart_Screen As String = "Room Chart Screen"
    Private m_sMsg_Wait_List_Screen As String = "Wait List  Screen"
    Private m_sMsg_INFO As String = "INFO"
    Private m_sMsg_Please_Save_or_Cancel_pending_reservation As String = "Please Save or Cancel pending reservation."
    Private m_sMsg_Reservation_is_currently_being_updated_by As String = "Reservation is currently being updated by"
    Private m_sMsg_Cannot_obtain_current_lock As String = "Cannot obtain current lock!"
    Private m_sMsg_Advance_Deposit As String = "Advance Deposit"
    Private m_sMsg_Can_not_process_Advanced_Deposit_for_this_reservation As String = "Can not process Advanced Deposit for this reservation"
    ''' <summary>
    ''' Holds one space character; unlike the fields around it, it is neither a caption nor a
    ''' message.
    ''' </summary>
    Private m_sSpace As String = " "
    Private m_sMsg_Invalid_Status As String = "Invalid Status"
    Private m_sMsg_Cancel_Reservation As String = "Cancel Reservation"
    Private m_sMsg_Can_not_Cancel_this_Reservation_Invalid_Status As String = "Can not Cancel this Reservation. Invalid Status"
    Private m_sMsg_Reactivate_Reservation As String = "Reactivate Reservation"
    Private m_sMsg_Cannot_reactivate_Main_Group_has_been_cancelled As String = "Cannot reactivate. Main Group has been cancelled"
    Private m_sMsg_Advance_Deposit_For_Groups As String = "Advance Deposit For Groups"
    Private m_sMsg_Group_is_already_Checked_In As String = "Group is already Checked In!"
    Private m_sMsg_Group_has_been_Canceled_Cannot_Check_In As String = "Group has been Canceled. Cannot Check In!"
    Private m_sMsg_Group_has_been_Checked_Out As String = "Group has been Checked Out!"
    Private m_sMsg_Based_on_Guarantee_Type_Can_only_Check_In_Group_Master As String = "Based on Guarantee Type, Can only Check In Group Master."
    Private m_sMsg_Continue As String = "Continue?"
    Private m_sMsg_The_Email_was_sent_to As String = "The Email was sent to"
    Private m_sMsg_Group_already_checked_in As String = "Group already checked in."
    Private m_sMsg_The_account_balance_needs_to_be_zero_before_it_can_be_cancelled As String = "The account balance needs to be zero before it can be cancelled"
    Private m_sMsg_Cancel_Not_Executed As String = "Cancel Not Executed"
    Private m_sMsg_Error_in_Group_Cancel_Validity_Check As String = "Error in Group Cancel Validity Check"
    Private m_sMsg_Group_Cancel As String = "Group Cancel"
    Private m_sMsg_Can_not_Cancel_this_reservation As String = "Can not Cancel this reservation!"
    Private m_sMsg_This_option_will_print_Arrivals_Departures_Inhouse_RoomRack_and_Availability As String = "This option will print Arrivals, Departures, Inhouse, RoomRack, and Availability."
    Private m_sMsg_Are_you_sure_you_wish_to_rebuild_the_Reservation_Matrix As String = "Are you sure you wish to rebuild the Reservation Matrix?"
    Private m_sMsg_Rebuild_of_Reservation_Matrix_Complete As String = "Rebuild of Reservation Matrix Complete!"
    Private m_sMsg_Proceed_with_backup As String = "Proceed with backup?"
    Private m_sMsg_Backup_Complete As String = "Backup Complete."
    Private m_sMsg_Please_load_scanner_with_Calibration_Paper As String = "Please load scanner with Calibration Paper!"
    Private m_sMsg_Calibrate_Scanner As String = "Calibrate Scanner"
    Private m_sMsg_Scanner_Calibrated_Successfully As String = "Scanner Calibrated Successfully!"
    Private m_sMsg_Scanner_Calibration_Error As String = "Scanner Calibration Error"
    Private m_sMsg_Scanner_Error As String = "Scanner Error"
    Private m_sMsg_Folio_balance_must_be_zero As String = "Folio balance must be zero"
    Private m_sMsg_The_remote_connection_utility_was_not_found As String = "The remote connection utility was not found."
    Private m_sMsg_PBX As String = "PBX"
    ''' <summary>
    ''' Holds the same text as m_sMsg_Cannot_obtain_current_lock. They are independent fields, so
    ''' changing one does not change the other.
    ''' </summary>
    Private m_sMsg_0xe268608d_Cannot_obtain_current_lock As String = "Cannot obtain current lock!"
    Private m_sMsg_Booking_Screen As String = "Booking Screen"
    Private m_sMsg_This_Res_Flagged_NoShow As String = "This reservation was flagged as a no-show. If reactivation is required, please create a new one."

    ''' <summary>
    ''' A plain, empty Form created with every frmFrontOffice instance. Field initializers run after
    ''' MyBase.New and before InitializeComponent, so this object exists before any designer control
    ''' does.
    ''' </summary>
    Friend frmNewMDI As System.Windows.Forms.Form = New System.Windows.Forms.Form()
    ''' <summary>
    ''' Reservation child form, also created at construction. WithEvents lets methods in this
    ''' partial class handle its events through Handles clauses, and assigning another frmFroRes to
    ''' this field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents NewMDIRes As frmFroRes = New frmFroRes()
    ''' <summary>
    ''' Navigation memory. PreviousReservationChild and each Last...Tab field start at the
    ''' FrontOffice member for their own section (Reservation, Group, Cashiering, PBX, RoomRack,
    ''' SupResPre, Reports, Utility), so every one holds a valid value even before the user visits
    ''' that section.
    ''' </summary>
    Friend PreviousReservationChild As modMain.FrontOffice = modMain.FrontOffice.Reservation
    Friend LastReservationTab As modMain.FrontOffice = modMain.FrontOffice.Reservation
    Friend LastGroupTab As modMain.FrontOffice = modMain.FrontOffice.Group
    Friend LastCashieringTab As modMain.FrontOffice = modMain.FrontOffice.Cashiering
    Friend LastPBXTab As modMain.FrontOffice = modMain.FrontOffice.PBX
    Friend LastRoomRack As modMain.FrontOffice = modMain.FrontOffice.RoomRack
    Friend LastSupervisorTab As modMain.FrontOffice = modMain.FrontOffice.SupResPre
    Friend LastReportsTab As modMain.FrontOffice = modMain.FrontOffice.Reports
    Friend LastUtilityTab As modMain.FrontOffice = modMain.FrontOffice.Utility
    ''' <summary>
    ''' Current front-office mode. It starts at Reservation, as do mintLastMDIChild and
    ''' mintCurrentMDIChild.
    ''' </summary>
    Friend miCurrentFOMode As modMain.FrontOffice = modMain.FrontOffice.Reservation
    ''' <summary>
    ''' Starting values for a new search: an empty room type, miPerson at 2 and miChildren at 0.
    ''' </summary>
    Friend msRoomType As String = ""
    Friend miPerson As Integer = 2
    Friend miChildren As Integer = 0
    ''' <summary>
    ''' Discount code and company IDs both start at 0 and stay there until other code assigns them.
    ''' </summary>
    Friend miDiscountCodeID As Integer = 0
    Friend miCompanyID As Integer = 0
    ''' <summary>
    ''' Typed as a FrontOffice member and starting at Reservation.
    ''' </summary>
    Friend mPrevRateScreen As modMain.FrontOffice = modMain.FrontOffice.Reservation
    ''' <summary>
    ''' Plain integer mode value starting at 10, unlike the FrontOffice-typed fields around it.
    ''' </summary>
    Friend miWaitListFormMode As Integer = 10
    ''' <summary>
    ''' Cancel mode, folio index and PBX reservation ID all start at 0.
    ''' </summary>
    Friend miCancelMode As Integer = 0
    Friend mintFolioIndex As Integer = 0
    Friend miPBXReservationID As Integer = 0
    Friend mintLastMDIChild As modMain.FrontOffice = modMain.FrontOffice.Reservation
    ''' <summary>
    ''' Boolean flag that starts False.
    ''' </summary>
    Friend mbFlagForGroRoo As Boolean = False
    Friend mintCurrentMDIChild As modMain.FrontOffice = modMain.FrontOffice.Reservation
    Friend Interfaces As modMain.FrontOffice = modMain.FrontOffice.Help

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' The steps run in a fixed order: base Form construction, then field initializers, then
    ''' controls, then culture setup.
    ''' </summary>
    Public Sub New()
        ' Must come first so the Form is set up before the field initializers above and
        ' InitializeComponent run.
        MyBase.New()
        InitializeComponent()
        ' Runs only after InitializeComponent, so anything Culture.Init touches on this form's
        ' controls has already been created. Swapping these two lines would call it on a form with
        ' no controls yet.
        Culture.Init(Translate.LanguageID)
    End Sub ' New


    ''' <summary>
    ''' Standard Form disposal override. The disposing flag is True when called through Dispose and
    ''' False when called from the finalizer.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only when disposing is True. During finalization they may
        ' already have been collected, so touching them then is avoided.
        If disposing Then
            ' The container is checked for Nothing before Dispose, so a form with no components
            ' disposes without an exception.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always reached, whatever the disposing flag is, so the base Form releases its own window
        ' handle and controls in both paths.
        MyBase.Dispose(disposing)
    End Sub ' Dispose

#End Region
End Class ' Class frmFrontOffice
