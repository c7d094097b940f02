' Handles the result string from the card-processing interface, the form's field events, and
' moving UI updates onto the thread that owns each control. CCResult reads a two-letter response
' code, a colon, then an auth code from position 4, and branches on that code and on the form
' Mode. Approvals are recorded through PostCCAuth/PostCCAuthDtl or status updates, and
' mblnProcessed is set so that later results only refresh the status label. Every UI write inside
' CCResult goes through a SafeSet routine, which re-invokes itself through its matching delegate
' when called off the UI thread. Option Compare Text makes every = and <> string comparison here
' case-insensitive, including the Select Case on response codes.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.CreditCard

Partial Public Class frmFroCC
    Inherits System.Windows.Forms.Form

#Region "Delegate"
    ''' <summary>
    ''' Each delegate matches the signature of the SafeSet routine of the same name, so that routine
    ''' can pass itself to Control.Invoke.
    ''' </summary>
    Delegate Sub SafeSetStatusCallback(ByVal strText As String)
    Delegate Sub SafeSetAuthCodeCallback(ByVal strText As String, ByVal blnAllow As Boolean)
    Delegate Sub SafeSetAuxDataCallback(ByVal strText As String)
    Delegate Sub SafeSetAmountCallback(ByVal strText As String)
    Delegate Sub SafeSetAuthBtnCallback(ByVal strText As String)
#End Region

#Region "Messages"
#End Region

#Region "Private Class Variables"

#End Region

#Region "Controls"
#End Region

