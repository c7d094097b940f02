' Voids the folio posting selected in the charges grid after checking reservation status, folio
' locks, check numbers and the posting code's void permissions. Credit card refund postings take a
' longer path: the card's authorization details are summed, offsetting release and refund detail
' rows are posted, the void is sent through the global card interface or recorded locally, the
' authorization is marked complete, and then the transaction log row is voided. Other postings
' prompt for a void reason when needed, void the log row, and add the matching ledger detail,
' transfer and payment entries when a CLID is attached. Text comparison mode makes every string
' test here case-insensitive, so a status of "out" matches "OUT".
Option Compare Text

Imports BelroVan.Business.FinancialBusinessLogic
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Shared.Contracts

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

#Region "Private Variables"

#Region " Let's start this off with Public vars "


#End Region

#End Region

#Region "Methods"

    ''' <summary>
    ''' The method takes no arguments and reads its inputs from form state: the selected grid row,
    ''' the account code combo, dtPostingCodes, dsTransLog and the folio fields. Every exit that
    ''' refuses the void calls btnCancel_Click, and most of them also call DisplayFolioBalance
    ''' first, so the form is reset after a refused void.
    ''' </summary>
    Public Sub Void()
        Dim dtCCAuth   As DataTable
        Dim dtCCAuthDtl As DataTable
        Dim drCCAuthDtl As DataRow
        Dim lngVoidTransLogID As Int32
        Dim dtVoidDate As DateTime
        Dim decCLAmt As Decimal
        Dim strDesc As String
        Dim intClientID As Integer
        Dim dtVoidTime As DateTime
        Dim isItalyTouristTaxCode As Boolean = False

        ' With no grid rows there is no selected posting to void, so the method returns before any
        ' status lookup or database call.
        If grdCharges.RowCount = 0 Then Exit Sub

        '//  Italy
        '// This is to allow void FOR EITHER the DailyOne Category OR Tourist Tax Code
        If isItalyLocal = True Then
            ' For isItalyLocal, a checked-out reservation cannot be voided at all, so the form is
            ' cancelled without a message.
            If GetResStatus() = "OUT" Then
                btnCancel_Click(New Object, New EventArgs)
                Return
            End If

            ' This only sets a flag. When the posting code matches the tourist tax account code,
            ' the flag later forces blAllowVoid to False no matter what permissions the employee
            ' has.
            If touristTaxGenInfo IsNot Nothing AndAlso touristTaxGenInfo.AcctCodeID = mintCurrentAcctCodeID Then
                isItalyTouristTaxCode = True
            End If
        Else
            ' Outside isItalyLocal, a stamped folio under isMexicoLocal is locked and the edit is
            ' cancelled.
            If isMexicoLocal = True AndAlso isFolioStamped = True Then
                btnCancel_Click(New Object, New EventArgs)
                Return
            End If
        End If

        Dim blPost As Boolean = False
        Dim intNewCCAuthDtlID As Integer
        Dim strTxnNum As String = ""
        Dim strInvNum As String = ""
        Dim blAllowVoid As Boolean = False

        ' AndAlso binds tighter than OrElse, so this reads as ((pre-check-in posting allowed or
        ' status IN or OUT) and (pre-check-in posting not allowed or status not CXL)) or folio
        ' type 3. For example, with pre-check-in posting allowed and status CXL, the void is
        ' refused unless mintFolioType is 3.
        If (mbAllowPostPreCheckIn OrElse GetResStatus() = "IN" OrElse GetResStatus() = "OUT") AndAlso (Not mbAllowPostPreCheckIn OrElse GetResStatus() <> "CXL") OrElse mintFolioType = 3 Then

            ' The check-number test uses the grid's CashTransLogID. It is repeated later with the
            ' row read from the data view.
            If Cashiering.NumberCheckExistsByTransLogID(CInt(grdCharges.Columns("CashTransLogID").Value)) = True Then
                MsgBox(m_sMsg_Cannot_Edit_Check_Exists)
                Return
            End If

            ' This override call runs before the account-code permission checks, so it is made
            ' even when the void is refused afterwards.
            Cashiering.OverrideOnOwnerHistoryDetail(CInt(grdCharges.Columns("CashTransLogID").Value), 0, enOverRideReasonCode.ClosingVoid)

            ' Nothing happens unless an account code is selected. In that case the method also
            ' skips the final balance refresh and cancel.
            If Not cboAcctCode.SelectedValue Is Nothing AndAlso cboAcctCode.SelectedValue <> 0 Then

                With dtPostingCodes.DefaultView
                    ' The row filter stays on the default view for the rest of the method. Later
                    ' reads of dtPostingCodes.DefaultView.Item(0) therefore refer to this posting
                    ' code's row.
                    .RowFilter = "AcctCodeID = " & CStr(grdCharges.Columns("AcctCodeID").Value)

                    ' When the grid's account code matches no posting code row, nothing is voided,
                    ' but the balance refresh and cancel at the end still run.
                    If .Count > 0 Then

                        If isItalyTouristTaxCode = True Then
                            blAllowVoid = False
                        Else
                            ' Permission is decided in order. Employee ID 1 may always void. A
                            ' system code then blocks the void. AllowVoid permits it for anyone,
                            ' and AllowVoidSup permits it only for supervisors. For example, a
                            ' non-supervisor on a code with only AllowVoidSup set is refused.
                            If VM_EmpLogIn.EmployeeID = 1 Then
                                blAllowVoid = True
                            ElseIf CBool(.Item(0)("IsSystemCode")) Then
                                blAllowVoid = False
                            ElseIf CBool(.Item(0)("AllowVoid")) Then
                                blAllowVoid = True
                            ElseIf CBool(.Item(0)("AllowVoidSup")) AndAlso VM_EmpLogIn.Supervisor Then
                                blAllowVoid = True
                            Else
                                blAllowVoid = False
                            End If
                        End If

                        ' A refused void shows the message and resets the form before any void or
                        ' card record is written.
                        If Not blAllowVoid Then
                            MsgBox(m_sMsg_This_Accounting_Code_can)
                            DisplayFolioBalance()
                            btnCancel_Click(New Object, New EventArgs)
                            Return
                        End If

                        '//  Now that we are dealing with all 3 CREDIT CARD transaction types, we need to determine
                        '//  Which transaction we voiding and decide the best way to handle this.  If we charge
                        '//  the credit card we need to void the STAND ALONE CREDIT and VOID POINT OF SALE.  IF
                        '//  WE voiding the  CUSTOMER REFUND CHECK, we are posting
                        '//  the exact opposioite as far as sumation and subtraction in manipulating the CHARGE,
                        '//  AUTH_CODE_DTL fields.  The CUSTOMER REFUND CHECKs are evaluated in the same maner as the
                        '//  point of sale transactions
                        '//  
                        '//  AcctPostingTypeID 16  Customer Refund Check
                        If CInt(.Item(0)("AcctTypeID")) = 2 AndAlso CInt(.Item(0)("AcctPostingTypeID")) = 16 Then
                            ' Only this account type and posting type combination takes the card
                            ' authorization path. Every other posting goes to the reason and
                            ' ledger branch.
                            blPost = True
                        End If

                        ' The grid's current row position is used as the index into the
                        ' transaction log view, so the grid and the view must list rows in the
                        ' same order.
                        Dim drv As DataRowView = dsTransLog.Tables("vw_VM_UpdCashTransLog").DefaultView.Item(grdCharges.Row)
                        ' A row that is already voided skips all void work and falls through to
                        ' the final balance refresh and cancel.
                        If CBool(drv("Void")) = False Then
                            lngVoidTransLogID = CInt(drv("CashTransLogID"))
                            ' This check repeats the earlier one using the ID read from the view
                            ' row. That ID is the one passed to every later void and posting call.
                            If Cashiering.NumberCheckExistsByTransLogID(CInt(lngVoidTransLogID)) = True Then
                                MsgBox(m_sMsg_Cannot_Void_Check_Exists)
                                DisplayFolioBalance()
                                btnCancel_Click(New Object, New EventArgs)
                                Return
                            End If

                            ' The override is recorded again, this time against the view row's ID,
                            ' before any void records are written.
                            Cashiering.OverrideOnOwnerHistoryDetail(CInt(lngVoidTransLogID), 0, enOverRideReasonCode.ClosingVoid)

                            '// Get void date
                            dtVoidDate = AccountingTimeStamp()

                            ' The card path voids the log row with an empty reason code and never
                            ' shows the reason dialog.
                            If blPost = True Then
                                '// We are now handling the CHARGING AUTHORIZATION DTL, the Void will be handled differently

                                '//  Authorize MICROS LOGIC MX
                                Dim intCCAuthDtlID As Integer
                                ' Both transaction IDs are cleared first, so IDs captured during
                                ' an earlier void are not sent with this one.
                                mstrMLTranID1 = ""
                                mstrMLTranID2 = ""

                                ' The card work runs only if an authorization exists for this log
                                ' row and card processing is licensed beyond tokenizing. Otherwise
                                ' the code goes straight to voiding the log row.
                                dtCCAuth = CreditCard.GetCCAuthByTransLogID(CInt(lngVoidTransLogID))
                                If dtCCAuth.Rows.Count > 0 AndAlso isCCLicensed AndAlso LicenseKey.TokenizeOnly = False Then
                                    With dtCCAuth.Rows(0)
                                        '//  Determine if this authorization has been SETTLED
                                        If CreditCard.IsSettled(CInt(.Item("CCAuthID"))) Then
                                            ' A settled authorization cannot be reversed here, so
                                            ' nothing is voided and the form is reset.
                                            MsgBox(m_sMsg_Cannot_Void_Settled_Credi)
                                            DisplayFolioBalance()
                                            btnCancel_Click(New Object, New EventArgs)
                                            Return
                                        End If


                                        '//  At this point we need to get the CREDIT CARD INFORMATION,
                                        '//  CHARGING, CREDIT AUTH, CREDIT DTLs, AMOUNTS

                                        Dim decAuthCharges As Decimal = 0
                                        ' Two running totals are kept. decAuthCharges is charged
                                        ' minus refunded, and decAuthCredits is held minus
                                        ' released.
                                        Dim decAuthCredits As Decimal = 0

                                        ' The detail rows are loop inputs only. Later, the auth
                                        ' code for the gateway is read from the first of these
                                        ' rows, whatever its request type.
                                        dtCCAuthDtl = CreditCard.GetCCAuthDtl(CInt(.Item("CCAuthID")))

                                        ' Only approved ("AA") rows that were not taken offline
                                        ' count toward the totals or supply IDs. All other rows
                                        ' are ignored.
                                        For Each drCCAuthDtl In dtCCAuthDtl.Rows
                                            Select Case CStr(drCCAuthDtl.Item("ResponseCode"))
                                                Case "AA"
                                                    If Not CBool(drCCAuthDtl.Item("Offline")) Then
                                                        '//  Retrieve for this loop the auth code, credit account amounts and the transaction number
                                                        Select Case CInt(drCCAuthDtl.Item("CCTransReqID"))
                                                            ' Each Charge row overwrites the invoice number (its
                                                            ' own CCAuthDtlID) and the transaction number, so
                                                            ' the last approved charge row supplies both for the
                                                            ' token void.
                                                            Case CreditCard.CCTransReq.Charge
                                                                strInvNum = drCCAuthDtl.Item("CCAuthDtlID")
                                                                If Not IsDBNull(drCCAuthDtl.Item("TxnNumber")) Then strTxnNum = drCCAuthDtl.Item("TxnNumber")
                                                                ' For example, a Charge of 100 and a PreAuth of 50
                                                                ' followed by a Refund of 20 give decAuthCharges =
                                                                ' 130.
                                                                decAuthCharges += CDec(drCCAuthDtl.Item("AuthAmount"))

                                                                ' The transaction ID is captured only for the four
                                                                ' processor types listed, and only when it is
                                                                ' non-null and non-empty. In every other case the
                                                                ' row adds to the total and nothing else.
                                                                If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.Onity AndAlso
                                                                    CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4 AndAlso
                                                                    CreditCard.CCProcessorType <> CreditCard.CCProcessor.Datacap AndAlso
                                                                    CreditCard.CCProcessorType <> CreditCard.CCProcessor.Fidelio) OrElse
                                                                    IsDBNull(drCCAuthDtl.Item("MLTranID")) OrElse
                                                                    CStr(drCCAuthDtl.Item("MLTranID")) = "" Then
                                                                    Continue For
                                                                End If
                                                                ' mstrMLTranID1 comes from charge rows and is the ID
                                                                ' later sent with the gateway void. Later charge
                                                                ' rows overwrite it.
                                                                mstrMLTranID1 = drCCAuthDtl.Item("MLTranID")
                                                                Continue For
                                                            ' Pre-authorizations add to the same charge total as
                                                            ' charges, but any transaction ID they carry goes to
                                                            ' mstrMLTranID2.
                                                            Case CreditCard.CCTransReq.PreAuth
                                                                decAuthCharges += CDec(drCCAuthDtl.Item("AuthAmount"))

                                                                If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.Onity AndAlso
                                                                    CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4 AndAlso
                                                                    CreditCard.CCProcessorType <> CreditCard.CCProcessor.Datacap AndAlso
                                                                    CreditCard.CCProcessorType <> CreditCard.CCProcessor.Fidelio) OrElse
                                                                    IsDBNull(drCCAuthDtl.Item("MLTranID")) OrElse
                                                                    CStr(drCCAuthDtl.Item("MLTranID")) = "" Then
                                                                    Continue For
                                                                End If
                                                                mstrMLTranID2 = drCCAuthDtl.Item("MLTranID")
                                                                Continue For
                                                            ' Refunds and tips both lower the charge total, so
                                                            ' only the amount still charged is refunded.
                                                            Case CreditCard.CCTransReq.Refund, CreditCard.CCTransReq.Tip
                                                                decAuthCharges -= CDec(drCCAuthDtl.Item("AuthAmount"))
                                                                Continue For
                                                            ' The ID of the last hold row is recorded. For
                                                            ' example, a hold of 30 and a release of 10 leave
                                                            ' decAuthCredits at 20, which is the amount the
                                                            ' release row posts.
                                                            Case CreditCard.CCTransReq.VoidSaleHold
                                                                intCCAuthDtlID = CInt(drCCAuthDtl.Item("CCAuthDtlID"))
                                                                decAuthCredits += CDec(drCCAuthDtl.Item("AuthAmount"))
                                                                Continue For
                                                            ' A release reduces the outstanding hold total.
                                                            Case CreditCard.CCTransReq.VoidSaleRelease
                                                                decAuthCredits -= CDec(drCCAuthDtl.Item("AuthAmount"))
                                                                Continue For
                                                        End Select
                                                    End If
                                            End Select
                                        Next

                                        '//  Charge Authorization
                                        intNewCCAuthDtlID = CreditCard.PostCCAuthDtl(CInt(.Item("CCAuthID")), CreditCard.CCTransReq.VoidSaleRelease, decAuthCredits, CDec(0), "AA", "", 0, False)

                                        '//  Add another credit transaction for Credit Cards to only authorize once
                                        intNewCCAuthDtlID = CreditCard.PostCCAuthDtl(CInt(.Item("CCAuthID")), CreditCard.CCTransReq.Refund, decAuthCharges, CDec(0), "", "", 0, False)

                                        '// depediing of the type of credit card we have we should authorize, not charge card for Discover
                                        '// Unless we have a new type of credit card when the processor is 3
                                        If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.STIS AndAlso CInt(.Item("CreditCardTypeID")) = CreditCard.CCType.DISC) OrElse (CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4 OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Onity OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Datacap OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Fidelio) Then
                                            '//  Charge Void Sale
                                            Globals.CC_Interface.CC_Clear()
                                            ' The interface is tied to the refund detail row. The
                                            ' second PostCCAuthDtl call overwrote
                                            ' intNewCCAuthDtlID with that row's ID.
                                            Globals.CC_Interface.CC_AuthCodeID = intNewCCAuthDtlID
                                            ' The stored card number is decrypted just before it
                                            ' is handed to the card interface.
                                            Globals.CC_Interface.CC_CardNum(False) = Globals.Crypto2011.DecryptData(CStr(.Item("CCNum")))
                                            Globals.CC_Interface.CC_Exp = CStr(.Item("ExpDate"))
                                            ' The new amount is zero and the original amount is
                                            ' sent with two decimals, for example 130 becomes
                                            ' "130.00", so the full remaining charge is reversed.
                                            Globals.CC_Interface.CC_NewAmount = "0.00"
                                            Globals.CC_Interface.CC_AuthAux = CStr(.Item("AuxData"))
                                            ' The auth code always comes from the first detail
                                            ' row, which may not be the charge row.
                                            Globals.CC_Interface.CC_AuthCode = CStr(dtCCAuthDtl.Rows(0).Item("AuthCode"))
                                            Globals.CC_Interface.CC_Amount = Format(decAuthCharges, "0.00")
                                            ' The ACI is read from the authorization header row,
                                            ' not from a detail row.
                                            Globals.CC_Interface.Ret_v_RetACI = dtCCAuth.Rows(0).Item("ACI")
                                            Globals.CC_Interface.Ret_v_RevTACode = "10"

                                            If CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4 OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Onity Then
                                                ' The sequence number is padded to 12 digits for two
                                                ' processor types and to 4 for the rest. For
                                                ' example, 57 becomes "000000000057" or "0057".
                                                Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.enTransSeqNumType.enTransSeqNum_CreditCard), "000000000000")
                                            Else
                                                Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(CreditCard.enTransSeqNumType.enTransSeqNum_CreditCard), "0000")
                                            End If

                                            If Not IsDBNull(.Item("TrackOne")) AndAlso CStr(.Item("TrackOne")) <> "" Then
                                                ' Stored track-one data marks the account data
                                                ' source as "H". Without it the source is "X".
                                                Globals.CC_Interface.Ret_v_AcntDataSrc = "H"
                                            Else
                                                Globals.CC_Interface.Ret_v_AcntDataSrc = "X"
                                            End If

                                            ' Date, time, transaction ID and retrieval reference
                                            ' are copied from the original authorization, so the
                                            ' reversal refers to that transaction.
                                            Globals.CC_Interface.Ret_v_LocalTransDate = CStr(.Item("TransDate"))
                                            Globals.CC_Interface.Ret_v_LocalTransTime = CStr(.Item("TransTime"))
                                            Globals.CC_Interface.Ret_v_TransactionID = CStr(.Item("TransID"))
                                            Globals.CC_Interface.Ret_v_RetrievalRefNum = CStr(.Item("RetrievalRefNum"))

                                            If CreditCard.IsCustomerPresent(CInt(.Item("CCAuthID")), False) Then
                                                ' The flag is inverted: a present customer sends "0"
                                                ' and an absent one sends "1".
                                                Globals.CC_Interface.CC_CustPresent = "0"
                                            Else
                                                Globals.CC_Interface.CC_CustPresent = "1"
                                            End If

                                            Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(0, 0, lngVoidTransLogID)
                                            ' Converting to an integer and back removes the zero
                                            ' padding. For example, "0057" becomes "57".
                                            Globals.CC_Interface.CCD_TransID = CStr(CInt(Globals.CC_Interface.Ret_v_TransSeqNum))
                                            Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1
                                            Globals.CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                                            Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName
                                            ' Date format and lane fields depend on the processor.
                                            ' The first branch also sends fixed entry mode and
                                            ' presence values, and passes the interface's
                                            ' check-in, check-out and duration fields to the
                                            ' arrival and departure helper.
                                            If CreditCard.CCProcessorType = CreditCard.CCProcessor.Datacap OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Fidelio Then
                                                Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(ServerTimeStamp)
                                                Globals.CC_Interface.CCD_CardEntryMode = "1"
                                                Globals.CC_Interface.CCD_CustomerPresent = "1"
                                                CreditCard.GetElavonArrDepDur(CInt(.Item("CCAuthID")), Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.v_FNTCCREDIT, CreditCard.CCFormMode.Edit_AddCharges, 0, 0)
                                            ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4 AndAlso Not CreditCard.IsHybrid() Then
                                                Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(ServerTimeStamp)
                                                ' The lane has to be looked up before the client
                                                ' MAC, because the MAC is found by lane.
                                                Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
                                                Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
                                            ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.Onity OrElse CreditCard.IsHybrid() Then
                                                ' The hybrid test is made here only when the earlier
                                                ' branch did not match, so a hybrid setup on the
                                                ' processor type named there never reaches this
                                                ' branch.
                                                Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(ServerTimeStamp)
                                                Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                                            End If

                                            ' For the two processor types named, a real gateway
                                            ' call needs a captured transaction ID. Without one,
                                            ' the refund row is only processed locally.
                                            If isCCLicensed AndAlso LicenseKey.TokenizeOnly = False Then
                                                If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4 AndAlso CreditCard.CCProcessorType <> CreditCard.CCProcessor.Onity) OrElse _
                                                                Globals.CC_Interface.CCD_MLTranID <> "" Then
                                                    Globals.CC_Interface.ProcessCC(enFNCodesToCLI.v_FNTCCREDIT, False, enQuePrio.classFront, 30000)
                                                Else
                                                    CreditCard.FakeProcessCC(intNewCCAuthDtlID)
                                                End If
                                            Else
                                                CreditCard.FakeProcessCC(intNewCCAuthDtlID)
                                            End If
                                        ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.STIS AndAlso isCCLicensed AndAlso LicenseKey.TokenizeOnly = False Then
                                            ' The token void sends the invoice and transaction
                                            ' numbers from the last approved charge row, with a
                                            ' zero amount.
                                            Globals.CC_Interface.CC_Clear()
                                            Globals.CC_Interface.CC_AuthCodeID = intNewCCAuthDtlID
                                            Globals.CC_Interface.CCD_InvoiceNum = strInvNum
                                            Globals.CC_Interface.CCD_TransAmount = Format(CDec(0), "0.00")
                                            Globals.CC_Interface.CCD_TxnNumber = strTxnNum
                                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.v_FN4020TOKVOID, False, enQuePrio.classFront, 30000)
                                        Else
                                            ' Processor and card-type combinations not covered
                                            ' above record the refund row locally, without a
                                            ' gateway call.
                                            CreditCard.FakeProcessCC(intNewCCAuthDtlID)
                                        End If

                                        '// Update the new Credit Card Auth Transaction Type COD with Complete Status to the CREDIT CARD
                                        CreditCard.UpdateCCAuthStatus(CInt(.Item("CCAuthID")), CreditCard.CCAuthStatus.Complete, 0, False)

                                    End With
                                End If
                                ' The log row is voided with an empty reason on this path, whether
                                ' or not an authorization was found.
                                Cashiering.VoidTransLog(CInt(lngVoidTransLogID), dtVoidDate, VM_EmpLogIn.EmployeeID, "")
                            Else
                                '// Add vald and post clotype to raise exception if void is based on CL - Daily One category
                                Dim strReasonCode As String = ""
                                ' When the payment has a ledger payment ID and that payment is
                                ' already distributed, the user must confirm. No is the default
                                ' button, and choosing No cancels.
                                Dim vntClPmtID As Integer = 0
                                If Cashiering.IsCLPayment(CInt(lngVoidTransLogID)) Then
                                    vntClPmtID = Cashiering.GetCLPaymentID(CInt(lngVoidTransLogID))
                                    If vntClPmtID > 0 AndAlso CityLedger.HasPaymentDistribution(vntClPmtID) Then
                                        If MsgBox(m_sMsg_This_payment_has_been_dis & vbCrLf & m_sMsg_Continue, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, m_sMsg_Payments_Distributed) = vbNo Then
                                            DisplayFolioBalance()
                                            btnCancel_Click(New Object, New EventArgs)
                                            Exit Sub
                                        End If
                                    End If
                                End If

                                '// HFC-2458 Cannot void any payments that are vouchers, different vouchers can have same voucher number
                                If Not IsDBNull(drv("ParentTransLogID")) Then
                                    ' A posting with a parent log row cannot be voided on its own,
                                    ' so the method stops before prompting for a reason.
                                    MsgBox(m_sMsg_Cannot_Void_Secondary_Pos)
                                    DisplayFolioBalance()
                                    btnCancel_Click(New Object, New EventArgs)
                                    Exit Sub
                                End If

                                ' A reason is required only when mintCLID is 0. The dialog is
                                ' shown again until it returns OK with a non-empty reason, and
                                ' each pass reuses the same dialog instance.
                                If mintCLID = 0 Then
                                    Dim dlgVoid As New frmFroCasDetVdR
                                    Do While strReasonCode = ""
                                        If dlgVoid.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                                            strReasonCode = dlgVoid.VoidReason
                                        End If
                                    Loop
                                End If
                                ' When mintCLID is non-zero, the reason is passed as an empty
                                ' string.
                                Cashiering.VoidTransLog(CInt(lngVoidTransLogID), dtVoidDate, VM_EmpLogIn.EmployeeID, strReasonCode)

                                If Not IsDBNull(drv("CLID")) AndAlso CInt(drv("CLID")) > 0 Then
                                    ' This reads the filtered posting code row. The detail
                                    ' description joins a stored message, " # " and the
                                    ' reservation ID, and records the posting amount, not any
                                    ' override amount.
                                    If CInt(dtPostingCodes.DefaultView.Item(0)("AcctPostingTypeID")) = 17 Then
                                        '// createdt, createempid, amt, comment, lastupdatedt, lastupdateempid
                                        dtVoidTime = ServerTimeStamp()
                                        intClientID = VM_EmpLogIn.EmployeeID
                                        decCLAmt = CDec(drv("PostingAmount"))
                                        strDesc = m_sMsg_0x000509f4_Void.Trim & " # " & mintResID
                                        CityLedger.AddModDetail(CInt(drv("CLID")), strDesc, CStr(decCLAmt), CStr(0), dtVoidTime, intClientID)
                                    End If
                                End If


                                ' IIf turns a null CLID into 0, so rows without a ledger link skip
                                ' the transfer and payment postings.
                                If CInt(IIf(IsDBNull(drv("CLID")), 0, drv("CLID"))) <> 0 Then

                                    ' Ledger reversal runs for the same account and posting type
                                    ' pair checked above, or when the code's daily detail category
                                    ' equals mintD1RepCat. A null category counts as no match.
                                    If (CInt(IIf(IsDBNull(dtPostingCodes.DefaultView.Item(0)("AcctTypeID")), 0, dtPostingCodes.DefaultView.Item(0)("AcctTypeID"))) = 2 AndAlso
                                        CInt(IIf(IsDBNull(dtPostingCodes.DefaultView.Item(0)("AcctPostingTypeID")), 0, dtPostingCodes.DefaultView.Item(0)("AcctPostingTypeID"))) = 17) OrElse
                                        (Not IsDBNull(dtPostingCodes.DefaultView.Item(0)("DetailDailyCategory")) AndAlso
                                        CInt(IIf(IsDBNull(dtPostingCodes.DefaultView.Item(0)("DetailDailyCategory")), 0, dtPostingCodes.DefaultView.Item(0)("DetailDailyCategory"))) = mintD1RepCat) Then
                                        ' An override amount takes priority over the posted
                                        ' amount.
                                        If IsDBNull(drv("OverrideAmt")) Then
                                            decCLAmt = CDec(drv("PostingAmount"))
                                        Else
                                            decCLAmt = CDec(drv("OverrideAmt"))
                                        End If

                                        ' For codes that are not guest ledger codes the sign is
                                        ' flipped. For example, 75.00 is sent as -75.00.
                                        If CBool(dtPostingCodes.DefaultView.Item(0)("GuestLedger")) = False Then decCLAmt = -decCLAmt

                                        ' The folio ID is passed in exactly one of the guest,
                                        ' group or master positions, chosen by mintFolioType. The
                                        ' other two get 0.
                                        Cashiering.PostCLXfer(dtVoidDate, VM_EmpLogIn.EmployeeID, CInt(drv("CLID")), CInt(IIf(mintFolioType = SF_FolioType.Guest, mintFolioID, 0)), CInt(IIf(mintFolioType = SF_FolioType.Group, mintFolioID, 0)), CInt(IIf(mintFolioType = SF_FolioType.Master, mintFolioID, 0)), CInt(lngVoidTransLogID), CInt(drv("AcctCodeID")), CStr(drv("Description")), decCLAmt, True)

                                        ' The payment entry uses the same date, ledger, log row,
                                        ' code, description and signed amount as the transfer just
                                        ' posted.
                                        Cashiering.PostCLPmt(dtVoidDate, VM_EmpLogIn.EmployeeID, CInt(drv("CLID")), CInt(lngVoidTransLogID), CInt(drv("AcctCodeID")), CStr(drv("Description")), decCLAmt, True)
                                    End If
                                End If
                            End If

                            ' The folio is reloaded so the grid and view show the voided row. This
                            ' runs after every void path that did not return early.
                            LoadFormData(mintFolioID, mintFolioType, "")

                        End If
                    End If

                End With

                ' This final refresh and cancel also runs when nothing was voided, for example
                ' when the row was already voided or no posting code matched.
                DisplayFolioBalance()
                btnCancel_Click(New Object, New EventArgs)
            End If
        End If

    End Sub

#End Region

End Class
