' Handles part of the group-reservation form: it validates dates picked on a pop-up calendar,
' edits tax exemption, looks up a group by name and builds new rows in the form's in-memory
' dataset. The calendar handler writes into the arrival, departure, deposit-due or
' allocation-drop-days text box chosen by iCalMode, using mdatAuditDate as the earliest allowed
' date. The row builders read the form's controls and shared fields such as miGroupAllocationID,
' miGroupHistoryID and the tax fields into tables of mdsFroResGro. SetUpTax and the tax dialog
' read row 0 of GroupAllocation, so that row must exist first. Option Compare Text makes the
' string comparisons here case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Fields"

    ' Used to find specific guest in one group reservation

    ' Used to restore the original days if user hits escape


#End Region


    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Validation failures are raised as exceptions carrying a message field and caught below
        ' to show a message box, so any text box already written before the Throw keeps its new
        ' value.
        Try

            Select Case iCalMode
                Case CalMode.ArrivalDate
                    txtArrival.Focus()
                    ' A MonthCalendar reports differing Start and End only when the user drags a
                    ' range, so a range sets both arrival and departure while a single click sets
                    ' one field.
                    If e.Start <> e.End Then
                        ' A checked-in reservation may keep its range changed only while the range
                        ' still starts on the current arrival date.
                        If miResStatus = ReservationStatus.CheckedIn AndAlso e.Start <> CDate(txtArrival.Text) Then
                            Throw New Exception(m_sMsg_Can_not_change_the_arriva)
                        End If
                        If e.Start < mdatAuditDate Then 'I am checking in
                            ' A range starting before the audit date is pulled forward to it; for
                            ' example, with audit date 10 Mar and a drag over 8–9 Mar, arrival
                            ' becomes 10 Mar and, since 9 Mar is not after the audit date,
                            ' departure becomes 11 Mar.
                            txtArrival.Text = mdatAuditDate
                        Else 'Selecting future arrival date
                            txtArrival.Text = e.Start
                        End If
                        If e.End <= mdatAuditDate Then 'e.End will be user selection plus extra day
                            txtDeparture.Text = DateAdd(DateInterval.Day, 1, mdatAuditDate)
                        Else
                            txtDeparture.Text = e.End
                        End If
                    Else
                        If e.Start < mdatAuditDate Then
                            txtArrival.Focus()
                            Throw New Exception(m_sMsg_Arrival_Date_can_not_be_l)
                        Else
                            txtArrival.Text = e.Start
                        End If
                    End If
                    txtArrival.Select(0, txtArrival.TextLength)
                Case CalMode.DepartureDate
                    txtDeparture.Focus()
                    ' Departure must fall strictly after the arrival already in the text box, so
                    ' this check runs before any range handling and CDate needs valid arrival
                    ' text.
                    If CDate(txtArrival.Text) >= e.Start Then
                        txtDeparture.Focus()
                        Throw New Exception(m_sMsg_Departure_Date_must_be_gr)
                    End If
                    If e.Start <> e.End Then
                        If miResStatus = ReservationStatus.CheckedIn AndAlso e.Start <> CDate(txtArrival.Text) Then
                            Throw New Exception(m_sMsg_Can_not_change_the_arriva)
                        End If
                        If e.Start < mdatAuditDate Then 'I may be checking in
                            txtArrival.Text = mdatAuditDate
                        Else 'Selecting future arrival date
                            txtArrival.Text = e.Start
                        End If
                        If e.End <= mdatAuditDate Then 'e.End will be user selection plus extra day
                            txtDeparture.Text = DateAdd(DateInterval.Day, 1, mdatAuditDate)
                        Else
                            txtDeparture.Text = e.End
                        End If
                    Else
                        ' A single past date is replaced by the day after arrival, so the
                        ' departure never precedes arrival.
                        If e.End < mdatAuditDate Then
                            txtDeparture.Text = DateAdd(DateInterval.Day, 1, CDate(txtArrival.Text))
                        Else
                            txtDeparture.Text = e.End
                        End If
                    End If
                    txtDeparture.Select(0, txtDeparture.TextLength)
                Case CalMode.DepositDueDate
                    ' The deposit due date must lie between the audit date and the arrival date,
                    ' inclusive of both; the arrival check is skipped when the arrival text is
                    ' blank or not a date.
                    If e.Start < mdatAuditDate Then
                        txtDepositDue.Focus()
                        Throw New Exception(m_sMsg_Deposit_Due_Date_can_not_be_less)
                    End If
                    If txtArrival.Text <> "" Then
                        If IsDate(txtArrival.Text) Then
                            If e.Start > CDate(txtArrival.Text) Then
                                txtDepositDue.Focus()
                                Throw New Exception(m_sMsg_Deposit_Due_Date_can_not_be_more)
                            End If
                        End If
                    End If
                    txtDepositDue.Text = e.Start
                    txtDepositDue.Focus()
                    txtDepositDue.Select(0, txtDepositDue.TextLength)
                Case CalMode.AllocationDropDate
                    ' Check if "AllocDropDays" is edited and recalc "Date".
                    If e.Start <= mdatAuditDate Then
                        ' miOriginal_AllocDropDays holds the last accepted day count, so each
                        ' rejection restores the text box to it before the message is shown.
                        txtAllocDropDays.Text = miOriginal_AllocDropDays
                        Throw New Exception(m_sMsg_Date_must_be_greater_than)
                    End If

                    If txtArrival.Text <> "" Then
                        If IsDate(txtArrival.Text) Then
                            If txtDeparture.Text <> "" Then
                                If IsDate(txtDeparture.Text) Then
                                    ' Group Housing or eLead restriction only, for a group code of
                                    ' length 4 or no group code: the user can only select
                                    ' Days before Arrival or Days from Audit Date.
                                    If mblnIsFall2013Groups AndAlso (mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0) Then
                                        Select Case cboAllocDropCode.SelectedIndex()
                                            Case eAllocDropCode.DAYS_BEFORE_ARRIVAL, eAllocDropCode.DAYS_FROM_AUDIT_DATE
                                                If e.Start > CDate(txtDeparture.Text) Then
                                                    Me.txtAllocDropDays.Text = miOriginal_AllocDropDays
                                                    Throw New Exception(m_sMsg_Invalid_Date)
                                                ElseIf e.Start < mdatAuditDate.Date Then
                                                    Me.txtAllocDropDays.Text = miOriginal_AllocDropDays
                                                    Throw New Exception(m_sMsg_Date_must_be_greater_than)
                                                End If
                                                ' DateDiff counts whole days from the picked date to
                                                ' arrival; for example, picking 15 Mar with arrival
                                                ' 20 Mar gives 5. The week arguments do not affect a
                                                ' day interval.
                                                Me.txtAllocDropDays.Text = DateDiff(DateInterval.Day, e.Start, CDate(txtArrival.Text), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                                        End Select
                                    Else
                                        Select Case cboAllocDropCode.SelectedIndex()
                                            Case eAllocDropCode.DAYS_BEFORE_ARRIVAL
                                                ' Days before arrival needs a date strictly before
                                                ' arrival, so the difference is at least 1.
                                                If e.Start >= CDate(txtArrival.Text) Then
                                                    txtAllocDropDays.Text = miOriginal_AllocDropDays
                                                    Throw New Exception(m_sMsg_Date_must_be_less_than_ar)
                                                End If
                                                txtAllocDropDays.Text = DateDiff(DateInterval.Day, e.Start, CDate(txtArrival.Text), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                                            Case eAllocDropCode.DAYS_FROM_AUDIT_DATE
                                                If e.Start > CDate(txtDeparture.Text) Then
                                                    txtAllocDropDays.Text = miOriginal_AllocDropDays
                                                    Throw New Exception(m_sMsg_Invalid_Date)
                                                End If
                                                ' Days from audit date counts forward from the audit
                                                ' date; with audit date 10 Mar and a pick of 15 Mar
                                                ' the value is 5.
                                                txtAllocDropDays.Text = DateDiff(DateInterval.Day, mdatAuditDate, e.Start, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                                        End Select
                                    End If
                                Else
                                    ' A blank or unparsable arrival or departure leaves nothing to
                                    ' measure from, so the day count falls back to 0.
                                    Me.txtAllocDropDays.Text = "0"
                                End If
                            Else
                                Me.txtAllocDropDays.Text = "0"
                            End If
                        Else
                            Me.txtAllocDropDays.Text = "0"
                        End If
                    Else
                        Me.txtAllocDropDays.Text = "0"
                    End If
                    ' Also covers a drop code outside the handled cases, which leaves the box
                    ' untouched and possibly non-numeric.
                    If Me.txtAllocDropDays.Text = "" OrElse Not IsNumeric(Me.txtAllocDropDays.Text) Then
                        Me.txtAllocDropDays.Text = "0"
                    End If

                    ' Records the accepted value so a later invalid pick can restore it.
                    miOriginal_AllocDropDays = Me.txtAllocDropDays.Text


            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The calendar is hidden whether the pick was accepted or rejected.
            Cal1.Visible = False
        End Try

    End Sub

    Private Sub btnTaxExempt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxExempt.Click
        Try
            ' Return if there is no primary guest
            If mdsFroResGro.Tables("GroupAllocation").Rows.Count = 0 Then Return
            ' The dialog starts from the form's current tax fields; Mode 2 is the mode used for
            ' tax editing here.
            Dim frmMulti As New frmFroResMulti(miTaxStatus, miExemptFixedFee, miExemptFlatTax, msExemptTaxReason, "")
            frmMulti.Mode = 2
            Dim result As DialogResult = frmMulti.ShowDialog(Me)
            If result = Windows.Forms.DialogResult.OK Then

                ' On OK the dialog's values go into row 0 and then are read back into the form
                ' fields, so the row and the fields stay in step before SetUpTax refreshes the
                ' combo.
                mdsFroResGro.Tables("GroupAllocation").Rows(0)("TaxStatus") = frmMulti.TaxStatus
                mdsFroResGro.Tables("GroupAllocation").Rows(0)("ExemptFixedFee") = frmMulti.ExemptFixedFee
                mdsFroResGro.Tables("GroupAllocation").Rows(0)("ExemptFlatTax") = frmMulti.ExemptFlatTax
                mdsFroResGro.Tables("GroupAllocation").Rows(0)("ExemptTaxReason") = frmMulti.ExemptTaxReason

                miTaxStatus = mdsFroResGro.Tables("GroupAllocation").Rows(0)("TaxStatus")
                miExemptFixedFee = mdsFroResGro.Tables("GroupAllocation").Rows(0)("ExemptFixedFee")
                miExemptFlatTax = mdsFroResGro.Tables("GroupAllocation").Rows(0)("ExemptFlatTax")
                msExemptTaxReason = mdsFroResGro.Tables("GroupAllocation").Rows(0)("ExemptTaxReason")
                SetUpTax()
            End If
            frmMulti.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub SetUpTax()
        ' Maps the stored status to the combo: 0 selects item 0, a value equal to miRevTaxValue
        ' selects item 1, and anything else selects item 2.
        Select Case mdsFroResGro.Tables("GroupAllocation").Rows(0)("TaxStatus")
            Case 0
                cboTax.SelectedIndex = 0
            Case miRevTaxValue
                cboTax.SelectedIndex = 1
            Case Else
                cboTax.SelectedIndex = 2
        End Select
    End Sub

    Private Sub txtGroupName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupName.KeyPress
        Try

            ' Enter (13) or Tab (9) triggers a name search only while a new group reservation is
            ' being entered; other keys pass through.
            If (e.KeyChar = Chr(13) Or e.KeyChar = Chr(9)) And mbNewResGro = True Then
                mdsFroGro = Reservation.GetGroupHistoryByGroupName(Convert.ToString(txtGroupName.Text))
                ' When matches exist the user picks one in the list dialog, whose chosen history
                ' ID drives LoadGroupInfo; cancelling leaves the form unchanged.
                If mdsFroGro.Tables(0).Rows.Count > 0 Then
                    Dim frmList As New frmFroResGuestList()
                    frmList.GroupListDataset = mdsFroGro
                    frmList.FroResGuestMode = frmFroResGuestList.FormMode.Group
                    Dim result As DialogResult = frmList.ShowDialog(Me)
                    If result = Windows.Forms.DialogResult.OK Then
                        miGroupHistoryID = frmList.miGroupHistoryID
                        LoadGroupInfo()
                    End If
                    frmList.Dispose()
                Else

                    ' With no match the user is told so and moved on to the event name, keeping
                    ' the typed name for a new group.
                    MsgBox(m_sMsg_No_match_was_found_New_G & "...", MsgBoxStyle.Information, m_sMsg_No_Match)
                    txtEventName.Focus()
                End If
                ' Marking the key handled stops the text box from processing the Enter or Tab
                ' character itself.
                e.Handled = True
            ElseIf e.KeyChar = "'" Then
            End If
        Catch enull As NullReferenceException
            MsgBox(enull.Message, MsgBoxStyle.Critical, "NullReferenceException")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub LoadGroupAllocationInfo()
        ' Reloads the whole dataset for an existing allocation, replacing any unsaved rows in
        ' mdsFroResGro, then refreshes both the fields and the allocation grid.
        mdsFroResGro = Reservation.GetGroupAllocationGuestHistory(miGroupAllocationID, miGroupHistoryID, msFolioNumber)
        gGroupID = miGroupAllocationID
        FillTextBoxes()
        RefreshGrid()
        mbGroupSearched = True
    End Sub

    Private Sub LoadGroupInfo()
        ' Passing 0 as the allocation ID loads only the chosen group's history data for a new
        ' allocation, so the grid is not refreshed and mbNewGroup is cleared to mark the group as
        ' existing.
        mdsFroResGro = Reservation.GetGroupAllocationGuestHistory(0, miGroupHistoryID, msFolioNumber)
        FillTextBoxes()
        mbNewGroup = False
        mbGroupSearched = True
    End Sub

    Private Sub AddNewModDetailRow(ByVal sFieldAction As String, ByVal sOldValue As String, ByVal sNewValue As String)
        ' This function creates a modification log for "ADD" situation
        Dim rowNewModRecord As DataRow
        ' Use Utility.ServerTimeStamp() to get server date time, don't use system date time
        ' Because using the system date time directly is dangerous.  Users might intentionally
        ' re-set date time and put down bad data in the log.

        rowNewModRecord = mdsFroResGro.Tables("GroupModLog").NewRow
        ' Each log row is stamped with the server time and the logged-in employee and keyed by
        ' miGroupAllocationID, which must already hold the group's ID.
        rowNewModRecord("ModDate") = Utility.ServerTimeStamp()
        rowNewModRecord("GroupID") = miGroupAllocationID
        rowNewModRecord("FieldName") = sFieldAction
        rowNewModRecord("OldValue") = sOldValue
        rowNewModRecord("NewValue") = sNewValue
        rowNewModRecord("ModByID") = VM_EmpLogIn.EmployeeID

        ' The row is only appended to the in-memory GroupModLog table; nothing is written to the
        ' server here.
        mdsFroResGro.Tables("GroupModLog").Rows.Add(rowNewModRecord)
    End Sub

    ''' <summary>
    ''' Grid layout assumed here: column iCol holds the room count, column iCol + 1 holds the rate
    ''' and carries the date in its caption, and columns 2, 3 and 4 hold room type, rate adults and
    ''' extra per adult. For example, iCol = 5 takes the count from column 5 and the rate and date
    ''' from column 6.
    ''' </summary>
    Private Sub AddNewAllocationDetailRow(ByVal iRow As Integer, ByVal iCol As Integer)
        Dim rowAllocationDetail As DataRow
        With grdRmAllocation

            rowAllocationDetail = mdsFroResGro.Tables("GroupAllocationDetail").NewRow
            rowAllocationDetail("GroupID") = miGroupAllocationID
            ' CDate requires the caption of column iCol + 1 to be a valid date, or an exception
            ' propagates to the caller.
            rowAllocationDetail("DateReserved") = CDate(.Cols(iCol + 1).Caption)
            rowAllocationDetail("RoomTypeID") = grdRmAllocation.Item(iRow, 2)
            rowAllocationDetail("RoomRate") = grdRmAllocation.Item(iRow, iCol + 1)
            rowAllocationDetail("RateNumberAdults") = grdRmAllocation.Item(iRow, 3)
            rowAllocationDetail("ExtraPerAdult") = grdRmAllocation.Item(iRow, 4)
            rowAllocationDetail("NumberRoomsAllocated") = grdRmAllocation.Item(iRow, iCol)
            mdsFroResGro.Tables("GroupAllocationDetail").Rows.Add(rowAllocationDetail)

        End With
    End Sub

    Private Sub AddNewGroupAllocation()

        Dim rowGroupAllocation As DataRow
        rowGroupAllocation = mdsFroResGro.Tables("GroupAllocation").NewRow
        rowGroupAllocation("GuestHistoryID") = miGroupHistoryID
        rowGroupAllocation("EventName") = txtEventName.Text

        If txtHSPGroupID.Text = "" Then
            rowGroupAllocation("HSP_GroupID") = DBNull.Value
        Else
            rowGroupAllocation("HSP_GroupID") = txtHSPGroupID.Text
        End If

        ' CDate needs valid arrival and departure text; an invalid value raises an exception
        ' before the row is added.
        rowGroupAllocation("ArrivalDate") = CDate(txtArrival.Text)
        rowGroupAllocation("DepartureDate") = CDate(txtDeparture.Text)

        If txtContactLName.Text <> "" Then
            rowGroupAllocation("ContactLName") = txtContactLName.Text
        Else
            ' A missing contact name shows a message and leaves without adding the row, so the
            ' values assigned so far are discarded with the unattached row.
            MsgBox(m_sMsg_Please_enter_the_Guest_La & "...", MsgBoxStyle.Information)
            Exit Sub
        End If
        If txtContactFName.Text <> "" Then
            rowGroupAllocation("ContactFName") = txtContactFName.Text
        Else
            MsgBox(m_sMsg_Please_enter_the_Guest_Fi & "...", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' A selected value below 1 means no confirmation preference and is stored as null.
        If cboConf.SelectedValue < 1 Then
            rowGroupAllocation("ConPrefID") = DBNull.Value
        Else
            rowGroupAllocation("ConPrefID") = CInt(cboConf.SelectedValue)
        End If

        rowGroupAllocation("ReasonForStayID") = CInt(cboReason.SelectedValue)
        rowGroupAllocation("ReferralCodeID") = CInt(cboReferral.SelectedValue)
        rowGroupAllocation("SourceCodeID") = CInt(cboSource.SelectedValue)

        If cboDiscount.SelectedValue > 0 Then
            rowGroupAllocation("DiscountCodeID") = CInt(cboDiscount.SelectedValue)
        Else
            rowGroupAllocation("DiscountCodeID") = DBNull.Value
        End If

        rowGroupAllocation("TravelAgentID") = CInt(cboIATA.SelectedValue)
        rowGroupAllocation("MarketSegmentID") = CInt(cboMarket.SelectedValue)
        rowGroupAllocation("DateMade") = Utility.ServerTimeStamp()
        rowGroupAllocation("MadeByID") = VM_EmpLogIn.EmployeeID
        rowGroupAllocation("Comments") = txtComments.Text
        rowGroupAllocation("InternalComment") = txtInternal.Text

        ' miTaxStatus = 0 charge taxes, miTaxStatus = 1 (fee) and 2 (rms) exempt from taxes.
        rowGroupAllocation("TaxStatus") = miTaxStatus
        rowGroupAllocation("ExemptFixedFee") = miExemptFixedFee
        rowGroupAllocation("ExemptFlatTax") = miExemptFlatTax
        rowGroupAllocation("ExemptTaxReason") = msExemptTaxReason
        ' Deposit, deposit due date and drop date are set only when their boxes are non-empty;
        ' otherwise the columns keep the table's default.
        If txtDepReq.Text <> "" Then rowGroupAllocation("DepositRequired") = CDec(txtDepReq.Text)
        rowGroupAllocation("GuaranteeType") = cboGuaranteeType.SelectedIndex
        If txtDepositDue.Text <> "" Then
            rowGroupAllocation("DepositDueDate") = CDate(txtDepositDue.Text)
        End If

        If txtAllocationDrop.Text <> "" Then
            rowGroupAllocation("AllocationDropDate") = CDate(txtAllocationDrop.Text)
        End If

        ' Payment method values 16 and 17 mark the allocation Guaranteed; every other value,
        ' including no selection, marks it Hold.
        If CInt(cboPmtMethod.SelectedValue) = 16 Then
            rowGroupAllocation("ResStatusID") = (ReservationStatus.Guaranteed)
        ElseIf CInt(cboPmtMethod.SelectedValue) = 17 Then
            rowGroupAllocation("ResStatusID") = (ReservationStatus.Guaranteed)
        Else
            rowGroupAllocation("ResStatusID") = ReservationStatus.Hold
        End If

        If cboLanguage.SelectedValue > 0 Then
            rowGroupAllocation("LanguageID") = CInt(cboLanguage.SelectedValue)
        Else
            rowGroupAllocation("LanguageID") = DBNull.Value
        End If

        ' SelectedIndex -1 means no drop code chosen, stored as null together with the day count;
        ' with a code chosen, a blank day count is stored as 0.
        If cboAllocDropCode.SelectedIndex >= 0 Then
            rowGroupAllocation("AllocDropCode") = cboAllocDropCode.SelectedIndex()
            If Trim(Me.txtAllocDropDays.Text) = "" Then
                rowGroupAllocation("AllocDropDays") = 0
            Else
                rowGroupAllocation("AllocDropDays") = CInt(Me.txtAllocDropDays.Text)
            End If
        Else
            rowGroupAllocation("AllocDropCode") = DBNull.Value
            rowGroupAllocation("AllocDropDays") = DBNull.Value
        End If

        ' miResStatus will be used to record the previous status for comparison when cboPmtMethod is changed
        miResStatus = rowGroupAllocation("ResStatusID")

        ' Only reached when both contact names were entered.
        mdsFroResGro.Tables("GroupAllocation").Rows.Add(rowGroupAllocation)
    End Sub

    Private Sub AddNewGroupInfo()
        Dim rowGroupInfo As DataRow

        ' add to new field
        ' GroupInfo
        rowGroupInfo = mdsFroResGro.Tables("TW_GroupInfo").NewRow
        ' The row is keyed by miGroupAllocationID, so that field must hold the group's ID before
        ' this runs.
        rowGroupInfo("PMSGroupID") = miGroupAllocationID
        rowGroupInfo("GroupTypeID") = cboGroupType.SelectedValue
        ' The planner address type, comments and eLead ID are stored only when their controls have
        ' text; otherwise the columns keep the table default.
        If cboGroupPlannerAddrType.Text <> "" Then
            rowGroupInfo("GroupPlannerAddrTypeID") = cboGroupPlannerAddrType.SelectedValue
        End If
        ' Booking channel stores the combo's position rather than a bound value, so reordering its
        ' items changes the stored meaning.
        rowGroupInfo("BookingChannel") = cboBookingChannel.SelectedIndex
        rowGroupInfo("GroupGtyMethod") = cboGuaranteeMethod.SelectedValue
        rowGroupInfo("GroupCxlPolicy") = cboCancelPolicy.SelectedValue
        If txtBWComments.Text <> "" Then rowGroupInfo("GroupComments") = txtBWComments.Text
        If txteLeadID.Text <> "" Then rowGroupInfo("eLeadID") = txteLeadID.Text

        mdsFroResGro.Tables("TW_GroupInfo").Rows.Add(rowGroupInfo)
    End Sub

    Private Sub AddNewRestrictionInfo()
        Dim rowGroupRestriction As DataRow

        ' add to new field
        ' GroupRestriction - placeholder
        rowGroupRestriction = mdsFroResGro.Tables("TW_GroupRestriction").NewRow
        ' A single default restriction row with no room type, zero nights and status 0, dated with
        ' the local machine's current date rather than the server time used elsewhere.
        rowGroupRestriction("PMSGroupID") = miGroupAllocationID
        rowGroupRestriction("RoomTypeID") = DBNull.Value
        rowGroupRestriction("RestrictionDate") = Today.Date
        rowGroupRestriction("TW_StatusID") = 0
        rowGroupRestriction("NumNights") = 0
        mdsFroResGro.Tables("TW_GroupRestriction").Rows.Add(rowGroupRestriction)
    End Sub

End Class
