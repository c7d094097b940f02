' Holds the form's user-facing message and label text as private string fields, along with the
' constructor and disposal logic for the Windows Forms class it extends. Each field is an instance
' field set by its initializer, so every new form object gets its own copies before the
' constructor body runs. The constructor then builds the controls through InitializeComponent.
' Dispose releases the component container and then hands off to the base Form. Option Explicit On
' makes every variable in this part of the class require a declaration.
Option Explicit On


Partial Public Class frmSetActv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are ordinary instance fields rather than Const or ReadOnly, so code in the class can
    ''' reassign any of them at run time. Many names stop mid-word, so search by the string value
    ''' when looking for a particular message.
    ''' </summary>
    Private m_sMsg_Active_Reservations_has_booked_this_activi As String = "Active Reservations has booked this activity so Frequency can't be changed now."
    Private m_sMsg_BelroVan As String = "BelroVan"
    Private m_sMsg_Mins As String = "Mins"
    Private m_sMsg_UC_HR As String = "HR"
    ''' <summary>
    ''' The date texts describe three checks for each date: a value that is not a valid date, a
    ''' value compared against today, and the order against the other date. Both ordering texts are
    ''' strict ("greater than", "less than"), so an end date equal to the start date is described as
    ''' invalid.
    ''' </summary>
    Private m_sMsg_Invalid_startdate_Date As String = "Invalid startdate Date!"
    Private m_sMsg_startdate_Date_can_not_be_less_than_Today As String = "startdate Date can not be less than Today."
    Private m_sMsg_Can_not_change_the_dates_as_active_reserva As String = "Can not change the dates as active reservation with activities found."
    Private m_sMsg_Invalid_enddate_Date As String = "Invalid enddate Date!"
    Private m_sMsg_enddate_Date_must_be_greater_than_or_equal As String = "enddate Date must be greater than or equal to Today."
    Private m_sMsg_enddate_Date_must_be_greater_than_the_star As String = "enddate Date must be greater than the startdate Date."
    Private m_sMsg_startdate_Date_must_be_less_than_the_endda As String = "startdate Date must be less than the enddate Date"
    ''' <summary>
    ''' The upper-case labels from ID through INTERNAL COMMENTS follow the attributes of an activity
    ''' in order. The seven weekdays run from SUN to SAT between TYPE and START DATE.
    ''' </summary>
    Private m_sMsg_UC_ID As String = "ID"
    Private m_sMsg_UC_CODE As String = "CODE"
    Private m_sMsg_UC_DESCRIPTION As String = "DESCRIPTION"
    Private m_sMsg_UC_ACCT_CODE As String = "ACCT CODE"
    Private m_sMsg_UC_FREQUENCY As String = "FREQUENCY"
    Private m_sMsg_UC_TYPE As String = "TYPE"
    Private m_sMsg_UC_SUN As String = "SUN"
    Private m_sMsg_UC_MON As String = "MON"
    Private m_sMsg_UC_TUE As String = "TUE"
    Private m_sMsg_UC_WED As String = "WED"
    Private m_sMsg_UC_THU As String = "THU"
    Private m_sMsg_UC_FRI As String = "FRI"
    Private m_sMsg_UC_SAT As String = "SAT"
    Private m_sMsg_UC_START_DATE As String = "START DATE"
    Private m_sMsg_UC_END_DATE As String = "END DATE"
    ''' <summary>
    ''' Unlike the other headings, this label carries its unit in the text. Any change to how the
    ''' revolving duration is measured should also be reflected here.
    ''' </summary>
    Private m_sMsg_REV_Mins As String = "REV (Mins)"
    Private m_sMsg_UC_QTY As String = "QTY"
    Private m_sMsg_UC_CHARGE As String = "CHARGE"
    Private m_sMsg_UC_MIN_RENTAL_PERIOD As String = "MIN RENTAL PERIOD"
    Private m_sMsg_UC_MIN_RENTAL_CHARGE As String = "MIN RENTAL CHARGE"
    Private m_sMsg_UC_ADDL_RENTAL_PERIOD As String = "ADDL RENTAL PERIOD"
    Private m_sMsg_UC_ADDL_RENTAL_CHARGE As String = "ADDL RENTAL CHARGE"
    Private m_sMsg_UC_INTERNAL_COMMENTS As String = "INTERNAL COMMENTS"
    ''' <summary>
    ''' Daily/Revolving, Set Times/Open Times and Guest/Item form three pairs of choice words. Later
    ''' messages mention 'Open Time' type activities and Revolving Duration, so renaming one of
    ''' these words should be matched in those sentences.
    ''' </summary>
    Private m_sMsg_Daily As String = "Daily"
    Private m_sMsg_Revolving As String = "Revolving"
    Private m_sMsg_Set_Times As String = "Set Times"
    Private m_sMsg_Open_Times As String = "Open Times"
    Private m_sMsg_Guest As String = "Guest"
    Private m_sMsg_Item As String = "Item"
    Private m_sMsg_Activity_code_must_not_be_blank As String = "Activity code must not be blank"
    Private m_sMsg_Activity_code_in_use As String = "Activity code in use."
    Private m_sMsg_Description_must_not_be_blank As String = "Description must not be blank."
    Private m_sMsg_Frequency_must_not_be_blank As String = "Frequency must not be blank."
    Private m_sMsg_Accounting_code_must_not_be_blank As String = "Accounting code must not be blank."
    Private m_sMsg_Total_Items_must_not_be_blank As String = "Total Items must not be blank."
    Private m_sMsg_Total_Items_must_be_numeric_only As String = "Total Items must be numeric only."
    Private m_sMsg_Total_Items_cant_be_less_than_reserved_qu As String = "Total Items can't be less than reserved quantity"
    Private m_sMsg_Revolving_Duration_must_not_be_blank_for_R As String = "Revolving Duration must not be blank for Revolving Activity."
    Private m_sMsg_Charge_Type_must_not_be_blank As String = "Charge Type must not be blank."
    Private m_sMsg_Item_Charge_must_not_be_blank As String = "Item Charge must not be blank."
    Private m_sMsg_Invalid_entry_in_Item_Charge As String = "Invalid entry in Item Charge"
    ''' <summary>
    ''' Unlike the neighbouring sentences, this fragment starts in lower case and has no full stop.
    ''' </summary>
    Private m_sMsg_LC_only_digits_comma_and_decimal_point_a As String = "only digits, comma, and decimal point allowed"
    Private m_sMsg_Cost_Per_Adult_must_not_be_blank As String = "Cost Per Adult must not be blank."
    Private m_sMsg_Cost_Per_Child_must_not_be_blank As String = "Cost Per Child must not be blank."
    Private m_sMsg_Invalid_entry_in_Cost_Per_Adult As String = "Invalid entry in Cost Per Adult"
    Private m_sMsg_Invalid_entry_in_Cost_Per_Child As String = "Invalid entry in Cost Per Child"
    Private m_sMsg_Please_check_the_valid_Days_of_Week_for_th As String = "Please check the valid Days of Week for this Activity."
    Private m_sMsg_Start_Date_must_not_be_blank As String = "Start Date must not be blank."
    Private m_sMsg_End_Date_must_not_be_blank As String = "End Date must not be blank."
    Private m_sMsg_Please_check_Start_A_End_Date_for_this_Act As String = "Please check Start & End Date for this Activity."
    Private m_sMsg_Please_check_Start_A_End_DateTime_for_thi As String = "Please check Start & End Date/Time for this Activity."
    Private m_sMsg_Start_Time_must_not_be_blank_for_a_Activit As String = "Start Time must not be blank for a Activity."
    Private m_sMsg_End_Time_must_not_be_blank_for_a_Activity As String = "End Time must not be blank for a Activity."
    Private m_sMsg_Please_check_StartEnd_Time As String = "Please check Start/End Time."
    Private m_sMsg_Min_Rental_Period_must_not_be_blank_for_O As String = "Min Rental Period must not be blank for 'Open Time' type Activity."
    Private m_sMsg_Min_Rental_Charge_must_not_be_blank_for_O As String = "Min Rental Charge must not be blank for 'Open Time' type Activity."
    Private m_sMsg_Invalid_entry_in_Min_Rental_Charge As String = "Invalid entry in Min Rental Charge"
    Private m_sMsg_Addl_Increment_Period_must_not_be_blank_fo As String = "Addl Increment Period must not be blank for 'Open Time' type Activity."
    Private m_sMsg_Additional_Increment_Rental_Charge_must_no As String = "Additional Increment Rental Charge must not be blank for 'Open Time' type Activity."
    Private m_sMsg_Invalid_entry_in_Additional_Increment_Rent As String = "Invalid entry in Additional Increment Rental Charge"
    Private m_sMsg_Please_check_Start_A_End_Time_for_this_Act As String = "Please check Start & End Time for this Activity. Time Interval less than revolving duration."
    Private m_sMsg_Time_Interval_less_than_Min_Rental_Period_ As String = "Time Interval less than Min Rental Period or Addl Increment."
    ''' <summary>
    ''' The example in this text states the rule it checks: the minimum rental period is a whole
    ''' multiple of the additional increment. With a 30-minute increment, the allowed minimums are
    ''' 30, 60, 90 minutes and so on.
    ''' </summary>
    Private m_sMsg_Please_check_Min_Rental_Period_A_Additiona As String = "Please check Min Rental Period & Additional Increment for this Activity (e.g. if Addl Increment is 30mins, Min Rental can be 30mins or 1hr or 1.30hr..)"
    Private m_sMsg_Cancel_will_revert_the_changes_that_you_ha As String = "Cancel will revert the changes that you have made to this activity."
    Private m_sMsg_Do_you_want_to_continue As String = "Do you want to continue?"
    ''' <summary>
    ''' Some field names carry a number after m_sMsg_. The number appears only in the name; the
    ''' message text itself contains no such number.
    ''' </summary>
    Private m_sMsg_97_Active_Reservations_has_booked_this_act As String = "Active Reservations has booked this activity so Additional Increment (Mins) can't be changed now."
    Private m_sMsg_Delete_Activity As String = "Delete Activity"
    Private m_sMsg_Confirm_Delete As String = "Confirm Delete"
    Private m_sMsg_Activity_is_in_use As String = "Activity is in use."
    ''' <summary>
    ''' The delete-related strings mix a title-case heading, an upper-case notice, a lower-case
    ''' phrase and full sentences. Keep each one's casing and punctuation as it is when editing.
    ''' </summary>
    Private m_sMsg_16_UC_REQUEST_CANCELED As String = "REQUEST CANCELED"
    Private m_sMsg_46_You_are_not_authorized_to_delete_the_ac As String = "You are not authorized to delete the activity."
    Private m_sMsg_15_LC_delete_activity As String = "delete activity"
    Private m_sMsg_14_Delete_failed As String = "Delete failed."
    Private m_sMsg_86_Active_Reservations_has_booked_this_act As String = "Active Reservations has booked this activity so days of activity can't be changed now."

    ''' <summary>
    ''' Field initializers above run right after the implicit base Form constructor call and before
    ''' InitializeComponent. As a result, every message field already holds its text when the
    ''' controls are created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The disposing argument is True when cleanup comes through Dispose and False when it comes
    ''' from the finalizer. In the False case, other managed objects must not be touched.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components is only touched when disposing is True. The
        ' Nothing check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases and comes last. This way the Form releases its window
        ' handle and child controls only after this class has freed its own components.
        MyBase.Dispose(disposing)
    End Sub

End Class