#Region "Private Sub Routines"

    ''' <summary>
    ''' Expects a result such as "AA:123456": a two-character response code, a colon at position 3,
    ''' then the auth code. A result without a colon in position 3 is shown as plain status text and
    ''' changes nothing else.
    ''' </summary>
    Private Sub CCResult(ByVal strResult As String, Optional ByVal blnVoiceAuth As Boolean = False)

        ' An identical repeat of the previous result is ignored, so a result reported twice is not
        ' posted twice. An empty string and "AA:OK!" (in any letter case) always get through.
        If strResult = "" OrElse strResult <> mstrPrevCCResult OrElse strResult = "AA:OK!" Then
            Dim dtmCurrent As Date
            Dim intDTLType As Integer
            ' Stored before any parsing, so a result that only reaches the status-only path still
            ' blocks an identical repeat.
            Me.mstrPrevCCResult = strResult
            ' Taken once here and passed to PostCCAuth as the posting time.
            dtmCurrent = BelroVan.Business.Utility.AccountingTimeStamp()

            ' Mid is 1-based, so for "AA:123456" position 3 holds the colon. A string shorter than
            ' 3 characters yields "" and also takes this branch.
            If Mid(strResult, 3, 1) <> ":" Then

                SafeSetStatus(strResult)

            Else
                'If our current transaction was processed
                'AND we still have a valid response code
                If mblnProcessed Then
                    ' Once a charge or auth has been posted, later coded results only update the
                    ' label, so the card is not posted a second time.
                    SafeSetStatus(strResult)

                    Exit Sub
                End If


                'If approved and we have not voice authorized

                mstrRespCode = Microsoft.VisualBasic.Left(strResult, 2)
                ' "AA:123456" gives "123456" and "AA:OK!" gives "OK!". Mid$ returns fewer
                ' characters when the string is short, so "AA:12" gives "12". A result of exactly
                ' "AA:" has length 3 and gives an empty code.
                If Len(strResult) > 3 Then
                    mstrAuthCode = Mid$(strResult, 4, 6)
                Else
                    mstrAuthCode = ""
                End If

                If CCProcessorType() = CCProcessor.MercuryLite Then
                    ' A MercuryLite result may carry a backtick-separated second field.
                    ' "AA:123456`XYZ" splits so that index 1 is "XYZ", which UpdateCCAuthDtl later
                    ' receives. With no backtick, UBound is 0 and the previous mstrMLTranID1 is
                    ' kept.
                    Dim strArr() As String = Split(strResult, "`")
                    If UBound(strArr) >= 1 Then
                        '=== added the array to capture the payment key  ===
                        mstrMLTranID1 = strArr(1)
                    End If
                End If

                Select Case mstrRespCode

                    Case "AA"

                        Select Trim(mstrAuthCode)
                            ' An "OK!" approval that follows an earlier approval updates the
                            ' existing detail row with AA and the code in the box. The id is then
                            ' cleared, so a later approval posts a new row.
                            Case "OK!"
                                If mintCCAuthDtlID <> 0 Then
                                    'If in the saving mode and a charge has been made then
                                    'We do not want to keep the auth / capture information 10/07/2010 


                                    If CCProcessorType() = CCProcessor.MercuryLite AndAlso mstrMLTranID1 <> "" Then
                                        ' The MercuryLite transaction id is passed only when one
                                        ' was captured from the result.
                                        UpdateCCAuthDtl(mintCCAuthDtlID, "AA", txtAuthCode.Text, blnVoiceAuth, 0, mstrMLTranID1, "", "", 0, "", "", "")
                                    Else
                                        UpdateCCAuthDtl(mintCCAuthDtlID, "AA", txtAuthCode.Text, blnVoiceAuth, 0, "", "", "", 0, "", "", "")
                                    End If
                                    mintCCAuthDtlID = 0
                                End If
                                ' mstrOrigAuthCode keeps the first auth code seen. The HE and OE
                                ' reversal branches put it back into the auth box.
                                If mstrOrigAuthCode = "" Then
                                    mstrOrigAuthCode = txtAuthCode.Text
                                End If

                                If Me.Mode = CCFormMode.Save Then
                                    SafeSetStatus(m_sMsg_0xc7536285_Credit_Card_Info_Saved)
                                Else
                                    SafeSetStatus(m_sMsg_0xa67563d0_Authorization_Completed)
                                End If

                                ' After a voice authorization the operator has typed the code, so
                                ' the box is left as entered.
                                If Not blnVoiceAuth Then SafeSetAuthCode(mstrAuthCode, False)
                            Case "TOKEN"
                                SafeSetStatus(m_sMsg_0x0f5249ab_Credit_Card_Info_Tokenized_and_)
                            Case Else
                                ' For any other AA code, the box is filled from
                                ' CC_Interface.Ret_AuthCode, not from the parsed result, and the
                                ' interface's extra data goes to the aux field.
                                SafeSetAuthCode(CC_Interface.Ret_AuthCode, False)

                                If mstrOrigAuthCode = "" Then
                                    mstrOrigAuthCode = txtAuthCode.Text
                                End If

                                mstrAuxData = IIf(CC_Interface.Ret_AuthCodeXTRA = "", "", CC_Interface.Ret_AuthCodeXTRA)
                                SafeSetAuxData(mstrAuxData)


                                SafeSetStatus(m_sMsg_0x5f310954_Authorization_Successful)
                        End Select

                        ' After the auth-code handling, Mode decides whether the approval is
                        ' posted as a charge detail or only attached to an existing authorization.
                        Select Case Mode
                            Case CCFormMode.Charge, CCFormMode.Refund, CCFormMode.Verify, CCFormMode.Capture
                                ' A partial approval replaces the charge amount with the approved
                                ' amount and tells the user. Nothing is posted on this path and
                                ' mblnProcessed stays False, so a later result is still handled.
                                If mstrAuthCode <> "OK!" AndAlso CC_Interface.Ret_v_PartialAuth = True Then
                                    mdecChargeAmount = CC_Interface.Ret_v_PartialAuthAmt
                                    SafeSetAmount(Format(mdecChargeAmount, "0.00"))

                                    SafeSetStatus(m_sMsg_0xf1f33ac5_Partial_Approval_)

                                    Dim strMsg As String
                                    strMsg = m_sMsg_0x53468365_We_were_only_able_to_obtain_a_p & " " & Format(mdecChargeAmount, "0.00") & " !" & vbCrLf & vbCrLf
                                    strMsg &= m_sMsg_0x2b9b2c40_If_you_would_like_to_use_this_a
                                    MsgBox(strMsg)

                                Else

                                    '=========================================
                                    '=== if txtamt is > zero they should  ====
                                    '=== be charging else they where       ===
                                    '=== all right they where charging    ===
                                    '=========================================

                                    'NOTE:  the command ABS(txtAmt) kills the negative number see you can get our numbers back you do allow negative numbers so 
                                    '*****  take this comment into consideration for the Merc direct settings.
                                    If CDec(txtAmount.Text) > 0 Then
                                        ' Detail type 5 is used for a positive amount and 6 for
                                        ' zero or negative. For example, "-25.00" gives type 6,
                                        ' and both posted amounts become Abs = 25.00. CDec throws
                                        ' if the box is not numeric.
                                        intDTLType = 5
                                    Else
                                        intDTLType = 6
                                    End If
                                    ' A header authorization row is created only when none exists
                                    ' yet, with status 3 set just before the call. Each approval
                                    ' then adds one detail row under that header.
                                    If mintCCAuthID = 0 Then

                                        'CCAUTHSTATUSID = APPROVED
                                        mintCCAuthStatus = 3
                                        mintCCAuthID = PostCCAuth(dtmCurrent, _
                                                mintCCTypeID, txtCCNum.Text, txtExpDate.Text, txtTrackOne.Text, _
                                                mstrAuxData, mintCCAuthStatus, mintResSubFolioID, mintGroupSubFolioID, _
                                                mintCashTransLogID, txtNameOnCard.Text, mblnOverride, "", mintHouseAcctID, _
                                                mintTicketID, "")

                                    End If
                                    ' The final argument marks the detail as offline when the
                                    ' interface is not online.
                                    mintCCAuthDtlID = PostCCAuthDtl(mintCCAuthID, intDTLType, Math.Abs(CDec(txtAmount.Text)), Math.Abs(CDec(txtAmount.Text)), "AA", txtAuthCode.Text, 0, Not mblnOnLine)
                                    If CDec(txtAmount.Text) > 0 Then
                                        SafeSetStatus(m_sMsg_0x3b5666c9_Card_has_been_charged)
                                    Else
                                        SafeSetStatus(m_sMsg_0x100979e3_Card_has_been_credited)
                                    End If
                                    'do not allow multiple charges from the card just because the payment history got added and posted
                                    mblnProcessed = True
                                End If
                            ' In auth-only modes no detail is posted. An existing header moves
                            ' from Pending to status 1 (except in Save mode) and is linked to the
                            ' reservation subfolio (type 1) or, if there is none, the group
                            ' subfolio (type 2).
                            Case CCFormMode.Save, CCFormMode.Authorize, CCFormMode.CCAuth

                                If mintCCAuthID <> 0 Then
                                    If Mode <> CCFormMode.Save Then
                                        'update our card status to the appropriate result
                                        mdtCCAuth = GetCCAuthByCCAuthID(mintCCAuthID)

                                        Dim drwAuths As DataRowCollection = mdtCCAuth.Rows
                                        If drwAuths.Count > 0 Then
                                            ' Only a Pending row is changed, so a row whose status
                                            ' has already moved on keeps it.
                                            If CType(drwAuths(0)("CCAuthStatusID"), Integer) = CInt(CCAuthStatus.Pending) Then
                                                UpdateCCAuthStatus(mintCCAuthID, 1, 0, mblnOverride)
                                            End If
                                        End If
                                        drwAuths = Nothing
                                    End If
                                    If mintResSubFolioID <> 0 Then
                                        'update the subfolio's CCAuthID so there lastest charge references the proper info
                                        UpdateCurrentCCAuth(mintResSubFolioID, 1, mintCCAuthID)
                                    ElseIf mintGroupSubFolioID <> 0 Then
                                        UpdateCurrentCCAuth(mintGroupSubFolioID, 2, mintCCAuthID)
                                    End If
                                    ' A partial approval here replaces the amount and shows a
                                    ' shorter message than the charge modes, without the second
                                    ' paragraph.
                                    If mstrAuthCode <> "OK!" AndAlso CC_Interface.Ret_v_PartialAuth = True Then
                                        mdecChargeAmount = CC_Interface.Ret_v_PartialAuthAmt
                                        SafeSetAmount(Format(mdecChargeAmount, "0.00"))
                                        SafeSetStatus(m_sMsg_0xf1f33ac5_Partial_Approval_)
                                        MsgBox(m_sMsg_0x53468365_We_were_only_able_to_obtain_a_p & " " & Format(mdecChargeAmount, "0.00") & " !")
                                    End If
                                End If

                                ' Set even when mintCCAuthID is 0, so in these modes any later
                                ' coded result only updates the status.
                                mblnProcessed = True
                        End Select

                    ' Declined: the form switches to voice-auth mode and unlocks the auth box
                    ' (blnAllow True clears it and gives it focus) for a code obtained by phone.
                    Case "ND"
                        mstrAuxData = IIf(CC_Interface.Ret_AuthCodeXTRA = "", "", CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        mblnAuthorizing = False
                        SafeSetStatus(m_sMsg_0x35af8323_Declined & vbCrLf & m_sMsg_0x65da4424_Input_Voice_Authorization)
                        AuthMode = CCAuthMode.VoiceAuth
                        SafeSetAuthCode("", True)

                    ' Referred is handled the same way as declined; only the status text differs.
                    Case "NR"
                        mstrAuxData = IIf(CC_Interface.Ret_AuthCodeXTRA = "", "", CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        mblnAuthorizing = False
                        SafeSetStatus(m_sMsg_0x34730535_Card_Referred & vbCrLf & m_sMsg_0x65da4424_Input_Voice_Authorization)
                        AuthMode = CCAuthMode.VoiceAuth
                        SafeSetAuthCode("", True)

                    Case "HE"
                        SafeSetAuthCode(CC_Interface.Ret_AuthCode, False)
                        mstrAuxData = IIf(CC_Interface.Ret_AuthCodeXTRA = "", "", CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        ' A host error during a reversal on MercuryDirect, or on Mercury with a
                        ' MasterCard, is reported as a completed reversal. In charge-type modes
                        ' the original auth code is restored and the form returns to voice-auth
                        ' mode.
                        If mintAuthMode = CCAuthMode.Reversal AndAlso _
                                (CCProcessorType() = CCProcessor.MercuryDirect OrElse _
                                 (CCProcessorType() = CCProcessor.Mercury AndAlso mintCCTypeID = CCType.MasterCard)) Then
                            SafeSetStatus(m_sMsg_0xa028277b_Authorization_Reversed)
                            Select Case Mode
                                Case CCFormMode.Charge, CCFormMode.Refund, CCFormMode.Verify, CCFormMode.Capture
                                    mblnAuthorizing = False
                                    SafeSetAuthCode(mstrOrigAuthCode, False)
                                    AuthMode = CCAuthMode.VoiceAuth
                            End Select
                        Else
                            ' Otherwise the text from position 4 on is appended, so "HE:Timeout"
                            ' shows the host-error message followed by ": Timeout".
                            SafeSetStatus(m_sMsg_0x4642506a_Host_Error & ": " & Mid(strResult, 4))
                        End If

                    ' Unlike HE, the status always shows the interface's own text after the colon.
                    ' The reversal condition here only restores the auth code and the mode.
                    Case "OE"
                        SafeSetAuthCode(CC_Interface.Ret_AuthCode, False)
                        mstrAuxData = IIf(CC_Interface.Ret_AuthCodeXTRA = "", "", CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        SafeSetStatus(Mid(strResult, 4))
                        If mintAuthMode = CCAuthMode.Reversal AndAlso _
                                (CCProcessorType() = CCProcessor.MercuryDirect OrElse _
                                 (CCProcessorType() = CCProcessor.Mercury AndAlso mintCCTypeID = CCType.MasterCard)) Then
                            Select Case Mode
                                Case CCFormMode.Charge, CCFormMode.Refund, CCFormMode.Verify, CCFormMode.Capture
                                    mblnAuthorizing = False
                                    SafeSetAuthCode(mstrOrigAuthCode, False)
                                    AuthMode = CCAuthMode.VoiceAuth
                            End Select
                        End If

                    ' Any other response code shows the interface's auth code and extra data and
                    ' reports the text after the colon as unknown.
                    Case Else
                        SafeSetAuthCode(CC_Interface.Ret_AuthCode, False)
                        If mstrOrigAuthCode = "" Then
                            mstrOrigAuthCode = txtAuthCode.Text
                        End If
                        mstrAuxData = IIf(CC_Interface.Ret_AuthCodeXTRA = "", "", CC_Interface.Ret_AuthCodeXTRA)
                        SafeSetAuxData(mstrAuxData)
                        SafeSetStatus(m_sMsg_0x538d881e_Unknown & ": " & Mid(strResult, 4))

                End Select

                ' Reached for every coded result except the early exit taken once a transaction is
                ' processed.
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

#End Region

#Region "Field Events"

    ''' <summary>
    ''' Switches the masked box between the Amex mask and the other mask as the leading characters
    ''' change. A leading "A" (either case), "34" or "37" selects Amex. A dash at position mdashChar
    ''' in the current mask is read as the Amex mask being active.
    ''' </summary>
    Private Sub txtCCNum_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCCNum.TextChanged
        Dim strNewVal As String = ""
        With txtCCNum
            If Microsoft.VisualBasic.Left(.Text, 1).ToUpper = "A" OrElse _
                    Microsoft.VisualBasic.Left(.Text, 2) = "34" OrElse _
                    Microsoft.VisualBasic.Left(.Text, 2) = "37" Then
                If Mid$(.Mask, mdashChar, 1) <> "-" Then
                    strNewVal = .Text

                    .Mask = mstrCCMask_Amex
                End If
            ElseIf Mid$(.Mask, mdashChar, 1) = "-" Then
                strNewVal = .Text

                .Mask = mstrCCMask_NAmx
            End If
            ' strNewVal is set only when the mask changed, so ordinary typing skips this. The
            ' saved text is re-entered by replacing the whole selection under the new mask, then
            ' the caret is moved to the end.
            If strNewVal <> "" Then
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                .SelectedText = strNewVal
                .SelectionStart = .Text.Length + 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the card-info search for the reservation subfolio if there is one, otherwise the group
    ''' subfolio, otherwise the cash transaction log as a customer search.
    ''' </summary>
    Private Sub cmdCCInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCCInfo.Click
        Dim frm As frmGenSearch
        Select Case True
            Case mintResSubFolioID <> 0
                frm = New frmGenSearch(mintResSubFolioID, SearchType.Reservation)
            Case mintGroupSubFolioID <> 0
                frm = New frmGenSearch(mintGroupSubFolioID, SearchType.Group)
            Case Else
                frm = New frmGenSearch(mintCashTransLogID, SearchType.Customer)
        End Select

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Mode = frmGenSearch.SearchMode.CCInfo
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' mblnOverride is later passed to PostCCAuth and UpdateCCAuthStatus.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModify.Click
        '*************** Modify Charge Amount ****************
        txtAmount.ReadOnly = False
        mblnOverride = True
        txtAmount.Focus()
    End Sub

    ''' <summary>
    ''' Acts only when no auth code is present. It switches to Authorize mode, re-applies the charge
    ''' amount and, when the interface is offline, unlocks the auth box for manual entry.
    ''' </summary>
    Private Sub btnAuthMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAuthMode.Click
        If txtAuthCode.Text = "" Then
            Me.Mode = CCFormMode.Authorize

            Me.AuthMode = CCAuthMode.BelroVan
            Me.ChargeAmount = mdecChargeAmount

            If Not mblnOnLine Then
                lblStatus.Text = m_sMsg_0xb26a89fc_Interface_OffLine & vbCrLf & m_sMsg_0x5da4a268_Input_Voice_Authorization_
                txtAuthCode.ReadOnly = False
                txtAuthCode.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' True only when both the first and last names appear anywhere in the name on card, ignoring
    ''' case. For example, "Jane" and "Doe" match "JANE Q DOE". An empty name part matches any
    ''' non-empty name on card, because InStr finds an empty string at position 1.
    ''' </summary>
    Private Function IsValidCCName(ByVal sFirstName As String, _
                                   ByVal sLastName As String, _
                                   ByVal sNameOnCard As String) As Boolean


        Dim blnRet As Boolean
        blnRet = False

        If InStr(sNameOnCard, sLastName, vbTextCompare) > 0 AndAlso _
            InStr(sNameOnCard, sFirstName, vbTextCompare) > 0 Then
            blnRet = True
        End If

        Return blnRet
    End Function

    ''' <summary>
    ''' Shows the signature dialog and keeps the new capture id and image on OK, clearing both
    ''' otherwise. The result starts as Yes, and that is what the caller gets if anything throws
    ''' before the dialog result is read.
    ''' </summary>
    Private Function GetSignature() As DialogResult
        Dim frm As frmSigCapture
        Dim dlgResult As DialogResult = Windows.Forms.DialogResult.Yes


        Try

            frm = New frmSigCapture("")
            ' In CCAuth mode, or when the amount is blank or not numeric, the dialog is given 0.
            If Me.Mode <> CCFormMode.CCAuth AndAlso txtAmount.Text <> "" AndAlso IsNumeric(txtAmount.Text) Then
                frm.ChargeAmount = txtAmount.Text
            Else
                frm.ChargeAmount = 0
            End If

            ' An existing capture id comes from the first row of mdtCCAuth's default view when
            ' that row has one; otherwise the form's own id is used.
            If Not mdtCCAuth Is Nothing _
                    AndAlso (mdtCCAuth.DefaultView.Count > 0) _
                    AndAlso Not IsDBNull(mdtCCAuth.DefaultView(0)("CCSigCaptureID")) Then
                frm.CCSigCaptureID = CType(mdtCCAuth.DefaultView(0)("CCSigCaptureID"), Integer)
            Else
                frm.CCSigCaptureID = Me.mintCCSigCaptureID
            End If

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                mintCCSigCaptureID = frm.CCSigCaptureID
                mimgSignature = frm.SigImage
            Else
                mintCCSigCaptureID = 0
                mimgSignature = Nothing

            End If
            dlgResult = frm.DialogResult
            frm.Dispose()
        Catch ex As Exception
            'We are most likely here because the user did use a device.  As of now we will just let them keep moving

        Finally
            frm = Nothing
        End Try

        Return dlgResult
    End Function

