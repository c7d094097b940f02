' Declares the fields of a Windows Forms dialog for credit card work: the texts it can show to the
' user, the controls on the form, and the state of one credit card transaction. The message texts
' are public String fields, not constants, so code outside the form can read or reassign them.
' Controls are declared WithEvents, so handlers can attach to them with Handles clauses.
' Construction runs InitializeComponent and then MyOnNew, in that order, and Dispose releases the
' designer's component container before the base form is disposed.
Imports BelroVan.Business.CreditCard
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports BelroVan.Controls

Partial Public Class frmFroCC_EMV
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' The user-facing texts start here. Each is a public field holding its default English text,
	''' and it can be replaced at run time.
	''' </summary>
	Public m_sMsg_Credit_Card_Authorize As String = "Credit Card - Authorize"
    Public m_sMsg_Credit_Card_Check_In As String = "Credit Card - Check In"
	Public m_sMsg_Credit_Card_Deposit As String = "Credit Card - Deposit"
	Public m_sMsg_Credit_Card_Charge As String = "Credit Card - Charge"
	Public m_sMsg_Credit_Card_Save_Info As String = "Credit Card - Save Info"
	Public m_sMsg_Accept As String = "&Accept"
	Public m_sMsg_Credit_Card_Refund As String = "Credit Card - Refund"
	''' <summary>
	''' This field and the next one hold the same text, so the prompt reads the same for a new card
	''' and for any other card.
	''' </summary>
	Public m_sMsg_Please_Swipe_or_Enter_New_Card As String = "Enter/Leave Token or Clear and/or leave blank to obtain from Pin Pad..."
	Public m_sMsg_Please_Swipe_or_Enter_Card As String = "Enter/Leave Token or Clear and/or leave blank to obtain from Pin Pad..."
	Public m_sMsg_Processing_must_be_finished_bef As String = "Processing must be finished before Exiting!"
	Public m_sMsg_Interface_OffLine As String = "Interface OffLine!"
	Public m_sMsg_Input_Voice_Authorization_ As String = "Input Voice Authorization ..."
	Public m_sMsg_Name_on_Card_does_not_match_Gue As String = "Name on Card does not match Guest Name!"
	Public m_sMsg_Guest_does_not_exists As String = "Guest does not exists!"
	Public m_sMsg_Reversing_Previous_Authorizatio As String = "Reversing Previous Authorization ... "
	Public m_sMsg_NO_PLEASE_SWIPE_CARD As String = "NO - PLEASE SWIPE CARD!"
	Public m_sMsg_YES As String = "YES!"
	Public m_sMsg_Cannot_tokenize_while_Offline As String = "Cannot tokenize while Offline!"
	Public m_sMsg_Cannot_Increment_while_Offline As String = "Cannot Increment while Offline!"
	Public m_sMsg_Cannot_Reverse_while_Offline As String = "Cannot Reverse while Offline!"
	Public m_sMsg_Valid_Auth_Code_must_be_entered As String = "Valid Auth Code must be entered while Offline!"
	Public m_sMsg_Invalid_Credit_Card_Number As String = "Invalid Credit Card Number!"
	Public m_sMsg_Invalid_Credit_Card_Type As String = "Invalid Credit Card Type!"
	Public m_sMsg_Invalid_Expiration_Date As String = "Invalid Expiration Date!"
	''' <summary>
	''' This text and the next one cover a zero amount, one says it cannot be $0.00 and the other
	''' that it must be more than $0.00.
	''' </summary>
	Public m_sMsg_Amount_cannot_be_000 As String = "Amount cannot be $0.00!"
	Public m_sMsg_Amount_must_be_000 As String = "Amount must be > $0.00!"
	Public m_sMsg_This_credit_must_be_posted_by_a As String = "This credit must be posted by a supervisor!"
	Public m_sMsg_Cannot_Increment_a_posted_charg As String = "Cannot Increment a posted charge!"
	Public m_sMsg_Increment_amount_must_be_greate As String = "Increment amount must be greater than previously authorized amount!"
	Public m_sMsg_Guest_does_not_agree_with_Amoun As String = "Guest does not agree with Amount to be charged!"
	Public m_sMsg_Signature_Capture_was_Canceled As String = "Signature Capture was Canceled!"
	Public m_sMsg_Sending_Tokenize_Request As String = "Sending Tokenize Request..."
	Public m_sMsg_Must_enter_a_valid_Auth_Code_O As String = "Must enter a valid Auth Code! Or, click Cancel."
    Public m_sMsg_Credit_Card_Processing As String = "Credit Card Processing"
    Public m_sMsg_Credit_Card_Info_Saved As String = "Credit Card Info Saved!"
    Public m_sMsg_Authorization_Completed As String = "Authorization Completed!"
	Public m_sMsg_Credit_Card_Info_Tokenized_and_ As String = "Credit Card Info Tokenized and Saved!"
	Public m_sMsg_Authorization_Successful As String = "Authorization Successful!"
	Public m_sMsg_Partial_Approval_ As String = "*** Partial Approval! ***"
	''' <summary>
	''' This sentence ends with "of" and no amount, so the amount has to be added after it when the
	''' message is built.
	''' </summary>
	Public m_sMsg_We_were_only_able_to_obtain_a_p As String = "We were only able to obtain a partial authorization in the amount of"
	Public m_sMsg_If_you_would_like_to_use_this_a As String = "If you would like to use this amount, please repost with this amount!"
	Public m_sMsg_Card_has_been_charged As String = "Card has been charged!"
	Public m_sMsg_Card_has_been_credited As String = "Card has been credited!"
	Public m_sMsg_Declined As String = "Declined!"
	Public m_sMsg_Input_Voice_Authorization As String = "Input Voice Authorization..."
	Public m_sMsg_Card_Referred As String = "Card Referred!"
	Public m_sMsg_Authorization_Reversed As String = "Authorization Reversed!"
	Public m_sMsg_Host_Error As String = "Host Error"
	Public m_sMsg_Unknown As String = "Unknown"
	Public m_sMsg_Timeout_Error As String = "Timeout Error!"
	''' <summary>
	''' The trailing colon and space mean an error detail is meant to follow this prefix.
	''' </summary>
	Public m_sMsg_Unknown_Error As String = "Unknown Error: "
	Public m_sMsg_Must_Select_Lane As String = "Must Select Lane!"
	Public m_sMsg_Card_Authorized_MisMatch As String = "Card Authorized does not match desired Credit Card Type!"
    Public m_sMsg_Please_Remove_Card As String = "Please remove card!"
    Public m_sMsg_Invalid_Token_Number As String = "Invalid Token Number!"
    Public m_sMsg_Cannot_use_MagTek_Swiper As String = "Cannot use MagTek swiper with current CC Processor!"

    ''' <summary>
    ''' This is the container for designer-created components; Dispose releases it only when it is
    ''' not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblAuthCode As System.Windows.Forms.Label
    Friend WithEvents txtAuthCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnAuthorize As System.Windows.Forms.Button
    Friend WithEvents txtAuxData As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCCNum As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike most of the controls, which are Friend, txtExpDate and txtCCNum are Public, so code
    ''' outside the assembly can reach them too.
    ''' </summary>
    Public WithEvents txtExpDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAuthAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblExpSample As System.Windows.Forms.Label
    Friend WithEvents grpCCAuth As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCCInfo As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNameOnCard As System.Windows.Forms.TextBox
    Friend WithEvents btnAuthMode As System.Windows.Forms.Button
    ''' <summary>
    ''' A MaskedTextBox is used here, so the card number can be shown in one of the two mask formats
    ''' declared at the end of the fields.
    ''' </summary>
    Public WithEvents txtCCNum As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblLane As System.Windows.Forms.Label
    Friend WithEvents cboLane As System.Windows.Forms.ComboBox
    Friend WithEvents txtTrackOne As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackTwo As System.Windows.Forms.TextBox

    'Object Declarations									'Object
    Private mintResSubFolioID As Int32 = 0						'Reservation Sub Folio ID from Calling Form
    Private mintGroupSubFolioID As Int32 = 0					'Group Sub Folio ID from Calling Form
    Private mintPaymtMethodID As Int32 = 0						'Payment Method ID
    Private mintHouseAcctID As Int32 = 0						'House Account ID
    Private mintTicketID As Int32 = 0							'Ticket ID
    Private mintCashTransLogID As Int32 = 0						'Cash Transaction Log ID
    Private mdecChargeAmount As Decimal = 0.0					'Charge Amount


    Private mdtCCAuth As DataTable								'CC Auth DataTable
    Private mblnProcessed As Boolean = False					'Flag for Completed Status
    ''' <summary>
    ''' Defaults to Charge, so a form that never sets a mode runs as a charge.
    ''' </summary>
    Private mintAuthMode As CCAuthMode = CCAuthMode.Charge		'Charge, Credit, Authorize, reversal
    ''' <summary>
    ''' The form mode starts as CheckIn.
    ''' </summary>
    Private mintFormMode As CCFormMode = CCFormMode.CheckIn	    'CCForm Mode
    ''' <summary>
    ''' This field is an Integer, not a CCFormMode, and it starts at -1 rather than at an enum
    ''' member, so it stays apart from the current mode in mintFormMode.
    ''' </summary>
    Private mintOrigFormMode As Integer = -1					'Original Form Mode
    Private mdtCCAuthDtl As DataTable							'CC Auth Details DataTable
    Private mdrCCAuthDtl As DataRow								'CC Auth Details DataRow

    ''' <summary>
    ''' The original and current auth and response codes are kept in separate fields, so a new
    ''' result does not overwrite the values held before it.
    ''' </summary>
    Private mstrOrigAuthCode As String = ""						'Original Auth Code
	Private mstrOrigRespCode As String = ""						'Original Response Code
    Private mstrRespCode As String = ""							'Current Response Code
    Private mstrAuthCode As String = ""							'Current Auth Code
    Private mstrAuxData As String = ""							'Aux Data
    Private mstrMLTranID1 As String = ""
    Private mdecNetAuthAmount As Decimal = 0.0					'Net AuthAmount
    Private mdecNetChargeAmount As Decimal = 0.0				'Net Charge Amount

    ''' <summary>
    ''' These four fields have no initializer, so the IDs start at 0 and the enum fields start at
    ''' the member whose value is 0.
    ''' </summary>
    Private mintCCAuthID As Int32								'CC Auth ID
    Private mintCCAuthDtlID As Int32							'CC Auth Dtl ID
    Private mintCCAuthStatus As CCAuthStatus					'CC Auth Status ID
    Private mintCCTypeID As CCType								'CC Type ID
    Private mintCCPayTypeID As CCType = CCType.NotSet			'CC Paying Type ID, can be different than CC Type if using House CC to charge
    Private mintCCSigCaptureID As Int32							'Signature Capture ID
    Private mimgSignature As Image								'Signature Image
    Private mstrPrevCCResult As String = ""						'Previous CC Result
    ''' <summary>
    ''' The pre-auth method defaults to SwipeOnDotNet until it is set to something else.
    ''' </summary>
    Private mintPreAuthMethod As PreAuthMethod = _
							  PreAuthMethod.SwipeOnDotNet
    Private mblnAuthorizing As Boolean = False					'Flag for transaction in progress
    ''' <summary>
    ''' mblnOnLine starts as False, and it stays False until code sets it.
    ''' </summary>
    Private mblnOnLine As Boolean = False
    Private mblnCalculated As Boolean = False
    Private mblnOverride As Boolean = False						'Flag for Override


    Private mblnNoShow As Boolean = False						'Flag for Process No Show

    ''' <summary>
    ''' arrLane is not created here, so it is Nothing until it is assigned.
    ''' </summary>
    Private arrLane As ArrayList
    Private mintLaneID As Int32 = 0
    Private mstrInputMethod As String = ""

    ''' <summary>
    ''' Public, with a default of 7, so a caller can change this day count before using the form.
    ''' </summary>
    Public mintPreAuthDays As Integer = 7

    ''' <summary>
    ''' These public strings all start empty, so a caller can fill them in before the form is shown.
    ''' </summary>
    Public mstrCCNum As String = ""								'Credit Card Number from Reservation
    Public mstrEncryptedData As String = ""
    Public mstrPOSDataCode As String = ""
    Public mstrTrackData As String = ""
    Public mstrNameOnCard As String = ""
    ''' <summary>
    ''' The Amex mask groups 15 digits as 4-6-5, and the mask below groups 16 digits as 4-4-4-4.
    ''' With the dashes that makes 17 and 19 characters.
    ''' </summary>
    Private mstrCCMask_Amex As String = "####-######-#####"		'CC Formats for masking
    Private mstrCCMask_NAmx As String = "####-####-####-####"
    Private mdashChar As Integer = 12

    Public Sub New()
        InitializeComponent()
        ' MyOnNew runs only after InitializeComponent has returned.
        MyOnNew()
    End Sub

    ''' <summary>
    ''' The components container is released only when disposing is True, meaning an explicit
    ''' Dispose rather than finalization. MyBase.Dispose runs in either case, so the base form
    ''' always gets its own cleanup.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
