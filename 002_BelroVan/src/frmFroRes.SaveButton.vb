' Saves the reservation being edited on the front-desk form and then carries out everything that
' depends on that save. The save handler validates the form and, for a multi-room booking, adds
' extra reservation rows up to the rooms available. It persists the rows and offers company or
' city-ledger rate overrides, then runs a card authorization dialog for arrivals due now. Next it
' aligns each reservation's folio A payment method, handles a walk-in check-in, writes the
' modification log and copies rate tiers and group packages to sibling reservations. Finally it
' notifies licensed interfaces and re-takes the edit lock. The dataset mdsFroRes and the
' module-level gResID, gGuestHistoryID and gFolioNumber are shared with the form's other methods
' and reloaded several times along the way. Option Compare Text makes every plain string
' comparison here case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports FluentValidation
Imports BelroVan.Controls
Imports BelroVan.Business.Global
Imports System.Drawing.Printing
Imports System.Diagnostics
Imports BelroVan.Container

Partial Public Class frmFroRes
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every exception raised in the body lands in the outer Catch and is shown in a message box.
	''' This includes validation failures, a walk-in with no room and a failed lock. The Finally
	''' block restores the cursor even after an early Return or Exit Sub.
	''' </summary>
	Public Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click

		' gData is passed to ChangeResModeRaiseEvent near the end, after IsNewRes has been set to
		' False.
		Dim gData As ResModeEventArgs = New ResModeEventArgs

		' this procedure is to process the saving of this reservation record
		Dim drRes As DataRow
		Dim dtGI As DataTable
		Dim drGI As DataRow
		Dim dtResLog As DataTable
		Dim dtChargeLedger As DataTable
		Dim i As Integer
		Dim iPayMeth As Integer
		' The accounting timestamp is read once. Card authorization uses it to test whether
		' arrival is no later than the accounting date, and the walk-in check uses it to test
		' whether arrival equals the day before it.
		maDate = Utility.AccountingTimeStamp()

		Cursor.Current = Cursors.WaitCursor
		Try
			' Moving focus makes the control being edited raise its validation events, so its
			' value is committed before the checks below read the fields.
			txtGuestID.Focus()
			'Validate Resdata and Form Info
			ValidaParametros()

			' These checks run before anything is written; any exception they throw aborts the
			' whole save through the outer Catch.
			ValidateResInfo()
			CheckIsNewGuest()
			CheckIsNewRes()
			'------------------------------------------------------------------------------------
			' IF MULTIROOMS ARE BOOKED THEN CREATE A RESERVATION ROW FOR EACH ONE
			If Not bDuplicateRes AndAlso CInt(txtNoRoomResvd.Text) > 1 AndAlso miMultiResCreated < CInt(txtNoRoomResvd.Text) Then
				Dim iRoomsAvail As Integer
				' This is the count of free rooms of the chosen type over the stay, within the
				' current group.
				iRoomsAvail = Reservation.GetNumRoomsAvail(CDate(txtArrival.Text), CDate(txtDeparture.Text), CInt(cboRoomType.SelectedValue), gResGroupID)
				' Worked example: 5 rooms requested, 1 row already created, 3 available. Then 4 >
				' 3, so the prompt appears. No returns. Yes makes this whole test false, so the
				' ElseIf caps the request at 3 + 1 = 4.
				If CInt(txtNoRoomResvd.Text) - miMultiResCreated > iRoomsAvail AndAlso
				MsgBox(m_sMsg_You_have_only & " " & iRoomsAvail & " " & m_sMsg_rooms_available_Continue, MsgBoxStyle.YesNo, m_sMsg_No_of_Rooms_avail) = MsgBoxResult.No Then
					' Nothing has been saved yet at this point, and the Finally block still resets
					' the cursor.
					Return
				ElseIf CInt(txtNoRoomResvd.Text) > (iRoomsAvail + miMultiResCreated) Then
					txtNoRoomResvd.Text = CInt(iRoomsAvail + miMultiResCreated)
				End If
				Dim j As Integer
				' Counting starts at 2 because the form's own row is one room. The
				' miMultiResCreated guard stops adding rows once the counter reaches the requested
				' count, so saving again does not add duplicates.
				For j = 2 To CInt(txtNoRoomResvd.Text)
					If miMultiResCreated < CInt(txtNoRoomResvd.Text) Then
						AddNewResvRow()
						miMultiResCreated += 1
					End If
				Next
			End If
			'------------------------------------------------------------------------------------
			gFolioNumber = "A"
			UpdateTables(False, True, True) ' We just want to save this one .. other rows will be done later
			Dim dtRateTier As DataTable
			' The current reservation's rate tiers are captured before the next writes, but only
			' for multi-room or duplicated bookings.
			If CInt(txtNoRoomResvd.Text) > 1 OrElse bDuplicateRes Then
				dtRateTier = Reservation.GetResRateTierLevels(gResID)
				RetainOldResRateTiers(dtRateTier, True)
			End If

			' The save returns silently when no room type is chosen, even though the row above has
			' already been written.
			If cboRoomType.SelectedValue = 0 Then Return

			' The Integer is converted to Boolean, so any nonzero ID means the reservation already
			' exists.
			If gResID Then
				UpdateTables(True, True, False)  ' We just want to save this new reservation (Guest, Reservation)
			Else
				' A new reservation needs both names before its first insert; because of Option
				' Compare Text, only truly empty boxes fail this test.
				If txtLName.Text = "" OrElse txtFName.Text = "" Then
					MsgBox(m_sMsg_Please_Enter_Guest_Info_first_in_order_to_get_daily_rates, MsgBoxStyle.Information, m_sMsg_Missing_Guest_Info)
					txtLName.Focus()
					Exit Sub
				End If
				CheckIsNewRes()
				UpdateTables(True, True, False)  ' We just want to save this new reservation (Guest, Reservation)
				' The new keys are read from the first rows of the dataset just saved, and the
				' dataset is then reloaded from the database under those keys.
				gResID = CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID"))
				gGuestHistoryID = CInt(mdsFroRes.Tables("GuestHistory").Rows(0).Item("GuestHistoryID"))
				mdsFroRes = Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
			End If
			' CHECK FOR RATE PLANS EXISTENCE
			Dim mblnOverRide As Boolean
			If gResID Then

				' Duplicated reservations, and those with no source selected, skip the override
				' prompts.
				If Not bDuplicateRes AndAlso CInt(cboSource.SelectedValue) > 0 Then
					dtGI = Business.TwoWay.GetSourceCodeByID(CInt(cboSource.SelectedValue))
					If dtGI IsNot Nothing AndAlso dtGI.Rows.Count > 0 Then
						' MsgBox is last in the AndAlso chain, so the prompt appears only when an
						' override of type 2 exists and this source has not already been applied
						' during this form session. Answering No makes the ElseIf below run
						' instead.
						If CInt(cboSource.SelectedValue) > 0 AndAlso Reservation.CheckOverRide(CInt(cboSource.SelectedValue), 2) AndAlso mintCompanyAppliedID <> cboSource.SelectedValue AndAlso
						   MsgBox(m_sMsg_Special_rates_exist_for_this_Company_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes Then
							' mblnOverRide records whether either discount combo was filled from
							' the source record. If neither was, the override is stored directly
							' on the reservation.
							mblnOverRide = False
							drGI = dtGI.Rows(0)
							If Not IsDBNull(drGI.Item("DiscountCodeWkDayID")) Then
								cboDCodeWk.SelectedValue = drGI.Item("DiscountCodeWkDayID")
								' The Validated handler is called directly so its rate logic runs
								' as if the user had chosen the code.
								cboDCodeWk_Validated(sender, e)
								mblnOverRide = True
							End If
							' When mblnNoWeekEnds is set, the weekend code is cleared instead of
							' being taken from the source.
							If mblnNoWeekEnds Then
								cboDCodeWknd.SelectedIndex = 0
							Else
								If Not IsDBNull(drGI.Item("DiscountCodeWkEndID")) Then
									cboDCodeWknd.SelectedValue = drGI.Item("DiscountCodeWkEndID")
									cboDCodeWknd_Validated(sender, e)
									mblnOverRide = True
								End If
							End If
							drGI = Nothing
							If Not mblnOverRide Then
								Reservation.UpdateResRateOverRide(gResID, CInt(cboSource.SelectedValue), 2)
							End If
							' Storing the applied ID stops the same source from being offered
							' again on a later save.
							mintCompanyAppliedID = CInt(cboSource.SelectedValue)
						ElseIf miCLID > 0 AndAlso Reservation.CheckOverRide(miCLID, 1) AndAlso mintCityLedgerAppliedID <> miCLID AndAlso
						MsgBox(m_sMsg_Special_rates_exist_for_this_City_Ledger_Account_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes Then
							Reservation.UpdateResRateOverRide(gResID, miCLID, CentralResType.CityLedger)
							mintCityLedgerAppliedID = miCLID
						End If
					Else
						' A source ID with no record falls back to the city-ledger override check.
						If miCLID > 0 AndAlso Reservation.CheckOverRide(miCLID, 1) AndAlso mintCityLedgerAppliedID <> miCLID AndAlso
						MsgBox(m_sMsg_Special_rates_exist_for_this_City_Ledger_Account_Do_you_wish_to_apply_them, MsgBoxStyle.YesNo, m_sMsg_OverRide_Rates) = MsgBoxResult.Yes Then
							Reservation.UpdateResRateOverRide(gResID, miCLID, CentralResType.CityLedger)
							mintCityLedgerAppliedID = miCLID
						End If
					End If
				End If
			End If
			' PROCESS CREDIT CARD AUTHORIZATION
			If cboPmtMethod.SelectedValue = 16 AndAlso CDate(txtArrival.Text) <= maDate.Date AndAlso
			  mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
				' This block is reached only for payment method value 16, an arrival no later than
				' the accounting date and an existing sub-folio row. Here a card license that is
				' not tokenize-only is also required.
				If CreditCard.IsCCLicensed AndAlso Not LicenseKey.TokenizeOnly Then
					' These two processor types use the EMV form, which exposes properties; every
					' other processor uses the classic form with text boxes.
					If CreditCard.CCProcessorType = CreditCard.CCProcessor.EMV_Express_Cloud OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.CX_Pay Then
						Dim mfrmCC As New frmFroCC_EMV
						' The form starts in PreAuth mode when it reports nonzero pre-auth days,
						' and in Auth mode otherwise.
						If mfrmCC.mintPreAuthDays <> 0 Then
							mfrmCC.Mode = CreditCard.CCFormMode.PreAuth
						Else
							mfrmCC.Mode = CreditCard.CCFormMode.Auth
						End If
						mfrmCC.ResSubFolioID = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResSubFolioID"))
						' A card is preloaded only when the form has none and the guest history's
						' payment method is credit card. The stored account number is decrypted,
						' and the expiry is passed only when the form's value is exactly four
						' characters long.
						If txtPmtTypeValue.Text <> "" AndAlso mfrmCC.CCNum = "" AndAlso Not IsDBNull(mdsFroRes.Tables("GuestHistory").Rows(0).Item("PaymentMethodID")) _
												AndAlso CInt(mdsFroRes.Tables("GuestHistory").Rows(0).Item("PaymentMethodID")) = PaymentMethod.CreditCard Then
							' THIS WAS A SWIPED CARD BEFORE ENCRYPTION OPTION
							mfrmCC.CCNum = Crypto2011.DecryptData(CStr(mdsFroRes.Tables("GuestHistory").Rows(0).Item("AccountNumber")))
							If Len(txtExpDate.Text) = 4 Then
								mfrmCC.ExpDate = txtExpDate.Text
							Else
								mfrmCC.ExpDate = ""
							End If
						End If
						mfrmCC.ChargeAmount = 0
						' On OK the card number is masked into the payment box. If the card was
						' swiped, the first matching mask pattern is replaced with the swiped
						' label, and the second pattern is tried only when the first is absent.
						If mfrmCC.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
							' RETURN THE LIVE RESULTS BACK 
							mstrCCNum = mfrmCC.CCNum
							txtPmtTypeValue.Text = Utility.GetCCMask(mstrCCNum)
							' FORMAT STYLE: NNNN BBBB CCCC BBBB
							' SO LETS ADD TWO MORE XXXX AFTER THE THIRD
							' SET
							' -XXXX-XXXX
							' SET
							' XXXXXX-X
							If CreditCard.WasSwiped(mfrmCC.CCAuthID) Then
								If InStr(txtPmtTypeValue.Text, "-XXXX-XXXX", CompareMethod.Text) > 0 Then
									txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("-XXXX-XXXX", m_sMsg_0xf63c4145_SWIPED)
								ElseIf InStr(txtPmtTypeValue.Text, "XXXXXX-X", CompareMethod.Text) > 0 Then
									txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("XXXXXX-X", m_sMsg_0x63c416a2_SWIPED)
								End If

							End If
							txtExpDate.Text = mfrmCC.ExpDate
							' The sub-folio table is replaced with a fresh read so the dataset
							' matches the database after the dialog closes.
							mdsFroRes.Tables.Remove("ReservationSubFolio")
							mdsFroRes.Tables.Add(Reservation.GetReservationSubFolio(gResID, gFolioNumber))
							' Status 4 becomes 3 after a successful dialog, and the authorization
							' ID is kept for the sub-folio loop.
							If ResStatus = 4 Then UpdateResStatusChange(3)
							mintCCAuthID = mfrmCC.CCAuthID
							miCLID = 0
							mfrmCC.Dispose()
						Else
							' On cancel the payment combo is reset to the stored method and the
							' save stops here. The reservation rows written earlier stay saved,
							' but the folio, log and notification steps are skipped.
							mfrmCC.Dispose()
							mdsFroRes.Tables.Remove("ReservationSubFolio")
							' Lets reget the sub-folio again
							mdsFroRes.Tables.Add(Reservation.GetReservationSubFolio(gResID, gFolioNumber))
							cboPmtMethod.SelectedValue = mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("PaymentMethodID")
							Return
						End If
					Else
						Dim mfrmCC As New frmFroCC
						If CreditCard.IsCCLicensed() AndAlso Not LicenseKey.TokenizeOnly AndAlso mfrmCC.mintPreAuthDays <> 0 Then
							mfrmCC.Mode = CreditCard.CCFormMode.PreAuth
						Else
							mfrmCC.Mode = CreditCard.CCFormMode.Auth
						End If
						mfrmCC.ResSubFolioID = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResSubFolioID"))
						' Selecting all the text and setting SelectedText replaces whatever the
						' box holds with the decrypted number.
						If txtPmtTypeValue.Text <> "" AndAlso mfrmCC.txtCCNum.Text = "" AndAlso Not IsDBNull(mdsFroRes.Tables("GuestHistory").Rows(0).Item("PaymentMethodID")) _
												AndAlso CInt(mdsFroRes.Tables("GuestHistory").Rows(0).Item("PaymentMethodID")) = PaymentMethod.CreditCard Then
							' THIS WAS A SWIPED CARD BEFORE ENCRYPTION OPTION
							With mfrmCC.txtCCNum
								.SelectionStart = 0
								.SelectionLength = .Text.Length
								.SelectedText = Crypto2011.DecryptData(CStr(mdsFroRes.Tables("GuestHistory").Rows(0).Item("AccountNumber")))
							End With
							If Len(txtExpDate.Text) = 4 Then
								mfrmCC.txtExpDate.Text = txtExpDate.Text
							Else
								mfrmCC.txtExpDate.Text = ""
							End If
						End If
						mfrmCC.ChargeAmount = 0
						If mfrmCC.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
							' RETURN THE LIVE RESULTS BACK 
							If mfrmCC.mstrCCNum = "" Then
								mstrCCNum = mfrmCC.txtCCNum.Text
							Else
								mstrCCNum = mfrmCC.mstrCCNum
							End If
							txtPmtTypeValue.Text = Utility.GetCCMask(mstrCCNum)
							' FORMAT STYLE: NNNN BBBB CCCC BBBB
							' SO LETS ADD TWO MORE XXXX AFTER THE THIRD
							' SET
							' -XXXX-XXXX
							' SET
							' XXXXXX-X
							If CreditCard.WasSwiped(mfrmCC.CCAuthID) Then
								If InStr(txtPmtTypeValue.Text, "-XXXX-XXXX", CompareMethod.Text) > 0 Then
									txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("-XXXX-XXXX", m_sMsg_0xf63c4145_SWIPED)
								ElseIf InStr(txtPmtTypeValue.Text, "XXXXXX-X", CompareMethod.Text) > 0 Then
									txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("XXXXXX-X", m_sMsg_0x63c416a2_SWIPED)
								End If

							End If
							txtExpDate.Text = mfrmCC.txtExpDate.Text
							mdsFroRes.Tables.Remove("ReservationSubFolio")
							mdsFroRes.Tables.Add(Reservation.GetReservationSubFolio(gResID, gFolioNumber))
							If ResStatus = 4 Then UpdateResStatusChange(3)
							mintCCAuthID = mfrmCC.CCAuthID
							miCLID = 0
							mfrmCC.Dispose()
						Else
							mfrmCC.Dispose()
							mdsFroRes.Tables.Remove("ReservationSubFolio")
							' Lets reget the sub-folio again
							mdsFroRes.Tables.Add(Reservation.GetReservationSubFolio(gResID, gFolioNumber))
							cboPmtMethod.SelectedValue = mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("PaymentMethodID")
							Return
						End If
					End If
				End If
			End If

			' cctype is filled by IsValidCard and then passed to PostCCAuth.
			Dim cctype As CreditCard.CCType

			' Each reservation row, the main one and any multi-room siblings, has its sub-folios
			' loaded, adjusted and written back individually.
			For Each drRes In mdsFroRes.Tables("Reservation").Rows
				dtChargeLedger = Reservation.GetResSubFolios(CInt(drRes.Item("ResID")))

				For Each dr As DataRow In dtChargeLedger.Rows
					If CStr(dr.Item("FolioNumber")) = "A" Then
						If CInt(dr.Item("PaymentMethodID")) <> cboPmtMethod.SelectedValue Then
							dr.Item("PaymentMethodID") = cboPmtMethod.SelectedValue
						End If

						Select Case CInt(cboPmtMethod.SelectedValue)
							Case PaymentMethod.CreditCard
								' Only a sub-folio with no current authorization gets a post-auth.
								' A missing or invalid card or expiry switches it to Cash and
								' zeroes mintCCAuthID.
								If IsDBNull(dr.Item("CurrentCCAuthID")) Then
									' APPLIES ONLY TO A SWIPED CREDIT CARD RESERVATION MADE EARLIER HERE
									If mstrCCNum <> "" AndAlso txtExpDate.Text <> "" Then
										If CreditCard.IsValidCard(mstrCCNum, cctype) Then
											mintCCAuthID = CreditCard.PostCCAuth(maDate, cctype, mstrCCNum, txtExpDate.Text, , , CreditCard.CCAuthType.PostAuth, CInt(dr.Item("ResSubFolioID")))
											dr.Item("CurrentCCAuthID") = mintCCAuthID
										Else
											' CHANGE THE PAYMENT METHOD TO CASH; THE REASON TO BE CHANGED IS NOT A VALID CREDIT CARD
											' VALIDITY IS CHECKED BY THE FIRST CHECK IN THE GRID ROWS DUMMY999
											mintCCAuthID = 0
											dr.Item("PaymentMethodID") = PaymentMethod.Cash
										End If
									Else    ' CHANGE THE PAYMENT METHOD TO CASH; THE REASON TO BE CHANGED IS NOT A VALID CREDIT CARD
										mintCCAuthID = 0
										dr.Item("PaymentMethodID") = PaymentMethod.Cash
									End If
								End If
							' The main reservation's CLID is captured in i and copied to the
							' sibling rows. i starts at 0, so a sibling processed before the main
							' reservation gets nothing, and If i tests for nonzero.
							Case PaymentMethod.ElectServ
								If CInt(dr.Item("ResID")) = gResID Then
									If Not IsDBNull(dr.Item("CLID")) Then
										i = CInt(dr.Item("CLID"))
									End If
								Else
									If i Then
										dr.Item("CLID") = i
									End If
								End If
						End Select
					End If
					' The blank DocType default applies to every sub-folio, not only folio A.
					If isItalyLocal Then
						If IsDBNull(dr.Item("DocType")) OrElse CStr(dr.Item("DocType")) = "" Then
							dr.Item("DocType") = "R"
						End If
					End If
				Next
				Reservation.UpdateDataTable(dtChargeLedger)
			Next
			' UPDATE THE DATASET FOR USER'S DISPLAY

			Dim dtResLocal As DataTable = mdsFroRes.Tables("Reservation").Copy
			' dtResLocal, copied just above, still holds every reservation row of this save after
			' the reload. The mod log, rate-tier, package and notification steps all loop over it.
			mdsFroRes = Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
			' DO WALK IN CHECK IN
			If CDate(txtArrival.Text) = DateAdd(DateInterval.Day, -1, maDate.Date) Then
				If cboRoomCheckedIn.Text = "" Then
					cboRoomCheckedIn.Focus()
					' The reservation is already saved at this point; the exception only reports
					' the missing room and stops the remaining steps.
					Throw New Exception(m_sMsg_Please_select_the_room_for_walk_in)
				Else
					cboConf.SelectedValue = CInt(RegCardConfirmLetter.ConfirmationPref.WalkIn)
					Dim mfrmCheckIn As New frmFroResCheckIn
					mfrmCheckIn.Mode = frmFroResCheckIn.FormMode.CheckIn
					mfrmCheckIn.Text = m_sMsg_Check_In_Process
					' Cancel runs the form's cancel handler and OK exits; both skip the
					' registration card and the mod log. Yes and any other result continue to
					' printing.
					Select Case mfrmCheckIn.ShowDialog(Me)
						Case DialogResult.Cancel
							mfrmCheckIn.Dispose()
							pbCancel_Click(sender, e)
							Exit Sub
						Case DialogResult.OK
							mfrmCheckIn.Dispose()
							Exit Sub
						Case DialogResult.Yes
							' When the setting already requires posting, the prompt is skipped;
							' the prompt itself defaults to No.
							If Reservation.PostRoomTaxOnCheckIn() OrElse
							 MsgBox(m_sMsg_Would_you_like_to_post_room_charges_now, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, m_sMsg_PostRm_Tax_Charges) = MsgBoxResult.Yes Then
								Cashiering.PostRoomAndTax(gResID, Trim(CStr(Globals.VM_EmpLogIn.EmployeeID)))
							End If
						Case Else
					End Select
					' The card is built from the first sub-folio of the reloaded dataset and
					' printed in the language selected on the form.
					Dim rc As RegCard = New RegCard With {
						 .ResSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResSubFolioID"),
						 .CheckIn = True
						 }
					rc.PrintRegCard(cboLanguage.SelectedValue)
					' WithDependency supplies the lock actions to the lambda, and the key form
					' opens only when auto-prompt at check-in is configured.
					FormsHelper.WithDependency(Of Business.Front_Office.ElectronicLocks.ElectronicLockActions)(Sub(actions)
																									 If actions.GetElectronicLocksConfiguration().AutoPromptForKeyAtCheckIn Then
																										 Dim kf As Areas.FrontOffice.ElectronicLocks.KeyCreationForm = New Areas.FrontOffice.ElectronicLocks.KeyCreationForm(gResID)
																										 kf.ShowDialog(Me)
																									 End If
																								 End Sub)
					mfrmCheckIn.Dispose()
				End If
			End If
			' A walk-in logs one entry. Otherwise each saved reservation gets a new-reservation
			' entry, plus a blocked-room entry when a room was chosen. The ResModLog table is
			' written next.
			If CDate(txtArrival.Text) = DateAdd(DateInterval.Day, -1, maDate.Date) Then
				AddNewModDetailRow(m_sMsg_0x8afa7eac_WalkIn_Reservation)
			Else
				For Each dr As DataRow In dtResLocal.Rows     ' Loop on reservations; each has a row
					AddNewModDetailRow(m_sMsg_0x6d237bbb_New_Reservation, , dr.Item("ResID"), dr.Item("ResID"))
				Next
				If cboRoomCheckedIn.Text <> "" Then
					AddNewModDetailRow(m_sMsg_0x44ac14ab_Room_Blocked, , cboRoomCheckedIn.Text)
				End If
			End If
			dtResLog = mdsFroRes.Tables("ResModLog")
			Reservation.UpdateModLog(dtResLog)
			mbNewRes = False
			gData.IsNewRes = False
			' RETAIN THE OLD RESERVATION GLOBAI RATE OVERRIDE JUST ASSIGNED TO THE FIRST RES
			If CInt(txtNoRoomResvd.Text) > 1 Then
				dtRateTier = Reservation.GetResRateTierLevels(gResID)
				For Each dr As DataRow In dtResLocal.Rows.Cast(Of DataRow).ToList()     ' Loop on reservations; each has a row
					If CInt(dr.Item("ResID")) <> gResID Then
						RetainOldResRateTiers(dtRateTier, , dr.Item("ResID"))
					End If
				Next
			End If
			' UPDATE THE DATASET FOR USER'S DISPLAY
			gResID = CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID"))
			' The IDs are re-read from the reloaded dataset so later calls use what the database
			' returned.
			gGuestHistoryID = CInt(mdsFroRes.Tables("GuestHistory").Rows(0).Item("GuestHistoryID"))
			' Errors while applying group packages are swallowed, and the rest of the save
			' continues.
			Try
				If gResGroupID Then   ' A GROUP IS INVOLVED; UPDATE ITS PACKAGE
					Dim dsGroupPackage = Reservation.GetGroupPackages(gResGroupID)
					If dsGroupPackage IsNot Nothing AndAlso dsGroupPackage.Tables.Count > 0 AndAlso
					dsGroupPackage.Tables("GroupPackage") IsNot Nothing AndAlso
					dsGroupPackage.Tables("GroupPackage").Rows.Count > 0 Then
						For Each drGroupPkg As DataRow In dsGroupPackage.Tables("GroupPackage").Rows
							For Each dr As DataRow In dtResLocal.Rows
								' A package is copied when its date is on or after arrival and its
								' Duration column, read as a date, is before departure. For
								' example, arrival 10th, departure 13th, package 11th, duration
								' 12th: the package is added.
								If CDate(drGroupPkg.Item("PackageDate")).Date >= CDate(dr.Item("ArrivalDate")).Date AndAlso
								CDate(drGroupPkg.Item("Duration")).Date < CDate(dr.Item("DepartureDate")).Date Then

									Dim drPkg As DataRow = dsGroupPackage.Tables("ResPackage").NewRow
									drPkg.Item("ResID") = dr.Item("ResID")
									drPkg.Item("PackageID") = drGroupPkg.Item("PackageID")
									drPkg.Item("PackageDate") = drGroupPkg.Item("PackageDate")
									dsGroupPackage.Tables("ResPackage").Rows.Add(drPkg)
								End If
							Next
						Next
						' Only the ResPackage table is sent back to the database.
						Globals.SQLServer.UpdateDataset(dsGroupPackage, "ResPackage")
						dsGroupPackage = Nothing
					End If
				End If
			Catch
			End Try
			' The dataset is reloaded again so the display reflects the packages and folio
			' changes.
			mdsFroRes = Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)

			StoreForTW_Change()

			' The second change store runs only when both its license and the reservation setting
			' are on.
			If LicenseKey.CRWindSurfer AndAlso Reservation.SendResToWindSurfer Then
				StoreForWI_Change()
			End If
			ChangeResModeRaiseEvent(gData)

			UpdateResStatus()
			UpdateRateInfo()
			' UPDATE THE RESERVATION WAIT-LIST QUEUE IF APPLICABLE
			If Not (mdtResWaitList Is Nothing) Then
				With mdtResWaitList
					If .Rows.Count <> 0 Then
						.Rows(0).Item("StatusID") = 2 '' CurrentStatus.Filled
						.Rows(0).Item("StatusFilled") = 1 ''StatusFilled.Yes
						.Rows(0).Item("FilledDate") = Utility.ServerTimeStamp
						.Rows(0).Item("FilledByID") = Globals.VM_EmpLogIn.EmployeeID
						Reservation.SetWaitListFilled(CInt(mdtResWaitList.Rows(0).Item("reswaitListID")), CInt(mdtResWaitList.Rows(0).Item("FilledByID")))
						mdtResWaitList = Nothing
					End If
				End With
				DisplayResID()
			End If
			' Check if a recipient of this News Letter should receive an e-mail
			If CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate")) >= Utility.AccountingTimeStamp().Date AndAlso
			 Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("ConPrefID")) AndAlso
			 CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ConPrefID")) = RegCardConfirmLetter.ConfirmationPref.Email AndAlso
			 Utility.IsValidEMail(Reservation.GetGuestEmail(CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("GuestHistoryID")))) AndAlso
			 CBool(Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ").Rows(0).Item("AutoSendConfLetter")) Then
				' The letter is sent automatically only for a current or future arrival with an
				' email preference and a valid guest address, and only when the header logo row
				' enables auto-send.
				ConfirmLetter(True)
			End If

			' New, non-duplicated reservations are announced to each licensed interface, one
			' message per saved ResID. Room-type availability and tier are then recalculated over
			' the stay's nights, so departure on the 13th covers the 10th through the 12th. Errors
			' here are shown but do not stop the save.
			If Not bDuplicateRes Then
				' SOCKET PARAMETER 6000 IS A NEW SOCKET AND WE ARE NOW SENDING RESID alphanumeric NUMBER INSTEAD OF ONLY A
				' NUMBER FOR ID!
				Try
					For Each dr As DataRow In dtResLocal.Rows
						' With this license set, only this send happens and the other three
						' interfaces are skipped.
						If LicenseKey.CRBestWestern2 Then
							Globals.DeviceServer.sbSend(enFNCodesToTW.sbNewResToCR3500, CStr(dr.Item("ResID")))
						Else
							If LicenseKey.CRWindSurfer Then
								Globals.DeviceServer.sbSendWI(enFNCodesToWI.sbNewResToWindSurfer, CStr(dr.Item("ResID")))
							End If
							If LicenseKey.DigitalAlchemy Then
								Globals.DeviceServer.sbSendDA(enFNCodesToDA.sbNewResToDigitalAlchemy, CStr(dr.Item("ResID")))
							End If
							If LicenseKey.Cendyn Then
								Globals.DeviceServer.sbSendCD(enFNCodesToCD.sbNewResToCendyn, CStr(dr.Item("ResID")))
							End If
						End If
					Next
					With dtResLocal.Rows(0)
						Reservation.OpenCloseRoomType(CDate(.Item("ArrivalDate")), CDate(.Item("DepartureDate")).AddDays(-1), CInt(.Item("RoomTypeID")))
						Reservation.UpDownTier(DateValue(CDate(.Item("ArrivalDate"))), CDate(.Item("DepartureDate")).AddDays(-1), CInt(.Item("RoomTypeID")))
					End With
				Catch ex As Exception
					MsgBox(ex.Message)
				End Try
			Else
				' A duplicated reservation skips the notifications and only resets the payment
				' method.
				ResetPmtMethod()
			End If
			' The edit lock is taken again for the saved reservation; if another user holds it,
			' their name is reported through the outer Catch.
			If Not Reservation.GetReservationLock(gResID, gFolioNumber) Then
				Throw New Exception(m_sMsg_Reservation_is_currently_being_updated_by & " " & Reservation.ReservationLocked(gResID) & ". " &
								   m_sMsg_Cannot_obtain_current_lock)
			End If

		Catch ex As Exception
			MsgBox(ex.Message)
		Finally
			Cursor.Current = Cursors.Default
		End Try

	End Sub
End Class
