' Declares the Windows Forms dialog for credit card work. It holds the controls for swiped and
' typed card data, expiry, amounts, authorization code and name on card, along with buttons to
' authorize, clear, modify, switch auth mode and show card info. Public string fields hold the
' captions and messages for card modes such as authorize, check in, deposit, charge, save info and
' refund, and for outcomes such as declines, partial approvals and offline errors. Private fields
' keep one session's working state: linked IDs, amounts, response and auth codes, authorization
' tables, signature capture and status flags. The constructor builds the controls and then calls
' MyOnNew, and Dispose releases the designer's component container.
Imports BelroVan.Business
Imports BelroVan.Business.CreditCard
Imports BelroVan.FormUtilities
Imports BelroVan.Shared

Partial Public Class frmFroCC
    Inherits Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, meaning Dispose was called
        ' explicitly. Finalizer-driven calls skip them and go straight to the base class.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers on this form attach to each control with Handles clauses.
    ''' Reassigning a field moves those handlers to the new control.
    ''' </summary>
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
    Friend WithEvents txtTrackOne As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Unlike its sibling controls, this field is Public, not Friend, so code outside this assembly
    ''' can also read or replace it.
    ''' </summary>
    Public WithEvents txtExpDate As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackTwo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAuthAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblExpSample As System.Windows.Forms.Label
    Friend WithEvents grpCCAuth As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSwiped As System.Windows.Forms.TextBox
    Friend WithEvents cmdCCInfo As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNameOnCard As System.Windows.Forms.TextBox
    Friend WithEvents btnAuthMode As System.Windows.Forms.Button
    Friend WithEvents txtBCCNum As TextBox

