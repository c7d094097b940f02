Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Global Variable and Constants"
#Region "CC Processing"

#End Region

#Region "Validation"
#End Region

#Region "General"

#End Region

#End Region

#Region "     Public Function & Sub     "

#Region "     Release CC authorizations     "
    Private Sub ReleaseUnusedAuths(ByVal intGroupID As Integer, ByVal strFolioNumber As String)

        Dim dt, dtAuthDtls As DataTable
        Dim dr, drAuthDtls As DataRow

        Dim iAuthID As Integer
        Dim strCCNum As String
        Dim strExpDate As String

        Dim iFolLvlCredCharge As Integer
        Dim decFolLvlCred, decFolLvlChg, decFolLvlBal As Decimal

        Dim strTxnNumber As String = ""
        Dim strInvoiceNum As String = ""
        Dim iSubFolID As Integer
        Dim iRows As Integer

        '------------------------Contribute to the whole transaction (not subfolio)-----------------------
        'Define the transcator level, to all guests for same folio
        'Get the credit total and chage total for each folio level
        'Get non offline, all credit card authorizations by folio level
        'Release authorizations if they more than 15% of credit total (for each folio level)

        iSubFolID = Cashiering.GetSubFolioID(intGroupID, strFolioNumber, 2)
        dt = CreditCard.GetCCAuth(iSubFolID, 2)

        ' A subfolio with no authorizations has nothing to release.
        If dt.Rows.Count = 0 Then
            Return
        End If

        For Each dr In dt.Rows

            ' Totals are reset for each authorization, so every authorization is measured against
            ' its own detail rows and never against the folio as a whole.
            decFolLvlChg = 0
            decFolLvlCred = 0
            iAuthID = dr("CCAuthID")
            strCCNum = Globals.Crypto2011.DecryptData(dr("CCNum"))
            strExpDate = dr("ExpDate")
            '...Reset ML Tran IDs
            mstrMLTranID1 = ""
            mstrMLTranID2 = ""

            dtAuthDtls = CreditCard.GetCCAuthDtl(iAuthID)

            ' An authorization with no detail rows cannot be totalled, so it is skipped.
            If dtAuthDtls.Rows.Count <= 0 Then
                Continue For
            End If

            decFolLvlBal = dtAuthDtls.Rows(0)("AuthAmount")

            For Each drAuthDtls In dtAuthDtls.Rows

                ' Only approved ("AA") online rows count toward the totals. Under Option Compare
                ' Text this comparison ignores case.
                If CStr(drAuthDtls("ResponseCode")) <> "AA" Then
                    ' it's declined
                    Continue For
                ElseIf drAuthDtls("Offline") Then
                    Continue For
                End If

                iFolLvlCredCharge = drAuthDtls("CCTransReqID")

                ' The totals' sign rules: AUTHORIZED and PREAUTH add to the charge total, CREDIT
                ' and VOID subtract from it, PREAUTHCOMP adds to the credit total and
                ' AUTHENTICATED subtracts from it. Other request types are ignored. Example:
                ' PREAUTH 200, VOID 50 and PREAUTHCOMP 100 give charge 150 and credit 100.
                Select Case iFolLvlCredCharge
                    Case CreditCard.CCTransReq.AUTHORIZED
                        strInvoiceNum = drAuthDtls("CCAuthDtlID")

                        ' we need to collect the txn number for refund (abbrir batch) or void (cierre batch)
                        ' for that reason we are asking for txnnumber <> Nothing
                        If Not IsDBNull(drAuthDtls("TxnNumber")) Then
                            strTxnNumber = drAuthDtls("TxnNumber")
                        End If

                        decFolLvlChg = decFolLvlChg + CDec(drAuthDtls("AuthAmount"))

                        If CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TransFirst OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TDEAmex OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.PayPoint Then
                            If Not IsDBNull(drAuthDtls("MLTranID")) AndAlso CStr(drAuthDtls("MLTranID")) <> "" Then
                                ' If several AUTHORIZED rows carry an MLTranID, the last non-empty
                                ' one is kept. The value is only collected for these four
                                ' processors.
                                mstrMLTranID1 = drAuthDtls("MLTranID")
                            End If
                        End If

                    Case CreditCard.CCTransReq.PREAUTH
                        decFolLvlChg = decFolLvlChg + CDec(drAuthDtls("AuthAmount"))

                        If CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TransFirst OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TDEAmex OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.PayPoint Then
                            If Not IsDBNull(drAuthDtls("MLTranID")) AndAlso CStr(drAuthDtls("MLTranID")) <> "" Then
                                mstrMLTranID2 = drAuthDtls("MLTranID")
                            End If
                        End If
                    Case CreditCard.CCTransReq.CREDIT, CreditCard.CCTransReq.VOID
                        decFolLvlChg = decFolLvlChg - CDec(drAuthDtls("AuthAmount"))
                    Case CreditCard.CCTransReq.PREAUTHCOMP
                        decFolLvlCred = decFolLvlCred + CDec(drAuthDtls("AuthAmount"))
                    Case CreditCard.CCTransReq.AUTHENTICATED
                        decFolLvlCred = decFolLvlCred - CDec(drAuthDtls("AuthAmount"))
                    Case Else
                End Select

            Next

            ' An authorization is released only when its charge total is positive and more than
            ' 15% above its credit total. Example: credit 100 and charge 115 are kept (115 is not
            ' > 115), while a charge of 120 is released.
            If decFolLvlChg > 0 AndAlso decFolLvlChg > decFolLvlCred * 1.15 Then
                ' With no credit against the authorization the whole charge is voided; otherwise
                ' only the excess is credited, e.g. charge 120 and credit 100 post a credit of 20.
                If decFolLvlCred = 0 Then
                    iFolLvlCredCharge = CreditCard.CCTransReq.VOID
                    iRows = CreditCard.PostCCAuthDtl(iAuthID,
                                            iFolLvlCredCharge,
                                            decFolLvlChg,
                                            0, "", "", 0, False)
                Else
                    iFolLvlCredCharge = CreditCard.CCTransReq.CREDIT
                    iRows = CreditCard.PostCCAuthDtl(iAuthID,
                                            iFolLvlCredCharge,
                                            decFolLvlChg - decFolLvlCred,
                                            decFolLvlChg - decFolLvlCred, "", "", 0, False)
                End If

                ' Only this combination of processor and card type builds a full reversal request.
                ' TransNational is handled in the next branch, and every other case goes to
                ' FakeProcessCC.
                If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.TransNational AndAlso CInt(dr("CreditCardTypeID")) = CreditCard.enCardType.Amex) OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.USBankZions OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon Then

                    Globals.CC_Interface.CC_Clear()
                    Globals.CC_Interface.CC_AuthCodeID = iRows
                    Globals.CC_Interface.CC_CardNum(False) = strCCNum
                    Globals.CC_Interface.CC_Exp = strExpDate

                    ' On a full void the credit total is 0, so the new amount sent is "0.00".
                    Globals.CC_Interface.CC_NewAmount = Format(decFolLvlCred, "0.00")
                    Globals.CC_Interface.CC_AuthAux = dr("AuxData")
                    Globals.CC_Interface.CC_AuthCode = dr("AuthCode")

                    Globals.CC_Interface.CC_Amount = Format(decFolLvlChg, "0.00")
                    Globals.CC_Interface.Ret_v_RetACI = dr("ACI")

                    ' VoidReversalTACode
                    Globals.CC_Interface.Ret_v_RevTACode = "10"

                    If CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.TransFirst Then
                        ' Elavon and TransFirst get a 12-digit zero-padded sequence (42 becomes
                        ' "000000000042"). The others get at least 4 digits ("0042").
                        Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(1), "000000000000")
                    Else
                        Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(1), "0000")
                    End If

                    ' The stored track text is compared trimmed and lowercased against fixed
                    ' markers to choose the entry mode. An empty or null track is sent as keyed,
                    ' with data source X.
                    If Not (IsDBNull(dr("TrackOne"))) AndAlso CStr(dr("TrackOne")) <> "" Then
                        Globals.CC_Interface.Ret_v_AcntDataSrc = "H"
                        If LCase(Trim(dr("TrackOne"))) = "** card inserted **" Then
                            Globals.CC_Interface.CCD_CardEntryMode = "3" 'TrackOneMode_InsertedChip = 3 
                        ElseIf LCase(Trim(dr("TrackOne"))) = "** card swiped **" Then
                            Globals.CC_Interface.CCD_CardEntryMode = "2" 'TrackOneMode_Swiped = 2
                        Else
                            Globals.CC_Interface.CCD_CardEntryMode = "1" ' keyed
                        End If
                    Else
                        ' do not send a track# with data source of X (used for tokens and manual entry)
                        Globals.CC_Interface.CCD_CardEntryMode = "1"
                        Globals.CC_Interface.Ret_v_AcntDataSrc = "X"
                    End If

                    Globals.CC_Interface.Ret_v_LocalTransDate = dr("TransDate")
                    Globals.CC_Interface.Ret_v_LocalTransTime = dr("TransTime")

                    Globals.CC_Interface.Ret_v_TransactionID = dr("TransID")
                    Globals.CC_Interface.Ret_v_RetrievalRefNum = dr("RetrievalRefNum")
                    If CreditCard.IsCustomerPresent(iAuthID, False) Then
                        Globals.CC_Interface.CC_CustPresent = "0"
                    Else
                        Globals.CC_Interface.CC_CustPresent = "1"
                    End If
                    Globals.CC_Interface.CCD_TxnNumber = strTxnNumber

                    ' CInt drops the padding, so "000000000042" becomes "42".
                    Globals.CC_Interface.CCD_TransID = CStr(CInt(Globals.CC_Interface.Ret_v_TransSeqNum))
                    Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1

                    Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
                    Globals.CC_Interface.CCD_WorkStation = Environment.MachineName

                    ' For TDEAmex and PayPoint, the entry mode and customer-present flag set above
                    ' are overwritten here with fixed values.
                    If CreditCard.CCProcessorType = CreditCard.CCProcessor.TDEAmex OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.PayPoint Then
                        Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(0, iSubFolID, 0)
                        Globals.CC_Interface.CCD_CardEntryMode = "1" ' manual entry
                        Globals.CC_Interface.CCD_CustomerPresent = "1"
                        Globals.CC_Interface.CCD_SpecialProgCode = NightAudit.SpecialProgramCode(iAuthID)
                        CreditCard.GetElavonArrDepDur(iAuthID, Globals.CC_Interface.CCD_CheckInDate, Globals.CC_Interface.CCD_CheckOutDate, Globals.CC_Interface.CC_Duration, enFNCodesToCLI.CC_Auth)

                    ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon AndAlso Not CreditCard.IsHybrid Then
                        Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
                        Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)

                        ' I need to send invoice# used in installments
                        Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(0, iSubFolID, 0)

                    ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.TransFirst OrElse CreditCard.IsHybrid Then
                        Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                    Else
                        Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp())
                        Globals.CC_Interface.CCD_InvoiceNum = strInvoiceNum
                    End If

                    If CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly Then
                        ' Elavon and TransFirst need an MLTranID from an AUTHORIZED row to reach
                        ' the processor. Without one, the posted row goes to FakeProcessCC
                        ' instead.
                        If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.Elavon AndAlso CreditCard.CCProcessorType <> CreditCard.CCProcessor.TransFirst) OrElse Globals.CC_Interface.CCD_MLTranID <> "" Then
                            Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Auth, False, enQuePrio.Normal, 30000)
                        Else
                            CreditCard.FakeProcessCC(iRows)
                        End If
                    Else
                        CreditCard.FakeProcessCC(iRows)
                    End If

                ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.TransNational AndAlso CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso decFolLvlCred = 0 Then
                    Globals.CC_Interface.CC_Clear()
                    Globals.CC_Interface.CC_AuthCodeID = iRows
                    Globals.CC_Interface.CCD_InvoiceNum = strInvoiceNum
                    ' Void request is going by value of zero
                    Globals.CC_Interface.CCD_TransAmount = Format(decFolLvlCred, "0.00")

                    Globals.CC_Interface.CCD_TxnNumber = strTxnNumber
                    Globals.CC_Interface.ProcessCC(enFNCodesToCLI.CC_Void, False, enQuePrio.Normal, 30000)
                Else
                    CreditCard.FakeProcessCC(iRows)
                End If

                ' The status change happens only on a full void. A partial credit leaves the
                ' authorization status as it was.
                If decFolLvlCred = 0 Then
                    ' Folio level void do not call UpdateCCLnkdRes inside the class
                    CreditCard.UpdateCCAuthStatus(iAuthID, CreditCard.CCAuthStatus.AuthorizationCash, 0, False)
                End If
            End If
        Next dr
    End Sub
