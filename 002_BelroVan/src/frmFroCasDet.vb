Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Business.Enterprise
Imports BelroVan.Business.Utility
Imports BelroVan.[Shared]
Imports BelroVan.[Shared].Contracts
Imports BelroVan.Container
Imports BelroVan.[Shared].Enums
Imports BelroVan.Container.Interfaces

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These are public instance fields with English defaults, so each form instance carries its
    ''' own copy. The trailing comment holds alternate wording and plays no part at run time.
    ''' </summary>
    Public m_sMsg_Cannot_Edit_Check_Exists As String = "Cannot Edit, Check Exists for Owner!" '"No ha podido editar, porque el cheque existe para el 	titular." 
    Public m_sMsg_This_Accounting_Code_can As String = "This Accounting Code can not be Voided!" '"Este código contable no puede ser inválido." 
    Public m_sMsg_Cannot_Void_Check_Exists As String = "Cannot Void, Check Exists for Owner!" '"No puede vaciar, porque el cheque existe para el titular." 
    Public m_sMsg_Cannot_Void_Settled_Credi As String = "Cannot Void Settled Credit or Debit Card Payments!" '"No se puede vaciar los pagos liquidados con tarjeta de crédito o débito." 
    Public m_sMsg_This_payment_has_been_dis As String = "This payment has been distributed to an invoice in City Ledger!" '"Este pago se ha distribuido a una factura en City Ledger!" 
    Public m_sMsg_Continue As String = "Continue?" '"Continuar?" 
    Public m_sMsg_Payments_Distributed As String = "Payments Distributed" '"Pagos Distribuidos" 
    Public m_sMsg_Cannot_Void_Secondary_Pos As String = "Cannot Void Secondary Posting, Please void Primary Posting!" '"No se puede vaciar la publicación secundaria, puede vaciar la publicación principal!" 
    Public m_sMsg_Cannot_Split_Credit_or_De As String = "Cannot Split Credit or Debit Card Payments!" '"No se puede Dividir Tarjeta de Credito o Pagos con Tarjeta de Debito!" 
    Public m_sMsg_Cannot_Split_a_City_Ledge As String = "Cannot Split a City Ledger Payment!" '"Cannot Split a City Ledger Payment!" 
    Public m_sMsg_Amount_cannot_be_split As String = "Amount cannot be split!" '"El monto no se puede dividir!" 
    Public m_sMsg_Cannot_split_a_voided_ent As String = "Cannot split a voided entry!" '"No se puede dividir un elemento inválido!" 
    Public m_sMsg_Cannot_split_an_associate As String = "Cannot split an associated tax, Must split the original posting!" '"Cannot split an associated tax, Must split the original posting!" 
    Public m_sMsg_Cannot_Redeem_Incentive_a As String = "Cannot Redeem Incentive at this time!" '"No se puede redimir incentivo en este momento!" 
    Public m_sMsg_Cannot_Redeem_a_Voided_Po As String = "Cannot Redeem a Voided Posting!" '"No se puede redimir una publicación inválida!" 
    Public m_sMsg_Can_only_Redeem_for_a_Roo As String = "Can only Redeem for a Room Charge!" '"Solamente puede redimir un cargo por una habitación!" 
    ''' <summary>
    ''' This is a sentence fragment with no trailing space or punctuation. Whatever follows it, such
    ''' as a date, must supply its own spacing.
    ''' </summary>
    Public m_sMsg_Reservation_is_not_due_ou As String = "Reservation is not due out until" '"Reservation is not due out until" 
    Public m_sMsg_Do_you_wish_to_continue As String = "Do you wish to continue?" '"Do you wish to continue?" 
    Public m_sMsg_No_Room_And_Tax_Has_been As String = "No Room & Tax Has been posted for Late Checkout. Do you wish to continue?" '"No Room & Tax Has been posted for Late Checkout. Do you wish to continue?" 
    Public m_sMsg_No_room_charges_have_been As String = "No room charges have been posted to this folio. Do you wish to continue with check out?" '"No room charges have been posted to this folio. Do you wish to continue with check out?" 
    ''' <summary>
    ''' This is the first half of a two-part prompt. An amount is expected between this text and
    ''' m_sMsg_and_continue_with_the_Che, for example "...the amount of 125.00 and continue with the
    ''' Check Out?".
    ''' </summary>
    Public m_sMsg_Do_you_want_to_automatica As String = "Do you want to automatically post the amount of" '"Do you want to automatically post the amount of" 
    Public m_sMsg_and_continue_with_the_Che As String = "and continue with the Check Out?" '"and continue with the Check Out?" 
    Public m_sMsg_Check_Out As String = "Check Out" '"Check Out" 
    ''' <summary>
    ''' The leading underscore is part of the field name only. The text itself has no leading space.
    ''' </summary>
    Public m_sMsg__Folio_Balance_must_be_0 As String = "Folio Balance must be 0 before Checking Out" '"Folio Balance must be 0 before Checking Out" 
    Public m_sMsg_Folio_must_be_checked_in As String = "Folio must be checked in!" '"Folio must be checked in!" 
    Public m_sMsg_Check_Out_the_Current_Gro As String = "Check Out the Current Group Master Folio?" '"Check Out the Current Group Master Folio?" 
    Public m_sMsg_All_reservations_in_the_g As String = "All reservations in the group should be checked out" '"All reservations in the group should be checked out" 
    Public m_sMsg_Minimum_night_stay_requir As String = "Minimum night stay requirement has not been met! Continue with Check Out?" '"Minimum night stay requirement has not been met! Continue with Check Out?" 
    Public m_sMsg_Min_Night_Stay_Check As String = "Min Night Stay Check" '"Min Night Stay Check" 
    Public m_sMsg_Error As String = "Error" '"Error" 
    ''' <summary>
    ''' This is a fragment that ends without a space. The name of the party being billed has to be
    ''' appended with a separator.
    ''' </summary>
    Public m_sMsg_This_charge_will_be_bille As String = "This charge will be billed to" '"This charge will be billed to" 
    Public m_sMsg_Are_you_sure_you_want_to As String = "Are you sure you want to Post Room and Tax to this Folio?" '"Está seguro de que quiere puesto habitación y el impuesto en este folio?" 
    Public m_sMsg_Post_Flags_not_found As String = "Post Flags not found!" '"Ingresos Bandera no se pudo encontrar!" 
    Public m_sMsg_Room_Rates_not_found_Cann As String = "Room Rates not found. Cannot Post on Departure Date!" '"Room Rates not found. Cannot Post on Departure Date!" 
    Public m_sMsg_Package_has_already_been As String = "Package has already been Posted!" '"Paquete ya ha sido publicado!" 
    Public m_sMsg_Room_and_Tax_have_already As String = "Room and Tax have already been Posted!" '"Habitación y el Impuesto se han publicado ya!" 
    Public m_sMsg_An_Unexpected_Error_Occur As String = "An Unexpected Error Occurred. Please see Event Log!" '"An Unexpected Error Occurred. Por favor, consulte el 	Registro de eventos!" 
    Public m_sMsg_Click_YES_to_print_only_t As String = "Click YES to print only the selected item" '"Click YES to print only the selected item" 
    Public m_sMsg_Click_NO_to_print_ALL As String = "Click NO to print ALL." '"Click NO to print ALL." 
    Public m_sMsg_Invalid_Date_Please_ente As String = "Invalid Date! Please enter valid From and Thru Dates." '"Invalid Date! Please enter valid From and Thru Dates." 
    ''' <summary>
    ''' This is a fragment. A limit value is expected after it, and the text has no trailing space.
    ''' </summary>
    Public m_sMsg_Amount_must_be_less_than As String = "Amount must be less than" '"Amount must be less than" 
    Public m_sMsg_The_City_Ledger_Account_a As String = "The City Ledger Account allows only Room & Tax postings. Do you wish to continue?" '"The City Ledger Account allows only Room & Tax 	postings. Do you wish to continue?" 
    ''' <summary>
    ''' This is the first half of a pair with m_sMsg_require_a_Supervisor. An amount belongs between
    ''' them, as in "Refunds over 500.00 require a Supervisor!".
    ''' </summary>
    Public m_sMsg_Refunds_over As String = "Refunds over" '"Devolución de más de" 
    Public m_sMsg_require_a_Supervisor As String = "require a Supervisor!" '"require a Supervisor!" 
    Public m_sMsg_Credit_Card_Settled_or_Au As String = "Credit Card Settled or Auth Record not found!" '"Credit Card Settled or Auth Record not found!" 
    Public m_sMsg_Invalid_Account_Code As String = "Invalid Account Code!" '"Invalid Account Code!" 
    Public m_sMsg_Cannot_modify_previous_da As String = "Cannot modify previous day's credit card transaction!" '"Cannot modify previous day's credit card transaction!" 
    Public m_sMsg_Cannot_Edit_Settled_Credi As String = "Cannot Edit Settled Credit or Debit Card Payments!"
    Public m_sMsg_Date_Time As String = "Date/Time" '"Date/Time" 
    Public m_sMsg_Posted As String = "Posted" '"Posted" 
    Public m_sMsg_Code As String = "Code" '"Code" 
    Public m_sMsg_Description As String = "Description" '"Description" 
    Public m_sMsg_Reference As String = "Reference" '"Reference" 
    Public m_sMsg_Amount As String = "Amount" '"Amount" 
    Public m_sMsg_Original As String = "Original" '"Original" 
    Public m_sMsg_Modified As String = "Modified" '"Modified" 
    Public m_sMsg_By As String = "By" '"By" 
    Public m_sMsg_From As String = "From" '"From" 
    Public m_sMsg_All As String = "All" '"All" 
    Public m_sMsg_Charges_Only As String = "Charges Only" '"Charges Only" 
    Public m_sMsg_Payments_Only As String = "Payments Only" '"Payments Only" 
    ''' <summary>
    ''' This holds the same text as m_sMsg_0x000509f4_Void. They are separate fields, so rewording
    ''' one leaves the other unchanged.
    ''' </summary>
    Public m_sMsg_Void As String = "Void" '"Void" 
    Public m_sMsg_Detail_Exists As String = "Detail Exists" '"Detail Exists" 
    Public m_sMsg_IN As String = "IN" '"IN" 
    Public m_sMsg_OUT As String = "OUT" '"OUT" 
    ''' <summary>
    ''' This holds the same text as m_sMsg_0xe479c4f4_Folio_Balance_must_be_0_before_. Changing one
    ''' does not change the other.
    ''' </summary>
    Public m_sMsg_Folio_Balance_must_be_0_b As String = "Folio Balance must be 0 before leaving this screen!" '"Folio Balance must be 0 before leaving this screen!" 
    Public m_sMsg_GTD As String = "GTD" '"GTD" 
    Public m_sMsg_CXL As String = "CXL" '"CXL" 
    Public m_sMsg_HLD As String = "HLD" '"HLD" 
    Public m_sMsg_0x0c643205_CREDIT_CARD As String = "CREDIT CARD"
    Public m_sMsg_0xb48144c3_CITY_LEDGER As String = "CITY LEDGER"
    Public m_sMsg_0x000509f4_Void As String = "Void"
    ''' <summary>
    ''' This is a fragment. A user name or similar is expected after it, and the text has no
    ''' trailing space.
    ''' </summary>
    Public m_sMsg_0x88a90af0_Reservation_is_currently_being_ As String = "Reservation is currently being updated by"
    Public m_sMsg_0xe479c4f4_Folio_Balance_must_be_0_before_ As String = "Folio Balance must be 0 before leaving this screen!"
    Public m_sMsg_0x6d4c9852_Cannot_leave_the_Description_bl As String = "Cannot leave the Description blank!"
    ''' <summary>
    ''' This is a fragment with no trailing space. The condition or value it refers to must be
    ''' appended.
    ''' </summary>
    Public m_sMsg_0x030bf024_Amount_cannot_be As String = "Amount cannot be"
    ''' <summary>
    ''' The limit of 2 decimal places is written into the text. A check that enforces a different
    ''' scale would leave this message wrong.
    ''' </summary>
    Public m_sMsg_0xf0cfe9dd_Amount_must_have_no_more_than_2 As String = "Amount must have no more than 2 decimal places!"
    ''' <summary>
    ''' This is a fragment. The amount by which the limit is exceeded goes after it.
    ''' </summary>
    Public m_sMsg_0xc6c1aec9_City_Ledger_Credit_Limit_exceed As String = "City Ledger Credit Limit exceeded by"
    ''' <summary>
    ''' This is a fragment. A limit amount follows, and the text has no trailing space.
    ''' </summary>
    Public m_sMsg_0xb8745e2a_Credit_card_charge_must_be_less As String = "Credit card charge must be less than"
    Public m_sMsg_0x676b3a65_Cannot_modify_System_Codes As String = "Cannot modify System Codes!"
    Public m_sMsg_0xf5108262_Please_enter_the_reason_for_the As String = "Please enter the reason for the adjustment"
    Public m_sMsg_0x141e81bf_Reason_for_Adjustment As String = "Reason for Adjustment"
    Public m_sMsg_0x038bffe0_Reason_for_Adjustment_Required As String = "Reason for Adjustment Required"
    Public m_sMsg_Folio_Has_Unapplied_Exemptions As String = "This Folio Has Unapplied Exemptions"
    ''' <summary>
    ''' The single quotes are part of the displayed text, not string delimiters.
    ''' </summary>
    Public m_sMsg_Invoice_requires_both_VAT_and_Tax_Numbers As String = "'Invoice' requires BOTH VAT and Tax Numbers"

    ''' <summary>
    ''' Managed components are released only when disposing is True. On the finalizer path, with
    ''' disposing False, they are left alone. MyBase.Dispose always runs last, so the base form is
    ''' torn down after its children.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when the designer created no non-visual components, so this
            ' guard keeps Dispose from failing on a bare form.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' With WithEvents, any Handles clause on these fields is attached when InitializeComponent
    ''' assigns the control. Assigning a different control to a field moves those handlers to the
    ''' new control.
    ''' </summary>
    Friend WithEvents grpCashDetail As System.Windows.Forms.GroupBox
    Friend WithEvents lblResStatus As System.Windows.Forms.Label
    Friend WithEvents txtRoomNum As System.Windows.Forms.TextBox
    Friend WithEvents txtFolioName As System.Windows.Forms.TextBox
    Friend WithEvents txtFolioBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents lblRoomNum As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Private dsTransLog As System.Data.DataSet
    Private dtFolio As System.Data.DataTable
    Private dtTransLog As System.Data.DataTable
    Private dtTransXfrd As System.Data.DataTable
    Private dtPostingCodes As System.Data.DataTable
    Private dtAcctCodes As System.Data.DataTable
    Private vwAcctCodes As System.Data.DataView
    Private vwPostCodes As System.Data.DataView
    Private dtSecEmployees As System.Data.DataTable
    Private dtXferRooms As System.Data.DataTable
    Private dtCCAuth As System.Data.DataTable
    ''' <summary>
    ''' All integer IDs here start at 0 rather than being left unset, so a 0 is what a read sees
    ''' before any folio or reservation is loaded.
    ''' </summary>
    Private mVintFolioID As Integer = 0
    Private blnLoadingForm As Boolean
    Private mintResID As Integer = 0
    Private mintFolioID As Integer = 0
    ''' <summary>
    ''' It is declared As Object and holds a boxed Integer 0 until assigned, so reads must convert
    ''' it before integer comparison or arithmetic.
    ''' </summary>
    Private mintSubFolioTypeID As Object = 0
    ''' <summary>
    ''' Same as above: it is an Object holding a boxed 0 until set.
    ''' </summary>
    Private mintPaymentMethodID As Object = 0
    ''' <summary>
    ''' The folio type defaults to 1, not 0, unlike the other IDs in this block.
    ''' </summary>
    Private mintFolioType As Integer = 1
    Private mintFolioCLID As Integer = 0
    Private mintCLID As Integer = 0
    ''' <summary>
    ''' This starts as True, so it holds until something clears it.
    ''' </summary>
    Private mblnBillAll As Boolean = True
    Private mdecCLCreditAvailable As Decimal = 0
    Private mintD1RepCat As Integer
    Private mblnDirty As Boolean = False
    Private mblnDirtyOverride As Boolean = False
    Private mblnDirtyDescription As Boolean = False
    Private mblnAddNew As Boolean = False
    Private mintCurrentAcctCodeID As Integer = 0
    Private mintCurrentRow As Integer = 0
    ''' <summary>
    ''' This list is created with the form, so it can be added to without a prior New.
    ''' </summary>
    Private marrPostingTypes As New System.Collections.ArrayList()
    Private marrSecEmployees As New System.Collections.ArrayList()
    ''' <summary>
    ''' Unlike the two lists above, this one starts as Nothing. Any read before it is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Private marrPaymentMethods As System.Collections.ArrayList
    ''' <summary>
    ''' This also starts as Nothing. It must be assigned before it is enumerated or counted.
    ''' </summary>
    Private marrCLAccounts As System.Collections.ArrayList
    Private mblnNoTab As Boolean = False
    Private mdecBeginBalance As Decimal
    Private mdecEndBalance As Decimal
    Private mintCurrentCCAuthID As Integer
    Private mintCreditCardTypeID As Integer
    Private mintAcctCodeID As Integer
    Private mintResStatus As Integer
    Private mstrMLTranID1 As String = ""
    Private mstrMLTranID2 As String = ""
    Private m_bRatePrivate_Reservation As Boolean
    ''' <summary>
    ''' This starts as False for each new form instance.
    ''' </summary>
    Private mblnSaving As Boolean = False
    Private mblnUserClicked As Boolean = False
    Private sQtyReference As String = ""
    Private isItalyLocal As Boolean
    Private isMexicoLocal As Boolean
    Private isDataExpress As Boolean
    Private isFolioStamped As Boolean
    Private isCCLicensed As Boolean
    Private touristTaxGenInfoRepo As BelroVan.Data.TouristTaxGeneralInfoRepository
    Private touristTaxGenInfo As BelroVan.[Shared].Contracts.TouristTaxGeneralInfo
    Private vatService As BelroVan.Business.VatExemptionValidationService
    Private vatResults As BelroVan.[Shared].Contracts.VatValidationResults
    Private roomMemberValidation As BelroVan.Business.RoomMemberValidation
    Private spesoRepo As BelroVan.[Shared].Contracts.ISpesometroRepository
    Private splitPaymentAcctCodeID As Integer
    Private mexService As BelroVan.[Shared].Contracts.Interfaces.IMexTaxService
    ''' <summary>
    ''' This initializer runs once per form instance, before the constructor body. A change to the
    ''' setting after the form opens is not seen until a new instance is created.
    ''' </summary>
    Private mbAllowPostPreCheckIn As Boolean = BelroVan.Business.Utility.IsAllowPostPreCheckIn()

    Public Event LoadMDIChild As LoadMDIChildEventHandler

    ''' <summary>
    ''' The order matters. InitializeComponent must build the controls before TranslateForm can walk
    ''' them, and OnFormNew runs last, so it sees the controls and their translated captions.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim translator As BelroVan.Business.Translate = New BelroVan.Business.Globals.Translate
        Dim frm As System.Windows.Forms.Form = Me
        translator.TranslateForm(frm)
        OnFormNew()
    End Sub
End Class
