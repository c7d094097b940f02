Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Services

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every rejection ends the handler with Exit Sub. An exception that escapes the inner Try
    ''' blocks is shown as a message by the outer Catch.
    ''' </summary>
    Private Sub grdActivityDetails_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grdActivityDetails.MouseUp

        ' Becomes True just before the first record is prepared. Each later abort then calls
        ' UpdateRateInfo and LoadResActivityDetails, so records saved for earlier cells or columns
        ' still appear.
        Dim saveResActivityDetail As Boolean
        Dim selection As C1.Win.C1FlexGrid.CellRange
        Dim beginCol, endCol, col, adults, kids, availability, reqQty As Integer
        Dim beginTime, endTime As String

        Dim iActivityID As Integer
        Dim sActivityType As String

        ' These are filled from the selected grdActivities row: rate from column 8, rateMin from
        ' 9, rateMax from 10, rateMinMaxTotal from 11, ratePerPerson from 12, miOpenTimesDivisor
        ' from 13, rateBaseValue from 14 and rateMaxDivisor from 17. Each stays 0 when its column
        ' is null or blank.
        Dim rate, rateMin, rateMax, rateBaseValue, ratePerPerson As Double
        Dim rateMinMaxTotal, miOpenTimesDivisor, rateMaxDivisor As Integer
        Dim rateBaseDivisor, rateBasePerson As Integer
        ' rateSerial, rateQty, rateBaseDivisor, rateBasePerson, ratePPDMin and ratePPDMax are the
        ' values computed per record and passed to SaveResActivityDetail.
        Dim rateQty As Double
        Dim rateSerial As Integer
        Dim ratePPDMin, ratePPDMax As Double
        ' Never assigned, so SaveResActivityDetail receives the default Date value.
        Dim dtDefault As Date
        Dim dt As Date
        Dim dToday As Date
        Dim isAvailabilityLess As Boolean
        Dim IsActivityExistsAlreadyInReserve As Boolean
        Dim sMsg As String
        Dim sDateCol As String
        Dim dStartDate As Date
        Dim dEndDate As Date
        Dim row As Integer
        Dim dvs As DataView
        Dim iActvRowNum As Integer

        Try
            ' check if res is cancelled or checked out
            If mdsFroRes.Tables("Reservation") IsNot Nothing AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                ' Only the first Reservation row is read, and its status is kept in the form field
                ' miResStatus.
                miResStatus = CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID"))
                If miResStatus = ReservationStatus.Cancelled Then
                    MsgBox(m_sMsg_Reservation_is_Cancelled_cannot_add_a_activity)
                    Exit Sub
                End If
                If miResStatus = ReservationStatus.CheckedOut Then
                    MsgBox(m_sMsg_Reservation_is_CheckedOut_cannot_add_a_activity)
                    Exit Sub
                End If
            End If

            ' Stays False until a record is about to be saved, so early exits do not trigger the
            ' refresh calls.
            saveResActivityDetail = False

            'determine the selection by the user
            selection = grdActivityDetails.Selection

            beginCol = selection.c1
            endCol = selection.c2
            beginTime = ""
            endTime = ""
            sActivityType = ""

            ' If the user has not selected any Day (Columns) you can not reserve any activity
            If selection.r1 < 2 OrElse endCol < miColBegin Then
                Exit Sub
            End If
            ' A top selected row with nothing in column 0 is treated as no slot and ignored.
            If grdActivityDetails(selection.r1, 0) Is Nothing Then
                Exit Sub
            End If
            ' The start column is moved onto the first date column, in the selection too, so that
            ' the past-date check and the loops below read dates.
            If beginCol < miColBegin Then
                beginCol = miColBegin
                selection.c1 = beginCol
            End If

            ' if begin date selected is less than today, don't allow them to reserve
            dt = BelroVan.Business.Utility.AccountingTimeStamp()
            dToday = dt.Date
            If maArrayDateCol(beginCol) < dToday Then
                MsgBox(m_sMsg_Can_not_reserve_activity_for_this_period & vbCrLf & m_sMsg_The_start_date_for_this_activity_can_not_be_less_than_today)
                Exit Sub
            End If
            ' Daily Frequency , open times , revolving 
            sMsg = ""
            ' The empty Catch means a failure while reading the frequency column skips this check
            ' instead of aborting.
            Try
                If grdActivities(grdActivities.RowSel, 4) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 4) IsNot DBNull.Value Then
                    ' A selection that spans more than one date column is refused unless the
                    ' frequency in column 4 is blank or equals m_sMsg_0x00427fb9_Daily.
                    If CStr(grdActivities(grdActivities.RowSel, 4)).Trim <> "" _
                    AndAlso (selection.c1 <> selection.c2) _
                    AndAlso CStr(grdActivities(grdActivities.RowSel, 4)) <> m_sMsg_0x00427fb9_Daily Then
                        sMsg = m_sMsg_Only_for_daily_frequency_activity_you_can_reserve_it_for_multiple_days_at_a_time & vbCrLf & " " & m_sMsg_so_please_reserve_activity_for_one_day_at_a_time & rateMinMaxTotal.ToString & ", " & m_sMsg_please_select_and_reserve_again
                        MsgBox(sMsg)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
            End Try

            '  Open times Activity 
            Try
                ' This applies only when column 4 equals m_sMsg_0x3c52ffa5_Open_Times. A
                ' conversion failure in columns 11 or 13 leaves the value at 0 and disables the
                ' minimum check.
                If CStr(grdActivities(grdActivities.RowSel, 4)).Trim = m_sMsg_0x3c52ffa5_Open_Times Then
                    If grdActivities(grdActivities.RowSel, 11) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 11) IsNot DBNull.Value Then
                        If CStr(grdActivities(grdActivities.RowSel, 11)).Trim <> "" Then
                            rateMinMaxTotal = CInt(grdActivities(grdActivities.RowSel, 11))

                        End If
                    End If
                    If grdActivities(grdActivities.RowSel, 13) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 13) IsNot DBNull.Value Then
                        If CStr(grdActivities(grdActivities.RowSel, 13)).Trim <> "" Then
                            miOpenTimesDivisor = CInt(grdActivities(grdActivities.RowSel, 13))

                        End If
                    End If

                    ' Here we need to apply constraints 
                    ' rateMinMaxTotal is the Minimum Rental Period
                    ' miOpenTimesDivisor represents the length of one interval

                    ' The user should be forced to select at least (rateMinMaxTotal / miOpenTimesDivisor) number of intervals
                    ' More intervals than that are OK
                    If miOpenTimesDivisor > 0 AndAlso (rateMinMaxTotal / miOpenTimesDivisor) > (((grdActivityDetails.Selection.r2 - grdActivityDetails.Selection.r1) + 1)) Then
                        sMsg = m_sMsg_Min_Rental_Period_for_this_Open_times_Activity_is & ": " & rateMinMaxTotal.ToString & ", " & m_sMsg_please_select_and_reserve_again
                        MsgBox(sMsg)
                        Exit Sub
                    End If

                End If
            Catch ex As Exception
            End Try
            Try
                ' Blank or non-numeric guest counts become 0. With both at 0, reqQty for a
                ' non-item activity is 0.
                adults = CInt(txtAdults.Text)
            Catch ex As Exception
                adults = 0
            End Try
            Try
                kids = CInt(txtKids.Text)
            Catch ex As Exception
                kids = 0
            End Try

            Try
                If grdActivities(grdActivities.RowSel, 17) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 17) IsNot DBNull.Value Then
                    If CStr(grdActivities(grdActivities.RowSel, 17)).Trim <> "" Then
                        ' rateMaxDivisor divides the booked minutes in revolving pricing.
                        ' Revolving activities with no base value and a zero divisor are refused
                        ' further down, before that division happens.
                        rateMaxDivisor = CInt(grdActivities(grdActivities.RowSel, 17))

                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' miSelActivityID comes from column 0 and is stored on the form. The iActivityID
                ' passed to the save comes from column 1, while availability lookups and saves key
                ' on the form field m_intActivityID.
                miSelActivityID = CInt(grdActivities(grdActivities.RowSel, 0))

                ' A null or blank type in column 7 falls back to m_sMsg_0x0004e23d_Item, which
                ' makes reqQty 1 instead of the guest count.
                If grdActivities(grdActivities.RowSel, 7) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 7) IsNot DBNull.Value _
                AndAlso CStr(grdActivities(grdActivities.RowSel, 7)).Trim() <> "" Then
                    sActivityType = CStr(grdActivities(grdActivities.RowSel, 7))
                Else
                    sActivityType = m_sMsg_0x0004e23d_Item
                End If
                ' All rate fields are read inside one Try. A conversion failure in one column
                ' leaves that field and every later one at 0.
                If grdActivities(grdActivities.RowSel, 8) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 8) IsNot DBNull.Value Then
                    If CStr(grdActivities(grdActivities.RowSel, 8)).Trim() <> "" Then
                        rate = CDbl(grdActivities(grdActivities.RowSel, 8))
                    End If
                End If


                If grdActivities(grdActivities.RowSel, 9) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 9) IsNot DBNull.Value Then
                    If CStr(grdActivities(grdActivities.RowSel, 9)).Trim() <> "" Then
                        rateMin = CDbl(grdActivities(grdActivities.RowSel, 9))
                    End If
                End If


                If grdActivities(grdActivities.RowSel, 10) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 10) IsNot DBNull.Value Then
                    If CStr(grdActivities(grdActivities.RowSel, 10)).Trim() <> "" Then
                        rateMax = CDbl(grdActivities(grdActivities.RowSel, 10))
                    End If
                End If


                If grdActivities(grdActivities.RowSel, 14) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 14) IsNot DBNull.Value Then
                    If CStr(grdActivities(grdActivities.RowSel, 14)).Trim() <> "" Then
                        rateBaseValue = CDbl(grdActivities(grdActivities.RowSel, 14))
                    End If
                End If

                If grdActivities(grdActivities.RowSel, 12) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 12) IsNot DBNull.Value Then
                    If CStr(grdActivities(grdActivities.RowSel, 12)).Trim() <> "" Then
                        ratePerPerson = CDbl(grdActivities(grdActivities.RowSel, 12))
                    End If
                End If

            Catch ex As Exception
            End Try

            Try
                ' The cash restriction applies only when at least one price field is positive. A
                ' null flag in column 18 lets the booking through, and only an explicit False
                ' blocks it.
                If cboPmtMethod.SelectedValue = PaymentMethod.Cash Then
                    If rate > 0 OrElse rateMin > 0 _
                    OrElse rateMax > 0 OrElse rateBaseValue > 0 _
                    OrElse ratePerPerson > 0 Then
                        If grdActivities(grdActivities.RowSel, 18) IsNot Nothing AndAlso grdActivities(grdActivities.RowSel, 18) IsNot DBNull.Value Then
                            If CBool(grdActivities(grdActivities.RowSel, 18)) = False Then
                                sMsg = m_sMsg_This_Activity_is_not_allowed_for_Cash_Customers_please_check_Activity_Setup_Screen
                                MsgBox(sMsg)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Both flags are filled by the first pass and decide how the confirmation message is
            ' worded.
            isAvailabilityLess = False
            IsActivityExistsAlreadyInReserve = False

            ' Makes sure Availablity is not less than Number of Guests or ReqQty
            If grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x3c52ffa5_Open_Times OrElse rateBaseValue > 0 OrElse grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x209b0fd3_Revolving Then
                For col = selection.c1 To selection.c2
                    For row = selection.r1 To selection.r2
                        If beginTime.Trim = "" Then
                            beginTime = Format(CDate(grdActivityDetails(row, 2)), "hh:mm tt")
                        End If
                        endTime = Format(CDate(grdActivityDetails(row, 3)), "hh:mm tt")
                        Try
                            dStartDate = CDate(maArrayDateCol(col).ToShortDateString & " " & beginTime)
                            ' A slot ending at 12:00 AM ends at midnight, so the end is placed on
                            ' the following day. Otherwise the interval would end before it
                            ' starts.
                            If endTime = "12:00 AM" Then
                                dt = DateAdd(DateInterval.Day, 1, maArrayDateCol(col))
                                dEndDate = CDate(dt.ToShortDateString & " " & endTime)
                            Else
                                dEndDate = CDate(maArrayDateCol(col).ToShortDateString & " " & endTime)
                            End If
                        Catch ex As Exception
                        End Try
                        ' The same dEndDate is passed both as the second and the fifth argument.
                        ' Whatever the query returns, only its sign and its size compared with
                        ' reqQty are used here.
                        availability = Activity.GetActivityAvail( _
                                                                        m_intActivityID, _
                                                                        maArrayDateCol(col), _
                                                                        dEndDate, _
                                                                        dStartDate, _
                                                                        dEndDate, _
                                                                        0, _
                                                                        0, _
                                                                        0)
                        ' reqQty is the ReqQty or NumberOfGuest of the passed Item
                        If sActivityType = m_sMsg_0x0004e23d_Item Then
                            reqQty = 1
                        Else
                            reqQty = adults + kids

                        End If
                        ' A shortfall only sets the warning flag. An availability of zero or less
                        ' in any cell aborts and reloads the details grid.
                        If availability > 0 Then
                            If availability < reqQty AndAlso availability >= 1 Then
                                isAvailabilityLess = True
                            End If
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_time_selected_interval_please_try_later)
                            LoadActivityDetails(True)
                            Exit Sub
                        End If
                        ' Because of AndAlso, the existing-booking lookup stops after the first
                        ' cell that reports a match.
                        If IsActivityExistsAlreadyInReserve = False AndAlso Activity.IsActivityExistsInRes( _
                               gResID, _
                               gResGroupID, _
                               m_intActivityID, _
                                maArrayDateCol(col).Date, _
                                 dStartDate, _
                                 dEndDate) Then
                            IsActivityExistsAlreadyInReserve = True
                        End If
                    Next
                Next
            Else
                ' Other activities are checked row by row, and each cell uses its own row's start
                ' and end times.
                For row = selection.r1 To selection.r2
                    For col = selection.c1 To selection.c2
                        beginTime = Format(Convert.ToDateTime(grdActivityDetails(row, 2)), "hh:mm tt")
                        endTime = Format(Convert.ToDateTime(grdActivityDetails(row, 3)), "hh:mm tt")
                        Try
                            dStartDate = CDate(maArrayDateCol(col).ToShortDateString & " " & beginTime)
                            If endTime = "12:00 AM" Then
                                dt = DateAdd(DateInterval.Day, 1, maArrayDateCol(col))
                                dEndDate = dt.Date
                            Else
                                dEndDate = CDate(maArrayDateCol(col).ToShortDateString & " " & endTime)
                            End If
                        Catch ex As Exception
                        End Try

                        availability = Activity.GetActivityAvail( _
                                       m_intActivityID, _
                                       maArrayDateCol(col), _
                                       dEndDate, _
                                       dStartDate, _
                                       dEndDate, _
                                       0, _
                                       0, _
                                       0)
                        If sActivityType = m_sMsg_0x0004e23d_Item Then
                            reqQty = 1
                        Else
                            reqQty = adults + kids

                        End If

                        If availability > 0 Then
                            If availability < reqQty AndAlso availability >= 1 Then
                                isAvailabilityLess = True
                            End If
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)
                            LoadActivityDetails(True)
                            Exit Sub
                        End If
                        If IsActivityExistsAlreadyInReserve = False AndAlso Activity.IsActivityExistsInRes( _
                                       gResID, _
                                       gResGroupID, _
                                        m_intActivityID, _
                                        maArrayDateCol(col), _
                                        dStartDate, _
                                        dEndDate) Then
                            IsActivityExistsAlreadyInReserve = True
                        End If

                    Next
                Next
            End If

            ' This runs after the pre-check, so a revolving activity with no base value and a zero
            ' divisor has already been queried for availability before it is refused.
            If grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x209b0fd3_Revolving AndAlso Not rateBaseValue > 0 AndAlso rateMaxDivisor = 0 Then
                MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)
                Exit Sub
            End If
            sDateCol = ""
            ' Both branches produce the same value, so only the first selected date appears in the
            ' prompt.
            If maArrayDateCol(selection.c1) = maArrayDateCol(selection.c2) Then
                sDateCol = maArrayDateCol(selection.c1).ToShortDateString
            Else
                sDateCol = maArrayDateCol(selection.c1).ToShortDateString

            End If
            If isAvailabilityLess = True Then
                ' The time range in the prompt runs from the start of the top selected row to the
                ' end of the bottom selected row.
                sMsg = m_sMsg_Availability_is_less_than_number_of_guests_or_items_needed & "  " & m_sMsg_Do_you_want_to_continue_reserving_the_available_items_for_this_activity & vbCrLf & sDateCol & " " & m_sMsg_betweeen & " " & Format(Convert.ToDateTime(grdActivityDetails(selection.r1, 2)), "hh:mm tt") & " - " & Format(Convert.ToDateTime(grdActivityDetails(selection.r2, 3)), "hh:mm tt") & "?"
            Else
                sMsg = m_sMsg_Do_you_want_to_continue_reserving_the_available_items_for_this_activity & " " & vbCrLf & sDateCol & " " & m_sMsg_betweeen & " " & Format(Convert.ToDateTime(grdActivityDetails(selection.r1, 2)), "hh:mm tt") & " - " & Format(Convert.ToDateTime(grdActivityDetails(selection.r2, 3)), "hh:mm tt") & "?"

            End If
            If IsActivityExistsAlreadyInReserve = True Then
                sMsg = sMsg & vbCrLf & vbCrLf & m_sMsg_Also_Activity_exists_in_your_reserved_activity_list_Do_you_want_to_continue_adding_it_again
            End If
            ' Answering No here exits before anything has been saved.
            If MsgBox(sMsg, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

            ' sMsg is reused as the per-cell shortfall prompt in the second pass.
            sMsg = m_sMsg_Availability_is_less_than_number_of_guests_or_items_needed & "  " & vbCrLf
            sMsg = sMsg & m_sMsg_Do_you_want_to_continue_reserving_the_available_items_for_this_activity

            ' The saving pass follows the same split as the pre-check. Here the column loop is
            ' outermost, so each date column is finished, and saved at its last row, before the
            ' next one starts.
            If grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x3c52ffa5_Open_Times OrElse rateBaseValue > 0 OrElse grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x209b0fd3_Revolving Then
                ' 2 Dimentional Loop 
                ' Col = Date
                ' Row - Time 
                ' "row" represents TimeSLot
                ' each row is identified by Start and End time

                For col = selection.c1 To selection.c2
                    For row = selection.r1 To selection.r2

                        ' The value in the grid cell is used as the count available for that slot
                        ' and date. A missing cell or a value of zero or less aborts the rest of
                        ' the selection.
                        If grdActivityDetails(row, col) IsNot Nothing AndAlso CInt(grdActivityDetails(row, col)) > 0 Then
                            ' Revolving check 
                            If grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x209b0fd3_Revolving AndAlso _
                             (CInt(grdActivityDetails(row, col)) >= 1) AndAlso _
                             (CInt(grdActivityDetails(row, col)) < adults + kids) AndAlso _
                             isAvailabilityLess = False Then
                                If MsgBox(sMsg, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                    If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                                    Exit Sub
                                End If
                                isAvailabilityLess = True

                            End If

                            ' A revolving cell passes if it holds enough for all guests or a
                            ' shortfall was accepted. An open-times or base-value cell needs at
                            ' least 1.
                            If (grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x209b0fd3_Revolving AndAlso _
                                (CInt(grdActivityDetails(row, col)) >= adults + kids OrElse _
                                    isAvailabilityLess = True)) OrElse _
                                    ((grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x3c52ffa5_Open_Times OrElse rateBaseValue > 0) AndAlso _
                                    (CInt(grdActivityDetails(row, col)) >= 1)) Then


                                ' beginTime still holds the start of the first selected row from
                                ' the pre-check, so the saved record covers from that start to the
                                ' current row's end.
                                If beginTime.Trim = "" Then
                                    beginTime = Format(Convert.ToDateTime(grdActivityDetails(row, 2)), "hh:mm tt")
                                End If
                                endTime = Format(Convert.ToDateTime(grdActivityDetails(row, 3)), "hh:mm tt")

                            Else
                                MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)

                                LoadActivityDetails(True)
                                If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                                Exit Sub

                            End If
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)
                            LoadActivityDetails(True)
                            If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                            Exit Sub
                        End If
                        Try
                            dStartDate = CDate(maArrayDateCol(col).ToShortDateString & " " & beginTime)
                            If endTime = "12:00 AM" Then
                                dt = DateAdd(DateInterval.Day, 1, maArrayDateCol(col))
                                dEndDate = CDate(dt.ToShortDateString & " " & endTime)
                            Else
                                dEndDate = CDate(maArrayDateCol(col).ToShortDateString & " " & endTime)
                            End If
                        Catch ex As Exception
                        End Try

                        ' A record is prepared only at the bottom selected row, so each date
                        ' column produces one record spanning the whole row range.
                        If row = selection.r2 Then
                            dvs = grdResActivityDetail
                            saveResActivityDetail = True
                            iActivityID = CInt(grdActivities(grdActivities.RowSel, 1))


                            ' Open-times and base-value pricing uses the span in minutes. For
                            ' example, 9:00–11:00 gives 120 minutes. With rateMinMaxTotal 60,
                            ' divisor 30, rateBaseValue 5 and ratePerPerson 20, the result is
                            ' (120−60)/30×5+20 = 30. A span no longer than the minimum is charged
                            ' ratePerPerson alone.
                            If grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x3c52ffa5_Open_Times OrElse rateBaseValue > 0 Then

                                reqQty = 1
                                iActvRowNum = CInt(DateDiff(DateInterval.Minute, dStartDate, dEndDate))

                                Try
                                    If (iActvRowNum - rateMinMaxTotal) > 0 AndAlso miOpenTimesDivisor > 0 Then
                                        rateQty = (iActvRowNum - rateMinMaxTotal) / miOpenTimesDivisor * rateBaseValue + ratePerPerson
                                    Else
                                        rateQty = ratePerPerson

                                    End If
                                Catch ex As Exception
                                End Try
                                ratePPDMin = 0
                                ratePPDMax = 0
                                rateBaseDivisor = 0
                                rateBasePerson = 0
                                ' The record always carries a serial count of 1, so the
                                ' availability check before saving only needs at least 1.
                                rateSerial = reqQty

                            Else
                                If sActivityType = m_sMsg_0x0004e23d_Item Then

                                    reqQty = 1
                                Else
                                    reqQty = adults + kids
                                End If
                                If grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x209b0fd3_Revolving Then

                                    ' Revolving pricing scales by minutes over rateMaxDivisor. For
                                    ' example, 90 minutes with divisor 30 and rate 10 gives
                                    ' rateQty 30. rateSerial is the smaller of reqQty and the cell
                                    ' value.
                                    iActvRowNum = CInt(DateDiff(DateInterval.Minute, dStartDate, dEndDate))

                                    If rate > 0 Then

                                        rateQty = iActvRowNum / rateMaxDivisor * rate
                                        ratePPDMin = 0
                                        ratePPDMax = 0
                                        If CInt(grdActivityDetails(row, col)) >= reqQty Then
                                            rateSerial = reqQty
                                        Else
                                            rateSerial = CInt(grdActivityDetails(row, col))
                                        End If
                                        rateBaseDivisor = 0
                                        rateBasePerson = 0

                                    Else

                                        ' Without a flat rate, the minimum and maximum per-person
                                        ' prices are scaled the same way. Adults and kids are
                                        ' capped by the cell value: with adults 3 and kids 2, a
                                        ' cell of 4 gives 3 and 1, and a cell of 2 gives 2 and 0.
                                        ratePPDMin = iActvRowNum / rateMaxDivisor * rateMin
                                        ratePPDMax = iActvRowNum / rateMaxDivisor * rateMax

                                        If CInt(grdActivityDetails(row, col)) >= reqQty Then
                                            rateBaseDivisor = adults
                                            rateBasePerson = kids
                                        Else
                                            rateBaseDivisor = If(CInt(grdActivityDetails(row, col)) >= adults, adults, CInt(grdActivityDetails(row, col)))
                                            rateBasePerson = If(CInt(grdActivityDetails(row, col)) - adults > 0, CInt(grdActivityDetails(row, col)) - adults, 0)
                                        End If
                                        rateQty = 0
                                        rateSerial = 0
                                    End If
                                End If
                            End If

                            ' Availability is queried again for the full span just before saving,
                            ' because the pre-check covered single cells or partial spans.
                            availability = Activity.GetActivityAvail( _
                                                                    m_intActivityID, _
                                                                    maArrayDateCol(col), _
                                                                   dEndDate, _
                                                                   dStartDate, _
                                                                   dEndDate, _
                                                                   0, _
                                                                   0, _
                                                                   0)

                            ' The save needs either a positive serial count that availability
                            ' covers, or a positive adult-plus-kid split that availability covers.
                            ' If both are 0, for instance with no guests entered, nothing is
                            ' saved.
                            If (rateSerial >= 1 AndAlso availability >= rateSerial) OrElse (rateBaseDivisor + rateBasePerson >= 1 AndAlso availability >= rateBaseDivisor + rateBasePerson) Then

                                Activity.SaveResActivityDetail( _
                                                                    gResID, _
                                                                    gResGroupID, _
                                                                    m_intActivityID, _
                                                                     iActivityID, _
                                                                    maArrayDateCol(col), _
                                                                    dEndDate, _
                                                                    beginTime, _
                                                                    endTime, _
                                                                    rateSerial, _
                                                                     rateQty, _
                                                                    rateBaseDivisor, _
                                                                     ratePPDMin, _
                                                                    rateBasePerson, _
                                                                     ratePPDMax, _
                                                                   dtDefault, _
                                                                    "", _
                                                                       0, _
                                                                        0)

                            Else
                                ' Columns saved earlier in this pass remain saved. The refresh
                                ' makes them visible before the handler exits.
                                MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)
                                LoadActivityDetails(True)
                                If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                                Exit Sub
                            End If
                        End If
                    Next row
                Next col
            Else
                ' Other activities are saved cell by cell in row order, and each record covers
                ' exactly one slot on one date.
                For row = selection.r1 To selection.r2
                    For col = selection.c1 To selection.c2

                        If grdActivityDetails(row, col) IsNot Nothing AndAlso CInt(grdActivityDetails(row, col)) > 0 Then
                            ' This is the same single shortfall prompt as in the other branch,
                            ' asked only when the first pass found no shortfall.
                            If CInt(grdActivityDetails(row, col)) >= 1 AndAlso _
                              (CInt(grdActivityDetails(row, col)) < (adults + kids)) AndAlso _
                            isAvailabilityLess = False Then
                                If MsgBox(sMsg, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                    If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                                    Exit Sub
                                End If
                                isAvailabilityLess = True
                            End If

                            ' A cell passes if it holds enough for all guests or a shortfall was
                            ' accepted. If column 4 holds the open-times value, any cell value of
                            ' at least 1 passes.
                            If (grdActivities(grdActivities.RowSel, 4) <> m_sMsg_0x3c52ffa5_Open_Times AndAlso _
                              (CInt(grdActivityDetails(row, col)) >= (adults + kids) OrElse _
                                isAvailabilityLess = True)) OrElse _
                              (grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x3c52ffa5_Open_Times AndAlso _
                              CInt(grdActivityDetails(row, col)) >= 1) Then

                                dvs = grdResActivityDetail
                                saveResActivityDetail = True
                                iActivityID = CInt(grdActivities(grdActivities.RowSel, 1))


                                ' Start and end times are rebuilt for each cell, unlike the
                                ' spanning branch, so no time carries over between cells.
                                beginTime = Format(Convert.ToDateTime(grdActivityDetails(row, 2)), "hh:mm tt")
                                endTime = Format(Convert.ToDateTime(grdActivityDetails(row, 3)), "hh:mm tt")
                                Try
                                    dStartDate = CDate(maArrayDateCol(col).ToShortDateString & " " & beginTime)
                                    If endTime = "12:00 AM" Then
                                        dt = DateAdd(DateInterval.Day, 1, maArrayDateCol(col))
                                        dEndDate = CDate(dt.ToShortDateString & " " & endTime)
                                    Else
                                        dEndDate = CDate(maArrayDateCol(col).ToShortDateString & " " & endTime)
                                    End If
                                Catch ex As Exception
                                End Try

                                If Not (grdActivities(grdActivities.RowSel, 4) = m_sMsg_0x3c52ffa5_Open_Times OrElse rateBaseValue > 0) Then

                                    If sActivityType = m_sMsg_0x0004e23d_Item Then

                                        reqQty = 1

                                    Else
                                        reqQty = adults + kids

                                    End If

                                    ' A flat rate is charged per slot as is. rateSerial is the
                                    ' smaller of reqQty and the cell value, so a cell of 2 against
                                    ' 4 guests books 2.
                                    If rate > 0 Then
                                        rateQty = rate

                                        If CInt(grdActivityDetails(row, col)) >= reqQty Then
                                            rateSerial = reqQty
                                        Else
                                            rateSerial = CInt(grdActivityDetails(row, col))

                                        End If
                                        ratePPDMin = 0
                                        ratePPDMax = 0

                                        rateBaseDivisor = 0
                                        rateBasePerson = 0
                                    Else

                                        ' Without a flat rate, the unscaled per-person minimum and
                                        ' maximum are stored, and adults and kids are capped by
                                        ' the cell value as in the revolving case.
                                        ratePPDMin = rateMin
                                        ratePPDMax = rateMax

                                        If CInt(grdActivityDetails(row, col)) >= reqQty Then
                                            rateBaseDivisor = adults
                                            rateBasePerson = kids
                                        Else
                                            rateBaseDivisor = If(CInt(grdActivityDetails(row, col)) >= adults, adults, CInt(grdActivityDetails(row, col)))
                                            rateBasePerson = If(CInt(grdActivityDetails(row, col)) - adults > 0, CInt(grdActivityDetails(row, col)) - adults, 0)

                                        End If
                                        rateQty = 0
                                        rateSerial = 0
                                    End If
                                End If
                            Else
                                MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)
                                LoadActivityDetails(True)
                                If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                                Exit Sub
                            End If
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)
                            LoadActivityDetails(True)
                            If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                            Exit Sub
                        End If
                        ' This is queried per cell right before saving. It is checked against the
                        ' same counts as in the spanning branch.
                        availability = Activity.GetActivityAvail( _
                                                    m_intActivityID, _
                                                    maArrayDateCol(col), _
                                                    dEndDate, _
                                                    dStartDate, _
                                                    dEndDate, _
                                                    0, _
                                                    0, _
                                                    0)

                        If (rateSerial >= 1 AndAlso availability >= rateSerial) _
                        OrElse (rateBaseDivisor + rateBasePerson >= 1 AndAlso availability >= rateBaseDivisor + rateBasePerson) Then
                            Activity.SaveResActivityDetail( _
                                                                        gResID, _
                                                                        gResGroupID, _
                                                                        m_intActivityID, _
                                                                         iActivityID, _
                                                                        maArrayDateCol(col), _
                                                                        dEndDate, _
                                                                        beginTime, _
                                                                        endTime, _
                                                                        rateSerial, _
                                                                         rateQty, _
                                                                        rateBaseDivisor, _
                                                                         ratePPDMin, _
                                                                        rateBasePerson, _
                                                                         ratePPDMax, _
                                                                       dtDefault, _
                                                                        "", _
                                                                           0, _
                                                                            0)
                        Else
                            ' Activity is unavailable
                            MsgBox(m_sMsg_Activity_is_unavailable_in_one_or_more_selected_time_interval_please_try_later)
                            ' Cells saved before this one stay saved and are shown by the refresh.
                            LoadActivityDetails(True)
                            If saveResActivityDetail = True Then UpdateRateInfo() : LoadResActivityDetails(False)
                            Exit Sub


                        End If
                    Next col
                Next row
            End If

            ' After any save, the rate totals are recalculated and the reserved list, activity
            ' list and details grid are reloaded in this order, and then the reserved-details
            ' group is brought to the front.
            If saveResActivityDetail = True Then
                UpdateRateInfo()
                LoadResActivityDetails(False)
                LoadActivity(False)
                LoadActivityDetails(False)
                grpresactvdetails.BringToFront()
            End If
            Cursor.Current = Cursors.WaitCursor
            ' The visibility of the two buttons is set here even when no record was saved.
            btnShowExistingActv.Visible = False
            btnReserveNewActv.Visible = True
            Cursor.Current = Cursors.Default


        Catch ex As Exception
            ' An exception caught here only shows its message. Records saved before the error stay
            ' saved, but the refresh calls are skipped.
            MsgBox(ex.Message)
        End Try


    End Sub
End Class
