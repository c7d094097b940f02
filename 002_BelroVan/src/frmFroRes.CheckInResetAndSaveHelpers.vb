' Runs the front-desk check-in and undo-check-in flows, resets the form for a new reservation, and
' copies form values into the in-memory reservation dataset before a save. CheckIn runs its checks
' in order, stops at the first failure, then opens the check-in dialog; only when the guest
' accepts does it reload the reservation and run the follow-up steps. The methods share gResID,
' gGuestHistoryID, gFolioNumber and mdsFroRes, and ClearFields depends on ResetAsNewRes running
' first. Option Compare Text makes string comparisons here case-insensitive, so a folio number of
' "b" matches "B".
Option Compare Text

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Business.Interfaces
Imports BelroVan.Business.Interfaces.Billing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business.Validation.Reservations
Imports ElectronicLocks.Common
Imports ElectronicLocks.Common.Service
Imports BelroVan.Business.Validation
Imports BelroVan.Business.Validation.Profiles
Imports BelroVan.Business.Profiles
Imports BelroVan.Business.Enums
Imports BelroVan.Business.Messaging
Imports BelroVan.Shared.Contracts
Imports BelroVan.Container

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region " ----- Methods ----- "

    Public Sub CheckIn(Optional ByVal blnNoShow As Boolean = False)
        Try
            ' The language is read before any check so it can be passed to PrintRegCard after the
            ' dialog closes.
            mintLanguageID = CInt(cboLanguage.SelectedValue)

            ' All three globals together identify the loaded reservation and folio; a zero ID or a
            ' missing folio number means nothing is selected.
            If gResID = 0 OrElse gGuestHistoryID = 0 OrElse gFolioNumber Is Nothing Then
                ' "Please Select a Reservation or Folio"
                MsgBox(m_sMsg_51_Please_Select_a_Reservation_or_SubFolio)
                Exit Sub
            End If

            ' Required combos are checked in order, and focus moves to the empty one before the
            ' message so the user lands on the field to fix.
            If cboMarket.Text = "" Then
                cboMarket.Focus()
                MsgBox(m_sMsg_32_Please_select_the_Market_Segment)
                Exit Sub
            End If
            If cboReferral.Text = "" Then
                cboReferral.Focus()
                MsgBox(m_sMsg_33_Please_select_the_Referral_Method)
                Exit Sub
            End If
            If cboReason.Text = "" Then
                cboReason.Focus()
                MsgBox(m_sMsg_32_Please_enter_the_Reason_for_Stay)
                Exit Sub
            End If

            ' A reservation that is already CheckedIn is allowed to continue so another of its
            ' folios can be checked in; only the folio status below blocks a repeat check-in.
            Select Case CType(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID"), ReservationStatus)
                Case ReservationStatus.CheckedOut
                    MsgBox(m_sMsg_58_This_Reservation_has_been_CheckedOut_a)
                    Exit Sub
                Case ReservationStatus.Canceled
                    MsgBox(m_sMsg_98_This_Reservation_has_been_Canceled_and_)
                    Exit Sub
                Case ReservationStatus.CheckedIn
                    'Go ahead and Check in
            End Select

            ' Row 0 of ReservationSubFolio is taken as the current folio; an empty table would
            ' throw here and be rethrown by the outer handler.
            Select Case CType(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResStatusID"), ReservationStatus)
                Case ReservationStatus.CheckedIn
                    MsgBox(m_sMsg_38_This_Folio_has_been_CheckedIn_Already)
                    Exit Sub
                Case ReservationStatus.CheckedOut
                    MsgBox(m_sMsg_52_This_Folio_has_been_CheckedOut_and_Can)
                    Exit Sub
                Case ReservationStatus.Canceled
                    MsgBox(m_sMsg_86_This_Folio_has_been_Canceled_and_Can_No)
                    Exit Sub
                Case Else
                    'Go on and checkin.
            End Select

            ' Types 1 and 2 may check in and 3 and 4 are refused; any other type value falls
            ' through and is allowed.
            Select Case CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("SubFolioTypeID"))

                Case 1, 2
                    'Room 
                    'Master Fixed Fee 
                Case 3, 4
                    'Master Variable
                    'Extras 
                    MsgBox(m_sMsg_39_This_Folio_Type_is_not_able_to_CheckIN)
                    Exit Sub
            End Select

            ' Only the date part of the accounting timestamp is compared, so an arrival one day
            ' off is refused. Arrival text that is not a date throws in CType and reaches the
            ' outer handler.
            Dim dteTimeStamp As Date = Utility.AccountingTimeStamp.Date
            If CType(txtArrival.Text, Date) <> dteTimeStamp Then
                MsgBox(m_sMsg_62_The_Arrival_Date_does_not_match_Can_no)
                Exit Sub
            End If

            If cboRoomCheckedIn.SelectedValue < 1 Then
                ' "Please Select a Room to CheckIn to"
                MsgBox(m_sMsg_36_Please_Select_a_Room_to_CheckIn_to)
                Exit Sub
            End If

            Dim intRoomID As Integer = CInt(cboRoomCheckedIn.SelectedValue)
            ' A true result means the room is taken, and the check-in stops before any dialog
            ' opens.
            Dim blnIsChecked As Boolean = Reservation.IsRoomCheckedIn(intRoomID, gResID)
            If blnIsChecked Then
                MsgBox(m_sMsg_27_Room_is_Currently_Occupied)
                Exit Sub
            End If

            Dim RoomcleanStatus As Integer = Reservation.RoomCleanStatus(intRoomID)
            If RoomcleanStatus = 2 Then
                ' OK continues into a dirty room and Cancel stops; any other clean status value is
                ' not questioned.
                If MsgBox(m_sMsg_55_Room_Status_is_Dirty_Would_you_still_l, MsgBoxStyle.OkCancel, m_sMsg_18_Room_Status_Dirty) = MsgBoxResult.Cancel Then 'Dirty
                    Exit Sub
                End If
            End If

            If Globals.LicenseKey.CRBestWestern2 Then
                ' Strings.Left returns the whole text when it is shorter than six characters, so a
                ' short member ID simply fails the prefix test.
                If Strings.Left(txtFranchiseMemberID.Text, 6) = "600663" Then
                    If Business.TwoWay.IsEmailReq4LORDATIXCheckIn AndAlso txtEmail.Text = "" Then
                        MsgBox(m_sMsg_Please_enter_Email)
                        Exit Sub
                    End If
                End If
            End If
            ' This email rule is separate from the loyalty rule above, so either setting alone can
            ' require an email.
            If (Utility.IsEmailReq4DirectCheckIn) Then
                If txtEmail.Text = "" Then
                    MsgBox(m_sMsg_Please_enter_Email)
                    Exit Sub
                End If
            End If

            'Do normal Check-In...
            Dim oFrmCheckIn As frmFroResCheckIn = New frmFroResCheckIn(blnNoShow)
            ' The no-show flag is handed to the dialog constructor; this method applies the same
            ' checks either way.
            With oFrmCheckIn

                .Mode = frmFroResCheckIn.FormMode.CheckIn
                .Text = m_sMsg_16_Check_In_Process


                Try
                    ' Yes and OK both mean the check-in went through, No means the terms were
                    ' refused, and any other result (such as Cancel) does nothing.
                    Select Case .ShowDialog(Me)
                        Case Windows.Forms.DialogResult.Yes, Windows.Forms.DialogResult.OK
                            ' The reservation is reloaded first so the steps below read the new
                            ' status and the refreshed folio row from mdsFroRes.
                            LoadReservationByID()
                            ' Printing errors are swallowed so a failed registration card does not
                            ' stop room posting, messages or key creation.
                            Try
                                Dim oRegCard As RegCard = New RegCard()
                                oRegCard.ResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResSubFolioID")
                                oRegCard.CheckIn = True
                                oRegCard.PrintRegCard(mintLanguageID)
                            Catch ex As Exception
                            End Try

                            ' Room and tax are posted right away only when the setting requires
                            ' it; otherwise posting is left to other code.
                            If Reservation.PostRoomTaxOnCheckIn Then
                                Cashiering.PostRoomAndTax(gResID, Trim(Globals.VM_EmpLogIn.EmployeeID), False, True)
                            End If
                            Reservation.Send_SMS_SpecialRequest(gResID)

                            ' Loyalty prompts are optional, so any error in this block, such as an
                            ' empty query result, is ignored.
                            Try
                                If Globals.LicenseKey.CRBestWestern2 Then
                                    If Not Globals.VM_TW.IsSureStay Then
                                        ' A guest with no member ID may get an enrollment offer; a
                                        ' guest with one gets the reward selection instead.
                                        If txtFranchiseMemberID.Text = "" Then
                                            ' The flag comes from the first cell of the first row;
                                            ' a missing row or a DBNull value throws and lands in
                                            ' the empty Catch below.
                                            Dim Popup_Enabled As Boolean = CBool(Globals.SQLServer.ExecSQLReturnDT("Select EnrollPopUp_Enabled From DeviceInterface_CR Where DEVID=14", "NewTable").Rows(0)(0))
                                            If Popup_Enabled Then
                                                If MsgBox(m_sMsg_61_This_guest_is_not_a_LORDATIX_member_would_y, vbYesNo) = MsgBoxResult.Yes Then
                                                    pbLORDATIXLookup_Click(Nothing, Nothing)
                                                End If
                                            End If
                                        Else
                                            SelectEliteReward()
                                        End If

                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' The device message for this license is sent with the reservation
                                ' ID as text, and failures are ignored.
                                If Globals.LicenseKey.Cendyn Then
                                    Globals.DeviceServer.sbSendCD(enFNCodesToCD.cdCheckinBlocking, CStr(gResID))
                                End If
                            Catch ex As Exception
                            End Try

                            FormsHelper.WithDependency(Of Business.Front_Office.ElectronicLocks.ElectronicLockActions)(Sub(actions)
                                                                                                                          Dim eCfg = actions.GetElectronicLocksConfiguration
                                                                                                                          Dim HasKey As Boolean = actions.IsKeyAlreadyCreated(gResID)
                                                                                                                          ' The key dialog opens only when auto-prompting is
                                                                                                                          ' configured and no key exists yet for this
                                                                                                                          ' reservation, so a reservation that already has a
                                                                                                                          ' key is not prompted again.
                                                                                                                          If eCfg.AutoPromptForKeyAtCheckIn AndAlso Not HasKey Then
                                                                                                                              Using keyCreationForm As New Areas.FrontOffice.ElectronicLocks.KeyCreationForm(gResID)
                                                                                                                                  keyCreationForm.ShowDialog(Me)
                                                                                                                              End Using
                                                                                                                          End If
                                                                                                                      End Sub)
                            ' The welcome message goes out after the key step, once the check-in
                            ' is final.
                            FormsHelper.WithDependency(Of Business.GuestText.GuestTextMessagingManager)(Sub(guestTextManager) guestTextManager.SendWelcomeMessage(gResID))

                        Case Windows.Forms.DialogResult.No
                            MsgBox(m_sMsg_47_Guest_does_NOT_agree_with_Terms_and_Con)
                    End Select
                Finally
                    ' The dialog is disposed in Finally so it is released on every result and on
                    ' any exception from the follow-up steps.
                    .Dispose()
                End Try

            End With

        Catch xx As Exception
            ' Callers receive a plain Exception whose message is the original message followed by
            ' its source.
            Throw New Exception(xx.Message & ":  " & xx.Source)
        End Try

    End Sub

    Public Sub UndoCheckIn()

        Try
            ' Uses the same selection guard as CheckIn.
            If gResID = 0 OrElse gGuestHistoryID = 0 OrElse gFolioNumber Is Nothing Then
                MsgBox(m_sMsg_44_Please_Select_a_Reservation_to_Undo_Che)
                Exit Sub
            End If

            ' A zero from CanUndoCheckIn means undo is not allowed, and nothing is changed.
            Dim iStatus As Integer = Reservation.CanUndoCheckIn(gResID)
            If iStatus = 0 Then
                MsgBox(m_sMsg_45_This_Reservation_is_not_able_to_Undo_Ch)
                Exit Sub
            End If

            ' A non-zero return is the status the reservation now has; that value goes to the form
            ' through UpdateResStatusChange and then to each folio.
            iStatus = Reservation.UndoCheckIn(gResID)
            If iStatus = 0 Then
                MsgBox(m_sMsg_45_This_Reservation_is_not_able_to_Undo_Ch)
                Exit Sub
            Else
                UpdateResStatusChange(iStatus)


            End If

            'UnCheckin SubFolios...
            Dim dt As DataTable = Reservation.GetResSubFolios(gResID)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    Reservation.UpdateSubFolioResStatus(gResID, dr("FolioNumber"), iStatus)
                Next
            End If
            dt.Dispose()

        Catch xx As Exception
            Throw xx
        End Try

    End Sub

    ''' <summary>
    ''' Clears every combo selection. The IATA and phone-type combos are set by value rather than by
    ''' index, so they land on their default entries (values 0, 0 and 1) instead of being blank.
    ''' </summary>
    Private Sub ClearCboIndex()

        'Reset all the comboboxes.
        cboPmtMethod.SelectedIndex = -1

        cboIATA.SelectedValue = 0
        cboMarket.SelectedIndex = -1
        cboProfile.SelectedIndex = -1
        cboReason.SelectedIndex = -1
        cboReferral.SelectedIndex = -1
        cboSource.SelectedIndex = -1
        cboRoomType.SelectedIndex = -1
        cboRoomCheckedIn.SelectedIndex = -1
        cboRateType.SelectedIndex = -1
        cboDCodeWk.SelectedIndex = -1
        cboDCodeWknd.SelectedIndex = -1
        cboExtra1.SelectedIndex = -1
        cboExtra2.SelectedIndex = -1
        cboConf.SelectedIndex = -1
        ' The private-rate combo is enabled again before clearing because loaded reservations may
        ' leave it disabled.
        cboRatePrivate.Enabled = True
        cboRatePrivate.SelectedIndex = -1
        cboTax.SelectedIndex = -1
        cboCustomConfLetter.SelectedIndex = -1
        cboLanguage.SelectedIndex = -1
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1

    End Sub

    Public Sub ResetAsNewRes()
        'Reset Needed Variables for a NEW Res...
        Business.Reservation.ReservationUnlock(gResID)
        ' The unlock above must run while gResID still holds the old reservation; once it is
        ' zeroed the lock could no longer be released.
        bNewGuest = True
        mbNewRes = True
        gResID = 0
        gGuestHistoryID = 0
        gResGroupID = 0
        miCLID = 0
        mintCCAuthID = 0
        miResStatus = 0
        mblnHistoryOld = False
        miMultiResCreated = 0
        ' The dataset is replaced with one fetched for IDs of -1 and a blank folio, so later code
        ' that indexes its tables no longer sees the previous reservation's rows.
        mdsFroRes = Reservation.GetReservationGuestInfoDS(-1, -1, " ")
        pbDriverLicense.Visible = False
        pbAirport.Visible = False
        btnEventGroup.Visible = False
        btnDigitalInvoice.Visible = False
        lblMinStay.Visible = False
        txtMinStay.Visible = False
        txtFolioName.Visible = False
        lblFolioName.Visible = False
        cboIATA.Enabled = True
        cboSource.Enabled = True
        cboRatePrivate.Enabled = True
        txtFranchiseMemberID.ReadOnly = False
        txtLORDATIXTier.ReadOnly = True
        txtAltConf.ReadOnly = False
        ' The weekend discount code stays disabled when the no-weekends setting is on.
        cboDCodeWknd.Enabled = Not mblnNoWeekEnds
        DeleteTempScanFiles()
        CheckForMessages()
    End Sub

    Public Sub ClearFields()

        ' bLoaded stays False for the whole reset and is set True only at the end, so code that
        ' checks it can tell a reset is in progress.
        bLoaded = False
        ' ResetAsNewRes runs first so the unlock uses the old reservation ID and the dataset is
        ' replaced before the combos are reloaded.
        ResetAsNewRes()

        ShowAvailabilityButtons(False)

        ' DataSource is cleared before Items.Clear because WinForms does not allow the Items
        ' collection of a bound ComboBox to be changed.
        cboRoomCheckedIn.DataSource = Nothing
        cboRoomCheckedIn.Items.Clear()
        cboRoomCheckedIn.Enabled = True

        txtState.Text = ""

        'Re-Load All the ComboBoxes from the DB...
        LoadCombo()

        'Reset all the Textboxes.
        txtResID.Text = ""
        ' The status box shows the "new" label, not a blank, so the user can see an unsaved
        ' reservation is being entered.
        txtResStatus.Text = m_sMsg_3_UC_NEW
        txtGuestID.Text = ""
        txtFranchiseID.Text = ""
        txtFolioName.Text = ""
        txtLName.Text = ""
        txtFName.Text = ""
        txtAddr1.Text = ""
        txtAddr2.Text = ""
        txtCity.Text = ""
        txtZip.Text = ""
        txtAreaCode.Text = ""
        txtCountryCode.Text = ""
        txtEmail.Text = ""
        txtTaxNumber.Text = ""
        chkAllowSMS.Checked = False
        grpBWOffer.Visible = False
        grpPartnerOffer.Visible = False
        rbtBWOfferY.Checked = False
        rbtBWOfferN.Checked = False
        rbtPartnerOfferY.Checked = False
        rbtPartnerOfferN.Checked = False
        txtFax.Text = ""
        txtFaxArea.Text = ""
        txtFaxCountry.Text = ""
        txtTelephone.Text = ""
        txtPmtTypeValue.Text = ""
        txtExpDate.Text = ""
        txtFirstDate.Text = ""
        txtLastDate.Text = ""
        txtBirthDate.Text = ""
        mstrDriverLicense = ""
        mstrDriverLicenseState = ""
        mstrLORDATIX_PromotionCodeID = 1

        cboPmtMethod.SelectedIndex = 0 'Cash
        cboIATA.SelectedIndex = 0 'Empty
        cboMarket.SelectedIndex = -1
        cboProfile.SelectedIndex = -1
        cboReason.SelectedIndex = -1
        cboReferral.SelectedIndex = -1
        cboSource.SelectedIndex = -1
        ' The country defaults to the property's country, and -1 (no selection) is used when the
        ' property has none stored.
        cboCountry.SelectedValue = If(Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country"))

        'Set Arrival, Departure and Nights Dates
        txtArrival.Text = ""
        txtDeparture.Text = ""

        txtNights.Text = ""

        'DOW
        lblDowArr.Text = ""
        lblDowDep.Text = ""

        'Reset Guest Information. 
        txtAdults.Text = "2"
        txtKids.Text = "0"
        txtNoRoomResvd.Text = "1"
        txtRate.Text = ""
        txtRateWknd.Text = ""
        txtActual.Text = ""
        txtActualWknd.Text = ""
        txtOverRide.Text = ""
        txtOverRideWknd.Text = ""
        txtTotals.Text = ""
        txtDeposit.Text = ""
        txtActvCharge.Text = ""
        txtActivityCharge.Text = ""
        txtBalance.Text = ""
        txtComments.Text = ""
        txtInternal.Text = ""
        txtResMadeBy.Text = ""
        txtMadeByCountryCode.Text = ""
        txtMadeByAreaCode.Text = ""
        txtMadeByPhone.Text = ""
        txtClerkMade.Text = ""
        txtSpecialRequest.Text = ""
        txtGroupName.Text = ""
        btnGroupAdd.Visible = False
        txtCentralConf.Text = ""
        txtAltConf.Text = ""
        txtHSKPIns.Text = ""
        txtFranchiseMemberID.Text = ""
        txtLORDATIXTier.Text = ""
        txtLORDATIXTier.BackColor = Color.White
        mstrCarMake = ""
        mstrCarYear = ""
        mstrCarLicense = ""
        mstrCarState = ""
        mstrCCNum = ""
        mstrLORDATIXTier = ""

        cboRoomType.SelectedIndex = -1
        cboRoomCheckedIn.SelectedIndex = -1 'ComboBox
        cboRoomCheckedIn.SelectedIndex = -1
        cboRateType.SelectedIndex = -1
        cboLanguage.SelectedIndex = -1
        cboCustomConfLetter.SelectedIndex = -1
        cboDCodeWk.SelectedIndex = -1
        cboDCodeWknd.SelectedIndex = -1
        cboExtra1.SelectedIndex = -1
        cboExtra2.SelectedIndex = -1
        cboConf.SelectedIndex = -1
        ' Unlike ClearCboIndex, the private-rate combo here selects its first entry rather than
        ' none.
        cboRatePrivate.SelectedIndex = 0
        cboTax.SelectedIndex = -1
        cboPkg.SelectedIndex = -1
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1
        chkDoNotMove.Checked = False

        'Set Tax Info
        miTaxStatus = 0
        miExemptFixedFee = 0
        miExemptFlatTax = 0
        msExemptTaxReason = ""

        'Enable Cal Buttons
        txtArrival.ReadOnly = False
        ' The arrival and departure dates and their calendar buttons are editable again, since a
        ' loaded reservation may have locked them.
        btnCal1.Enabled = True
        txtDeparture.ReadOnly = False
        btnCal2.Enabled = True

        cboRoomType.Enabled = True
        cboGuaranteeType.SelectedIndex = -1

        cboRatePrivate.Enabled = True

        txtNoRoomResvd.ReadOnly = False

        txtTWConfReq.Text = ""

        'Reset Flags
        mblnDiscountWarning = False
        ' Warning flags are cleared so each warning can appear again for the next reservation.
        mblnStartTrack1 = False
        mblnCentralResWarning = False
        mblnCentralBillWarning = False
        mblnLORDATIXWarning = False
        mblnUsedORPwd = False

        mintCompanyAppliedID = 0
        mintCityLedgerAppliedID = 0
        mblnEditMode = False
        m_intActivityID = 0
        mblnSettingupGrid = False

        'Reset Activities Controls
        miSelActivityID = 0
        msSelStartTime = ""
        msSelEndTime = ""
        txtActivityCharge.Text = ""
        txtActivityTax.Text = ""
        txtActivityTotal.Text = ""
        lblSelectedActivity.Text = ""

        ' Grids are unbound so no data from the previous reservation stays on screen.
        grdHistory.DataSource = Nothing
        grdDeposit.DataSource = Nothing
        grdModDetail.DataSource = Nothing
        grdActivities.DataSource = Nothing
        grdActivityDetails.DataSource = Nothing
        grdResActivityDetail.DataSource = Nothing
        btnCrsComments.Enabled = False
        btnCrsComments.Visible = False
        lblPreRegistered.Visible = False

        'Give the Guest ID field the Focus
        txtGuestID.Focus()
        bLoaded = True

    End Sub

    Private Sub CheckIsNewGuest()
        ' A zero guest history ID means the guest has not been saved yet, so a new guest record is
        ' added first.
        If gGuestHistoryID = 0 Then
            AddNewGuest()
        End If
    End Sub

    Private Sub CheckIsNewRes()

        ' A row is added only for a new reservation that has no ID yet, so a second call after an
        ' ID is set does nothing.
        If mbNewRes AndAlso gResID = 0 Then

            AddNewResvRow()
            ' The counter goes up once for each reservation row created by this form session and
            ' is reset only by ResetAsNewRes.
            miMultiResCreated += 1

            ' For more than one room, the new row is saved at once and its ID read back; for
            ' example 3 rooms sets gResID from the saved row. Non-numeric room text throws in
            ' CInt.
            If CInt(txtNoRoomResvd.Text) > 1 Then
                UpdateTables()
                gResID = CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResID"))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes form values into the current folio row (row 0); with no folio rows nothing is
    ''' written.
    ''' </summary>
    Private Sub UpdateResSubFolioData()

        Dim dr As DataRow

        If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then

            dr = mdsFroRes.Tables("ReservationSubFolio").Rows(0)

            dr("PaymentMethodID") = CInt(cboPmtMethod.SelectedValue)
            ' CLID is stored only for payment method 17 with a known city-ledger ID and cleared
            ' when miCLID is 0; with another method and a non-zero miCLID, the row's CLID is left
            ' unchanged.
            If CInt(cboPmtMethod.SelectedValue) = 17 AndAlso miCLID > 0 Then ' City Ledger add the CLID
                dr("CLID") = miCLID
            ElseIf miCLID = 0 Then
                dr("CLID") = DBNull.Value
            End If
            ' The card authorization is stored only for method 16 with a non-zero authorization
            ' ID; otherwise the existing value stays.
            If CInt(cboPmtMethod.SelectedValue) = 16 AndAlso mintCCAuthID > 0 Then
                dr("CurrentCCAuthID") = mintCCAuthID
            End If

            ' Only folios B, C and D take the current guest, and only while not canceled or
            ' checked in, so a folio is not reassigned after the guest has arrived.
            If gFolioNumber = "B" OrElse gFolioNumber = "C" OrElse gFolioNumber = "D" Then
                'It's a multifolio
                If Not IsDBNull(dr.Item("ResStatusID")) Then
                    If CInt(dr.Item("ResStatusID")) <> BelroVan.Business.ReservationStatus.Canceled AndAlso CInt(dr.Item("ResStatusID")) <> BelroVan.Business.ReservationStatus.CheckedIn Then
                        dr("GuestHistoryID") = gGuestHistoryID
                    End If
                End If
            End If

            ' Only type 4 folios take a user-entered name; other types keep whatever name they
            ' already have.
            If CInt(dr("SubFolioTypeID")) = 4 Then 'and it's extras, User can assign name for this folio.
                dr("FolioName") = txtFolioName.Text
            End If
            If Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioAddID")) Then
                ' The folio address falls back to Guest when the party it points to is missing;
                ' for example, after miCLID is reset to 0, CLID is DBNull, so a city-ledger
                ' address becomes Guest.
                If (IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("TravelAgentID")) AndAlso CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioAddID")) = SubFolioAddress.TravelAgent) _
                OrElse (IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("SourceCodeID")) AndAlso CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioAddID")) = SubFolioAddress.Company) _
                OrElse (IsDBNull(dr("CLID")) AndAlso CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioAddID")) = SubFolioAddress.CityLedger) Then
                    mdsFroRes.Tables("ReservationSubFolio").Rows(0)("FolioAddID") = SubFolioAddress.Guest
                End If
            End If
            dr = Nothing

        End If

    End Sub

#End Region

End Class
