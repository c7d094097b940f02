' Validates the card-processing form and then runs one of five flows chosen by mintAuthMode:
' authorization, incremental authorization, reversal, credit and tokenize. Every validation
' problem is appended to strMsg, and any message stops processing and is shown in a single box.
' Each flow records its rows through CreditCard (PostCCAuth, PostCCAuthDtl), then clears and
' refills the shared Globals.CC_Interface request. It then either sends the request with ProcessCC
' or, when the license, the tokenize-only setting or the offline state rules that out, records it
' with FakeProcessCC and reports "AA:OK!" through CCResult. Option Compare Text makes every string
' = comparison and InStr in this file case-insensitive, including the auth-code, response-code and
' TrackOne checks.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroCC_EMV
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' mblnAuthorizing is the re-entry flag this handler sets before any dialog or processor call
	''' and clears on each validation failure and token error it reports; mblnProcessed being True
	''' makes the click do nothing.
	''' </summary>
	Private Sub btnAuthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthorize.Click
		Dim strMsg As String = ""
		Dim intCCAuthDurCCType As CreditCard.CCTransReq
		Dim intDuration As Integer = 0
		Dim dtRes As DataTable
		Dim dtCCAuth As DataTable
		Dim intMaxDaysToAuth As Integer
		Dim blnAVS As Boolean = False

		' Read from the first row of the parameters table before the guards run, so an empty
		' parameters table throws even on a click that would be ignored.
		intMaxDaysToAuth = CType(CreditCard.GetCCParms.Rows(0)("maxdaystoauth"), Integer)
		If mblnProcessed = True Then
			Exit Sub
		End If
		' Blocks a second click while a request is in progress; the flag is set True just after
		' this check, and within this method only the error paths set it back to False.
		If mblnAuthorizing = True Then
			Exit Sub
		End If

		'SET STUFF UP'
		mblnAuthorizing = True
		' Captured before validation and passed to PostCCAuth, so a posted row carries the time of
		' the click rather than the time of the processor call.
		Dim dtmCurrentDateTime As Date = Business.Utility.AccountingTimeStamp()
		' Stays Nothing unless the split-charge or split-folio signature step below picks a
		' processor type that has a capture service.
		Dim objSigCaptureService As [Shared].Contracts.ISigCapture  ' The instance of the service

		' While offline, tokenizing, reversal and incremental requests each add a message; an
		' offline posting instead needs a manually keyed auth code.
		If Not mblnOnLine Then
			If CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink OrElse CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then
				' An empty card number means the card will be tokenized from the device, which
				' these two processor types cannot do offline.
				If Me.txtCCNum.Text.Length = 0 Then
					strMsg &= m_sMsg_Cannot_tokenize_while_Offline & vbCrLf
				End If
			End If
			' Reversal and incremental modes are refused outright while offline.
			Select Case mintAuthMode
				Case CreditCard.CCAuthMode.Reversal
					strMsg &= m_sMsg_Cannot_Reverse_while_Offline & vbCrLf
				Case CreditCard.CCAuthMode.Incremental
					strMsg &= m_sMsg_Cannot_Increment_while_Offline & vbCrLf
			End Select
			' In any form mode other than NONE, the offline auth code is trimmed, written back,
			' and must be exactly six characters, contain no space and not be one of the listed
			' placeholder values; " AB1234 " becomes "AB1234" and passes, while "12345" or
			' "DECLIN" is rejected.
			If mintFormMode <> CreditCard.CCFormMode.NONE Then
				Me.txtAuthCode.Text = RTrim(LTrim(Me.txtAuthCode.Text))
				If Me.txtAuthCode.Text.Length <> 6 OrElse Me.txtAuthCode.Text = "000000" OrElse LCase(Me.txtAuthCode.Text) = "declin" OrElse LCase(Me.txtAuthCode.Text) = "donoth" OrElse InStr(Me.txtAuthCode.Text, " ") > 0 Then
					strMsg &= m_sMsg_Valid_Auth_Code_must_be_entered & vbCrLf
					Me.txtAuthCode.Focus()
				End If
			End If
		End If

		' Card-number checks run only when a number was keyed; an empty box is left for
		' tokenization. The ElseIf chain gives at most one card-number message: encrypted swipe
		' data is refused for any processor but TransactionLink, the number must pass IsValidCard,
		' and a valid number without encrypted data must also be a token, so a plain keyed card
		' number is rejected.
		If Me.txtCCNum.Text.Length <> 0 Then
			If Not mstrEncryptedData = "" AndAlso CreditCard.CCProcessorType() <> CreditCard.CCProcessor.TransactionLink Then
				'CANNOT USE SWIPER UNLESS CARD READER IS TRANSACTION LINK'
				strMsg &= m_sMsg_Cannot_use_MagTek_Swiper & vbCrLf
				Me.txtCCNum.Focus()
			ElseIf Not CreditCard.IsValidCard(Me.txtCCNum.Text, mintCCTypeID) Then
				'TIM-00363
				strMsg &= m_sMsg_Invalid_Credit_Card_Number & vbCrLf
				Me.txtCCNum.Focus()
			ElseIf mstrEncryptedData = "" AndAlso Not CreditCard.IsToken(Me.txtCCNum.Text) Then
				strMsg &= m_sMsg_Invalid_Token_Number & vbCrLf
				Me.txtCCNum.Focus()
			End If
		End If
		' A card type detected from the number must match the card pay type when both are known;
		' zero on either side skips the check.
		If mintCCTypeID > 0 AndAlso mintCCPayTypeID > 0 AndAlso mintCCPayTypeID <> mintCCTypeID Then
			strMsg &= m_sMsg_Invalid_Credit_Card_Type & vbCrLf
			Me.txtCCNum.Focus()
		End If
		' The expiry is MMYY text. It is rebuilt as "MM/1/YY", parsed in US order and moved to the
		' last day of that month, then compared with the accounting date, so a card stays valid
		' through its final day. Any length other than 4 is rejected, and an empty box is not
		' checked at all.
		If Me.txtExpDate.Text.Length <> 0 Then
			If Len(Me.txtExpDate.Text) = 4 AndAlso Date.Compare(Globals.VM_Date.ParseUS(Mid(Me.txtExpDate.Text, 1, 2) & "/1/" & Mid(Me.txtExpDate.Text, 3, 2)).AddMonths(1).AddDays(-1), Business.Utility.AccountingTimeStamp().Date) >= 0 Then
				'OK!'
			Else
				strMsg &= m_sMsg_Invalid_Expiration_Date & vbCrLf
				Me.txtExpDate.Focus()
			End If
		End If
		' A lane must be chosen in every mode.
		If mintLaneID <= 0 Then
			strMsg &= m_sMsg_Must_Select_Lane & vbCrLf
			Me.cboLane.Focus()
		End If
		' Val yields 0 for text that does not start with a number, so "abc" counts as zero here;
		' reversals are exempt because their amounts come from mdecNetAuthAmount and
		' mdecChargeAmount, not from the box.
		If Val(Me.txtAmount.Text) = 0 AndAlso mintFormMode <> CreditCard.CCFormMode.NONE AndAlso mintAuthMode <> CreditCard.CCAuthMode.Reversal Then
			'START TIM-00054
			strMsg &= m_sMsg_Amount_cannot_be_000 & vbCrLf
			Me.txtAmount.Focus()
			'END TIM-00054
		End If
		' Catches negative amounts that pass the zero check above: Val("-5") is -5, so a posting
		' authorization still fails here.
		If mintFormMode = CreditCard.CCFormMode.Posting AndAlso mintAuthMode = CreditCard.CCAuthMode.Authorization AndAlso Val(Me.txtAmount.Text) <= 0 Then
			strMsg &= m_sMsg_Amount_must_be_000 & vbCrLf
			Me.txtAmount.Focus()
		End If
		' A non-supervisor may issue a credit only to a card already charged; the number is
		' encrypted with Crypto2011 before IsPreviousCharge looks it up.
		If mintAuthMode = CreditCard.CCAuthMode.Credit AndAlso Not Globals.VM_EmpLogIn.Supervisor AndAlso Not CreditCard.IsPreviousCharge(Globals.Crypto2011.EncryptData(Me.txtCCNum.Text)) Then
			'CREDIT MUST HAVE PREVIOUSLY BEEN CHARGED IF CLERK IS MAKING A CREDIT'
			strMsg &= m_sMsg_This_credit_must_be_posted_by_a & vbCrLf
			Me.txtCCNum.Focus()
		End If
		' For CCProcessor.Cayan, a split charge or split folio that already has a cash transaction
		' log ID cannot be incremented.
		If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Cayan Then 'TIM-00237
			If mintFormMode = CreditCard.CCFormMode.PostingSplitCharge OrElse mintFormMode = CreditCard.CCFormMode.PostingSplitFolio Then
				If mintAuthMode = CreditCard.CCAuthMode.Incremental AndAlso mintCashTransLogID <> 0 Then
					strMsg &= m_sMsg_Cannot_Increment_a_posted_charg & vbCrLf
					Me.txtAmount.Focus()
				End If
			End If
		End If
		'VERIFY THAT INCREMENT AMOUNT IS GREATER THAT AUTHORIZED AMOUNT'
		If mintAuthMode = CreditCard.CCAuthMode.Incremental AndAlso (Not IsNumeric(Me.txtAmount.Text) OrElse Not IsNumeric(Me.txtAuthAmount.Text) OrElse CDec(Me.txtAmount.Text) <= CDec(Me.txtAuthAmount.Text)) Then
			' OrElse stops before CDec when either box is not numeric, so bad text adds this
			' message instead of throwing; with amount 150 and authorized amount 100 the check
			' passes, and 50 is later sent as the increment.
			strMsg &= m_sMsg_Increment_amount_must_be_greate & vbCrLf
			Me.txtAmount.Focus()
		End If

		' Signature capture happens only when validation has passed, no signature image is held
		' yet and the mode is split charge or split folio.
		If strMsg = "" AndAlso mimgSignature Is Nothing Then
			If Mode = CreditCard.CCFormMode.PostingSplitCharge OrElse Mode = CreditCard.CCFormMode.PostingSplitFolio Then
				'Get the lane info'
				Select Case CreditCard.CCProcessorType()
					Case CreditCard.CCProcessor.TransactionLink
						objSigCaptureService = New BelroVan.Business.SigCapture_TransactionLink()
					Case CreditCard.CCProcessor.Elavon
						objSigCaptureService = New BelroVan.Business.SigCapture_Elavon()
					Case Else
						' Other processors have no signature capture service'

				End Select

				' Call the method using the interface
				Dim LaneInfo As [Shared].Contracts.CCLaneInfo = Nothing
				' Only the TransactionLink and Elavon processor types create a service; for others
				' LaneInfo stays Nothing and the on-screen signature is requested.
				If objSigCaptureService IsNot Nothing Then
					LaneInfo = objSigCaptureService.GetCCLaneInfo(Me.cboLane.Text)
				End If

				'END TIM-00219'
				If LaneInfo Is Nothing OrElse LaneInfo.SigCapture = False Then
					' OK continues; No and Cancel add a message that blocks processing below; any
					' other result falls through and processing continues.
					Select Case GetSignature()
						Case DialogResult.OK 'Has Signature'
						Case DialogResult.No 'Declines the amount due'
							strMsg &= m_sMsg_Guest_does_not_agree_with_Amoun & vbCrLf
							Me.txtAmount.Focus()
						Case DialogResult.Cancel 'No Signature, Cancels the process'
							strMsg &= m_sMsg_Signature_Capture_was_Canceled & vbCrLf
							Me.txtCCNum.Focus()
						Case Else
					End Select
				End If
			End If
		End If

		' The messages are empty from here on, so exactly one branch of the mode Select runs; a
		' mode matching none of them only resets the cursor.
		If strMsg = "" Then
			'CONTINUE PROCESSING'
			Cursor.Current = Cursors.WaitCursor

			'START TIM-00477'
			'MAKE SURE ANY CHANGE TO EXPIRATION DATE IS RECORDED TO TABLE'
			If Not mintCCAuthID = 0 AndAlso mdtCCAuth.DefaultView.Count > 0 Then
				' An edited expiry is copied into the cached mdtCCAuth view and into a freshly
				' loaded CCAuth row that UpdateCCAuth writes back, so later branches and the
				' database see the same date.
				If Not RTrim(Me.txtExpDate.Text) = RTrim(mdtCCAuth.DefaultView(0)("ExpDate")) Then
					'record change to ccauth'
					mdtCCAuth.DefaultView(0)("ExpDate") = Me.txtExpDate.Text
					dtCCAuth = CreditCard.GetCCAuthByCCAuthID(mintCCAuthID)
					If Not dtCCAuth Is Nothing AndAlso dtCCAuth.Rows.Count > 0 Then
						dtCCAuth.Rows(0)("ExpDate") = Me.txtExpDate.Text
						CreditCard.UpdateCCAuth(dtCCAuth)
					End If
				End If
			End If
			'END TIM-00477'

			Select Case mintAuthMode
				Case CreditCard.CCAuthMode.Authorization 'Authorization based on Lane Credit Card Parameter'
					'UPDATE SWIPED STRING IF NECESSARY'
					If Not mintCCAuthID = 0 AndAlso mdtCCAuth.DefaultView.Count > 0 AndAlso Not mstrInputMethod = "" Then
						' TrackOne receives the input method only while it is still empty or null,
						' so the first recorded entry method is kept; the incremental and reversal
						' branches later read this column to choose the card entry mode.
						If IsDBNull(mdtCCAuth.DefaultView(0)("TrackOne")) OrElse CType(mdtCCAuth.DefaultView(0)("TrackOne"), String) = "" Then
							dtCCAuth = CreditCard.GetCCAuthByCCAuthID(mintCCAuthID)
							If Not dtCCAuth Is Nothing AndAlso dtCCAuth.Rows.Count > 0 Then
								dtCCAuth.Rows(0)("TrackOne") = mstrInputMethod
								CreditCard.UpdateCCAuth(dtCCAuth)
							End If
						End If
					End If
					mintCCAuthStatus = CreditCard.CCAuthStatus.Authorized
					'Post to CCAuth table'
					If mintCCTypeID <= 0 AndAlso mintCCPayTypeID > 0 Then
						'USER MIS-KEYED CCTYPEID, CORRECT IT FROM PAYTYPEID'
						mintCCTypeID = mintCCPayTypeID
					End If
					' A new CCAuth row is created only when none exists yet. An empty card box is
					' stored as a fixed placeholder number, and a NONE card type is stored as
					' Cash. The returned ID drives every lookup that follows.
					If mintCCAuthID = 0 Then
						Dim curr_tran_ty As String = ""
						If Me.txtCCNum.Text.Length = 0 Then
							curr_tran_ty = "8020000000000000"
						Else
							curr_tran_ty = Me.txtCCNum.Text
						End If
						If mintCCTypeID = CreditCard.CCType.NONE Then
							mintCCTypeID = CreditCard.CCType.Cash
						End If
						' The status passed here is always Authorized, set just above, and the
						' folio, group folio and cash log IDs tie the row to its source.
						mintCCAuthID = CreditCard.PostCCAuth(dtmCurrentDateTime, mintCCTypeID,
 curr_tran_ty, Me.txtExpDate.Text, "", mstrAuxData, mintCCAuthStatus,
mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID, Me.txtNameOnCard.Text, mblnOverride, "", mintHouseAcctID, mintTicketID, "")
					End If

					Cursor.Current = Cursors.WaitCursor

					Me.lblStatus.Text = "Sending Authorization Request..."

					'Post to CCAuthDtl table'
					intCCAuthDurCCType = CreditCard.CCTransReq.Authorization
					' Split tender, split charge and split folio always use a duration of 1; other
					' modes ask CreditCard.Duration for the stored authorization.
					Select Case Mode
						Case CreditCard.CCFormMode.PostingSplitTender, CreditCard.CCFormMode.PostingSplitCharge, CreditCard.CCFormMode.PostingSplitFolio
							intDuration = 1
						Case Else
							intDuration = CreditCard.Duration(mintCCAuthID)
					End Select
					' The keyed amount text is posted as both amounts of the detail row; the last
					' argument is True when the form is offline.
					mintCCAuthDtlID = CreditCard.PostCCAuthDtl(mintCCAuthID, intCCAuthDurCCType, Me.txtAmount.Text, Me.txtAmount.Text, "", "", intDuration, Not mblnOnLine)

					' CC_Interface is a shared global, so it is cleared before each request to
					' drop fields left from an earlier one; every field set after this belongs to
					' the current request.
					Globals.CC_Interface.CC_Clear()
					Globals.CC_Interface.CC_Duration = intDuration
					' Reservation rows linked to this authorization supply the dates or room rate;
					' when none are found those fields stay as CC_Clear left them.
					dtRes = CreditCard.GetResByCCAuthID(mintCCAuthID)

					' For Elavon, the guest name is XML-encoded and GetElavonArrDepDur receives
					' the check-in, check-out and duration fields with the authorization code;
					' other processors take the dates straight from the reservation as yyyyMMdd
					' text.
					If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00532'
						Globals.CC_Interface.CCD_GuestName = VM_Xml.XmlEncode(CreditCard.GetGuestNameByCCAuthID(mintCCAuthID))
						CreditCard.GetElavonArrDepDur(mintCCAuthID, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CC_Authorization, Mode, 0, 0)
						If Not dtRes Is Nothing AndAlso dtRes.Rows.Count > 0 Then
							Globals.CC_Interface.CCD_RoomRate = Format(CreditCard.GetRoomRate(dtRes.Rows(0)("ResID")), "0.00")
						End If
					Else
						If Not dtRes Is Nothing AndAlso dtRes.Rows.Count > 0 Then
							Globals.CC_Interface.CCD_CheckInDate = Format(dtRes.Rows(0)("ArrivalDate"), "yyyyMMdd")
							Globals.CC_Interface.CCD_CheckOutDate = Format(dtRes.Rows(0)("DepartureDate"), "yyyyMMdd")
						End If
					End If

					Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
					Globals.CC_Interface.CC_CardNum(False) = Me.txtCCNum.Text
					Globals.CC_Interface.CC_Exp = Me.txtExpDate.Text
					' The amount is reformatted with two decimals, so "12.5" is sent as "12.50".
					Globals.CC_Interface.CC_Amount = Format(CDec(Me.txtAmount.Text), "0.00")
					' Swipe flag "2" marks an empty card box and "1" a keyed number; the
					' transaction-date format below branches on it.
					If Me.txtCCNum.Text.Length = 0 Then
						Globals.CC_Interface.CC_Swipe = "2"
					Else
						Globals.CC_Interface.CC_Swipe = "1"
					End If
					If CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink Then
						' The next sequence number is padded to twelve digits for TransactionLink
						' and to four otherwise, so 37 becomes "000000000037" or "0037";
						' CCD_TransID later parses it back to 37.
						Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "000000000000")
					Else
						Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "0000")
					End If

					' Room and invoice numbers are looked up from the form's folio, group folio
					' and cash log IDs.
					Globals.CC_Interface.CCD_RoomNumber = CreditCard.GetRoomNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)
					Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)


					' A True result sends "0" and False sends "1"; the incremental and reversal
					' branches use the same mapping.
					If CreditCard.IsCustomerPresent(mintCCAuthID, Mode = CreditCard.CCFormMode.Posting) Then
						'NO CUSTOMER PRESENT'
						Globals.CC_Interface.CC_CustPresent = "0"
					Else
						Globals.CC_Interface.CC_CustPresent = "1"
					End If

					' Elavon requests in this branch always carry card entry mode "1".
					If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then   'TKT-117  Temporary setting Card Entry type to Manual for INCR and Void txns'
						Globals.CC_Interface.CCD_CardEntryMode = "1"
					End If
					'End TKT-117'

					Globals.CC_Interface.CCD_CardType = CreditCard.CreditCardType(Me.txtCCNum.Text).ToString
					Globals.CC_Interface.CCD_ExpDate = Me.txtExpDate.Text
					Globals.CC_Interface.CCD_NameOnCard = Me.txtNameOnCard.Text
					Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
					Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
					Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName

					' The date format follows processor and entry: Elavon uses VB2EVDate; other
					' processors use the OTA format when a number was keyed or encrypted data
					' exists, and VB2TLDate when the card box is empty.
					If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00511/TIM-00528'
						Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Business.Utility.ServerTimeStamp)
					Else
						If Globals.CC_Interface.CC_Swipe = "1" OrElse Not mstrEncryptedData = "" Then
							'SWIPING'
							Globals.CC_Interface.CCD_TransDate = Business.VM_Xml.VB2OTADate(Business.Utility.ServerTimeStamp)
						Else
							'MANUAL'
							Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Business.Utility.ServerTimeStamp)
						End If
					End If

					' Both lanes are looked up by this workstation's name, the last flag choosing
					' which one; the client MAC comes from the TL lane, so that lookup must run
					' first.
					Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
					Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
					Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
					Globals.CC_Interface.CCD_ML_EncryptedData = mstrEncryptedData

					' Split tender sends special program code "3" and a no-show sends "2";
					' otherwise the field keeps whatever CC_Clear left.
					If Mode = CreditCard.CCFormMode.PostingSplitTender Then 'TIM-00234
						Globals.CC_Interface.CCD_SpecialProgCode = "3" '1 (cc splitting); 2 (NS); 3 (SplitTender-Tokenize-Post)   ' TIM-00108 '
					ElseIf mblnNoShow Then
						Globals.CC_Interface.CCD_SpecialProgCode = "2" '1 or blank (cc splitting); 2 (NS) ' TIM-00032 '
					End If

					' The processor is contacted only when card processing is licensed, the
					' license is not tokenize-only and the form is online; otherwise FakeProcessCC
					' records the detail row and CCResult is given an approval together with the
					' offline flag.
					If CreditCard.IsCCLicensed() AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso mblnOnLine Then
						Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Authorization, False, enQuePrio.Normal, 30000)
					Else
						CreditCard.FakeProcessCC(mintCCAuthDtlID)
						CCResult("AA:OK!", Not mblnOnLine)
					End If

				Case CreditCard.CCAuthMode.Incremental
					'AUTHORIZATION BASED ON AUTH CODE FROM PREVIOUS AUTH OF CREDIT CARD NUM'
					Me.lblStatus.Text = "Sending Incremental Request..."

					'Post to CCAuthDtl table'
					intCCAuthDurCCType = CreditCard.CCTransReq.Incremental
					' The incremental request reuses the CCAuth ID from the first row of
					' mdtCCAuth's default view, so that view must hold the original authorization.
					mintCCAuthID = CInt(mdtCCAuth.DefaultView(0)("CCAuthID"))

					Select Case Mode
						Case CreditCard.CCFormMode.PostingSplitTender, CreditCard.CCFormMode.PostingSplitCharge, CreditCard.CCFormMode.PostingSplitFolio
							intDuration = 1
						Case Else
							intDuration = CreditCard.Duration(mintCCAuthID)
					End Select
					' Only the difference is posted and sent: an amount of 150.00 with 100.00
					' already authorized yields 50.00 in the detail row and in CC_Amount.
					mintCCAuthDtlID = CreditCard.PostCCAuthDtl(mintCCAuthID, intCCAuthDurCCType, CDec(Me.txtAmount.Text) - CDec(Me.txtAuthAmount.Text), CDec(Me.txtAmount.Text) - CDec(Me.txtAuthAmount.Text), "", "", intDuration, Not mblnOnLine)

					Globals.CC_Interface.CC_Clear()
					Globals.CC_Interface.CC_Amount = Format(CDec(Me.txtAmount.Text) - CDec(Me.txtAuthAmount.Text), "0.00")
					Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
					Globals.CC_Interface.CC_CardNum(False) = Me.txtCCNum.Text
					Globals.CC_Interface.CC_Exp = Me.txtExpDate.Text

					' The increment carries the original auth code and the stored row's AuxData
					' rather than new values.
					Globals.CC_Interface.CC_AuthCode = mstrOrigAuthCode
					Globals.CC_Interface.CC_AuthAux = mdtCCAuth.DefaultView(0)("AuxData")
					Globals.CC_Interface.CC_Duration = intDuration

					If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00507/TIM-00537'
						Dim dtResp As DataTable = CreditCard.GetResByCCAuthID(mintCCAuthID)
						If Not dtResp Is Nothing AndAlso dtResp.Rows.Count > 0 Then
							Globals.CC_Interface.CCD_RoomRate = Format(CreditCard.GetRoomRate(dtResp.Rows(0)("ResID")), "0.00")
						End If
						Globals.CC_Interface.CCD_GuestName = VM_Xml.XmlEncode(CreditCard.GetGuestNameByCCAuthID(mintCCAuthID))
						' Concatenating with "" turns a DBNull column into an empty string, so a
						' null Compliance value is skipped instead of assigned.
						If mdtCCAuth.DefaultView(0)("Compliance") & "" <> "" Then
							Globals.CC_Interface.CCD_Compliance = mdtCCAuth.DefaultView(0)("Compliance") 'ITS-3795'
						End If
						CreditCard.GetElavonArrDepDur(mintCCAuthID, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CC_Incremental, Mode, 0, 0)
					End If

					If CreditCard.IsCustomerPresent(mintCCAuthID, Mode = CreditCard.CCFormMode.Posting) Then
						'NO CUSTOMER PRESENT'
						Globals.CC_Interface.CC_CustPresent = "0"                            'Used to denote a CNP (Card Not Present) transaction in TL Lane (CCS)     '
					Else
						Globals.CC_Interface.CC_CustPresent = "1"                            '1 = no change                                                            '
					End If

					' The entry mode comes from the TrackOne markers written at authorization: "**
					' card inserted **" gives "3", "** card swiped **" gives "2", and any other
					' text or an empty column gives "1"; surrounding spaces and case are ignored.
					If Not IsDBNull(mdtCCAuth.DefaultView(0)("TrackOne")) AndAlso CType(mdtCCAuth.DefaultView(0)("TrackOne"), String) <> "" Then
						If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00507'
							Globals.CC_Interface.CCD_CardEntryMode = "1" 'TIM-00507'
						Else
							If LCase(Trim(CType(mdtCCAuth.DefaultView(0)("TrackOne"), String))) = "** card inserted **" Then
								Globals.CC_Interface.CCD_CardEntryMode = "3"
							ElseIf LCase(Trim(CType(mdtCCAuth.DefaultView(0)("TrackOne"), String))) = "** card swiped **" Then
								Globals.CC_Interface.CCD_CardEntryMode = "2"
							Else
								Globals.CC_Interface.CCD_CardEntryMode = "1"
							End If
						End If
					Else
						Globals.CC_Interface.CCD_CardEntryMode = "1"
					End If
					Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)

					If CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink Then
						Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "000000000000")
					Else
						Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "0000")
					End If

					' TransactionID is the TransID stored with the original authorization, while
					' CCD_TransID is the new sequence number.
					Globals.CC_Interface.Ret_v_TransactionID = mdtCCAuth.DefaultView(0)("TransID")
					Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
					Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1
					Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
					Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName

					' Elavon overwrites the entry mode chosen above with "1" and marks the
					' customer present. TransactionLink fills the ML lane with the OTA date in
					' hybrid mode, and otherwise the TL lane and MAC with the TL date. Other
					' processors set neither lane nor date here.
					If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00507'
						Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Business.Utility.ServerTimeStamp)
						Globals.CC_Interface.CCD_CardEntryMode = "1" 'TIM-00507'
						Globals.CC_Interface.CCD_CustomerPresent = "1" 'TIM-00507'
					ElseIf CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink Then
						If CreditCard.IsHybrid() Then 'TKT-117 Checking for HybridMode'
							Globals.CC_Interface.CCD_TransDate = Business.VM_Xml.VB2OTADate(Business.Utility.ServerTimeStamp)
							Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
						Else
							Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Business.Utility.ServerTimeStamp)
							Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
							Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
						End If
					End If


					Globals.CC_Interface.Elavon_COF = CreditCard.GetElavonCOFByCCAuthID(mintCCAuthID)  'TIM-00608'

					' Processors other than TransactionLink and Elavon are contacted whenever
					' licensed and online; those two also need a non-empty ML transaction ID, and
					' without one the increment is recorded locally through FakeProcessCC.
					If CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso mblnOnLine AndAlso ((CreditCard.CCProcessorType() <> CreditCard.CCProcessor.TransactionLink AndAlso CreditCard.CCProcessorType() <> CreditCard.CCProcessor.Elavon) OrElse Not Globals.CC_Interface.CCD_MLTranID = "") Then 'TKT-784/TIM-00550'
						' CCProcessor.Cayan receives the authorization function code rather than
						' the incremental one.
						If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Cayan Then 'TIM-00593
							Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Authorization, False, enQuePrio.Normal, 30000) 'TIM-00593
						Else
							Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Incremental, False, enQuePrio.Normal, 30000)
						End If
					Else
						CreditCard.FakeProcessCC(mintCCAuthDtlID)
						CCResult("AA:OK!", Not mblnOnLine)
					End If

				Case CreditCard.CCAuthMode.Reversal
					'AUTHORIZATION BASED ON AUTH CODE FROM AUTHORIZATION OF CREDIT CARD NUM'
					Me.lblStatus.Text = "Sending Reversal Request..."

					'Post to CCAuthDtl table'
					intCCAuthDurCCType = CreditCard.CCTransReq.Reversal
					' Like the incremental branch, the reversal depends on the first row of
					' mdtCCAuth's default view.
					mintCCAuthID = CInt(mdtCCAuth.DefaultView(0)("CCAuthID"))
					' The detail row records the difference and the charge: with 200.00 net
					' authorized and 150.00 charged it posts 50.00 and 150.00, with duration 0.
					mintCCAuthDtlID = CreditCard.PostCCAuthDtl(mintCCAuthID, intCCAuthDurCCType, mdecNetAuthAmount - mdecChargeAmount, mdecChargeAmount, "", "", 0, Not mblnOnLine)

					' TransactionLink reversals never reach the processor: the final Else records
					' them with FakeProcessCC and reports an approval.
					If CreditCard.CCProcessorType() <> CreditCard.CCProcessor.TransactionLink Then
						intDuration = CreditCard.Duration(mintCCAuthID)

						Globals.CC_Interface.CC_Clear()
						Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
						Globals.CC_Interface.CC_CardNum(False) = Me.txtCCNum.Text
						Globals.CC_Interface.CC_Exp = Me.txtExpDate.Text
						' The request carries the charge as the new amount and the net authorized
						' amount as the current amount, so with the figures above CC_NewAmount is
						' "150.00" and CC_Amount is "200.00".
						Globals.CC_Interface.CC_NewAmount = Format(CDec(mdecChargeAmount), "0.00")
						Globals.CC_Interface.CC_AuthAux = mdtCCAuth.DefaultView(0)("AuxData")
						Globals.CC_Interface.CC_AuthCode = mstrOrigAuthCode
						Globals.CC_Interface.CC_Amount = Format(CDec(mdecNetAuthAmount), "0.00")
						Globals.CC_Interface.Ret_v_RetACI = mdtCCAuth.DefaultView(0)("ACI")
						Globals.CC_Interface.Ret_v_RevTACode = "10"
						If CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink Then
							Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "000000000000")
						Else
							Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "0000")
						End If
						' A recorded TrackOne gives account data source "H" and an entry mode
						' taken from its markers; without one the source is "X" and the entry mode
						' "1".
						If Not IsDBNull(mdtCCAuth.DefaultView(0)("TrackOne")) AndAlso CType(mdtCCAuth.DefaultView(0)("TrackOne"), String) <> "" Then
							Globals.CC_Interface.Ret_v_AcntDataSrc = "H"
							If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00507'
								Globals.CC_Interface.CCD_CardEntryMode = "1" 'TIM-00507'
							Else
								If LCase(Trim(mdtCCAuth.DefaultView(0)("TrackOne"))) = "** card inserted **" Then
									Globals.CC_Interface.CCD_CardEntryMode = "3"
								ElseIf LCase(Trim(mdtCCAuth.DefaultView(0)("TrackOne"))) = "** card swiped **" Then
									Globals.CC_Interface.CCD_CardEntryMode = "2"
								Else
									Globals.CC_Interface.CCD_CardEntryMode = "1"
								End If
							End If
						Else
							Globals.CC_Interface.CCD_CardEntryMode = "1"
							Globals.CC_Interface.Ret_v_AcntDataSrc = "X"
						End If
						' The original local date, time, transaction ID and retrieval reference
						' number are copied from the stored authorization row.
						Globals.CC_Interface.Ret_v_LocalTransDate = mdtCCAuth.DefaultView(0)("TransDate")
						Globals.CC_Interface.Ret_v_LocalTransTime = mdtCCAuth.DefaultView(0)("TransTime")
						Globals.CC_Interface.Ret_v_TransactionID = mdtCCAuth.DefaultView(0)("TransID")
						Globals.CC_Interface.Ret_v_RetrievalRefNum = mdtCCAuth.DefaultView(0)("RetrievalRefNum")

						If CreditCard.IsCustomerPresent(mintCCAuthID, Mode = CreditCard.CCFormMode.Posting) Then
							'NO CUSTOMER PRESENT'
							Globals.CC_Interface.CC_CustPresent = "0"                            'Used to denote a CNP (Card Not Present) transaction in TL Lane (CCS)     '
						Else
							Globals.CC_Interface.CC_CustPresent = "1"                            '1 = no change                                                            '
						End If
						Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)
						Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1
						Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
						Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
						Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName

						' Elavon reversals also send room, name, duration, rate and guest name,
						' and they force entry mode and customer present to "1", which replaces
						' any entry mode chosen from TrackOne above.
						If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00507'
							Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Business.Utility.ServerTimeStamp)
							Globals.CC_Interface.CCD_RoomNumber = CreditCard.GetRoomNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)
							Globals.CC_Interface.CCD_NameOnCard = Me.txtNameOnCard.Text
							Globals.CC_Interface.CC_Duration = intDuration

							Dim dtResp As DataTable = CreditCard.GetResByCCAuthID(mintCCAuthID)
							If Not dtResp Is Nothing AndAlso dtResp.Rows.Count > 0 Then
								Globals.CC_Interface.CCD_RoomRate = Format(CreditCard.GetRoomRate(dtResp.Rows(0)("ResID")), "0.00")
							End If
							Globals.CC_Interface.CCD_GuestName = VM_Xml.XmlEncode(CreditCard.GetGuestNameByCCAuthID(mintCCAuthID))
							If mdtCCAuth.DefaultView(0)("Compliance") & "" <> "" Then
								Globals.CC_Interface.CCD_Compliance = mdtCCAuth.DefaultView(0)("Compliance") 'ITS-3795'
							End If
							Globals.CC_Interface.CCD_CardEntryMode = "1"
							Globals.CC_Interface.CCD_CustomerPresent = "1"
							If Mode = CreditCard.CCFormMode.PostingSplitTender Then 'TIM-00234'
								Globals.CC_Interface.CCD_SpecialProgCode = "3" '1 (cc splitting); 2 (NS); 3 (SplitTender-Tokenize-Post)   ' TIM-00108 '
							End If

							CreditCard.GetElavonArrDepDur(mintCCAuthID, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CC_Reversal, Mode, 0, 0)
						ElseIf CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink Then
							If CreditCard.IsHybrid() Then 'TKT-117 Checking for HybridMode'
								Globals.CC_Interface.CCD_TransDate = Business.VM_Xml.VB2OTADate(Business.Utility.ServerTimeStamp)
								Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
							Else
								Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Business.Utility.ServerTimeStamp)
								Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
								Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
							End If
						End If

						' Same rule as the authorization branch: contact the processor only when
						' licensed, not tokenize-only and online; otherwise record locally and
						' report an approval.
						If CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso mblnOnLine Then
							Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Reversal, False, enQuePrio.Normal, 30000)
						Else
							CreditCard.FakeProcessCC(mintCCAuthDtlID)
							CCResult("AA:OK!", Not mblnOnLine)
						End If
					Else
						CreditCard.FakeProcessCC(mintCCAuthDtlID)
						CCResult("AA:OK!", Not mblnOnLine)
					End If

				' Credits post no detail row here: mintCCAuthDtlID is zeroed, and when a CCAuth
				' already exists CCResult is called straight away.
				Case CreditCard.CCAuthMode.Credit
					'EVERY CREDIT TRANSACTION IS TOKENIZED'
					mintCCAuthDtlID = 0
					If mintCCAuthID = 0 Then
						'NEED TO TOKENIZE CC#
						If Me.txtCCNum.Text.Length = 0 OrElse Not mstrEncryptedData = "" Then
							' Tokenizing happens when the card box is empty or encrypted swipe
							' data exists; a keyed number that reaches the Else has already passed
							' the token check during validation.
							Me.lblStatus.Text = m_sMsg_Sending_Tokenize_Request
							Cursor.Current = Cursors.WaitCursor
							Globals.CC_Interface.CC_Clear()
							'START TIM-00525
							Dim intResIDFromResSub As Integer
							' A reservation folio takes priority over a group folio: its ID goes
							' in CC_AuthCodeID with special program code "1", while a group folio
							' sends code "2"; with neither, both fields stay cleared.
							If Not mintResSubFolioID = 0 Then
								intResIDFromResSub = Reservation.GetResIDFromResSubFolioID(mintResSubFolioID)
								dtRes = Reservation.GetReservationByID(intResIDFromResSub)
								' For Elavon, the reservation ID is passed with a zero CCAuth ID,
								' because mintCCAuthID is still 0 in this branch; other processors
								' take the dates from the reservation row.
								If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then  'TKT-117 For Elavon we need to send arrival/dep/dur '
									If Not dtRes Is Nothing AndAlso dtRes.Rows.Count > 0 Then
										Globals.CC_Interface.CCD_RoomRate = Format(CreditCard.GetRoomRate(dtRes.Rows(0)("ResID")), "0.00")
									End If
									CreditCard.GetElavonArrDepDur(0, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration,
																 enFNCodesToCLI.CC_ProcessToken, Mode, intResIDFromResSub, 0)
								ElseIf Not dtRes Is Nothing AndAlso dtRes.Rows.Count > 0 Then
									Globals.CC_Interface.CCD_CheckInDate = Format(dtRes.Rows(0)("ArrivalDate"), "yyyyMMdd")
									Globals.CC_Interface.CCD_CheckOutDate = Format(dtRes.Rows(0)("DepartureDate"), "yyyyMMdd")
								End If
								Globals.CC_Interface.CC_AuthCodeID = CType(mintResSubFolioID, String)
								Globals.CC_Interface.CCD_SpecialProgCode = "1"
							ElseIf Not mintGroupSubFolioID = 0 Then
								Dim intGroupIDFromGroupSub As Integer
								intGroupIDFromGroupSub = Reservation.GetGroupIDFromGroupSubFolioID(mintGroupSubFolioID)
								'END TIM-00525
								'START TKT-117
								If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then  'TKT-117 For Elavon we need to send arrival/dep/dur '
									CreditCard.GetElavonArrDepDur(0, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration,
															 enFNCodesToCLI.CC_ProcessToken, Mode, 0, intGroupIDFromGroupSub)
								Else
									' The dates come from the first GroupAllocation row, and only
									' when the data set holds that table with at least one row.
									Dim dsGroup As DataSet = Reservation.GetGroupByID(intGroupIDFromGroupSub)
									If Not dsGroup Is Nothing AndAlso dsGroup.Tables.Count > 0 AndAlso dsGroup.Tables("GroupAllocation") IsNot Nothing AndAlso dsGroup.Tables("GroupAllocation").Rows.Count > 0 Then
										Globals.CC_Interface.CCD_CheckInDate = Format(dsGroup.Tables("GroupAllocation").Rows(0)("ArrivalDate"), "yyyyMMdd")
										Globals.CC_Interface.CCD_CheckOutDate = Format(dsGroup.Tables("GroupAllocation").Rows(0)("DepartureDate"), "yyyyMMdd")
									End If
								End If
								'END TKT-117
								Globals.CC_Interface.CC_AuthCodeID = CType(mintGroupSubFolioID, String)
								Globals.CC_Interface.CCD_SpecialProgCode = "2"
							End If
							' This block runs only under the same condition as its enclosing If,
							' so CC_Swipe is always "2" here and the OTA date format below is used
							' only when encrypted data exists.
							If Me.txtCCNum.Text.Length = 0 OrElse Not mstrEncryptedData = "" Then
								Globals.CC_Interface.CC_Swipe = "2"
							Else
								Globals.CC_Interface.CC_Swipe = "1"
							End If
							If CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink Then
								Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "000000000000")
							Else
								Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "0000")
							End If

							Globals.CC_Interface.CC_Exp = Me.txtExpDate.Text
							Globals.CC_Interface.CCD_NameOnCard = Me.txtNameOnCard.Text
							Globals.CC_Interface.CCD_CardType = CreditCard.CreditCardType(Me.txtCCNum.Text).ToString

							Globals.CC_Interface.CCD_RoomNumber = CreditCard.GetRoomNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)
							Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)

							' mintCCAuthID is still 0 in this branch, so the ML transaction ID is
							' sent as "0".
							Globals.CC_Interface.CCD_MLTranID = mintCCAuthID.ToString
							Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
							Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
							Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName

							If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00511/TIM-00528'
								Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Business.Utility.ServerTimeStamp)
							Else
								If Globals.CC_Interface.CC_Swipe = "1" OrElse Not mstrEncryptedData = "" Then
									'SWIPING'
									Globals.CC_Interface.CCD_TransDate = Business.VM_Xml.VB2OTADate(Business.Utility.ServerTimeStamp)
								Else
									'MANUAL' ' TIM-00618
									Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Business.Utility.ServerTimeStamp)
								End If
							End If
							Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
							Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
							Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
							Globals.CC_Interface.CCD_ML_EncryptedData = mstrEncryptedData

							' ProcessCC is called with True as its second argument and its Boolean
							' result is checked; False leads to the timeout message.
							If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_ProcessToken, True, enQuePrio.Normal, 30000) Then
								' An approved response starts with "AA" and holds the auth code in
								' characters 4 to 9. From character 10 on, the text is a
								' backtick-separated list: transaction ID, card number, house
								' account ID, expiry, a return value, name, AVS result, CCAuth ID
								' and POS data code.
								If Mid(Globals.CC_Interface.CC_RawData, 1, 2) = "AA" Then
									'START TIM-00637
									mstrCCNum = Mid(Globals.CC_Interface.CC_RawData, 10, 16)
									Dim arrCC() As String
									Dim strTranID As String = ""
									Dim strCCNum As String = ""
									Dim strExpDate As String = ""
									Dim strNameOnCard As String = ""
									Dim strAuthCode As String = ""
									Dim strPOSDataCode As String = ""
									Dim intHouseAcctID As Integer
									Dim strRetVar1 As String
									Dim strAVSResult As String
									arrCC = Mid(Globals.CC_Interface.CC_RawData, 10).Split("`"c)
									' Each UBound guard keeps the default when the response has
									' fewer fields, so a short reply still parses.
									If UBound(arrCC, 1) >= 0 Then strTranID = arrCC(0)
									If UBound(arrCC, 1) >= 1 Then strCCNum = arrCC(1)
									' Without both a transaction ID and a card number, the
									' response counts as an unknown error and the text from
									' position 10 on is shown.
									If strTranID <> "" AndAlso strCCNum <> "" Then
										' Prefixing "0" lets an empty field convert to 0: ""
										' becomes "0", and "42" becomes "042", which is 42; the
										' CCAuth ID field is read the same way.
										If UBound(arrCC, 1) >= 2 Then intHouseAcctID = CInt("0" & arrCC(2))
										If UBound(arrCC, 1) >= 3 Then strExpDate = arrCC(3)
										If UBound(arrCC, 1) >= 4 Then strRetVar1 = arrCC(4)
										If UBound(arrCC, 1) >= 5 Then strNameOnCard = arrCC(5)
										If UBound(arrCC, 1) >= 6 Then strAVSResult = arrCC(6)
										If UBound(arrCC, 1) >= 7 Then mintCCAuthID = CInt("0" & arrCC(7))
										If UBound(arrCC, 1) >= 8 Then strPOSDataCode = arrCC(8)
										' The card box then receives the transaction ID field, not
										' the card-number field, together with the returned
										' expiry, name and this auth code.
										strAuthCode = Mid(Globals.CC_Interface.CC_RawData, 4, 6)

										'SET THE FIELDS TO REFLECT THE RESULTS OF THE TOKEN'
										Me.txtCCNum.Text = strTranID
										Me.txtExpDate.Text = strExpDate
										Me.txtNameOnCard.Text = strNameOnCard
										Me.txtAuthCode.Text = strAuthCode
										mstrPOSDataCode = strPOSDataCode
										mstrNameOnCard = strNameOnCard

										' The approval is reported with False as the second
										' argument, whereas the authorization flows pass the
										' offline state.
										CCResult("AA:OK!", False)
									Else
										' On each failure in this branch the re-entry flag is
										' cleared so the user can retry, and CCResult is not
										' called.
										MsgBox(m_sMsg_Unknown_Error & Mid(Globals.CC_Interface.CC_RawData, 10), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_Credit_Card_Processing)
										mblnAuthorizing = False
									End If
								Else
									MsgBox(m_sMsg_Unknown_Error & Mid(Globals.CC_Interface.CC_RawData, 10), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_Credit_Card_Processing)
									mblnAuthorizing = False
								End If
								'ITS-P04-240 ------ T-L FAILS TO RESPOND AFTER THE CARD IS APPROVED '
							Else
								'TIM-00511'
								MsgBox(m_sMsg_Timeout_Error, MsgBoxStyle.Information, m_sMsg_Credit_Card_Processing)
								' A False return from ProcessCC is reported as a timeout.
								mblnAuthorizing = False
							End If
						Else
							'DON'T NEED TO TOKENIZE--ALREADY HAVE A TOKEN'
							CCResult("AA:OK!", False)
						End If
					Else
						CCResult("AA:OK!", False)
					End If

				' In tokenize mode, a stored response code of "NR" or "ND" requires a valid manual
				' auth code and makes every later CCResult call pass True as the AVS flag.
				Case CreditCard.CCAuthMode.Tokenize
					'START TIM-00520
					Dim blnTokenized As Boolean = False
					Select Case mstrRespCode
						' The manual code must be six characters after trimming the right side,
						' contain no space and not be one of the listed placeholder values; on
						' failure the flag is reset and the method exits before any request is
						' built.
						Case "NR", "ND"
							'ITS-3338'
							If RTrim(Me.txtAuthCode.Text).Length <> 6 OrElse RTrim(Me.txtAuthCode.Text) = "000000" OrElse LCase(RTrim(Me.txtAuthCode.Text)) = "declin" OrElse LCase(RTrim(Me.txtAuthCode.Text)) = "referr" OrElse InStr(RTrim(Me.txtAuthCode.Text), " ") > 0 Then
								MsgBox(m_sMsg_Must_enter_a_valid_Auth_Code_O, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_Credit_Card_Processing)
								mblnAuthorizing = False
								Me.txtAuthCode.Focus()
								Exit Sub
							End If
							blnAVS = True
					End Select
					' The host is contacted only in form mode NONE with no CCAuth yet; in every
					' other case blnTokenized stays False and the final CCResult reports an
					' approval.
					If Mode = CreditCard.CCFormMode.NONE AndAlso mintCCAuthID = 0 Then
						'PING THE HOST'
						If CreditCard.IsToken(Me.txtCCNum.Text) Then
							'POST INFO TO CCAUTH'
							mintCCAuthID = CreditCard.PostCCAuth(dtmCurrentDateTime, mintCCTypeID,
 Me.txtCCNum.Text, Me.txtExpDate.Text, "", mstrAuxData, CreditCard.CCAuthStatus.Tokenized,
mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID, Me.txtNameOnCard.Text, mblnOverride, "", mintHouseAcctID, mintTicketID, "")
						Else
							' A number that IsToken accepts is only recorded above as a Tokenized
							' CCAuth row. Otherwise this request is built without setting
							' CC_CardNum, and the card box serves only to derive the card type.
							Me.lblStatus.Text = m_sMsg_Sending_Tokenize_Request
							Cursor.Current = Cursors.WaitCursor
							Globals.CC_Interface.CC_Clear()
							If Not mintResSubFolioID = 0 Then
								Globals.CC_Interface.CC_AuthCodeID = CType(mintResSubFolioID, String)
								Globals.CC_Interface.CCD_SpecialProgCode = "1"
							ElseIf Not mintGroupSubFolioID = 0 Then
								Globals.CC_Interface.CC_AuthCodeID = CType(mintGroupSubFolioID, String)
								Globals.CC_Interface.CCD_SpecialProgCode = "2"
							End If
							' Swipe is fixed at "2", so the date below uses the OTA format only
							' when encrypted data exists.
							Globals.CC_Interface.CC_Swipe = "2"
							Globals.CC_Interface.CC_Exp = Me.txtExpDate.Text
							Globals.CC_Interface.CCD_NameOnCard = Me.txtNameOnCard.Text
							Globals.CC_Interface.CCD_CardType = CreditCard.CreditCardType(Me.txtCCNum.Text).ToString
							If CreditCard.CCProcessorType() = CreditCard.CCProcessor.TransactionLink Then
								Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "000000000000")
							Else
								Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.eSequenceType.TransactionLink), "0000")
							End If

							Globals.CC_Interface.CCD_MLTranID = mintCCAuthID.ToString
							Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
							Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
							Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName

							If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon Then 'TIM-00511/TIM-00528'
								Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Business.Utility.ServerTimeStamp)
							Else
								If Globals.CC_Interface.CC_Swipe = "1" OrElse Not mstrEncryptedData = "" Then
									'SWIPING'
									Globals.CC_Interface.CCD_TransDate = Business.VM_Xml.VB2OTADate(Business.Utility.ServerTimeStamp)
								Else
									'MANUAL'
									Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Business.Utility.ServerTimeStamp)
								End If
							End If
							Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
							Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
							Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
							Globals.CC_Interface.CCD_ML_EncryptedData = mstrEncryptedData

							If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_ProcessToken, True, enQuePrio.Normal, 30000) Then
								If Mid(Globals.CC_Interface.CC_RawData, 1, 2) = "AA" Then
									' Unlike the credit branch, the card box here receives the
									' sixteen characters from position 10, while expiry, name and
									' CCAuth ID come from fields 3, 5 and 7 of the backtick list.
									mstrCCNum = Mid(Globals.CC_Interface.CC_RawData, 10, 16)
									Dim arrToken() As String
									Dim strTokenExpDate As String = ""
									Dim strTokenNameOnCard As String = ""
									Dim strTokenAuthCode As String
									arrToken = Mid(Globals.CC_Interface.CC_RawData, 10).Split("`"c)
									strTokenAuthCode = Mid(Globals.CC_Interface.CC_RawData, 4, 6)
									If UBound(arrToken, 1) >= 3 Then strTokenExpDate = arrToken(3)
									If UBound(arrToken, 1) >= 5 Then strTokenNameOnCard = arrToken(5)
									If UBound(arrToken, 1) >= 7 Then mintCCAuthID = CInt("0" & arrToken(7))
									Me.txtCCNum.Text = mstrCCNum
									Me.txtExpDate.Text = strTokenExpDate
									Me.txtNameOnCard.Text = strTokenNameOnCard
									CCResult("AA:OK!", blnAVS)
									' blnTokenized records that CCResult has already been called,
									' so the fallback below does not report a second result.
									blnTokenized = True
								Else
									' A non-approved response passes its first nine characters,
									' the response code and auth portion, to CCResult together
									' with the AVS flag.
									CCResult(Mid(Globals.CC_Interface.CC_RawData, 1, 9), blnAVS)
									blnTokenized = True
								End If
							Else
								CCResult(Mid(Globals.CC_Interface.CC_RawData, 1, 9), blnAVS)
								blnTokenized = True
							End If
						End If
					End If
					' Covers a number that is already a token, any form mode other than NONE and
					' an existing CCAuth; all of them report an approval without contacting the
					' host.
					If blnTokenized = False Then
						CCResult("AA:OK!", blnAVS)
					End If
			End Select

			' The cursor is restored after whichever branch ran.
			Cursor.Current = Cursors.Default
		Else
			' All collected messages appear together in one box, and the re-entry flag is cleared
			' so the form can be corrected and submitted again.
			MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_Credit_Card_Processing)
			mblnAuthorizing = False
		End If
	End Sub

End Class
