' Holds the default texts a reservation form uses for captions, column headings and prompts, its
' per-form state fields, and its three constructors. The texts cover rates, reservations, company
' and travel-agent profiles, guest messages and tax exemption. Every constructor builds the
' designer controls, hands the form to a translation routine, and then copies three country and
' brand flags from global settings. Two overloads also take tax-exemption values, which they store
' in the form's tax fields before translation runs. The Option settings make string comparisons
' case-insensitive and allow implicit conversions, which the constructors rely on when they
' declare the translator.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports ElectronicLocks
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Metric
Imports BelroVan.Shared.Services

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are English defaults set by field initializers. Field initializers run before any
    ''' constructor body, so every text already exists when InitializeComponent and TranslateForm
    ''' are called.
    ''' </summary>
    Private m_sMsg_Num_of_Rms As String = "# of Rms"
    Private m_sMsg_Room_Type As String = "Room Type"
    Private m_sMsg_Available As String = "Available"
    Private m_sMsg_Rate As String = "Rate"
    Private m_sMsg_Wknd_Rate As String = "Wknd Rate"
    Private m_sMsg_Date As String = "Date"
    Private m_sMsg_Status As String = "Status"
    Private m_sMsg_Requested As String = "Requested"
    Private m_sMsg_Req_By As String = "Req By"
    Private m_sMsg_Filled As String = "Filled"
    Private m_sMsg_Fill_By As String = "Fill By"
    Private m_sMsg_Dep As String = "Dep"
    Private m_sMsg_Pending As String = "Pending"
    Private m_sMsg_Msg_Date As String = "Msg Date"
    Private m_sMsg_Message As String = "Message"
    Private m_sMsg_Taken_By As String = "Taken By"
    Private m_sMsg_Mark_As_Read As String = "Mark As Read"
    Private m_sMsg_Read_Date As String = "Read Date"
    Private m_sMsg_Read_By As String = "Read By"
    Private m_sMsg_Tier As String = "Tier"
    Private m_sMsg_Discount As String = "Discount"
    Private m_sMsg_Actual As String = "Actual"
    Private m_sMsg_Rate_is_Private As String = "Rate is Private"
    Private m_sMsg_OverRide As String = "OverRide"
    Private m_sMsg_Add_Pkg As String = "Add-Pkg"
    Private m_sMsg_SubTotal As String = "SubTotal"
    Private m_sMsg_Tax As String = "Tax"
    Private m_sMsg_Incdntl As String = "Incdntl"
    Private m_sMsg_FixedFee As String = "FixedFee"
    Private m_sMsg_Extra As String = "Extra"
    Private m_sMsg_Total As String = "Total"
    Private m_sMsg_OLD As String = "OLD"
    Private m_sMsg_NEW As String = "NEW"
    Private m_sMsg_RESERVATIONS As String = "RESERVATIONS"
    Private m_sMsg_CONF_Num As String = "CONF #"
    Private m_sMsg_FOLIO As String = "FOLIO"
    Private m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Private m_sMsg_GROUP_ID As String = "GROUP ID"
    Private m_sMsg_ARRIVAL As String = "ARRIVAL"
    Private m_sMsg_DEPARTURE As String = "DEPARTURE"
    Private m_sMsg_ROOM_Num As String = "ROOM #"
    Private m_sMsg_TYPE As String = "TYPE"
    Private m_sMsg_SEARCH_RESULTS As String = "SEARCH RESULTS"
    Private m_sMsg_CODE As String = "CODE"
    Private m_sMsg_COMPANY_NAME As String = "COMPANY NAME"
    Private m_sMsg_ADDRESS_LINE_1 As String = "ADDRESS LINE 1"
    Private m_sMsg_CITY As String = "CITY"
    Private m_sMsg_ST As String = "ST"
    Private m_sMsg_ZIP As String = "ZIP"
    Private m_sMsg_Company_Code_already_exis As String = "Company Code already exists!"
    Private m_sMsg_Do_you_wish_to_update_exi As String = "Do you wish to update existing record with new information?"
    Private m_sMsg_Duplicate_Company As String = "Duplicate Company"
    Private m_sMsg_Value_must_be_less_than As String = "Value must be less than $100,000"
    Private m_sMsg_Amount_must_not_be_greate As String = "Amount must not be greater than $ 99,999.999.99"
    Private m_sMsg_Amount_must_have_no_more As String = "Amount must have no more than 2 decimal places."
    Private m_sMsg_Add_Travel_Agent_Profile As String = "Add Travel Agent Profile "
    Private m_sMsg_IATA_Number_already_exist As String = "IATA Number already exists!"
    Private m_sMsg_Two_Way_interface_is_not As String = "Two Way interface is not active!"
    Private m_sMsg_Failed As String = "Failed!"
    Private m_sMsg_Invalid_Corp_ID_or_Compan As String = "Invalid Corp ID or Company Name!"
    Private m_sMsg_Lookup_Errors As String = "Lookup Errors"
    Private m_sMsg_Timeout_BW_did_not_respo As String = "Timeout ... BW did not respond!"
    Private m_sMsg_Click_OK_to_continue_or_C As String = "Click OK to continue or Cancel to return to reservation"
    Private m_sMsg_TimeOut_Error As String = "TimeOut Error"
    Private m_sMsg_Use_returned_rate_plan As String = "Use returned rate plan"
    Private m_sMsg_for_current_company_profi As String = "for current company profile and guest reservation?"
    Private m_sMsg_CRS_RatePlan As String = "CRS RatePlan"
    Private m_sMsg_does_not_exist_in_the_PMS As String = "does not exist in the PMS!"
    Private m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"
    Private m_sMsg_View_Company_Profile As String = "View Company Profile"
    Private m_sMsg_Add_Company_Profile As String = "Add Company Profile"
    ''' <summary>
    ''' The hex fragments are only part of each identifier and have no value at run time. The string
    ''' on the right is the only text the field holds.
    ''' </summary>
    Private m_sMsg_0x00456d3a_Special_Request As String = "Special Request"
    Private m_sMsg_Guest_Request As String = "Guest Request"
    Private m_sMsg_0xd1c78972_Pending_Messages As String = "Pending Messages"
    Private m_sMsg_0x19a8a83b_Reason_For_Stay_Comment As String = "Reason For Stay Comment"
    Private m_sMsg_0xa6b4e0a4_AGENCY_NAME As String = "AGENCY NAME"
    Private m_sMsg_0x47b845b9_COMPANY As String = "COMPANY"
    Private m_sMsg_0x26274355_Update_CRS As String = "Update CRS"
    Private m_sMsg_0xa42e3f52_Tax_Exempt As String = "Tax Exempt"
    Private m_sMsg_0x574b4002_Rate_Private As String = "Rate Private"
    Private m_sMsg_0x42273994_Rate_Details As String = "Rate Details"
    Private m_sMsg_0x04d40323_IATA_ As String = "IATA #"
    Private m_sMsg_0xbe4577f5_CL_ACCNT As String = "C/L ACCNT"
    Private m_sMsg_0x5bb00081_COMPANY_CODE As String = "COMPANY CODE"
    Private m_sMsg_0x04560c25_ACTIVE As String = "ACTIVE"
    Private m_sMsg_0xda560c21_INACTIVE As String = "INACTIVE"
    Private m_sMsg_0xe4f9901c_Please_enter_the_Exempt_Reason As String = "Please enter the Exempt Reason"
    Private m_sMsg_0x7ca297c0_Please_enter_Agency_Name As String = "Please enter Agency Name"
    Private m_sMsg_0x1045ba55_Please_enter_Address As String = "Please enter Address"
    Private m_sMsg_0x215e5bda_Please_enter_Telephone_Number As String = "Please enter Telephone Number"
    Private m_sMsg_0x7a66f930_Please_select_Travel_Agent_Type As String = "Please select Travel Agent Type"
    Private m_sMsg_0x7ad9c83e_Please_enter_valid_Commission_a As String = "Please enter valid Commission amount"
    Private m_sMsg_0x11120174_Please_enter_the_IATA_Number As String = "Please enter the IATA Number"
    ''' <summary>
    ''' This holds the same wording as m_sMsg_IATA_Number_already_exist. Editing one of the two does
    ''' not change the other.
    ''' </summary>
    Private m_sMsg_0x31c98d4a_IATA_Number_already_exists As String = "IATA Number already exists!"
    Private m_sMsg_0x21af81e1_Please_enter_the_Company_Code As String = "Please enter the Company Code"
    Private m_sMsg_0x21af5f71_Please_enter_the_Company_Name As String = "Please enter the Company Name"
    Private m_sMsg_0xb2114647_Read_Messages As String = "Read Messages"
    Private m_sMsg_0x051b6154_UNREAD As String = "UNREAD"
    Private m_sMsg_0x0b67d472_No_Corp_Profiles_were_found_wit As String = "No Corp Profiles were found with the search criteria you entered."
    Private m_sMsg_0x110f7570_Please_reenter As String = "Please re-enter!"
    Private m_sMsg_0x48045d00_Error_Code As String = "Error Code"
    Private m_sMsg_0x00053e65_Type As String = "Type"
    Private m_sMsg_0x00042e53_Disc As String = "Disc"
    Private m_sMsg_0x000047a4_Amt As String = "Amt"
    Private m_sMsg_0x00004384_End As String = "End"
    Private m_sMsg_0x00045631_Cap1 As String = "Cap1"
    Private m_sMsg_0x00045632_Cap2 As String = "Cap2"
    Private m_sMsg_0x00004961_LRA As String = "LRA"
    Private m_sMsg_Send_Special_Request_Filled_Response As String = "Would you like to notify the guest that their request has been filled?"
    ''' <summary>
    ''' These flags start as False and are overwritten in every constructor from global settings.
    ''' </summary>
    Private mItalyLocal As Boolean = False
    Private mMexicoLocal As Boolean = False
    Private mIsSureStay As Boolean = False
    ''' <summary>
    ''' This is the only field here declared Friend, so other code in the same assembly can read or
    ''' set it. The rest are Private.
    ''' </summary>
    Friend mintSourceID As Integer = 0
    Private mblnFromBW_WS As Boolean = False
    Private mbIsDirty As Boolean = False
    Private mintResID As Integer = 0
    Private mintEmpID As Integer = 0
    Private mintTravelAgentID As Integer = 0
    Private msRoomNo As String = ""
    Private mblnHistoryOld As Boolean = False
    Private m_iSelectedGuestIndex As Integer = 0
    ''' <summary>
    ''' These numeric defaults are set here, and none of the constructors in this class changes
    ''' them.
    ''' </summary>
    Private mintButtonOffset As Integer = 60
    Private mblnIsRatePrivate As Boolean = False
    Private mintMaxCodeLength As Integer = 20

    ''' <summary>
    ''' This parameterless overload takes no tax values, so the tax fields the other overloads fill
    ''' keep their type defaults.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Under Option Strict Off, the declared type and the created type need not match exactly.
        ' The instance is used for this one call and then dropped.
        Dim oTranslate As Business.Translate = New Business.Globals.Translate
        oTranslate.TranslateForm(Me)
        ' The flags are read after translation and kept as Boolean copies, so they reflect the
        ' global settings at the moment the form was built.
        mItalyLocal = Business.Globals.Country.IsItalyLocal
        mMexicoLocal = Business.Globals.Country.IsMexicoLocal
        mIsSureStay = Business.Globals.VM_TW.IsSureStay
    End Sub

    ''' <summary>
    ''' Overload resolution picks this constructor for calls such as New(1, 0, 0) or New(1, 0, 0,
    ''' "Reason"). The other tax overload needs five Integer arguments before its optional reason.
    ''' </summary>
    Public Sub New(ByVal intTaxStatus As Integer, ByVal intExemptFixedFee As Integer, ByVal intExemptFlatTax As Integer, Optional ByVal sExemptTaxReason As String = "", Optional ByVal sRatePlan As String = "")

        InitializeComponent()
        ' The three integers are stored in the form's tax fields in the order given: tax status,
        ' fixed-fee exemption, then flat-tax exemption.
        miTaxStatus = intTaxStatus
        miTaxStatus6 = intExemptFixedFee
        miTaxStatus7 = intExemptFlatTax
        m_sExemptTaxReason = sExemptTaxReason
        Dim oTranslate As Business.Translate = New Business.Globals.Translate
        oTranslate.TranslateForm(Me)
        ' With Option Compare Text this test is case-insensitive. In VB a Nothing string also
        ' equals "", so passing Nothing skips the caption change just as an omitted argument does.
        If sRatePlan <> "" Then
            ' The suffix is appended after TranslateForm, so it is added to whatever caption the
            ' group box holds after that call. For example, sRatePlan "BAR" turns a caption of
            ' "Tax" into "Tax for Rate Plan 'BAR'".
            grpTax.Text &= " for Rate Plan '" & sRatePlan & "'"
        End If
        mItalyLocal = Business.Globals.Country.IsItalyLocal
        mMexicoLocal = Business.Globals.Country.IsMexicoLocal
        mIsSureStay = Business.Globals.VM_TW.IsSureStay
    End Sub

    ''' <summary>
    ''' This overload adds sales and revenue tax-exempt codes but has no rate-plan parameter, so the
    ''' grpTax caption keeps the text it has after translation.
    ''' </summary>
    Public Sub New(ByVal intTaxStatus As Integer, ByVal intExemptFixedFee As Integer, ByVal intExemptFlatTax As Integer, ByVal SalesTaxExemptCode As Integer, ByVal RevTaxExemptCode As Integer, Optional ByVal sExemptTaxReason As String = "")

        InitializeComponent()
        miTaxStatus = intTaxStatus
        miTaxStatus6 = intExemptFixedFee
        miTaxStatus7 = intExemptFlatTax
        m_sExemptTaxReason = sExemptTaxReason
        ' Only this constructor sets the two exempt-code fields. The other overloads leave them at
        ' their defaults.
        mSalesTaxExemptCode = SalesTaxExemptCode
        mRevTaxExemptCode = RevTaxExemptCode
        Dim oTranslate As Business.Translate = New Business.Globals.Translate
        oTranslate.TranslateForm(Me)
        mItalyLocal = Business.Globals.Country.IsItalyLocal
        mMexicoLocal = Business.Globals.Country.IsMexicoLocal
        mIsSureStay = Business.Globals.VM_TW.IsSureStay
    End Sub
End Class
