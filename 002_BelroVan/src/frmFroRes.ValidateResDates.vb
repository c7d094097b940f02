' Validates a reservation form's arrival and departure dates and reacts when either text box loses
' focus. ValidateResDates reports every rule breach by throwing an Exception whose message is the
' text to show. Each Validating handler catches that exception, reverts the box to the stored
' reservation value and keeps focus there. When validation passes, the handlers check room or
' group availability for the added nights, offer override rates, log the modification and
' recalculate nights. Option Compare Text makes the string comparisons here, such as the "OUT" and
' "CXL" status tests, case-insensitive.
Option Compare Text

Imports BelroVan.Shared
Imports Autofac
Imports BelroVan.Shared.DependencyInjection
Imports BelroVan.Business.Data
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.GroupAllocationDays
Imports BelroVan.Business.ReservationStatus
Imports BelroVan.Business.PaymentMethod
Imports BelroVan.Business.Expense
Imports BelroVan.Business.RateOverRide
Imports BelroVan.Business.CCAuthorization
Imports BelroVan.Business.Globals
Imports BelroVan.Business.TwoWay
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Common.TableNames
Imports BelroVan.Business.Room
Imports BelroVan.Business.Data.ReservationFolio
Imports BelroVan.Business.ReservationModifications
Imports BelroVan.Business.Reservation.SpecialMarket
Imports BelroVan.Business.Reservation.ReservationNumbers
Imports BelroVan.Shared.Contracts
Imports System.Runtime.Remoting
Imports BelroVan.Shared.Contracts.Foundation
Imports BelroVan.Shared.Contracts.Business
Imports BelroVan.Shared.Contracts.Data
Imports BelroVan.Shared.Contracts.Presentation
Imports BelroVan.Shared.Entities.Data
Imports BelroVan.Shared.Entities.Business
Imports BelroVan.Shared.Enums
Imports BelroVan.Shared.Enums.Business
Imports BelroVan.Shared.Enums.Presentation
Imports BelroVan.Shared.Enums.Data
Imports BelroVan.Business
Imports BelroVan.Business.Data.Common
Imports BelroVan.Business.Data.Resources
Imports BelroVan.Business.Common

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region " EVENTS "

#Region " TextBox Reservation "

