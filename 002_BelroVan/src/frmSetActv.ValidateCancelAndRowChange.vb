' Validates the activity editing form and drives what happens when the user cancels an edit or
' moves to another row of the activities grid. ValidateData checks the controls in a fixed order
' and stops at the first failure. On failure it sets mblnValidated to False, moves focus to the
' offending control and throws an Exception whose message is shown to the user. The grid's
' row-change handler runs that validation, saves through sbSaveData, and then either rebuilds the
' grid or reloads the selected activity. Any exception cancels the row change. Both handlers share
' the form's mblnAddNew, m_intActivityID, mdtActivities and mdtActivity state, so the activity ID
' must be set before the record is fetched and the record must be fetched before PopulateActivity
' fills the controls.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetActv
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' The checks run top to bottom, so the control that receives focus is always the first invalid
    ''' one in this order. Every failure path throws, so a caller only reaches the code after the
    ''' call when every check has passed. Blank and numeric-format checks come before the arithmetic
    ''' checks that call CInt and CDate on the same text.
    ''' </summary>
    Private Sub ValidateData()
        Dim iCtr As Integer
        Dim iMaxRecCount As Integer
        Dim dtActStartDayTime As DateTime
        Dim dtActEndDayTime As DateTime

        mblnValidated = True
        If txtActvCode.Text.Trim = "" Then
            mblnValidated = False
            txtActvCode.Focus()
            Throw New Exception(m_sMsg_Activity_code_must_not_be_blank)
        End If
        ' An activity code is a duplicate when it matches another row's ActivityCode after
        ' trimming, ignoring case. When adding, any match is a duplicate. When editing, the
        ' record's own row is allowed: editing ID 7 as "swim" passes against row 7 "SWIM", but it
        ' throws against row 9 "Swim".
        If Not mdtActivities Is Nothing Then
            If mdtActivities.Rows.Count > 0 Then
                For iCtr = 0 To mdtActivities.Rows.Count - 1
                    If Trim(UCase(txtActvCode.Text)) = Trim(UCase(mdtActivities.Rows(iCtr)("ActivityCode"))) Then
                        If mblnAddNew OrElse m_intActivityID <> mdtActivities.Rows(iCtr)("ActivityID") Then
                            mblnValidated = False
                            txtActvCode.Focus()
                            Throw New Exception(m_sMsg_Activity_code_in_use)
                        End If
                    End If
                Next
            End If
        End If
        If txtDescription.Text.Trim = "" Then
            mblnValidated = False
            txtDescription.Focus()
            Throw New Exception(m_sMsg_Description_must_not_be_blank)
        End If
        If cboFrequency.SelectedIndex = -1 Then
            mblnValidated = False
            cboFrequency.Focus()
            Throw New Exception(m_sMsg_Frequency_must_not_be_blank)
        End If
        ' Combo boxes in this form are compared with -1 as the value that means nothing has been
        ' chosen.
        If cboAccountingCode.SelectedValue = -1 Then
            mblnValidated = False
            cboAccountingCode.Focus()
            Throw New Exception(m_sMsg_Accounting_code_must_not_be_blank)
        End If
        ' Only an existing activity can have reservations, so a new one keeps a reserved count of
        ' 0 and any total passes the check below.
        iMaxRecCount = 0
        If Not mblnAddNew Then
            iMaxRecCount = BelroVan.Business.Activity.GetMaxReservedCountForActv(m_intActivityID)
        End If
        If txtTotalItems.Text.Trim = "" Then
            mblnValidated = False
            txtTotalItems.Focus()
            Throw New Exception(m_sMsg_Total_Items_must_not_be_blank)
        End If
        ' The text passes only when the helper's result is as long as the text itself. This length
        ' compares against the untrimmed text, while the later money fields compare against
        ' trimmed text.
        If BelroVan.Business.Activity.AllowDigitsAndCommaOnly(txtTotalItems.Text).Length <> txtTotalItems.Text.Length Then
            mblnValidated = False
            txtTotalItems.Focus()
            Throw New Exception(m_sMsg_Total_Items_must_be_numeric_only)
        End If
        ' The text is converted implicitly to a number for the comparison. With 12 items reserved,
        ' a total of "10" fails, and the message ends with "(12)".
        If iMaxRecCount > txtTotalItems.Text Then
            mblnValidated = False
            txtTotalItems.Focus()
            Throw New Exception($"{m_sMsg_Total_Items_cant_be_less_than_reserved_qu} ({iMaxRecCount})")
        End If

        ' A Daily activity needs a revolving duration, because the span check further down
        ' compares the time window against it.
        If cboFrequency.SelectedValue = BelroVan.Business.Activity.ActivityFrequency.Daily Then
            If cboRevDuration.SelectedValue = -1 Then
                mblnValidated = False
                cboRevDuration.Focus()
                Throw New Exception(m_sMsg_Revolving_Duration_must_not_be_blank_for_R)
            End If
        End If
        ' Open activities skip all charge fields and use the rental fields below instead. The
        ' format checks for item, adult and child charges run for every other frequency, whatever
        ' the charge type. The blank checks apply only to the fields that the selected charge type
        ' uses.
        If cboFrequency.SelectedValue <> BelroVan.Business.Activity.ActivityFrequency.Open Then
            If cboChargeType.SelectedIndex = -1 Then
                mblnValidated = False
                cboChargeType.Focus()
                Throw New Exception(m_sMsg_Charge_Type_must_not_be_blank)
            End If
            If cboChargeType.SelectedValue = BelroVan.Business.Activity.ActivityChargeType.FixRate Then
                If txtItemCharge.Text.Trim = "" Then
                    mblnValidated = False
                    txtItemCharge.Focus()
                    Throw New Exception(m_sMsg_Item_Charge_must_not_be_blank)
                End If
            End If
            If BelroVan.Business.Activity.AllowDigitsCommaAndPeriodOnly(txtItemCharge.Text).Length <> txtItemCharge.Text.Trim.Length Then
                mblnValidated = False
                txtItemCharge.Focus()
                Throw New Exception($"{m_sMsg_Invalid_entry_in_Item_Charge} ({m_sMsg_LC_only_digits_comma_and_decimal_point_a}).")
            End If
            If cboChargeType.SelectedValue = BelroVan.Business.Activity.ActivityChargeType.CostPerHead Then
                If txtCostPerAdult.Text.Trim = "" Then
                    mblnValidated = False
                    txtCostPerAdult.Focus()
                    Throw New Exception(m_sMsg_Cost_Per_Adult_must_not_be_blank)
                End If
            End If
            If cboChargeType.SelectedValue = BelroVan.Business.Activity.ActivityChargeType.CostPerHead Then
                If txtCostPerChild.Text.Trim = "" Then
                    mblnValidated = False
                    txtCostPerChild.Focus()
                    Throw New Exception(m_sMsg_Cost_Per_Child_must_not_be_blank)
                End If
            End If
            If BelroVan.Business.Activity.AllowDigitsCommaAndPeriodOnly(txtCostPerAdult.Text).Length <> txtCostPerAdult.Text.Trim.Length Then
                mblnValidated = False
                txtCostPerAdult.Focus()
                Throw New Exception($"{m_sMsg_Invalid_entry_in_Cost_Per_Adult} ({m_sMsg_LC_only_digits_comma_and_decimal_point_a})")
            End If
            If BelroVan.Business.Activity.AllowDigitsCommaAndPeriodOnly(txtCostPerChild.Text).Length <> txtCostPerChild.Text.Trim.Length Then
                mblnValidated = False
                txtCostPerChild.Focus()
                Throw New Exception($"{m_sMsg_Invalid_entry_in_Cost_Per_Child} ({m_sMsg_LC_only_digits_comma_and_decimal_point_a}).")
            End If
        End If

        ' At least one weekday must be ticked. Focus goes to Sunday as the first box.
        If Not chkSunday.Checked AndAlso Not chkMonday.Checked AndAlso Not chkTuesday.Checked AndAlso Not chkWednesday.Checked AndAlso Not chkThrusday.Checked AndAlso Not chkFriday.Checked AndAlso Not chkSaturday.Checked Then
            mblnValidated = False
            chkSunday.Focus()
            Throw New Exception(m_sMsg_Please_check_the_valid_Days_of_Week_for_th)
        End If
        If txtStartDate.Text.Trim = "" Then
            mblnValidated = False
            txtStartDate.Focus()
            Throw New Exception(m_sMsg_Start_Date_must_not_be_blank)
        End If
        If txtEndDate.Text.Trim = "" Then
            mblnValidated = False
            txtEndDate.Focus()
            Throw New Exception(m_sMsg_End_Date_must_not_be_blank)
        End If
        ' A date that cannot be converted and an end date earlier than the start date both end up
        ' in this Catch. In either case the user therefore sees the DateTime message rather than
        ' the Date message thrown inside the Try.
        Try
            If DateDiff(DateInterval.Minute, CDate(txtStartDate.Text), CDate(txtEndDate.Text)) < 0 Then
                mblnValidated = False
                cboEndTime.Focus()
                Throw New Exception(m_sMsg_Please_check_Start_A_End_Date_for_this_Act)
            End If
        Catch ex As Exception
            mblnValidated = False
            cboEndTime.Focus()
            Throw New Exception(m_sMsg_Please_check_Start_A_End_DateTime_for_thi)
        End Try

        ' This is reached only after both dates have converted and the end date is not before the
        ' start date.
        ValidateDates(False)

        If cboStartTime.SelectedValue = -1 Then
            mblnValidated = False
            cboStartTime.Focus()
            Throw New Exception(m_sMsg_Start_Time_must_not_be_blank_for_a_Activit)
        End If
        If cboEndTime.SelectedValue = -1 Then
            mblnValidated = False
            cboEndTime.Focus()
            Throw New Exception(m_sMsg_End_Time_must_not_be_blank_for_a_Activity)
        End If

        ' AndAlso binds tighter than OrElse, so each extra weekly slot fails only when exactly one
        ' of its start and end times is chosen. Slots with both times set, or neither set, pass.
        If cboFrequency.SelectedValue = BelroVan.Business.Activity.ActivityFrequency.Weekly Then    'Weekly
            If cboStartTime2.SelectedValue <> -1 AndAlso cboEndTime2.SelectedValue = -1 OrElse cboEndTime2.SelectedValue <> -1 AndAlso cboStartTime2.SelectedValue = -1 Then
                mblnValidated = False
                cboStartTime2.Focus()
                Throw New Exception(m_sMsg_Please_check_StartEnd_Time)
            End If
            If cboStartTime3.SelectedValue <> -1 AndAlso cboEndTime3.SelectedValue = -1 OrElse cboEndTime3.SelectedValue <> -1 AndAlso cboStartTime3.SelectedValue = -1 Then
                mblnValidated = False
                cboStartTime3.Focus()
                Throw New Exception(m_sMsg_Please_check_StartEnd_Time)
            End If
            If cboStartTime4.SelectedValue <> -1 AndAlso cboEndTime4.SelectedValue = -1 OrElse cboEndTime4.SelectedValue <> -1 AndAlso cboStartTime4.SelectedValue = -1 Then
                mblnValidated = False
                cboStartTime4.Focus()
                Throw New Exception(m_sMsg_Please_check_StartEnd_Time)
            End If
            If cboStartTime5.SelectedValue <> -1 AndAlso cboEndTime5.SelectedValue = -1 OrElse cboEndTime5.SelectedValue <> -1 AndAlso cboStartTime5.SelectedValue = -1 Then
                mblnValidated = False
                cboStartTime5.Focus()
                Throw New Exception(m_sMsg_Please_check_StartEnd_Time)
            End If
        End If

        ' For an Open activity, the minimum rental period with its unit, the minimum charge, the
        ' increment unit and the increment charge must all be filled. The charges must also pass
        ' the same character check as the other money fields.
        If Me.cboFrequency.SelectedValue = BelroVan.Business.Activity.ActivityFrequency.Open Then
            If txtMinRentalPeriod.Text.Trim = "" Then
                mblnValidated = False
                txtMinRentalPeriod.Focus()
                Throw New Exception(m_sMsg_Min_Rental_Period_must_not_be_blank_for_O)
            End If
            If cboMinRentalPeriod.SelectedValue = -1 Then
                mblnValidated = False
                cboMinRentalPeriod.Focus()
                Throw New Exception(m_sMsg_Min_Rental_Period_must_not_be_blank_for_O)
            End If
            If txtMinRentalCharge.Text.Trim = "" Then
                mblnValidated = False
                txtMinRentalCharge.Focus()
                Throw New Exception(m_sMsg_Min_Rental_Charge_must_not_be_blank_for_O)
            End If
            If BelroVan.Business.Activity.AllowDigitsCommaAndPeriodOnly(txtMinRentalCharge.Text).Length <> txtMinRentalCharge.Text.Trim.Length Then
                mblnValidated = False
                txtMinRentalCharge.Focus()
                Throw New Exception($"{m_sMsg_Invalid_entry_in_Min_Rental_Charge} ({m_sMsg_LC_only_digits_comma_and_decimal_point_a}).")
            End If
            If cboAddlIncrement.SelectedValue = -1 Then
                mblnValidated = False
                cboAddlIncrement.Focus()
                Throw New Exception(m_sMsg_Addl_Increment_Period_must_not_be_blank_fo)
            End If
            If txtAddlIncrementCharge.Text.Trim = "" Then
                mblnValidated = False
                txtAddlIncrementCharge.Focus()
                Throw New Exception(m_sMsg_Additional_Increment_Rental_Charge_must_no)
            End If
            If BelroVan.Business.Activity.AllowDigitsCommaAndPeriodOnly(txtAddlIncrementCharge.Text).Length <> txtAddlIncrementCharge.Text.Trim.Length Then
                mblnValidated = False
                txtAddlIncrementCharge.Focus()
                Throw New Exception($"{m_sMsg_Invalid_entry_in_Additional_Increment_Rent} ({m_sMsg_LC_only_digits_comma_and_decimal_point_a}).")
            End If
        End If

        ' Both ends are built on the start date, so this compares times within a single day rather
        ' than across the whole date range. Because of Option Compare Text, an end time of "12:00
        ' AM" in any letter case means midnight at the end of that day and is moved to the next
        ' day. For example, 10:00 PM to 12:00 AM gives +120 minutes; without the shift it would
        ' give -1320 and be rejected.
        dtActStartDayTime = CDate(txtStartDate.Text & " " & Me.cboStartTime.Text)
        If cboEndTime.Text.Trim = "12:00 AM" Then
            dtActEndDayTime = CDate(DateAdd(DateInterval.Day, 1, CDate(txtStartDate.Text)) & " " & Me.cboEndTime.Text)
        Else
            dtActEndDayTime = CDate(CDate(txtStartDate.Text) & " " & Me.cboEndTime.Text)
        End If

        ' Equal start and end times give 0 minutes and are rejected along with reversed times.
        If DateDiff(DateInterval.Minute, dtActStartDayTime, dtActEndDayTime) <= 0 Then
            mblnValidated = False
            cboStartTime.Focus()
            Throw New Exception(m_sMsg_Please_check_Start_A_End_DateTime_for_thi)
        End If


        ' A Daily window must be at least as long as the revolving duration, read from the combo
        ' text in minutes. For example, 9:00 AM to 10:00 AM is 60 minutes, so a duration of 90
        ' throws.
        If cboFrequency.SelectedValue = BelroVan.Business.Activity.ActivityFrequency.Daily Then
            If DateDiff(DateInterval.Minute, dtActStartDayTime, dtActEndDayTime) < CInt(cboRevDuration.Text) Then
                mblnValidated = False
                cboStartTime.Focus()
                Throw New Exception(m_sMsg_Please_check_Start_A_End_Time_for_this_Act)
            End If
        End If

        ' Both periods are converted to minutes, multiplying by 60 when the unit combo shows the
        ' hour text. For example, a minimum of 2 hours becomes 120.
        If cboFrequency.SelectedValue = BelroVan.Business.Activity.ActivityFrequency.Open Then
            Dim iMinRentalPeriod As Integer
            Dim iMinIncrementPeriod As Integer
            If cboMinRentalPeriod.Text.Trim = m_sMsg_UC_HR Then
                iMinRentalPeriod = CInt(txtMinRentalPeriod.Text) * 60
            Else
                iMinRentalPeriod = CInt(txtMinRentalPeriod.Text)
            End If
            If Me.cboAddlIncrement.Text.Trim = m_sMsg_UC_HR Then
                iMinIncrementPeriod = CInt(txtAddlIncrement.Text) * 60
            Else
                iMinIncrementPeriod = CInt(txtAddlIncrement.Text)
            End If
            ' The daily window must fit at least one minimum rental and at least one increment. A
            ' 60-minute window with a 120-minute minimum throws.
            If DateDiff(DateInterval.Minute, dtActStartDayTime, dtActEndDayTime) < iMinRentalPeriod OrElse DateDiff(DateInterval.Minute, dtActStartDayTime, dtActEndDayTime) < iMinIncrementPeriod Then
                mblnValidated = False
                cboStartTime.Focus()
                Throw New Exception($"{m_sMsg_Please_check_Start_A_End_Time_for_this_Act} {m_sMsg_Time_Interval_less_than_Min_Rental_Period_}")
            End If
            ' The minimum rental must be a whole number of increments. 120 Mod 30 = 0 passes,
            ' while 120 Mod 45 = 30 throws. An increment of 0 makes Mod throw a
            ' DivideByZeroException, which reaches the caller's Catch like the other errors.
            If iMinRentalPeriod Mod iMinIncrementPeriod > 0 Then
                mblnValidated = False
                cboStartTime.Focus()
                Throw New Exception(m_sMsg_Please_check_Min_Rental_Period_A_Additiona)
            End If
        End If

        ' Each extra weekly slot with a start time gets the same same-day check as the main slot,
        ' including the midnight rule. An InvalidCastException from text that cannot be converted
        ' is swallowed, so such a slot is skipped. The ordering Exception is not an
        ' InvalidCastException, so it still propagates.
        If cboFrequency.SelectedValue = BelroVan.Business.Activity.ActivityFrequency.Weekly Then    'Weekly

            If cboStartTime2.Text.Trim <> "" Then
                Dim dtStartActDay2Time2 As DateTime
                Dim dtEndActDay2Time2 As DateTime
                Try
                    dtStartActDay2Time2 = CDate(txtStartDate.Text & " " & Me.cboStartTime2.Text)
                    If cboEndTime2.Text.Trim = "12:00 AM" Then
                        dtEndActDay2Time2 = CDate(DateAdd(DateInterval.Day, 1, CDate(txtStartDate.Text)) & " " & Me.cboEndTime2.Text)
                    Else
                        dtEndActDay2Time2 = CDate(CDate(txtStartDate.Text) & " " & Me.cboEndTime2.Text)
                    End If
                    If DateDiff(DateInterval.Minute, dtStartActDay2Time2, dtEndActDay2Time2) <= 0 Then
                        mblnValidated = False
                        cboStartTime2.Focus()
                        Throw New Exception(m_sMsg_Please_check_Start_A_End_DateTime_for_thi)
                    End If
                Catch ex As InvalidCastException
                End Try
            End If

            ' Slot 3 follows the same rules as slot 2.
            If cboStartTime3.Text.Trim <> "" Then
                Dim dtStartActDay3Time3 As DateTime
                Dim dtEndActDay3Time3 As DateTime
                Try
                    dtStartActDay3Time3 = CDate(txtStartDate.Text & " " & cboStartTime3.Text)
                    If cboEndTime3.Text.Trim = "12:00 AM" Then
                        dtEndActDay3Time3 = CDate(DateAdd(DateInterval.Day, 1, CDate(txtStartDate.Text)) & " " & Me.cboEndTime3.Text)
                    Else
                        dtEndActDay3Time3 = CDate(CDate(txtStartDate.Text) & " " & cboEndTime3.Text)
                    End If
                    If DateDiff(DateInterval.Minute, dtStartActDay3Time3, dtEndActDay3Time3) <= 0 Then
                        mblnValidated = False
                        cboStartTime3.Focus()
                        Throw New Exception(m_sMsg_Please_check_Start_A_End_DateTime_for_thi)
                    End If
                Catch ex As InvalidCastException
                End Try
            End If

            ' Slot 4 follows the same rules as slot 2.
            If cboStartTime4.Text.Trim <> "" Then
                Dim dtStartActDay4Time4 As DateTime
                Dim dtEndActDay4Time4 As DateTime
                Try
                    dtStartActDay4Time4 = CDate(txtStartDate.Text & " " & Me.cboStartTime4.Text)
                    If cboEndTime4.Text.Trim = "12:00 AM" Then
                        dtEndActDay4Time4 = CDate(DateAdd(DateInterval.Day, 1, CDate(txtStartDate.Text)) & " " & Me.cboEndTime4.Text)
                    Else
                        dtEndActDay4Time4 = CDate(CDate(txtStartDate.Text) & " " & cboEndTime4.Text)
                    End If
                    If DateDiff(DateInterval.Minute, dtStartActDay4Time4, dtEndActDay4Time4) <= 0 Then
                        mblnValidated = False
                        cboStartTime4.Focus()
                        Throw New Exception(m_sMsg_Please_check_Start_A_End_DateTime_for_thi)
                    End If
                Catch ex As InvalidCastException
                End Try
            End If

            ' Slot 5 follows the same rules as slot 2.
            If cboStartTime5.Text.Trim <> "" Then
                Dim dtStartActDay5Time5 As DateTime
                Dim dtEndActDay5Time5 As DateTime
                Try
                    dtStartActDay5Time5 = CDate(txtStartDate.Text & " " & cboStartTime5.Text)
                    If cboEndTime5.Text.Trim = "12:00 AM" Then
                        dtEndActDay5Time5 = CDate(DateAdd(DateInterval.Day, 1, CDate(txtStartDate.Text)) & " " & Me.cboEndTime5.Text)
                    Else
                        dtEndActDay5Time5 = CDate(CDate(txtStartDate.Text) & " " & cboEndTime5.Text)
                    End If
                    If DateDiff(DateInterval.Minute, dtStartActDay5Time5, dtEndActDay5Time5) <= 0 Then
                        mblnValidated = False
                        cboStartTime5.Focus()
                        Throw New Exception(m_sMsg_Please_check_Start_A_End_DateTime_for_thi)
                    End If
                Catch ex As InvalidCastException
                End Try
            End If
        End If
        ' Reaching this line means every check above has passed.
        mblnValidated = True
    End Sub


