Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports ChilkatDotNet4
Imports System.Net
Imports Autofac
Imports BelroVan.Business
Imports BelroVan.Business.CreditCard
Imports System.IO.Ports

Partial Public Class frmFroCC_EMV
    Inherits System.Windows.Forms.Form

#Region "Credit Card Result Function"

    Private Sub CCResult(ByVal strResult As String, Optional ByVal blnVoiceAuth As Boolean = False)
        Try
            ' Empty strings are ignored. A string equal to the previous response is dropped as a
            ' repeat, except "AA:OK!", which is handled every time it arrives.
            If strResult <> "" AndAlso (strResult <> mstrPrevCCResult OrElse strResult = "AA:OK!") Then
                'track this message
                mstrPrevCCResult = strResult

                Dim intResult As Integer
                Dim dtmTimeStamp As DateTime
                Dim strSplit(), strExpDate As String
                Dim strTerNo As String = ""

                'get current timestamp
                dtmTimeStamp = Utility.AccountingTimeStamp()

                ' A response is parsed only when the character right after the response code is a
                ' colon. Anything else is shown as status text and nothing is recorded. With a
                ' code length of 2, "AA:OK!" qualifies because its third character is ':'.
                If Mid(strResult, m_intRespCodeLen + 1, 1) <> ":" Then
                    SafeSetStatus(strResult)
                    Exit Sub
                Else
                    'if status has already been processed - 
                    '   then don't accept anymore responses
                    If mblnProcessed = True Then
                        SafeSetStatus(strResult)
                        Exit Sub
                    End If
                End If

                'parse response code, status message, appended auth code
                mstrRespCode = Strings.Left(strResult, m_intRespCodeLen)
                ' The auth code starts after the response code and status segment. If those
                ' lengths were 2 and 1, it would start at position 4 and take m_intAuthCodeLen
                ' characters. Strings no longer than both segments give an empty auth code.
                If Len(strResult) > (m_intRespCodeLen + m_intStatusCodeLen) Then
                    mstrAuthCode = Mid(strResult, m_intRespCodeLen + m_intStatusCodeLen + 1, m_intAuthCodeLen)
                Else
                    mstrAuthCode = ""
                End If

                ' Fields are separated by backticks. Each index is checked with UBound before use,
                ' so a short response leaves the earlier value of that field unchanged.
                strSplit = Split(strResult, "`")
                ' Characters 10 to 25 of the first field become the card number, but only when the
                ' field has at least 23 characters. Mid returns fewer characters when the field is
                ' shorter than 25.
                If strSplit(0).Length >= 23 Then
                    strTerNo = Mid$(strSplit(0), 10, 16)
                End If

                'process auths from Multi-Link if applicable
                Select Case Business.CreditCard.CCProcessorType
                    Case CreditCard.CCProcessor.MultiLink
                        ' These fields are read only for MultiLink: 1 transaction id, 4 track
                        ' data, 5 name on card, 7 auth id, 8 POS data code.
                        If UBound(strSplit) >= 1 Then
                            mstrMLTranID1 = strSplit(1)
                        End If
                        If UBound(strSplit) >= 4 Then
                            mstrTrackData = strSplit(4)
                        End If
                        If UBound(strSplit) >= 5 Then
                            mstrNameOnCard = strSplit(5)
                            SafeSetNameOnCard(mstrNameOnCard)
                        End If
                        If UBound(strSplit) >= 7 Then
                            ' A blank or non-numeric value leaves the current auth id in place.
                            If Not strSplit(7) = "" AndAlso IsNumeric(strSplit(7)) Then
                                mintCCAuthID = CInt(strSplit(7))
                            End If
                        End If
                        If UBound(strSplit) >= 8 Then
                            mstrPOSDataCode = strSplit(8)
                        End If
                End Select

                If UBound(strSplit) >= 3 Then
                    strExpDate = strSplit(3)
                End If
                If Not strTerNo = "" Then
                    ' Values from the response only fill empty boxes, so a card number or expiry
                    ' already entered is kept.
                    If txtCCNum.Text = "" Then
                        SafeSetCCNum(strTerNo)
                    End If
                End If
                'only set exp date if it hasn't been set already from track data
                If Not strExpDate = "" Then
                    If txtExpDate.Text = "" Then
                        SafeSetExpDate(strExpDate)
                    End If
                End If

                Select Case mstrRespCode
                    Case "AA"
                        Select Case Trim(mstrAuthCode)
                            Case "OK!"
                                ' Comparing an Integer with Nothing compares it with 0, so a zero
                                ' id means no detail row is waiting. The id is reset to 0
                                ' afterwards so the same detail row is not updated twice.
                                If Not mintCCAuthDtlID = Nothing Then
                                    ' This overload also stores the transaction id, name, track
                                    ' data and POS data code. It is used only when a MultiLink
                                    ' transaction id arrived.
                                    If Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.MultiLink AndAlso Not mstrMLTranID1 = "" Then
                                        UpdateCCAuthDtl(mintCCAuthDtlID, "AA", txtAuthCode.Text, blnVoiceAuth, 0D, mstrMLTranID1, , , , mstrNameOnCard, mstrTrackData, mstrPOSDataCode)
                                    Else
                                        UpdateCCAuthDtl(mintCCAuthDtlID, "AA", txtAuthCode.Text, blnVoiceAuth)
                                    End If
                                    mintCCAuthDtlID = Nothing
                                End If

                                ' Keeps the first auth code seen. The voice-auth branches of HE
                                ' and OE put this value back into the auth code box.
                                If mstrOrigAuthCode = "" Then
                                    mstrOrigAuthCode = txtAuthCode.Text
                                End If

                                If Mode = CCFormMode.StoreCard Then
                                    SafeSetStatus(m_sMsg_Credit_Card_Info_Saved)
                                Else
                                    SafeSetStatus(m_sMsg_Authorization_Completed)
                                End If
                                ' For a voice approval, the code the clerk typed stays in the box.
                                If blnVoiceAuth = False Then
                                    SafeSetAuthCode(mstrAuthCode, False)
                                End If
                            Case "TOKEN"
                                'Credit Card information has been tokenized and stored
                                SafeSetStatus(m_sMsg_Credit_Card_Info_Tokenized_and_)
                            Case Else
                                ' Any other status under AA counts as an approval. The auth code
                                ' shown comes from the interface, not from the parsed string.
                                SafeSetAuthCode(Globals.CC_Interface.Ret_AuthCode, False)
                                If mstrOrigAuthCode = "" Then
                                    mstrOrigAuthCode = txtAuthCode.Text
                                End If
                                mstrAuxData = IIf(Globals.CC_Interface.Ret_AuthCodeXTRA = "", "", Globals.CC_Interface.Ret_AuthCodeXTRA)
                                SafeSetAuxData(mstrAuxData)
                                SafeSetStatus(m_sMsg_Authorization_Successful)
                        End Select
                        Select Case Mode
                            ' In folio and adjustment modes, a partial approval lowers the charge
                            ' amount to the approved amount. Otherwise the auth and detail rows
                            ' are posted here.
                            Case CCFormMode.FolioAuth, CCFormMode.FolioCharge, CCFormMode.AdjustmentAuth, CCFormMode.AdjustmentCharge
                                If mstrAuthCode = "OK!" Then
                                    'track the auth for the charge
                                Else
                                    If Globals.CC_Interface.Ret_v_PartialAuth = True Then
                                        'do not process entire amount on credit card
                                        mdecChargeAmount = Globals.CC_Interface.Ret_v_PartialAuthAmt
                                        SafeSetAmount(Format(mdecChargeAmount, "0.00"))
                                        SafeSetStatus(m_sMsg_Partial_Approval_)
                                        MsgBox(m_sMsg_We_were_only_able_to_obtain_a_p & " " & Format(mdecChargeAmount, "0.00") & " !" & vbNewLine & vbNewLine &
                                               m_sMsg_If_you_would_like_to_use_this_a, MsgBoxStyle.OkOnly)

                                        'over-ride this setting since this credit card
                                        '   now has a recorded partial payment auth
                                        Business.Globals.CC_Interface.Ret_v_PartialAuth = False
                                    Else
                                        ' AMEX, VISA, MASTERCARD and RIU use bplus_credit or
                                        ' bplus_charge depending on the pay type. Other card types
                                        ' use Sale for a positive amount and Ret for zero or
                                        ' negative.
                                        If IsValidCard(txtCCNum.Text, mintCCTypeID) Then
                                            Select Case mintCCTypeID
                                                Case CCType.AMEX, CCType.VISA, CCType.MASTERCARD, CCType.RIU
                                                    If mintCCPayTypeID = CCPayType.Credit Then intResult = CCTranType.bplus_credit Else intResult = CCTranType.bplus_charge
                                                Case Else
                                                    If CDec(txtAmount.Text) > 0 Then intResult = CCTranType.Sale Else intResult = CCTranType.Ret
                                            End Select

                                            ' An auth header is posted only when none exists yet.
                                            ' A second detail for the same card reuses the
                                            ' existing header id.
                                            If mintCCAuthID = Nothing Then
                                                'save cc auth
                                                mintCCAuthStatus = CCAuthStatus.Approved
                                                mintCCAuthID = PostCCAuth(dtmTimeStamp, mintCCTypeID, txtCCNum.Text, txtExpDate.Text, ,
                                                    mstrAuxData, mintCCAuthStatus, mintResSubFolioID, mintGroupSubFolioID,
                                                    mintCashTransLogID, txtNameOnCard.Text, mblnOverride, , mintHouseAcctID, mintTicketID, mstrPOSDataCode)
                                            End If

                                            'save cc auth dtl
                                            mintCCAuthDtlID = PostCCAuthDtl(mintCCAuthID, intResult, Math.Abs(CDec(txtAmount.Text)), Math.Abs(CDec(txtAmount.Text)),
                                                                "AA", txtAuthCode.Text, , Not mblnOnLine)
                                            'expected result: 
                                            '   Auth amt = Auth cap amt
                                            '   Auth cap gratuity = 0

                                            If CDec(txtAmount.Text) > 0 Then
                                                ' The detail stores unsigned amounts. The sign of
                                                ' the amount only picks the transaction type and
                                                ' this message.
                                                SafeSetStatus(m_sMsg_Card_has_been_charged)
                                            Else
                                                SafeSetStatus(m_sMsg_Card_has_been_credited)
                                            End If

                                            ' Set only after the detail row is posted. An invalid
                                            ' card number leaves it False, so a later response can
                                            ' still be processed.
                                            mblnProcessed = True
                                        Else
                                            'wrong card number
                                            SafeSetStatus(m_sMsg_Invalid_Credit_Card_Number)
                                        End If
                                    End If
                                End If
                            Case Else
                                ' With no auth id there is nothing to update, yet the form is
                                ' still marked processed below.
                                If mintCCAuthID = Nothing Then
                                Else
                                    ' Store-card mode skips the status check. Otherwise a
                                    ' voice-pending auth is promoted to approved once the approval
                                    ' arrives.
                                    If Mode <> CCFormMode.StoreCard Then
                                        mdtCCAuth = GetCCAuthByCCAuthID(mintCCAuthID)
                                        'make sure cc auth status is approved
                                        With mdtCCAuth.Rows
                                            If .Count > 0 AndAlso CInt(.Item(0)("CCAuthStatusID")) = CCAuthStatus.VoicePending Then
                                                UpdateCCAuthStatus(mintCCAuthID, CCAuthStatus.Approved, , mblnOverride)
                                            End If
                                        End With
                                    End If

                                    'update cc auth and folio
                                    If mintResSubFolioID Then
                                        ' An Integer used as a condition is True when nonzero. The
                                        ' reservation sub-folio takes precedence over the group
                                        ' sub-folio, and with neither set no folio is updated.
                                        UpdateCurrentCCAuth(mintResSubFolioID, CreditCard.CreditCardNoteType.ResSubFolio, mintCCAuthID)
                                    Else
                                        If mintGroupSubFolioID Then
                                            UpdateCurrentCCAuth(mintGroupSubFolioID, CreditCard.CreditCardNoteType.GroupSubFolio, mintCCAuthID)
                                        End If
                                    End If

                                    If mstrAuthCode = "OK!" Then
                                        'no problem
                                    Else
                                        If Globals.CC_Interface.Ret_v_PartialAuth = True Then
                                            'do not process entire amount on credit card
                                            mdecChargeAmount = Globals.CC_Interface.Ret_v_PartialAuthAmt
                                            SafeSetAmount(Format(mdecChargeAmount, "0.00"))
                                            SafeSetStatus(m_sMsg_Partial_Approval_)
                                            MsgBox(m_sMsg_We_were_only_able_to_obtain_a_p & " " & Format(mdecChargeAmount, "0.00") & " !",
                                            MsgBoxStyle.OkOnly)

                                            'over-ride this setting since this credit card
                                            '   now has a recorded partial payment auth
                                            Globals.CC_Interface.Ret_v_PartialAuth = False
                                        End If
                                    End If


                                End If

                                ' Set for every AA response in these modes, including when there
                                ' is no auth id.
                                mblnProcessed = True
                        End Select
                    Case "ND"
                        mstrAuxData = IIf(Globals.CC_Interface.Ret_AuthCodeXTRA = "", "", Globals.CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        ' Voice authorization is offered only when a card number is present, the
                        ' expiry has exactly 4 characters and the card number is valid. Otherwise
                        ' only the decline is shown.
                        If Not txtCCNum.Text.Length = 0 AndAlso txtExpDate.Text.Length = 4 AndAlso
                            IsValidCard(txtCCNum.Text, mintCCTypeID) Then
                            mblnAuthorizing = False
                            SafeSetStatus(m_sMsg_Declined & vbNewLine & m_sMsg_Input_Voice_Authorization)
                            AuthMode = CCAuthMode.VoiceAuth
                            ' Passing True clears, unlocks and focuses the auth code box. The text
                            ' argument is not used on this path.
                            SafeSetAuthCode("", True)
                        Else
                            SafeSetStatus(m_sMsg_Declined & vbNewLine)
                        End If
                    Case "NR"
                        mstrAuxData = IIf(Globals.CC_Interface.Ret_AuthCodeXTRA = "", "", Globals.CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        If Not txtCCNum.Text.Length = 0 AndAlso txtExpDate.Text.Length = 4 AndAlso
                            IsValidCard(txtCCNum.Text, mintCCTypeID) Then
                            mblnAuthorizing = False
                            SafeSetStatus(m_sMsg_Card_Referred & vbNewLine & m_sMsg_Input_Voice_Authorization)
                            AuthMode = CCAuthMode.VoiceAuth
                            SafeSetAuthCode("", True)
                        Else
                            SafeSetStatus(m_sMsg_Declined & vbNewLine)
                        End If
                    Case "HE"
                        SafeSetAuthCode(Globals.CC_Interface.Ret_AuthCode, False)
                        mstrAuxData = IIf(Globals.CC_Interface.Ret_AuthCodeXTRA = "", "", Globals.CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        ' In voice mode with Cybersource, or with WorldPayUS and an AMEX card, the
                        ' error is shown as a reversal. In folio and deposit modes the original
                        ' auth code is restored and voice mode is kept.
                        If mintAuthMode = CCAuthMode.VoiceAuth Then
                            If (Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Cybersource) OrElse
                                (Business.CreditCard.CCProcessorType = CCProcessor.WorldPayUS AndAlso mintCCTypeID = CCType.AMEX) Then
                                'reversing a voice authorization in Cybersource, reversal unnecessary
                                SafeSetStatus(m_sMsg_Authorization_Reversed)

                                Select Case Mode
                                    Case CCFormMode.FolioAuth, CCFormMode.FolioCharge, CCFormMode.SecurityDeposit, CCFormMode.Deposit
                                        mblnAuthorizing = False
                                        SafeSetAuthCode(mstrOrigAuthCode, False)
                                        AuthMode = CCAuthMode.VoiceAuth
                                    Case Else

                                End Select
                            Else
                                SafeSetStatus(m_sMsg_Host_Error & ": " & Mid(Globals.CC_Interface.CC_RawData, m_intRespCodeLen + m_intStatusCodeLen + 1))
                            End If
                        Else
                            SafeSetStatus(m_sMsg_Host_Error & ": " & Mid(Globals.CC_Interface.CC_RawData, m_intRespCodeLen + m_intStatusCodeLen + 1))
                        End If
                    Case "OE"
                        SafeSetAuthCode(Globals.CC_Interface.Ret_AuthCode, False)
                        mstrAuxData = IIf(Globals.CC_Interface.Ret_AuthCodeXTRA = "", "", Globals.CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        If Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.MultiLink Then
                            ' MultiLink shows the first 9 characters of the raw data. Other
                            ' processors show the text after the response code and status segment.
                            SafeSetStatus(Mid(Globals.CC_Interface.CC_RawData, 1, 9))
                        Else
                            SafeSetStatus(Mid(Globals.CC_Interface.CC_RawData, m_intRespCodeLen + m_intStatusCodeLen + 1))
                        End If
                        If mintAuthMode = CCAuthMode.VoiceAuth AndAlso
                            ((Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Cybersource) OrElse
                            (Business.CreditCard.CCProcessorType = CCProcessor.WorldPayUS AndAlso mintCCTypeID = CCType.AMEX)) Then
                            'reversing a voice authorization in Cybersource, reversal unnecessary

                            Select Case Mode
                                Case CCFormMode.FolioAuth, CCFormMode.FolioCharge, CCFormMode.SecurityDeposit, CCFormMode.Deposit
                                    mblnAuthorizing = False
                                    SafeSetAuthCode(mstrOrigAuthCode, False)
                                    AuthMode = CCAuthMode.VoiceAuth
                                Case Else

                            End Select

                        End If
                    Case Else

                        SafeSetAuthCode(Globals.CC_Interface.Ret_AuthCode, False)

                        ' Unrecognized codes still record the first auth code and the auxiliary
                        ' data.
                        If mstrOrigAuthCode = "" Then
                            mstrOrigAuthCode = txtAuthCode.Text
                        End If
                        mstrAuxData = IIf(Globals.CC_Interface.Ret_AuthCodeXTRA = "", "", Globals.CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        SafeSetStatus(m_sMsg_Unknown & ": " & Mid(Globals.CC_Interface.CC_RawData, m_intRespCodeLen + m_intStatusCodeLen + 1))
                End Select
                Cursor.Current = Cursors.Default
            End If
        Catch excp As Exception
            'just need to make sure the cursor is set back to default
            Cursor.Current = Cursors.Default
            Throw excp
        End Try
    End Sub


#End Region


#Region "Credit Card Info Events"

    ''' <summary>
    ''' Switches between the AMEX and non-AMEX masks as the entry changes. This only happens when
    ''' the non-AMEX mask starts with "A". The current mask is recognized by whether the character
    ''' at mdashChar is a dash.
    ''' </summary>
    Private Sub txtCCNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCCNum.TextChanged
        Dim strText As String = ""

        If Strings.Left(mstrCCMask_NAmx, 1).ToUpper = "A" Then
            With txtCCNum
                If Strings.Left(.Text, 1).ToUpper = "A" Then
                    If Mid(.Mask, mdashChar, 1) <> "-" Then
                        strText = .Text
                        .Mask = mstrCCMask_Amex
                    End If
                Else
                    If Mid(.Mask, mdashChar, 1) = "-" Then
                        strText = .Text
                        .Mask = mstrCCMask_NAmx
                    End If
                End If

                ' A mask change can alter the text, so the saved text is put back by replacing the
                ' whole selection. The caret is then moved to the end.
                If Not strText = "" Then
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    .SelectedText = strText
                    .SelectionStart = .Text.Length + 1
                End If
            End With
        End If
    End Sub

    Private Sub cmdCCInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCCInfo.Click
        Dim frmSearch As frmGenSearch
        Dim blnFolio As Boolean = True

        ' Select Case True style: the first matching case wins. The reservation sub-folio comes
        ' first, then the group sub-folio, then the POS cash transaction.
        Select Case blnFolio
            Case (mintResSubFolioID <> 0)
                frmSearch = New frmGenSearch(mintResSubFolioID, CreditCard.CreditCardNoteType.ResSubFolio)
            Case (mintGroupSubFolioID <> 0)
                frmSearch = New frmGenSearch(mintGroupSubFolioID, CreditCard.CreditCardNoteType.GroupSubFolio)
            Case Else 'POS sale
                frmSearch = New frmGenSearch(mintCashTransLogID, CreditCard.CreditCardNoteType.POS)
        End Select

        frmSearch.StartPosition = FormStartPosition.CenterScreen

        frmSearch.Mode = frmGenSearch.SearchMode.CCInfo
        frmSearch.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmSearch.Dispose()
    End Sub

#End Region

#Region "Form Mode Button Events"

    ''' <summary>
    ''' Unlocks the amount for editing and sets mblnOverride. That flag is passed on when the auth
    ''' is posted and when its status is updated.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        'Allow over-ride of non-sufficient funds
        txtAmount.ReadOnly = False
        mblnOverride = True
        txtAmount.Focus()
    End Sub

    Private Sub btnAuthMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthMode.Click
        ' Acts only while no auth code has been entered. When offline, the auth code box is
        ' unlocked for manual entry. When online, only the modes and amount are set here.
        If txtAuthCode.Text = "" Then
            Mode = CCFormMode.VoiceAuth
            AuthMode = CCAuthMode.VoiceAuth
            ChargeAmount = mdecChargeAmount
            If mblnOnLine = False Then
                lblStatus.Text = m_sMsg_Interface_OffLine & vbNewLine &
                m_sMsg_Input_Voice_Authorization_
                txtAuthCode.ReadOnly = False
                txtAuthCode.Focus()
            End If
        End If

    End Sub


#End Region

#Region "Name Check"
    ''' <summary>
    ''' Both names must appear anywhere in the name on card, ignoring case. Order is not checked and
    ''' partial words match. An empty first or last name always matches, because InStr returns 1 for
    ''' an empty search string.
    ''' </summary>
    Private Function IsValidCCName(ByVal sFirstName As String, ByVal sLastName As String, ByVal sNameOnCard As String) As Boolean
        'check to see if first and last name is part of the name on card

        IsValidCCName = False

        If InStr(sNameOnCard, sLastName, CompareMethod.Text) > 0 AndAlso
                      InStr(sNameOnCard, sFirstName, CompareMethod.Text) > 0 Then
            IsValidCCName = True
        End If

    End Function
#End Region


#Region "Signature Capture"

    Private Function GetSignature() As DialogResult
        ' Yes is the result if an exception occurs before the dialog result is read.
        GetSignature = Windows.Forms.DialogResult.Yes

        Dim dlgSigCapture As frmSigCapture

        Try
            dlgSigCapture = New frmSigCapture(cboLane.Text)
            ' The signature pad shows zero in auth-only mode or when the amount is blank or not
            ' numeric.
            If Not Mode = CCFormMode.FolioAuthOnly AndAlso
                    Not txtAmount.Text = "" AndAlso IsNumeric(txtAmount.Text) Then
                dlgSigCapture.ChargeAmount = CDec(txtAmount.Text)
            Else
                dlgSigCapture.ChargeAmount = 0D
            End If
            'set signature ID
            If Not mdtCCAuth Is Nothing AndAlso
                mdtCCAuth.DefaultView.Count > 0 AndAlso
                Not IsDBNull(mdtCCAuth.DefaultView(0)("CCSigCaptureID")) Then
                ' A signature id saved on the loaded auth row takes precedence over the form's own
                ' id.
                dlgSigCapture.CCSigCaptureID = CInt(mdtCCAuth.DefaultView(0)("CCSigCaptureID"))
            Else
                dlgSigCapture.CCSigCaptureID = mintCCSigCaptureID
            End If
            'reset signature id
            Dim dlgRes As DialogResult = dlgSigCapture.ShowDialog()
            ' Any result other than OK drops the id and image, so a cancelled capture leaves no
            ' earlier signature behind.
            If dlgRes = Windows.Forms.DialogResult.OK Then
                mintCCSigCaptureID = dlgSigCapture.CCSigCaptureID
                mimgSignature = dlgSigCapture.SigImage
            Else
                mintCCSigCaptureID = 0
                mimgSignature = Nothing
            End If
            GetSignature = dlgSigCapture.DialogResult
            dlgSigCapture.Dispose()
        Catch ex As Exception

        Finally
            dlgSigCapture = Nothing
        End Try

    End Function
#End Region


#Region "Thread Safe Form and Component Modifications - Delegates"

#Region "Status Label Safe Set Delegate"
    'Thread safe delegate for setting status label text
    Delegate Sub SafeSetStatusCallback(ByVal strText As String)
    'define thread-safe function to be called
    Private Sub SafeSetStatus(ByVal strText As String)
        ' Invoke runs this same method synchronously on the UI thread, so callers on any thread
        ' can use it. The other setters below follow the same pattern.
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.lblStatus.InvokeRequired Then
                'create SafeSetStatusCallback
                Dim d As New SafeSetStatusCallback(AddressOf SafeSetStatus)
                'call SafeSetStatus through SafeSetStatusCallback and Invoke since it 
                'is being called from a thread other than main
                Me.lblStatus.Invoke(d, New Object() {strText})
            Else
                'call this function with its guts in it
                Me.lblStatus.Text = strText
                ' Refresh repaints at once, so the text shows even while the UI thread is still
                ' busy in the calling handler.
                Me.Refresh()
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region


#Region "Authorization Code Textbox Set Delegate"
    'Thread safe delegate for setting authorization code text
    Delegate Sub SafeSetAuthCodeCallback(ByVal strText As String, ByVal blnAllow As Boolean)
    'define thread-safe function to be called
    Private Sub SafeSetAuthCode(ByVal strText As String, ByVal blnAllow As Boolean)
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.txtAuthCode.InvokeRequired Then
                'create SafeSetAuthCodeCallback
                Dim d As New SafeSetAuthCodeCallback(AddressOf SafeSetAuthCode)
                'call SafeSetAuthCode through SafeSetAuthCodeCallback and Invoke since it 
                'is being called from a thread other than main
                Me.txtAuthCode.Invoke(d, New Object() {strText, blnAllow})
            Else
                'call this function with its guts in it
                If blnAllow Then
                    Me.txtAuthCode.ReadOnly = False
                    Me.txtAuthCode.Text = ""
                    Me.txtAuthCode.Focus()
                    Me.Refresh()
                Else
                    Me.txtAuthCode.Text = strText
                    Me.Refresh()
                End If
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region


#Region "Auxiliary Code Text Box Set Delegate"
    'Thread safe delegate for setting aux data
    Delegate Sub SafeSetAuxDataCallback(ByVal strText As String)
    'define thread-safe function to be called
    Private Sub SafeSetAuxData(ByVal strText As String)
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.txtAuxData.InvokeRequired Then
                'create SafeSetAuxDataCallback
                Dim d As New SafeSetAuxDataCallback(AddressOf SafeSetAuxData)
                'call SafeSetAuxData through SafeSetAuxDataCallback and Invoke since it 
                'is being called from a thread other than main
                Me.txtAuxData.Invoke(d, New Object() {strText})
            Else
                'call this function with its guts in it
                Me.txtAuxData.Text = strText
                Me.Refresh()
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region

#Region "Card Holder Name Text Box Set Delegate"
    'Thread safe delegate for setting name on card
    Delegate Sub SafeSetNameOnCardCallBack(ByVal strText As String)
    Private Sub SafeSetNameOnCard(ByVal strText As String)
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.txtAuxData.InvokeRequired Then
                'create SafeSetNameOnCardCallBack
                Dim d As New SafeSetNameOnCardCallBack(AddressOf SafeSetNameOnCard)
                'call SafeSetNameOnCard through SafeSetNameOnCardCallBack and Invoke since it 
                'is being called from a thread other than main
                Me.txtNameOnCard.Invoke(d, New Object() {strText})
            Else
                'call this function with its guts in it
                Me.txtNameOnCard.Text = strText
                Me.Refresh()
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region

#Region "Amount Text Box Set Delegate"
    'Thread safe delegate for setting amount
    Delegate Sub SafeSetAmountCallback(ByVal strText As String)
    'define thread-safe function to be called
    Private Sub SafeSetAmount(ByVal strText As String)
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.txtAmount.InvokeRequired Then
                'create SafeSetAmountCallback
                Dim d As New SafeSetAmountCallback(AddressOf SafeSetAmount)
                'call SafeSetAmount through SafeSetAmountCallback and Invoke since it 
                'is being called from a thread other than main
                Me.txtAmount.Invoke(d, New Object() {strText})
            Else
                'call this function with its guts in it
                Me.txtAmount.Text = strText
                Me.Refresh()
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region

#Region "Authorization Button Set Delegate"
    'Thread safe delegate for setting authorization button text
    Delegate Sub SafeSetAuthBtnCallback(ByVal strText As String)
    'define thread-safe function to be called
    Private Sub SafeSetAuthBtn(ByVal strText As String)
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.btnAuthorize.InvokeRequired Then
                'create SafeSetAuthBtnCallback
                Dim d As New SafeSetAuthBtnCallback(AddressOf SafeSetAuthBtn)
                'call SafeSetAuthBtn through SafeSetAuthBtnCallback and Invoke since it 
                'is being called from a thread other than main
                Me.btnAuthorize.Invoke(d, New Object() {strText})
            Else
                'call this function with its guts in it
                Me.btnAuthorize.Text = strText
                ' Repaints the button first, then the form.
                Me.btnAuthorize.Refresh()
                Me.Refresh()
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region

#Region "Credit Card Number Textbox Set Delegate"
    'Thread safe delegate for setting credit card number text
    Delegate Sub SafeSetCCNumCallback(ByVal strText As String)
    'define thread-safe function to be called
    Private Sub SafeSetCCNum(ByVal strText As String)
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.txtCCNum.InvokeRequired Then
                'create SafeSetCCNumCallback
                Dim d As New SafeSetCCNumCallback(AddressOf SafeSetCCNum)
                'call SafeSetCCNum through SafeSetCCNumCallback and Invoke since it 
                'is being called from a thread other than main
                Me.txtCCNum.Invoke(d, New Object() {strText})
            Else
                'call this function with its guts in it
                Me.txtCCNum.Text = strText
                Me.Refresh()
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region

#Region "Expiration Date Textbox Set Delegate"
    'Thread safe delegate for setting expiration date text
    Delegate Sub SafeSetExpDateCallback(ByVal strText As String)
    'define thread-safe function to be called
    Private Sub SafeSetExpDate(ByVal strText As String)
        Try
            'determine if function is being called from a thread other than the main thread
            If Me.txtExpDate.InvokeRequired Then
                'create SafeSetExpDateCallback
                Dim d As New SafeSetExpDateCallback(AddressOf SafeSetExpDate)
                'call SafeSetExpDate through SafeSetExpDateCallback and Invoke since it 
                'is being called from a thread other than main
                Me.txtExpDate.Invoke(d, New Object() {strText})
            Else
                'call this function with its guts in it
                Me.txtExpDate.Text = strText
                Me.Refresh()
            End If
        Catch ex As Exception
            'General exception
            Throw ex
        End Try
        Exit Sub
    End Sub
#End Region

#End Region

    Private Sub cboLane_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLane.SelectionChangeCommitted
        ' A zero selection is ignored. Only a lane different from the current one is stored, keyed
        ' by this machine's name.
        If cboLane.SelectedValue <> 0 AndAlso cboLane.SelectedValue <> mintLaneID Then

            mintLaneID = cboLane.SelectedValue
            CreditCard.SetCCLaneForWorkStation(Environment.MachineName, mintLaneID)

        End If
    End Sub

End Class
