' Sets up the per-instance state of a partial Windows Forms form: the constructor builds the base
' Form, lets InitializeComponent create the designer controls, and then caches one Boolean from
' Business.TwoWay.GetWeekDays. The rest of the file declares fields that every partial part of
' frmFroRes shares. These are working flags, IDs, tax and exemption values, transaction strings,
' and a long run of fixed prompt, caption, fragment and column-header texts. VB runs each field
' initializer once per new form, right after MyBase.New and before InitializeComponent, so every
' instance starts from the same values. Option Compare Text applies to this file only, so its
' string comparisons, including the one in the constructor, are text-based rather than binary.
Option Compare Text
Option Explicit On

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

	
    ''' <summary>
    ''' The field initializers declared below execute between MyBase.New() and
    ''' InitializeComponent(). By the time the designer code and the flag assignment run, mbNewRes
    ''' is already True, arrYesNo already holds an empty list, and each message field already holds
    ''' its text.
    ''' </summary>
    Public Sub New()
        ' VB accepts a base-class constructor call only as the first statement of a constructor.
        ' Keeping it here also means the underlying Form exists before any designer control is
        ' created and added to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Assigned after InitializeComponent, so the controls already exist when the value is
        ' computed. GetWeekDays is read once per form, so a later change to that setting is not
        ' seen by a form that is already open. The result is True only when the returned text
        ' equals the seven-character string "1111111". A shorter or longer value gives False, and
        ' so does Nothing, which VB's = operator compares like an empty string.
        mblnNoWeekEnds = (Business.TwoWay.GetWeekDays = "1111111")
        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region


    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the Private declarations
    ''' around it. This one starts True, so a newly constructed form is in the new-record state
    ''' until other code in the class assigns False.
    ''' </summary>
    Dim mbNewRes As Boolean = True
    ''' <summary>
    ''' Starts as an empty string rather than Nothing. Len, concatenation, comparisons and .NET
    ''' instance methods such as Trim therefore work on it before any real value has been stored.
    ''' </summary>
    Dim strExpDate As String = ""
    ''' <summary>
    ''' An Integer initialized to 0 holds the same value it would have with no initializer at all.
    ''' The explicit 0 here and on the fields below changes nothing at run time.
    ''' </summary>
    Private miCLID As Integer = 0
    ''' <summary>
    ''' Starts at -1, a value that no zero-based position can take, unlike the 0 starting values of
    ''' the neighbouring Integer fields. A test for -1 therefore separates the untouched state from
    ''' a stored position 0.
    ''' </summary>
    Private miRoomTypeIndex As Integer = -1
    ''' <summary>
    ''' miTaxStatus and miRevTaxValue both start at 0 for each new form. No statement in this file
    ''' changes either of them after construction.
    ''' </summary>
    Private miTaxStatus As Integer = 0
    Private miRevTaxValue As Integer = 0
    ''' <summary>
    ''' Still False while InitializeComponent runs inside the constructor, because no statement in
    ''' this file sets it. An event handler raised during designer setup that reads this field will
    ''' see False.
    ''' </summary>
    Dim bLoaded As Boolean = False
    Private mbGuestIDLoad As Boolean = False
    ''' <summary>
    ''' Declared with Dim, so it is Private. Like bLoaded, it starts False for every constructed
    ''' form and is not changed anywhere in this file.
    ''' </summary>
    Dim bIsDirty As Boolean = False
    Private bArrivalChanged As Boolean = False
    ''' <summary>
    ''' Of the Boolean fields declared in this file, only this one and mbNewRes start True. Every
    ''' other Boolean here starts False.
    ''' </summary>
    Dim bNewGuest As Boolean = True
    Private bDuplicateRes As Boolean = False
    ''' <summary>
    ''' Public and without an initializer, so each of these three IDs starts at 0. Code outside
    ''' frmFroRes can read or set them through a reference to the form, not only the class's own
    ''' partial parts.
    ''' </summary>
    Public GlblAddressID As Integer
    Public GlblPhoneID As Integer
    Public GlblFaxID As Integer
    Private mblnHistoryOld As Boolean = False
    ''' <summary>
    ''' The New in the declaration builds one list per form, so the field is not Nothing once
    ''' construction finishes and two open forms never share it. ArrayList stores entries as Object,
    ''' so items read back need a cast or late-bound use, and it accepts entries of mixed types.
    ''' </summary>
    Private arrYesNo As New ArrayList
    Private mblArrival_Switch As Boolean = False
    ''' <summary>
    ''' Starts at 4 rather than 0. The value is fixed here, and nothing in this file changes it.
    ''' </summary>
    Private miColBegin As Integer = 4

    ''' <summary>
    ''' Empty string rather than Nothing, like the other String fields that have an initializer
    ''' here. Calling String instance methods on it before a value is stored therefore does not
    ''' raise a null reference error.
    ''' </summary>
    Private mstrCCNum As String = ""
    Private mstrFranchiseMemberID As String = ""

    ''' <summary>
    ''' The three exemption fields start at 0, 0 and an empty string on every new form. They are
    ''' Private, so only code in frmFroRes's own parts can change them.
    ''' </summary>
    Private miExemptFixedFee As Integer = 0
    Private miExemptFlatTax As Integer = 0
    Private msExemptTaxReason As String = ""
    Private miMultiResCreated As Integer = 0

    'Company & City Ledger Rate Override vars
    Private mintCompanyAppliedID As Integer = 0
    ''' <summary>
    ''' Both override IDs, this one and the company one above it, begin at 0 for each form. A new
    ''' form carries no company or city ledger ID in these fields until one is assigned.
    ''' </summary>
    Private mintCityLedgerAppliedID As Integer = 0

    'Swipe Tracking Variables
    Dim mblnStartTrack1 As Boolean = False

    ''' <summary>
    ''' Public, so code outside the class can read or set both transaction strings. Each starts as
    ''' an empty string rather than Nothing.
    ''' </summary>
    Public mstrMLTranID1 As String = ""
    Public mstrMLTranID2 As String = ""
    ''' <summary>
    ''' Declared with Dim and therefore Private. It starts False on every form, like the other
    ''' Boolean fields except mbNewRes and bNewGuest.
    ''' </summary>
    Dim isItalyLocal As Boolean = False

    ''' <summary>
    ''' The m_sMsg_ fields from here on hold fixed display texts as instance fields, so every open
    ''' form has its own set. They are neither Const nor ReadOnly, so any part of the class can
    ''' reassign one, and that changes the text only for that form instance.
    ''' </summary>
    Private m_sMsg_LORDATIX_Tier As String = "LORDATIX/Tier"
    Private m_sMsg_Would_you_like_to_receive_email_offers_from_Best_Western As String = "Would you like to receive email offers from Best Western?"
    Private m_sMsg_Would_you_like_to_receive_email_offers_and_marketing_materials_from_Best_Western_partners As String = "Would you like to receive email offers and marketing materials from Best Western partners?"
    Private m_sMsg_Loyalty_Club_ID As String = "Loyalty Club ID"


    ''' <summary>
    ''' A text and caption pair: the first field is a full sentence ending with a period, and the
    ''' second is a short title-length string.
    ''' </summary>
    Private m_sMsg_Please_Enter_Guest_Info_first_in_order_to_get_daily_rates As String = "Please Enter Guest Info first in order to get daily rates."
    Private m_sMsg_Missing_Guest_Info As String = "Missing Guest Info"
    Private m_sMsg_Cannot_change_Guest_History_information_Folio_Type_is_Incidental As String = "Cannot change Guest History information. Folio Type is Incidental!"
    Private m_sMsg_Cannot_change_Guest_History_information_Folio_Type_is_Name_Only_Please_change_in_Folio_Name_field As String = "Cannot change Guest History information. Folio Type is Name Only. Please change in Folio Name field!"
    ''' <summary>
    ''' Ends with a literal opening brace, and the next field starts with the matching closing
    ''' brace. A guest name placed between the two therefore appears inside braces. The braces hold
    ''' no index, so they are plain characters rather than String.Format placeholders.
    ''' </summary>
    Private m_sMsg_Do_you_want_to_change_the_Guest_Name_ As String = "Do you want to change the Guest Name {"
    Private m_sMsg_on_the_current_Guest_History_record As String = "} on the current Guest History record?"


    ''' <summary>
    ''' Two unrelated texts: one is a complete request ending with an exclamation mark, and the
    ''' other is a short status line without closing punctuation.
    ''' </summary>
    Private m_sMsg_Please_select_another_discount_code As String = "Please select another discount code!"
    Private m_sMsg_Currently_Processing_Reservation As String = "Currently Processing Reservation"


    '**************************************************************************
    Private m_sMsg_Can_not_change_the_arrival_date_on_a_checkedin_status As String = "Can not change the arrival date on a checked-in status."
    ''' <summary>
    ''' The date-validation texts for arrival and departure follow. Several of them are sentence
    ''' fragments, so the spaces at their ends are part of any output built by joining them.
    ''' </summary>
    Private m_sMsg_Invalid_Arrival_Date As String = "Invalid Arrival Date!"
    Private m_sMsg_Arrival_Date_can_not_be_less_than_Today As String = "Arrival Date can not be less than Today."
    Private m_sMsg_Cannot_make_Arrival_Date_less_than_Group_Arrival_Date As String = "Cannot make Arrival Date less than Group Arrival Date"
    Private m_sMsg_No_Group_Allocation_Detail_for_this_RoomType_and_Date_Range As String = "No Group Allocation Detail for this RoomType and Date Range!"
    ''' <summary>
    ''' Has no trailing space, and the next field starts with a capital letter and no leading space.
    ''' Any number placed between them needs its own separators, for example "Stay cannot be longer
    ''' than" &amp; " 30 " &amp; "Days when Two Way interface is active!".
    ''' </summary>
    Private m_sMsg_Stay_cannot_be_longer_than As String = "Stay cannot be longer than"
    Private m_sMsg_Days_when_Two_Way_interface_is_active As String = "Days when Two Way interface is active!"
    ''' <summary>
    ''' Same text as m_sMsg_0x4e2d993f_Payment_has_already_been_paid_t further down. The two are
    ''' separate fields, so editing one leaves the other unchanged.
    ''' </summary>
    Private m_sMsg_Payment_has_already_been_paid_to_hotel_You_may_need_to_collect_additional_funds_or_wish_to_refund_an_adjustment_might_also_be_necessary_Do_you_wish_to_modify_this_stay As String = "Payment has already been paid to hotel. You may need to collect additional funds or wish to refund an adjustment might also be necessary. Do you wish to modify this stay?"
    Private m_sMsg_Setting_back_to_original_the_arrival_date As String = "Setting back to original the arrival date."
    Private m_sMsg_Invalid_Departure_Date As String = "Invalid Departure Date!"
    Private m_sMsg_Departure_Date_must_be_greater_than_or_equal_to_Today As String = "Departure Date must be greater than or equal to Today."
    Private m_sMsg_Departure_Date_must_be_greater_than_the_Arrival_Date As String = "Departure Date must be greater than the Arrival Date."
    Private m_sMsg_Cannot_make_Departure_Date_greater_than_Group_Departure_Date As String = "Cannot make Departure Date greater than Group Departure Date"
    ''' <summary>
    ''' Ends with the word "a" followed by a space, and the next field completes the sentence.
    ''' Joining the two directly therefore reads as one sentence without adding anything between
    ''' them.
    ''' </summary>
    Private m_sMsg_Change_is_not_allowed_The_Two_Way_interface_is_active_and_a As String = "Change is not allowed! The Two Way interface is active and a "
    Private m_sMsg_Central_Res_Confirmation_has_been_assigned As String = "Central Res Confirmation # has been assigned."
    ''' <summary>
    ''' Ends with a space, while m_sMsg_days_out starts without one. Any text put between them needs
    ''' a trailing space of its own, as in "beyond " &amp; "90 " &amp; "days out!".
    ''' </summary>
    Private m_sMsg_Stay_cannot_be_extended_beyond As String = "Stay cannot be extended beyond "
    Private m_sMsg_days_out As String = "days out!"
    Private m_sMsg_Please_cancel_and_create_a_new_reservation_or_perform_change_when_allowed As String = "Please cancel and create a new reservation or perform change when allowed!"
    Private m_sMsg_Setting_back_to_original_the_departure_date As String = "Setting back to original the departure date."
    Private m_sMsg_Arrival_Date_must_be_less_than_the_Departure_Date As String = "Arrival Date must be less than the Departure Date"
    ''' <summary>
    ''' Neither this field nor m_sMsg_nights_was_quoted carries a space at its ends. A night count
    ''' placed between them needs spaces on both sides: "Minimum Nights of" &amp; " 3 " &amp;
    ''' "nights was quoted" gives "Minimum Nights of 3 nights was quoted".
    ''' </summary>
    Private m_sMsg_Minimum_Nights_of As String = "Minimum Nights of"
    Private m_sMsg_nights_was_quoted As String = "nights was quoted"
    Private m_sMsg_Minimum_Night_Stay_Applies As String = "Minimum Night Stay Applies"
    ''' <summary>
    ''' Two yes-or-no questions, one for a city ledger account and one for a company, with
    ''' m_sMsg_OverRide_Rates between them as a caption-length text. Each question ends with its own
    ''' question mark.
    ''' </summary>
    Private m_sMsg_Special_rates_exist_for_this_City_Ledger_Account_Do_you_wish_to_apply_them As String = "Special rates exist for this City Ledger Account. Do you wish to apply them?"
    Private m_sMsg_OverRide_Rates As String = "OverRide Rates"
    Private m_sMsg_Special_rates_exist_for_this_Company_Do_you_wish_to_apply_them As String = "Special rates exist for this Company. Do you wish to apply them?"
    Private m_sMsg_Dont_forget_to_post_additional_nights_payment_on_their_folio_in_cashiering As String = "Don't forget to post additional nights' payment on their folio in cashiering."
    Private m_sMsg_Post_Payment_Reminder As String = "Post Payment Reminder"
    ''' <summary>
    ''' Declared without an As clause, so this field and every later one written the same way has
    ''' type Object holding a String; Option Infer does not apply to fields. Such declarations
    ''' compile only while Option Strict is off for the file.
    ''' </summary>
    Private m_sMsg_There_are_no_more = "There are no more"
    Private m_sMsg_left_in_inventory = "left in inventory!"

    ''' <summary>
    ''' Has no trailing space, unlike m_sMsg_There_is_a_Stay_Through_Requirement_of two lines below.
    ''' A value appended after this one needs its own leading space.
    ''' </summary>
    Private m_sMsg_There_is_a_Minimum_Night_Stay_Requirement_of As String = "There is a Minimum Night Stay Requirement of"
    ''' <summary>
    ''' VB identifiers are not case-sensitive, so code can write this name as
    ''' m_sMsg_This_arrival_date_is_Closed_to_Arrival and still reach this field.
    ''' </summary>
    Private m_smsg_This_arrival_date_is_Closed_to_Arrival As String = "This arrival date is Closed to Arrival!"
    Private m_sMsg_There_is_a_Stay_Through_Requirement_of As String = "There is a Stay Through Requirement of "

    ''' <summary>
    ''' Caption and fragment pair. The second field starts in lower case and ends the sentence with
    ''' an exclamation mark, so it reads as the tail of a longer line.
    ''' </summary>
    Private m_sMsg_Status_Restriction As String = "Status Restriction"
    Private m_sMsg_for_these_dates As String = "for these dates!"
    ''' <summary>
    ''' This field and the next are Object fields with near-identical captions, differing only in
    ''' Min versus Minimum. They are separate, so changing one does not affect the other.
    ''' </summary>
    Private m_sMsg_Min_Night_Stay_Required = "Min Night Stay Required"
    Private m_sMsg_Minimum_Night_Stay_Required = "Minimum Night Stay Required"
    ''' <summary>
    ''' The password request has no closing punctuation, while both invalid-password texts in this
    ''' file, here and m_sMsg_Invalid_override_Password, differ in wording and punctuation.
    ''' </summary>
    Private m_sMsg_Please_enter_the_Password_to_override_the_requirement = "Please enter the Password to override the requirement"
    Private m_sMsg_Invalid_Password = "Invalid Password"
    ''' <summary>
    ''' Availability and rate texts, each a complete line ending with an exclamation mark or period,
    ''' followed by the short captions m_sMsg_Room_Type_OverBook and m_sMsg_Rate_Plan_Closed.
    ''' </summary>
    Private m_sMsg_Room_Type_has_been_Overbooked_at_least_one_night = "Room Type has been Overbooked at least one night!"
    Private m_sMsg_Invalid_Arrival_Departure_Dates_and_or_RoomType = "Invalid Arrival/Departure Dates and/or RoomType!"
    Private m_sMsg_Room_Type_Oversold_for_this_period = "Room Type Oversold for this period!"
    Private m_sMsg_Room_Already_Blocked_for_Another_Reservation = "Room Already Blocked for Another Reservation!"
    Private m_sMsg_Invalid_Dates = "Invalid Dates!"
    Private m_sMsg_Rate_Plan_has_been_closed_at_least_one_night = "Rate Plan has been closed at least one night!"
    Private m_sMsg_Room_Type_OverBook = "Room Type OverBook"
    Private m_sMsg_Rate_Plan_Closed = "Rate Plan Closed"
    Private m_sMsg_Invalid_override_Password = "Invalid override Password!"
    Private m_sMsg_Rate_not_setup_for_this_period = "Rate not setup for this period."
    ''' <summary>
    ''' Required-entry prompts for address, city, state, zip and telephone. None of them ends with
    ''' punctuation.
    ''' </summary>
    Private m_sMsg_Please_enter_Address = "Please enter Address"
    Private m_sMsg_Please_enter_City = "Please enter City"
    Private m_sMsg_Please_enter_State = "Please enter State"
    Private m_sMsg_Please_enter_Zip = "Please enter Zip"
    Private m_sMsg_Please_enter_Telephone_Number = "Please enter Telephone Number"
    ''' <summary>
    ''' Same text as m_sMsg_32_Please_select_the_Market_Segment. The two prompts after it match
    ''' m_sMsg_33_Please_select_the_Referral_Method and m_sMsg_32_Please_enter_the_Reason_for_Stay,
    ''' and each of these is a separate field.
    ''' </summary>
    Private m_sMsg_Please_select_the_Market_Segment = "Please select the Market Segment"
    Private m_sMsg_Please_select_the_Referral_Method = "Please select the Referral Method"
    Private m_sMsg_Please_enter_the_Reason_for_Stay = "Please enter the Reason for Stay"
    ''' <summary>
    ''' Has no trailing space, while the next field begins with one and holds two spaces before
    ''' Continue. "You have only " &amp; 2 &amp; m_sMsg_rooms_available_Continue gives "You have
    ''' only 2 rooms available.  Continue?".
    ''' </summary>
    Private m_sMsg_You_have_only = "You have only"
    Private m_sMsg_rooms_available_Continue = " rooms available.  Continue?"
    Private m_sMsg_No_of_Rooms_avail = "No. of Rooms avail."

    ''' <summary>
    ''' Walk-in and check-in texts. The two questions end with question marks, and the short
    ''' captions after them have no closing punctuation.
    ''' </summary>
    Private m_sMsg_Please_select_the_room_for_walk_in = "Please select the room for walk-in"
    Private m_sMsg_Check_In_Process = "Check In Process"
    Private m_sMsg_Would_you_like_to_post_room_charges_now = "Would you like to post room charges now?"
    Private m_sMsg_PostRm_Tax_Charges = "PostRm/Tax Charges"
    Private m_sMsg_New_Reservation = "New Reservation"
    ''' <summary>
    ''' Ends without a trailing space. m_sMsg_Cannot_obtain_current_lock begins with a period and a
    ''' space, so it can follow a user name directly. m_sMsg_27_Cannot_obtain_current_lock1 further
    ''' down has neither.
    ''' </summary>
    Private m_sMsg_Reservation_is_currently_being_updated_by = "Reservation is currently being updated by"
    Private m_sMsg_Cannot_obtain_current_lock = ". Cannot obtain current lock!"
    ''' <summary>
    ''' A confirmation question and its caption. The question ends with a question mark, and the
    ''' caption is a separate short field.
    ''' </summary>
    Private m_sMsg_Are_you_sure_you_wish_to_cancel_creation_of_this_new_Reservation = "Are you sure you wish to cancel creation of this new Reservation?"
    Private m_sMsg_Cancel_Confirmation = "Cancel Confirmation"
    ''' <summary>
    ''' Single prompts for the required reservation entries. m_sMsg_Please_enter_Folio_Name is the
    ''' only one of them that carries an exclamation mark.
    ''' </summary>
    Private m_sMsg_Please_enter_Guest_Last_Name = "Please enter Guest Last Name"
    Private m_sMsg_Please_enter_Guest_First_Name = "Please enter Guest First Name"
    Private m_sMsg_Please_enter_Arrival_Date = "Please enter Arrival Date"
    Private m_sMsg_Please_enter_Departure_Date = "Please enter Departure Date"
    Private m_sMsg_Please_enter_Number_of_Adults = "Please enter Number of Adults"
    Private m_sMsg_Please_select_the_Room_Type = "Please select the Room Type"
    Private m_sMsg_Please_select_the_Rate_Type = "Please select the Rate Type"
    Private m_sMsg_Please_select_the_Method_of_Payment = "Please select the Method of Payment"
    Private m_sMsg_Please_enter_Folio_Name = "Please enter Folio Name!"
    ''' <summary>
    ''' Neither this field nor the next has spaces at its ends. A guest limit placed between them
    ''' needs spaces on both sides, as in "Cannot exceed" &amp; " 4 " &amp; "guests defined for Room
    ''' Type!".
    ''' </summary>
    Private m_sMsg_Cannot_exceed = "Cannot exceed"
    Private m_sMsg_guests_defined_for_Room_Type = "guests defined for Room Type!"
    ''' <summary>
    ''' States only the 16-digit rule. m_sMsg_57_Invalid_LORDATIX_N_Must_start_with_600663 further
    ''' down states a longer rule, and the two are separate fields.
    ''' </summary>
    Private m_sMsg_Invalid_LORDATIX_Num_Must_be_16_digits = "Invalid LORDATIX #: Must be 16 digits!"
    Private m_sMsg_Please_select_valid_Room_Type = "Please select valid Room Type!"
    Private m_sMsg_Room_Type_is_not_active = "Room Type is not active!"
    ''' <summary>
    ''' Close in wording to
    ''' m_sMsg_Unable_to_make_change_since_the_Group_Allocation_Drop_Date_has_already_occurred_You_can_alter_the_Drop_Date_in_the_group_program.
    ''' They differ in capitalization and punctuation, so they are not interchangeable wherever
    ''' exact text matters.
    ''' </summary>
    Private m_sMsg_Unable_to_make_change_since_the_groups_allocation_drop_date_has_already_occurred_You_can_alter_the_allocation_drop_date_in_the_group_program = "Unable to make change since the group's allocation drop date has already occurred. You can alter the allocation drop date in the group program."
    Private m_sMsg_Unable_to_make_change_since_the_Group_has_not_been_synced_with_CRS = "Unable to make change since the Group has not been sync'ed with CRS!"
    Private m_sMsg_Room_Type_is_not_part_of_Group_Allocation_Do_you_wish_to_add_Room_Type_to_Group_Allocation = "Room Type is not part of Group Allocation. Do you wish to add Room Type to Group Allocation?"
    Private m_sMsg_Room_Type_not_added_to_Group_Allocation = "Room Type not added to Group Allocation!"
    Private m_sMsg_Cannot_change_Room_Type_Group_Allocation_is_not_available = "Cannot change Room Type, Group Allocation is not available!"
    Private m_sMsg_The_room_type_is_not_part_of_the_Group_Allocation_and_the_system_setting_in_Management_does_not_allow_you_to_alter_it = "The room type is not part of the Group Allocation and the system setting in Management does not allow you to alter it!"
    Private m_sMsg_Unable_to_make_change_since_the_Group_Allocation_Drop_Date_has_already_occurred_You_can_alter_the_Drop_Date_in_the_group_program = "Unable to make change since the Group Allocation Drop Date has already occurred! You can alter the Drop Date in the group program."
    Private m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Change_can_not_be_made_Please_alter_the_allocation_in_the_group_program_or_set_the_system_parameter_in_management_to_allow_changes = "There are no more rooms available from the Group Allocation! Change can not be made. Please alter the allocation in the group program or set the system parameter in management to allow changes."
    ''' <summary>
    ''' Room-type change texts. The two questions that follow share the opening "Change of RoomType
    ''' may cause Rates/Discount to change..." and differ only in what they offer to keep.
    ''' </summary>
    Private m_sMsg_Cannot_change_to_a_NON_Two_Way_Room_Type = "Cannot change to a NON Two Way Room Type!"
    Private m_sMsg_No_rooms_presently_available = "No rooms presently available!"
    Private m_sMsg_Change_of_RoomType_may_cause_Rates_Discount_to_change_Wish_to_keep_the_OverRide_Rate = "Change of RoomType may cause Rates/Discount to change... Wish to keep the OverRide Rate?"
    Private m_sMsg_Rate_Changes = "Rate Changes"
    Private m_sMsg_Change_of_RoomType_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Tier_Level = "Change of RoomType may cause Rates/Discount to change... Wish to keep the Tier Level?"
    ''' <summary>
    ''' Room state texts for blocking, moving and occupancy. m_sMsg_Dirty holds just the word and a
    ''' question mark.
    ''' </summary>
    Private m_sMsg_Room_is_Already_Blocked_or_Out_Of_Service = "Room is Already Blocked or Out Of Service!"
    Private m_sMsg_Guest_moved_room = "Guest moved room"
    Private m_sMsg_Set_Room = "Set Room"
    Private m_sMsg_Dirty = "Dirty?"
    Private m_sMsg_Room_is_Currently_Occupied = "Room is Currently Occupied!"
    Private m_sMsg_Room_is_Out_Of_Service = "Room is Out Of Service!"
    Private m_sMsg_Company_Default = "Company Default"
    ''' <summary>
    ''' Bare token. The -*SWIPED* and *SWIPED*- fields further down add asterisks and a hyphen
    ''' before or after the same word.
    ''' </summary>
    Private m_sMsg_SWIPED = "SWIPED"
    Private m_sMsg_This_City_Ledger_Account_allows_only_Room_Tax_postings = "This City Ledger Account allows only Room & Tax postings!"
    Private m_sMsg_City_Ledger_Acct = "City Ledger Acct"
    ''' <summary>
    ''' First of three pieces: it ends with a period and a space, the next ends with a comma and a
    ''' space, and the third starts in lower case. Joining the three in order reads as one message
    ''' without added separators.
    ''' </summary>
    Private m_sMsg_You_are_selecting_a_discount_that_is_not_valid_for_this_room_type_during_this_season = "You are selecting a discount that is not valid for this room type during this season. "
    Private m_sMsg_This_will_cause_the_reservations_rate_plan_to_be_changed_to_HP = "This will cause the reservation's rate plan to be changed to HP, "
    Private m_sMsg_which_could_cause_guest_relations_issues_at_CRS_Would_you_like_to_continue_with_this_Discount_Code = "which could cause guest relations issues at CRS. Would you like to continue with this Discount Code?"
    Private m_sMsg_Invalid_Discount = "Invalid Discount"
    Private m_sMsg_Need_to_specify_Arrival_and_Departure_Dates_before_Selecting_Room = "Need to specify Arrival and Departure Dates before Selecting Room!"
    ''' <summary>
    ''' Period names, each followed by its override caption: WEEKLY with WK Override and MONTHLY
    ''' with MTH Override. DAILY is followed by the generic Override Rate.
    ''' </summary>
    Private m_sMsg_WEEKLY = "WEEKLY"
    Private m_sMsg_WK_Override = "WK Override"
    Private m_sMsg_MONTHLY = "MONTHLY"
    Private m_sMsg_MTH_Override = "MTH Override"
    Private m_sMsg_DAILY = "DAILY"
    Private m_sMsg_Override_Rate = "Override Rate"
    Private m_sMsg_Add_Multiple_Packages = "Add Multiple Packages"
    Private m_sMsg_View_Travel_Agent = "View Travel Agent"
    ''' <summary>
    ''' Carries a trailing space, unlike m_sMsg_13_Look_up_IATA3 and m_sMsg_0x2207d9a4_Look_up_IATA,
    ''' which hold the same words without it.
    ''' </summary>
    Private m_sMsg_Look_up_IATA_Num = "Look up IATA# "
    Private m_sMsg_No_match_was_found_Please_enter_the_Last_Name = "No match was found.  Please enter the Last Name..."
    Private m_sMsg_No_Match = "No Match"
    ''' <summary>
    ''' Deposit refund texts. The last one names the two statuses in which the refund text applies,
    ''' HOLD and GUARANTEED, spelled out in full.
    ''' </summary>
    Private m_sMsg_DEPOSIT = "DEPOSIT"
    Private m_sMsg_Refund_Advanced_Deposit = "Refund Advanced Deposit"
    Private m_sMsg_Refund_has_already_been_given_on_this_Deposit = "Refund has already been given on this Deposit!"
    Private m_sMsg_Can_only_Refund_Deposits = "Can only Refund Deposits!"
    Private m_sMsg_Can_only_Refund_Deposits_when_Status_is_HOLD_or_GUARANTEED = "Can only Refund Deposits when Status is HOLD or GUARANTEED!"
    ''' <summary>
    ''' Differs from m_sMsg_Need_to_specify_Arrival_and_Departure_Dates_before_Selecting_Room only
    ''' by the final words Room Type. Both end with an exclamation mark.
    ''' </summary>
    Private m_sMsg_Need_to_specify_Arrival_and_Departure_Dates_before_Selecting_Room_Type = "Need to specify Arrival and Departure Dates before Selecting Room Type!"
    Private m_sMsg_View_Company_Profile = "View Company Profile"
    Private m_sMsg_View_City_Ledger_Account_Profile = "View City Ledger Account Profile"
    Private m_sMsg_Car_and_Driver_License_Info = "Car and Driver License Info"
    Private m_sMsg_Change_of_Num_of_Adults_may_cause_Rates_to_change_Wish_to_keep_the_OverRide_Rate = "Change of # of Adults may cause Rates to change... Wish to keep the OverRide Rate?"
    Private m_sMsg_Change_of_Num_of_Adults_may_cause_Rates_to_change_Wish_to_keep_the_Tier_Level = "Change of # of Adults may cause Rates to change... Wish to keep the Tier Level?"
    ''' <summary>
    ''' Scanner texts follow. Many begin with "ERROR: ", and several reappear later as separately
    ''' named fields with identical text.
    ''' </summary>
    Private m_sMsg_Scanner_not_installed_Please_contact_Image_Sales_Department = "Scanner not installed. Please contact Image Sales Department!"
    Private m_sMsg_The_scanner_is_not_found_Please_verify_that_the_scanner_is_connected = "The scanner is not found. Please verify that the scanner is connected"
    Private m_sMsg_Scanner_needs_calibration_Continue = "Scanner needs calibration! Continue?"
    Private m_sMsg_Calibrate_Scanner = "Calibrate Scanner"
    Private m_sMsg_Please_load_scanner_with_Calibration_Paper = "Please load scanner with Calibration Paper!"
    Private m_sMsg_Scanner_Calibrated_Successfully = "Scanner Calibrated Successfully!"
    Private m_sMsg_Scanner_Calibration_Error = "Scanner Calibration Error:"
    Private m_sMsg_Please_load_scanner_with_ID_Document_Top_first_Face_down = "Please load scanner with ID Document! (Top first, Face down)"
    Private m_sMsg_ERROR_License_expired = "ERROR: License expired!"
    Private m_sMsg_ERROR_License_does_not_match_this_type_of_library = "ERROR: License does not match this type of library"
    Private m_sMsg_ERROR_General_failure = "ERROR: General failure"
    Private m_sMsg_ERROR_Scan_canceled_by_the_user = "ERROR: Scan canceled by the user"
    Private m_sMsg_ERROR_Scanner_not_found = "ERROR: Scanner not found"
    Private m_sMsg_ERROR_Hardware_failure = "ERROR: Hardware failure"
    Private m_sMsg_ERROR_Paper_feed_problem = "ERROR: Paper feed problem"
    Private m_sMsg_ERROR_Scanner_aborted = "ERROR: Scanner aborted"
    Private m_sMsg_ERROR_No_paper_found = "ERROR: No paper found"
    Private m_sMsg_ERROR_Paper_Jammed = "ERROR: Paper Jammed"
    Private m_sMsg_ERROR_Hardware_IO_failure = "ERROR: Hardware IO failure"
    Private m_sMsg_ERROR_Printer_port_already_used_by_other_utility_for_parallel_models_only = "ERROR: Printer port already used by other utility (for parallel models only)"
    Private m_sMsg_ERROR_Out_of_memory = "ERROR: Out of memory"
    Private m_sMsg_ERROR_Scanner_type_is_not_supported = "ERROR: Scanner type is not supported"
    ''' <summary>
    ''' Has no ERROR: prefix and no closing punctuation, unlike the error lines around it.
    ''' </summary>
    Private m_sMsg_Will_retry_using_the_current_state_from_the_list = "Will retry using the current state from the list"
    Private m_sMsg_ERROR_USA_template_database_file_not_found = "ERROR: USA template database file not found"
    Private m_sMsg_ERROR_No_image_found_in_the_scanners_image_buffer = "ERROR: No image found in the scanner's image buffer"
    Private m_sMsg_ERROR_Invalid_license = "ERROR: Invalid license"
    Private m_sMsg_Scan_Failed = "Scan Failed!"
    Private m_sMsg_ERROR_Scanner_is_not_connected_responding = "ERROR: Scanner is not connected/responding"
    ''' <summary>
    ''' Extends the text of m_sMsg_ERROR_State_is_not_supported with a second sentence that asks for
    ''' a state choice and a new scan.
    ''' </summary>
    Private m_sMsg_ERROR_State_type_is_not_supported_Please_select_ID_State_and_scan_again = "ERROR: State type is not supported. Please select ID State and scan again!"
    Private m_sMsg_Groups_Guarantee_Type_is_paying_charges_Cannot_change_guest_history_name_Please_change_or_create_a_name_only_folio_instead = "Group's Guarantee Type is paying charges. Cannot change guest history name. Please change or create a name only folio instead!"
    ''' <summary>
    ''' Each question here is followed by its short caption: Change Guest after the ID question, and
    ''' Replace Guest Info after the update question.
    ''' </summary>
    Private m_sMsg_ID_Scanned_does_NOT_match_current_Guest_Change_Guest_to_match_ID = "ID Scanned does NOT match current Guest! Change Guest to match ID?"
    Private m_sMsg_Change_Guest = "Change Guest"
    Private m_sMsg_Info_on_ID_is_different_Update_Guest_History_from_ID = "Info on ID is different! Update Guest History from ID?"
    Private m_sMsg_Replace_Guest_Info = "Replace Guest Info"
    Private m_sMsg_ERROR_State_is_not_supported = "ERROR: State is not supported"
    Private m_sMsg_ERROR_Bad_destination_directory = "ERROR: Bad destination directory"
    Private m_sMsg_ERROR_Cannot_open_source_file = "ERROR: Cannot open source file"
    Private m_sMsg_ERROR_Invalid_internal_image = "ERROR: Invalid internal image"
    Private m_sMsg_ERROR_Internal_processing_error = "ERROR: Internal processing error"
    Private m_sMsg_ERROR_Face_image_not_found_in_template_is_the_state_id_correct = "ERROR: Face image not found in template (is the state id correct?)"
    Private m_sMsg_ERROR_Destination_image_file_already_exist_Cannot_over_write_it = "ERROR: Destination image file already exist (Cannot over-write it)"
    Private m_sMsg_ERROR_Cannot_copy_face_image_to_destination = "ERROR: Cannot copy face image to destination"
    ''' <summary>
    ''' Card-matching questions, worded the same way as the ID-scan questions above but naming the
    ''' card instead of the ID.
    ''' </summary>
    Private m_sMsg_Loyalty_Club_Card_does_NOT_match_current_Guest_Change_Guest_to_match_Card = "Loyalty Club Card does NOT match current Guest! Change Guest to match Card?"
    Private m_sMsg_Info_on_Card_is_different_Update_Guest_History_Info_from_Card = "Info on Card is different! Update Guest History Info from Card?"
    Private m_sMsg_If_Guest_Name_and_LORDATIX_Num_do_not_match_it_could_cause_Two_Way_warning_error_messages = "If Guest Name and LORDATIX # do not match, it could cause Two Way warning/error messages!"
    Private m_sMsg_This_LORDATIX_Profile_does_not_match_the_guest_name_on_the_reservation = "This LORDATIX Profile does not match the guest name on the reservation."
    Private m_sMsg_Do_you_want_to_change_the_Guest_Name_on_the_reservation = "Do you want to change the Guest Name on the reservation?"
    Private m_sMsg_Name_Change = "Name Change"
    ''' <summary>
    ''' Ends with a trailing space, while m_sMsg_0xe96b72c2_This_LORDATIX_Profile_does_not_match
    ''' stores the same sentence without it.
    ''' </summary>
    Private m_sMsg_This_LORDATIX_Profile_does_not_match_the_address_on_the_reservation = "This LORDATIX Profile does not match the address on the reservation. "
    Private m_sMsg_Do_you_want_to_change_the_address_on_the_reservation = "Do you want to change the address on the reservation?"
    Private m_sMsg_Address_Change = "Address Change"
    ''' <summary>
    ''' Differs from m_sMsg_Please_enter_Arrival_Date in wording ("an arrival date") and in the
    ''' final exclamation mark.
    ''' </summary>
    Private m_sMsg_Please_enter_an_arrival_date = "Please enter an arrival date!"
    Private m_sMsg_Invalid_Email_Address = "Invalid Email Address!"
    Private m_sMsg_This_group_does_not_allow_the_front_desk_to_pick_up_rooms_Please_change_the_group_settings = "This group does not allow the front desk to pick up rooms. Please change the group settings."
    ''' <summary>
    ''' Has no trailing space and no question mark, so a group name and the closing punctuation have
    ''' to be added after it.
    ''' </summary>
    Private m_sMsg_Do_you_want_to_associate_this_reservation_to_ = "Do you want to associate this reservation to"
    Private m_sMsg_Unable_to_associate_Reservation_with_Group_since_the_groups_allocation_drop_date_has_already_occurred_You_can_alter_the_allocation_drop_date_in_the_group_program = "Unable to associate Reservation with Group since the group's allocation drop date has already occurred. You can alter the allocation drop date in the group program."
    Private m_sMsg_The_groups_allocation_drop_date_has_already_occurred = "The group's allocation drop date has already occurred."
    Private m_sMsg_Unable_to_associate_Reservation_with_Group_since_the_Group_has_not_been_synced_with_CRS = "Unable to associate Reservation with Group since the Group has not been sync'ed with CRS!"
    Private m_sMsg_The_Room_Type_is_not_part_of_the_Groups_allocation_and_the_system_setting_in_Management_does_not_allow_you_to_alter_it = "The Room Type is not part of the Group's allocation and the system setting in Management does not allow you to alter it!"
    Private m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Do_you_wish_to_add_to_the_Group_Allocation = "There are no more rooms available from the Group Allocation. Do you wish to add to the Group Allocation?"
    ''' <summary>
    ''' Transaction and selection texts. The middle one ends with a colon and no space, so a value
    ''' appended after it needs a leading space.
    ''' </summary>
    Private m_sMsg_No_BW_Transaction_ID_has_been_found_on_this_record = "No BW Transaction ID has been found on this record."
    Private m_sMsg_Transaction_ID_of_prepaid_credit_card = "Transaction ID of prepaid credit card:"
    Private m_sMsg_No_record_has_been_selected = "No record has been selected."
    ''' <summary>
    ''' Uses the status abbreviations GTD and HLD, which are also stored on their own in
    ''' m_sMsg_3_UC_GTD and m_sMsg_3_UC_HLD.
    ''' </summary>
    Private m_sMsg_Status_must_be_GTD_or_HLD_in_order_to_offset_the_Arrival_Date = "Status must be GTD or HLD in order to offset the Arrival Date!"
    ''' <summary>
    ''' Three date-change texts with a shared opening. The first is a plain warning, and the other
    ''' two ask about keeping override rates or original rates.
    ''' </summary>
    Private m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change = "Change of Dates may cause Rates/Discount to change!"
    Private m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Override_Rates = "Change of Dates may cause Rates/Discount to change... Wish to keep the Override Rates?"
    Private m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Original_Rates = "Change of Dates may cause Rates/Discount to change... Wish to keep the Original Rates?"
    ''' <summary>
    ''' Void texts. The last one repeats the HOLD or GUARANTEED condition used in the refund text
    ''' above.
    ''' </summary>
    Private m_sMsg_This_Accounting_Code_can_not_be_Voided = "This Accounting Code can not be Voided!"
    Private m_sMsg_Deposit_has_already_been_Voided = "Deposit has already been Voided!"
    Private m_sMsg_Cannot_Void_Check_Exists_for_Owner = "Cannot Void, Check Exists for Owner!"
    Private m_sMsg_Cannot_Void_Settled_Credit_or_Debit_Card_Payments = "Cannot Void Settled Credit or Debit Card Payments!"
    Private m_sMsg_Can_only_Void_Deposits = "Can only Void Deposits!"
    Private m_sMsg_Can_only_Void_Deposits_when_Status_is_HOLD_or_GUARANTEED = "Can only Void Deposits when Status is HOLD or GUARANTEED!"
    ''' <summary>
    ''' Activity booking texts begin here. Several are written as fragments meant to be joined with
    ''' counts, dates or times.
    ''' </summary>
    Private m_sMsg_Reservation_is_Cancelled_cannot_add_a_activity = "Reservation is Cancelled, cannot add a activity."
    Private m_sMsg_Reservation_is_CheckedOut_cannot_add_a_activity = "Reservation is CheckedOut, cannot add a activity."
    Private m_sMsg_Can_not_reserve_activity_for_this_period = "Can not reserve activity for this period."
    Private m_sMsg_The_start_date_for_this_activity_can_not_be_less_than_today = "The start date for this activity can not be less than today."
    Private m_sMsg_Only_for_daily_frequency_activity_you_can_reserve_it_for_multiple_days_at_a_time = "Only for daily frequency activity, you can reserve it for multiple days at a time."
    Private m_sMsg_so_please_reserve_activity_for_one_day_at_a_time = "so please reserve activity for one day at a time."
    Private m_sMsg_please_select_and_reserve_again = "please select and reserve again."
    Private m_sMsg_Min_Rental_Period_for_this_Open_times_Activity_is = "Min Rental Period for this Open times Activity is"
    Private m_sMsg_This_Activity_is_not_allowed_for_Cash_Customers_please_check_Activity_Setup_Screen = "This Activity is not allowed for Cash Customers, please check Activity Setup Screen."
    Private m_sMsg_Activity_is_unavailable_in_one_or_more_time_selected_interval_please_try_later = "Activity is unavailable in one or more time selected interval, please try later."
    ''' <summary>
    ''' Ends with "for" and a space, so a value placed after it needs no leading space.
    ''' m_sMsg_Do_you_want_to_reserve_the_activity_for on the next line has no trailing space.
    ''' </summary>
    Private m_sMsg_Availability_is_less_than_number_of_guests_or_items_needed_Do_you_want_to_continue_reserving_the_available_items_for = "Availability is less than number of guests (or) items needed.  Do you want to continue reserving the available items for "
    Private m_sMsg_Do_you_want_to_reserve_the_activity_for = "Do you want to reserve the activity for"
    Private m_sMsg_betweeen = "betweeen"
    Private m_sMsg_Also_Activity_exists_in_your_reserved_activity_list_Do_you_want_to_continue_adding_it_again = "Also Activity exists in your reserved activity list, Do you want to continue adding it again?"
    ''' <summary>
    ''' This field and the next split the text of
    ''' m_sMsg_Availability_is_less_than_number_of_guests_or_items_needed_Do_you_want_to_continue_reserving_the_available_items_for
    ''' into two complete sentences, so the pair needs no appended value.
    ''' </summary>
    Private m_sMsg_Availability_is_less_than_number_of_guests_or_items_needed = "Availability is less than number of guests (or) items needed."
    Private m_sMsg_Do_you_want_to_continue_reserving_the_available_items_for_this_activity = "Do you want to continue reserving the available items for this activity?"
    Private m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later = "Activity is unavailable in one or more selected time interval, please try later."
    Private m_sMsg_No_changes_are_allowed_to_Posted_Activity = "No changes are allowed to Posted Activity!"
    Private m_sMsg_Please_select_valid_Activity_before_entering_details = "Please select valid Activity before entering details!"
    Private m_sMsg_Please_enter_Number_of_Items_for_this_Activity = "Please enter Number of Items for this Activity!"
    Private m_sMsg_Invalid_Entry_please_enter_only_Number_of_Adults_Children_for_this_Activity = "Invalid Entry, please enter only Number of Adults/Children for this Activity!"
    Private m_sMsg_Number_of_Items_cant_be_zero_please_enter_valid_number_for_this_Activity = "Number of Items can't be zero, please enter valid number for this Activity!"
    ''' <summary>
    ''' Ends with an open parenthesis and "Avail:" with no space, and m_sMsg_Please_check_activities
    ''' begins with the closing parenthesis. A count of 5 between them gives "...(Avail:5). Please
    ''' check activities.".
    ''' </summary>
    Private m_sMsg_Exceeds_Total_Available_Items_for_this_Activity_Avail = "Exceeds Total Available Items for this Activity (Avail:"
    Private m_sMsg_Please_enter_Number_of_Adults_for_this_Activity = "Please enter Number of Adults for this Activity!"
    Private m_sMsg_Invalid_Entry_please_enter_only_Number_of_Items_for_this_Activity = "Invalid Entry, please enter only Number of Items for this Activity!"
    Private m_sMsg_Number_of_Adults_Child_cant_be_zero_please_enter_valid_number_for_this_Activity = "Number of Adults & Child can't be zero, please enter valid number for this Activity!"
    Private m_sMsg_Adult_Child_Count_Exceeds_Total_Available_Items_for_this_Activity_Avail = "Adult & Child Count Exceeds Total Available Items for this Activity (Avail:"
    Private m_sMsg_Please_enter_Number_of_Children_for_this_Activity = "Please enter Number of Children for this Activity!"
    ''' <summary>
    ''' Ends with a colon and no space. Text appended for the activity starts directly after the
    ''' colon.
    ''' </summary>
    Private m_sMsg_Remove_Activity_From_Reservation = "Remove Activity From Reservation:"
    Private m_sMsg_Confirm_Delete = "Confirm Delete"
    ''' <summary>
    ''' Contains its own parentheses and has no closing punctuation.
    ''' </summary>
    Private m_sMsg_Please_select_valid_activity_lookup_date_within_arrival_date_and_departure_date = "Please select valid activity lookup date (within arrival date and departure date)"
    Private m_sMsg_Please_check_activities = "). Please check activities."
    ''' <summary>
    ''' Mixed-case charge labels. The upper-case CHARGE/ITEM, CHARGE/ADULT and CHARGE/CHILD forms
    ''' further down are separate fields.
    ''' </summary>
    Private m_sMsg_Charge_Item = "Charge/Item"
    Private m_sMsg_Charge_Adult = "Charge/Adult"
    Private m_sMsg_Charge_Child = "Charge/Child"
    Private m_sMsg_Posted_Date = "Posted Date"
    Private m_sMsg_70_Can_not_duplicate_this_Group_Reservatio = "Can not duplicate this Group Reservation.  Passed Allocation Drop Date"
    Private m_sMsg_60_Can_only_Duplicate_Reservations_that_ar = "Can only Duplicate Reservations that are Guaranteed or Hold!"
    Private m_sMsg_42_Do_you_wish_to_Duplicate_This_Reservati = "Do you wish to Duplicate This Reservation?"
    ''' <summary>
    ''' Short upper-case tokens. Under Option Compare Text, an = comparison written in this file
    ''' against them ignores case, so "new" matches "NEW" here. A comparison in a file compiled with
    ''' binary comparison would not match.
    ''' </summary>
    Private m_sMsg_3_UC_NEW = "NEW"
    Private m_sMsg_3_UC_ALL = "ALL"
    Private m_sMsg_6_UC_RMATAX = "RM&TAX"
    Private m_sMsg_5_UC_INCID = "INCID"
    Private m_sMsg_4_UC_NAME = "NAME"
    ''' <summary>
    ''' Reactivation texts. The sentences after the question are separate fields that each end with
    ''' their own period or exclamation mark.
    ''' </summary>
    Private m_sMsg_14_Reactivate_the = "Reactivate the"
    Private m_sMsg_21_Reactivation_SubFolio = "Reactivation SubFolio"
    Private m_sMsg_50_Do_you_want_to_Reactivate_this_reservat = "Do you want to Reactivate this reservation on CRS?"
    Private m_sMsg_48_If_you_click_yes_a_request_will_be_sen = "If you click yes, a request will be sent to CRS."
    Private m_sMsg_32_Check_status_in_about_3_minutes = "Check status in about 3 minutes!"
    Private m_sMsg_22_Reactivate_Reservation = "Reactivate Reservation"
    Private m_sMsg_77_Do_you_want_to_Reactivate_this_reservat = "Do you want to Reactivate this reservation with new CRS confirmation numbers?"
    Private m_sMsg_10_Checked_In = "Checked In"
    Private m_sMsg_11_Checked_Out = "Checked Out"
    ''' <summary>
    ''' Ends with "Status:" and no space, so a status value appended after it needs a leading space.
    ''' </summary>
    Private m_sMsg_57_Cannot_Reactivate_this_Reservation_at_t = "Cannot Reactivate this Reservation at this time - Status:"
    Private m_sMsg_35_Can_not_Reactivate_for_this_period = "Can not Reactivate for this period."
    Private m_sMsg_37_Room_is_not_available_for_this_period = "Room is not available for this period"
    ''' <summary>
    ''' Cancellation texts. The two "Are you sure" fields have no question mark, and
    ''' m_sMsg_15_for_Reservation continues a sentence without spaces at its ends.
    ''' </summary>
    Private m_sMsg_49_Please_Select_a_Reservation_or_SubFolio = "Please Select a Reservation or SubFolio to Cancel"
    Private m_sMsg_65_This_Reservation_is_NOT_within_the_allo = "This Reservation is NOT within the allowable cancellation period!"
    Private m_sMsg_24_Do_you_wish_to_continue = "Do you wish to continue?"
    Private m_sMsg_21_Outside_Cancel_Period = "Outside Cancel Period"
    Private m_sMsg_37_Are_you_sure_you_wish_to_Cancel_Folio = "Are you sure you wish to Cancel Folio"
    Private m_sMsg_43_Are_you_sure_you_wish_to_Cancel_Reserva = "Are you sure you wish to Cancel Reservation"
    Private m_sMsg_15_for_Reservation = "for Reservation"
    Private m_sMsg_100_The_Payment_has_already_been_collected = "The Payment has already been collected for this guest by CRS. Do you wish to cancel the reservation?"
    Private m_sMsg_83_Any_refund_due_the_guest_needs_to_be_ap = "Any refund due the guest needs to be applied manually to the Clear Commerce website"
    Private m_sMsg_28_Clerk_informed_of_CRS_Refund = "Clerk informed of CRS Refund"
    Private m_sMsg_18_Cancel_Reservation = "Cancel Reservation"
    ''' <summary>
    ''' The CXL token. m_sMsg_10_CXLReason joins the same letters to Reason with a hyphen.
    ''' </summary>
    Private m_sMsg_3_UC_CXL = "CXL"
    ''' <summary>
    ''' Includes its own parentheses, so it can be appended as a complete parenthetical label.
    ''' </summary>
    Private m_sMsg_18_Main_Reservation = "(Main Reservation)"
    ''' <summary>
    ''' Ends with a colon and no space. A confirmation number placed after it needs a leading space.
    ''' </summary>
    Private m_sMsg_30_Cancel_Confirmation_Number_is = "Cancel Confirmation Number is:"
    Private m_sMsg_17_Reason_for_Cancel = "Reason for Cancel"
    Private m_sMsg_26_Reason_for_Cancel_Required = "Reason for Cancel Required"
    Private m_sMsg_10_CXLReason = "CXL-Reason"
    Private m_sMsg_26_Cancel_ResRemove_Activity = "Cancel Res-Remove Activity"
    Private m_sMsg_6_Failed = "Failed"
    Private m_sMsg_47_Could_not_Cancel_this_Reservation_or_Su = "Could not Cancel this Reservation or Sub Folio!"
    ''' <summary>
    ''' E-mail captions, and the start of a sent-to line with no trailing space or punctuation.
    ''' </summary>
    Private m_sMsg_20_EMail_Confirm_Letter = "EMail Confirm Letter"
    Private m_sMsg_20P_EMail_Proforma_Invoice = "EMail Proforma Invoice"
    Private m_sMsg_21_The_Email_was_sent_to = "The Email was sent to"
    ''' <summary>
    ''' Check-in texts. The three prompts after the first one duplicate the Market Segment, Referral
    ''' Method and Reason for Stay prompts defined earlier.
    ''' </summary>
    Private m_sMsg_51_Please_Select_a_Reservation_or_SubFolio = "Please Select a Reservation or SubFolio to Check-In"
    Private m_sMsg_32_Please_select_the_Market_Segment = "Please select the Market Segment"
    Private m_sMsg_33_Please_select_the_Referral_Method = "Please select the Referral Method"
    Private m_sMsg_32_Please_enter_the_Reason_for_Stay = "Please enter the Reason for Stay"
    Private m_sMsg_58_This_Reservation_has_been_CheckedOut_a = "This Reservation has been Checked-Out and Can Not Check In"
    Private m_sMsg_98_This_Reservation_has_been_Canceled_and_ = "This Reservation has been Canceled and Can Not Check In.  Please Re-instate the Reservation First."
    Private m_sMsg_38_This_Folio_has_been_CheckedIn_Already = "This Folio has been Checked-In Already"
    Private m_sMsg_52_This_Folio_has_been_CheckedOut_and_Can = "This Folio has been Checked-Out and Can Not Check In"
    Private m_sMsg_86_This_Folio_has_been_Canceled_and_Can_No = "This Folio has been Canceled and Can Not Check In.  Please Re-instate the Folio First."
    Private m_sMsg_39_This_Folio_Type_is_not_able_to_CheckIN = "This Folio Type is not able to Check-IN"
    Private m_sMsg_62_The_Arrival_Date_does_not_match_Can_no = "The Arrival Date does not match. Can not Check-In at this time"
    Private m_sMsg_36_Please_Select_a_Room_to_CheckIn_to = "Please Select a Room to Check-In to."
    Private m_sMsg_27_Room_is_Currently_Occupied = "Room is Currently Occupied!"
    ''' <summary>
    ''' The dirty-room question and its caption. m_sMsg_16_Check_In_Process has the same text as
    ''' m_sMsg_Check_In_Process.
    ''' </summary>
    Private m_sMsg_55_Room_Status_is_Dirty_Would_you_still_l = "Room Status is Dirty. Would you still like to Check-In?"
    Private m_sMsg_18_Room_Status_Dirty = "Room Status: Dirty"
    Private m_sMsg_16_Check_In_Process = "Check In Process"
    Private m_sMsg_61_This_guest_is_not_a_LORDATIX_member_would_y = "This guest is not a LORDATIX member, would you like to enroll now?"
    Private m_sMsg_47_Guest_does_NOT_agree_with_Terms_and_Con = "Guest does NOT agree with Terms and Conditions!"
    Private m_sMsg_44_Please_Select_a_Reservation_to_Undo_Che = "Please Select a Reservation to Undo Check-In"
    Private m_sMsg_45_This_Reservation_is_not_able_to_Undo_Ch = "This Reservation is not able to Undo Check-In"
    ''' <summary>
    ''' Validation prompts for name and birth date, followed by the membership number text and the
    ''' two date texts without exclamation marks.
    ''' </summary>
    Private m_sMsg_34_Please_enter_Valid_Guest_Last_Name = "Please enter Valid Guest Last Name"
    Private m_sMsg_35_Please_enter_Valid_Guest_First_Name = "Please enter Valid Guest First Name"
    Private m_sMsg_35_Please_enter_Valid_Guest_Birth_Date = "Please enter Valid Guest Birth Date"
    ''' <summary>
    ''' Gives the required leading digits as literal text. Its 16-digit rule matches
    ''' m_sMsg_Invalid_LORDATIX_Num_Must_be_16_digits.
    ''' </summary>
    Private m_sMsg_57_Invalid_LORDATIX_N_Must_start_with_600663 = "Invalid LORDATIX #: Must start with '600663' and be 16 digits!"
    Private m_sMsg_20_Invalid_Arrival_Date = "Invalid Arrival Date"
    Private m_sMsg_22_Invalid_Departure_Date = "Invalid Departure Date"
    ''' <summary>
    ''' The two fields mirror each other, with the hyphen after or before the asterisked word. They
    ''' hold the same text as m_sMsg_0xf63c4145_SWIPED and m_sMsg_0x63c416a2_SWIPED.
    ''' </summary>
    Private m_sMsg_9_UC_D8SWIPED8 = "-*SWIPED*"
    Private m_sMsg_9_UC_8SWIPED8D = "*SWIPED*-"
    ''' <summary>
    ''' Est. Balance and Cur. Balance labels, with m_sMsg_7_Balance as the plain form.
    ''' </summary>
    Private m_sMsg_12_EstP_Balance = "Est. Balance"
    Private m_sMsg_5_UC_LOCAL = "LOCAL"
    ''' <summary>
    ''' "3rd PARTY" in upper case. m_sMsg_0x4656650d_3rd_Party holds "3rd Party", and
    ''' m_sMsg_3_LC_3rd and m_sMsg_5_Party hold the two words separately.
    ''' </summary>
    Private m_sMsg_9_3rd_PARTY = "3rd PARTY"
    Private m_sMsg_2_UC_IN = "IN"
    Private m_sMsg_12_CurP_Balance = "Cur. Balance"
    Private m_sMsg_3_UC_OUT = "OUT"
    Private m_sMsg_3_UC_GTD = "GTD"
    Private m_sMsg_3_UC_HLD = "HLD"
    Private m_sMsg_7_Balance = "Balance"
    ''' <summary>
    ''' Plain No and Yes words in title case.
    ''' </summary>
    Private m_sMsg_2_No = "No"
    Private m_sMsg_3_Yes = "Yes"
    Private m_sMsg_13_Look_up_IATA3 = "Look up IATA#"
    Private m_sMsg_9_LoadCombo = "LoadCombo"
    Private m_sMsg_41_Reservation_is_currently_being_updated_ = "Reservation is currently being updated by"
    Private m_sMsg_27_Cannot_obtain_current_lock1 = "Cannot obtain current lock!"
    ''' <summary>
    ''' Three exclamation marks separated from Expired by a space.
    ''' m_sMsg_0x0f3a4334_Credit_Card_has_Expired is a shorter form.
    ''' </summary>
    Private m_sMsg_30_The_Credit_Card_is_Expired_111 = "The Credit Card is Expired !!!"
    Private m_sMsg_12_UC_CENTRAL_BILL = "CENTRAL BILL"
    Private m_sMsg_78_This_reservation_is_a_CENTRAL_BILL_and_ = "This reservation is a CENTRAL BILL and should not be modified by the property!"
    Private m_sMsg_25_Two_Way_Interface_Warning = "Two Way Interface Warning"
    Private m_sMsg_15_VM_Channel_Mgmt = "VM Channel Mgmt"
    Private m_sMsg_3_LC_3rd = "3rd"
    Private m_sMsg_5_Party = "Party"
    ''' <summary>
    ''' Two fragments without spaces at their ends. A party name goes after each one.
    ''' </summary>
    Private m_sMsg_28_This_reservation_was_made_by = "This reservation was made by"
    Private m_sMsg_47_Any_changes_to_Dates_or_Rates_should_be = "Any changes to Dates or Rates should be done by"
    Private m_sMsg_17_Interface_Warning = "Interface Warning"
    Private m_sMsg_28_UC_BEST_WESTERN_REWARDS_MEMBER1 = "BEST WESTERN REWARDS MEMBER!"
    Private m_sMsg_0x4656650d_3rd_Party = "3rd Party"
    ''' <summary>
    ''' Ends with a colon and no trailing space, as does the longer member message four lines below.
    ''' </summary>
    Private m_sMsg_0x0480712a_TIER_LEVEL = "TIER LEVEL:"
    Private m_sMsg_0x0f3a4334_Credit_Card_has_Expired = "Credit Card has Expired!"
    ''' <summary>
    ''' Each warning includes single quotes around the status word inside the text.
    ''' </summary>
    Private m_sMsg_0x89be6475_WARNING_GUEST_IS_A_SKIP = "WARNING! GUEST IS A 'SKIP'!"
    Private m_sMsg_0x2ded7899_WARNING_GUEST_IS_A_DO_NOT_REN = "WARNING! GUEST IS A 'DO NOT RENT'!"
    Private m_sMsg_0x52fe7160_GUEST_IS_BEST_WESTERN_REWARDS_M = "GUEST IS BEST WESTERN REWARDS MEMBER! TIER LEVEL:"
    Private m_sMsg_0xd0c8665d_Guest_History_Detail = "Guest History Detail"
    Private m_sMsg_0x002c9a69_Old = "(Old)"
    Private m_sMsg_0x002c8259_New = "(New)"
    ''' <summary>
    ''' The upper-case texts from here to ALLOW CASH CUSTOMERS are header-style labels. CONF # and
    ''' ROOM # include a space and the number sign.
    ''' </summary>
    Private m_sMsg_0x047ba423_CONF_ = "CONF #"
    Private m_sMsg_0x0042b8df_FOLIO = "FOLIO"
    Private m_sMsg_0x210664d0_GUEST_ID = "GUEST ID"
    Private m_sMsg_0x26a024d0_GROUP_ID = "GROUP ID"
    Private m_sMsg_0x4476c25c_ARRIVAL = "ARRIVAL"
    Private m_sMsg_0x04471025_DEPARTURE = "DEPARTURE"
    Private m_sMsg_0x056bbf23_ROOM_ = "ROOM #"
    Private m_sMsg_0x00051c45_TYPE = "TYPE"
    Private m_sMsg_0x00056405_RATE = "RATE"
    Private m_sMsg_0x0c77a1b0_DISCOUNT = "DISCOUNT"
    Private m_sMsg_0x140bf5f4_RES_ACTV_DETAIL_ID = "RES ACTV DETAIL ID"
    Private m_sMsg_0x056014d4_RES_ID = "RES ID"
    Private m_sMsg_0x456144d4_ACTV_ID = "ACTV ID"
    Private m_sMsg_0x47b423b2_ACCT_CODE_ID = "ACCT CODE ID"
    Private m_sMsg_0x66c54db9_DESCRIPTION = "DESCRIPTION"
    Private m_sMsg_0x76647b40_ACCT_CODE = "ACCT CODE"
    Private m_sMsg_0x47640165_START_DATE = "START DATE"
    Private m_sMsg_0x1a640401_END_DATE = "END DATE"
    Private m_sMsg_0x476508f5_START_TIME = "START TIME"
    Private m_sMsg_0x1a650d91_END_TIME = "END TIME"
    Private m_sMsg_0x004c0183_ITEMS = "ITEMS"
    Private m_sMsg_0x04511913_ADULTS = "ADULTS"
    Private m_sMsg_0x0047cd84_CHILD = "CHILD"
    Private m_sMsg_0x637b87d9_CHARGEITEM = "CHARGE/ITEM"
    Private m_sMsg_0x37b16dd2_CHARGEADULT = "CHARGE/ADULT"
    Private m_sMsg_0x37b3b1c2_CHARGECHILD = "CHARGE/CHILD"
    Private m_sMsg_0x6170a059_SUBTOTAL = "SUB TOTAL"
    Private m_sMsg_0x00005048_TAX = "TAX"
    Private m_sMsg_0x0050a05c_TOTAL = "TOTAL"
    Private m_sMsg_0x7b991b17_COMMENTS = "COMMENTS"
    Private m_sMsg_0x016450a3_POSTED_DATE = "POSTED DATE"
    Private m_sMsg_0x61c532e6_CASH_TRANS_LOG = "CASH TRANS LOG"
    Private m_sMsg_0x61447b40_ACTV_CODE = "ACTV CODE"
    Private m_sMsg_0x60411a2a_FREQUENCY = "FREQUENCY"
    ''' <summary>
    ''' Three headers carry the time unit in their text: MIN RENTAL (Mins), INCREMENT(Mins) with no
    ''' space before the parenthesis, and REV DURATION (Mins).
    ''' </summary>
    Private m_sMsg_0x3e9de255_MIN_RENTAL_Mins = "MIN RENTAL (Mins)"
    Private m_sMsg_0xc47c42a8_MIN_CHARGE = "MIN CHARGE"
    Private m_sMsg_0xfb6d9888_INCREMENTMins = "INCREMENT(Mins)"
    Private m_sMsg_0xbe1a5f2a_INCREMENT_CHARGE = "INCREMENT CHARGE"
    Private m_sMsg_0x047c4635_CHARGE = "CHARGE"
    Private m_sMsg_0xcb9fbeba_INTERNAL_COMMENTS = "INTERNAL COMMENTS"
    Private m_sMsg_0x83cdefc6_REV_DURATION_Mins = "REV DURATION (Mins)"
    Private m_sMsg_0x527bb2bf_ALLOW_CASH_CUSTOMERS = "ALLOW CASH CUSTOMERS"
    ''' <summary>
    ''' Sentence pieces for describing an activity. Most have no spaces at their ends, while the
    ''' charged-per-item piece and Mins. end with their own period.
    ''' </summary>
    Private m_sMsg_0x4cd221f7_You_have_selected = "You have selected:"
    ''' <summary>
    ''' Daily, Open Times, Revolving and Set Times in title case. m_sMsg_0x3c72fda5_open_times
    ''' repeats Open Times in lower case.
    ''' </summary>
    Private m_sMsg_0x00427fb9_Daily = "Daily"
    Private m_sMsg_0x3c52ffa5_Open_Times = "Open Times"
    Private m_sMsg_0x209b0fd3_Revolving = "Revolving"
    Private m_sMsg_0x2652fb76_Set_Times = "Set Times"
    Private m_sMsg_0x3c72fda5_open_times = "open times"
    Private m_sMsg_0x5a6e6791_which_is_an = "which is an"
    Private m_sMsg_0x742e0e3f_activity = "activity"
    Private m_sMsg_0x1ef5a6e4_which_is = "which is"
    Private m_sMsg_0x413613c4_charged_per = "charged per"
    Private m_sMsg_0xc62f15ed_charged_per_item = "charged per item."
    Private m_sMsg_0xa5d7b741_Min_rental_charge_is = "Min rental charge is"
    Private m_sMsg_0x472ac861_Additional_Rental_Charge_is = "Additional Rental Charge is"
    Private m_sMsg_0x00006082_for = "for"
    Private m_sMsg_0x004bf91e_Mins = "Mins."
    ''' <summary>
    ''' Colon-ended charge labels. The child label starts with "and", so it follows the adult label
    ''' within one line.
    ''' </summary>
    Private m_sMsg_0x17ba7d8e_ChargeItem = "Charge/Item:"
    Private m_sMsg_0x7b36dd3b_ChargeAdult = "Charge/Adult:"
    Private m_sMsg_0xfd1b1c5c_and_ChargeChild = "and Charge/Child:"
    Private m_sMsg_0xb9fbe9b6_Internal_Comments = "Internal Comments:"
    ''' <summary>
    ''' Mixed-case labels for a change record: date, clerk, time, field or action, and old and new
    ''' values.
    ''' </summary>
    Private m_sMsg_0x040bf094_ACTV_DETAIL_ID = "ACTV DETAIL ID"
    Private m_sMsg_0x00042625_Date = "Date"
    Private m_sMsg_0x0045a24b_Clerk = "Clerk"
    Private m_sMsg_0x00052fb5_Time = "Time"
    Private m_sMsg_0x2b34dc38_Field_Action = "Field /Action"
    Private m_sMsg_0xa6507b7c_Old_Value = "Old Value"
    Private m_sMsg_0x25507b7d_New_Value = "New Value"
    Private m_sMsg_0x01703098_Scanner_Error = "Scanner Error:"
    ''' <summary>
    ''' Prompts that ask for a required value. The date and room type ones are short statements
    ''' ending with a period.
    ''' </summary>
    Private m_sMsg_0x9b387909_Please_enter_the_Guest_Last_Nam = "Please enter the Guest Last Name in order to continue..."
    Private m_sMsg_0x915a26d7_Please_enter_the_Guest_First_Na = "Please enter the Guest First Name in order to continue..."
    Private m_sMsg_0x5783374b_Please_select_the_Method_of_Pay = "Please select the Method of Payment"
    Private m_sMsg_0x19e20640_Arrival_Date_must_be_stated = "Arrival Date must be stated."
    Private m_sMsg_0x3e54055d_Departure_Date_must_be_stated = "Departure Date must be stated."
    Private m_sMsg_0x4db15fee_Room_Type_must_be_selected = "Room Type  must be selected."
    ''' <summary>
    ''' Phone and fax part labels, with Local Phone # and Local Fax # ending in the number sign.
    ''' </summary>
    Private m_sMsg_0x35b0011c_Country_Code = "Country Code"
    Private m_sMsg_0x43345963_Area_Code = "Area Code"
    Private m_sMsg_0x56a3125d_Local_Phone_ = "Local Phone #"
    Private m_sMsg_0x7e4020b6_Local_Fax_ = "Local Fax #"
    Private m_sMsg_0x246483b6_Guest_Name = "Guest Name"
    ''' <summary>
    ''' Override captions for weekly, monthly and general rates. The last one matches
    ''' m_sMsg_OverRide_Rates.
    ''' </summary>
    Private m_sMsg_0x3d11494b_OverRide_Weekly = "OverRide Weekly"
    Private m_sMsg_0xcbbe619a_OverRide_Monthly = "OverRide Monthly"
    Private m_sMsg_0x23d4456c_OverRide_Rates = "OverRide Rates"
    Private m_sMsg_0x07e0436b_Arrival_Date = "Arrival Date"
    Private m_sMsg_0xa4253e2e_Please_enter_the_Reason_for_Sta = "Please enter the Reason for Stay"
    ''' <summary>
    ''' Same texts as m_sMsg_9_UC_D8SWIPED8 and m_sMsg_9_UC_8SWIPED8D above, stored again as
    ''' separate fields.
    ''' </summary>
    Private m_sMsg_0xf63c4145_SWIPED = "-*SWIPED*"
    Private m_sMsg_0x63c416a2_SWIPED = "*SWIPED*-"
    ''' <summary>
    ''' Reservation-type and room-block captions with no closing punctuation.
    ''' </summary>
    Private m_sMsg_0x8afa7eac_WalkIn_Reservation = "WalkIn Reservation"
    Private m_sMsg_0x6d237bbb_New_Reservation = "New Reservation"
    Private m_sMsg_0x44ac14ab_Room_Blocked = "Room Blocked"
    Private m_sMsg_0x055e6c8d_Please_enter_Folio_Name = "Please enter Folio Name!"
    Private m_sMsg_0x99f4b851_Room_Move = "Room Move"
    Private m_sMsg_0x00432f21_Guest_moved_room = "Guest moved room"
    ''' <summary>
    ''' Neither piece has spaces at its ends. Rooms 101 and 205 joined with single spaces give
    ''' "Guest moved from room 101 to 205".
    ''' </summary>
    Private m_sMsg_0x22374dba_Guest_moved_from_room = "Guest moved from room"
    Private m_sMsg_0x0000072f_to = "to"
    Private m_sMsg_0x52654998_Set_Room = "Set Room"
    Private m_sMsg_0x042e53af_Dirty = "Dirty?"
    Private m_sMsg_0xb7e9a438_Room_Block_Released = "Room Block Released"
    Private m_sMsg_0x07aa042f_Company_Default = "Company Default"
    Private m_sMsg_0x801ed79a_This_City_Ledger_Account_allows = "This City Ledger Account allows only Room & Tax postings!"
    Private m_sMsg_0x61d4d5ad_Payment_Method = "Payment Method"
    ''' <summary>
    ''' Weekday and weekend discount labels, plus the catch-all OTHER token in upper case.
    ''' </summary>
    Private m_sMsg_0x3d6aa525_WeekDay_Discount = "WeekDay Discount"
    Private m_sMsg_0x3d6abbf5_WeekEnd_Discount = "WeekEnd Discount"
    Private m_sMsg_0x004a0c02_OTHER = "OTHER"
    Private m_sMsg_0x2207d9a4_Look_up_IATA = "Look up IATA#"
    ''' <summary>
    ''' Upper-case transaction-type words for deposit, refund and forfeit.
    ''' </summary>
    Private m_sMsg_0x4004a7c4_DEPOSIT = "DEPOSIT"
    Private m_sMsg_0x056131a4_REFUND = "REFUND"
    Private m_sMsg_0x42a621c4_FORFEIT = "FORFEIT"
    Private m_sMsg_0x19ffeea3_Can_only_Refund_Deposits = "Can only Refund Deposits!"
    Private m_sMsg_0x4e2d993f_Payment_has_already_been_paid_t = "Payment has already been paid to hotel. You may need to collect additional funds or wish to refund an adjustment might also be necessary. Do you wish to modify this stay?"
    ''' <summary>
    ''' Repeats of the scanner error texts defined earlier, each as its own field with identical
    ''' text.
    ''' </summary>
    Private m_sMsg_0x3b038cfb_ERROR_Hardware_IO_failure = "ERROR: Hardware IO failure"
    Private m_sMsg_0x8ca838bd_ERROR_Printer_port_already_use = "ERROR: Printer port already used by other utility (for parallel models only)"
    Private m_sMsg_0x5eff995a_ERROR_Out_of_memory = "ERROR: Out of memory"
    Private m_sMsg_0xfe2262d4_ERROR_Scanner_type_is_not_supp = "ERROR: Scanner type is not supported"
    Private m_sMsg_0x7cbadc13_Will_retry_using_the_current_st = "Will retry using the current state from the list"
    Private m_sMsg_0x102eb1ef_ERROR_USA_template_database_fi = "ERROR: USA template database file not found"
    Private m_sMsg_0x91ece965_ERROR_No_image_found_in_the_sc = "ERROR: No image found in the scanner's image buffer"
    Private m_sMsg_0x216229bb_ERROR_Invalid_license = "ERROR: Invalid license"
    Private m_sMsg_0x407af61d_Scan_Failed = "Scan Failed!"
    Private m_sMsg_0xb588660a_Please_load_scanner_with_ID_Doc = "Please load scanner with ID Document! (Top first, Face down)"
    Private m_sMsg_0xc04b7793_ERROR_License_expired = "ERROR: License expired!"
    Private m_sMsg_0x797354fa_ERROR_License_does_not_match_t = "ERROR: License does not match this type of library"
    Private m_sMsg_0x18e5210b_ERROR_Scanner_is_not_connected = "ERROR: Scanner is not connected/responding"
    Private m_sMsg_0x4c984c97_ERROR_State_type_is_not_suppor = "ERROR: State type is not supported. Please select ID State and scan again!"
    ''' <summary>
    ''' Repeats of the group and folio guest-history texts defined earlier, followed by the ID and
    ''' card questions and their captions.
    ''' </summary>
    Private m_sMsg_0x5ce8eeba_Groups_Guarantee_Type_is_payin = "Group's Guarantee Type is paying charges. Cannot change guest history name. Please change or create a name only folio instead!"
    Private m_sMsg_0xc297a9f6_Cannot_change_Guest_History_inf = "Cannot change Guest History information. Folio Type is Name Only. Please change in Folio Name field!"
    Private m_sMsg_0xa738df98_Cannot_change_Guest_History_inf = "Cannot change Guest History information. Folio Type is Incidental!"
    Private m_sMsg_0xb1bff3da_ID_Scanned_does_NOT_match_curre = "ID Scanned does NOT match current Guest! Change Guest to match ID?"
    Private m_sMsg_0x17446c3c_Change_Guest = "Change Guest"
    Private m_sMsg_0x47403c6e_Info_on_Card_is_different_Upda = "Info on Card is different! Update Guest History Info from Card?"
    Private m_sMsg_0x4e11894e_Replace_Guest_Info = "Replace Guest Info"
    ''' <summary>
    ''' The name-and-number warning and a short caption. Unlike m_sMsg_25_Two_Way_Interface_Warning,
    ''' the caption here has no "Interface".
    ''' </summary>
    Private m_sMsg_0x14bedc3b_If_Guest_Name_and_LORDATIX_do_not_ = "If Guest Name and LORDATIX # do not match, it could cause Two Way warning/error messages!"
    Private m_sMsg_0x0279deec_Two_Way_Warning = "Two Way Warning"
    ''' <summary>
    ''' "Loyalty Club #" with the number sign, next to m_sMsg_Loyalty_Club_ID, which spells out ID.
    ''' </summary>
    Private m_sMsg_0xb0f3c790_Loyalty_Club_ = "Loyalty Club #"
    ''' <summary>
    ''' Object fields with the same texts as m_sMsg_There_are_no_more and m_sMsg_left_in_inventory.
    ''' Like them, neither has spaces at its ends.
    ''' </summary>
    Private m_sMsg_0x8a91de50_There_are_no_more = "There are no more"
    Private m_sMsg_0x15fd45eb_left_in_inventory = "left in inventory!"
    Private m_sMsg_0x03da5b6e_This_LORDATIX_Profile_does_not_match = "This LORDATIX Profile does not match the guest name on the reservation."
    Private m_sMsg_0x3e382b10_Do_you_want_to_change_the_Guest = "Do you want to change the Guest Name on the reservation?"
    Private m_sMsg_0x745e306e_Name_Change = "Name Change"
    Private m_sMsg_0xe96b72c2_This_LORDATIX_Profile_does_not_match = "This LORDATIX Profile does not match the address on the reservation."
    Private m_sMsg_0xefb88cf4_Do_you_want_to_change_the_addre = "Do you want to change the address on the reservation?"
    Private m_sMsg_0x102c4c31_Address_Change = "Address Change"
    ''' <summary>
    ''' Move labels for the arrival and departure sides of a reservation.
    ''' </summary>
    Private m_sMsg_0x20440585_Res_Move_Arrive = "Res Move Arrive"
    Private m_sMsg_0x20032dd4_Res_Move_Depart = "Res Move Depart"
    ''' <summary>
    ''' Short labels. Both detail labels end with a colon and no space.
    ''' </summary>
    Private m_sMsg_0x0004e23d_Item = "Item"
    Private m_sMsg_0x6947829d_Activity_Deleted_For_Res = "Activity Deleted For Res:"
    Private m_sMsg_0x227f8d38_DetailID = "DetailID:"
    ''' <summary>
    ''' States the rule as greater than 0, so 0 and negative counts are the values this text
    ''' describes as invalid.
    ''' </summary>
    Private m_sMsg_Invalid_Num_Rooms_Must_Be_Greater_Than_0 = "Invalid Number of Rooms: Must be greater than 0!"
    Private m_sMsg_Please_enter_Email = "Please enter Email"
    ''' <summary>
    ''' Multi-reservation and no-show notices, each a complete sentence that can be shown without
    ''' added text.
    ''' </summary>
    Private m_sMsg_Only_current_reservation_of_Multi_Res = "Only this individual Reservation of MultiRes will be associated with Group"
    Private m_sMsg_This_Res_Flagged_NoShow = "This reservation was flagged as a no-show. If modification is required, please check out or cancel this reservation and create a new one."

End Class