#End Region

#End Region

    Private Sub btnRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefund.Click
        Dim enumResStatus As Object

        If mdsFroResGro Is Nothing Then Exit Sub

        ' The status and IDs are read from the first GroupAllocation row, so that table must hold
        ' at least one row by the time the form is loaded.
        enumResStatus = mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID")

        If enumResStatus = ReservationStatus.Hold OrElse enumResStatus = ReservationStatus.Guaranteed Then
            ' Row 0 is the header, so a selection must be a data row. Column 5 holds the
            ' transaction type and column 6 the amount.
            If grdDeposit.RowSel > 0 AndAlso grdDeposit(grdDeposit.RowSel, 5) = "DEPOSIT" Then
                If Not Cashiering.WasRefundGiven(grdDeposit(grdDeposit.RowSel, 14)) Then 'TransLogID
                    Dim rc As New frmFroResCheckIn(False) With {.Text = m_sMsg_Refund_Advanced_Deposit, _
                                                                .Mode = frmFroResCheckIn.FormMode.Refund, _
                                                                .TransLogID = grdDeposit(grdDeposit.RowSel, 14), _
                                                                .GroupAllocationID = mdsFroResGro.Tables("GroupAllocation").Rows(0)("GroupID"), _
                                                                .GroupHistoryID = mdsFroResGro.Tables("GroupAllocation").Rows(0)("GuestHistoryID"), _
                                                                .RefundAmount = grdDeposit(grdDeposit.RowSel, 6)}
                    ' The grids are reloaded only after a completed refund. Cancelling leaves them
                    ' as they were.
                    If rc.ShowDialog(Me) = DialogResult.OK Then
                        LoadGroupAllocationInfo()
                        Exit Sub
                    End If
                Else
                    MsgBox(m_sMsg_Refund_has_already_been_g)
                End If
            Else
                MsgBox(m_sMsg_Can_only_Refund_Deposits)
            End If
        Else
            MsgBox(m_sMsg_Can_only_Refund_HLD_GTD)
        End If
    End Sub


    Public Sub CheckIn()
        ' The audit date must fall within the stay, both ends included. Example: for an arrival on
        ' the 10th and a departure on the 12th, audit dates from the 10th to the 12th pass. The
        ' text boxes must hold parseable dates, or CDate throws.
        If mdatAuditDate < CDate(txtArrival.Text) OrElse mdatAuditDate > CDate(txtDeparture.Text) Then
            MsgBox(m_sMsg_Must_Check_In_Between_Arr)
            Exit Sub

        End If

        Dim frm As New frmFroResCheckIn(False) With {.Mode = frmFroResCheckIn.FormMode.CheckIn, _
                                                      .Text = m_sMsg_Group_Check_In_Process, _
                                                      .GroupAllocationID = miGroupAllocationID, _
                                                      .GroupHistoryID = miGroupHistoryID}

        'If form determins result as OK then refresh DGs
        If frm.ShowDialog(Me) = DialogResult.OK Then
            LoadGroupAllocationInfo()
        End If

        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' here.
        frm.Dispose()
    End Sub

