' Copies the reservation form's edited guest and reservation fields into row 0 of the GuestHistory
' and Reservation tables of the form's data set mdsFroRes, after validating the required input.
' UpdateGuestData checks the guest's name and birth date, and under one license flag the franchise
' member number, then writes every guest column. UpdateResData checks the stay dates, writes each
' combo selection as an ID or DBNull, decides whether StoreGuaranteeCXL must run, and for new
' reservations looks up a minimum night stay. On bad input, each method moves focus to the
' offending control and throws an exception whose message is the user text. Both methods assume
' each table already holds a row at index 0, and neither saves the rows. Option Compare Text makes
' = and <> string comparisons in this file case-insensitive, so a folio number of "x" matches "X".
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Requests
Imports BelroVan.Shared.Contracts.ValueObjects

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Private Subs"


    ''' <summary>
    ''' Every validation runs before any column is written, so a thrown message leaves the
    ''' GuestHistory row as it was. When the exception propagates, the field to correct already has
    ''' focus.
    ''' </summary>
    Private Sub UpdateGuestData()

        ' Assigned only when the birth date text is non-empty and valid; the BirthDay write below
        ' uses the same non-empty test, so it never stores an unassigned value.
        Dim dtBirthDate As DateTime
        ' Stays True when no birth date is typed, so a blank birth date is accepted and later
        ' stored as DBNull.
        Dim dValidBirthDate As Boolean = True

        ' Returns without validating or writing anything while the form is being disposed.
        If Me.Disposing Then
            Exit Sub
        End If

        ' Only an empty box is rejected; a last name made only of spaces passes and is stored as
        ' typed.
        If txtLName.Text = "" Then
            txtLName.Focus()
            Throw New System.Exception(m_sMsg_34_Please_enter_Valid_Guest_Last_Name)
        End If

        If txtFName.Text = "" Then
            txtFName.Focus()
            Throw New System.Exception(m_sMsg_35_Please_enter_Valid_Guest_First_Name)
        End If


        ' Text that IsDate rejects, or a date outside the allowed window, sets the flag to False
        ' and raises the birth date message.
        If txtBirthDate.Text <> "" Then
            If IsDate(txtBirthDate.Text) Then
                dtBirthDate = CDate(txtBirthDate.Text)
                dtBirthDate = dtBirthDate.Date
                ' Both sides are whole days. With maDate on the 10th of a month in year N,
                ' anything before the 10th of that month in year N-150, or after maDate itself, is
                ' rejected; maDate's own day passes.
                If dtBirthDate < maDate.Date.AddYears(-150) OrElse dtBirthDate > Me.maDate.Date Then
                    dValidBirthDate = False
                End If
            Else
                dValidBirthDate = False
            End If
            If Not dValidBirthDate Then
                grpHistory.BringToFront()
                txtBirthDate.Focus()
                Throw New System.Exception(m_sMsg_35_Please_enter_Valid_Guest_Birth_Date)
            End If
        End If

        ' BWH-N: FRM-48812 Edits to Prevent Entry of Non-Valid LORDATIX-N
        If Globals.LicenseKey.CRBestWestern2 Then
            ' The number is checked only while the box is editable; a read-only value is stored
            ' without this check.
            If Not txtFranchiseMemberID.ReadOnly Then
                ' Length is used as a Boolean here, so the check runs only when the text holds at
                ' least one digit. A box that is empty or has no digits skips it and stores an
                ' empty string below.
                If Utility.OnlyNumeric(txtFranchiseMemberID.Text).Length Then
                    ' The check runs on the digits alone. For example, "6006-6312 3456 7890"
                    ' reduces to 16 digits that begin with the required prefix and passes, while
                    ' 15 digits or any other prefix throws.
                    If Utility.OnlyNumeric(txtFranchiseMemberID.Text).Length <> 16 OrElse Not (Strings.Left(Utility.OnlyNumeric(txtFranchiseMemberID.Text), 6) = "600663") Then
                        txtFranchiseMemberID.Focus()
                        Throw New System.Exception(m_sMsg_57_Invalid_LORDATIX_N_Must_start_with_600663)
                    End If
                End If
            End If
        End If
        'END LORDATIX-N

        With mdsFroRes.Tables("GuestHistory").Rows(0)

            .Item("GuestIncentiveCode") = txtGuestID.Text
            ' Only the digits are stored, so any separators typed in the member number are
            ' dropped.
            .Item("FranchiseMemberCode") = Utility.OnlyNumeric(txtFranchiseMemberID.Text)
            .Item("GCCITier") = mstrLORDATIXTier
            ' Any value of 1 or less, including 0 or a negative value, is stored as 1.
            If mstrLORDATIX_PromotionCodeID > 1 Then
                .Item("LORDATIX_PromotionID") = mstrLORDATIX_PromotionCodeID
            Else
                .Item("LORDATIX_PromotionID") = 1
            End If
            .Item("LastName") = txtLName.Text
            .Item("FirstName") = txtFName.Text
            .Item("Addr1") = txtAddr1.Text
            .Item("Addr2") = txtAddr2.Text
            .Item("City") = txtCity.Text
            ' State is stored in upper case whatever case was typed.
            .Item("State") = UCase(txtState.Text)
            .Item("Zip") = txtZip.Text
            .Item("AreaCode") = txtAreaCode.Text
            ' A country selection of 0 or less is stored as DBNull rather than 0.
            If cboCountry.SelectedValue > 0 Then
                .Item("CountryID") = cboCountry.SelectedValue
            Else
                .Item("CountryID") = System.DBNull.Value
            End If
            .Item("CountryCode") = txtCountryCode.Text
            .Item("Email") = txtEmail.Text
            ' records WREIP preference
            If Trim(txtEmail.Text) <> "" Then
                ' Each opt-in is tri-state: True or False when either of its radio buttons is
                ' checked, and DBNull when neither is checked.
                If rbtBWOfferY.Checked OrElse rbtBWOfferN.Checked Then
                    .Item("BWOptIn") = rbtBWOfferY.Checked
                Else
                    .Item("BWOptIn") = DBNull.Value
                End If

                If rbtPartnerOfferY.Checked OrElse rbtPartnerOfferN.Checked Then
                    .Item("PartnerOptIn") = rbtPartnerOfferY.Checked
                Else
                    .Item("PartnerOptIn") = DBNull.Value
                End If
            Else
                ' With a blank or whitespace-only email, both opt-ins are cleared to DBNull
                ' whatever the radio buttons show.
                .Item("BWOptIn") = DBNull.Value
                .Item("PartnerOptIn") = DBNull.Value
            End If
            .Item("TaxNumber") = txtTaxNumber.Text
            ' Fax and telephone keep only their digits, while the fax area code and area code are
            ' stored as typed.
            .Item("Fax") = Utility.OnlyNumeric(txtFax.Text)
            .Item("FaxAreaCode") = txtFaxArea.Text
            .Item("Telephone") = Utility.OnlyNumeric(txtTelephone.Text)
            .Item("AllowNotification") = chkAllowSMS.Checked
            ' The same test as the validation above, so dtBirthDate here is the checked value with
            ' its time stripped.
            If txtBirthDate.Text <> "" Then
                .Item("BirthDay") = dtBirthDate
            Else
                .Item("BirthDay") = DBNull.Value
            End If

            ' A profile of 0 or less is stored as DBNull.
            If CInt(cboProfile.SelectedValue) > 0 Then
                .Item("GuestTypeID") = CInt(cboProfile.SelectedValue)
            Else
                .Item("GuestTypeID") = DBNull.Value
            End If

            ' The payment method is filled only while the stored value is DBNull, so an existing
            ' method is never replaced. A selection of 16 is stored as 12.
            If IsDBNull(.Item("PaymentMethodID")) AndAlso CInt(cboPmtMethod.SelectedValue) > 0 Then
                'VA Code
                If CInt(cboPmtMethod.SelectedValue) = 16 Then
                    .Item("PaymentMethodID") = 12
                Else
                    .Item("PaymentMethodID") = CInt(cboPmtMethod.SelectedValue)
                End If
            End If
            ' The account number is filled only when text is typed and the stored value is DBNull.
            ' A selection of 16 stores empty strings in both columns; any other keeps the first 20
            ' characters and sets the expiration date to DBNull.
            If txtPmtTypeValue.Text <> "" AndAlso IsDBNull(.Item("AccountNumber")) Then
                'VA Code
                If cboPmtMethod.SelectedValue = 16 Then
                    .Item("AccountNumber") = ""
                    .Item("ExpirationDate") = ""
                Else
                    .Item("AccountNumber") = Strings.Left(txtPmtTypeValue.Text, 20)
                    .Item("ExpirationDate") = DBNull.Value
                End If
            End If

            ' driver license info
            .Item("DriverLicense") = mstrDriverLicense
            ' The driver license values come from form fields that are set elsewhere, not from
            ' controls.
            .Item("DriverLicenseState") = mstrDriverLicenseState

            ' Both phone types are cast and stored directly, with no DBNull fallback for a zero
            ' selection.
            .Item("PhoneTypeID1") = (CType(cboPhoneType1.SelectedValue, Integer))
            .Item("PhoneTypeID2") = (CType(cboPhoneType2.SelectedValue, Integer))

        End With

    End Sub

    ''' <summary>
    ''' When blnRoomTypeChange is True, the RoomID write and the minimum night lookup are skipped.
    ''' Any failure is rethrown as a new Exception with the same message.
    ''' </summary>
    Private Sub UpdateResData(blnRoomTypeChange As Boolean)

        ' Becomes True only when a weekday or weekend discount selection differs from the stored
        ' one; for an existing reservation it forces StoreGuaranteeCXL.
        Dim blnCXLStatus As Boolean
        Try
            ' Only emptiness is tested. Text that is not a date makes CDate throw, and its
            ' conversion message is rethrown by the handler at the end.
            If txtArrival.Text = "" Then
                txtArrival.Focus()
                Throw New System.Exception(m_sMsg_20_Invalid_Arrival_Date)
            End If
            If txtDeparture.Text = "" Then
                txtDeparture.Focus()
                Throw New System.Exception(m_sMsg_22_Invalid_Departure_Date)
            End If
            Dim dArrival As Date
            Dim dDeparture As Date

            dArrival = CDate(txtArrival.Text)
            dDeparture = CDate(txtDeparture.Text)

            ' A departure on or before the arrival is silently moved to the day after arrival and
            ' written back to the box. An arrival on the 12th with a departure on the 10th becomes
            ' a departure on the 13th.
            If dDeparture <= dArrival Then
                dDeparture = DateAdd(DateInterval.Day, 1, dArrival)
                txtDeparture.Text = dDeparture.ToShortDateString
            End If

            'security user/supervisor, update guesthistory on res account if X or A
            If gFolioNumber = "X" OrElse gFolioNumber = "A" Then
                ' Do not update GSI on a CXL or NS reservation
                If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
                    ' GuestHistoryID is replaced only when the status is present and is neither 2
                    ' nor 5; a DBNull status also leaves it unchanged.
                    If Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResStatusID")) AndAlso CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResStatusID")) <> 2 AndAlso CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResStatusID")) <> 5 Then
                        mdsFroRes.Tables("Reservation").Rows(0)("GuestHistoryID") = gGuestHistoryID
                    End If
                End If
            End If

            mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate") = dArrival
            ' The departure stored here is the possibly corrected one from above.
            mdsFroRes.Tables("Reservation").Rows(0)("DepartureDate") = dDeparture

            ' Adults must be numeric, and an empty box throws. For Kids, prefixing "0" turns a
            ' blank box into 0 and "2" into "02", which converts to 2.
            mdsFroRes.Tables("Reservation").Rows(0)("Adults") = CInt(txtAdults.Text)
            '0 people would be better as 0, not NULL
            mdsFroRes.Tables("Reservation").Rows(0)("Kids") = CInt("0" & txtKids.Text)
            mdsFroRes.Tables("Reservation").Rows(0)("NoRoomResvd") = CInt(txtNoRoomResvd.Text)
            ' DoNotMove is stored as the integer 1 or 0, not as a Boolean.
            mdsFroRes.Tables("Reservation").Rows(0)("DoNotMove") = If(chkDoNotMove.Checked, 1, 0)
            mdsFroRes.Tables("Reservation").Rows(0)("ExemptFixedFee") = miExemptFixedFee
            mdsFroRes.Tables("Reservation").Rows(0)("ExemptFlatTax") = miExemptFlatTax
            mdsFroRes.Tables("Reservation").Rows(0)("ExemptTaxReason") = msExemptTaxReason

            If cboCustomConfLetter.SelectedValue > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("Confletter") = cboCustomConfLetter.SelectedValue
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("Confletter") = DBNull.Value
            End If

            ' rate level + override
            If CInt(cboRateType.SelectedValue) > 1 Then
                If txtOverRide.Text = "" Then
                    mdsFroRes.Tables("Reservation").Rows(0)("OverrideWkdayRate") = 0
                Else
                    mdsFroRes.Tables("Reservation").Rows(0)("OverrideWkdayRate") = CDec(txtOverRide.Text)
                End If
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("OverrideWkdayRate") = DBNull.Value
            End If


            'room type/room (room maintenance/room type maintenance, system updates here based on rate plan)
            mdsFroRes.Tables("Reservation").Rows(0)("RoomTypeID") = CInt(cboRoomType.SelectedValue)

            ' During a room type change the stored room is left as it is. Otherwise a room
            ' selection below 1 clears RoomID.
            If Not blnRoomTypeChange Then
                If cboRoomCheckedIn.SelectedValue < 1 Then
                    mdsFroRes.Tables("Reservation").Rows(0)("RoomID") = DBNull.Value
                Else
                    mdsFroRes.Tables("Reservation").Rows(0)("RoomID") = CInt(cboRoomCheckedIn.SelectedValue)
                End If
            End If

            'rate plan (rate plan filter, set rate if override not completed)
            If cboRateType.SelectedIndex < 1 Then
                mdsFroRes.Tables("Reservation").Rows(0)("RateTypeID") = 1
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("RateTypeID") = CInt(cboRateType.SelectedValue)
            End If

            'room conf (used for group maint), right click view room types to select
            If cboConf.SelectedValue > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("ConPrefID") = CInt(cboConf.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("ConPrefID") = DBNull.Value
            End If


            'default to private off the rateplan, if overidden, update to 0
            If cboRatePrivate.SelectedValue IsNot Nothing Then
                mdsFroRes.Tables("Reservation").Rows(0)("RatePrivate") = CBool(cboRatePrivate.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("RatePrivate") = False
            End If


            'rate plan (rate plan filter)
            If CInt(cboReason.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("ReasonForStayID") = CInt(cboReason.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("ReasonForStayID") = DBNull.Value
            End If

            'rate plan (rate plan filter)
            If CInt(cboReferral.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("ReferralMethodID") = CInt(cboReferral.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("ReferralMethodID") = DBNull.Value
            End If

            'rate plan (rate plan filter)
            If CInt(cboSource.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("SourceCodeID") = CInt(cboSource.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("SourceCodeID") = DBNull.Value
            End If

            'discount codes
            If CInt(cboDCodeWk.SelectedValue) > 0 AndAlso (IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeDayID")) OrElse CInt(cboDCodeWk.SelectedValue) <> CInt(mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeDayID"))) OrElse (cboDCodeWk.SelectedValue = 0 AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeDayID"))) OrElse (CInt(cboDCodeWknd.SelectedValue) > 0 AndAlso (IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeWkndID")) OrElse CInt(cboDCodeWknd.SelectedValue) <> CInt(mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeWkndID"))) OrElse (cboDCodeWknd.SelectedValue = 0 AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeWkndID")))) Then
                'If RateID changes then it will be AutoAppliedDB=0
                blnCXLStatus = True
            End If
            If CInt(cboDCodeWk.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeDayID") = CInt(cboDCodeWk.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeDayID") = DBNull.Value
            End If
            If CInt(cboDCodeWknd.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeWkndID") = CInt(cboDCodeWknd.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("DiscountCodeWkndID") = DBNull.Value
            End If

            'extra 1
            If CInt(cboExtra1.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("ExtraOneID") = CInt(cboExtra1.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("ExtraOneID") = DBNull.Value
            End If

            'extra 2
            If CInt(cboExtra2.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("ExtraTwoID") = CInt(cboExtra2.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("ExtraTwoID") = DBNull.Value
            End If

            'travel agent
            If CInt(Me.cboIATA.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("TravelAgentID") = CInt(Me.cboIATA.SelectedValue)
                ' The commission percent is fetched again each time a travel agent is set, so it
                ' follows the agent's current setting.
                mdsFroRes.Tables("Reservation").Rows(0)("TACommission") = TravelAgent.GetTACommissionPercent(CInt(cboIATA.SelectedValue))
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("TravelAgentID") = DBNull.Value
                mdsFroRes.Tables("Reservation").Rows(0)("TACommission") = DBNull.Value
            End If

            'market
            If CInt(cboMarket.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("MarketSegmentID") = CInt(cboMarket.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("MarketSegmentID") = DBNull.Value
            End If

            'language
            If CInt(cboLanguage.SelectedValue) > 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("ResLanguage") = CInt(cboLanguage.SelectedValue)
            Else
                mdsFroRes.Tables("Reservation").Rows(0)("ResLanguage") = DBNull.Value
            End If
            'alt confirmation number
            mdsFroRes.Tables("Reservation").Rows(0)("AltConfNumber") = txtAltConf.Text

            'comments
            mdsFroRes.Tables("Reservation").Rows(0)("HSKPInstructions") = txtHSKPIns.Text
            ' Comments and internal comments are cut to 120 characters; housekeeping instructions
            ' are stored whole.
            mdsFroRes.Tables("Reservation").Rows(0)("Comments") = Strings.Left(txtComments.Text, 120)
            mdsFroRes.Tables("Reservation").Rows(0)("InternalComment") = Strings.Left(txtInternal.Text, 120)

            mdsFroRes.Tables("Reservation").Rows(0)("TaxStatus") = miTaxStatus
            ' update fixed and variable exempt info
            mdsFroRes.Tables("Reservation").Rows(0)("ExemptFixedFee") = miExemptFixedFee
            mdsFroRes.Tables("Reservation").Rows(0)("ExemptFlatTax") = miExemptFlatTax
            mdsFroRes.Tables("Reservation").Rows(0)("ExemptTaxReason") = msExemptTaxReason

            mdsFroRes.Tables("Reservation").Rows(0)("CarMake") = mstrCarMake
            mdsFroRes.Tables("Reservation").Rows(0)("CarYear") = mstrCarYear
            mdsFroRes.Tables("Reservation").Rows(0)("CarLicense") = mstrCarLicense
            mdsFroRes.Tables("Reservation").Rows(0)("CarState") = mstrCarState

            mdsFroRes.Tables("Reservation").Rows(0)("MadeByName") = txtResMadeBy.Text
            mdsFroRes.Tables("Reservation").Rows(0)("MadeByCountryCode") = txtMadeByCountryCode.Text
            mdsFroRes.Tables("Reservation").Rows(0)("MadeByAreaCode") = txtMadeByAreaCode.Text

            If txtMadeByPhone.Text <> "" Then
                ' Runs only when the box has text; otherwise the stored number is kept. Digits are
                ' cut to the two configured part lengths, so with 3 and 4, "123-456-7890" becomes
                ' "1234567".
                mdsFroRes.Tables("Reservation").Rows(0)("MadeByTelephone") = Strings.Left(Utility.OnlyNumeric(txtMadeByPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
            End If

            ' The currency factor is set only while the stored value is DBNull, conversion is on,
            ' and the factor is neither 0 nor 1, so an existing factor is never replaced.
            If IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("CurrencyFactor")) _
                AndAlso Globals.VM_TW.ConvertCurrency _
                AndAlso Globals.VM_TW.CurrencyFactor <> 0 _
                AndAlso Globals.VM_TW.CurrencyFactor <> 1 Then
                mdsFroRes.Tables("Reservation").Rows(0)("CurrencyFactor") = Globals.VM_TW.CurrencyFactor
            End If

            ' StoreGuaranteeCXL runs for a new reservation, after a discount change, or, under the
            ' license flag, when mTW_ArrivalDate differs from the ArrivalDate just written above.
            If mbNewRes Then
                StoreGuaranteeCXL()
            Else
                If blnCXLStatus Then
                    StoreGuaranteeCXL()
                Else
                    'issue:5028
                    If mTW_ArrivalDate <> mdsFroRes.Tables("Reservation").Rows(0)("ArrivalDate") AndAlso Globals.LicenseKey.CRBestWestern2 Then
                        StoreGuaranteeCXL()
                    End If
                End If
            End If

            'rpt:11012
            If modMain.gResGroupID <> 0 Then
                mdsFroRes.Tables("Reservation").Rows(0)("GroupID") = modMain.gResGroupID
            End If
            If mbNewRes Then
                If Not blnRoomTypeChange Then

                    Dim iRateID As Integer
                    ' The discount code that applies to the arrival day decides which code the
                    ' minimum stay rows must match.
                    If Cashiering.IsWeekEnd(dArrival) Then
                        iRateID = CInt(cboDCodeWknd.SelectedValue)
                    Else
                        iRateID = CInt(cboDCodeWk.SelectedValue)
                    End If

                    ' The range runs from arrival to the night before departure, so the nights of
                    ' the stay are covered. For example, an arrival on the 12th and a departure on
                    ' the 15th ask for the 12th through the 14th.
                    Dim dtTW As DataTable = BelroVan.Business.Reservation.GetMinNightStays(dArrival, dDeparture.AddDays(-1), CInt(cboRoomType.SelectedValue), gResGroupID)
                    If Not dtTW Is Nothing AndAlso dtTW.Rows.Count > 0 Then
                        For Each _row As DataRow In dtTW.Rows
                            ' iRateID acts as a Boolean here. When it is nonzero, only rows with
                            ' that discount code match. When it is zero, only rows with no
                            ' discount code and a rate level that is DBNull or 1 match.
                            If iRateID Then
                                If Not IsDBNull(_row.Item("DiscountCodeID")) AndAlso CInt(_row.Item("DiscountCodeID")) = iRateID Then
                                    Dim eStatus As TwoWay.eTW_STATUS = CType(_row.Item("StatusID"), Integer)
                                    Select Case eStatus
                                        Case TwoWay.eTW_STATUS.NOTWEXISTS
                                            ' A nonzero minimum on a row with this status is
                                            ' taken, and the loop stops at the first such row.
                                            If Not IsDBNull(_row.Item("MinNumberNights")) AndAlso CInt(_row.Item("MinNumberNights")) Then
                                                mdsFroRes.Tables("Reservation").Rows(0)("MinNightStay") = CInt(_row.Item("MinNumberNights"))
                                                Exit For
                                            End If
                                        Case TwoWay.eTW_STATUS.EXISTS_BUT_MANUALLY_OVERRIDE
                                            ' A manually overridden row counts only when its date
                                            ' equals the arrival; the date is converted before the
                                            ' nights are checked for DBNull. Rows with any other
                                            ' status are ignored.
                                            If CDate(_row.Item("MinNightStayDate")) = dArrival AndAlso Not IsDBNull(_row.Item("MinNumberNights")) AndAlso CInt(_row.Item("MinNumberNights")) Then
                                                mdsFroRes.Tables("Reservation").Rows(0)("MinNightStay") = CInt(_row.Item("MinNumberNights"))
                                                Exit For
                                            End If
                                        Case Else
                                    End Select

                                End If
                            Else
                                If IsDBNull(_row.Item("DiscountCodeID")) Then
                                    If IsDBNull(_row.Item("RateLevelID")) OrElse CInt(_row.Item("RateLevelID")) = 1 Then
                                        Dim eStatus As TwoWay.eTW_STATUS = CType(_row.Item("StatusID"), Integer)
                                        Select Case eStatus
                                            Case TwoWay.eTW_STATUS.NOTWEXISTS
                                                If Not IsDBNull(_row.Item("MinNumberNights")) AndAlso CInt(_row.Item("MinNumberNights")) Then
                                                    mdsFroRes.Tables("Reservation").Rows(0)("MinNightStay") = CInt(_row.Item("MinNumberNights"))
                                                    Exit For
                                                End If
                                            Case TwoWay.eTW_STATUS.EXISTS_BUT_MANUALLY_OVERRIDE
                                                If CDate(_row.Item("MinNightStayDate")) = dArrival AndAlso Not IsDBNull(_row.Item("MinNumberNights")) AndAlso CInt(_row.Item("MinNumberNights")) Then
                                                    mdsFroRes.Tables("Reservation").Rows(0)("MinNightStay") = CInt(_row.Item("MinNumberNights"))
                                                    Exit For
                                                End If
                                            Case Else
                                        End Select

                                    End If
                                End If
                            End If

                        Next
                    Else
                        ' When the query returns no rows, the single-date lookup is used instead,
                        ' and only a positive result is stored; otherwise MinNightStay keeps its
                        ' old value.
                        Dim iReturnMinNight As Integer
                        iReturnMinNight = TwoWay.GetMinNightStay(dArrival, CInt(cboRoomType.SelectedValue), iRateID, False)
                        If iReturnMinNight > 0 Then
                            mdsFroRes.Tables("Reservation").Rows(0)("MinNightStay") = iReturnMinNight
                        End If
                    End If

                End If
            End If

        Catch ex As System.Exception
            ' Only the message survives the rethrow; the original exception type and stack trace
            ' are lost.
            Throw New System.Exception(ex.Message)
        End Try
    End Sub
#End Region

End Class