#End Region

    ''' <summary>
    ''' Clicking the box while it holds text clears the form through btnClear_Click.
    ''' </summary>
    Private Sub txtBCCNum_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txtBCCNum.Click
        If Trim(txtBCCNum.Text) <> "" Then
            btnClear_Click(sender, e)
        End If
    End Sub

#Region "'Threadsafe Subroutines'"

    ''' <summary>
    ''' Called off the UI thread, InvokeRequired is True, and the routine re-enters itself through
    ''' Invoke, which waits until the UI thread has run it. On the UI thread the label is set
    ''' directly.
    ''' </summary>
    Private Sub SafeSetStatus(ByVal strText As String)
        Try

            If Me.lblStatus.InvokeRequired Then
                Dim d As New SafeSetStatusCallback(AddressOf SafeSetStatus)
                Me.lblStatus.Invoke(d, New Object() {strText})
            Else
                lblStatus.Text = strText
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' When blnAllow is True, strText is ignored: the box is unlocked, emptied and focused for
    ''' manual entry.
    ''' </summary>
    Private Sub SafeSetAuthCode(ByVal strText As String, ByVal blnAllow As Boolean)
        Try

            If Me.txtAuthCode.InvokeRequired Then
                Dim d As New SafeSetAuthCodeCallback(AddressOf SafeSetAuthCode)
                Me.txtAuthCode.Invoke(d, New Object() {strText, blnAllow})
            Else
                If blnAllow = True Then
                    txtAuthCode.ReadOnly = False
                    txtAuthCode.Text = ""
                    txtAuthCode.Focus()
                Else
                    txtAuthCode.Text = strText
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Invoke pattern as SafeSetStatus, for the aux data box.
    ''' </summary>
    Private Sub SafeSetAuxData(ByVal strText As String)
        Try

            If Me.txtAuxData.InvokeRequired Then
                Dim d As New SafeSetAuxDataCallback(AddressOf SafeSetAuxData)
                Me.txtAuxData.Invoke(d, New Object() {strText})
            Else
                txtAuxData.Text = strText
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Invoke pattern, for the amount box. CCResult passes amounts already formatted
    ''' as "0.00".
    ''' </summary>
    Private Sub SafeSetAmount(ByVal strText As String)
        Try

            If Me.txtAmount.InvokeRequired Then
                Dim d As New SafeSetAmountCallback(AddressOf SafeSetAmount)
                Me.txtAmount.Invoke(d, New Object() {strText})
            Else
                txtAmount.Text = strText
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The refreshes and DoEvents paint the new caption at once and process queued window messages
    ''' before returning, so the caption shows even while the UI thread stays busy afterwards.
    ''' </summary>
    Private Sub SafeSetAuthBtn(ByVal strText As String)
        Try

            If Me.btnAuthorize.InvokeRequired Then
                Dim d As New SafeSetAuthBtnCallback(AddressOf SafeSetAuthBtn)
                Me.btnAuthorize.Invoke(d, New Object() {strText})
            Else
                Me.btnAuthorize.Text = strText
                Me.btnAuthorize.Refresh()
                Me.Refresh()
                Application.DoEvents()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