#End Region

#Region "Event"

    ''' <summary>
    ''' Answering No leaves the form untouched. Answering Yes leaves add mode. If there are no
    ''' activities at all, the controls are disabled. Otherwise, when mdtActivity holds no row, the
    ''' ID is set and the record fetched first, so that PopulateActivity has data to show.
    ''' </summary>
    Private Sub pbCancel_Click(sender As Object, e As System.EventArgs) Handles pbCancel.Click
        If MsgBox($"{m_sMsg_Cancel_will_revert_the_changes_that_you_ha}{vbCrLf}{m_sMsg_Do_you_want_to_continue}", MsgBoxStyle.YesNo) = vbYes Then
            mblnAddNew = False
            If mdtActivities.Rows.Count = 0 Then
                EnableControls(False)
            Else
                If mdtActivity.Rows.Count = 0 AndAlso mdtActivities.Rows.Count > 0 Then
                    SetActivityID()
                    GetActivityRecord()
                End If
                PopulateActivity()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row changes caused while mblnSettingupGrid is True are ignored, so nothing is validated or
    ''' saved then. Any exception, whether from validation or from saving, cancels the move and
    ''' shows its message, which keeps the user on the row being edited.
    ''' </summary>
    Private Sub grdActivities_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdActivities.AfterRowColChange
        Try
            If Not mblnSettingupGrid Then
                ValidateData()
                If mblnValidated Then
                    sbSaveData()
                    ' After a successful save the grid is rebuilt, and the flag is reset so that a
                    ' later row change does not see a stale True.
                    If mblnRecordSaved Then
                        SetupActvGrid()
                        mblnRecordSaved = False
                        grdActivities.Enabled = True
                    Else
                        ' When sbSaveData leaves mblnRecordSaved False, the form is reloaded
                        ' through SetActivityID, GetActivityRecord and PopulateActivity, the same
                        ' sequence the cancel handler uses.
                        SetActivityID()
                        GetActivityRecord()
                        PopulateActivity()
                    End If
                Else
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            e.Cancel = True
            MsgBox(ex.Message)
        End Try
    End Sub


#End Region

End Class
