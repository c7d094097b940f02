' Reverses every pending credit card authorization in bulk, opens the system monitor log, runs a
' two-stage verification before saving new merchant and terminal identifiers, and masks card
' numbers. For each pending authorization, the reversal nets the approved detail rows into an
' outstanding amount and posts a reversal detail record. It then loads the shared CC_Interface
' with card, terminal and processor-specific fields, sends it through ProcessCC, and marks the
' authorization voided only when the raw response begins with "AA". Option Compare Text makes
' every string comparison below case-insensitive, including the msProcessor names and the "AA"
' response checks.
Option Compare Text

Imports BelroVan.Business.CreditCard.CCAuthStatus
Imports BelroVan.Business.CreditCard.CCEntryMode
Imports BelroVan.Business.CreditCard.CCFormMode
Imports BelroVan.Business.CreditCard.CCComp
Imports BelroVan.Business
Imports BelroVan.Business.CreditCard.CCType
Imports BelroVan.Business.CreditCard.CCProcessor
Imports BelroVan.Business.CreditCard.CCTransReq
Imports BelroVan.Business.CreditCard.CCNull
Imports BelroVan.Business.CreditCard.CCUnit
Imports BelroVan.Business.CreditCard.CCTransYN
Imports VMGlobals = BelroVan.Business.Globals

Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