#Region "Member Variable Declarations"
	''' <summary>
	''' These message fields are Public and not ReadOnly, so any code holding the form can replace a
	''' text before it is displayed. Each default string is the text its field name ends with.
	''' </summary>
	Public m_sMsg_0x30ed4fe7_Credit_Card_Authorize As String = "Credit Card - Authorize"
	Public m_sMsg_0x1f15c4ec_Credit_Card_Check_In As String = "Credit Card - Check In"
	Public m_sMsg_0x263480e5_Credit_Card_Deposit As String = "Credit Card - Deposit"
	Public m_sMsg_0x121f4445_Credit_Card_Charge As String = "Credit Card - Charge"
	Public m_sMsg_0x7271f93e_Credit_Card_Save_Info As String = "Credit Card - Save Info"
	Public m_sMsg_0x22755274_Accept As String = "&Accept"
	Public m_sMsg_0x130233d4_Credit_Card_Refund As String = "Credit Card - Refund"
    Public m_sMsg_0x9257d1bf_Please_Swipe_or_Enter_New_Card As String = "Please Swipe or Enter New Card..."
	Public m_sMsg_0xb030bbfd_Please_Swipe_or_Enter_Card As String = "Please Swipe or Enter Card..."
	Public m_sMsg_0xb55fe97a_Processing_must_be_finished_bef As String = "Processing must be finished before Exiting!"
	Public m_sMsg_0xb26a89fc_Interface_OffLine As String = "Interface OffLine!"
	Public m_sMsg_0x5da4a268_Input_Voice_Authorization_ As String = "Input Voice Authorization ..."
	Public m_sMsg_0x0865ad9d_Name_on_Card_does_not_match_Gue As String = "Name on Card does not match Guest Name!"
	Public m_sMsg_0x4fcc0ff1_Guest_does_not_exists As String = "Guest does not exists!"
	''' <summary>
	''' The default text ends with a trailing space, so text appended to it stays separated.
	''' </summary>
	Public m_sMsg_0x78715438_Reversing_Previous_Authorizatio As String = "Reversing Previous Authorization ... "
	Public m_sMsg_0x19e2e515_NO_PLEASE_SWIPE_CARD As String = "NO - PLEASE SWIPE CARD!"
	Public m_sMsg_0x0005d011_YES As String = "YES!"
	Public m_sMsg_0x91deb26f_Cannot_tokenize_while_Offline As String = "Cannot tokenize while Offline!"
	Public m_sMsg_0x4a28b158_Cannot_Increment_while_Offline As String = "Cannot Increment while Offline!"
	Public m_sMsg_0x821378d8_Cannot_Reverse_while_Offline As String = "Cannot Reverse while Offline!"
	Public m_sMsg_0x90a28cd4_Valid_Auth_Code_must_be_entered As String = "Valid Auth Code must be entered while Offline!"
	Public m_sMsg_0x1da91f94_Invalid_Credit_Card_Number As String = "Invalid Credit Card Number!"
	Public m_sMsg_0x9507742c_Invalid_Credit_Card_Type As String = "Invalid Credit Card Type!"
	Public m_sMsg_0x4a2b8b3e_Invalid_Expiration_Date As String = "Invalid Expiration Date!"
	''' <summary>
	''' The two amount texts differ: this one rejects exactly zero, while the next one demands a
	''' value above zero.
	''' </summary>
	Public m_sMsg_0x62426c23_Amount_cannot_be_000 As String = "Amount cannot be $0.00!"
	Public m_sMsg_0x278c8e34_Amount_must_be_000 As String = "Amount must be > $0.00!"
	Public m_sMsg_0x7489090e_This_credit_must_be_posted_by_a As String = "This credit must be posted by a supervisor!"
	Public m_sMsg_0x6e3d5e9c_Cannot_Increment_a_posted_charg As String = "Cannot Increment a posted charge!"
	Public m_sMsg_0x3cdcef51_Increment_amount_must_be_greate As String = "Increment amount must be greater than previously authorized amount!"
	Public m_sMsg_0xb1697634_Guest_does_not_agree_with_Amoun As String = "Guest does not agree with Amount to be charged!"
	Public m_sMsg_0x2d962324_Signature_Capture_was_Canceled As String = "Signature Capture was Canceled!"
	Public m_sMsg_0x744d1e29_Sending_Tokenize_Request As String = "Sending Tokenize Request..."
	Public m_sMsg_0xc9c9bceb_Must_enter_a_valid_Auth_Code_O As String = "Must enter a valid Auth Code! Or, click Cancel."
    Public m_sMsg_0xd4040815_Credit_Card_Processing As String = "Credit Card Processing"
    Public m_sMsg_0xc7536285_Credit_Card_Info_Saved As String = "Credit Card Info Saved!"
    Public m_sMsg_0xa67563d0_Authorization_Completed As String = "Authorization Completed!"
    Public m_sMsg_0x0f5249ab_Credit_Card_Info_Tokenized_and_ As String = "Credit Card Info Tokenized and Saved!"
    Public m_sMsg_0x5f310954_Authorization_Successful As String = "Authorization Successful!"
	Public m_sMsg_0xf1f33ac5_Partial_Approval_ As String = "*** Partial Approval! ***"
	''' <summary>
	''' Neither partial-approval string contains the amount. This one ends with "of", so the
	''' approved figure has to be appended after it, and the next string follows as its own
	''' sentence.
	''' </summary>
	Public m_sMsg_0x53468365_We_were_only_able_to_obtain_a_p As String = "We were only able to obtain a partial authorization in the amount of"
	Public m_sMsg_0x2b9b2c40_If_you_would_like_to_use_this_a As String = "If you would like to use this amount, please repost with this amount!"
    Public m_sMsg_0x3b5666c9_Card_has_been_charged As String = "Card has been charged!"
    Public m_sMsg_0x100979e3_Card_has_been_credited As String = "Card has been credited!"
    Public m_sMsg_0x35af8323_Declined As String = "Declined!"
    Public m_sMsg_0x65da4424_Input_Voice_Authorization As String = "Input Voice Authorization..."
    Public m_sMsg_0x34730535_Card_Referred As String = "Card Referred!"
    Public m_sMsg_0xa028277b_Authorization_Reversed As String = "Authorization Reversed!"
    Public m_sMsg_0x4642506a_Host_Error As String = "Host Error"
	Public m_sMsg_0x538d881e_Unknown As String = "Unknown"
#End Region

