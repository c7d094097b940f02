' Handles the Authorize button on the credit card form. It checks the card number, expiry, amount
' and auth code, collecting every failure into one message. When nothing fails, it records the
' authorization rows and fills Globals.CC_Interface for the chosen auth mode: authorization,
' incremental, reversal, credit or forced authorization. Most paths end in ProcessCC; they use
' FakeProcessCC and CCResult instead when the license, a tokenize-only license or the offline
' state rules out a real request. Auth and detail IDs posted here are kept in form fields and
' reused as interface keys further down. Option Compare Text makes the plain string equality tests
' here ignore case.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.CreditCard
Imports BelroVan.Business.Utility
Imports BelroVan.Business.VM_Xml

Partial Public Class frmFroCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the text boxes and many form fields that are set before the click, such as
    ''' mintAuthMode, mintFormMode, mblnOnLine and mdtCCAuth. Later branches rely on the
    ''' mintCCAuthID and mintCCAuthDtlID values that earlier PostCCAuth and PostCCAuthDtl calls
    ''' leave behind.
    ''' </summary>
    Private Sub btnAuthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthorize.Click
        ' Each failed check appends its message and a new line here. An empty string after all
        ' checks is the only signal that the request may go ahead.
        Dim strMessage As String = ""
        ' Transaction type passed to PostCCAuthDtl. Xpert incrementals switch it back to
        ' Authorization, because Xpert posts a fresh authorization.
        Dim intTranTypeID As CCTransReq
        ' Passed to PostCCAuthDtl and CC_Duration. The authorization and incremental paths set it
        ' to 1 for Override, NoTickChg and NoTickCre modes, and otherwise take it from Duration;
        ' reversals pass 0 directly.
        Dim intDuration As Integer = 0
        Dim dtResult As DataTable
        ' Taken once, before validation, so every PostCCAuth call in this click records the same
        ' transaction time.
        Dim dteTransDate As DateTime
        ' Only the ForceAuth path sets this, after a valid auth code is typed for an NR or ND
        ' response. It becomes the second argument of the final CCResult call there.
        Dim blnForceApproval As Boolean = False

        ' Ignores the click while a request is in progress or after the form has been processed.
        ' mblnAuthorizing is set only once every check has passed.
        If mblnAuthorizing Or mblnProcessed Then
            Exit Sub
        End If


        'Get the transaction timestamp
        dteTransDate = AccountingTimeStamp()

        'Do we need sanity checks for manual entry?
        If Not mblnOnLine Then

            ' Offline with LinkPoint or Elavon, the card must already hold a token, because a
            ' tokenize request needs the processor.
            If CCProcessorType() = CCProcessor.LinkPoint Or CCProcessorType() = CCProcessor.Elavon Then
                If Not IsToken(txtCCNum.Text) Then
                    strMessage &= m_sMsg_0x91deb26f_Cannot_tokenize_while_Offline & vbNewLine
                End If
            End If

            ' Reversal and incremental modes need the processor, so offline they are refused
            ' outright; other modes fall through to the auth code checks.
            Select Case mintAuthMode
                Case CCAuthMode.Reversal
                    strMessage &= m_sMsg_0x821378d8_Cannot_Reverse_while_Offline & vbNewLine
                Case CCAuthMode.Incremental
                    strMessage &= m_sMsg_0x4a28b158_Cannot_Increment_while_Offline & vbNewLine
            End Select

            ' Offline charges need a typed auth code. NoCharge forms skip the auth code checks
            ' entirely.
            If mintFormMode <> CCFormMode.NoCharge Then

                'Check Auth Code for all Processors except Paradise
                txtAuthCode.Text = RTrim(LTrim(txtAuthCode.Text))

                Select Case CCProcessorType()

                    Case CCProcessor.Paradise

                        ' Paradise allows codes of one to six characters. Taking Left of the zero
                        ' string at the code's length rejects any all-zero code: "00" is compared
                        ' with "00" and fails, while "0012" is compared with "0000" and passes. An
                        ' empty code equals the empty Left result, so it fails too.
                        If txtAuthCode.Text = Strings.Left("000000", txtAuthCode.Text.Length) _
                        Or LCase(txtAuthCode.Text) = "declin" _
                        Or LCase(txtAuthCode.Text) = "donoth" _
                        Or InStr(txtAuthCode.Text, " ") > 0 _
                        Or txtAuthCode.Text.Length > 6 Then

                            strMessage &= m_sMsg_0x90a28cd4_Valid_Auth_Code_must_be_entered & vbNewLine
                            ' Focus moves on each failure. Later checks also call Focus, so the
                            ' last failing field ends up holding it.
                            txtAuthCode.Focus()

                        End If

                    Case Else

                        ' Every other processor needs exactly six characters with no space, and
                        ' rejects six zeros and the two listed words.
                        If txtAuthCode.Text.Length <> 6 _
                        Or txtAuthCode.Text = "000000" _
                        Or LCase(txtAuthCode.Text) = "declin" _
                        Or LCase(txtAuthCode.Text) = "donoth" _
                        Or InStr(txtAuthCode.Text, " ") > 0 Then

                            strMessage &= m_sMsg_0x90a28cd4_Valid_Auth_Code_must_be_entered & vbNewLine
                            txtAuthCode.Focus()

                        End If

                End Select

            End If

        End If

        ' The card counts as invalid when encrypted data came with it on any processor but
        ' LinkPoint, or when IsValidCard rejects the number for mintCCTypeID.
        If (mstrEncryptedData <> "" AndAlso CCProcessorType() <> CCProcessor.LinkPoint) OrElse Not IsValidCard(txtCCNum.Text, mintCCTypeID) Then
            'Invalid Credit Card Number
            strMessage &= m_sMsg_0x1da91f94_Invalid_Credit_Card_Number & vbNewLine
            txtCCNum.Focus()

        End If

        ' A pay type of CCType.PaymentType skips this check. Any other pay type must equal
        ' mintCCTypeID.
        If mintCCPayTypeID <> CCType.PaymentType AndAlso mintCCPayTypeID <> mintCCTypeID Then
            'Invalid Credit Card Type
            strMessage &= m_sMsg_0x9507742c_Invalid_Credit_Card_Type & vbNewLine
            txtCCNum.Focus()

        End If

        ' Expiry must be exactly four characters, month then two-digit year. Any other length is
        ' rejected without parsing.
        If Len(txtExpDate.Text) = 4 Then

            ' Builds month/1/year text from the two halves and parses it in US order.
            Dim dteExpDate As Date = Globals.VM_Date.ParseUS(Mid(txtExpDate.Text, 1, 2) & "/1/" & Mid(txtExpDate.Text, 3, 2))

            ' The first of the month plus one month, minus one day, is the last day of the expiry
            ' month. A card is therefore accepted through the whole month it expires in.
            dteExpDate = dteExpDate.AddMonths(1)
            dteExpDate = dteExpDate.AddDays(-1)

            ' Only the date part of the accounting time is compared, so the time of day does not
            ' matter.
            If dteExpDate < AccountingTimeStamp.Date Then
                'Invalid Expiration Date
                strMessage &= m_sMsg_0x4a2b8b3e_Invalid_Expiration_Date & vbNewLine
                txtExpDate.Focus()

            End If

        Else

            'Invalid Expiration Date
            strMessage &= m_sMsg_0x4a2b8b3e_Invalid_Expiration_Date & vbNewLine
            txtExpDate.Focus()

        End If

        ' Val reads a leading number and yields 0 for text it cannot read, so "abc" counts as a
        ' zero amount. Zero is allowed only on NoCharge forms and for reversals.
        If Val(txtAmount.Text) = 0 AndAlso
           (mintFormMode <> CCFormMode.NoCharge AndAlso
            mintAuthMode <> CCAuthMode.Reversal) Then
            'Amount cannot be 0.00
            strMessage &= m_sMsg_0x62426c23_Amount_cannot_be_000 & vbNewLine
            txtAmount.Focus()

        End If

        ' On a Credit form, an authorization needs a strictly positive amount. This also rejects
        ' negative entries that got past the zero test above.
        If mintFormMode = CCFormMode.Credit AndAlso
           mintAuthMode = CCAuthMode.Authorization AndAlso
           Val(txtAmount.Text) <= 0 Then
            'Amount must be greater than 0.00
            strMessage &= m_sMsg_0x278c8e34_Amount_must_be_000 & vbNewLine
            txtAmount.Focus()

        End If

        ' A credit by a non-supervisor needs an earlier charge on the same card. The number is
        ' encrypted with Crypto2011 before IsPreviousCharge looks it up.
        If mintAuthMode = CCAuthMode.Credit AndAlso Not Globals.VM_EmpLogIn.Supervisor _
        AndAlso Not IsPreviousCharge(Globals.Crypto2011.EncryptData(txtCCNum.Text)) Then

            strMessage &= m_sMsg_0x7489090e_This_credit_must_be_posted_by_a & vbNewLine
            txtCCNum.Focus()

        End If

        ' For Xpert only, on Override or NoTickChg forms, an incremental is refused once
        ' mintCashTransLogID is non-zero.
        If CCProcessorType() = CCProcessor.Xpert Then
            If mintFormMode = CCFormMode.NoTickChg OrElse
               mintFormMode = CCFormMode.Override Then
                If mintAuthMode = CCAuthMode.Incremental AndAlso
                   mintCashTransLogID <> 0 Then
                    'Cannot Increment a posted charge.  Reverse charge and reassign to Res.
                    strMessage &= m_sMsg_0x6e3d5e9c_Cannot_Increment_a_posted_charg & vbNewLine
                    txtAmount.Focus()

                End If

            End If

        End If

        ' OrElse stops before CDec when either box is not numeric, so bad text adds the message
        ' instead of throwing. Example: an auth amount of 100.00 with an amount of 100.00 fails,
        ' while 150.00 passes.
        If mintAuthMode = CCAuthMode.Incremental AndAlso
           (Not IsNumeric(txtAmount.Text) OrElse Not IsNumeric(txtAuthAmount.Text) OrElse CDec(txtAmount.Text) <= CDec(txtAuthAmount.Text)) Then
            'Inc. amount must be greater than orig. amt
            strMessage &= m_sMsg_0x3cdcef51_Increment_amount_must_be_greate & vbNewLine
            txtAmount.Focus()

        End If

        ' Signature capture runs only after every other check has passed, only when no signature
        ' is held yet, and only for Override and NoTickChg. These tests read Mode, not
        ' mintFormMode.
        If strMessage = "" AndAlso
           mimgSignature Is Nothing AndAlso
           (Mode = CCFormMode.Override OrElse
            Mode = CCFormMode.NoTickChg) Then

            ' OK and any unlisted result let the request go ahead. No and Cancel add a message,
            ' which stops the request below.
            Select Case GetSignature()
                Case DialogResult.OK
                    'Do nothing
                Case DialogResult.No
                    'Guest does not agree with Amount
                    strMessage &= m_sMsg_0xb1697634_Guest_does_not_agree_with_Amoun & vbNewLine
                    txtAmount.Focus()

                Case DialogResult.Cancel
                    'Signature Capture was Canceled
                    strMessage &= m_sMsg_0x2d962324_Signature_Capture_was_Canceled & vbNewLine
                    txtCCNum.Focus()

                Case Else
                    'Do Nothing

            End Select

        End If

        ' From here on the inputs are not checked again, except for the auth code check on the
        ' ForceAuth path.
        If strMessage = "" Then

            ' Set before any database write, so the guard at the top ignores further clicks.
            mblnAuthorizing = True
            Cursor.Current = Cursors.WaitCursor

            'If Exp. is different than in the Auth rec, then update Auth rec.
            If mintCCAuthID <> 0 AndAlso mdtCCAuth.DefaultView.Count > 0 Then

                ' When an auth record is loaded and the typed expiry differs, both the cached row
                ' in mdtCCAuth and the stored record are updated. Later reads of ExpDate then
                ' agree with what is sent.
                If Not RTrim(txtExpDate.Text) = RTrim(mdtCCAuth.DefaultView(0)("ExpDate")) Then

                    mdtCCAuth.DefaultView(0)("ExpDate") = txtExpDate.Text
                    ' Re-reads the record by ID and saves that copy, not the cached view. Nothing
                    ' is written if the lookup returns no rows.
                    dtResult = GetCCAuthByCCAuthID(mintCCAuthID)

                    If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                        dtResult.Rows(0)("ExpDate") = txtExpDate.Text
                        UpdateCCAuth(dtResult)

                    End If

                End If

            End If

            ' Dispatch on the auth mode. NoCharge has no body here, so it reaches neither
            ' ProcessCC nor CCResult.
            Select Case mintAuthMode

                Case CCAuthMode.NoCharge

                Case CCAuthMode.Authorization

                    ' With an auth record loaded and text in track one, a stored record that has
                    ' no track one gets the swiped marker text, never the raw track.
                    If mintCCAuthID <> 0 AndAlso
                    mdtCCAuth.DefaultView.Count > 0 AndAlso
                    RTrim(txtTrackOne.Text) <> "" Then

                        If IsDBNull(mdtCCAuth.DefaultView(0)("TrackOne")) OrElse
                        mdtCCAuth.DefaultView(0)("TrackOne") = "" Then

                            dtResult = GetCCAuthByCCAuthID(mintCCAuthID)

                            If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                                dtResult.Rows(0)("TrackOne") = "** Card Swiped **"
                                UpdateCCAuth(dtResult)

                            End If

                        End If

                    End If

                    ' The status is set to Approved before any request is sent, and PostCCAuth
                    ' below stores it that way.
                    mintCCAuthStatus = CCAuthStatus.Approved

                    ' A new auth record is created only when none is loaded; otherwise the detail
                    ' row is added to the existing ID.
                    If mintCCAuthID = 0 Then

                        Dim CCNumber As String
                        ' LinkPoint and Elavon records always store a token. A typed number that
                        ' IsToken rejects is replaced by the fixed literal, while a token is
                        ' stored as it is. Other processors store the text from the box.
                        If CCProcessorType() = CCProcessor.LinkPoint _
                        OrElse CCProcessorType() = CCProcessor.Elavon Then
                            'Always post a token
                            If Not IsToken(txtCCNum.Text) Then
                                CCNumber = "8020000000000000"

                            Else
                                CCNumber = txtCCNum.Text

                            End If
                        Else
                            CCNumber = txtCCNum.Text

                        End If

                        ' The returned ID becomes mintCCAuthID. It keys the detail row, the
                        ' reservation and guest name lookups, and the Elavon date lookup below.
                        mintCCAuthID = PostCCAuth(dteTransDate,
                               mintCCTypeID,
                               CCNumber,
                               txtExpDate.Text,
                               txtTrackOne.Text,
                               mstrAuxData,
                               CInt(mintCCAuthStatus),
                               mintResSubFolioID,
                               mintGroupSubFolioID,
                               mintCashTransLogID,
                               txtNameOnCard.Text,
                               mblnOverride,
                               "",
                               mintHouseAcctID,
                               mintTicketID,
                               "")

                    End If

                    Cursor.Current = Cursors.WaitCursor
                    lblStatus.Text = "Sending Authorization Request..."
                    intTranTypeID = CCTransReq.Authorization

                    ' Override and both no-ticket modes always send a duration of 1; other modes
                    ' ask Duration for this auth.
                    If Mode = CCFormMode.Override _
                    OrElse Mode = CCFormMode.NoTickChg _
                    OrElse Mode = CCFormMode.NoTickCre Then
                        intDuration = 1

                    Else
                        intDuration = Duration(mintCCAuthID)

                    End If

                    ' The detail row is posted before the request, with the typed amount as both
                    ' amounts. Its ID is what the interface carries as CC_AuthCodeID. The last
                    ' argument is True only when the form is offline.
                    mintCCAuthDtlID = PostCCAuthDtl(mintCCAuthID, intTranTypeID, CDec(txtAmount.Text), CDec(txtAmount.Text), "", "", intDuration, Not mblnOnLine)

                    ' CC_Clear is called before any field of the global interface is set for this
                    ' request.
                    Globals.CC_Interface.CC_Clear()
                    Globals.CC_Interface.CC_Duration = intDuration

                    If CCProcessorType() = CCProcessor.LinkPoint OrElse CCProcessorType() = CCProcessor.Elavon Then
                        ' Both LinkPoint and Elavon read the reservation for this auth. A missing
                        ' or empty result only leaves the room rate or dates unset.
                        Dim drRes As DataTable = GetResByCCAuthID(mintCCAuthID)
                        If CCProcessorType() = CCProcessor.Elavon Then
                            If drRes IsNot Nothing AndAlso drRes.Rows.Count > 0 Then
                                ' Elavon gets the room rate to two decimals and the XML-encoded
                                ' guest name. GetElavonArrDepDur is then given the check-in,
                                ' check-out and duration fields with the CLI_Auth code.
                                Globals.CC_Interface.CCD_RoomRate = Format(GetRoomRate(drRes.Rows(0).Item("ResID")), "0.00")
                            End If
                            Globals.CC_Interface.CCD_GuestName = XmlEncode(GetGuestNameByCCAuthID(CInt(mintCCAuthID)))
                            GetElavonArrDepDur(CInt(mintCCAuthID), Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CLI_Auth, Mode, 0, 0)
                        Else
                            If drRes IsNot Nothing AndAlso drRes.Rows.Count > 0 Then
                                ' LinkPoint gets the arrival and departure dates as yyyyMMdd text
                                ' straight from the reservation row.
                                Globals.CC_Interface.CCD_CheckInDate = Format(drRes.Rows(0).Item("ArrivalDate"), "yyyyMMdd")
                                Globals.CC_Interface.CCD_CheckOutDate = Format(drRes.Rows(0).Item("DepartureDate"), "yyyyMMdd")
                            End If

                        End If

                    End If

                    ' A blank track one or either marker text means there is no raw track to send,
                    ' so the card number and expiry go out. Any other text takes the track branch
                    ' further down.
                    If txtTrackOne.Text = "" _
                    OrElse LCase(Trim(txtTrackOne.Text)) = "** card swiped **" _
                    OrElse LCase(Trim(txtTrackOne.Text)) = "** card inserted **" Then

                        Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
                        Globals.CC_Interface.CC_CardNum(False) = txtCCNum.Text
                        Globals.CC_Interface.CC_Exp = txtExpDate.Text
                        Globals.CC_Interface.CC_Amount = Format(CDec(txtAmount.Text), "0.00")

                        ' The swipe code is "3" for the inserted marker, "2" for the swiped marker
                        ' and "1" for a blank track. Each comparison trims and lower-cases the box
                        ' text first.
                        If LCase(Trim(txtTrackOne.Text)) = "** card inserted **" Then
                            Globals.CC_Interface.CC_Swipe = "3"

                        ElseIf LCase(Trim(txtTrackOne.Text)) = "** card swiped **" Then
                            Globals.CC_Interface.CC_Swipe = "2"

                        Else
                            Globals.CC_Interface.CC_Swipe = "1"

                        End If

                        ' The room number and the invoice number are both looked up from whichever
                        ' of the three folio and log IDs are set.
                        Globals.CC_Interface.CCD_RoomNumber = GetRoomNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)

                        If CCProcessorType() = CCProcessor.Xpert Then
                            'Xpert only allows 20 bytes for invoice number.  
                            'We'll use CCAuthDtlID to be unique.
                            Globals.CC_Interface.CCD_InvoiceNum = mintCCAuthDtlID.ToString

                        Else
                            Globals.CC_Interface.CCD_InvoiceNum = GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)

                        End If

                        ' IsCustomerPresent returning True maps to "0" and False maps to "1". The
                        ' second argument is True only on Credit forms.
                        If IsCustomerPresent(mintCCAuthID, (Mode = CCFormMode.Credit)) Then
                            Globals.CC_Interface.CC_CustPresent = "0"

                        Else
                            Globals.CC_Interface.CC_CustPresent = "1"

                        End If

                        ' On this path Elavon sends entry mode "1"; other processors leave the
                        ' entry mode unset.
                        Globals.CC_Interface.CCD_CardType = CreditCardType(txtCCNum.Text).ToString()
                        If CCProcessorType() = CCProcessor.Elavon Then
                            Globals.CC_Interface.CCD_CardEntryMode = "1"
                        End If
                        ' The special program code is "3" on NoTickCre forms and "2" for a
                        ' no-show; otherwise it is not set.
                        If Mode = CCFormMode.NoTickCre Then
                            Globals.CC_Interface.CCD_SpecialProgCode = "3"
                        ElseIf mblnNoShow Then
                            Globals.CC_Interface.CCD_SpecialProgCode = "2"
                        End If

                        ' One sequence number is taken per request. LinkPoint pads it to twelve
                        ' digits and other processors to at least four: 57 becomes "000000000057"
                        ' or "0057". A five-digit value such as 12345 stays "12345", because the
                        ' format only pads.
                        If CCProcessorType() = CCProcessor.LinkPoint Then
                            Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("000000000000")

                        Else
                            Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("0000")

                        End If

                        Globals.CC_Interface.CCD_ExpDate = txtExpDate.Text
                        Globals.CC_Interface.CCD_NameOnCard = txtNameOnCard.Text
                        ' Reads the padded text back as a number, so "0057" gives 57.
                        Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
                        Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName
                        Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn

                        ' Elavon uses VB2EVDate and the others use VB2OTADate, both on the server
                        ' time. LinkPoint also gets the lane for this workstation name.
                        If CCProcessorType() = CCProcessor.Elavon Then
                            Globals.CC_Interface.CCD_TransDate = VB2EVDate(ServerTimeStamp())

                        ElseIf CCProcessorType() = CCProcessor.LinkPoint Then
                            Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())
                            Globals.CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)

                        Else
                            Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())

                        End If

                        ' A real request needs a CC license, a license that is not tokenize-only,
                        ' and an online form. Otherwise FakeProcessCC runs for the detail row and
                        ' CCResult gets "AA:OK!" with Not mblnOnLine, which is True only when
                        ' offline.
                        If IsCCLicensed() AndAlso
                           Not Globals.LicenseKey.TokenizeOnly AndAlso
                           mblnOnLine Then
                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 30000)

                        Else
                            FakeProcessCC(mintCCAuthDtlID)
                            CCResult("AA:OK!", Not mblnOnLine)
                        End If

                    Else

                        ' Raw track path: the card number and expiry fields are not set. The swipe
                        ' code is always "2" and the track text carries the card data.
                        Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
                        Globals.CC_Interface.CC_Amount = Format(CDec(txtAmount.Text), "0.00")
                        Globals.CC_Interface.CC_Swipe = "2"

                        If CCProcessorType() = CCProcessor.LinkPoint Then
                            Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("000000000000")

                        Else
                            Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("0000")

                        End If

                        Globals.CC_Interface.CCD_RoomNumber = GetRoomNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)

                        ' The track format depends on the processor. Elavon gets track one and
                        ' track two joined by ";", so "A" and "B" give "A;B". Xpert gets only ";"
                        ' and track two, and the rest get only track one.
                        If CCProcessorType() = CCProcessor.Elavon Then
                            Globals.CC_Interface.CCD_InvoiceNum = GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)
                            Globals.CC_Interface.CC_Track1 = txtTrackOne.Text & ";" & txtTrackTwo.Text
                            Globals.CC_Interface.CCD_CardEntryMode = "2"

                        ElseIf CCProcessorType() = CCProcessor.Xpert Then
                            'Xpert only allows 20 bytes for invoice number.  
                            'We'll use CCAuthDtlID to be unique.
                            Globals.CC_Interface.CCD_InvoiceNum = mintCCAuthDtlID.ToString()
                            Globals.CC_Interface.CC_Track1 = ";" & txtTrackTwo.Text

                        Else
                            Globals.CC_Interface.CCD_InvoiceNum = GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)
                            Globals.CC_Interface.CC_Track1 = txtTrackOne.Text

                        End If

                        ' Customer present is always "0" on the track path; IsCustomerPresent is
                        ' not called.
                        Globals.CC_Interface.CC_CustPresent = "0"
                        Globals.CC_Interface.CCD_CardType = CreditCardType(txtCCNum.Text).ToString()
                        If Mode = CCFormMode.NoTickCre Then
                            Globals.CC_Interface.CCD_SpecialProgCode = "3"
                        ElseIf mblnNoShow Then
                            Globals.CC_Interface.CCD_SpecialProgCode = "2"
                        End If

                        Globals.CC_Interface.CCD_ExpDate = txtExpDate.Text
                        Globals.CC_Interface.CCD_NameOnCard = txtNameOnCard.Text
                        Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
                        Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
                        Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName()

                        If CCProcessorType() = CCProcessor.Elavon Then
                            Globals.CC_Interface.CCD_TransDate = VB2EVDate(ServerTimeStamp())

                        ElseIf CCProcessorType() = CCProcessor.LinkPoint Then
                            Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())
                            Globals.CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                            ' Only LinkPoint's track path passes mstrEncryptedData to the
                            ' interface.
                            Globals.CC_Interface.CCD_ML_EncryptedData = mstrEncryptedData

                        Else
                            Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())

                        End If

                        If IsCCLicensed() AndAlso
                           Not Globals.LicenseKey.TokenizeOnly AndAlso
                           mblnOnLine Then
                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 30000)

                        Else
                            FakeProcessCC(mintCCAuthDtlID)
                            CCResult("AA:OK!", Not mblnOnLine)

                        End If

                    End If

                Case CCAuthMode.Incremental

                    ' Incrementals work on the loaded auth. The auth ID comes from the first row
                    ' of the mdtCCAuth view, so that view must hold at least one row.
                    lblStatus.Text = "Sending Incremental Request..."
                    intTranTypeID = CCTransReq.Incremental
                    mintCCAuthID = CInt(mdtCCAuth.DefaultView(0)("CCAuthID"))

                    Select Case Mode
                        Case CCFormMode.Override, CCFormMode.NoTickChg, CCFormMode.NoTickCre
                            intDuration = 1

                        Case Else
                            intDuration = Duration(mintCCAuthID)

                    End Select

                    Globals.CC_Interface.CC_Clear()

                    ' Xpert posts a fresh auth record and an Authorization detail for the full
                    ' amount, then uses that detail ID as the invoice number. Other processors add
                    ' an Incremental detail to the existing auth for the difference only. Example:
                    ' with 100.00 authorized and a new amount of 150.00, Xpert sends 150.00 and
                    ' the others send 50.00.
                    If CCProcessorType() = CCProcessor.Xpert Then
                        'Xpert's amount is always the total amount and cannot be more than transaction.
                        'Xpert generates an invoice number when post charge and requires it for Incrementals.
                        mintCCAuthStatus = CCAuthStatus.Approved
                        intTranTypeID = CCTransReq.Authorization
                        mintCCAuthID = PostCCAuth(dteTransDate,
                                                       mintCCTypeID,
                                                       txtCCNum.Text,
                                                       txtExpDate.Text,
                                                       txtTrackOne.Text,
                                                       "",
                                                       CInt(mintCCAuthStatus),
                                                       mintResSubFolioID,
                                                       mintGroupSubFolioID,
                                                       mintCashTransLogID,
                                                       txtNameOnCard.Text,
                                                       mblnOverride,
                                                       "",
                                                       mintHouseAcctID,
                                                       mintTicketID,
                                                       "")
                        Globals.CC_Interface.CC_Amount = Format(CDec(txtAmount.Text), "0.00")
                        mintCCAuthDtlID = PostCCAuthDtl(mintCCAuthID, intTranTypeID, CDec(txtAmount.Text), CDec(txtAmount.Text), "", "", intDuration, Not mblnOnLine)
                        Globals.CC_Interface.CCD_InvoiceNum = mintCCAuthDtlID.ToString

                    Else
                        ' The difference between the new total and the amount already authorized.
                        ' The validation above guarantees it is positive.
                        Globals.CC_Interface.CC_Amount = Format(CDec(txtAmount.Text) - CDec(txtAuthAmount.Text), "0.00")
                        mintCCAuthDtlID = PostCCAuthDtl(mintCCAuthID, intTranTypeID, CDec(txtAmount.Text) - CDec(txtAuthAmount.Text), CDec(txtAmount.Text) - CDec(txtAuthAmount.Text), "", "", intDuration, Not mblnOnLine)
                        ' Non-Xpert incrementals use the auth ID, not the detail ID, as the
                        ' invoice number.
                        Globals.CC_Interface.CCD_InvoiceNum = mintCCAuthID.ToString

                    End If

                    Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
                    Globals.CC_Interface.CC_CardNum(False) = txtCCNum.Text
                    Globals.CC_Interface.CC_Exp = txtExpDate.Text
                    ' The original auth code, aux data and transaction ID are copied from the
                    ' earlier approval: mstrOrigAuthCode plus the AuxData and TransID columns of
                    ' the loaded row.
                    Globals.CC_Interface.CC_AuthCode = mstrOrigAuthCode
                    Globals.CC_Interface.CC_AuthAux = mdtCCAuth.DefaultView(0)("AuxData")
                    Globals.CC_Interface.CC_Duration = intDuration

                    If IsCustomerPresent(mintCCAuthID, (Mode = CCFormMode.Credit)) Then
                        Globals.CC_Interface.CC_CustPresent = "0"

                    Else
                        Globals.CC_Interface.CC_CustPresent = "1"

                    End If

                    Globals.CC_Interface.Ret_v_TransactionID = mdtCCAuth.DefaultView(0)("TransID")
                    ' This value also decides below whether a LinkPoint incremental is actually
                    ' sent.
                    Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1

                    If CCProcessorType() = CCProcessor.LinkPoint Then
                        Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("000000000000")

                    Else
                        Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("0000")

                    End If

                    Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
                    Globals.CC_Interface.CCD_ExpDate = txtExpDate.Text
                    Globals.CC_Interface.CCD_NameOnCard = txtNameOnCard.Text
                    Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
                    Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName()
                    Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn

                    ' Elavon incrementals also send the room rate, guest name, any stored
                    ' compliance value, entry mode "1" and customer present "1". The dates and
                    ' duration then go to GetElavonArrDepDur with the CLI_Incremental code.
                    If CCProcessorType() = CCProcessor.Elavon Then
                        Globals.CC_Interface.CCD_TransDate = VB2EVDate(ServerTimeStamp())

                        Dim drRes As DataTable = GetResByCCAuthID(mintCCAuthID)
                        If drRes IsNot Nothing AndAlso drRes.Rows.Count > 0 Then
                            Globals.CC_Interface.CCD_RoomRate = Format(GetRoomRate(drRes.Rows(0).Item("ResID")), "0.00")
                        End If
                        Globals.CC_Interface.CCD_GuestName = XmlEncode(GetGuestNameByCCAuthID(CInt(mintCCAuthID)))
                        ' Appending "" lets the test read the cell as text. CCD_Compliance is set
                        ' only when the stored value is non-empty.
                        If (mdtCCAuth.DefaultView(0)("Compliance") & "") <> "" Then Globals.CC_Interface.CCD_Compliance = mdtCCAuth.DefaultView(0)("Compliance")
                        Globals.CC_Interface.CCD_CardEntryMode = "1"
                        Globals.CC_Interface.CCD_CustomerPresent = "1"
                        GetElavonArrDepDur(CInt(mintCCAuthID), Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CLI_Incremental, Mode, 0, 0)

                    ElseIf CCProcessorType() = CCProcessor.LinkPoint Then
                        Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())
                        Globals.CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)

                    Else
                        Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())

                    End If

                    ' On incrementals the COF value is set for every processor, not only Elavon.
                    Globals.CC_Interface.Elavon_COF = GetElavonCOFByCCAuthID(mintCCAuthID)

                    If IsCCLicensed() _
                    AndAlso Not Globals.LicenseKey.TokenizeOnly _
                    AndAlso mblnOnLine Then

                        ' LinkPoint with an empty ML transaction ID is simulated, as an offline
                        ' request would be. Xpert is sent as CLI_Auth because it posted a new
                        ' authorization above; all others go out as CLI_Incremental.
                        If CCProcessorType() = CCProcessor.LinkPoint AndAlso Globals.CC_Interface.CCD_MLTranID = "" Then
                            FakeProcessCC(mintCCAuthDtlID)
                            CCResult("AA:OK!", Not mblnOnLine)

                        ElseIf CCProcessorType() = CCProcessor.Xpert Then
                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 30000)

                        Else
                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Incremental, False, enQuePrio.Normal, 30000)

                        End If

                    Else
                        FakeProcessCC(mintCCAuthDtlID)
                        CCResult("AA:OK!", Not mblnOnLine)
                    End If

                Case CCAuthMode.Reversal
                    'TranTypeID Codes
                    '1 = Authorization
                    '2 = Incremental
                    '3 = Reversal
                    lblStatus.Text = "Sending Reversal Request..."
                    intTranTypeID = CCTransReq.Reversal
                    ' Reversals also take the auth ID from the first row of the loaded view.
                    mintCCAuthID = CInt(mdtCCAuth.DefaultView(0)("CCAuthID"))

                    ' In the reversal detail, the first amount is net authorized minus charged and
                    ' the second is the charged amount, with duration 0. Example: a net of 200.00
                    ' and a charge of 150.00 post 50.00 and 150.00.
                    mintCCAuthDtlID = PostCCAuthDtl(mintCCAuthID, intTranTypeID, mdecNetAuthAmount - mdecChargeAmount, mdecChargeAmount, "", "", 0, Not mblnOnLine)

                    ' LinkPoint reversals never reach the interface. Only the detail row is
                    ' posted, and the request is simulated further down.
                    If CCProcessorType() <> CCProcessor.LinkPoint Then
                        Globals.CC_Interface.CC_Clear()
                        Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
                        Globals.CC_Interface.CC_CardNum(False) = txtCCNum.Text
                        Globals.CC_Interface.CC_Exp = txtExpDate.Text
                        ' CC_NewAmount matches the detail row's second amount. CC_Amount is the
                        ' net authorized total, not the difference posted as the first amount.
                        Globals.CC_Interface.CC_NewAmount = Format(mdecChargeAmount, "0.00")
                        Globals.CC_Interface.CC_AuthAux = mdtCCAuth.DefaultView(0)("AuxData")
                        Globals.CC_Interface.CC_AuthCode = mstrOrigAuthCode
                        Globals.CC_Interface.CC_Amount = Format(mdecNetAuthAmount, "0.00")
                        ' The ACI comes from the loaded row; RevTACode is always "10".
                        Globals.CC_Interface.Ret_v_RetACI = mdtCCAuth.DefaultView(0)("ACI")
                        Globals.CC_Interface.Ret_v_RevTACode = "10"

                        If CCProcessorType() = CCProcessor.LinkPoint Then
                            Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("000000000000")

                        Else
                            Globals.CC_Interface.Ret_v_TransSeqNum = GetNextTransSeqNum(1).ToString("0000")

                        End If

                        'Do we pass Track1 & Track2 and CCNum on Reversal
                        If Not IsDBNull(mdtCCAuth.DefaultView(0)("TrackOne")) AndAlso
                           mdtCCAuth.DefaultView(0)("TrackOne") <> "" Then

                            ' A stored track one sets account data source "H", with an entry mode
                            ' taken from the marker text: "3" for inserted, "2" for swiped, "1"
                            ' for any other track text. With no stored track, the entry mode is
                            ' "1" and the source is "X".
                            Globals.CC_Interface.Ret_v_AcntDataSrc = "H"
                            If LCase(Trim(mdtCCAuth.DefaultView(0)("TrackOne"))) = "** card inserted **" Then
                                Globals.CC_Interface.CCD_CardEntryMode = "3"

                            ElseIf LCase(Trim(mdtCCAuth.DefaultView(0)("TrackOne"))) = "** card swiped **" Then
                                Globals.CC_Interface.CCD_CardEntryMode = "2"

                            Else
                                Globals.CC_Interface.CCD_CardEntryMode = "1"

                            End If

                        Else
                            Globals.CC_Interface.CCD_CardEntryMode = "1"
                            Globals.CC_Interface.Ret_v_AcntDataSrc = "X"

                        End If

                        ' The local date, time, transaction ID and retrieval reference belong to
                        ' the original transaction and are read from the loaded row, not taken
                        ' from the current time.
                        Globals.CC_Interface.Ret_v_LocalTransDate = mdtCCAuth.DefaultView(0)("TransDate")
                        Globals.CC_Interface.Ret_v_LocalTransTime = mdtCCAuth.DefaultView(0)("TransTime")
                        Globals.CC_Interface.Ret_v_TransactionID = mdtCCAuth.DefaultView(0)("TransID")
                        Globals.CC_Interface.Ret_v_RetrievalRefNum = mdtCCAuth.DefaultView(0)("RetrievalRefNum")

                        If IsCustomerPresent(mintCCAuthID, (Mode = CCFormMode.Credit)) Then
                            Globals.CC_Interface.CC_CustPresent = "0"

                        Else
                            Globals.CC_Interface.CC_CustPresent = "1"

                        End If

                        Globals.CC_Interface.CCD_TransID = CInt(Globals.CC_Interface.Ret_v_TransSeqNum)
                        Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1
                        Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName()
                        Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn

                        ' This block runs after the entry mode was chosen above, so Elavon always
                        ' ends up sending "1". Elavon also takes its special program code from
                        ' NightAudit.SpecialProgramCode and an invoice number from the folio IDs.
                        If CCProcessorType() = CCProcessor.Elavon Then
                            Globals.CC_Interface.CCD_TransDate = VB2EVDate(ServerTimeStamp())

                            Dim drRes As DataTable = GetResByCCAuthID(mintCCAuthID)
                            If drRes IsNot Nothing AndAlso drRes.Rows.Count > 0 Then
                                Globals.CC_Interface.CCD_RoomRate = Format(GetRoomRate(drRes.Rows(0).Item("ResID")), "0.00")
                            End If
                            Globals.CC_Interface.CCD_GuestName = XmlEncode(GetGuestNameByCCAuthID(CInt(mintCCAuthID)))
                            If (mdtCCAuth.DefaultView(0)("Compliance") & "") <> "" Then Globals.CC_Interface.CCD_Compliance = mdtCCAuth.DefaultView(0)("Compliance")
                            Globals.CC_Interface.CCD_CardEntryMode = "1"
                            Globals.CC_Interface.CCD_CustomerPresent = "1"
                            Globals.CC_Interface.CCD_SpecialProgCode = NightAudit.SpecialProgramCode(mintCCAuthID)
                            GetElavonArrDepDur(CInt(mintCCAuthID), Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CLI_Reversal, Mode, 0, 0)
                            Globals.CC_Interface.Elavon_COF = GetElavonCOFByCCAuthID(mintCCAuthID)
                            Globals.CC_Interface.CCD_InvoiceNum = GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)

                        ElseIf CCProcessorType() = CCProcessor.LinkPoint Then
                            Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())
                            Globals.CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)

                        Else
                            Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())

                        End If

                        ' Same gate as the other paths: licensed, not tokenize-only, and online.
                        If IsCCLicensed() AndAlso
                           Not Globals.LicenseKey.TokenizeOnly AndAlso
                           mblnOnLine Then
                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Reversal, False, enQuePrio.Normal, 30000)

                        Else
                            FakeProcessCC(mintCCAuthDtlID)
                            CCResult("AA:OK!", Not mblnOnLine)

                        End If

                    Else
                        FakeProcessCC(mintCCAuthDtlID)
                        CCResult("AA:OK!", Not mblnOnLine)

                    End If


                ' Credit mode. The detail ID is reset to 0 because no detail row is posted on this
                ' path.
                Case CCAuthMode.Credit
                    mintCCAuthDtlID = 0
                    Dim blnCreditSent As Boolean = False

                    ' Work happens here only for LinkPoint and Elavon, and only when no auth is
                    ' loaded, the track is blank or a marker, and the number is not yet a token.
                    ' Every other case goes straight to the CCResult call after the block.
                    If CCProcessorType() = CCProcessor.LinkPoint OrElse CCProcessorType() = CCProcessor.Elavon Then
                        'Linkpoint and Elavon tokenize to save card details

                        'mintCCAuthID is 0 when Tokenize card during credit.
                        If mintCCAuthID = 0 Then

                            If txtTrackOne.Text = "" _
                                OrElse LCase(Trim(txtTrackOne.Text)) = "** card swiped **" _
                                OrElse LCase(Trim(txtTrackOne.Text)) = "** card inserted **" Then
                                'CC# not SWIPED and Card Override.  Need to Tokenize for processor.
                                If Not IsToken(txtCCNum.Text) Then
                                    lblStatus.Text = m_sMsg_0x744d1e29_Sending_Tokenize_Request
                                    Cursor.Current = Cursors.WaitCursor

                                    'Have CLI Tokenize the card.
                                    Globals.CC_Interface.CC_Clear()

                                    ' mintResSubFolioID, when set, goes in CC_AuthCodeID with
                                    ' special program code "1"; otherwise mintGroupSubFolioID goes
                                    ' there with "2". With neither set, both stay unset.
                                    If mintResSubFolioID <> 0 Then
                                        Globals.CC_Interface.CC_AuthCodeID = mintResSubFolioID
                                        Globals.CC_Interface.CCD_SpecialProgCode = "1"
                                    ElseIf mintGroupSubFolioID <> 0 Then
                                        Globals.CC_Interface.CC_AuthCodeID = mintGroupSubFolioID
                                        Globals.CC_Interface.CCD_SpecialProgCode = "2"
                                    End If

                                    If txtTrackOne.Text = "" _
                                        OrElse LCase(Trim(txtTrackOne.Text)) = "** card swiped **" _
                                        OrElse LCase(Trim(txtTrackOne.Text)) = "** card inserted **" Then
                                        Globals.CC_Interface.CC_CardNum(False) = txtCCNum.Text
                                        Globals.CC_Interface.CC_Exp = txtExpDate.Text
                                        Globals.CC_Interface.CC_Swipe = "1"
                                    Else
                                        Globals.CC_Interface.CC_Track1 = txtTrackOne.Text
                                        Globals.CC_Interface.CC_Swipe = "2"
                                    End If

                                    ' Here the sequence number goes straight into CCD_TransID
                                    ' without padding, and Ret_v_TransSeqNum is not set.
                                    Globals.CC_Interface.CCD_TransID = GetNextTransSeqNum(1).ToString
                                    Globals.CC_Interface.CCD_NameOnCard = txtNameOnCard.Text
                                    Globals.CC_Interface.CCD_CardType = CreditCardType(txtCCNum.Text).ToString()
                                    ' mintCCAuthID is 0 in this branch, so the ML transaction ID
                                    ' sent is "0".
                                    Globals.CC_Interface.CCD_MLTranID = mintCCAuthID.ToString()
                                    Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName()
                                    Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn

                                    If CCProcessorType() = CCProcessor.Elavon Then
                                        Globals.CC_Interface.CCD_TransDate = VB2EVDate(ServerTimeStamp())

                                    ElseIf CCProcessorType() = CCProcessor.LinkPoint Then
                                        Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())
                                        Globals.CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                                        Globals.CC_Interface.CCD_ML_EncryptedData = mstrEncryptedData

                                    Else
                                        Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())

                                    End If

                                    ' Elavon sends the credit itself instead of a tokenize
                                    ' request. It first posts a Completed auth record, storing the
                                    ' token or the fixed literal exactly as the authorization path
                                    ' does.
                                    If CCProcessorType() = CCProcessor.Elavon Then
                                        If mintCCAuthID = 0 Then
                                            Dim vCCNum As String
                                            If Not IsToken(txtCCNum.Text) Then
                                                vCCNum = "8020000000000000"
                                            Else
                                                vCCNum = txtCCNum.Text
                                            End If
                                            mintCCAuthStatus = CCAuthStatus.Completed
                                            mintCCAuthID = PostCCAuth(dteTransDate,
                                                   mintCCTypeID,
                                                   vCCNum,
                                                   txtExpDate.Text,
                                                   txtTrackOne.Text,
                                                   mstrAuxData,
                                                   CInt(mintCCAuthStatus),
                                                   mintResSubFolioID,
                                                   mintGroupSubFolioID,
                                                   mintCashTransLogID,
                                                   txtNameOnCard.Text,
                                                   mblnOverride,
                                                   "",
                                                   mintHouseAcctID,
                                                   mintTicketID,
                                                   "")
                                        End If

                                        ' The card number and expiry are copied from the interface
                                        ' fields set just above, so they match what this request
                                        ' carries.
                                        Globals.CC_Interface.CCD_CardNumber = Globals.CC_Interface.CC_CardNum(False)
                                        Globals.CC_Interface.CCD_ExpDate = Globals.CC_Interface.CC_Exp
                                        ' Math.Abs makes the sign irrelevant: -25.00 and 25.00
                                        ' both send "25.00", which is also used as the total.
                                        Globals.CC_Interface.CCD_TransAmount = Format(Math.Abs(CDec(txtAmount.Text)), "0.00")
                                        Globals.CC_Interface.CCD_AuthCode = ""
                                        Globals.CC_Interface.CCD_InvoiceNum = GetInvoiceNumByIDs(mintResSubFolioID, mintGroupSubFolioID, mintCashTransLogID)
                                        Globals.CC_Interface.CCD_GuestName = XmlEncode(GetGuestNameByCCAuthID(CInt(mintCCAuthID)))
                                        Globals.CC_Interface.CCD_TotalAmt = Globals.CC_Interface.CCD_TransAmount
                                        Dim drRes As DataTable = GetResByCCAuthID(mintCCAuthID)
                                        If drRes IsNot Nothing AndAlso drRes.Rows.Count > 0 Then
                                            Globals.CC_Interface.CCD_RoomRate = Format(GetRoomRate(drRes.Rows(0).Item("ResID")), "0.00")
                                        End If
                                        Globals.CC_Interface.CCD_NoShow = "0"
                                        GetElavonArrDepDur(mintCCAuthID, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CLI_Offline_Credit, Mode, 0, 0)
                                        ' Two lanes are looked up for the workstation, differing
                                        ' only in the last argument; the client MAC is then found
                                        ' from the first one.
                                        Globals.CC_Interface.CCD_TL_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
                                        Globals.CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                                        Globals.CC_Interface.CCD_ClientMAC = GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
                                        If drRes IsNot Nothing AndAlso drRes.Rows.Count > 0 Then
                                            Globals.CC_Interface.CCD_RoomNumber = Reservation.GetRoomNumByResID(CInt(drRes.Rows(0).Item("ResID")))
                                        End If
                                        ' The entry mode copies the swipe code, which is "1" on
                                        ' this path.
                                        Globals.CC_Interface.CCD_CardEntryMode = Globals.CC_Interface.CC_Swipe
                                        Globals.CC_Interface.CCD_Compliance = ""
                                        If IsCustomerPresent(mintCCAuthID, False) Then
                                            Globals.CC_Interface.CCD_CustomerPresent = "0"
                                        Else
                                            Globals.CC_Interface.CCD_CustomerPresent = "1"
                                        End If
                                        ' Set before ProcessCC, so the final CCResult call below
                                        ' is skipped for this credit whatever ProcessCC returns.
                                        blnCreditSent = True
                                        Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Offline_Credit, False, enQuePrio.Normal, 30000)

                                    Else
                                        ' LinkPoint sends a tokenize request with True as the
                                        ' second argument. On success with a raw reply starting
                                        ' "AA", characters 10 to 25 of the raw data become
                                        ' mstrCCNum.
                                        If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Tokenize, True, enQuePrio.Normal, 30000) Then
                                            If Mid(Globals.CC_Interface.CC_RawData, 1, 2) = "AA" Then

                                                'Get token and CCAuthID from response
                                                mstrCCNum = Mid(Globals.CC_Interface.CC_RawData, 10, 16)

                                                Dim dshDelimiters() As String
                                                Dim strMLTranID2 As String = ""
                                                Dim strRetRefCode As String = ""
                                                ' From character 10 on, the raw data is split on
                                                ' backticks: field 0 is read as an ML transaction ID
                                                ' and field 1 as a reference code. Field 7 becomes
                                                ' the auth ID only when characters 4 to 8 read
                                                ' "TOKEN", both fields are non-empty and at least
                                                ' eight fields exist.
                                                dshDelimiters = Mid(Globals.CC_Interface.CC_RawData, 10).Split("`"c)
                                                If UBound(dshDelimiters) >= 0 Then strMLTranID2 = dshDelimiters(0)
                                                If UBound(dshDelimiters) >= 1 Then strRetRefCode = dshDelimiters(1)
                                                If Mid(Globals.CC_Interface.CC_RawData, 4, 5) = "TOKEN" AndAlso
                                                   strMLTranID2 <> "" AndAlso strRetRefCode <> "" AndAlso
                                                   UBound(dshDelimiters) >= 7 Then
                                                    ' Putting "0" in front makes an empty field 7 give
                                                    ' 0, while "0" plus "123" reads as 123.
                                                    mintCCAuthID = "0" & dshDelimiters(7)
                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        End If

                    End If

                    ' Elavon credits are reported by the request above when one was sent. Every
                    ' other processor, and Elavon when no request was sent, reaches CCResult here
                    ' with "AA:OK!" and False, including when no tokenize request was sent.
                    If CCProcessorType() <> CCProcessor.Elavon OrElse Not blnCreditSent Then
                        CCResult("AA:OK!", False)
                    End If

                Case CCAuthMode.ForceAuth
                    'For Normal and Force Authorizations, we'll force
                    Select Case mstrRespCode
                        Case "NR", "ND"
                            ' Only trailing spaces are trimmed, so a leading space fails the space
                            ' test. The code must be exactly six characters, not six zeros, and
                            ' not either listed word.
                            Dim sAuthCode As String = RTrim(txtAuthCode.Text)

                            'Cannot contain spaces Or Null Values
                            If sAuthCode.Length <> 6 _
                            OrElse sAuthCode = "000000" _
                            OrElse LCase(sAuthCode) = "declin" _
                            OrElse LCase(sAuthCode) = "referr" _
                            OrElse InStr(sAuthCode, " ") > 0 Then

                                ' A rejection shows its own message, clears mblnAuthorizing so the
                                ' button works again, and leaves without posting or sending
                                ' anything.
                                MsgBox(m_sMsg_0xc9c9bceb_Must_enter_a_valid_Auth_Code_O, vbInformation, m_sMsg_0xd4040815_Credit_Card_Processing)
                                mblnAuthorizing = False
                                txtAuthCode.Focus()

                                Exit Sub
                            End If


                            ' A valid code marks the approval as forced; the flag is passed to
                            ' CCResult at the end.
                            blnForceApproval = True

                    End Select

                    ' Only on a NoCharge form with no auth loaded does this path post or tokenize
                    ' a card; otherwise it goes straight to CCResult.
                    If Mode = CCFormMode.NoCharge AndAlso mintCCAuthID = 0 Then

                        ' AndAlso binds tighter than OrElse, so the test reads: neither LinkPoint
                        ' nor Elavon, or the number is already a token. In that case an auth is
                        ' posted with NoCharge status; otherwise the card is tokenized first.
                        If CCProcessorType() <> CCProcessor.LinkPoint AndAlso CCProcessorType() <> CCProcessor.Elavon OrElse IsToken(txtCCNum.Text) Then
                            mintCCAuthID = PostCCAuth(dteTransDate,
                                 mintCCTypeID,
                                 txtCCNum.Text,
                                 txtExpDate.Text,
                                 txtTrackOne.Text,
                                 mstrAuxData,
                                 CInt(CCAuthStatus.NoCharge),
                                 mintResSubFolioID,
                                 mintGroupSubFolioID,
                                 mintCashTransLogID,
                                 txtNameOnCard.Text,
                                 mblnOverride,
                                 "",
                                 mintHouseAcctID,
                                 mintTicketID,
                                 "")
                        Else
                            lblStatus.Text = m_sMsg_0x744d1e29_Sending_Tokenize_Request
                            Cursor.Current = Cursors.WaitCursor

                            'Have CLI Tokenize the card.
                            Globals.CC_Interface.CC_Clear()

                            If mintResSubFolioID <> 0 Then
                                Globals.CC_Interface.CC_AuthCodeID = mintResSubFolioID
                                Globals.CC_Interface.CCD_SpecialProgCode = "1"
                            ElseIf mintGroupSubFolioID <> 0 Then
                                Globals.CC_Interface.CC_AuthCodeID = mintGroupSubFolioID
                                Globals.CC_Interface.CCD_SpecialProgCode = "2"
                            End If

                            ' A blank track or either marker sends the card number. Any other text
                            ' goes out as track one with swipe "2".
                            If txtTrackOne.Text = "" _
                                OrElse LCase(Trim(txtTrackOne.Text)) = "** card swiped **" _
                                OrElse LCase(Trim(txtTrackOne.Text)) = "** card inserted **" Then
                                Globals.CC_Interface.CC_CardNum(False) = txtCCNum.Text
                                Globals.CC_Interface.CC_Exp = txtExpDate.Text
                                Globals.CC_Interface.CC_Swipe = "1"
                            Else
                                Globals.CC_Interface.CC_Track1 = txtTrackOne.Text
                                Globals.CC_Interface.CC_Swipe = "2"
                            End If

                            Globals.CC_Interface.CCD_TransID = GetNextTransSeqNum(1).ToString
                            Globals.CC_Interface.CCD_NameOnCard = txtNameOnCard.Text
                            Globals.CC_Interface.CCD_CardType = CreditCardType(txtCCNum.Text).ToString()
                            Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName()
                            Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn

                            If CCProcessorType() = CCProcessor.Elavon Then
                                Globals.CC_Interface.CCD_TransDate = VB2EVDate(ServerTimeStamp())

                            ElseIf CCProcessorType() = CCProcessor.LinkPoint Then
                                Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())
                                Globals.CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                                Globals.CC_Interface.CCD_ML_EncryptedData = mstrEncryptedData

                            Else
                                Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp())

                            End If

                            ' On success with a raw reply starting "AA", mstrCCNum takes
                            ' characters 10 to 25. No auth record is posted on this path, so
                            ' mintCCAuthID stays 0.
                            If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Tokenize, True, enQuePrio.Normal, 30000) Then
                                If Mid(Globals.CC_Interface.CC_RawData, 1, 2) = "AA" Then
                                    'Get token and CCAuthID from response
                                    mstrCCNum = Mid(Globals.CC_Interface.CC_RawData, 10, 16)
                                End If
                            End If

                        End If

                    End If

                    ' Always reached in ForceAuth mode, with True only when the auth code check
                    ' above passed.
                    CCResult("AA:OK!", blnForceApproval)

            End Select


        Else
            ' All collected messages appear in one box. Nothing has been posted and
            ' mblnAuthorizing is still False, so the user can correct the fields and click again.
            MsgBox(strMessage, MsgBoxStyle.Information, m_sMsg_0xd4040815_Credit_Card_Processing)
        End If

    End Sub


End Class
