' Sets up an account entry form: a set of prompt and caption strings, flags for add mode and tax
' settings, and locale flags. The locale flags are computed once per form instance during field
' initialization, before the constructor body runs, so they stay fixed for the life of the form.
' The constructor builds the designer controls, records whether the form was opened for a direct
' add, and then calls DisplayItaly. Dispose releases the designer component container on explicit
' disposal and then passes control to the base form.
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Controllers
Imports BelroVan.Business.Models
Imports BelroVan.Business.Screens
Imports BelroVan.Business.Validators
Imports FluentValidation.Results
Imports BelroVan.Shared.Services

Partial Public Class frmAccCL_Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The prompt and caption texts are ordinary instance fields, not constants or ReadOnly, so
    ''' each form instance gets its own copy initialized to these values.
    ''' </summary>
    Private m_sMsg_0x3f2bcd65_Please_Enter_the_Account_Numbe As String = "Please, Enter the Account Number!"
    Private m_sMsg_0x3b3c556f_Account_Number_is_already_used As String = "Account Number is already used, Please try another!"
    Private m_sMsg_0x693ca41a_Please_Enter_the_Company_Name As String = "Please, Enter the Company Name!"
    Private m_sMsg_0x64eb3457_Please_Enter_the_Address_1 As String = "Please, Enter the Address 1!"
    Private m_sMsg_0x6fc81b91_Select_the_TERMS_Option As String = "Select the TERMS Option"
    Private m_sMsg_0x122cd9f7_Please_enter_a_Contact_Telephon As String = "Please enter a Contact Telephone Number!"
    Private m_sMsg_0x4431f081_Select_Allow_to_Bill_Option As String = "Select 'Allow to Bill' Option"
    Private m_sMsg_0x45e8092e_Select_the_RATE_OVERRIDE_Option As String = "Select the RATE OVERRIDE Option"
    Private m_sMsg_0x07b27e56_Must_enter_Override_Rate As String = "Must enter Override Rate!"
    Private m_sMsg_0x766518d8_Select_the_RATE_PRIVATE_Option As String = "Select the RATE PRIVATE Option"
    Private m_sMsg_0x00005f23_Yes As String = "Yes"
    Private m_sMsg_0x97c8023b_Select_the_STATUS_Option_in_Bil As String = "Select the STATUS Option in Billing Information "
    Private m_sMsg_0x04742e05_Active As String = "Active"
    Private m_sMsg_0x408f0515_Select_the_TERM_TYPE_Option As String = "Select the TERM TYPE Option"
    Private m_sMsg_0x4161159c_Please_Enter_the_Telephone_num As String = "Please, Enter the Telephone number"
    Private m_sMsg_0x2bf726a8_Must_enter_valid_Override_Rate As String = "Must enter valid Override Rate!"
    Private m_sMsg_0xa3464cd6_Select_One As String = "Select One"
    Private m_sMsg_0x0000048f_No As String = "No"
    Private m_sMsg_0xf8742e01_Inactive As String = "Inactive"
    Private m_sMsg_0xa1eb03ff_Cant_delete_Account_Detail_E As String = "Can't delete Account - Detail Exists!"
    Private m_sMsg_0x76e32576_The_Max_Discount_is_50 As String = "The Max Discount is 50%"
    Private m_sMsg_0xb973cd2f_Enter_again_the_Discount_Rate As String = "Enter again the Discount Rate"
    Private m_sMsg_0x6a4e1a17_The_Max_is_120_Days As String = "The Max is 120 Days"
    Private m_sMsg_0x28016006_Enter_again_the_Days As String = "Enter again the Days"
    Private m_sMsg_0xcdbb5703_WITHIN_DAYS As String = "WITHIN_DAYS"
    Private m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed As String = "Only NUMBERS are allowed"
    Private m_sMsg_0xa6767cc7_Enter_the_Numeric_value_for_Cou As String = "Enter the Numeric value for CountryCode"
    Private m_sMsg_0x7adaecf0_PHONECOUNTRYCODE As String = "PHONE-COUNTRYCODE"
    Private m_sMsg_0x62260b97_Enter_the_Numeric_value_for_Are As String = "Enter the Numeric value for AreaCode"
    Private m_sMsg_0x4359c17c_PHONEAREACODE As String = "PHONE-AREACODE"
    Private m_sMsg_0x88b269c2_Enter_the_Numeric_value_for_Pho As String = "Enter the Numeric value for Phone Ext"
    Private m_sMsg_0xcba74080_PHONE_EXT As String = "PHONE EXT"
    Private m_sMsg_0x9f60ac6c_only_NUMBERS_are_allowed As String = "only NUMBERS are allowed"
    Private m_sMsg_0xb356f98d_Enter_the_Numeric_value_for_Fax As String = "Enter the Numeric value for Fax-CountryCode"
    Private m_sMsg_0x77304354_COUNTRY_CODE_for_FAX As String = "COUNTRY CODE for FAX"
    Private m_sMsg_0x3687599f_Enter_the_Numeric_value_for_Fax As String = "Enter the Numeric value for Fax-AreaCode"
    Private m_sMsg_0x01b4390b_AREA_CODE_for_FAX As String = "AREA CODE for FAX"
    Private m_sMsg_0x200ba7df_Enter_the_Numeric_value_for_Fax As String = "Enter the Numeric value for Fax-Ext"
    Private m_sMsg_0x424a40d4_FAX_EXT As String = "FAX EXT"
    Private m_sMsg_0x12f65c5a_Invalid_Email_Address As String = "Invalid Email Address!"

    ''' <summary>
    ''' Starts False, so a newly created form is not in add-new mode until code assigns this flag.
    ''' </summary>
    Private mblnAddNew As Boolean = False
    ''' <summary>
    ''' All tax-related values start at 0 for every new form instance.
    ''' </summary>
    Private miTaxStatus As Integer = 0
    Private miExemptFixedFee As Integer = 0
    Private miExemptFlatTax As Integer = 0
    Private miRevTaxValue As Integer = 0
    Private mSalesTaxExemptCode As Integer = 0
    Private mRevTaxExemptCode As Integer = 0
    ''' <summary>
    ''' Holds the constructor's addDirect argument and is False until the constructor assigns it.
    ''' </summary>
    Private mblnDirectAdd As Boolean = False
    ''' <summary>
    ''' Runs during field initialization, after MyBase.New and before InitializeComponent, so it is
    ''' evaluated once per form.
    ''' </summary>
    Private isItalyLocal As Boolean = BelroVan.Business.Globals.Country.IsItalyLocal()
    Private isMexicoLocal As Boolean = BelroVan.Business.Globals.Country.IsMexicoLocal()
    ''' <summary>
    ''' Depends on declaration order, because VB runs field initializers top to bottom. Moving this
    ''' line above the two flags it reads would make it combine their default False values.
    ''' </summary>
    Private isItalyOrMexico As Boolean = isItalyLocal OrElse isMexicoLocal

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' addDirect defaults to False, so calling New() with no argument opens the form in its normal
    ''' mode.
    ''' </summary>
    Public Sub New(Optional addDirect As Boolean = False)
        MyBase.New()
        InitializeComponent()
        ' Assigned before DisplayItaly is called, so that call already sees the direct-add flag.
        mblnDirectAdd = addDirect
        ' Runs after InitializeComponent, so the designer controls already exist when it executes.
        DisplayItaly()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call. The finalizer path,
        ' where disposing is False, skips them.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Always runs, whichever branch was taken, so the base form still frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

End Class
