' Holds the state for the credit card interface settings form. It declares user-facing message
' text about MerchantLink, Elavon, tokenization and reversing authorizations. It also declares the
' data sets, views, connection settings and flags that the class's members share. The constructor
' builds the designer controls. Every field has an initializer, so each one holds a defined value
' (an empty string, -1, or a new empty container) before any member runs.
Imports BelroVan.Shared.Services
Imports ElectronicLocks.Common
Imports ElectronicLocks.Common.Database
Imports ElectronicLocks.Common.MLPacket
Imports ElectronicLocks.Common.FDPacket
Imports System.IO.Ports
Imports System.Threading
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Enumerations

Partial Public Class frmSetIntAccCC

#Region "Declarations"

#Region "Message Strings"

    ''' <summary>
    ''' The message texts are kept as private instance fields rather than inline literals, so they
    ''' can be reassigned per form instance before being shown. The numbers inside the names are
    ''' part of the names only and are not read anywhere in this code.
    ''' </summary>
    Private m_sMsg_78_Then_click_on_the_Tokenize_button_to_fi As String = "Then click on the Tokenize button to finish the MerchantLink boarding process!"
    Private m_sMsg_80_Please_make_sure_MerchantLink_setup_inf As String = "Please make sure MerchantLink setup info has been saved and the client restarted"
    Private m_sMsg_72_All_Credit_Cards_must_be_Detokenized_be As String = "All Credit Cards must be Detokenized before switching from MerchantLink!"
    Private m_sMsg_12_Verification As String = "Verification"
    Private m_sMsg_9_Character As String = "Character"
    Private m_sMsg_8_Position As String = "Position"
    Private m_sMsg_5_Start As String = "Start"
    Private m_sMsg_3_End As String = "End"
    Private m_sMsg_3_Seq As String = "Seq"
    Private m_sMsg_4_Date As String = "Date"
    Private m_sMsg_4_Time As String = "Time"
    Private m_sMsg_6_Room_N As String = "Room #"
    Private m_sMsg_5_Money As String = "Money"
    Private m_sMsg_12_Service_Name As String = "Service Name"
    Private m_sMsg_11_Merchant_ID As String = "Merchant ID"
    Private m_sMsg_11_Terminal_ID As String = "Terminal ID"
    Private m_sMsg_3_UC_BIN As String = "BIN"
    Private m_sMsg_81_All_credit_cards_must_be_Detokenized_be As String = "All credit cards must be Detokenized before changing processor from MerchantLink!"
    Private m_sMsg_46_Modem_test_only_active_on_FDMS_or_Merch As String = "Modem test only active on FDMS or MerchantLink or Elavon"
    Private m_sMsg_15_Sending_Request As String = "Sending Request"
    Private m_sMsg_19_Invalid_card_number As String = "Invalid card number"
    Private m_sMsg_23_Reenter_the_card_number As String = "Reenter the card number"
    Private m_sMsg_72_Are_you_sure_you_wish_to_reverse_all_pe As String = "Are you sure you wish to reverse all pending Credit Card Authorizations?"
    Private m_sMsg_24_Reverse_All_Credit_Cards As String = "Reverse All Credit Cards"
    Private m_sMsg_22_Initializing_Interface As String = "Initializing Interface"
    Private m_sMsg_33_Retrieving_Pending_Authorizations As String = "Retrieving Pending Authorizations"
    Private m_sMsg_46_No_pending_Authorizations_need_to_be_re As String = "No pending Authorizations need to be released!"
    Private m_sMsg_31_Reversing_Pending_Authorization As String = "Reversing Pending Authorization"
    Private m_sMsg_29_Error_Processing_Reversal_for As String = "Error Processing Reversal for"
    Private m_sMsg_4_Data As String = "Data"
    Private m_sMsg_5_Error As String = "Error"
    Private m_sMsg_21_Ignore_Further_Errors As String = "Ignore Further Errors"
    Private m_sMsg_42_Finished_Reversing_Pending_Authorizatio As String = "Finished Reversing Pending Authorizations!"
    Private m_sMsg_89_Not_licensed_for_Credit_Card_Transactio As String = "Not licensed for Credit Card Transactions or Interface Offline! Please fix and try again!"
    Private m_sMsg_28_First_Stage_of_Verification As String = "First Stage of Verification."
    Private m_sMsg_12_Company_Code As String = "Company Code"
    Private m_sMsg_9_Site_Code As String = "Site Code"
    Private m_sMsg_29_Second_Stage_of_Verification As String = "Second Stage of Verification."
    Private m_sMsg_4_Save As String = "Save"
    Private m_sMsg_67_This_utility_can_only_be_run_from_the_V As String = "This utility can only be run from the BelroVan Server computer!"
    ''' <summary>
    ''' This text stops mid-sentence ("in order to") with no trailing space. Whatever shows it must
    ''' append the rest of the sentence and supply the spacing itself.
    ''' </summary>
    Private m_sMsg_54_All_users_must_be_logged_off_of_the_sys As String = "All users must be logged off of the system in order to"
    ''' <summary>
    ''' Two "Detokenize" texts exist: this one ends in "!" and the later one on the "Are you sure
    ''' you want to" line does not. Choose the one that fits the sentence it will sit in.
    ''' </summary>
    Private m_sMsg_11_Detokenize As String = "Detokenize!"
    Private m_sMsg_9_Tokenize As String = "Tokenize!"
    Private m_sMsg_69_Setup_info_for_MerchantLink_must_first_ As String = "Setup info for MerchantLink/Elavon must first be saved and client restarted!"
    Private m_sMsg_66_MerchantLink_interface_is_not_active_C As String = "MerchantLink interface is not active! Cannot process at this time!"
    ''' <summary>
    ''' These four fields are sentence pieces without surrounding spaces. For example, "Are you sure
    ''' you want to" + " " + "Tokenize" + " " + "all of the Credit Cards?" only reads correctly if
    ''' spaces are added between the pieces.
    ''' </summary>
    Private m_sMsg_24_Are_you_sure_you_want_to As String = "Are you sure you want to"
    Private m_sMsg_10_Detokenize As String = "Detokenize"
    Private m_sMsg_8_Tokenize As String = "Tokenize"
    Private m_sMsg_24_all_of_the_Credit_Cards As String = "all of the Credit Cards?"
    Private m_sMsg_19_Backing_up_database As String = "Backing up database"
    Private m_sMsg_12_Detokenizing As String = "Detokenizing"
    Private m_sMsg_10_Tokenizing As String = "Tokenizing"
    Private m_sMsg_12_Credit_Cards As String = "Credit Cards"
    Private m_sMsg_19_Error_removing_keys As String = "Error removing keys"
    Private m_sMsg_30_Process_finished_successfully As String = "Process finished successfully!"
    Private m_sMsg_37_Encryption_has_been_reset_to_default As String = "Encryption has been reset to default."
    ''' <summary>
    ''' This is the second half of a two-part message. It follows "Please remove the Data Encryption
    ''' Key from the", which comes next in the list, so order and spacing must be supplied when they
    ''' are joined.
    ''' </summary>
    Private m_sMsg_44_server_and_click_OK_to_restart_the_sy As String = "server and click 'OK' to restart the system!"
    Private m_sMsg_46_Please_remove_the_Data_Encryption_Key_f As String = "Please remove the Data Encryption Key from the"
    Private m_sMsg_5_CC_Ns As String = "CC #s"
    Private m_sMsg_15_SSL_Certificate As String = "SSL Certificate"
    Private m_sMsg_9_API_Token As String = "API Token"
    Private m_sMsg_13_Cert_Password As String = "Cert Password"
    Private m_sMsg_Unsettled_batches_must_first_be_settled As String = "Unsettled batches must first be settled!"
    Private m_sMsg_0x8c49b5cf_Failed_to_reencrypt_Drivers_Li As String = "Failed to re-encrypt Drivers License"
    Private m_sMsg_0x000040f1_DL1 As String = "DL1"
    Private m_sMsg_0x000040f2_DL2 As String = "DL2"
    Private m_sMsg_TL_LANE As String = "TL LANE"
    Private m_sMsg_ML_LANE As String = "ML LANE"
    ''' <summary>
    ''' The name says EL but the text is "LANE ID". The shown text is what a user sees.
    ''' </summary>
    Private m_sMsg_EL_LANE As String = "LANE ID"
    Private m_sMsg_MAC As String = "CLIENT MAC"
    Private m_sMsg_SIG As String = "SIG CAPTURE"
    Private m_sMsg_PINPAD As String = "PIN PAD"
    Private m_sMsg_ACTIVE As String = "ACTIVE"
    Private m_sMsg_ChainCode As String = "Chain Code"
    Private m_sMsg_Location As String = "Location"
    Private m_sMsg_IP_Address As String = "IP Address"
    Private m_sMsg_IP_Port As String = "IP Port"
    Private m_sMsg_Cannot_Detokenize_on_Elavon As String = "Cannot DETokenize on Elavon!"