#Region "Declerations Inserted by Converter"
#End Region
#Region "Declerations Inserted by Converter"
#End Region

    ''' <summary>
    ''' Runs only after the user confirms. Errors on one card are caught inside the loop so the
    ''' remaining cards are still attempted, while errors outside the loop end the whole run.
    ''' </summary>
    Private Sub btnReleasePendingAuths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleasePendingAuths.Click
        ' Once the user answers Yes to the ignore prompt, later per-card failures are swallowed
        ' without a message and the loop carries on.
        Dim boolIgnoreFurtherErrors = False
        Try
            ' DefaultButton2 makes No the default, so pressing Enter or answering anything but Yes
            ' leaves before any state changes.
            If MsgBox(m_sMsg_72_Are_you_sure_you_wish_to_reverse_all_pe, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, m_sMsg_24_Reverse_All_Credit_Cards) <> MsgBoxResult.Yes Then Exit Sub
            lblPacket.Text = m_sMsg_22_Initializing_Interface & " ..."
            Cursor.Current = Cursors.WaitCursor
            ' Repaints so the status label and wait cursor show before the blocking work starts.
            Refresh()
            If IsCCLicensed() = True AndAlso VMGlobals.LicenseKey.TokenizeOnly = False AndAlso IsCCActive() = True Then
                lblPacket.Text = m_sMsg_33_Retrieving_Pending_Authorizations & " ..."
                Dim dt1 As DataTable = GetPendingAuths()
                ' With nothing pending, the user is told and the sub exits, and the Finally block
                ' still restores the cursor.
                If dt1.Rows.Count = 0 Then
                    MsgBox(m_sMsg_46_No_pending_Authorizations_need_to_be_re)
                    Exit Sub
                End If
                For Each dataRow1 As DataRow In dt1.Rows
                    ' The card number is decrypted here only to show a masked form in the progress
                    ' label, and it is decrypted again inside the Try for the actual request.
                    lblPacket.Text = m_sMsg_31_Reversing_Pending_Authorization & " " & GetCCMask(Crypto2011.DecryptData(CStr(dataRow1("CCNum"))), 4, "X", True, 4) & " ... "
                    Try
                        Dim sCreditCardNumber As String = Crypto2011.DecryptData(CStr(dataRow1("CCNum")))
                        Dim intCCType As Integer
                        ' Cards that fail validation are skipped silently, so they get no reversal
                        ' and no status change.
                        If IsValidCard(sCreditCardNumber, intCCType) Then
                            Dim curAmt As Decimal = 0
                            Dim iCCAuthID As Integer = CInt(dataRow1("CCAuthID"))
                            ' Null folio and cash log IDs become 0, and these IDs are only read
                            ' later by the Vital invoice lookup.
                            Dim lngSubFolio As Integer = If(IsDBNull(dataRow1("ResSubFolioID")), 0, CInt(dataRow1("ResSubFolioID")))
                            Dim lngGrpSubFolio As Integer = If(IsDBNull(dataRow1("GroupSubFolioID")), 0, CInt(dataRow1("GroupSubFolioID")))
                            Dim lngCashTransLogID As Integer = If(IsDBNull(dataRow1("CashTransLogID")), 0, CInt(dataRow1("CashTransLogID")))
                            ' This is a form-level field, so it is reset per card to keep one
                            ' card's MLTranID from being sent with the next.
                            mstrMLTranID1 = ""
                            Dim dt2 As DataTable = GetCCAuthDtl(iCCAuthID)
                            Dim lAuthAmount1 = CDec(dt2.Rows(0)("AuthAmount"))
                            Dim strInvoice As String
                            Dim txNum As String
                            For Each dataRow2 As DataRow In dt2.Rows
                                ' Only approved ("AA") online detail rows count toward the amount,
                                ' and offline or declined rows are ignored.
                                If CStr(dataRow2("ResponseCode")) = "AA" AndAlso CBool(dataRow2("Offline")) = False Then
                                    ' Nets the authorization: Sale and Hold add, Void and
                                    ' Settlement subtract. For example, a Sale of 100, a Hold of
                                    ' 25 and a Void of 30 give a reversal amount of 95.
                                    Select Case CType(dataRow2("CCTransReqID"), CCTransReq)
                                        Case Sale
                                            ' If there are several Sale rows, the invoice and
                                            ' transaction number come from the last one read.
                                            strInvoice = CStr(dataRow2("CCAuthDtlID"))
                                            If IsDBNull(dataRow2("TxnNumber")) = False Then
                                                txNum = CStr(dataRow2("TxnNumber"))
                                            End If
                                            curAmt += CDec(dataRow2("AuthAmount"))
                                            ' AndAlso binds tighter than OrElse, so this skips to
                                            ' the next detail row when the processor is none of
                                            ' the four listed, or when MLTranID is null or empty.
                                            ' The amount was already added above, so only the
                                            ' MLTranID capture is skipped.
                                            If CCProcessorType() <> MerchantLink AndAlso CCProcessorType() <> Vital AndAlso CCProcessorType() <> eVoucher AndAlso CCProcessorType() <> [Global] OrElse IsDBNull(dataRow2("MLTranID")) = True OrElse CStr(dataRow2("MLTranID")) = "" Then Continue For
                                            mstrMLTranID1 = CStr(dataRow2("MLTranID"))
                                        Case Hold
                                            curAmt += CDec(dataRow2("AuthAmount"))
                                        Case CCTransReq.Void, Settlement : curAmt -= CDec(dataRow2("AuthAmount"))
                                    End Select
                                End If
                            Next
                            ' A net amount of zero or less means nothing to reverse, and the
                            ' authorization status is left as it is.
                            If curAmt > 0 Then
                                Dim intTransReqID As Integer = 3
                                ' The new detail row's ID becomes CC_AuthCodeID so the processor
                                ' response is tied to this reversal record.
                                Dim iCCAuthDtlID = PostCCAuthDtl(iCCAuthID, intTransReqID, curAmt, 0, "", "", 0, True)
                                If CCProcessorType() <> OracleSim Then
                                    ' Clearing first stops fields from the previous card from
                                    ' leaking into this request.
                                    CC_Interface.CC_Clear()
                                    CC_Interface.CC_AuthCodeID = iCCAuthDtlID
                                    CC_Interface.CC_CardNum(False) = sCreditCardNumber
                                    CC_Interface.CC_Exp = dataRow1("ExpDate")
                                    ' A new amount of 0.00 with CC_Amount set to the net total
                                    ' asks for the full amount to be reversed. For example, a net
                                    ' of 95 is sent as "95.00".
                                    CC_Interface.CC_NewAmount = "0.00"
                                    CC_Interface.CC_AuthAux = dataRow1("AuxData")
                                    CC_Interface.CC_AuthCode = dataRow1("AuthCode")
                                    CC_Interface.CC_Amount = Strings.Format(curAmt, "0.00")
                                    CC_Interface.Ret_v_RetACI = dataRow1("ACI")
                                    CC_Interface.Ret_v_RevTACode = "10"
                                    If CCProcessorType() = Vital OrElse CCProcessorType() = MerchantLink Then
                                        CC_Interface.Ret_v_TransSeqNum = Strings.Format(GetNextTransSeqNum(1), "000000000000")
                                    Else
                                        CC_Interface.Ret_v_TransSeqNum = Strings.Format(GetNextTransSeqNum(1), "0000")
                                    End If
                                    ' Stored TrackOne marker text, trimmed and compared in lower
                                    ' case, picks the entry mode: inserted gives "3", swiped gives
                                    ' "2", anything else gives "1". When there is no track data,
                                    ' the account data source is "X" instead of "H".
                                    If IsDBNull(dataRow1("TrackOne")) = False AndAlso CStr(dataRow1("TrackOne")) <> "" Then
                                        CC_Interface.Ret_v_AcntDataSrc = "H"
                                        If LCase(Trim(CStr(dataRow1("TrackOne")))) = "** card inserted **" Then
                                            CC_Interface.CCD_CardEntryMode = "3"
                                        ElseIf LCase(Trim(CStr(dataRow1("TrackOne")))) = "** card swiped **" Then
                                            CC_Interface.CCD_CardEntryMode = "2"
                                        Else
                                            CC_Interface.CCD_CardEntryMode = "1"
                                        End If
                                    Else
                                        CC_Interface.CCD_CardEntryMode = "1"
                                        CC_Interface.Ret_v_AcntDataSrc = "X"
                                    End If
                                    CC_Interface.Ret_v_LocalTransDate = dataRow1("TransDate")
                                    CC_Interface.Ret_v_LocalTransTime = dataRow1("TransTime")
                                    CC_Interface.Ret_v_TransactionID = dataRow1("TransID")
                                    CC_Interface.Ret_v_RetrievalRefNum = dataRow1("RetrievalRefNum")
                                    ' A present customer is sent as "0" and an absent one as "1".
                                    If IsCustomerPresent(iCCAuthID, False) = True Then
                                        CC_Interface.CC_CustPresent = "0"
                                    Else
                                        CC_Interface.CC_CustPresent = "1"
                                    End If
                                    CC_Interface.CCD_InvoiceNum = strInvoice
                                    CC_Interface.CCD_TransID = CInt(CC_Interface.Ret_v_TransSeqNum)
                                    CC_Interface.CCD_MLTranID = mstrMLTranID1
                                    CC_Interface.CCD_ClientID = VMGlobals.VM_EmpLogIn.EmpLogIn
                                    CC_Interface.CCD_WorkStation = Environment.MachineName()
                                    ' eVoucher and Global overwrite the entry mode and
                                    ' customer-present values set above with "1", and also fill in
                                    ' the arrival, departure and duration fields.
                                    If CCProcessorType() = eVoucher OrElse CCProcessorType() = [Global] Then 'eVoucher and Global are the same
                                        CC_Interface.CCD_TransDate = VB2EVDate(Utility.ServerTimeStamp())
                                        CC_Interface.CCD_CardEntryMode = "1"
                                        CC_Interface.CCD_CustomerPresent = "1"
                                        CC_Interface.CCD_SpecialProgCode = NightAudit.SpecialProgramCode(iCCAuthID)  'If invoicenotes exist, trans will always be manually entered only.
                                        GetElavonArrDepDur(iCCAuthID, CC_Interface.CCD_CheckInDate, CC_Interface.CCD_CheckOutDate, CC_Interface.CC_Duration, enFNCodesToCLI.CCOnReleasePendAuth, CCFormMode.Normal, 0, 0)
                                    ElseIf CCProcessorType() = Vital AndAlso IsHybrid() = False Then
                                        CC_Interface.CCD_InvoiceNum = GetInvoiceNumByIDs(lngSubFolio, lngGrpSubFolio, lngCashTransLogID)
                                        CC_Interface.CCD_TransDate = VB2TLDate(Utility.ServerTimeStamp())
                                        CC_Interface.CCD_TL_Lane = GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, True)
                                        CC_Interface.CCD_ClientMAC = GetCLientMACByLane(CC_Interface.CCD_TL_Lane)
                                    ElseIf CCProcessorType() = MerchantLink OrElse IsHybrid() = True Then
                                        CC_Interface.CCD_InvoiceNum = strInvoice
                                        CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp())
                                        CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, False)
                                    End If
                                    ' For Vital and MerchantLink the request is sent only when a
                                    ' MLTranID was captured from a Sale row; other processors are
                                    ' always sent.
                                    If (CCProcessorType() <> Vital AndAlso CCProcessorType() <> MerchantLink) OrElse CC_Interface.CCD_MLTranID <> "" Then VMGlobals.CC_Interface.ProcessCC(enFNCodesToCLI.CCOnReleasePendAuth, True, enQuePrio.Normal, 30000)
                                Else
                                    ' OracleSim uses the void-pending function instead, passing
                                    ' the Sale's transaction number and a zero amount.
                                    VMGlobals.CC_Interface.CC_Clear()
                                    VMGlobals.CC_Interface.CC_AuthCodeID = iCCAuthDtlID
                                    VMGlobals.CC_Interface.CCD_InvoiceNum = strInvoice
                                    VMGlobals.CC_Interface.CCD_TransAmount = Strings.Format(0D, "0.00")
                                    VMGlobals.CC_Interface.CCD_TxnNumber = txNum
                                    VMGlobals.CC_Interface.ProcessCC(enFNCodesToCLI.CCOnVoidPending, True, enQuePrio.Normal, 30000)
                                End If
                                ' Only a raw response starting with "AA" counts as success.
                                ' Otherwise the label shows the response and the exception goes to
                                ' the per-card catch, so the authorization is not marked voided.
                                If Microsoft.VisualBasic.Left(CC_Interface.CC_RawData, 2) <> "AA" Then
                                    lblPacket.Text = m_sMsg_5_Error & ": " & CC_Interface.CC_RawData
                                    Throw New Exception(m_sMsg_29_Error_Processing_Reversal_for & " : " & GetCCMask(Crypto2011.DecryptData(CStr(dataRow1("CCNum"))), 4, "X", True, 4) & vbNewLine & m_sMsg_4_Data & ": " & CC_Interface.CC_RawData)
                                End If
                                ' Reached only after a successful response, so a failed reversal
                                ' leaves the authorization pending for a later attempt.
                                UpdateCCAuthStatus(iCCAuthID, CCVoided, 0, True)
                            End If
                        End If
                    Catch ex As Exception
                        If boolIgnoreFurtherErrors = False Then
                            ' No is the default here too, so the prompt keeps appearing for each
                            ' failure until the user explicitly chooses Yes.
                            If MsgBox(m_sMsg_5_Error & ": " & ex.Message & vbNewLine & vbNewLine & m_sMsg_21_Ignore_Further_Errors & "?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                boolIgnoreFurtherErrors = True
                            End If
                        End If
                    End Try
                Next
                ' Shown even if some cards failed or were skipped.
                lblPacket.Text = m_sMsg_42_Finished_Reversing_Pending_Authorizatio
            Else
                MsgBox(m_sMsg_89_Not_licensed_for_Credit_Card_Transactio)
            End If
        Catch exp As Exception
            ' Catches failures outside the per-card loop, such as an error while retrieving the
            ' pending authorizations.
            MsgBox(m_sMsg_5_Error & ": " & exp.Message)
        Finally
            ' Restores the cursor on every path, including the early Exit Sub returns.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnViewLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewLog.Click

        ' Shows the log modally, owned by this form.
        frmSysMonLog.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Collects merchant and terminal IDs in a first dialog and hands them to a second dialog,
    ''' whose button reads Save. Only when both dialogs return OK are the values copied to this form
    ''' and saved; cancelling at either stage saves nothing.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click

        Dim sMerchantID As String
        Dim sTerminalID As String
        Dim frmNew As New frmSetIntAccCCVerify()

        frmNew.Text = m_sMsg_28_First_Stage_of_Verification
        ' The field labels depend on msProcessor, and processors not named here keep the dialog's
        ' default labels.
        If msProcessor = "MerchantLink" OrElse msProcessor = "TransactionLink" Then
            frmNew.Label3.Text = m_sMsg_12_Company_Code
            frmNew.Label4.Text = m_sMsg_9_Site_Code
        ElseIf msProcessor = "Elavon" OrElse msProcessor = "Elavon - EMV" Then
            frmNew.Label3.Text = m_sMsg_ChainCode
            frmNew.Label4.Text = m_sMsg_Location
        End If

        If frmNew.ShowDialog() = DialogResult.OK Then
            sMerchantID = frmNew.txtMerchantID1.Text
            sTerminalID = frmNew.txtTerminalID1.Text
            frmNew.Dispose()

            frmNew = New frmSetIntAccCCVerify()
            frmNew.Text = m_sMsg_29_Second_Stage_of_Verification

            If msProcessor = "MerchantLink" OrElse msProcessor = "TransactionLink" Then
                frmNew.Label3.Text = m_sMsg_12_Company_Code
                frmNew.Label4.Text = m_sMsg_9_Site_Code
            ElseIf msProcessor = "Elavon" OrElse msProcessor = "Elavon - EMV" Then
                frmNew.Label3.Text = m_sMsg_ChainCode
                frmNew.Label4.Text = m_sMsg_Location
            End If

            frmNew.cmdVerify.Text = m_sMsg_4_Save
            ' The first-stage entries are passed to the second dialog rather than read back from
            ' it.
            frmNew.sMerchantID = sMerchantID
            frmNew.sTerminalID = sTerminalID

            If frmNew.ShowDialog() = DialogResult.OK Then
                Me.txtMerchantID.Text = sMerchantID
                Me.txtTerminalID.Text = sTerminalID
                ' Runs only after both stages return OK, with the values entered at the first
                ' stage.
                Call sbSaveData()
            End If

        End If

        frmNew.Dispose()


    End Sub
    ''' <summary>
    ''' Keeps the first and last four characters and replaces each character in between with "X", so
    ''' it works for any length of 8 or more, not only 16. For example, "123456789012" becomes
    ''' "1234XXXX9012", an 8-character input comes back unchanged, and anything shorter returns an
    ''' empty string.
    ''' </summary>
    Public Function MaskCCNum(ByVal strInput As String) As String
        'Inputs
        '   Standard 16 digit Credit Card Number

        'Outputs
        '   Masked Credit Card Number with all but the first 4 and last 4 digits replaced by "X"s.
        If strInput.Length >= 8 Then
            MaskCCNum = Microsoft.VisualBasic.Left(strInput, 4) & "".PadRight(strInput.Length - 8, "X"c) & Microsoft.VisualBasic.Right(strInput, 4)
        Else
            MaskCCNum = ""
        End If
    End Function
End Class