#Region "Private Variable Declarations"
	''' <summary>
	''' All linked IDs start at zero until assigned.
	''' </summary>
	Private mintResSubFolioID As Integer = 0
	Private mintGroupSubFolioID As Int32 = 0
	Private mintPaymtMethodID As Int32 = 0
	Private mintHouseAcctID As Int32 = 0
	Private mintTicketID As Int32 = 0
    Private mintCashTransLogID As Integer = 0

	Private mdecChargeAmount As Decimal = 0

	''' <summary>
	''' The authorization tables and the detail row are Nothing until filled, so they need a Nothing
	''' check before use.
	''' </summary>
	Private mdtCCAuth As DataTable
	Private mblnProcessed As Boolean = False

	''' <summary>
	''' Defaults to Advice auth mode and Charge form mode when nothing else sets them.
	''' </summary>
	Private mintAuthMode As CCAuthMode = CCAuthMode.Advice
	Private mintFormMode As CCFormMode = CCFormMode.Charge

	Private mdtCCAuthDtl As DataTable
	Private mdrCCAuthDtl As DataRow

	''' <summary>
	''' The code and response strings start empty rather than Nothing, so comparisons and
	''' concatenation work before any response has been stored.
	''' </summary>
	Private mstrOrigAuthCode As String = ""
	Private mstrOrigRespCode As String = ""
	Private mstrRespCode As String = ""
	Private mstrAuthCode As String = ""
	Private mstrAuxData As String = ""

	Private mstrMLTranID1 As String = ""
	Private mstrMLTranID2 As String = ""

	''' <summary>
	''' The net amounts start at zero and are kept apart from mdecChargeAmount.
	''' </summary>
	Private mdecNetAuthAmount As Decimal = 0
	Private mdecNetChargeAmount As Decimal = 0

	''' <summary>
	''' These fields have no initializer, so Visual Basic gives them zero: the two IDs hold 0 and
	''' mintCCAuthStatus holds the enum's zero value.
	''' </summary>
	Private mintCCAuthID As Int32
	Private mintCCAuthDtlID As Int32

	Private mintCCAuthStatus As CCAuthStatus
	Private mintCCTypeID As CCType
	''' <summary>
	''' CCType is assigned the literal 0 here, which is the zero value of that enum.
	''' </summary>
	Private mintCCPayTypeID As CCType = 0

	Private mintCCSigCaptureID As Int32
	''' <summary>
	''' The signature image is Nothing until a capture supplies one.
	''' </summary>
	Private mimgSignature As Image
	Private mstrPrevCCResult As String = ""

	''' <summary>
	''' By default the pre-authorization is day-based. mintPreAuthDays supplies 7 days and the
	''' per-day add-on is zero.
	''' </summary>
	Private mintPreAuthMethod As PreAuthMethod = PreAuthMethod.Days
	Private mdecPerDayAddOn As Decimal = 0

	''' <summary>
	''' All these state flags start False.
	''' </summary>
	Private mblnAuthorizing As Boolean = False

	Private mblnOnLine As Boolean = False

	Private mblnCalculated As Boolean = False
	Private mblnOverride As Boolean = False
	Private mblnNoShow As Boolean = False

	Private mblnMoneris As Boolean = False

#End Region

    ''' <summary>
    ''' These three fields are Public, so callers can set the card number, encrypted data and
    ''' pre-auth day count directly on the form.
    ''' </summary>
    Public mintPreAuthDays As Int32 = 7
    Public mstrCCNum As String = ""
    Public mstrEncryptedData As String = ""
	''' <summary>
	''' The Amex mask groups 15 digits as 4-6-5. The other mask groups 16 digits as 4-4-4-4.
	''' </summary>
	Private mstrCCMask_Amex As String = "####-######-#####"
	Private mstrCCMask_NAmx As String = "####-####-####-####"
	Private mdashChar As Integer = 12

#Region "Form Event Handlers"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
		' MyOnNew runs only after InitializeComponent has created the controls, so any work it
		' does on them finds them in place.
		MyOnNew()
    End Sub

#End Region

End Class
