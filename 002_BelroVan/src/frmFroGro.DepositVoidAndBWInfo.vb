' Lets staff void a deposit or refund on a checked-in or checked-out group reservation, and fills
' and toggles the group-info panels of the same form. The void handler reads the row selected in
' grdDeposit, checks the accounting code's void rights, and, for card postings, totals the card
' detail rows, posts reversal details and sends or simulates a card refund or void through the
' shared Business.Globals.CC_Interface before voiding the transaction log. It stores the processor
' transaction IDs in the form fields mstrMLTranID1 and mstrMLTranID2 and reloads the allocation
' view afterwards. LoadBWInfoCombo fills the form-level combo arrays and binds them, so it must
' run before those combos are used. Option Compare Text makes every string comparison here
' case-insensitive, including the grid labels and response codes.
Option Compare Text

Imports System.Math
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports C1.Win.C1FlexGrid

Imports BelroVan.Business

Imports ElectronicLocks.LockLibV4


Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Voids the transaction in the selected deposit grid row. Most checks that fail show a message
    ''' and stop, but a missing log row, a null AcctCodeID or an empty accounting code result stop
    ''' with no message at all.
    ''' </summary>
    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click

        Dim dtTransLog As DataTable
        Dim dtCC As DataTable
        Dim dtChildNonTax As DataTable
        Dim dr As DataRow
        Dim dtAccountingCode As DataTable
        Dim datCurrentDate As Date
        ' Set only when the accounting code has the account type and posting type pair tested
        ' below, and it selects the card reversal path instead of the reason dialog.
        Dim blnCCTips As Boolean = False
        ' Net amount still held on the card: authorisations and resubmits minus settles and
        ' captures.
        Dim decCCAmount As Decimal = Decimal.Zero
        ' Net pre-authorised amount: pre-authorisations minus earlier auth voids; it is posted as
        ' the VoidAuth detail.
        Dim decCCRefundAmount As Decimal = Decimal.Zero
        Dim strAuthTxnNumber As String = ""
        Dim strAuthInvoiceNum As String = ""
        Dim blnAllowVoid As Boolean = False


        ' With no reservation dataset loaded the click does nothing.
        If mdsFroResGro Is Nothing = False Then

            ' Only the status of the first GroupAllocation row is checked; the Case Else branch
            ' rejects every other status.
            Select Case CType(mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID"), ReservationStatus)
                Case ReservationStatus.Checked_In, ReservationStatus.CheckedOut
                    ' Row 0 is excluded, and column 5 must read DEPOSIT or REFUND (matched without
                    ' regard to case under Option Compare Text); column 14 holds the ID passed to
                    ' GetTransLog.
                    If grdDeposit.RowSel > 0 AndAlso (grdDeposit(grdDeposit.RowSel, 5) = "DEPOSIT" OrElse grdDeposit(grdDeposit.RowSel, 5) = "REFUND") Then
                        dtTransLog = Business.Cashiering.GetTransLog(grdDeposit(grdDeposit.RowSel, 14))
                        If dtTransLog Is Nothing = False AndAlso dtTransLog.Rows.Count > 0 Then
                            If IsDBNull(dtTransLog.Rows(0)("AcctCodeID")) = False Then
                                ' The ID is concatenated into a where clause; CInt makes sure only
                                ' a number goes into it.
                                dtAccountingCode = Globals.Tables.AccountingCode(" Where AcctCodeID = " & CInt(dtTransLog.Rows(0)("AcctCodeID")))
                            Else
                                Exit Sub
                            End If

                            If dtAccountingCode Is Nothing = False AndAlso dtAccountingCode.Rows.Count > 0 Then
                                dr = dtAccountingCode.Rows(0)
                                ' The order of these tests sets priority: employee ID 1 may void
                                ' any code, system codes are never voidable for anyone else, then
                                ' the plain AllowVoid flag, then AllowVoidSup only when the
                                ' logged-in employee is a supervisor.
                                If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                                    blnAllowVoid = True
                                ElseIf CBool(dr("IsSystemCode")) Then
                                    blnAllowVoid = False
                                ElseIf CBool(dr("AllowVoid")) Then
                                    blnAllowVoid = True
                                ElseIf CBool(dr("AllowVoidSup")) AndAlso Globals.VM_EmpLogIn.Supervisor Then
                                    blnAllowVoid = True
                                Else
                                    blnAllowVoid = False
                                End If

                                If blnAllowVoid = False Then
                                    MsgBox(m_sMsg_This_Accounting_Code_can)
                                    Exit Sub
                                Else
                                    ' A code with account type 2 and posting type 16 is handled as
                                    ' a card posting, which sends the void through the card
                                    ' processor.
                                    If CInt(dr("AcctTypeID")) = 2 AndAlso CInt(dr("AcctPostingTypeID")) = 16 Then
                                        blnCCTips = True
                                    End If

                                    ' From here on dr points at the transaction log row rather
                                    ' than the accounting code row, and every later use of
                                    ' CashTransLogID depends on this reassignment.
                                    dr = dtTransLog.Rows(0)
                                    If CBool(dr("Void")) Then
                                        MsgBox(grdDeposit(grdDeposit.RowSel, 5) & " " & m_sMsg_has_already_been_Voided)
                                        Exit Sub
                                    End If

                                    ' Any child non-tax row linked to this log entry blocks the
                                    ' void, so the deposit cannot be voided after something has
                                    ' been posted against it.
                                    dtChildNonTax = Business.Cashiering.GetChildNonTaxes(dr("CashTransLogID"))
                                    If dtChildNonTax Is Nothing = False AndAlso dtChildNonTax.Rows.Count > 0 Then
                                        MsgBox(m_sMsg_Refund_has_already_been_g)
                                        Exit Sub
                                    End If

                                    ' A check number recorded against this log entry also blocks
                                    ' the void.
                                    If Business.Cashiering.NumberCheckExistsByTransLogID(dr("CashTransLogID")) Then
                                        MsgBox(m_sMsg_Cannot_Void_Check_Exists)
                                        Exit Sub
                                    End If
                                End If

                                ' The accounting time stamp is taken once and used as the void
                                ' date for both the card and the non-card paths.
                                datCurrentDate = Business.Utility.AccountingTimeStamp
                                Dim intCCAuthID As Integer
                                ' Only assigned in the pre-auth case and never read afterwards in
                                ' this method.
                                Dim currentAuthAmount As Decimal = Decimal.Zero

                                If blnCCTips Then
                                    ' Cleared so that an ID from an earlier void cannot be sent
                                    ' with this one when the current auth has none.
                                    mstrMLTranID1 = ""
                                    mstrMLTranID2 = ""

                                    Dim intTransLogID As Integer = CInt(dr("CashTransLogID"))
                                    dtCC = Business.CreditCard.GetCCAuthByTransLogID(intTransLogID)
                                    ' When no card auth row exists, the card steps are skipped but
                                    ' the log entry is still voided below with an empty reason.
                                    If dtCC.Rows.Count > 0 Then
                                        With dtCC.Rows(0)
                                            ' A settled authorisation stops the whole void, so
                                            ' neither the card nor the transaction log is changed.
                                            If Business.CreditCard.IsSettled(.Item("CCAuthID")) Then
                                                MsgBox(m_sMsg_Cannot_Void_Settled_Credi)
                                                Exit Sub
                                            Else
                                                Dim dtCCAuth = Business.CreditCard.GetCCAuthDtl(CInt(.Item("CCAuthID")))
                                                ' Only approved online rows (ResponseCode AA,
                                                ' Offline false) count. Example: auth 100, resubmit
                                                ' 20 and capture 30 give decCCAmount 90, and
                                                ' pre-auth 50 with void-auth 10 give
                                                ' decCCRefundAmount 40.
                                                For Each loopRow As DataRow In dtCCAuth.Rows
                                                    If CStr(loopRow("ResponseCode")) = "AA" AndAlso CBool(loopRow("Offline")) = False Then
                                                        Select Case CInt(loopRow("CCTransReqID"))
                                                            Case CreditCard.CCTransReq.CCAuth
                                                                ' If several auth rows qualify, the last one's
                                                                ' detail ID and transaction number are kept, while
                                                                ' the amounts of all of them add up.
                                                                strAuthInvoiceNum = loopRow("CCAuthDtlID")
                                                                If Not IsDBNull(loopRow("TxnNumber")) Then
                                                                    strAuthTxnNumber = loopRow("TxnNumber")
                                                                End If
                                                                decCCAmount += CDec(loopRow("AuthAmount"))

                                                                'Check if record belongs to the CC processor (MLTranID is only stored on elavon / cybs and only has a value on CCAuthorization)
                                                                If Business.CreditCard.CCProcessorType =
                                                                      CreditCard.CCProcessor.Elavon OrElse
                                                                      Business.CreditCard.CCProcessorType =
                                                                      CreditCard.CCProcessor.Tranzware OrElse
                                                                      Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Chase OrElse
                                                                      Business.CreditCard.CCProcessorType =
                                                                      CreditCard.CCProcessor.Element Then

                                                                    ' Only the processors in the four-way test above
                                                                    ' keep this ID, and only a non-empty value replaces
                                                                    ' the cleared field.
                                                                    If IsDBNull(loopRow("MLTranID")) = False AndAlso CStr(loopRow("MLTranID")) <> "" Then
                                                                        mstrMLTranID1 = CStr(loopRow("MLTranID"))
                                                                    End If
                                                                End If
                                                            Case CreditCard.CCTransReq.Resubmit
                                                                ' Resubmits add to the held amount like an
                                                                ' authorisation, but their processor ID goes to the
                                                                ' second field, which this method does not send.
                                                                decCCAmount += CDec(loopRow("AuthAmount"))

                                                                'Check if record belongs to the CC processor (MLTranID is only stored on elavon / cybs and only has a value on CCAuthorization)
                                                                If Business.CreditCard.CCProcessorType =
                                                                      CreditCard.CCProcessor.Elavon OrElse
                                                                      Business.CreditCard.CCProcessorType =
                                                                      CreditCard.CCProcessor.Tranzware OrElse
                                                                      Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Chase OrElse
                                                                      Business.CreditCard.CCProcessorType =
                                                                      CreditCard.CCProcessor.Element Then

                                                                    If IsDBNull(loopRow("MLTranID")) = False AndAlso CStr(loopRow("MLTranID")) <> "" Then
                                                                        mstrMLTranID2 = CStr(loopRow("MLTranID"))
                                                                    End If
                                                                End If
                                                            Case CreditCard.CCTransReq.CCSettle, CreditCard.CCTransReq.CCCapture
                                                                ' Settles and captures take their amount off what is
                                                                ' still held, so only the uncaptured rest is
                                                                ' reversed.
                                                                decCCAmount -= CDec(loopRow("AuthAmount"))
                                                            Case CreditCard.CCTransReq.CCPreAuth
                                                                ' Only assigned here and never read later in this
                                                                ' method.
                                                                currentAuthAmount = CInt(loopRow("CCAuthDtlID"))
                                                                decCCRefundAmount += CDec(loopRow("AuthAmount"))
                                                            Case CreditCard.CCTransReq.VoidAuth
                                                                ' Earlier auth voids lower the pre-auth balance so
                                                                ' that the same amount is not reversed twice.
                                                                decCCRefundAmount -= CDec(loopRow("AuthAmount"))
                                                        End Select
                                                    End If
                                                Next
                                                ' Records the release of the net pre-auth balance as
                                                ' an approved VoidAuth detail. The returned ID is
                                                ' overwritten by the next post, so the settle row's
                                                ' ID is the one sent to the processor.
                                                intCCAuthID = Business.CreditCard.PostCCAuthDtl(CInt(.Item("CCAuthID")), CreditCard.CCTransReq.VoidAuth, decCCRefundAmount, 0, "AA", "", 0, False)

                                                'Clear auth amount to process void on CC
                                                intCCAuthID = Business.CreditCard.PostCCAuthDtl(CInt(.Item("CCAuthID")), CreditCard.CCTransReq.CCSettle, decCCAmount, 0, "", "", 0, False)
                                                ' Terminal-style processing runs for
                                                ' primary-terminal cards on any processor except the
                                                ' one handled by the ElseIf branch, and always for
                                                ' the two processor types named after OrElse.
                                                If (Business.CreditCard.CCProcessorType <> CreditCard.CCProcessor.CyberSource AndAlso CInt(.Item("CreditCardTypeID")) = CreditCard.CreditCardType.PrimaryTerminal) OrElse (Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Vital OrElse Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Tranzware) Then
                                                    ' CC_Interface is shared global state, so it is
                                                    ' cleared first so that no field from an earlier
                                                    ' request carries over.
                                                    Business.Globals.CC_Interface.CC_Clear()
                                                    Business.Globals.CC_Interface.CC_AuthCodeID = CStr(intCCAuthID)
                                                    ' The stored card number is decrypted only to fill
                                                    ' the interface field.
                                                    Business.Globals.CC_Interface.CC_CardNum(False) = Globals.Crypto2011.DecryptData(CStr(.Item("CCNum")))
                                                    Business.Globals.CC_Interface.CC_Exp = CStr(.Item("ExpDate"))
                                                    ' New amount 0.00 with the old held amount below
                                                    ' describes a reversal down to zero.
                                                    Business.Globals.CC_Interface.CC_NewAmount = "0.00"
                                                    Business.Globals.CC_Interface.CC_AuthAux = CStr(.Item("AuxData"))
                                                    ' Takes the auth code from the first detail row
                                                    ' returned, whether or not that row passed the
                                                    ' approval filter used in the loop.
                                                    Business.Globals.CC_Interface.CC_AuthCode = dtCCAuth.Rows(0).Item("AuthCode")
                                                    Business.Globals.CC_Interface.CC_Amount = Format(decCCAmount, "0.00")
                                                    Business.Globals.CC_Interface.Ret_v_RetACI = dtCC.Rows(0).Item("ACI")
                                                    Business.Globals.CC_Interface.Ret_v_RevTACode = "10"
                                                    If Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Tranzware OrElse Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon Then
                                                        ' Two processor types get a twelve-digit sequence
                                                        ' and all others four digits; with a next number of
                                                        ' 37 these give 000000000037 and 0037, and a custom
                                                        ' format pads but never cuts a longer number.
                                                        Business.Globals.CC_Interface.Ret_v_TransSeqNum = Format(Business.CreditCard.GetNextTransSeqNum(CreditCard.ccTransSeq.TranType), "000000000000")
                                                    Else
                                                        Business.Globals.CC_Interface.Ret_v_TransSeqNum = Format(Business.CreditCard.GetNextTransSeqNum(CreditCard.ccTransSeq.TranType), "0000")
                                                    End If

                                                    ' A non-empty track field marks the data source H
                                                    ' and picks the entry mode from marker text,
                                                    ' compared after trimming and lower-casing: the
                                                    ' inserted marker gives 3, the swiped marker 2, and
                                                    ' any other track text 1.
                                                    If IsDBNull(.Item("TrackOne")) = False AndAlso CStr(.Item("TrackOne")) <> "" Then
                                                        Business.Globals.CC_Interface.Ret_v_AcntDataSrc = "H"
                                                        If LCase(Trim(CStr(.Item("TrackOne")))) = "** card inserted **" Then
                                                            Business.Globals.CC_Interface.CCD_CardEntryMode = "3"
                                                        ElseIf LCase(Trim(CStr(.Item("TrackOne")))) = "** card swiped **" Then
                                                            Business.Globals.CC_Interface.CCD_CardEntryMode = "2"
                                                        Else
                                                            Business.Globals.CC_Interface.CCD_CardEntryMode = "1"
                                                        End If
                                                    Else
                                                        ' With no track data the entry mode is 1 and the
                                                        ' data source X.
                                                        Business.Globals.CC_Interface.CCD_CardEntryMode = "1"
                                                        Business.Globals.CC_Interface.Ret_v_AcntDataSrc = "X"
                                                    End If
                                                    Business.Globals.CC_Interface.Ret_v_LocalTransDate = CStr(.Item("TransDate"))
                                                    Business.Globals.CC_Interface.Ret_v_LocalTransTime = CStr(.Item("TransTime"))
                                                    Business.Globals.CC_Interface.Ret_v_TransactionID = CStr(.Item("TransID"))
                                                    Business.Globals.CC_Interface.Ret_v_RetrievalRefNum = CStr(.Item("RetrievalRefNum"))
                                                    ' A customer-present result maps to 0 and an absent
                                                    ' one to 1.
                                                    If Business.CreditCard.IsCustomerPresent(CInt(.Item("CCAuthID")), False) Then
                                                        Business.Globals.CC_Interface.CC_CustPresent = "0"
                                                    Else
                                                        Business.Globals.CC_Interface.CC_CustPresent = "1"
                                                    End If
                                                    ' The invoice number is looked up by the transaction
                                                    ' log ID alone; the two zero arguments leave the
                                                    ' other IDs unset.
                                                    Business.Globals.CC_Interface.CCD_InvoiceNum = Business.CreditCard.GetInvoiceNumByIDs(0, 0, intTransLogID)
                                                    ' Has to follow the sequence assignment, because it
                                                    ' turns that padded string back into a number, for
                                                    ' example 0037 into 37.
                                                    Business.Globals.CC_Interface.CCD_TransID = CInt(Business.Globals.CC_Interface.Ret_v_TransSeqNum)
                                                    ' Only the ID from the original authorisation is
                                                    ' sent; the resubmit ID in mstrMLTranID2 is not.
                                                    Business.Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1
                                                    Business.Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
                                                    Business.Globals.CC_Interface.CCD_WorkStation = Environment.MachineName

                                                    ' Each processor family needs its own date format
                                                    ' and routing fields. The first branch also forces
                                                    ' entry mode 1 and customer present 1, which
                                                    ' replaces the values set above, and the arrival,
                                                    ' departure and duration helper writes straight into
                                                    ' the interface fields passed to it.
                                                    If Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Chase OrElse Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Element Then
                                                        Business.Globals.CC_Interface.CCD_TransDate = Business.CreditCard.VB2EVDate(Business.Utility.ServerTimeStamp)
                                                        Business.Globals.CC_Interface.CCD_CardEntryMode = "1"
                                                        Business.Globals.CC_Interface.CCD_CustomerPresent = "1"
                                                        Business.Globals.CC_Interface.CCD_SpecialProgCode = Business.NightAudit.SpecialProgramCode(CInt(.Item("CCAuthID")))
                                                        Business.CreditCard.GetElavonArrDepDur(CInt(.Item("CCAuthID")), Business.Globals.CC_Interface.CCD_CheckInDate, Business.Globals.CC_Interface.CCD_CheckOutDate, Business.Globals.CC_Interface.CC_Duration, enFNCodesToCLI.Refund, CreditCard.CCFormMode.None, 0, 0)
                                                    ElseIf Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Tranzware AndAlso Not Business.CreditCard.IsHybrid Then
                                                        Business.Globals.CC_Interface.CCD_TransDate = Business.CreditCard.VB2TLDate(Business.Utility.ServerTimeStamp)
                                                        Business.Globals.CC_Interface.CCD_TL_Lane = Business.CreditCard.GetCCLaneByWorkStation(Business.Globals.CC_Interface.CCD_WorkStation, True, True)
                                                        Business.Globals.CC_Interface.CCD_ClientMAC = Business.CreditCard.GetCLientMACByLane(Business.Globals.CC_Interface.CCD_TL_Lane)
                                                    ElseIf Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon OrElse Business.CreditCard.IsHybrid Then
                                                        Business.Globals.CC_Interface.CCD_TransDate = Business.VM_Xml.VB2OTADate(Business.Utility.ServerTimeStamp)
                                                        Business.Globals.CC_Interface.CCD_ML_Lane = Business.CreditCard.GetCCLaneByWorkStation(Business.Globals.CC_Interface.CCD_WorkStation, True, False)
                                                    End If

                                                    ' A real refund is sent only with a card licence
                                                    ' that is not limited to tokenizing. The two
                                                    ' processor types tested next also need a stored
                                                    ' processor transaction ID, and otherwise the
                                                    ' request is only simulated against the settle
                                                    ' detail ID.
                                                    If Business.CreditCard.IsCCLicensed AndAlso Not Business.Globals.LicenseKey.TokenizeOnly Then
                                                        If (Business.CreditCard.CCProcessorType <> CreditCard.CCProcessor.Tranzware AndAlso Business.CreditCard.CCProcessorType <> CreditCard.CCProcessor.Elavon) OrElse Business.Globals.CC_Interface.CCD_MLTranID <> "" Then
                                                            Business.Globals.CC_Interface.ProcessCC(enFNCodesToCLI.Refund, False, enQuePrio.User, 30000)
                                                        Else
                                                            Business.CreditCard.FakeProcessCC(intCCAuthID)
                                                        End If
                                                    Else
                                                        Business.CreditCard.FakeProcessCC(intCCAuthID)
                                                    End If
                                                ElseIf (Business.CreditCard.CCProcessorType = CreditCard.CCProcessor.CyberSource) AndAlso Business.CreditCard.IsCCLicensed AndAlso Not Business.Globals.LicenseKey.TokenizeOnly Then
                                                    Business.Globals.CC_Interface.CC_Clear()
                                                    Business.Globals.CC_Interface.CC_AuthCodeID = CStr(intCCAuthID)
                                                    Business.Globals.CC_Interface.CCD_InvoiceNum = strAuthInvoiceNum
                                                    Business.Globals.CC_Interface.CCD_TransAmount = Format(Decimal.Zero, "0.00")
                                                    Business.Globals.CC_Interface.CCD_TxnNumber = strAuthTxnNumber
                                                    Business.Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CybsCCVoid, False, enQuePrio.User, 30000)
                                                Else
                                                    ' Without a licence, or for cards and processors
                                                    ' matched by neither branch, the void is only
                                                    ' simulated.
                                                    Business.CreditCard.FakeProcessCC(intCCAuthID)
                                                End If
                                                ' Marks the authorisation voided after whichever of
                                                ' the three paths ran; this method reads no result
                                                ' from ProcessCC.
                                                Business.CreditCard.UpdateCCAuthStatus(CInt(.Item("CCAuthID")), CreditCard.CCAuthStatus.Voided, 0, False)
                                            End If
                                        End With
                                    End If

                                    ' The card path voids the log entry with an empty reason and
                                    ' shows no reason dialog.
                                    Business.Cashiering.VoidTransLog(dr("CashTransLogID"), datCurrentDate, Globals.VM_EmpLogIn.EmployeeID, "")
                                Else
                                    'New code for freeform reason without gridlook
                                    Dim VoidReason As String = ""
                                    ' Non-card postings ask for a free-text reason. If the dialog
                                    ' is cancelled the reason stays empty, but the void below
                                    ' still goes ahead.
                                    Dim frm As New frmFroCasDetVdR
                                    If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                                        VoidReason = frm.VoidReason
                                    End If
                                    Business.Cashiering.VoidTransLog(dr("CashTransLogID"), datCurrentDate, Globals.VM_EmpLogIn.EmployeeID, VoidReason)
                                End If
                                ' Runs after both kinds of void, with the same fixed 0 and 1
                                ' arguments.
                                Business.Cashiering.OverrideOnOwnerHistoryDetail(dr("CashTransLogID"), 0, 1)
                                ' Reloads the allocation data so that the grid shows the voided
                                ' entry.
                                LoadGroupAllocationInfo()
                            End If

                        End If

                    Else
                        ' Shown when no row is selected or the selected row is neither a deposit
                        ' nor a refund.
                        MsgBox(m_sMsg_Can_only_Void_Deposits)
                    End If

                Case Else
                    ' Shown when the first allocation row is not checked in or checked out.
                    MsgBox(m_sMsg_Can_only_Void_Deposits_wh)
            End Select

        End If

    End Sub

    ''' <summary>
    ''' An empty address is accepted. Any other text must pass IsValidEMail, otherwise the handler
    ''' puts focus back on the box and cancels validation so that the user cannot leave it.
    ''' </summary>
    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        If CType(sender, TextBox).Text <> "" AndAlso Business.Utility.IsValidEMail(CType(sender, TextBox).Text) = False Then
            CType(sender, TextBox).Focus()
            MsgBox(m_sMsg_Invalid_Email_Address, MsgBoxStyle.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub btnAllocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllocations.Click
        ' The order matters: comments are raised first and allocations last, so the allocations
        ' group ends on top with the comments group right under it.
        grpComments.BringToFront()
        grpAllocations.BringToFront()
    End Sub

    ''' <summary>
    ''' Fills the group-info combos from lookup tables and fixed lists; any exception is shown as a
    ''' message, and the combos after the failing step stay unbound.
    ''' </summary>
    Private Sub LoadBWInfoCombo()

        Try
            'GroupType
            arrGroupType = Nothing
            ' The form-level arrays are reset before being rebuilt, so a failed lookup cannot
            ' leave an older list in place.
            arrGtyMethod = Nothing
            arrCxlPolicy = Nothing
            ' Group types and cancellation policies come from their tables sorted by ID, and are
            ' not passed through translation here.
            arrGroupType = Business.Utility.BuildComboArray("TW_GroupType", "GroupTypeDesc", "TW_GroupTypeID", "", "", "", "TW_GroupTypeID", True)
            arrCxlPolicy = Business.Utility.BuildComboArray("TW_GroupCxlPolicy", "GroupCxlPolicy", "TW_GroupCxlPolicyID", "", "", "", "TW_GroupCxlPolicyID", True)

            Dim dtGroupGtyMethod As New DataTable
            Dim dtTranslatedGroupGtyMethod As New DataTable
            Dim arrTranslatedColumns() As String = {"GroupGtyMethod"}

            ' Guarantee methods are read whole and passed through the translator for the
            ' GroupGtyMethod column, so that column is shown in the user's language.
            dtGroupGtyMethod = Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM TW_GroupGtyMethod", "TW_GroupGtyMethod")
            dtTranslatedGroupGtyMethod = Globals.Translate.TranslateDataTable(dtGroupGtyMethod, arrTranslatedColumns)
            arrGtyMethod = Business.Utility.BuildComboArray_FromDT(dtTranslatedGroupGtyMethod, "GroupGtyMethod", "TW_GroupGtyMethodID")

            'GroupType Combo
            With cboGroupType
                ' A blank entry with ID 0 goes at the top of the group type list only, so that no
                ' type can be chosen; the other lookup combos get no blank row.
                arrGroupType.Insert(0, New Business.ComboArray("", 0))
                .DataSource = arrGroupType
                ' ID and Description are the value and display properties of Business.ComboArray,
                ' the same pair used by every combo in this method.
                .ValueMember = "ID"
                .DisplayMember = "Description"
            End With
            ' AddHandler adds a subscription on each call of this method, so running it again
            ' would attach the same key handler once more.
            AddHandler cboGroupType.KeyDown, AddressOf Business.Utility.ComboKeyDown

            'Guarantee Method Combo
            With cboGuaranteeMethod
                .DataSource = arrGtyMethod
                .ValueMember = "ID"
                .DisplayMember = "Description"
                ' Clears any typed text after binding, which leaves the combo's normal selection
                ' of the first bound item.
                .SelectedText = ""
            End With
            AddHandler cboGuaranteeMethod.KeyDown, AddressOf Business.Utility.ComboKeyDown

            'Cancellation Policy Combo
            With cboCancelPolicy
                .DataSource = arrCxlPolicy
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedText = ""
            End With
            AddHandler cboCancelPolicy.KeyDown, AddressOf Business.Utility.ComboKeyDown

            'AddrType Combo
            With cboGroupPlannerAddrType
                ' Address types use fixed IDs 1, 2 and 3 with translated labels, not a lookup
                ' table.
                arrAddrType = New ArrayList
                arrAddrType.Add(New Business.ComboArray(m_sMsg_Home, 1))
                arrAddrType.Add(New Business.ComboArray(m_sMsg_Business, 2))
                arrAddrType.Add(New Business.ComboArray(m_sMsg_Other, 3))
                .DataSource = arrAddrType
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedText = ""
            End With
            AddHandler cboGroupPlannerAddrType.KeyDown, AddressOf Business.Utility.ComboKeyDown

            'AllocDCode combo
            With cboAllocDropCode
                ' Drop codes are plain strings, not ComboArray items, so they have no ID; the list
                ' holds two entries when mblnIsFall2013Groups is set and four otherwise.
                .Items.Clear()
                If mblnIsFall2013Groups Then
                    .Items.AddRange(New Object() {"Standard", "Rolling"})
                Else
                    .Items.AddRange(New Object() {"Days before Arrival", "Arrival Date", "Departure Date", "Days from Audit Date"})
                End If
                .SelectedText = ""
            End With
            AddHandler cboAllocDropCode.KeyDown, AddressOf Business.Utility.ComboKeyDown

            With cboBookingChannel
                ' Local is always ID 1 and Online ID 2. Unlike the combos above, this one gets no
                ' KeyDown handler.
                arrBookingChannel = New ArrayList
                arrBookingChannel.Add(New Business.ComboArray(m_sMsg_Local, 1))
                ' Online (ID 2) is left out when mblnIsLormeRel is set, leaving Local as the only
                ' channel.
                If Not mblnIsLormeRel Then
                    arrBookingChannel.Add(New Business.ComboArray(m_sMsg_Online, 2))
                End If
                .DataSource = arrBookingChannel
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedText = ""
            End With

        Catch ex As Exception
            ' Errors are only shown and not rethrown, so the form keeps loading with whatever
            ' combos were bound before the failure.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Both group-info buttons share this handler and bring the same group to the front.
    ''' </summary>
    Private Sub btnBWGroupInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBWGroupInfo.Click, btnBWGroupInfo2.Click
        grpBWGroupInfo.BringToFront()
    End Sub


#Region "Pic Box Enter / Leave "

    Private Sub pbSaveBWInfo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSaveBWInfo.MouseEnter
        ' On hover the save picture box shows its translated normal image, and leaving it brings
        ' back the variant with the _G suffix.
        pbSaveBWInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub
    Private Sub pbSaveBWInfo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSaveBWInfo.MouseLeave
        pbSaveBWInfo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

#End Region


End Class