#End Region

#Region "Class Declarations"

    'Monitor form
    Friend frmMon As New frmSetIntAccMon

    'System Error Log form
    Friend frmSysMonLog As New frmSysModLog

    'Data tables
    Private mdtSystem As New DataTable
    ''' <summary>
    ''' Each DataSet starts empty with no tables. Code indexing into one must load it first, or its
    ''' Tables collection will hold nothing.
    ''' </summary>
    Private mdsDeviceIPC As New DataSet
    Private mdsDevices As New DataSet
    Private mdsDevicePA As New DataSet
    Private mdsDevice_CC As New DataSet

    'Dataviews
    Private mDeviceIFView As New DataView
    ''' <summary>
    ''' A DataView built with the parameterless constructor has no Table. Filtering or reading rows
    ''' only works after a table is attached.
    ''' </summary>
    Private mDevicePCView As New DataView

    'Boolean variables
    Private bFormLoaded As Boolean = False

    'String variables
    Private msMerchantID As String = String.Empty
    ''' <summary>
    ''' Every setting string starts as String.Empty instead of Nothing. String calls such as Trim or
    ''' Length on it therefore work before any value is loaded.
    ''' </summary>
    Private msTerminalID As String = String.Empty
    Private msProcessor As String = String.Empty
    Private msCertPW As String = String.Empty
    Private msIPAddr1 As String = String.Empty
    Private msIPAddr2 As String = String.Empty
    Private msIPPort As String = String.Empty
    Private msIPPort2 As String = String.Empty
    Private msServiceName As String = String.Empty
    Private msPhoneNum1 As String = String.Empty
    Private msPhoneNum2 As String = String.Empty

