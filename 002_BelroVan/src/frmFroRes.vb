Option Strict Off
Option Explicit On

Imports ProjectShared
Imports VB = Microsoft.VisualBasic
Imports BelroVan.Business.Controls
Imports ElectronicLocks.Common

Imports System.Web.HttpUtility
Imports BelroVan.Business.Forms.Reservations
Imports BelroVan.Business.Forms.Activities
Imports BelroVan.Controls.Buttons


Imports Autofac
Imports BelroVan.Container

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

    ' don't remove these fields, needed for using localization

    ''' <summary>
    ''' This field and the next are separate from m_sMsg_0x8a91de50_There_are_no_more and
    ''' m_sMsg_0x15fd45eb_left_in_inventory, and each pair must be filled on its own.
    ''' </summary>
    Public m_sMsg_There_are_no_more As String
    Public m_sMsg_left_in_inventory As String
    Public m_sMsg_Min_Night_Stay_Required As String
    Public m_sMsg_Minimum_Night_Stay_Required As String
    Public m_sMsg_Please_enter_the_Password_to_override_the_requirement As String
    Public m_sMsg_Invalid_Password As String

    Public m_sMsg_Room_Type_has_been_Overbooked_at_least_one_night As String
    Public m_sMsg_Invalid_Arrival_Departure_Dates_and_or_RoomType As String
    Public m_sMsg_Room_Type_Oversold_for_this_period As String
    Public m_sMsg_Room_Already_Blocked_for_Another_Reservation As String
    Public m_sMsg_Invalid_Dates As String
    Public m_sMsg_Rate_Plan_has_been_closed_at_least_one_night As String
    Public m_sMsg_Room_Type_OverBook As String
    Public m_sMsg_Rate_Plan_Closed As String
    Public m_sMsg_Invalid_override_Password As String
    Public m_sMsg_Rate_not_setup_for_this_period As String
    Public m_sMsg_Please_enter_Address As String
    Public m_sMsg_Please_enter_City As String
    Public m_sMsg_Please_enter_State As String
    Public m_sMsg_Please_enter_Zip As String
    Public m_sMsg_Please_enter_Telephone_Number As String
    Public m_sMsg_Please_select_the_Market_Segment As String
    Public m_sMsg_Please_select_the_Referral_Method As String
    Public m_sMsg_Please_enter_the_Reason_for_Stay As String
    Public m_sMsg_You_have_only As String
    Public m_sMsg_rooms_available_Continue As String
    Public m_sMsg_No_of_Rooms_avail As String
    Public m_sMsg_Please_select_the_room_for_walk_in As String
    Public m_sMsg_Check_In_Process As String
    Public m_sMsg_Would_you_like_to_post_room_charges_now As String
    Public m_sMsg_PostRm_Tax_Charges As String
    ''' <summary>
    ''' This is separate from m_sMsg_0x6d237bbb_New_Reservation; filling one does not fill the
    ''' other.
    ''' </summary>
    Public m_sMsg_New_Reservation As String
    Public m_sMsg_Reservation_is_currently_being_updated_by As String
    Public m_sMsg_Cannot_obtain_current_lock As String
    Public m_sMsg_Are_you_sure_you_wish_to_cancel_creation_of_this_new_Reservation As String
    Public m_sMsg_Cancel_Confirmation As String
    Public m_sMsg_Please_enter_Guest_Last_Name As String
    Public m_sMsg_Please_enter_Guest_First_Name As String
    Public m_sMsg_Please_enter_Arrival_Date As String
    Public m_sMsg_Please_enter_Departure_Date As String
    Public m_sMsg_Please_enter_Number_of_Adults As String
    Public m_sMsg_Please_select_the_Room_Type As String
    Public m_sMsg_Please_select_the_Rate_Type As String
    Public m_sMsg_Please_select_the_Method_of_Payment As String
    Public m_sMsg_Please_enter_Folio_Name As String
    Public m_sMsg_Cannot_exceed As String
    Public m_sMsg_guests_defined_for_Room_Type As String
    Public m_sMsg_Invalid_LORDATIX_Num_Must_be_16_digits As String
    Public m_sMsg_Please_select_valid_Room_Type As String
    Public m_sMsg_Room_Type_is_not_active As String
    Public m_sMsg_Unable_to_make_change_since_the_groups_allocation_drop_date_has_already_occurred_You_can_alter_the_allocation_drop_date_in_the_group_program As String
    Public m_sMsg_Unable_to_make_change_since_the_Group_has_not_been_synced_with_CRS As String
    Public m_sMsg_Room_Type_is_not_part_of_Group_Allocation_Do_you_wish_to_add_Room_Type_to_Group_Allocation As String
    Public m_sMsg_Room_Type_not_added_to_Group_Allocation As String
    Public m_sMsg_Cannot_change_Room_Type_Group_Allocation_is_not_available As String
    Public m_sMsg_The_room_type_is_not_part_of_the_Group_Allocation_and_the_system_setting_in_Management_does_not_allow_you_to_alter_it As String
    Public m_sMsg_Unable_to_make_change_since_the_Group_Allocation_Drop_Date_has_already_occurred_You_can_alter_the_Drop_Date_in_the_group_program As String
    Public m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Change_can_not_be_made_Please_alter_the_allocation_in_the_group_program_or_set_the_system_parameter_in_management_to_allow_changes As String
    Public m_sMsg_Cannot_change_to_a_NON_Two_Way_Room_Type As String
    Public m_sMsg_No_rooms_presently_available As String
    Public m_sMsg_Change_of_RoomType_may_cause_Rates_Discount_to_change_Wish_to_keep_the_OverRide_Rate As String
    Public m_sMsg_Rate_Changes As String
    Public m_sMsg_Change_of_RoomType_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Tier_Level As String
    Public m_sMsg_Room_is_Already_Blocked_or_Out_Of_Service As String
    ''' <summary>
    ''' This field and the next two each have an m_sMsg_0x..._ counterpart (Guest_moved_room,
    ''' Set_Room, Dirty), as does m_sMsg_Company_Default. All of these are independent fields.
    ''' </summary>
    Public m_sMsg_Guest_moved_room As String
    Public m_sMsg_Set_Room As String
    Public m_sMsg_Dirty As String
    Public m_sMsg_Room_is_Currently_Occupied As String
    Public m_sMsg_Room_is_Out_Of_Service As String
    Public m_sMsg_Company_Default As String
    ''' <summary>
    ''' This is separate from m_sMsg_0xf63c4145_SWIPED, m_sMsg_0x63c416a2_SWIPED and the two
    ''' m_sMsg_9_UC_ SWIPED fields.
    ''' </summary>
    Public m_sMsg_SWIPED As String
    Public m_sMsg_This_City_Ledger_Account_allows_only_Room_Tax_postings As String
    Public m_sMsg_City_Ledger_Acct As String
    Public m_sMsg_You_are_selecting_a_discount_that_is_not_valid_for_this_room_type_during_this_season As String
    Public m_sMsg_This_will_cause_the_reservations_rate_plan_to_be_changed_to_HP As String
    Public m_sMsg_which_could_cause_guest_relations_issues_at_CRS_Would_you_like_to_continue_with_this_Discount_Code As String
    Public m_sMsg_Invalid_Discount As String
    Public m_sMsg_Need_to_specify_Arrival_and_Departure_Dates_before_Selecting_Room As String
    Public m_sMsg_WEEKLY As String
    Public m_sMsg_WK_Override As String
    Public m_sMsg_MONTHLY As String
    Public m_sMsg_MTH_Override As String
    Public m_sMsg_DAILY As String
    Public m_sMsg_Override_Rate As String
    Public m_sMsg_Add_Multiple_Packages As String
    Public m_sMsg_View_Travel_Agent As String
    Public m_sMsg_Look_up_IATA_Num As String
    Public m_sMsg_No_match_was_found_Please_enter_the_Last_Name As String
    Public m_sMsg_No_Match As String

    ''' <summary>
    ''' This is distinct from m_sMsg_0x4004a7c4_DEPOSIT. Likewise, m_sMsg_Can_only_Refund_Deposits
    ''' below is distinct from m_sMsg_0x19ffeea3_Can_only_Refund_Deposits.
    ''' </summary>
    Public m_sMsg_DEPOSIT As String
    Public m_sMsg_Refund_Advanced_Deposit As String
    Public m_sMsg_Refund_has_already_been_given_on_this_Deposit As String
    Public m_sMsg_Can_only_Refund_Deposits As String
    Public m_sMsg_Can_only_Refund_Deposits_when_Status_is_HOLD_or_GUARANTEED As String
    Public m_sMsg_Need_to_specify_Arrival_and_Departure_Dates_before_Selecting_Room_Type As String
    Public m_sMsg_View_Company_Profile As String
    Public m_sMsg_View_City_Ledger_Account_Profile As String
    Public m_sMsg_Car_and_Driver_License_Info As String
    Public m_sMsg_Change_of_Num_of_Adults_may_cause_Rates_to_change_Wish_to_keep_the_OverRide_Rate As String
    Public m_sMsg_Change_of_Num_of_Adults_may_cause_Rates_to_change_Wish_to_keep_the_Tier_Level As String

    Public m_sMsg_Scanner_not_installed_Please_contact_Image_Sales_Department As String
    Public m_sMsg_The_scanner_is_not_found_Please_verify_that_the_scanner_is_connected As String
    Public m_sMsg_Scanner_needs_calibration_Continue As String
    Public m_sMsg_Calibrate_Scanner As String
    Public m_sMsg_Please_load_scanner_with_Calibration_Paper As String
    Public m_sMsg_Scanner_Calibrated_Successfully As String
    Public m_sMsg_Scanner_Calibration_Error As String
    Public m_sMsg_Please_load_scanner_with_ID_Document_Top_first_Face_down As String
    Public m_sMsg_ERROR_License_expired As String
    Public m_sMsg_ERROR_License_does_not_match_this_type_of_library As String
    Public m_sMsg_ERROR_General_failure As String
    Public m_sMsg_ERROR_Scan_canceled_by_the_user As String
    Public m_sMsg_ERROR_Scanner_not_found As String
    Public m_sMsg_ERROR_Hardware_failure As String
    Public m_sMsg_ERROR_Paper_feed_problem As String
    Public m_sMsg_ERROR_Scanner_aborted As String
    Public m_sMsg_ERROR_No_paper_found As String
    Public m_sMsg_ERROR_Paper_Jammed As String
    ''' <summary>
    ''' Several scanner error texts from here down have a second field under an m_sMsg_0x..._ERROR_
    ''' name. Each field is assigned separately, and an empty one does not fall back to its partner.
    ''' </summary>
    Public m_sMsg_ERROR_Hardware_IO_failure As String
    Public m_sMsg_ERROR_Printer_port_already_used_by_other_utility_for_parallel_models_only As String
    Public m_sMsg_ERROR_Out_of_memory As String
    Public m_sMsg_ERROR_Scanner_type_is_not_supported As String
    Public m_sMsg_Will_retry_using_the_current_state_from_the_list As String
    Public m_sMsg_ERROR_USA_template_database_file_not_found As String
    Public m_sMsg_ERROR_No_image_found_in_the_scanners_image_buffer As String
    Public m_sMsg_ERROR_Invalid_license As String
    Public m_sMsg_Scan_Failed As String
    Public m_sMsg_ERROR_Scanner_is_not_connected_responding As String
    Public m_sMsg_ERROR_State_type_is_not_supported_Please_select_ID_State_and_scan_again As String
    Public m_sMsg_Groups_Guarantee_Type_is_paying_charges_Cannot_change_guest_history_name_Please_change_or_create_a_name_only_folio_instead As String
    ''' <summary>
    ''' This field and m_sMsg_Change_Guest and m_sMsg_Replace_Guest_Info each have an m_sMsg_0x...
    ''' field with the same wording in its name. These are separate fields.
    ''' </summary>
    Public m_sMsg_ID_Scanned_does_NOT_match_current_Guest_Change_Guest_to_match_ID As String
    Public m_sMsg_Change_Guest As String
    Public m_sMsg_Info_on_ID_is_different_Update_Guest_History_from_ID As String
    Public m_sMsg_Replace_Guest_Info As String
    Public m_sMsg_ERROR_State_is_not_supported As String
    Public m_sMsg_ERROR_Bad_destination_directory As String
    Public m_sMsg_ERROR_Cannot_open_source_file As String
    Public m_sMsg_ERROR_Invalid_internal_image As String
    Public m_sMsg_ERROR_Internal_processing_error As String
    Public m_sMsg_ERROR_Face_image_not_found_in_template_is_the_state_id_correct As String
    Public m_sMsg_ERROR_Destination_image_file_already_exist_Cannot_over_write_it As String
    Public m_sMsg_ERROR_Cannot_copy_face_image_to_destination As String
    Public m_sMsg_Loyalty_Club_Card_does_NOT_match_current_Guest_Change_Guest_to_match_Card As String
    Public m_sMsg_Info_on_Card_is_different_Update_Guest_History_Info_from_Card As String
    Public m_sMsg_If_Guest_Name_and_LORDATIX_Num_do_not_match_it_could_cause_Two_Way_warning_error_messages As String
    ''' <summary>
    ''' The profile-mismatch prompts from here through m_sMsg_Address_Change also exist under
    ''' m_sMsg_0x... names. Both sets must be assigned for either wording to appear.
    ''' </summary>
    Public m_sMsg_This_LORDATIX_Profile_does_not_match_the_guest_name_on_the_reservation As String
    Public m_sMsg_Do_you_want_to_change_the_Guest_Name_on_the_reservation As String
    Public m_sMsg_Name_Change As String
    Public m_sMsg_This_LORDATIX_Profile_does_not_match_the_address_on_the_reservation As String
    Public m_sMsg_Do_you_want_to_change_the_address_on_the_reservation As String
    Public m_sMsg_Address_Change As String
    Public m_sMsg_Please_enter_an_arrival_date As String
    Public m_sMsg_Invalid_Email_Address As String
    Public m_sMsg_This_group_does_not_allow_the_front_desk_to_pick_up_rooms_Please_change_the_group_settings As String
    Public m_sMsg_Do_you_want_to_associate_this_reservation_to_ As String
    Public m_sMsg_Unable_to_associate_Reservation_with_Group_since_the_groups_allocation_drop_date_has_already_occurred_You_can_alter_the_allocation_drop_date_in_the_group_program As String
    Public m_sMsg_The_groups_allocation_drop_date_has_already_occurred As String
    Public m_sMsg_Unable_to_associate_Reservation_with_Group_since_the_Group_has_not_been_synced_with_CRS As String
    Public m_sMsg_The_Room_Type_is_not_part_of_the_Groups_allocation_and_the_system_setting_in_Management_does_not_allow_you_to_alter_it As String
    Public m_sMsg_There_are_no_more_rooms_available_from_the_Group_Allocation_Do_you_wish_to_add_to_the_Group_Allocation As String
    Public m_sMsg_No_BW_Transaction_ID_has_been_found_on_this_record As String
    Public m_sMsg_Transaction_ID_of_prepaid_credit_card As String
    Public m_sMsg_No_record_has_been_selected As String
    Public m_sMsg_Status_must_be_GTD_or_HLD_in_order_to_offset_the_Arrival_Date As String
    Public m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change As String
    Public m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Override_Rates As String
    Public m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Original_Rates As String
    Public m_sMsg_This_Accounting_Code_can_not_be_Voided As String
    Public m_sMsg_Deposit_has_already_been_Voided As String
    Public m_sMsg_Cannot_Void_Check_Exists_for_Owner As String
    Public m_sMsg_Cannot_Void_Settled_Credit_or_Debit_Card_Payments As String
    Public m_sMsg_Can_only_Void_Deposits As String
    Public m_sMsg_Can_only_Void_Deposits_when_Status_is_HOLD_or_GUARANTEED As String

    Public m_sMsg_Reservation_is_Cancelled_cannot_add_a_activity As String
    Public m_sMsg_Reservation_is_CheckedOut_cannot_add_a_activity As String
    Public m_sMsg_Can_not_reserve_activity_for_this_period As String
    Public m_sMsg_The_start_date_for_this_activity_can_not_be_less_than_today As String
    Public m_sMsg_Only_for_daily_frequency_activity_you_can_reserve_it_for_multiple_days_at_a_time As String
    Public m_sMsg_so_please_reserve_activity_for_one_day_at_a_time As String
    Public m_sMsg_please_select_and_reserve_again As String

    Public m_sMsg_Min_Rental_Period_for_this_Open_times_Activity_is As String
    Public m_sMsg_This_Activity_is_not_allowed_for_Cash_Customers_please_check_Activity_Setup_Screen As String
    Public m_sMsg_Activity_is_unavailable_in_one_or_more_time_selected_interval_please_try_later As String
    Public m_sMsg_Availability_is_less_than_number_of_guests_or_items_needed_Do_you_want_to_continue_reserving_the_available_items_for As String
    Public m_sMsg_Do_you_want_to_reserve_the_activity_for As String
    Public m_sMsg_betweeen As String
    Public m_sMsg_Also_Activity_exists_in_your_reserved_activity_list_Do_you_want_to_continue_adding_it_again As String
    Public m_sMsg_Availability_is_less_than_number_of_guests_or_items_needed As String
    Public m_sMsg_Do_you_want_to_continue_reserving_the_available_items_for_this_activity As String
    Public m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later As String
    Public m_sMsg_No_changes_are_allowed_to_Posted_Activity As String
    Public m_sMsg_Please_select_valid_Activity_before_entering_details As String
    Public m_sMsg_Please_enter_Number_of_Items_for_this_Activity As String
    Public m_sMsg_Invalid_Entry_please_enter_only_Number_of_Adults_Children_for_this_Activity As String
    Public m_sMsg_Number_of_Items_cant_be_zero_please_enter_valid_number_for_this_Activity As String
    Public m_sMsg_Exceeds_Total_Available_Items_for_this_Activity_Avail As String
    Public m_sMsg_Please_enter_Number_of_Adults_for_this_Activity As String
    Public m_sMsg_Invalid_Entry_please_enter_only_Number_of_Items_for_this_Activity As String
    Public m_sMsg_Number_of_Adults_Child_cant_be_zero_please_enter_valid_number_for_this_Activity As String
    Public m_sMsg_Adult_Child_Count_Exceeds_Total_Available_Items_for_this_Activity_Avail As String
    Public m_sMsg_Please_enter_Number_of_Children_for_this_Activity As String

    Public m_sMsg_Remove_Activity_From_Reservation As String
    Public m_sMsg_Confirm_Delete As String
    Public m_sMsg_Please_select_valid_activity_lookup_date_within_arrival_date_and_departure_date As String
    Public m_sMsg_Please_check_activities As String
    Public m_sMsg_Charge_Item As String
    Public m_sMsg_Charge_Adult As String
    Public m_sMsg_Charge_Child As String
    Public m_sMsg_Posted_Date As String
    ' ****************************** 

    Public m_sMsg_70_Can_not_duplicate_this_Group_Reservatio As String
    Public m_sMsg_60_Can_only_Duplicate_Reservations_that_ar As String
    Public m_sMsg_42_Do_you_wish_to_Duplicate_This_Reservati As String
    Public m_sMsg_3_UC_NEW As String
    Public m_sMsg_3_UC_ALL As String
    Public m_sMsg_6_UC_RMATAX As String
    Public m_sMsg_5_UC_INCID As String
    Public m_sMsg_4_UC_NAME As String

    '**/////////////////////
    ' Use for Reactivate Reservation.
    Public m_sMsg_14_Reactivate_the As String
    Public m_sMsg_21_Reactivation_SubFolio As String
    Public m_sMsg_50_Do_you_want_to_Reactivate_this_reservat As String
    Public m_sMsg_48_If_you_click_yes_a_request_will_be_sen As String
    Public m_sMsg_32_Check_status_in_about_3_minutes As String
    Public m_sMsg_22_Reactivate_Reservation As String
    Public m_sMsg_77_Do_you_want_to_Reactivate_this_reservat As String
    Public m_sMsg_10_Checked_In As String
    Public m_sMsg_11_Checked_Out As String
    Public m_sMsg_57_Cannot_Reactivate_this_Reservation_at_t As String
    Public m_sMsg_35_Can_not_Reactivate_for_this_period As String
    Public m_sMsg_37_Room_is_not_available_for_this_period As String
    Public m_sMsg_49_Please_Select_a_Reservation_or_SubFolio As String
    Public m_sMsg_65_This_Reservation_is_NOT_within_the_allo As String
    Public m_sMsg_24_Do_you_wish_to_continue As String
    '***//

    '**
    ' Use  for Cancel Reservation. */
    Public m_sMsg_21_Outside_Cancel_Period As String
    Public m_sMsg_37_Are_you_sure_you_wish_to_Cancel_Folio As String
    Public m_sMsg_43_Are_you_sure_you_wish_to_Cancel_Reserva As String
    Public m_sMsg_15_for_Reservation As String
    Public m_sMsg_100_The_Payment_has_already_been_collected As String
    Public m_sMsg_83_Any_refund_due_the_guest_needs_to_be_ap As String
    Public m_sMsg_28_Clerk_informed_of_CRS_Refund As String
    Public m_sMsg_18_Cancel_Reservation As String
    Public m_sMsg_3_UC_CXL As String
    Public m_sMsg_18_Main_Reservation As String
    Public m_sMsg_30_Cancel_Confirmation_Number_is As String
    Public m_sMsg_17_Reason_for_Cancel As String
    Public m_sMsg_26_Reason_for_Cancel_Required As String
    Public m_sMsg_10_CXLReason As String
    Public m_sMsg_26_Cancel_ResRemove_Activity As String
    Public m_sMsg_6_Failed As String
    Public m_sMsg_47_Could_not_Cancel_this_Reservation_or_Su As String
    Public m_sMsg_20_EMail_Confirm_Letter As String
    Public m_sMsg_20P_EMail_Proforma_Invoice As String
    Public m_sMsg_21_The_Email_was_sent_to As String
    Public m_sMsg_51_Please_Select_a_Reservation_or_SubFolio As String
    ''' <summary>
    ''' This field and the next two repeat the wording of m_sMsg_Please_select_the_Market_Segment,
    ''' m_sMsg_Please_select_the_Referral_Method and m_sMsg_Please_enter_the_Reason_for_Stay.
    ''' m_sMsg_0xa4253e2e_Please_enter_the_Reason_for_Sta covers the reason a third time. Each one
    ''' is its own field.
    ''' </summary>
    Public m_sMsg_32_Please_select_the_Market_Segment As String
    Public m_sMsg_33_Please_select_the_Referral_Method As String
    Public m_sMsg_32_Please_enter_the_Reason_for_Stay As String
    Public m_sMsg_58_This_Reservation_has_been_CheckedOut_a As String
    Public m_sMsg_98_This_Reservation_has_been_Canceled_and_ As String
    Public m_sMsg_38_This_Folio_has_been_CheckedIn_Already As String
    Public m_sMsg_52_This_Folio_has_been_CheckedOut_and_Can As String
    Public m_sMsg_86_This_Folio_has_been_Canceled_and_Can_No As String
    Public m_sMsg_39_This_Folio_Type_is_not_able_to_CheckIN As String
    Public m_sMsg_62_The_Arrival_Date_does_not_match_Can_no As String
    Public m_sMsg_36_Please_Select_a_Room_to_CheckIn_to As String
    ''' <summary>
    ''' This is separate from m_sMsg_Room_is_Currently_Occupied, and m_sMsg_16_Check_In_Process is
    ''' separate from m_sMsg_Check_In_Process.
    ''' </summary>
    Public m_sMsg_27_Room_is_Currently_Occupied As String
    Public m_sMsg_55_Room_Status_is_Dirty_Would_you_still_l As String
    Public m_sMsg_18_Room_Status_Dirty As String
    Public m_sMsg_16_Check_In_Process As String
    Public m_sMsg_61_This_guest_is_not_a_LORDATIX_member_would_y As String
    Public m_sMsg_47_Guest_does_NOT_agree_with_Terms_and_Con As String
    Public m_sMsg_44_Please_Select_a_Reservation_to_Undo_Che As String
    Public m_sMsg_45_This_Reservation_is_not_able_to_Undo_Ch As String
    '***
    Public m_sMsg_34_Please_enter_Valid_Guest_Last_Name As String
    Public m_sMsg_35_Please_enter_Valid_Guest_First_Name As String

    Public m_sMsg_35_Please_enter_Valid_Guest_Birth_Date As String
    ' This one is now being used in several places.
    Public m_sMsg_57_Invalid_LORDATIX_N_Must_start_with_600663 As String

    ''' <summary>
    ''' This and the next field are distinct from m_sMsg_Invalid_Arrival_Date and
    ''' m_sMsg_Invalid_Departure_Date. Code that shows one of these texts depends on that specific
    ''' field being filled.
    ''' </summary>
    Public m_sMsg_20_Invalid_Arrival_Date As String
    Public m_sMsg_22_Invalid_Departure_Date As String
    Public m_sMsg_9_UC_D8SWIPED8 As String
    Public m_sMsg_9_UC_8SWIPED8D As String
    Public m_sMsg_12_EstP_Balance As String
    Public m_sMsg_5_UC_LOCAL As String
    Public m_sMsg_9_3rd_PARTY As String
    Public m_sMsg_2_UC_IN As String
    Public m_sMsg_12_CurP_Balance As String
    Public m_sMsg_3_UC_OUT As String
    Public m_sMsg_3_UC_GTD As String
    Public m_sMsg_3_UC_HLD As String
    Public m_sMsg_7_Balance As String
    Public m_sMsg_2_No As String
    Public m_sMsg_3_Yes As String

    ''*********
    '// Used in frmPrevRes
    Public m_sMsg_13_Look_up_IATA3 As String
    Public m_sMsg_9_LoadCombo As String
    ''' <summary>
    ''' This field and the next one are separate from
    ''' m_sMsg_Reservation_is_currently_being_updated_by and m_sMsg_Cannot_obtain_current_lock.
    ''' </summary>
    Public m_sMsg_41_Reservation_is_currently_being_updated_ As String
    Public m_sMsg_27_Cannot_obtain_current_lock1 As String
    Public m_sMsg_30_The_Credit_Card_is_Expired_111 As String
    Public m_sMsg_12_UC_CENTRAL_BILL As String
    Public m_sMsg_78_This_reservation_is_a_CENTRAL_BILL_and_ As String
    Public m_sMsg_25_Two_Way_Interface_Warning As String
    Public m_sMsg_15_VM_Channel_Mgmt As String
    Public m_sMsg_3_LC_3rd As String
    Public m_sMsg_5_Party As String
    Public m_sMsg_28_This_reservation_was_made_by As String
    Public m_sMsg_47_Any_changes_to_Dates_or_Rates_should_be As String
    Public m_sMsg_17_Interface_Warning As String
    Public m_sMsg_28_UC_BEST_WESTERN_REWARDS_MEMBER1 As String
    Public m_sMsg_0x4656650d_3rd_Party As String
    Public m_sMsg_0x0480712a_TIER_LEVEL As String
    Public m_sMsg_0x0f3a4334_Credit_Card_has_Expired As String
    Public m_sMsg_0x89be6475_WARNING_GUEST_IS_A_SKIP As String
    Public m_sMsg_0x2ded7899_WARNING_GUEST_IS_A_DO_NOT_REN As String
    Public m_sMsg_0x52fe7160_GUEST_IS_BEST_WESTERN_REWARDS_M As String
    Public m_sMsg_0xd0c8665d_Guest_History_Detail As String
    Public m_sMsg_0x002c9a69_Old As String
    Public m_sMsg_0x002c8259_New As String
    Public m_sMsg_0x047ba423_CONF_ As String
    Public m_sMsg_0x0042b8df_FOLIO As String
    Public m_sMsg_0x210664d0_GUEST_ID As String
    Public m_sMsg_0x26a024d0_GROUP_ID As String
    Public m_sMsg_0x4476c25c_ARRIVAL As String
    Public m_sMsg_0x04471025_DEPARTURE As String
    Public m_sMsg_0x056bbf23_ROOM_ As String
    Public m_sMsg_0x00051c45_TYPE As String
    Public m_sMsg_0x00056405_RATE As String
    Public m_sMsg_0x0c77a1b0_DISCOUNT As String
    Public m_sMsg_0x140bf5f4_RES_ACTV_DETAIL_ID As String
    Public m_sMsg_0x056014d4_RES_ID As String
    Public m_sMsg_0x456144d4_ACTV_ID As String
    Public m_sMsg_0x47b423b2_ACCT_CODE_ID As String
    Public m_sMsg_0x66c54db9_DESCRIPTION As String
    Public m_sMsg_0x76647b40_ACCT_CODE As String
    Public m_sMsg_0x47640165_START_DATE As String
    Public m_sMsg_0x1a640401_END_DATE As String
    Public m_sMsg_0x476508f5_START_TIME As String
    Public m_sMsg_0x1a650d91_END_TIME As String
    Public m_sMsg_0x004c0183_ITEMS As String
    Public m_sMsg_0x04511913_ADULTS As String
    Public m_sMsg_0x0047cd84_CHILD As String
    Public m_sMsg_0x637b87d9_CHARGEITEM As String
    Public m_sMsg_0x37b16dd2_CHARGEADULT As String
    Public m_sMsg_0x37b3b1c2_CHARGECHILD As String
    Public m_sMsg_0x6170a059_SUBTOTAL As String
    Public m_sMsg_0x00005048_TAX As String
    Public m_sMsg_0x0050a05c_TOTAL As String
    Public m_sMsg_0x7b991b17_COMMENTS As String
    Public m_sMsg_0x016450a3_POSTED_DATE As String
    Public m_sMsg_0x61c532e6_CASH_TRANS_LOG As String
    Public m_sMsg_0x61447b40_ACTV_CODE As String
    Public m_sMsg_0x60411a2a_FREQUENCY As String
    Public m_sMsg_0x3e9de255_MIN_RENTAL_Mins As String
    Public m_sMsg_0xc47c42a8_MIN_CHARGE As String
    Public m_sMsg_0xfb6d9888_INCREMENTMins As String
    Public m_sMsg_0xbe1a5f2a_INCREMENT_CHARGE As String
    Public m_sMsg_0x047c4635_CHARGE As String
    Public m_sMsg_0xcb9fbeba_INTERNAL_COMMENTS As String
    Public m_sMsg_0x83cdefc6_REV_DURATION_Mins As String
    Public m_sMsg_0x527bb2bf_ALLOW_CASH_CUSTOMERS As String
    Public m_sMsg_0x4cd221f7_You_have_selected As String
    Public m_sMsg_0x00427fb9_Daily As String
    Public m_sMsg_0x3c52ffa5_Open_Times As String
    Public m_sMsg_0x209b0fd3_Revolving As String
    Public m_sMsg_0x2652fb76_Set_Times As String

    ''' <summary>
    ''' This name differs from m_sMsg_0x3c52ffa5_Open_Times in both the hex part and the casing. VB
    ''' ignores case, so the two declarations coexist only because their hex parts differ. Renaming
    ''' either so that only the casing differed would not compile.
    ''' </summary>
    Public m_sMsg_0x3c72fda5_open_times As String
    Public m_sMsg_0x5a6e6791_which_is_an As String
    Public m_sMsg_0x742e0e3f_activity As String
    Public m_sMsg_0x1ef5a6e4_which_is As String
    Public m_sMsg_0x413613c4_charged_per As String
    Public m_sMsg_0xc62f15ed_charged_per_item As String
    Public m_sMsg_0xa5d7b741_Min_rental_charge_is As String
    Public m_sMsg_0x472ac861_Additional_Rental_Charge_is As String
    Public m_sMsg_0x00006082_for As String
    Public m_sMsg_0x004bf91e_Mins As String
    ''' <summary>
    ''' This field, m_sMsg_0x637b87d9_CHARGEITEM and m_sMsg_Charge_Item are three independent
    ''' fields. The same applies to the adult and child charge captions. As with the open-times
    ''' pair, VB's case-insensitivity means the hex part is what keeps the near-identical names
    ''' apart.
    ''' </summary>
    Public m_sMsg_0x17ba7d8e_ChargeItem As String
    Public m_sMsg_0x7b36dd3b_ChargeAdult As String
    Public m_sMsg_0xfd1b1c5c_and_ChargeChild As String
    Public m_sMsg_0xb9fbe9b6_Internal_Comments As String
    Public m_sMsg_0x040bf094_ACTV_DETAIL_ID As String
    Public m_sMsg_0x00042625_Date As String
    Public m_sMsg_0x0045a24b_Clerk As String
    Public m_sMsg_0x00052fb5_Time As String
    Public m_sMsg_0x2b34dc38_Field_Action As String
    Public m_sMsg_0xa6507b7c_Old_Value As String
    Public m_sMsg_0x25507b7d_New_Value As String

    Public m_sMsg_0x01703098_Scanner_Error As String
    ''' <summary>
    ''' This field and the next two are separate from the plain m_sMsg_Please_enter_Guest_Last_Name,
    ''' m_sMsg_Please_enter_Guest_First_Name and m_sMsg_Please_select_the_Method_of_Payment fields.
    ''' </summary>
    Public m_sMsg_0x9b387909_Please_enter_the_Guest_Last_Nam As String
    Public m_sMsg_0x915a26d7_Please_enter_the_Guest_First_Na As String
    Public m_sMsg_0x5783374b_Please_select_the_Method_of_Pay As String
    Public m_sMsg_0x19e20640_Arrival_Date_must_be_stated As String
    Public m_sMsg_0x3e54055d_Departure_Date_must_be_stated As String
    Public m_sMsg_0x4db15fee_Room_Type_must_be_selected As String
    Public m_sMsg_0x35b0011c_Country_Code As String
    Public m_sMsg_0x43345963_Area_Code As String
    Public m_sMsg_0x56a3125d_Local_Phone_ As String
    Public m_sMsg_0x7e4020b6_Local_Fax_ As String
    Public m_sMsg_0x246483b6_Guest_Name As String
    Public m_sMsg_0x3d11494b_OverRide_Weekly As String
    Public m_sMsg_0xcbbe619a_OverRide_Monthly As String
    Public m_sMsg_0x23d4456c_OverRide_Rates As String
    Public m_sMsg_0x07e0436b_Arrival_Date As String
    Public m_sMsg_0xa4253e2e_Please_enter_the_Reason_for_Sta As String
    ''' <summary>
    ''' This field and the next one differ only in their hex part, and both are separate from
    ''' m_sMsg_SWIPED and the two m_sMsg_9_UC_ SWIPED fields. These are five distinct fields, and
    ''' setting one fills none of the others.
    ''' </summary>
    Public m_sMsg_0xf63c4145_SWIPED As String
    Public m_sMsg_0x63c416a2_SWIPED As String
    Public m_sMsg_0x8afa7eac_WalkIn_Reservation As String
    Public m_sMsg_0x6d237bbb_New_Reservation As String
    Public m_sMsg_0x44ac14ab_Room_Blocked As String
    ''' <summary>
    ''' This is separate from m_sMsg_Please_enter_Folio_Name.
    ''' </summary>
    Public m_sMsg_0x055e6c8d_Please_enter_Folio_Name As String
    Public m_sMsg_0x99f4b851_Room_Move As String
    Public m_sMsg_0x00432f21_Guest_moved_room As String
    Public m_sMsg_0x22374dba_Guest_moved_from_room As String
    Public m_sMsg_0x0000072f_to As String
    Public m_sMsg_0x52654998_Set_Room As String
    Public m_sMsg_0x042e53af_Dirty As String
    Public m_sMsg_0xb7e9a438_Room_Block_Released As String
    Public m_sMsg_0x07aa042f_Company_Default As String
    Public m_sMsg_0x801ed79a_This_City_Ledger_Account_allows As String
    Public m_sMsg_0x61d4d5ad_Payment_Method As String
    Public m_sMsg_0x3d6aa525_WeekDay_Discount As String
    Public m_sMsg_0x3d6abbf5_WeekEnd_Discount As String
    Public m_sMsg_0x004a0c02_OTHER As String
    Public m_sMsg_0x2207d9a4_Look_up_IATA As String
    Public m_sMsg_0x4004a7c4_DEPOSIT As String
    Public m_sMsg_0x056131a4_REFUND As String
    Public m_sMsg_0x42a621c4_FORFEIT As String
    Public m_sMsg_0x19ffeea3_Can_only_Refund_Deposits As String
    ''' <summary>
    ''' This is separate from
    ''' m_sMsg_Payment_has_already_been_paid_to_hotel_You_may_need_to_collect_additional_funds_or_wish_to_refund_an_adjustment_might_also_be_necessary_Do_you_wish_to_modify_this_stay.
    ''' </summary>
    Public m_sMsg_0x4e2d993f_Payment_has_already_been_paid_t As String
    Public m_sMsg_0x3b038cfb_ERROR_Hardware_IO_failure As String
    Public m_sMsg_0x8ca838bd_ERROR_Printer_port_already_use As String
    Public m_sMsg_0x5eff995a_ERROR_Out_of_memory As String
    Public m_sMsg_0xfe2262d4_ERROR_Scanner_type_is_not_supp As String
    Public m_sMsg_0x7cbadc13_Will_retry_using_the_current_st As String
    Public m_sMsg_0x102eb1ef_ERROR_USA_template_database_fi As String
    Public m_sMsg_0x91ece965_ERROR_No_image_found_in_the_sc As String
    Public m_sMsg_0x216229bb_ERROR_Invalid_license As String
    Public m_sMsg_0x407af61d_Scan_Failed As String
    Public m_sMsg_0xb588660a_Please_load_scanner_with_ID_Doc As String
    Public m_sMsg_0xc04b7793_ERROR_License_expired As String
    Public m_sMsg_0x797354fa_ERROR_License_does_not_match_t As String
    Public m_sMsg_0x18e5210b_ERROR_Scanner_is_not_connected As String
    Public m_sMsg_0x4c984c97_ERROR_State_type_is_not_suppor As String
    Public m_sMsg_0x5ce8eeba_Groups_Guarantee_Type_is_payin As String
    Public m_sMsg_0xc297a9f6_Cannot_change_Guest_History_inf As String
    Public m_sMsg_0xa738df98_Cannot_change_Guest_History_inf As String
    Public m_sMsg_0xb1bff3da_ID_Scanned_does_NOT_match_curre As String
    Public m_sMsg_0x17446c3c_Change_Guest As String
    Public m_sMsg_0x47403c6e_Info_on_Card_is_different_Upda As String
    Public m_sMsg_0x4e11894e_Replace_Guest_Info As String
    Public m_sMsg_0x14bedc3b_If_Guest_Name_and_LORDATIX_do_not_ As String
    Public m_sMsg_0x0279deec_Two_Way_Warning As String
    Public m_sMsg_0xb0f3c790_Loyalty_Club_ As String
    Public m_sMsg_0x8a91de50_There_are_no_more As String
    Public m_sMsg_0x15fd45eb_left_in_inventory As String
    Public m_sMsg_0x03da5b6e_This_LORDATIX_Profile_does_not_match As String
    Public m_sMsg_0x3e382b10_Do_you_want_to_change_the_Guest As String
    Public m_sMsg_0x745e306e_Name_Change As String
    Public m_sMsg_0xe96b72c2_This_LORDATIX_Profile_does_not_match As String
    Public m_sMsg_0xefb88cf4_Do_you_want_to_change_the_addre As String
    Public m_sMsg_0x102c4c31_Address_Change As String
    Public m_sMsg_0x20440585_Res_Move_Arrive As String
    Public m_sMsg_0x20032dd4_Res_Move_Depart As String
    Public m_sMsg_0x0004e23d_Item As String
    Public m_sMsg_0x6947829d_Activity_Deleted_For_Res As String

    Public m_sMsg_0x227f8d38_DetailID As String
    Public m_sMsg_Invalid_Num_Rooms_Must_Be_Greater_Than_0 As String
    Public m_sMsg_Please_enter_Email As String
    Public m_sMsg_Only_current_reservation_of_Multi_Res As String
    Public m_sMsg_This_Res_Flagged_NoShow As String

    'New Reservation
    ''' <summary>
    ''' All state from here down is per instance, not Shared. Each open reservation form keeps its
    ''' own reservation, guest, rate and activity data. A newly created form starts from the type
    ''' defaults: 0, False, Nothing, and Date.MinValue for dates.
    ''' </summary>
    Public miResStatus As Integer
    'pcr 11011
    Public miLstUsedRoomNgDays As Integer
    Public mblnNoWeekEnds As Boolean
    ''' <summary>
    ''' This is declared outside the designer region but is still WithEvents. Assigning a new
    ''' GroupBox to it detaches Handles-clause handlers from the old instance and attaches them to
    ''' the new one.
    ''' </summary>
    Friend WithEvents grpGuestTextEnable As System.Windows.Forms.GroupBox


    ''' <summary>
    ''' These are the form's public events; any code holding the form can attach to them with
    ''' AddHandler. RaiseEvent with no handler attached does nothing and raises no error. When
    ''' nothing subscribes, the form keeps running, but whatever a subscriber would have done does
    ''' not happen.
    ''' </summary>
    Public Event LoadMDIChild As LoadMDIChildEventHandler
    Public Event UpdateResTabs As UpateResTabEventHandler
    Public Event ChangeResMode As ChangeResModeEventHandler
    Public Event ChangeCancelButton As ChangeCancelButtonEventHandler


    ' This is to update the balance of cash activity and load up the payment detail screen
    Public Event LoadCashDtl As LoadCashDetail
    Private maDate As System.DateTime
    ' Database
    Private mdsFroRes As DataSet       ' 700 ROWS
    Private mdsFroGro As DataSet
    Private mdtMinNightStays As DataTable
    Private mdt As DataTable
    Private mdtResWaitList As DataTable
    Private mdsFroGueHis As DataSet
    ''' <summary>
    ''' This table is Nothing until it is loaded. Reading Rows from it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private mdtPropertyInfo As DataTable
    Private mintPropertyCountry As Integer
    'Used to Track Current Reservation Into
    'MODIFY  MULTIRESID  CONFIRM  RATETYPE
    Private mintCCAuthID As Integer

    ' Other
    Private mttToolTip As System.Windows.Forms.ToolTip
    Private strToolTipDesc As String

    'Reservation History 
    Private mdtResHistory As DataTable

    'Arraylists
    Private arrLanguage As ArrayList
    ''' <summary>
    ''' An ArrayList stores Object. Every item read back from these lists is late-bound under Option
    ''' Strict Off, so an element of the wrong type surfaces only where it is used, not where it is
    ''' added. Each list is also Nothing until it is created.
    ''' </summary>
    Private arrPaymentType As ArrayList
    Private arrCountry As ArrayList
    Private arrTravel As ArrayList
    Private arrStates As ArrayList
    Private arrDiscount As ArrayList
    Private arrDiscountWknd As ArrayList
    Private arrPackage As ArrayList
    Private arrConfPref As ArrayList
    Private arrSource As ArrayList
    Private arrMarket As ArrayList
    Private arrReferral As ArrayList
    Private arrReason As ArrayList
    Private arrRoomTypes As ArrayList
    Private arrCustomLetter As ArrayList    ' VM-1897
    Private arrRooms As ArrayList
    Private arrExtra1 As ArrayList
    Private arrExtra2 As ArrayList

    Private arrRateType As ArrayList       '//////////
    Private arrGuestType As ArrayList
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList


    ''' <summary>
    ''' A Date can never be Nothing. Until it is assigned, this field holds Date.MinValue. In VB, d
    ''' = Nothing compares against Date.MinValue, so that test means "not yet set" here. The same
    ''' holds for every Date and DateTime field in this class.
    ''' </summary>
    Private mdArrivalDate As DateTime
    Private mdDepartureDate As DateTime
    Private mdArrivalDate_Switch As DateTime

    Private mdtLookupActivities As DataTable
    Private mdtLookupActivityDetails As DataTable

    Private mdsResActvDetails As DataSet
    Private mdtResActivityDetails As DataTable      '// 900 Rows
    Private m_intActivityID As Integer

    'Accommodation related variables
    Private mblnSettingupGrid As Boolean
    ''' <summary>
    ''' An array field stays Nothing until it is given a ReDim or an assignment. Indexing it or
    ''' calling UBound on it before that throws.
    ''' </summary>
    Private maArrayDateCol() As DateTime
    Private mdBeginDate As DateTime
    Private mdEndDate As DateTime

    'selected accomm related variables
    Private miSelActivityID As Integer
    Private mdSelStartDate As DateTime
    Private mdSelEndDate As DateTime
    Private msSelStartTime As String
    Private msSelEndTime As String

    Private rgSelectedRange As C1.Win.C1FlexGrid.CellRange

    Private mblnEditMode As Boolean
    Private mblnSaveResActvMode As Boolean

    Private mintMouseRow As Integer
    Private mintMouseCol As Integer

    Private mstrDriverLicense As String
    Private mstrDriverLicenseState As String
    Private mstrCarMake As String
    Private mstrCarYear As String
    Private mstrCarLicense As String
    Private mstrCarState As String
    Private mstrLORDATIXTier As String               'pcr 4261
    ''' <summary>
    ''' This is declared As Integer despite the str prefix. Under Option Strict Off a String
    ''' assigned to it is converted implicitly, and text that is not numeric throws
    ''' InvalidCastException at the assignment.
    ''' </summary>
    Private mstrLORDATIX_PromotionCodeID As Integer        'pcr 5316
    Private mintLanguageID As Integer
    '///////////////Two Way Warning
    Private mTW_GuestHistoryID As Integer
    Private mTW_GuestLName As String
    Private mTW_GuestFName As String
    Private mTW_ArrivalDate As Date
    Private mTW_DepartureDate As Date
    Private mTW_NumAdults As Integer
    Private mTW_NumKids As Integer
    Private mTW_NumRooms As Integer
    Private mTW_RoomTypeID As Integer
    Private mTW_RoomID As Integer
    Private mTW_RateType As Integer
    ''' <summary>
    ''' This is the only field in this group that holds a reference type rather than a value. It is
    ''' Nothing until a table is assigned.
    ''' </summary>
    Private mTW_RoomRates As DataTable
    Private mTW_DiscountCode As String
    Private mTW_OverrideRate As String
    Private mTW_AddOnPKG As Integer
    Private mTW_Extras As String
    Private mTw_TaxStatus As Integer
    Private mTW_PaymentMethodID As String
    Private mTW_CCNum As String
    Private mTW_ExpDate As String
    Private mTW_City As String
    Private mTW_State As Integer
    Private mTW_ZIP As Integer
    Private mTW_Country As Integer
    Private mTW_Telephone As String
    Private mTW_GuestEMail As String
    Private mTW_Comments As String
    Private mTW_NumRequests As Integer
    Private mTW_TravelAgentID As Integer
    Private mTW_SourceCodeID As Integer
    Private mTW_FranchiseMemberCode As String
    Private mTW_GroupID As Integer  'pcr 5080
    'Walk In Reservation 
    Private mWI_GuestHistoryID As Integer
    Private mWI_GuestLName As String
    Private mWI_GuestFName As String
    Private mWI_ArrivalDate As Date
    Private mWI_DepartureDate As Date
    Private mWI_NumAdults As Integer
    Private mWI_NumKids As Integer
    Private mWI_NumRooms As Integer
    Private mWI_RoomTypeID As Integer
    Private mWI_RommNum As Integer
    Private mWI_RateType As Integer
    ''' <summary>
    ''' This is the walk-in counterpart of mTW_RoomRates, and it is also Nothing until a table is
    ''' assigned.
    ''' </summary>
    Private mWI_RoomRates As DataTable
    Private mWI_DiscountCode As String
    Private mWI_OverrideRate As String
    Private mWI_AddOnPKG As Integer
    Private mWI_Extras As String
    Private mWI_TaxStatus As Integer
    Private mWI_PaymentMethodID As String
    Private mWI_CCNum As String
    Private mWI_ExpDate As String
    Private mWI_City As String
    Private mWI_State As Integer
    Private mWI_ZIP As Integer
    Private mWI_Country As Integer
    Private mWI_Telephone As String
    Private mWI_GuestEMail As String
    Private mWI_Comments As String
    Private mWI_NumRequests As Integer
    Private mWI_TravelAgentID As Integer
    Private mWI_SourceCodeID As Integer
    Private mWI_FranchiseMemberCode As String
    'ID Scanner
    Private mblnIDScanner As Boolean

    ' Message Displayed Once Per Screen Flag 
    Private mblnDiscountWarning As Boolean
    Private mblnCentralResWarning As Boolean
    Private mblnCentralBillWarning As Boolean
    Private mblnLORDATIXWarning As Boolean
    ' / Room Overbook Single Warning Display
    Private mblnUsedORPwd As Boolean

    ' City Ledger Applied

    ' Swiped Variables

    Private ttRes As ToolTip       '// To show tooltip on the tab page
    Private strResCreatedBy As String
    Private m_RegCard As RegCard

    'Milestone

    Private iCalMode As CalMode

    ' used to determine the original date selected from Reservations Screen.
    Private mstrOrgArrivalDate As String
    Private mstrOrgDepartureDate As String

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control below is WithEvents. Handles clauses follow whichever instance the field
    ''' currently references, and a field set to Nothing raises no events to those handlers.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents cboRateType As System.Windows.Forms.ComboBox
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents cboDCodeWknd As System.Windows.Forms.ComboBox
    Friend WithEvents cboDCodeWk As System.Windows.Forms.ComboBox
    Friend WithEvents cboPkg As System.Windows.Forms.ComboBox
    Friend WithEvents cboPmtMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cboProfile As System.Windows.Forms.ComboBox
    Friend WithEvents cboConf As System.Windows.Forms.ComboBox
    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA As System.Windows.Forms.ComboBox
    Friend WithEvents cboTax As System.Windows.Forms.ComboBox
    Friend WithEvents cboExtra2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboExtra1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtKids As System.Windows.Forms.TextBox
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents txtAdults As System.Windows.Forms.TextBox
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents cboCustomConfLetter As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents txtNights As System.Windows.Forms.TextBox
    Friend WithEvents txtLORDATIXSwipe As System.Windows.Forms.TextBox
    Friend WithEvents txtLORDATIXSwipe2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLORDATIXTier As System.Windows.Forms.TextBox
    Friend WithEvents pbLORDATIXLookup As System.Windows.Forms.Button
    Friend WithEvents lblLoyaltyID As System.Windows.Forms.Label
    Friend WithEvents btnEventGroup As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtHSKPIns As System.Windows.Forms.TextBox
    Friend WithEvents Cal1 As MonthCalendar
    Friend WithEvents pbMessages As PictureBox
    Friend WithEvents btnGroupAdd As Button
    Friend WithEvents cboPhoneType1 As ComboBox
    Friend WithEvents cboPhoneType2 As ComboBox
    Friend WithEvents txtState As TextBox
    Friend WithEvents btnCompanyAdd As Button
    Friend WithEvents btnViewBWTransID As Button
    Friend WithEvents btnNewArrival As Button
    Friend WithEvents btnVoid As Button
    Friend WithEvents btnCal3 As Button
    Friend WithEvents pbArrowLL As PictureBox
    Friend WithEvents pbArrowRR As PictureBox
    Friend WithEvents pbArrowL As PictureBox
    Friend WithEvents pbArrowR As PictureBox
    Friend WithEvents txtSDDate As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents grdActivityDetails As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdActivities As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpresactvdetails As System.Windows.Forms.GroupBox
    Friend WithEvents grdResActivityDetail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblSelectedActivity As System.Windows.Forms.Label
    Friend WithEvents Cal2 As MonthCalendar
    Friend WithEvents Label23 As Label
    Friend WithEvents txtActvCharge As TextBox
    Friend WithEvents lblActvCharge As Label
    Friend WithEvents btnShowExistingActv As Button
    Friend WithEvents btnReserveNewActv As Button
    Friend WithEvents Label28 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents btnShowExistingActv1 As Button
    Friend WithEvents btnReserveNewActv1 As Button
    Friend WithEvents txtActivityTax As TextBox
    Friend WithEvents txtActivityCharge As TextBox

#End Region
End Class