#Region " Validating "

    ''' <summary>
    ''' Checks the arrival box, then the departure box, then both together, throwing at the first
    ''' rule that fails, so callers must wrap it in Try. A blank box skips its own section.
    ''' blnNoMsgBox only suppresses the minimum-night notice, not the prepaid Yes/No prompts. It
    ''' reads form state (miResStatus, mbNewRes, gResGroupID, mdsFroRes, mdsFroGro) and can also
    ''' rewrite txtArrival or txtDeparture before throwing.
    ''' </summary>
    Private Sub ValidateResDates(Optional ByVal blnNoMsgBox As Boolean = False)
        'This procedure can be used for both New and Existing Reservations

        Dim datAcctDate As DateTime = AccountingTimeStamp().Date
        ' Walking cursor for the group-allocation check from the arrival side; it advances one
        ' night at a time.
        Dim datTempArrvlDate As Date
        ' Walking cursor for the group-allocation check from the departure side; it starts at the
        ' last night and moves backward.
        Dim datTempDepartDate As Date
        ' Read from GetMaxStayDays in each section; zero means no maximum-stay limit.
        Dim iMaxStayDays As Integer

        ' Arrival Date Validation
        If txtArrival.Text <> "" Then
            ' The later CDate calls on txtArrival rely on this check, so it must stay ahead of
            ' them.
            If Not IsDate(txtArrival.Text) Then
                Throw New Exception(m_sMsg_Invalid_Arrival_Date)
            End If

            ' Arrival may be at most one day before the accounting date, except for a CHKIN
            ' reservation. Example: with accounting day D, an arrival of D-1 passes and D-2
            ' throws.
            If miResStatus <> EnumReservationStatus.CHKIN Then
                If CDate(txtArrival.Text).Date < DateAdd(DateInterval.Day, -1, datAcctDate.Date) Then
                    Throw New Exception(m_sMsg_Arrival_Date_can_not_be_less_than_Today)
                End If
            End If

            ' The group-allocation, maximum-stay and central-confirmation rules apply only when
            ' LicenseKey.CRZalriTro2 is set.
            If LicenseKey.CRZalriTro2 Then

                ' Group bookings must fall inside the group's own window and have allocation rows
                ' for the chosen room type.
                If gResGroupID <> 0 Then
                    If mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 Then
                        ' Only the first GroupAllocation row's ArrivalDate is used as the group's
                        ' earliest allowed arrival.
                        If CDate(txtArrival.Text) < CDate(CStr(mdsFroGro.Tables("GroupAllocation").Rows(0)("ArrivalDate"))) Then
                            Throw New Exception(m_sMsg_Cannot_make_Arrival_Date_less_than_Group_Arrival_Date)
                        End If
                    End If

                    'Make sure there will be Group allocation for this room type during this time
                    datTempArrvlDate = CDate(txtArrival.Text).Date
                    ' With a valid departure, every night from arrival up to but not including
                    ' departure must have allocation. Example: arrival day 1 and departure day 4
                    ' checks days 1, 2 and 3 singly. The loop passes the same date as both range
                    ' ends.
                    If txtDeparture.Text <> "" AndAlso IsDate(txtDeparture.Text) Then
                        Do While datTempArrvlDate < CDate(txtDeparture.Text)
                            If GroupAllocationExists(gResGroupID, CInt(cboRoomType.SelectedValue), datTempArrvlDate, datTempArrvlDate) = False Then
                                Throw New Exception(m_sMsg_No_Group_Allocation_Detail_for_this_RoomType_and_Date_Range)
                            Else
                                datTempArrvlDate = DateAdd(DateInterval.Day, 1, datTempArrvlDate).Date
                            End If
                        Loop
                    Else
                        ' With no usable departure, only the arrival night can be checked.
                        If GroupAllocationExists(gResGroupID, CInt(cboRoomType.SelectedValue), datTempArrvlDate, datTempArrvlDate) = False Then
                            Throw New Exception(m_sMsg_No_Group_Allocation_Detail_for_this_RoomType_and_Date_Range)
                        End If
                    End If
                End If

                '2 Way //Check if the stay is not longer than the maximum stay days
                iMaxStayDays = GetMaxStayDays()
                ' The Integer is used as a Boolean, so any nonzero value turns the limit on.
                If iMaxStayDays Then
                    If txtDeparture.Text <> "" Then
                        If IsDate(txtDeparture.Text) Then
                            ' DateDiff in days equals the number of nights. Example: with a
                            ' maximum of 14, arrival day 1 and departure day 16 give 15, which
                            ' throws.
                            If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) > iMaxStayDays Then
                                Throw New Exception(m_sMsg_Stay_cannot_be_longer_than & " " & iMaxStayDays & " " & m_sMsg_Days_when_Two_Way_interface_is_active)
                            End If
                        End If
                    End If
                End If
            End If

            ' For an existing reservation whose arrival differs from the stored value, a
            ' CRS_PREPAID booking needs the user's confirmation.
            If mbNewRes = False Then
                If Not mdsFroRes.Tables("Reservation") Is Nothing Then
                    If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                        If mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate") <> txtArrival.Text Then
                            If CBool(mdsFroRes.Tables("Reservation").Rows(0)("CRS_PREPAID")) Then
                                If MsgBox(m_sMsg_Payment_has_already_been_paid_to_hotel_You_may_need_to_collect_additional_funds_or_wish_to_refund_an_adjustment_might_also_be_necessary_Do_you_wish_to_modify_this_stay, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                                    ' Answering No restores the stored arrival into the box before
                                    ' throwing, so the caller's catch sees the original value.
                                    txtArrival.Text = mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate")
                                    Throw New Exception(m_sMsg_Setting_back_to_original_the_arrival_date)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Departure Date Validation
        If txtDeparture.Text <> "" Then
            ' The CDate calls on txtDeparture further down depend on this check.
            If Not IsDate(txtDeparture.Text) Then
                Throw New Exception(m_sMsg_Invalid_Departure_Date)
            End If
            ' A CHKIN reservation may not depart before the accounting date, but departing on that
            ' date is allowed.
            If miResStatus = EnumReservationStatus.CHKIN Then
                If CDate(txtDeparture.Text).Date < datAcctDate Then
                    Throw New Exception(m_sMsg_Departure_Date_must_be_greater_than_or_equal_to_Today)
                End If
            End If
            If txtArrival.Text <> "" Then
                ' Equal dates are rejected, so a stay must be at least one night.
                If CDate(txtArrival.Text).Date >= CDate(txtDeparture.Text).Date Then
                    Throw New Exception(m_sMsg_Departure_Date_must_be_greater_than_the_Arrival_Date)
                End If
            End If

            If LicenseKey.CRZalriTro2 Then

                If gResGroupID <> 0 Then
                    If mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 Then
                        ' Only the first GroupAllocation row's DepartureDate caps the departure.
                        If CDate(txtDeparture.Text) > CDate(mdsFroGro.Tables("GroupAllocation").Rows(0)("DepartureDate")) Then
                            Throw New Exception(m_sMsg_Cannot_make_Departure_Date_greater_than_Group_Departure_Date)
                        End If
                    End If

                    'Make sure there will be Group allocation for this room type during this time
                    datTempDepartDate = CDate(txtDeparture.Text).AddDays(-1)

                    ' Walks backward to the arrival date and so covers the same nights as the
                    ' arrival-side loop, in reverse order. Example: arrival day 1 and departure
                    ' day 4 checks days 3, 2 and 1.
                    If txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) Then
                        Do While datTempDepartDate >= CDate(txtArrival.Text)
                            If GroupAllocationExists(gResGroupID, CInt(cboRoomType.SelectedValue), datTempDepartDate, datTempDepartDate) = False Then
                                Throw New Exception(m_sMsg_No_Group_Allocation_Detail_for_this_RoomType_and_Date_Range)
                            Else
                                datTempDepartDate = DateAdd(DateInterval.Day, -1, datTempDepartDate).Date
                            End If
                        Loop
                    Else
                        ' With no usable arrival, only the last night before departure is checked.
                        If GroupAllocationExists(gResGroupID, CInt(cboRoomType.SelectedValue), datTempDepartDate, datTempDepartDate) = False Then
                            Throw New Exception(m_sMsg_No_Group_Allocation_Detail_for_this_RoomType_and_Date_Range)
                        End If
                    End If
                End If

                '2 Way //Check if the stay is not longer than the maximum stay days
                iMaxStayDays = GetMaxStayDays()
                ' Arrival needs no IsDate test here, because a nonblank invalid arrival has
                ' already thrown in the arrival section.
                If iMaxStayDays Then
                    If txtArrival.Text <> "" Then
                        If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) > iMaxStayDays Then
                            Throw New Exception(m_sMsg_Stay_cannot_be_longer_than & " " & iMaxStayDays & " " & m_sMsg_Days_when_Two_Way_interface_is_active)
                        End If
                    End If
                End If
                '2 Way // Check if this Reservation has a central confirmation
                If Not mbNewRes Then
                    ' A reservation carrying a nonblank CentralConfNumber is limited in how far
                    ' its last night may lie beyond the accounting date.
                    If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("CentralConfNumber")) Then
                        If CStr(mdsFroRes.Tables("Reservation").Rows(0)("CentralConfNumber")) <> "" Then
                            Dim iMaxGDSDays As Integer = VM_TW.MaxGDSDays
                            ' Zero in VM_TW.MaxGDSDays disables this limit, and any nonzero value
                            ' enables it.
                            If iMaxGDSDays Then
                                ' The distance runs from the accounting date to the last night.
                                ' Example: with a limit of 30, a departure 32 days out puts the
                                ' last night 31 days out, and 31 > 30 throws.
                                If DateDiff(DateInterval.Day, datAcctDate, CDate(txtDeparture.Text).AddDays(-1)) > iMaxGDSDays Then
                                    Throw New Exception(m_sMsg_Change_is_not_allowed_The_Two_Way_interface_is_active_and_a & " " & m_sMsg_Central_Res_Confirmation_has_been_assigned & " " & vbNewLine & m_sMsg_Stay_cannot_be_extended_beyond & " " & iMaxGDSDays & " " & m_sMsg_days_out & vbNewLine & vbNewLine & m_sMsg_Please_cancel_and_create_a_new_reservation_or_perform_change_when_allowed)
                                End If
                            End If
                        End If
                    End If
                End If

                If mbNewRes = False Then
                    If Not mdsFroRes.Tables("Reservation") Is Nothing Then
                        If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                            ' Mirrors the arrival-side prepaid prompt. Answering No restores the
                            ' stored departure and aborts.
                            If mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate") <> txtDeparture.Text Then
                                If CBool(mdsFroRes.Tables("Reservation").Rows(0)("CRS_PREPAID")) Then
                                    If MsgBox(m_sMsg_Payment_has_already_been_paid_to_hotel_You_may_need_to_collect_additional_funds_or_wish_to_refund_an_adjustment_might_also_be_necessary_Do_you_wish_to_modify_this_stay, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                                        txtDeparture.Text = mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate")
                                        Throw New Exception(m_sMsg_Setting_back_to_original_the_departure_date)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Runs only when none of the single-box checks above have thrown.
        DisplayDOW()

        ' Arrival/Departure Date Validation
        If txtArrival.Text <> "" AndAlso txtDeparture.Text <> "" Then
            ' Repeats the ordering rule once both boxes are present, whichever box triggered
            ' validation.
            If CDate(txtDeparture.Text) <= CDate(txtArrival.Text) Then
                Throw New Exception(m_sMsg_Arrival_Date_must_be_less_than_the_Departure_Date)
            End If
        End If

        ' The informational minimum-night notice shows only for existing reservations with a
        ' nonzero stored MinNightStay, and only when the caller has not passed blnNoMsgBox.
        If Not blnNoMsgBox Then
            If mbNewRes = False Then
                If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("MinNightStay")) Then
                    If CInt(mdsFroRes.Tables("Reservation").Rows(0)("MinNightStay")) <> 0 Then
                        MsgBox(m_sMsg_Minimum_Nights_of & " " & mdsFroRes.Tables("Reservation").Rows(0)("MinNightStay") & " " & m_sMsg_nights_was_quoted)
                    End If
                End If
            End If
        End If

        ' Activity availability is revalidated only when an existing reservation's arrival or
        ' departure actually differs from what is stored. Both boxes are converted with CDate at
        ' this point.
        If mbNewRes = False Then
            If Not mdsFroRes.Tables("Reservation") Is Nothing Then
                If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                    If CDate(txtArrival.Text) <> CDate(mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate")) OrElse CDate(txtDeparture.Text) <> CDate(mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate")) Then
                        ValidateResActivityAvail(True)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the arrival box loses focus. Setting eventArgs.Cancel in the catch keeps focus
    ''' in the box until it holds an acceptable date.
    ''' </summary>
    Private Sub txtArrival_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtArrival.Validating
        ' Validation is skipped while the form is still loading, before bLoaded is set.
        If bLoaded = False Then
            Exit Sub
        End If
        If txtArrival.Text = "" Then
            Exit Sub
        End If
        Try
            ' An arrival equal to the stored one needs no work, so the handler leaves without
            ' rechecking availability or logging a change.
            If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                If CDate(txtArrival.Text) = CDate(mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate")) Then
                    Exit Sub
                End If
            End If

            Dim datResDateChangeFrom As Date
            Dim datResDateChangeTo As Date
            ' Any rule breach throws from here and goes straight to the catch, which reverts the
            ' box.
            ValidateResDates()

            ' Takes the three characters that start two positions after the first hyphen in the
            ' status text. Example: "x - OUT" yields "OUT". The availability, rate and logging
            ' steps are skipped for OUT and CXL statuses.
            If Mid(txtResStatus.Text, InStr(txtResStatus.Text, "-", CompareMethod.Text) + 2, 3) <> "OUT" Then
                If Mid(txtResStatus.Text, InStr(txtResStatus.Text, "-", CompareMethod.Text) + 2, 3) <> "CXL" Then
                    If txtDeparture.Text <> "" Then
                        If IsDate(txtDeparture.Text) Then
                            ' A failed minimum-night check throws an empty message. The catch then
                            ' reverts the date without showing a second message box.
                            If MinNightStayVerification(txtArrival, VM_Date.gdatDefaultDate, Date.MinValue, 0) = False Then
                                Throw New Exception("")
                            End If
                        End If
                    End If
                    ' Set before the availability calls, and the catch clears it again if any of
                    ' them throws.
                    bIsDirty = True
                    ' For a saved reservation, the change range runs from the stored arrival to
                    ' the new one.
                    If gResID > 0 Then
                        datResDateChangeFrom = mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate")
                        datResDateChangeTo = CDate(txtArrival.Text)
                    Else
                        ' For an unsaved reservation, the range is new arrival to departure, so
                        ' the whole stay is checked whenever departure is later than arrival.
                        If txtDeparture.Text <> "" Then
                            datResDateChangeFrom = CDate(txtDeparture.Text)
                            datResDateChangeTo = CDate(txtArrival.Text)
                        Else
                            ' Without a departure, From equals To, so the test below is false and
                            ' no availability is checked.
                            datResDateChangeTo = CDate(txtArrival.Text)
                            datResDateChangeFrom = datResDateChangeTo
                        End If
                    End If

                    ' Availability is checked only when nights are added at the front, from the
                    ' new arrival up to the old one. Example: moving arrival from day 5 to day 3
                    ' checks days 3 to 5. Moving it later only drops nights and skips this block.
                    If datResDateChangeTo < datResDateChangeFrom Then

                        Dim iRmChkdIn As Integer = 0
                        ' Zero is passed when no checked-in room is selected.
                        If cboRoomCheckedIn.SelectedValue > 0 Then
                            iRmChkdIn = CInt(cboRoomCheckedIn.SelectedValue)
                        End If

                        If cboRoomType.SelectedValue > 0 Then
                            If gResGroupID > 0 Then
                                ' A new group reservation is checked for the number of rooms typed
                                ' in txtNoRoomResvd, and an existing one for a single room.
                                CheckGroupAvailability(gResGroupID, datResDateChangeTo, datResDateChangeFrom, CInt(cboRoomType.SelectedValue), If(mbNewRes, CInt(txtNoRoomResvd.Text), 1))
                            Else
                                If mbNewRes Then
                                    ' A new reservation passes the typed room count, and an
                                    ' existing one passes 0 for the count.
                                    CheckAvailabilityBeforeUpdate(datResDateChangeTo, datResDateChangeFrom, CInt(cboRoomType.SelectedValue), iRmChkdIn, CInt(txtNoRoomResvd.Text), CInt(cboDCodeWk.SelectedValue), CInt(cboDCodeWknd.SelectedValue), False)
                                Else
                                    CheckAvailabilityBeforeUpdate(datResDateChangeTo, datResDateChangeFrom, CInt(cboRoomType.SelectedValue), iRmChkdIn, 0, CInt(cboDCodeWk.SelectedValue), CInt(cboDCodeWknd.SelectedValue), False)
                                End If
                            End If
                        End If
                        If gResID > 0 Then
                            ' A city-ledger override takes priority; the source override is
                            ' offered only when there is no city-ledger account or it has no
                            ' override. UpdateAfterDatesRevised runs before UpdateResRateOverRide
                            ' so the revised dates are applied first.
                            If miCLID <> 0 AndAlso CheckOverRide(miCLID, EnumOverRideType.Company) Then
                                If MsgBox(m_sMsg_Special_rates_exist_for_this_City_Ledger_Account_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes Then
                                    UpdateAfterDatesRevised()
                                    UpdateResRateOverRide(gResID, miCLID, EnumOverRideType.Company)
                                End If
                            Else
                                If cboSource.SelectedValue <> 0 Then
                                    If CheckOverRide(CInt(cboSource.SelectedValue), EnumOverRideType.Source) Then
                                        If MsgBox(m_sMsg_Special_rates_exist_for_this_Company_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes Then
                                            UpdateAfterDatesRevised()
                                            UpdateResRateOverRide(gResID, CInt(cboSource.SelectedValue), EnumOverRideType.Source)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Records the old and new arrival in the modification detail, then revalidates
                    ' each selected extra against the new date range.
                    If mbNewRes = False Then
                        AddNewModDetailRow(m_sMsg_0x07e0436b_Arrival_Date, mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate"), txtArrival.Text, 0)
                        If cboExtra1.SelectedValue > 0 Then
                            ValidateExtras_DateChanged(1, txtArrival.Text, txtDeparture.Text)
                        End If
                        If cboExtra2.SelectedValue > 0 Then
                            ValidateExtras_DateChanged(2, txtArrival.Text, txtDeparture.Text)
                        End If
                    End If
                End If
            End If

            ' Runs after every successful validation, including for OUT or CXL statuses, so
            ' displayed values follow the new arrival.
            UpdateAfterDatesRevised()
            CalcNights()
        Catch ex As Exception
            ' Cancelling validation keeps focus in the box, and clearing bIsDirty drops the
            ' pending change flag.
            eventArgs.Cancel = True
            bIsDirty = False
            If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                ' The stored arrival is restored only when a reservation row exists; otherwise the
                ' rejected text stays, selected for retyping.
                txtArrival.Text = CDate(mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate")).ToShortDateString
            End If
            txtArrival.Select(0, txtArrival.Text.Length)
            txtArrival.Focus()
            ' An empty message marks a failure the called code has already reported, so no box is
            ' shown.
            If ex.Message <> "" Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the arrival handler for the departure box. Unlike that handler, it has no OUT/CXL
    ''' status filter and it can also log a pending arrival change.
    ''' </summary>
    Private Sub txtDeparture_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDeparture.Validating
        ' Set only when a saved reservation's stay is lengthened. It gates the payment follow-up
        ' at the end.
        Dim UpdateRate As Boolean = False
        If bLoaded = False Then
            Exit Sub
        End If

        If txtDeparture.Text = "" Then
            Exit Sub
        End If

        Try

            ' An unchanged departure leaves at once, skipping availability checks and modification
            ' logging.
            If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                If CDate(txtDeparture.Text) = CDate(mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate")) Then
                    Exit Sub
                End If
            End If


            ValidateResDates()
            If txtArrival.Text <> "" Then
                If IsDate(txtArrival.Text) Then
                    If MinNightStayVerification(txtDeparture, VM_Date.gdatDefaultDate, Date.MinValue, 0) = False Then
                        Throw New Exception("")
                    End If
                End If
            End If
            bIsDirty = True

            Dim datResDateChangeFrom As Date
            Dim datResDateChangeTo As Date

            ' For a saved reservation, the range runs from the stored departure to the new one.
            ' For an unsaved one it covers the whole stay from arrival.
            If gResID > 0 Then
                datResDateChangeFrom = CDate(mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate"))
                datResDateChangeTo = CDate(txtDeparture.Text)
            Else
                If txtArrival.Text <> "" Then
                    datResDateChangeFrom = CDate(txtArrival.Text)
                    datResDateChangeTo = CDate(txtDeparture.Text)
                Else
                    ' Without an arrival, From equals To, so no availability is checked.
                    datResDateChangeTo = CDate(txtDeparture.Text)
                    datResDateChangeFrom = datResDateChangeTo
                End If
            End If

            ' Availability is checked only for nights added at the end. Example: moving departure
            ' from day 5 to day 8 checks days 5 to 8. Shortening the stay skips this block.
            If datResDateChangeTo > datResDateChangeFrom Then
                Dim iRmChkdIn As Integer = 0

                If cboRoomCheckedIn.SelectedValue > 0 Then
                    iRmChkdIn = CInt(cboRoomCheckedIn.SelectedValue)
                End If

                If cboRoomType.SelectedValue > 0 Then
                    If gResGroupID > 0 Then
                        ' Same room-count rule as the arrival handler: the typed count for a new
                        ' reservation, and 1 for an existing one.
                        CheckGroupAvailability(gResGroupID, datResDateChangeFrom, datResDateChangeTo, CInt(cboRoomType.SelectedValue), If(mbNewRes, CInt(txtNoRoomResvd.Text), 1))
                    Else
                        If mbNewRes Then
                            CheckAvailabilityBeforeUpdate(datResDateChangeFrom, datResDateChangeTo, CInt(cboRoomType.SelectedValue), iRmChkdIn, CInt(txtNoRoomResvd.Text), CInt(cboDCodeWk.SelectedValue), CInt(cboDCodeWknd.SelectedValue), False)
                        Else
                            CheckAvailabilityBeforeUpdate(datResDateChangeFrom, datResDateChangeTo, CInt(cboRoomType.SelectedValue), iRmChkdIn, 0, CInt(cboDCodeWk.SelectedValue), CInt(cboDCodeWknd.SelectedValue), False)
                        End If
                    End If
                End If
                ' Same city-ledger-first override logic as the arrival handler.
                If gResID > 0 Then
                    UpdateRate = True
                    If miCLID <> 0 AndAlso CheckOverRide(miCLID, EnumOverRideType.Company) Then
                        If MsgBox(m_sMsg_Special_rates_exist_for_this_City_Ledger_Account_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes Then
                            UpdateAfterDatesRevised()
                            UpdateResRateOverRide(gResID, miCLID, EnumOverRideType.Company)
                        End If
                    Else
                        If cboSource.SelectedValue <> 0 Then
                            If CheckOverRide(CInt(cboSource.SelectedValue), EnumOverRideType.Source) Then
                                If MsgBox(m_sMsg_Special_rates_exist_for_this_Company_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_0x23d4456c_OverRide_Rates) = MsgBoxResult.Yes Then
                                    UpdateAfterDatesRevised()
                                    UpdateResRateOverRide(gResID, CInt(cboSource.SelectedValue), EnumOverRideType.Source)
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            If mbNewRes = False Then
                ' Logs the departure change, then logs the arrival change only when
                ' bArrivalChanged is set, clearing that flag so the arrival row is not written
                ' twice.
                AddNewModDetailRow("Departure Date", mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate"), txtDeparture.Text, 0)
                If bArrivalChanged = True Then
                    AddNewModDetailRow("Arrival Date", mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate"), txtArrival.Text, 0)
                    bArrivalChanged = False
                End If
                ' Each selected extra is revalidated against the revised stay.
                If cboExtra1.SelectedValue > 0 Then
                    ValidateExtras_DateChanged(1, txtArrival.Text, txtDeparture.Text)
                End If
                If cboExtra2.SelectedValue > 0 Then
                    ValidateExtras_DateChanged(2, txtArrival.Text, txtDeparture.Text)
                End If
            End If
            ' CalcNights runs after UpdateAfterDatesRevised, in the same order as the arrival
            ' handler.
            UpdateAfterDatesRevised()
            CalcNights()
            ' For a lengthened CHKIN stay, a payment method value of 16 re-runs the payment-method
            ' selection handler with Nothing arguments.
            If UpdateRate Then
                If miResStatus = EnumReservationStatus.CHKIN Then
                    If cboPmtMethod.SelectedValue = 16 Then
                        cboPmtMethod_SelectionChangeCommitted(Nothing, Nothing)
                    End If
                End If
                If miResStatus = EnumReservationStatus.CHKIN Then
                    ' CC_Fax and CC_Swipe payments get a reminder to post payment for the extra
                    ' nights.
                    If cboPmtMethod.SelectedValue = PaymentMethod.CC_Fax OrElse cboPmtMethod.SelectedValue = PaymentMethod.CC_Swipe Then
                        MsgBox(m_sMsg_Dont_forget_to_post_additional_nights_payment_on_their_folio_in_cashiering, MsgBoxStyle.Information, m_sMsg_Post_Payment_Reminder)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Cancels leaving the box and clears the dirty flag, in the same way as the arrival
            ' handler.
            eventArgs.Cancel = True
            bIsDirty = False
            If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                ' Restores the stored departure when a reservation row exists.
                txtDeparture.Text = CDate(mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate")).ToShortDateString
            End If
            ' Nights are recalculated after the revert, unlike in the arrival handler's catch, so
            ' the night count matches the restored departure.
            CalcNights()
            txtDeparture.Select(0, txtDeparture.Text.Length)
            txtDeparture.Focus()
            ' Empty messages come from a minimum-night failure that needs no further box.
            If ex.Message <> "" Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

#End Region

#Region " LinkClicked "

#End Region

#End Region

#End Region

End Class