#Region "     Room allocation grid     "
    ''' <summary>
    ''' This validates the cell being left (e.OldRange). Setting e.Cancel keeps the user on that
    ''' cell until the value is valid.
    ''' </summary>
    Private Sub grdRmAllocation_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRmAllocation.BeforeRowColChange
        'Validate Numric as we are dealing with qty 
        If grdRmAllocation.GetDataDisplay(e.OldRange.r1, 2) = "" Then
            Exit Sub
        End If

        If e.OldRange.c1 > grdRmAllocation.Cols.Count - 1 Then
            Exit Sub
        End If

        Select Case e.OldRange.c1
            Case 2
                Exit Sub
            Case 3
                ' The adult count must be numeric, and zero is rejected.
                If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) OrElse CDec(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) = 0 Then
                    MsgBox(m_sMsg_Please_Enter_Valid_Num_of_Adults)
                    e.Cancel = True
                    Exit Sub
                End If
            Case 4
                ' The extra count must be numeric, but zero is allowed.
                If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) Then
                    MsgBox(m_sMsg_Please_Enter_Valid_Extra)
                    e.Cancel = True
                    Exit Sub
                End If
            ' From column 5 on, the columns come in pairs: each odd column holds a room count, and
            ' the even column after it is checked against that count.
            Case Is > 4
                ' Dynamic Rate Plan Info
                If e.OldRange.c1 Mod 2 = 1 Then
                    If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) Then
                        MsgBox(m_sMsg_Please_Enter_Valid_Num_of_Rooms)
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    ' even columns have to be either both zero or numeric(room#) and coresponsing room quantity > 0
                    If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) OrElse _
                        (CDec("0" & grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1 - 1)) <> 0 AndAlso CDec(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) = 0) Then
                        MsgBox(m_sMsg_Please_Enter_Valid_Room_R)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
        End Select

    End Sub

    Private Sub grdRmAllocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdRmAllocation.KeyDown
        ' Reloading the grid discards the values still shown after an Escape.
        If e.KeyCode = Keys.Escape Then
            ' problem with esc is that key press do not reset edit controls 
            ' and user sees value change if they have changed after prevous post/enter
            LoadRoomAllocation()
        End If
    End Sub

#End Region

End Class
