' Validates the reservation form before and during editing: extras inventory, arrival and
' departure dates picked through a shared popup calendar, minimum-stay and closed-to-arrival
' restrictions, room and group availability, the room drop-down, guest name lookup and
' site-required fields. The calendar buttons set iCalMode and show Cal1, and Cal1_DateSelected
' writes the picked date back and moves focus so the fields' own validation runs. Restrictions
' that can be overridden show frmMsgBox for the override password, and mblnUsedORPwd remembers a
' passed override on the form. Most checks report failure by throwing an exception whose message
' is for the user, so callers must catch and show it. Option Compare Text makes every = and <>
' string comparison here case-insensitive, including the password comparisons.
Option Compare Text

Imports System.Math
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Checks whether extra 1 or extra 2 is still in stock for the given dates through
    ''' Reservation.ValidateExtras and warns if not. iExcludeRes becomes 1 only when both combos
    ''' hold the same positive ID; for example, extra 7 in both gives 1, while 7 and 9 give 0. Any
    ''' exception, including text that CDate cannot read as a date, is caught and no message is
    ''' shown.
    ''' </summary>
    Private Sub ValidateExtras_DateChanged(ByVal iExtra As Integer, ByVal sArrival As String, ByVal sDeparture As String)
        Try
            Dim datArrivalDate, datDepartureDate As Date
            Dim intExtraID, iExcludeRes As Integer

            If cboExtra1.SelectedValue > 0 AndAlso cboExtra2.SelectedValue > 0 AndAlso cboExtra1.SelectedValue = cboExtra2.SelectedValue Then
                iExcludeRes = 1
            Else
                iExcludeRes = 0
            End If
            datArrivalDate = CDate(sArrival)
            datDepartureDate = CDate(sDeparture)

            ' Values of iExtra other than 1 or 2 match no case, so nothing is checked.
            Select Case iExtra
                Case 1
                    intExtraID = cboExtra1.SelectedValue
                    If Not Reservation.ValidateExtras(intExtraID, gResID, datArrivalDate, datDepartureDate, iExcludeRes) Then
                        MsgBox(m_sMsg_There_are_no_more & " " & Trim(cboExtra1.Text) & " " & m_sMsg_left_in_inventory)
                    End If
                Case 2
                    intExtraID = cboExtra2.SelectedValue
                    If Not Reservation.ValidateExtras(intExtraID, gResID, datArrivalDate, datDepartureDate, iExcludeRes) Then
                        MsgBox(m_sMsg_There_are_no_more & " " & Trim(cboExtra2.Text) & " " & m_sMsg_left_in_inventory)
                    End If
            End Select
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtArrival_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArrival.Enter
        ' Runs each time the box gains focus, so mstrOrgArrivalDate holds the text as it was at
        ' the start of this visit to the field.
        mstrOrgArrivalDate = txtArrival.Text
    End Sub

    Private Sub txtDeparture_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDeparture.Enter
        ' Same capture for departure, kept in mstrOrgDepartureDate for form code that needs the
        ' value from before the edit.
        mstrOrgDepartureDate = txtDeparture.Text
    End Sub

    ''' <summary>
    ''' The calendar opens under its button on the field's date, and a second click hides it
    ''' again. iCalMode tells Cal1_DateSelected which field the picked date belongs to.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            ' Cal1 is one calendar shared by both date buttons, so each button moves it to fixed
            ' coordinates under its own field: top 137 for arrival, 159 for departure.
            Cal1.Top = 137
            Cal1.Left = 282
            iCalMode = CalMode.ArrivalDate
            ' When the field holds no valid date, the calendar keeps whatever selection it had
            ' from its last use.
            If IsDate(txtArrival.Text) Then
                Cal1.SelectionStart = CDate(txtArrival.Text)
                Cal1.SelectionEnd = Cal1.SelectionStart
            End If
            ' Toggles visibility, so the same button both opens and closes the calendar. iCalMode
            ' is still set above on a click that closes it.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of btnCal1_Click for the departure field: lower position, DepartureDate mode, and
    ''' preselecting the current departure date.
    ''' </summary>
    Private Sub btnCal2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal2.Click
        Try
            Cal1.Top = 159
            Cal1.Left = 282
            iCalMode = CalMode.DepartureDate
            If IsDate(txtDeparture.Text) Then
                Cal1.SelectionStart = CDate(txtDeparture.Text)
                Cal1.SelectionEnd = Cal1.SelectionStart
            End If
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A dragged range fills both dates; it ends on the departure day. The dates are checked by
    ''' txtArrival_Validating and txtDeparture_Validating when the focus leaves the fields.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' Dragging a range overrides the mode chosen by the button. The new mode stays in
            ' iCalMode until a calendar button sets it again.
            If e.Start <> e.End Then iCalMode = CalMode.Both

            Select Case iCalMode
                Case CalMode.ArrivalDate
                    txtArrival.Text = e.Start.ToShortDateString
                    txtArrival.Focus()
                    txtArrival.Select(0, txtArrival.TextLength)
                Case CalMode.DepartureDate
                    txtDeparture.Text = e.Start.ToShortDateString
                    txtDeparture.Focus()
                    txtDeparture.Select(0, txtDeparture.TextLength)
                Case CalMode.Both
                    txtArrival.Text = e.Start.ToShortDateString
                    txtDeparture.Text = e.End.ToShortDateString
                    ' Focusing arrival and then departure makes focus leave the arrival box, so
                    ' arrival's validation runs before departure is left selected for editing. For
                    ' example, dragging from the 10th to the 13th fills arrival with the 10th and
                    ' departure with the 13th.
                    txtArrival.Focus()
                    txtDeparture.Focus()
                    txtDeparture.Select(0, txtDeparture.TextLength)
            End Select

        Catch ex As System.Exception
            MsgBox(ex.Message)
        Finally
            ' In Finally, so the calendar closes after every pick, even when writing the fields
            ' raised an error.
            Cal1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Checks stay-through, minimum-night and closed-to-arrival rules for a stay and returns True
    ''' if it passes or was overridden. It returns False only when the user leaves the password
    ''' blank, and it throws on a wrong password or any other error. sender is late-bound and
    ''' receives focus back when the user gives up. Dates that are not passed come from the form's
    ''' text boxes.
    ''' </summary>
    Private Function MinNightStayVerification(ByRef sender As Object, ByVal datStartDate As Date, Optional ByVal datDepDate As Date = #12:00:00 AM#, Optional ByVal intGroupID As Integer = 0) As Boolean
        Dim datStayDate As Date
        Dim intDCodeID, intCounter As Integer
        Dim intConError, intOrgNumNights As Integer
        Dim intNights As Integer
        Dim strMsg, strOverPwd, strAnsw As String
        Dim datDateToTest As Date

        MinNightStayVerification = False

        ' VM_Date.gdatDefaultDate marks "no start date given". If the arrival text is also empty
        ' or invalid, datStayDate keeps Date's default value.
        If datStartDate <> VM_Date.gdatDefaultDate Then
            datStayDate = datStartDate
        Else
            If txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) Then
                datStayDate = CDate(txtArrival.Text)
            End If
        End If

        ' #12:00:00 AM# is the default value of Date, so it means no departure was passed. The
        ' fallback is the departure box, and otherwise a one-night stay.
        If datDepDate = #12:00:00 AM# Then
            If txtDeparture.Text <> "" AndAlso IsDate(txtDeparture.Text) Then
                datDepDate = CDate(txtDeparture.Text)
            Else
                datDepDate = datStayDate.AddDays(1)
            End If
        End If

        ' The discount code is taken from the weekend or weekday combo according to the arrival
        ' day alone, not the other nights of the stay.
        If Cashiering.IsWeekEnd(datStayDate) Then
            intDCodeID = cboDCodeWknd.SelectedValue
        Else
            intDCodeID = cboDCodeWk.SelectedValue
        End If

        Try
            intConError = 0
            intOrgNumNights = 0
            ' The range passed ends the night before departure, covering the nights actually
            ' slept. Arrival on the 5th and departure on the 8th checks the nights of the 5th, 6th
            ' and 7th. intConError and intOrgNumNights are filled ByRef by the call.
            If Reservation.CheckMinNightStay(datStayDate, datDepDate.AddDays(-1), cboRoomType.SelectedValue, intDCodeID, intConError, intOrgNumNights, intGroupID) = False Then
                strMsg = ""
                ' Only codes 1, 4 and 5 have messages. Any other code leaves strMsg empty but
                ' still goes through the same prompt or password path.
                If intConError = 1 Then
                    strMsg = m_sMsg_There_is_a_Stay_Through_Requirement_of & " " & CStr(intOrgNumNights) & " " & m_sMsg_for_these_dates
                ElseIf intConError = 4 Then
                    strMsg = m_sMsg_There_is_a_Minimum_Night_Stay_Requirement_of & " " & intOrgNumNights & " " & m_sMsg_for_these_dates
                ElseIf intConError = 5 Then
                    strMsg = CStr(m_smsg_This_arrival_date_is_Closed_to_Arrival)
                End If
                strOverPwd = Reservation.OverridePassword
                ' With no override password configured, the restriction message is shown and the
                ' function still returns True below.
                If strOverPwd = "" Then
                    MsgBox(strMsg, MsgBoxStyle.OkOnly, m_sMsg_Status_Restriction)
                Else
                    Dim frmMsg As New frmMsgBox

                    frmMsg.Text = m_sMsg_Status_Restriction
                    frmMsg.lblFormCaption.Text = strMsg & " " & vbCrLf & m_sMsg_Please_enter_the_Password_to_override_the_requirement
                    frmMsg.txtPassword.Focus()
                    frmMsg.ShowDialog(Me)
                    strAnsw = frmMsg.txtPassword.Text
                    frmMsg.Dispose()
                    If strAnsw = "" Then
                        ' Buttons have no Select(start, length), so the text is highlighted only
                        ' for text-box senders. Focus is returned in both cases so the user can
                        ' correct the date.
                        If Not TypeOf (sender) Is System.Windows.Forms.Button Then
                            sender.Select(0, sender.Text.Length)
                        End If
                        sender.Focus()
                        Exit Function
                    Else
                        ' A case-insensitive comparison under Option Compare Text. A wrong
                        ' password throws, and the Catch below passes on only its message.
                        If strAnsw <> strOverPwd Then
                            Throw New System.Exception(m_sMsg_Invalid_Password)
                        End If
                    End If
                End If
                MinNightStayVerification = True
            Else
                Return True
            End If
        Catch ex As System.Exception
            ' Every failure, including the wrong-password exception, is rethrown as a new plain
            ' Exception that carries just the message text.
            MinNightStayVerification = False
            Throw New System.Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the group's allocation can take iNumRooms of the room type for the dates,
    ''' and throws the overbooked message when it cannot. Because the Catch rethrows, callers never
    ''' see False; failure always arrives as an exception.
    ''' </summary>
    Private Function CheckGroupAvailability(ByVal iGroupID As Integer, _
                                          ByVal dFromDate As Date, _
                                          ByVal dToDate As Date, _
                                          ByVal iRoomTypeID As Integer, _
                                          ByVal iNumRooms As Integer) As Boolean

        Dim blnReturn As Boolean

        blnReturn = True

        Try
            ' Once the group allocation has dropped, the group allocation is not checked at
            ' all.
            If Reservation.HasAllocDropped(iGroupID, dToDate) Then
                Return True
            End If

            If Not Reservation.GetGroupAllocationAvailabilityStatus(iGroupID, iRoomTypeID, dFromDate, dToDate, iNumRooms) Then
                Throw New System.Exception(m_sMsg_Room_Type_has_been_Overbooked_at_least_one_night)
            End If

        Catch ex As System.Exception
            blnReturn = False
            Throw New System.Exception(ex.Message)
        End Try
        Return blnReturn
    End Function

    ''' <summary>
    ''' Checks dates and room type before a save and returns True or throws with a message. Status
    ''' codes from Reservation.GetRoomAvailabilityStatus mean: 1 oversold, 2 room blocked, 3 invalid
    ''' dates, 4 overbooked (overridable). This method adds 5 for a closed rate plan (overridable).
    ''' Any other code counts as available, and then the rate setup is checked.
    ''' </summary>
    Private Function CheckAvailabilityBeforeUpdate(ByVal dFromDate As Date, _
                                                   ByVal dToDate As Date, _
                                                    ByVal iRoomTypeID As Integer, _
                                                    ByVal iRoomID As Integer, _
                                                    Optional ByVal intNumRooms As Integer = 0, _
                                                    Optional ByVal iDiscount_WD As Integer = 0, _
                                                    Optional ByVal iDiscount_WE As Integer = 0, _
                                                    Optional ByVal bOnlyDiscount As Boolean = False) As Boolean
        Dim iAvailableStatus As Integer
        Dim blnReturnValue As Boolean
        Dim strCaption, strPwd, strNewPwd As String
        Dim strMsg As String
        ' If the reservtion is being edited (not a new reservation) then do not take in consideration, in the Availability Check,
        ' the pending days that are already used by the current reservation... 

        blnReturnValue = True

        Try

            ' A room-type value of -1 is treated the same as empty dates. Nothing is queried until
            ' dates and room type are present.
            If txtArrival.Text = "" OrElse txtDeparture.Text = "" OrElse cboRoomType.SelectedValue = -1 Then
                Throw New System.Exception(m_sMsg_Invalid_Arrival_Departure_Dates_and_or_RoomType)
            End If

            ' Reads the form's text boxes rather than dFromDate and dToDate. The result is used
            ' only in the final Else, when no status from 1 to 5 applies.
            Dim iRateAvailable As Integer = Reservation.GetRateAvailabilityStatus(txtArrival.Text, txtDeparture.Text, cboRoomType.SelectedValue)

            If gResID <> 0 AndAlso intNumRooms > 0 Then
                ' An existing reservation (gResID not 0) already holds one of the rooms it asks
                ' for. A request for 3 rooms is therefore checked as 2 more.
                intNumRooms = intNumRooms - 1  'Always includes himself.
            End If

            If bOnlyDiscount Then
                ' With bOnlyDiscount, room availability is skipped and status 0 leads straight to
                ' the closed-rate check below.
                iAvailableStatus = 0
            Else
                iAvailableStatus = Reservation.GetRoomAvailabilityStatus(dFromDate, dToDate, iRoomTypeID, iRoomID, intNumRooms) ' Check availability for ALL dates....
            End If

            'If dates are different at least make sure that the account is not Closed
            If iAvailableStatus < 1 OrElse iAvailableStatus > 4 Then
                ' Only a result outside 1 to 4 reaches the closed check, so a closed rate plan is
                ' reported only when rooms are otherwise available. The discount codes decide
                ' which rate plan is looked at.
                If Reservation.CheckIfClosed(dFromDate, dToDate, iRoomTypeID, iDiscount_WD, iDiscount_WE) Then
                    iAvailableStatus = 5
                End If
            End If

            ' Codes 1 to 3 cannot be overridden and throw at once. Only code 1 puts focus back on
            ' the room type first.
            If iAvailableStatus = 1 Then
                cboRoomType.Focus()
                Throw New System.Exception(m_sMsg_Room_Type_Oversold_for_this_period)
            ElseIf iAvailableStatus = 2 Then
                Throw New System.Exception(m_sMsg_Room_Already_Blocked_for_Another_Reservation)
            ElseIf iAvailableStatus = 3 Then
                Throw New System.Exception(m_sMsg_Invalid_Dates)
            ElseIf iAvailableStatus = 4 OrElse iAvailableStatus = 5 Then
                strMsg = ""
                strCaption = ""
                If iAvailableStatus = 5 Then
                    strCaption = m_sMsg_Rate_Plan_Closed
                    strMsg = m_sMsg_Rate_Plan_has_been_closed_at_least_one_night
                Else
                    strCaption = m_sMsg_Room_Type_OverBook
                    strMsg = m_sMsg_Room_Type_has_been_Overbooked_at_least_one_night

                End If
                ' After one accepted override on this form, later status 4 or 5 results pass
                ' without asking while mblnUsedORPwd stays True. With no password configured, the
                ' message is shown, the check passes, and the flag is still set.
                If Not mblnUsedORPwd Then
                    strNewPwd = Reservation.OverridePassword
                    If strNewPwd = "" Then
                        blnReturnValue = True
                        MsgBox(strMsg)
                    Else
                        Dim frmMsg As New frmMsgBox
                        frmMsg.Text = strCaption
                        frmMsg.lblFormCaption.Text = strMsg & vbCrLf & m_sMsg_Please_enter_the_Password_to_override_the_requirement
                        frmMsg.txtPassword.Focus()
                        frmMsg.ShowDialog(Me)
                        strPwd = frmMsg.txtPassword.Text
                        frmMsg.Dispose()
                        ' A wrong password throws before mblnUsedORPwd is set, so the next check
                        ' asks again.
                        If strPwd <> strNewPwd Then
                            Throw New System.Exception(m_sMsg_Invalid_override_Password)
                        End If
                    End If
                    mblnUsedORPwd = True
                End If
            Else
                ' A negative rate status means no rate exists for the period, which blocks the
                ' save even when rooms are free.
                If iRateAvailable < 0 Then
                    Throw New System.Exception(m_sMsg_Rate_not_setup_for_this_period)
                End If
            End If

        Catch ex As System.Exception
            blnReturnValue = False
            Throw New System.Exception((ex.Message))
        End Try

        Return blnReturnValue


    End Function

    ''' <summary>
    ''' Rebuilds the room drop-down with rooms of the selected type that are not blocked for the
    ''' dates, leaving out the current reservation gResID. It then reselects the room saved on the
    ''' reservation. Nothing happens until both dates and a room type are present.
    ''' </summary>
    Private Sub FilterRoomByType()
        Dim colComboData As System.Collections.ArrayList
        Dim dsData As DataSet

        If txtArrival.Text <> "" AndAlso txtDeparture.Text <> "" AndAlso cboRoomType.SelectedIndex <> -1 AndAlso cboRoomType.SelectedValue IsNot Nothing AndAlso cboRoomType.SelectedIndex <> -1 Then
            If mbNewRes Then
                cboRoomCheckedIn.SelectedIndex = -1
            End If

            dsData = New DataSet
            colComboData = New System.Collections.ArrayList

            ' The night-counter query is used only when LstUsedRoomNgDays is set, arrival is on or
            ' before the audit date, and the status is CheckedIn or Guaranteed. Date.Compare
            ' receives the arrival text, which is converted to Date implicitly.
            If LstUsedRoomNgDays <> 0 AndAlso Date.Compare(txtArrival.Text, Utility.GetAuditDate()) <= 0 AndAlso (miResStatus = BelroVan.ReservationStatus.CheckedIn Or miResStatus = BelroVan.ReservationStatus.Guaranteed) Then
                dsData = Reservation.GetNonBlockedRooms_NigCounter(txtArrival.Text, txtDeparture.Text, cboRoomType.SelectedValue, gResID)
            Else
                dsData = Reservation.GetNonBlockedRooms(txtArrival.Text, txtDeparture.Text, cboRoomType.SelectedValue, gResID)
            End If

            If (dsData IsNot Nothing AndAlso dsData.Tables("Rooms").Rows.Count > 0) Then
                Dim iRm As Integer
                For iRm = 0 To dsData.Tables("Rooms").Rows.Count - 1
                    With dsData.Tables("Rooms").Rows(iRm)
                        ' When arrival is on or before maDate, each entry shows the room status
                        ' after a hyphen. For example, room 101 with status X reads "101-X", while
                        ' later arrivals show only "101". The value is always RoomID.
                        If Date.Compare(txtArrival.Text, maDate.Date) <= 0 Then
                            colComboData.Add(New Business.ComboArray(CStr(.Item("RoomNumber")) & "-" & CStr(.Item("RoomStatus")), CInt(.Item("RoomID"))))
                        Else
                            colComboData.Add(New Business.ComboArray(CStr(.Item("RoomNumber")), CInt(.Item("RoomID"))))
                        End If
                    End With
                Next
            End If

            With cboRoomCheckedIn
                If miResStatus <> BelroVan.ReservationStatus.Reserved Then
                    ' Reservations not in Reserved status get a blank first entry with ID 0 to
                    ' stand for no room.
                    colComboData.Insert(0, New Business.ComboArray("", 0))
                End If
                .DataSource = colComboData
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With

            If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                ' A Reserved booking with no RoomID stays unselected. Otherwise the saved room is
                ' selected, and if it is not in the new list, index 0 is used: the blank entry
                ' when present, otherwise the first room.
                If CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID"), Integer) = BelroVan.ReservationStatus.Reserved AndAlso IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("RoomID")) Then
                    ' We have a reserved room, but have not yet assigned a room
                    ' Select nothing.
                    cboRoomCheckedIn.SelectedIndex = -1
                Else
                    cboRoomCheckedIn.SelectedValue = mdsFroRes.Tables("Reservation").Rows(0).Item("RoomID")

                    If cboRoomCheckedIn.SelectedValue Is Nothing Then
                        cboRoomCheckedIn.SelectedIndex = 0
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub txtLName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLName.Validated
        ' Upper case the First Letter of the Last Name

        Try
            ' Only the first character is uppercased and the rest is kept as typed, so "smith"
            ' becomes "Smith". Empty text stays empty.
            txtLName.Text = UCase(Mid(txtLName.Text, 1, 1)) & Mid(txtLName.Text, 2)
        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub txtFName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFName.Validated
        ' Upper case first letter of the First Name
        Try
            txtFName.Text = UCase(Mid(txtFName.Text, 1, 1)) & Mid(txtFName.Text, 2)
        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub txtFName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFName.KeyDown
        ' Enter or Tab moves focus to the arrival date. Leaving this box then runs the guest search.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab Then
            txtArrival.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On a new reservation every exit from the first name field repeats the lookup and may reopen
    ''' the guest list.
    ''' </summary>
    Private Sub txtFName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFName.Leave
        Try
            ' The lookup needs a last name. An empty first name still searches, with an empty
            ' initial.
            If mbNewRes = True AndAlso txtLName.Text <> "" Then
                GuestValidation()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Searches guest history by last name and first-name initial; "Smith", "John" searches
    ''' ("Smith", "J"). With no rows the form is set for a new guest with ID 0. Otherwise
    ''' frmFroResGuestList opens with the current gGuestHistoryID. Its result AddNew resets to a new
    ''' guest, OK loads the chosen guest's last booking, and Update changes nothing here.
    ''' </summary>
    Private Sub GuestValidation(Optional ByVal blnAutoAddIfNotFound As Boolean = False)
        Dim ds As DataSet
        Dim frmGList As frmFroResGuestList
        Dim rs As frmFroResGuestList.GuestListResult

        ds = Reservation.GetGuestHistoryByLName(Convert.ToString(txtLName.Text), Strings.Left(Convert.ToString(txtFName.Text), 1))
        If ds.Tables(0).Rows.Count = 0 Then
            gGuestHistoryID = 0
            bNewGuest = True
        Else
            frmGList = New frmFroResGuestList()
            With frmGList
                .GuestListDataset = ds
                .GuestHistoryID = gGuestHistoryID
                .ShowDialog(Me)

                rs = .GuestList
            End With
            Select Case rs
                Case frmFroResGuestList.GuestListResult.AddNew
                    gGuestHistoryID = 0
                    bNewGuest = True
                Case frmFroResGuestList.GuestListResult.OK
                    LoadGuestHistoryInfo()  'LOAD Last Previous Booking Information
                Case frmFroResGuestList.GuestListResult.Update
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Hover shows the translated "pbSaveBox" image from "frmPics", and leaving restores the "_G"
    ''' variant.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    ''' <summary>
    ''' Returns True only if the trimmed text has at least 2 characters, at least one character
    ''' IsNumeric accepts, and at least one space. "12 Main" passes, "Main St" fails for lack of a
    ''' digit, and "12Main" fails for lack of a space. The two scans run over the untrimmed text, so
    ''' a leading space counts: " 12" passes.
    ''' </summary>
    Private Function ValidaAddress(Address As String) As Boolean
        Dim bRes As Boolean
        Dim bHasLetter As Boolean
        Dim intLen As Integer
        Dim bHasNano As Boolean

        bRes = True
        bHasLetter = False
        bHasNano = False
        If Address.Trim.Length < 2 Then
            bRes = False
        End If
        For intLen = 0 To Address.Length - 1 Step 1
            If IsNumeric(Address(intLen)) Then
                bHasLetter = True
            End If
        Next
        If bHasLetter = False Then
            bRes = False
        End If
        For intLen = 0 To Address.Length - 1 Step 1
            If Address(intLen) = " " Then
                bHasNano = True
            End If
        Next
        If bHasNano = False Then
            bRes = False
        End If
        Return bRes
    End Function

    ''' <summary>
    ''' Checks the fields the site's system parameters mark as required, reading only the first
    ''' parameter row. Checks run in a fixed order, and the first failure focuses its control and
    ''' throws, so one call reports a single problem.
    ''' </summary>
    Private Sub ValidaParametros()
        Dim dtInfo As New DataTable
        dtInfo = Business.Management.GetSystemParam().Tables(0)

        '************************************************************************
        '*
        '*	   	Setting Parameters table with Customer requirements
        '*
        '************************************************************************
        'Address 1 - Verification

        If CBool(dtInfo.Rows(0).Item("IsReqAddress1")) Then
            If txtAddr1.Text.Trim.Length < 1 Then
                txtAddr1.Focus()
                Throw New System.Exception(m_sMsg_Please_enter_Address & " 1")
            End If
        End If

        'Add 2 - Verification
        If CBool(dtInfo.Rows(0).Item("IsReqAddress2")) Then
            If txtAddr2.Text.Trim.Length < 1 Then
                txtAddr2.Focus()
                Throw New System.Exception(m_sMsg_Please_enter_Address & " 2")
            End If
        End If

        'Validating City Name

        If CBool(dtInfo.Rows(0).Item("IsReqCity")) Then
            If txtCity.Text.Trim.Length < 1 Then
                txtCity.Focus()
                Throw New System.Exception(m_sMsg_Please_enter_City)
            End If
        End If

        'Validating State Name

        If CBool(dtInfo.Rows(0).Item("IsReqState")) Then
            If Len(txtState.Text) = 0 Then
                txtState.Focus()
                Throw New System.Exception(m_sMsg_Please_enter_State)
            End If
        End If

        If CBool(dtInfo.Rows(0).Item("IsReqPostalCode")) Then
            If txtZip.Text.Trim.Length < 1 Then
                txtZip.Focus()
                Throw New System.Exception("Please enter Zip")
            End If
        End If

        'Validating Phone Num
        If CBool(dtInfo.Rows(0).Item("IsReqPhoneNum")) Then
            ' The phone number must have at least 5 non-blank characters, but focus goes to the
            ' area-code box so the number is re-entered from its start.
            If txtTelephone.Text.Trim.Length < 5 Then
                txtAreaCode.Focus()
                Throw New System.Exception(m_sMsg_Please_enter_Telephone_Number)
            End If
        End If

        'Validating e-mail address

        If CBool(dtInfo.Rows(0).Item("EmailReq4DirectCheckIn")) Then
            ' Needs at least 5 characters and must also pass Utility.IsValidEMail. This check
            ' applies only when EmailReq4DirectCheckIn is set.
            If txtEmail.Text.Trim.Length < 5 OrElse Not Utility.IsValidEMail(txtEmail.Text.Trim) Then
                txtEmail.Focus()
                Throw New System.Exception(m_sMsg_Please_enter_Email)
            End If
        End If

        'Validating market segment

        If cboMarket.Text = "" Then
            If CBool(dtInfo.Rows(0).Item("MarketRequired")) Then
                cboMarket.Focus()
                Throw New System.Exception(m_sMsg_Please_select_the_Market_Segment)
            ElseIf dtInfo.Rows(0).Item("MarketDefault") IsNot DBNull.Value AndAlso dtInfo.Rows(0).Item("MarketDefault") <> 0 AndAlso IsSegmentActive(CStr(dtInfo.Rows(0).Item("MarketDefault"))) Then
                cboMarket.SelectedValue = CType(dtInfo.Rows(0).Item("MarketDefault"), Integer)
            Else
                cboMarket.Focus()
                Throw New System.Exception(m_sMsg_Please_select_the_Market_Segment)
            End If
        End If

        'Validating referral

        If cboReferral.Text = "" Then
            If CBool(dtInfo.Rows(0).Item("ReferralRequired")) Then
                cboReferral.Focus()
                Throw New System.Exception("Please select the Referral Method")
            ElseIf dtInfo.Rows(0).Item("ReferralDefault") IsNot DBNull.Value AndAlso dtInfo.Rows(0).Item("ReferralDefault") <> 0 AndAlso IsReferralActive(CStr(dtInfo.Rows(0).Item("ReferralDefault"))) Then
                cboReferral.SelectedValue = CType(dtInfo.Rows(0).Item("ReferralDefault"), Integer)
            Else
                cboReferral.Focus()
                Throw New System.Exception(m_sMsg_Please_select_the_Referral_Method)
            End If
        End If

        'Validating Reason Of Stay

        If cboReason.Text = "" Then
            If CBool(dtInfo.Rows(0).Item("ReasonRequired")) Then
                cboReason.Focus()
                Throw New System.Exception(m_sMsg_0xa4253e2e_Please_enter_the_Reason_for_Sta)
            ElseIf dtInfo.Rows(0).Item("ReasonDefault") IsNot DBNull.Value AndAlso dtInfo.Rows(0).Item("ReasonDefault") <> 0 AndAlso IsReasonActive(CStr(dtInfo.Rows(0).Item("ReasonDefault"))) Then
                cboReason.SelectedValue = CType(dtInfo.Rows(0).Item("ReasonDefault"), Integer)
            Else
                cboReason.Focus()
                Throw New System.Exception(m_sMsg_Please_enter_the_Reason_for_Stay)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parsing to Long first means only the number's own digits go into the Where clause. Text that
    ''' is not a whole number returns False without a query. "12" queries "Where MarketSegID = 12
    ''' AND SegmentActive = 1 ", and any returned row means active.
    ''' </summary>
    Private Function IsSegmentActive(mstrMarketSegID As String) As Boolean
        Dim dtSeg As New DataTable
        Dim blnFound As Boolean
        Dim lngID As Long

        blnFound = False
        If Not Long.TryParse(mstrMarketSegID, lngID) Then
            Return False
        End If
        dtSeg = Tables.SalesMarketSegment("Where MarketSegID = " + CStr(lngID) + " AND SegmentActive = 1 ")
        'check active
        If (dtSeg IsNot Nothing) AndAlso (dtSeg.Rows.Count > 0) Then
            blnFound = True
        Else
            blnFound = False
        End If
        Return blnFound
    End Function

    ''' <summary>
    ''' Same pattern as IsSegmentActive, against referral codes with ReferralActive = 1.
    ''' </summary>
    Private Function IsReferralActive(mstrReferralCodeID As String) As Boolean
        Dim dtRefer As New DataTable
        Dim blnFound As Boolean
        Dim lngID As Long

        blnFound = False
        If Not Long.TryParse(mstrReferralCodeID, lngID) Then
            Return False
        End If
        dtRefer = Tables.SalesReferralCode("Where ReferralCodeID = " + CStr(lngID) + " AND ReferralActive = 1 ")
        If (dtRefer IsNot Nothing) AndAlso (dtRefer.Rows.Count > 0) Then
            blnFound = True
        Else
            blnFound = False
        End If
        Return blnFound
    End Function

    ''' <summary>
    ''' Same pattern, against reason-for-stay codes with ReasonActive = 1.
    ''' </summary>
    Private Function IsReasonActive(mstrReasonCodeID As String) As Boolean
        Dim dtReason As New DataTable
        Dim blnFound As Boolean
        Dim lngID As Long

        blnFound = False
        If Not Long.TryParse(mstrReasonCodeID, lngID) Then
            Return False
        End If
        dtReason = Tables.SalesReasonForStay("Where ReasonCodeID = " + CStr(lngID) + " AND ReasonActive = 1 ")
        'check active
        If (dtReason IsNot Nothing) AndAlso (dtReason.Rows.Count > 0) Then
            blnFound = True
        Else
            blnFound = False
        End If
        Return blnFound
    End Function

    ''' <summary>
    ''' Runs reservation info, date and site-parameter checks in that order, but only when a
    ''' Reservation row exists with a status that is not Canceled or CheckedOut. Nothing here
    ''' catches, so an exception from an earlier check stops the later ones and reaches the caller.
    ''' </summary>
    Public Sub ValidateAll()
        If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables("Reservation") IsNot Nothing AndAlso mdsFroRes.Tables("Reservation").Rows.Count <> 0 Then
            If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID")) Then
                If Not mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID") = BelroVan.ReservationStatus.Canceled AndAlso Not mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID") = BelroVan.ReservationStatus.CheckedOut Then
                    ValidateResInfo()
                    ValidateResDates(False)
                    ValidaParametros()
                End If
            End If
        End If
    End Sub

End Class
