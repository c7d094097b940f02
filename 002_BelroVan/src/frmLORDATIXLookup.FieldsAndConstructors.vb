' Sets up a form for looking up and enrolling LORDATIX members. It declares the user-facing
' message texts, the ID lists for phone, email and address types, and the state flags. The
' parameterless constructor binds the country, promotion, partner, phone-type and address-type
' combo boxes to ComboArray lists and attaches Utility.ComboKeyDown to four of them. It then reads
' TwoWay.IsWSEnabled once. The overload taking a guest history ID runs that constructor first,
' then records the ID and marks the form for an immediate lookup.
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Partial Public Class frmLORDATIXLookup
#Region " Windows Form Designer generated code "
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays False unless the guest-history constructor is used, which is the only place in this
    ''' code that sets it to True.
    ''' </summary>
    Private immediateLordatixLookup As Boolean = False
    ''' <summary>
    ''' The value -1 is kept when the parameterless constructor is used; the overloaded constructor
    ''' replaces it with the caller's ID.
    ''' </summary>
    Private guestHistoryId As Integer = -1

    ''' <summary>
    ''' The messages are instance fields rather than constants, so each form instance holds its own
    ''' copy and code can reassign them. Each name pairs a token with an abbreviation of its text,
    ''' and only the string value is ever displayed.
    ''' </summary>
    Private m_sMsg_0x8ab9a126_LORDATIX_Lookup_Canceled_by_user As String = "LORDATIX Lookup Canceled by user!"
    Private m_sMsg_0x04b19270_LORDATIX_NUMBER As String = "LORDATIX NUMBER"
    Private m_sMsg_0x00050d02_TIER As String = "TIER"
    Private m_sMsg_0x46585a75_BALANCE As String = "BALANCE"
    Private m_sMsg_0x0050c085_TITLE As String = "TITLE"
    Private m_sMsg_0x7664a1b9_FIRST_NAME As String = "FIRST NAME"
    Private m_sMsg_0x049d0085_MIDDLE As String = "MIDDLE"
    Private m_sMsg_0x4664a5dd_LAST_NAME As String = "LAST NAME"
    Private m_sMsg_0x056122c8_SUFFIX As String = "SUFFIX"
    Private m_sMsg_0x01606174_ADDRESS_1 As String = "ADDRESS 1"
    Private m_sMsg_0x01606177_ADDRESS_2 As String = "ADDRESS 2"
    Private m_sMsg_0x00047c19_CITY As String = "CITY"
    Private m_sMsg_0x00000564_ST As String = "ST"
    Private m_sMsg_0x00005ec0_ZIP As String = "ZIP"
    Private m_sMsg_0x47a1b179_COUNTRY As String = "COUNTRY"
    Private m_sMsg_0x54cba731_PHONE_1 As String = "PHONE 1"
    Private m_sMsg_0x54cba732_PHONE_2 As String = "PHONE 2"
    Private m_sMsg_0x4195de31_EMAIL_1 As String = "EMAIL 1"
    Private m_sMsg_0x4195de32_EMAIL_2 As String = "EMAIL 2"
    Private m_sMsg_0x33cd4ab1_Invalid_LORDATIX_Number As String = "Invalid LORDATIX Number!"
    Private m_sMsg_0x12d65c5a_Invalid_EMail_Address As String = "Invalid EMail Address!"
    Private m_sMsg_0xdc4fb3ce_Last_Name_search_requires_a_min As String = "Last Name search requires a minimum of three characters!"
    Private m_sMsg_0xc5c074f1_City_search_requires_a_minimum_ As String = "City search requires a minimum of three characters!"
    Private m_sMsg_0x6b299437_Please_enter_search_criteria As String = "Please enter search criteria!"
    Private m_sMsg_0xd954de31_Two_Way_interface_is_not_active As String = "Two Way interface is not active!"
    Private m_sMsg_0x407fa361_Failed As String = "Failed!"
    Private m_sMsg_0x5cd13a26_Lookup_Warnings As String = "Lookup Warnings"
    Private m_sMsg_0x5278a61e_No_LORDATIX_profiles_were_found_with As String = "No LORDATIX profiles were found with the search criteria you entered."
    Private m_sMsg_0x110f7570_Please_reenter As String = "Please re-enter!"
    Private m_sMsg_0x48045d00_Error_Code As String = "Error Code"
    Private m_sMsg_0x00053e65_Type As String = "Type"
    Private m_sMsg_0xf2502713_A_critical_error_has_occured As String = "A critical error has occured."
    Private m_sMsg_0xe4e05ac0_Would_you_like_to_see_the_detai As String = "Would you like to see the details?"
    Private m_sMsg_0x246fd191_Lookup_Errors As String = "Lookup Errors"
    Private m_sMsg_0x13176f76_Timeout_BW_did_not_respond As String = "Timeout ... BW did not respond!"
    Private m_sMsg_0x7736612a_Click_OK_to_continue_or_Cancel_ As String = "Click OK to continue or Cancel to return to reservation"
    Private m_sMsg_0x2610af9a_TimeOut_Error As String = "TimeOut Error"
    Private m_sMsg_0xf8514f6d_Warning_Code As String = "Warning Code"
    ''' <summary>
    ''' This text is not a complete sentence; the field labels below it, and the quoted-field texts
    ''' ending in "for Business Address!" and "for Email Opt In!", read as its continuation.
    ''' </summary>
    Private m_sMsg_0xd2ef926a_LORDATIX_Enrollment_requires_valid As String = "LORDATIX Enrollment requires valid"
    Private m_sMsg_0xc931b200_Partner_account_number_is_not_ As String = "Partner account number: is not valid!"
    Private m_sMsg_0x0052e2a5_Title As String = "Title"
    Private m_sMsg_0x546483bb_First_Name As String = "First Name"
    Private m_sMsg_0x646487ff_Last_Name As String = "Last Name"
    Private m_sMsg_0x4535fda1_Company_Name_for_Business_Add As String = "'Company Name' for Business Address!"
    Private m_sMsg_0x47234243_Address As String = "Address"
    Private m_sMsg_0x00045e39_City As String = "City"
    Private m_sMsg_0x7496daba_Phone_Number As String = "Phone Number"
    Private m_sMsg_0x35b0011c_Country_Code As String = "Country Code"
    Private m_sMsg_0x62745c67_State_Code As String = "State Code"
    Private m_sMsg_0x27e40fa1_Postal_Code As String = "Postal Code"
    Private m_sMsg_0xd34a1d7c_EMail_for_Email_Opt_In As String = "'EMail' for Email Opt In!"
    Private m_sMsg_0x0041b7fc_EMail As String = "EMail"
    Private m_sMsg_0xdc5d7828_Guest_already_has_a_LORDATIX_Number As String = "Guest already has a LORDATIX Number!"
    Private m_sMsg_0x7c0e34d0_Successfully_enrolled As String = "Successfully enrolled"
    Private m_sMsg_0x0011e050_New_LORDATIX_Number As String = "New LORDATIX Number"
    Private m_sMsg_0x204a2513_Tier_Level As String = "Tier Level"
    Private m_sMsg_0x2a370dfc_DUPLICATE_MEMBER_FOUND_USE_LOO As String = "DUPLICATE MEMBER FOUND, USE LOOKUP FOR EXISTING LORDATIX GUEST!"
    Private m_sMsg_0xfc12be9d_Enroll_Unsuccessful As String = "Enroll Unsuccessful!"
    Private m_sMsg_0xcc5522a9_A_timeout_has_occurred_but_the_ As String = "A timeout has occurred but the enrollment has been sent to BW and may take a while to process."
    Private m_sMsg_0xda87f560_Please_wait_10_minutes_and_perf As String = "Please wait 10 minutes and perform a lookup before attempting enrollment again which could cause duplicates."
    Private m_sMsg_0xe9cbc6a2_There_were_errors_enrolling_mem As String = "There were errors enrolling member into 'Miles'"
    Private m_sMsg_0xad994289_therefore_they_have_been_enrol As String = "therefore, they have been enrolled in 'Points'!"
    Private m_sMsg_0xff036f8e_Error_obtaining_Security_Token As String = "Error obtaining Security Token"
    Private m_sMsg_0x3b0ecffc_Error_retrieving_promotions As String = "Error retrieving promotions"
    Private m_sMsg_0xdeb2b652_Could_not_obtain_Security_Token As String = "Could not obtain Security Token!"
    Private m_sMsg_0x00542625_State As String = "State"
    Private m_sMsg_0x305d615a_Click_again_to_Cancel As String = "Click again to Cancel!"
    Private m_sMsg_0x801dcc39_Please_enter_the_partner_accoun As String = "Please enter the partner account number."
    ''' <summary>
    ''' From here on the texts state partner account number rules, each prefixed with the partner
    ''' code as it stands, and some follow-on lines carry no prefix. For example, the AA entry
    ''' requires length 7, and the next two texts add the letter and seventh-character limits.
    ''' </summary>
    Private m_sMsg_0xf2a008ed_AA_Acct_Length_must_be_7 As String = "AA Acct #: Length must be 7"
    Private m_sMsg_0x7e2dc7f6_Letters_I_O_Q_Z_are_not_allo As String = "Letters I, O, Q, Z are not allowed"
    Private m_sMsg_0x2240ee0f_7th_character_must_be_numeric_a As String = "7th character must be numeric and an even number"
    Private m_sMsg_0xe8a4c4bb_AB_Acct_Must_be_numeric_len As String = "AB Acct #: Must be numeric, length 9"
    Private m_sMsg_0xe8a4c5b9_AC_Acct_Must_be_Numeric_Len As String = "AC Acct #: Must be Numeric. Length 9"
    Private m_sMsg_0x22d83467_First_digit_must_be_an_odd_numb As String = "First digit must be an odd number"
    Private m_sMsg_0x444b24e5_AK_Acct_Must_be_Numeric As String = "AK Acct #: Must be Numeric"
    Private m_sMsg_0x5c718017_Min_length_2_Max_length_12 As String = "Min length 2, Max length 12"
    Private m_sMsg_0x2a00828e_AM_Acct_Length_must_be_11 As String = "AM Acct #: Length must be 11"
    Private m_sMsg_0xf2a009c3_AS_Acct_Length_must_be_9 As String = "AS Acct #: Length must be 9"
    Private m_sMsg_0x3a3cc740_AW_Acct_Min_length_2_Max_le As String = "AW Acct #: Min length 2, Max length 11"
    Private m_sMsg_0x2a00958f_AZ_Acct_Length_must_be_10 As String = "AZ Acct #: Length must be 10"
    Private m_sMsg_0xf2a00a02_CO_Acct_Length_must_be_8 As String = "CO Acct #: Length must be 8"
    Private m_sMsg_0x0e5bec1e_Positions_3_through_8_must_be_n As String = "Positions 3 through 8 must be numeric"
    Private m_sMsg_0x644b24d4_CZ_Acct_Must_be_numeric As String = "CZ Acct #: Must be numeric"
    Private m_sMsg_0x95cd5cb8_Min_length_12_Max_length_16 As String = "Min length 12, Max length 16"
    Private m_sMsg_0x644b24bb_DE_Acct_Must_be_numeric As String = "DE Acct #: Must be numeric"
    Private m_sMsg_0xc4055646_Length_must_be_9_10_or_12 As String = "Length must be 9, 10 or 12"
    Private m_sMsg_0x644b249c_FB_Acct_Must_be_numeric As String = "FB Acct #: Must be numeric"
    Private m_sMsg_0x7e66d5ca_Length_must_be_12 As String = "Length must be 12"
    Private m_sMsg_0x644b247f_HA_Acct_Must_be_numeric As String = "HA Acct #: Must be numeric"
    Private m_sMsg_0x7e66d5c8_Length_must_be_10 As String = "Length must be 10"
    Private m_sMsg_0x9afac743_LA_Acct_Min_length_8_Max_le As String = "LA Acct #: Min length 8, Max length 12"
    Private m_sMsg_0xe076e619_All_characters_except_last_must As String = "All characters except last must be numeric"
    Private m_sMsg_0x644b2436_LH_Acct_Must_be_numeric As String = "LH Acct #: Must be numeric"
    Private m_sMsg_0x55efe548_Length_must_be_9_or_15 As String = "Length must be 9 or 15"
    Private m_sMsg_0x644b2405_OK_Acct_Must_be_numeric As String = "OK Acct #: Must be numeric"
    Private m_sMsg_0x8960c30e_Length_must_be_8_Min_value_100 As String = "Length must be 8. Min value 10000014"
    Private m_sMsg_0x644b25fc_PB_Acct_Must_be_numeric As String = "PB Acct #: Must be numeric"
    Private m_sMsg_0xca1665f3_Length_must_be_10_or_16 As String = "Length must be 10 or 16"
    Private m_sMsg_0x1fa71681_If_16_first_6_digits_must_be_3 As String = "If 16, first 6 digits must be 308342"
    Private m_sMsg_0x644b25c5_SK_Acct_Must_be_numeric As String = "SK Acct #: Must be numeric"
    Private m_sMsg_0x87e66d57_Length_must_be_9 As String = "Length must be 9"
    Private m_sMsg_0x644b25d9_SW_Acct_Must_be_numeric As String = "SW Acct #: Must be numeric"
    Private m_sMsg_0xb5cd5cba_Min_length_10_Max_length_14 As String = "Min length 10, Max length 14"
    Private m_sMsg_0x2b78c774_TC_Acct_Min_length_3_Max_le As String = "TC Acct #: Min length 3, Max length 25"
    Private m_sMsg_0xf376dfed_Only_chars_AZ_az_09 As String = "Only chars A-Z, a-z, 0-9"
    Private m_sMsg_0x644b259f_VA_Acct_Must_be_numeric As String = "VA Acct #: Must be numeric"
    Private m_sMsg_0x38495f4b_Min_length_11 As String = "Min length 11"
    Private m_sMsg_0x2458d87b_First_two_positions_must_be_00 As String = "First two positions must be '00'"
    Private m_sMsg_0x211897ef_AAACAA_Acct_Must_be_numeric As String = "AAA/CAA Acct #: Must be numeric"
    Private m_sMsg_0x7e66d5ce_Length_must_be_16 As String = "Length must be 16"
    Private m_sMsg_0xe6b9236a_First_three_positions_must_be_ As String = "First three positions must be '620'"
    Private m_sMsg_0x9ccd87d3_LORDATIX_Number_or_Tier_can_not_be_e As String = "LORDATIX Number or Tier can not be empty."
    Private m_sMsg_0xef495466_Do_you_want_to_print_this_membe As String = "Do you want to print this member's enrollment letter?"
    Private m_sMsg_0xc0b1d82d_Please_lookup_select_the_LORDATIX_ As String = "Please lookup & select the LORDATIX Member to print."
    Private m_sMsg_0x12f65c5a_Invalid_Email_Address As String = "Invalid Email Address!"
    ''' <summary>
    ''' These generic length labels carry no partner prefix and no number, unlike the fixed rule
    ''' texts above.
    ''' </summary>
    Private m_sMsg_Min_length As String = "Min length"
    Private m_sMsg_Max_length As String = "Max length"

    ''' <summary>
    ''' Starts True and is set False as the last steps of the parameterless constructor, so it is
    ''' True only while construction is still running.
    ''' </summary>
    Private mblnNew As Boolean = True
    ''' <summary>
    ''' The lists are created by field initializers, so they already exist when the constructor body
    ''' adds items to them. The WS lists hold the IDs for the other side and are kept apart from the
    ''' local ones because the numbers differ.
    ''' </summary>
    Private marrPhoneUseType As ArrayList = New ArrayList()
    Private marrPhoneUseTypeWS As ArrayList = New ArrayList()
    Private marrPhoneTechType As ArrayList = New ArrayList()
    Private marrAddressType As ArrayList = New ArrayList()
    Private marrEmailType As ArrayList = New ArrayList()
    Private marrEmailTypeWS As ArrayList = New ArrayList()
    ''' <summary>
    ''' Starts True, and nothing in this code changes it.
    ''' </summary>
    Private mblnInitialLoad As Boolean = True
    Private mblnLUCanceled As Boolean = False
    ''' <summary>
    ''' Held True from the start of the constructor body until its final step, which covers every
    ''' DataSource and SelectedIndex assignment below; if anything throws before the end, it stays
    ''' True.
    ''' </summary>
    Private mblnLoading As Boolean = True
    ''' <summary>
    ''' Cached once at construction, so a later change in TwoWay's state is not seen by this
    ''' instance.
    ''' </summary>
    Private mblnIsWSEnabled As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before the combo setup, because it creates the controls that
    ''' the following With blocks bind; without it those references would be Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mblnLoading = True

        ' Three separate lists are built from the same Country table so that no two combo boxes
        ' share one list. One list bound to two combos on a form would share a binding position,
        ' so picking a country in one would change the other. The third list is built here but not
        ' bound in this constructor.
        arrLookupCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        arrEnrollCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        arrEnrollCountryWS = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        arrLORDATIX_PromotionCode = Utility.BuildComboArray("LORDATIX_PromotionCode", "PromotionDescription", "PromotionID", "", "", "", "PromotionID", True)
        With cboLookupCountry
            ' The blank entry with ID 0 must be inserted before DataSource is set, since an
            ' ArrayList raises no change notification and the combo would not show a later insert.
            ' Choosing the blank line gives SelectedValue 0.
            arrLookupCountry.Insert(0, New ComboArray("", 0))
            .DataSource = arrLookupCountry
            ' These member names must match ComboArray's properties. New ComboArray("Home", 6)
            ' therefore displays "Home" and yields 6 as its value.
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler Me.cboLookupCountry.KeyDown, AddressOf Utility.ComboKeyDown
        With cboEnrollCountry
            arrEnrollCountry.Insert(0, New ComboArray("", 0))
            .DataSource = arrEnrollCountry
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler Me.cboEnrollCountry.KeyDown, AddressOf Utility.ComboKeyDown
        ' Unlike the country lists, the promotion list gets no blank entry, so binding it selects
        ' its first row by default when the list is not empty.
        With CboBWPromotionCode
            .DataSource = arrLORDATIX_PromotionCode
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler Me.CboBWPromotionCode.KeyDown, AddressOf Utility.ComboKeyDown

        ' Partners are also bound without a blank entry, so a partner is selected as soon as the
        ' list has any rows.
        arrPartners = Utility.BuildComboArray("LORDATIX_Partners", "Name", "ID", "", "", "", "", True)
        With cboPartners
            .DataSource = arrPartners
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler Me.cboPartners.KeyDown, AddressOf Utility.ComboKeyDown

        ' These IDs do not line up with the local use types: Home is 6 here but 1 locally, and
        ' Business is 7 versus 2. Fax (10) exists only here and Other (3) only locally, so a value
        ' from one list cannot be passed unchanged to the other side.
        marrPhoneUseTypeWS.Add(New ComboArray("Home", 6))  ' per BW, the ID for Home = 6
        marrPhoneUseTypeWS.Add(New ComboArray("Business", 7)) 'per BW, the ID for Business = 7
        marrPhoneUseTypeWS.Add(New ComboArray("Fax", 10)) ' per BW, the ID for Fax = 10
        ' per BW, Ints don't allow Mobile or Pager as Use types. 

        marrPhoneUseType.Add(New ComboArray("Home", 1))
        marrPhoneUseType.Add(New ComboArray("Business", 2))
        marrPhoneUseType.Add(New ComboArray("Other", 3))

        ' used by LORDATIX and by BW 
        ' (ID's per BW; consistent with SDK; they DO match
        ' ex:  ID for Voice = 1 (BW, LORDATIX), Fax = 3, Mobile = 5
        marrPhoneTechType.Add(New ComboArray("Voice", 1))
        marrPhoneTechType.Add(New ComboArray("Fax", 3))
        marrPhoneTechType.Add(New ComboArray("Mobile", 5)) 'not used for BW

        With cboEnroll_PhoneType
            .DataSource = marrPhoneTechType
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' SelectedIndex is set after DataSource so the list is already in place; index 0 makes
            ' Voice the default.
            .SelectedIndex = 0
        End With

        ' email types (Used by LORDATIX and BW; consistent with SDK; they DO match)
        marrEmailTypeWS.Add(New ComboArray("Home", 1))
        marrEmailTypeWS.Add(New ComboArray("Business", 2))
        marrEmailTypeWS.Add(New ComboArray("Other", 9))

        marrEmailType.Add(New ComboArray("Home", 1))
        marrEmailType.Add(New ComboArray("Business", 2))
        marrEmailType.Add(New ComboArray("Other", 4))

        ' address types (Used by LORDATIX and BW; consistent with SDK; they DO match)
        marrAddressType.Add(New ComboArray("Home", 1))
        marrAddressType.Add(New ComboArray("Business", 2))
        marrAddressType.Add(New ComboArray("Other", 3))

        With cboEnroll_AddressType
            .DataSource = marrAddressType
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' Index 0 makes Home the default address type.
            .SelectedIndex = 0
        End With


        mblnIsWSEnabled = TwoWay.IsWSEnabled()

        ' Both flags are cleared last so that they stay set through every binding above.
        mblnNew = False
        mblnLoading = False

    End Sub

    ''' <summary>
    ''' Me.New() runs first, so all combos are filled before the lookup flag and guest ID are set.
    ''' Any caller that passes a guest history ID gets immediateLordatixLookup = True.
    ''' </summary>
    Public Sub New(ByVal guestHistoryId As Integer)
        ' Visual Basic requires the call to another constructor to be the first statement, so all
        ' setup finishes before the two fields below are assigned.
        Me.New()
        Me.immediateLordatixLookup = True
        ' Me. is required because the parameter shadows the field; without it the parameter would
        ' be assigned to itself and the field would stay -1.
        Me.guestHistoryId = guestHistoryId
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on an explicit Dispose call, not during
        ' finalization; the base class is cleaned up in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Public WithEvents fields let Handles clauses bind to their events and let other code read or
    ''' fill the search boxes directly.
    ''' </summary>
    Public WithEvents txtLORDATIXNumber As System.Windows.Forms.TextBox
    Public WithEvents txtFirstName As System.Windows.Forms.TextBox
    Public WithEvents txtLastName As System.Windows.Forms.TextBox
    Public WithEvents txtCity As System.Windows.Forms.TextBox
    Public WithEvents txtZip As System.Windows.Forms.TextBox

    ' For Tier Level
    Public WithEvents txtLORDATIXTier As System.Windows.Forms.TextBox
#End Region

End Class