#End Region

#Region "Variable Declarations"

    'MerchantLink/Elavon Login info
    Private mstrMLTranID1 As String = ""

    'Boolean variables
    Private mblnTokenized As Boolean = False
    ''' <summary>
    ''' mblnFinished starts True while mblnTokenized starts False. A fresh form therefore begins in
    ''' a finished, untokenized state until some member changes them.
    ''' </summary>
    Private mblnFinished As Boolean = True

    'Integer variables
    Private mintSelected As Integer = -1
    ''' <summary>
    ''' Both integers start at -1, which is below the first valid zero-based index of 0. A check for
    ''' &gt;= 0 tells a real selection or lane row apart from none.
    ''' </summary>
    Private mintCCLaneRow As Integer = -1

    ''' <summary>
    ''' The data-valid flag starts True, so the form counts as valid until something sets it False.
    ''' </summary>
    Private m_bDataValid As Boolean = True

#End Region

#End Region

#Region "Properties"

#End Region

#Region "Overrides/Overloads"

#End Region

#Region "Methods"

#Region "Form Methods"

    ''' <summary>
    ''' In Visual Basic, the field initializers above run before this body, so the monitor and log
    ''' forms and all containers already exist when InitializeComponent runs. InitializeComponent
    ''' must come first, before any code touches the form's controls, because the controls are
    ''' created there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#End Region

#Region "Control Events"


#End Region

#Region "Functions"

#End Region

#Region "Processing"

#End Region

#Region "Processing Procedure"

#End Region

#Region "Public Methods"

#End Region

End Class
