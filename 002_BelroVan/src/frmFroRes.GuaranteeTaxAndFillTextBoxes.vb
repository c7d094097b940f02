' Code for the reservation form that stores the booking's confirm and cancel code IDs, maps the
' tax status onto the tax combo, runs the tax-exempt dialog, and loads controls from the
' sub-folio, group allocation and reservation tables. FillTextBoxes is the entry point: it resets
' control locks, fills guest and reservation data, then loads the sub-folio.
' FillTextBoxesFromGroup and btnTaxExempt_Click each update the tax fields (miTaxStatus and the
' exempt values), and both then call SetUpTax to refresh the combo. The first row of each table is
' treated as the record; only the sub-folio filler and StoreGuaranteeCXL check the row count
' before reading it.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Skipped when there is no reservation row or its CentralResTypeID is 2. The plan code comes
    ''' from the arrival date's weekday/weekend combo, and both code IDs are written straight into
    ''' the reservation row.
    ''' </summary>
    Private Sub StoreGuaranteeCXL()
        If Not mdsFroRes Is Nothing AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
            If IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) OrElse CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) <> 2 Then
                Dim dcode As String
                Dim weekend As Boolean
                Dim intDCode As Int32
                ' The arrival date decides which discount combo applies and is also passed on as
                ' the weekend flag. A combo with no positive value gives 0, and CInt of an empty
                ' selection is also 0.
                If Cashiering.IsWeekEnd(CDate(txtArrival.Text)) = True Then
                    weekend = True
                    If CInt(cboDCodeWknd.SelectedValue) > 0 Then
                        intDCode = CInt(cboDCodeWknd.SelectedValue)
                    Else
                        intDCode = 0
                    End If
                Else
                    weekend = False
                    If CInt(cboDCodeWk.SelectedValue) > 0 Then
                        intDCode = CInt(cboDCodeWk.SelectedValue)
                    Else
                        intDCode = 0
                    End If
                End If
                ' With no discount chosen, the plan code is "RACK". Otherwise it is looked up by
                ' ID, and because Len of Nothing is 0, a missing lookup becomes "".
                If intDCode = 0 Then
                    dcode = "RACK"
                Else
                    dcode = TwoWay.GetTWPlanCodeByDCID(intDCode)
                    If Len(dcode) = 0 Then
                        dcode = ""
                    End If
                End If

                ' w/BWHR5.0 17350
                mdsFroRes.Tables("Reservation").Rows(0)("BW_ConfirmCodeID") = TwoWay.TranslateBWDescr(TwoWay.GetResConfReqNEW(dcode, CDate(txtArrival.Text), CInt(cboRoomType.SelectedValue), weekend, intDCode), 0)
                ' The same inputs as the confirm code, but run through the cancellation request,
                ' with 1 in place of 0 as the second argument to TranslateBWDescr.
                mdsFroRes.Tables("Reservation").Rows(0)("BW_CXLCodeID") = TwoWay.TranslateBWDescr(TwoWay.GetResCxlReqNEW(dcode, CDate(txtArrival.Text), CInt(cboRoomType.SelectedValue), weekend, intDCode), 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Case 0 is tested first, so a status of 0 always picks index 0, even if miRevTaxValue is 0.
    ''' For example, status 5 with miRevTaxValue 3 falls to Case Else and picks index 2.
    ''' </summary>
    Private Sub SetUpTax()
        '<TAX
        Select Case miTaxStatus
            Case 0
                cboTax.SelectedIndex = 0
            Case miRevTaxValue
                cboTax.SelectedIndex = 1
            Case Else
                cboTax.SelectedIndex = 2
        End Select
        '>TAX
    End Sub

    Private Sub btnTaxExempt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxExempt.Click
        Try
            ' Return if there is no reservation
            If mdsFroRes.Tables("Reservation").Rows.Count = 0 Then Return
            ' The dialog opens with the current tax fields, so it edits them rather than starting
            ' empty.
            Dim frmMulti As New frmFroResMulti(miTaxStatus, miExemptFixedFee, miExemptFlatTax, msExemptTaxReason, "")
            frmMulti.Mode = 2
            Dim result As DialogResult = frmMulti.ShowDialog(Me)
            If result = Windows.Forms.DialogResult.OK Then

                ' The row is updated first, and the fields are then read back from it. This keeps
                ' the fields and the row equal before SetUpTax redraws the combo. On Cancel,
                ' nothing changes.
                mdsFroRes.Tables("Reservation").Rows(0)("TaxStatus") = frmMulti.TaxStatus
                mdsFroRes.Tables("Reservation").Rows(0)("ExemptFixedFee") = frmMulti.ExemptFixedFee
                mdsFroRes.Tables("Reservation").Rows(0)("ExemptFlatTax") = frmMulti.ExemptFlatTax
                mdsFroRes.Tables("Reservation").Rows(0)("ExemptTaxReason") = frmMulti.ExemptTaxReason

                miTaxStatus = mdsFroRes.Tables("Reservation").Rows(0)("TaxStatus")
                miExemptFixedFee = mdsFroRes.Tables("Reservation").Rows(0)("ExemptFixedFee")
                miExemptFlatTax = mdsFroRes.Tables("Reservation").Rows(0)("ExemptFlatTax")
                msExemptTaxReason = mdsFroRes.Tables("Reservation").Rows(0)("ExemptTaxReason")
                SetUpTax()
            End If
            frmMulti.Dispose()
        Catch ex As Exception
            ' Any failure, including a missing Reservation table, is only shown to the user and is
            ' not rethrown.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only the first sub-folio row is used. If there is none, every control keeps its current
    ''' value.
    ''' </summary>
    Private Sub FillTextBoxesFromResSubFolio()
        Dim rowsFSF As DataRowCollection = mdsFroRes.Tables("ReservationSubFolio").Rows
        If rowsFSF.Count > 0 Then
            cboPmtMethod.SelectedValue = rowsFSF(0).Item("PaymentMethodID")
            ' A null CLID or null auth ID becomes 0. The 0 auth ID later stops the swipe lookup
            ' from running.
            If rowsFSF(0).Item("CLID") Is DBNull.Value Then
                miCLID = 0
            Else
                miCLID = CInt(rowsFSF(0).Item("CLID"))
            End If
            If rowsFSF(0).Item("CurrentCCAuthID") Is DBNull.Value Then
                mintCCAuthID = 0
            Else
                mintCCAuthID = CInt(rowsFSF(0).Item("CurrentCCAuthID"))
            End If
            Dim rowsCLA As DataRowCollection = mdsFroRes.Tables("CLAccount").Rows
            ' Payment method 17 shows the first CLAccount row's account and company and clears the
            ' stored card number.
            If cboPmtMethod.SelectedValue = 17 Then
                If rowsCLA.Count > 0 Then
                    txtPmtTypeValue.Text = rowsCLA(0).Item("CLAcct") & ": " & rowsCLA(0).Item("Company")
                    mstrCCNum = ""
                End If
            End If
            rowsCLA = Nothing
            Dim rowsCCAuth As DataRowCollection = mdsFroRes.Tables("CCAuth").Rows
            If cboPmtMethod.SelectedValue = 16 Then
                ' For payment method 16 on an existing reservation, the decrypted number is masked
                ' by Utility.GetCCMask and kept in mstrCCNum. Only the first CCAuth row is used.
                If rowsCCAuth.Count > 0 AndAlso Not mbNewRes Then
                    txtPmtTypeValue.Text = Utility.GetCCMask(Crypto2011.DecryptData(CStr(rowsCCAuth(0).Item("CCNum"))), 4, "X", True, 4)
                    txtExpDate.Text = CStr(rowsCCAuth(0).Item("ExpDate"))
                    mstrCCNum = Crypto2011.DecryptData(CStr(rowsCCAuth(0).Item("CCNum")))
                    If mintCCAuthID <> 0 AndAlso CreditCard.WasSwiped(mintCCAuthID) Then
                        ' add indicator that CC was swiped
                        If InStr(txtPmtTypeValue.Text, "-XXXX-XXXX", CompareMethod.Text) > 0 Then
                            txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("-XXXX-XXXX", m_sMsg_9_UC_D8SWIPED8)
                        ElseIf InStr(txtPmtTypeValue.Text, "XXXXXX-X", CompareMethod.Text) > 0 Then
                            txtPmtTypeValue.Text = txtPmtTypeValue.Text.Replace("XXXXXX-X", m_sMsg_9_UC_8SWIPED8D)
                        End If
                    End If
                End If
            End If
            rowsCCAuth = Nothing
            ' The folio name box and label are shown only for sub-folio type 4. For any other type
            ' they are hidden and the box is cleared.
            If CInt(rowsFSF(0).Item("SubFolioTypeID")) = 4 Then
                If Not IsDBNull(rowsFSF(0).Item("FolioName")) Then
                    txtFolioName.Text = CStr(rowsFSF(0).Item("FolioName"))
                Else
                    txtFolioName.Text = ""
                End If
                txtFolioName.Visible = True
                lblFolioName.Visible = True
            Else
                txtFolioName.Text = ""
                txtFolioName.Visible = False
                lblFolioName.Visible = False
            End If
        End If
        rowsFSF = Nothing
    End Sub
    Private Sub FillTextBoxesFromGroup()
        ' Requires at least one row in both GroupAllocation and GroupAllocationInfo; Rows(0)
        ' throws if either is empty.
        Dim rowGrA As DataRow = mdsFroGro.Tables("GroupAllocation").Rows(0)
        cboGuaranteeType.SelectedIndex = CInt(rowGrA.Item("GuaranteeType"))
        If mdsFroGro.Tables("GroupAllocationInfo").Rows(0).Item("Group Name") IsNot DBNull.Value Then
            txtGroupName.Text = mdsFroGro.Tables("GroupAllocationInfo").Rows(0).Item("Group Name") & ""
        End If
        ' Each null column leaves its control unchanged, so values already on the form stay in
        ' place.
        If rowGrA.Item("MarketSegmentID") IsNot DBNull.Value Then
            cboMarket.SelectedValue = rowGrA.Item("MarketSegmentID")
        End If
        If rowGrA.Item("ReasonforStayID") IsNot DBNull.Value Then
            cboReason.SelectedValue = rowGrA.Item("ReasonforStayID")
        End If
        If rowGrA.Item("ReferralCodeID") IsNot DBNull.Value Then
            cboReferral.SelectedValue = rowGrA.Item("ReferralCodeID")
        End If
        If rowGrA.Item("SourceCodeID") IsNot DBNull.Value Then
            cboSource.SelectedValue = rowGrA.Item("SourceCodeID")
        End If
        If rowGrA.Item("TravelAgentID") IsNot DBNull.Value Then
            cboIATA.SelectedValue = rowGrA.Item("TravelAgentID")
        End If
        If rowGrA.Item("ConPrefID") IsNot DBNull.Value Then
            cboConf.SelectedValue = rowGrA.Item("ConPrefID")
        End If
        '<TAX
        If rowGrA.Item("TaxStatus") IsNot DBNull.Value Then
            miTaxStatus = CInt(rowGrA.Item("TaxStatus"))
        End If
        If rowGrA.Item("ExemptFixedFee") IsNot DBNull.Value Then
            miExemptFixedFee = CInt(rowGrA.Item("ExemptFixedFee"))
        End If
        If rowGrA.Item("ExemptFlatTax") IsNot DBNull.Value Then
            miExemptFlatTax = CInt(rowGrA.Item("ExemptFlatTax"))
        End If
        If rowGrA.Item("ExemptTaxReason") IsNot DBNull.Value Then
            msExemptTaxReason = CStr(rowGrA.Item("ExemptTaxReason"))
        End If
        If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
            mdsFroRes.Tables("Reservation").Rows(0)("TaxStatus") = miTaxStatus
        End If
        '>TAX
        If rowGrA.Item("InternalComment") IsNot DBNull.Value Then
            txtInternal.Text = CStr(rowGrA.Item("InternalComment"))
        End If
        If rowGrA.Item("Comments") IsNot DBNull.Value Then
            txtComments.Text = CStr(rowGrA.Item("Comments"))
        End If
        ' A null LanguageID falls back to the default language instead of keeping the old
        ' selection.
        If rowGrA.Item("LanguageID") IsNot DBNull.Value Then
            cboLanguage.SelectedValue = rowGrA.Item("LanguageID")
        Else
            cboLanguage.SelectedValue = LanguagePreference.GetDefaultLanguageID()
        End If
        ' This runs after miTaxStatus is loaded above, so the combo shows the group's status.
        SetUpTax()
        If rowGrA.Item("RateTypeID") IsNot DBNull.Value Then
            cboRateType.SelectedValue = rowGrA.Item("RateTypeID")
        Else
            ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
            ' handler is called directly to apply the cleared rate type.
            cboRateType.SelectedIndex = -1
            cboRateType_SelectionChangeCommitted(Me, New System.EventArgs)
        End If
        rowGrA = Nothing
    End Sub
    Private Sub FillTextBoxes()
        ' These controls are unlocked first, so locks from a previously loaded reservation do not
        ' carry over. The locking below can only tighten them again.
        cboIATA.Enabled = True
        cboSource.Enabled = True
        txtFranchiseMemberID.ReadOnly = False
        txtLORDATIXTier.ReadOnly = True
        If gGuestHistoryID > 0 Then
            FillTextBoxesGuest()
        End If
        If gResID > 0 Then
            FillTextBoxesReservation()

            ' For an existing reservation with CentralResTypeID 2 under this license, the IATA
            ' combo is always locked. Source and member ID are locked only if they already hold a
            ' value.
            If LicenseKey.CRBestWestern2 AndAlso Not mbNewRes Then
                If IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) = False AndAlso CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) = 2 Then
                    cboIATA.Enabled = False
                    If cboSource.SelectedValue > 0 Then
                        cboSource.Enabled = False
                    End If
                    If txtFranchiseMemberID.Text <> "" Then
                        txtFranchiseMemberID.ReadOnly = True
                    End If
                End If
            End If

            Dim rowRes As DataRow = mdsFroRes.Tables("Reservation").Rows(0)
            ' The alt confirmation number is read-only when it equals the local number. Otherwise
            ' it is editable when the type is null, 2 or less, or 5. For example, type 3 with
            ' different numbers makes it read-only.
            If Not IsDBNull(rowRes.Item("AltConfNumber")) AndAlso Not IsDBNull(rowRes.Item("LocalConfNumber")) AndAlso CStr(rowRes.Item("AltConfNumber")) = CStr(rowRes.Item("LocalConfNumber")) Then
                txtAltConf.ReadOnly = True
            ElseIf IsDBNull(rowRes.Item("CentralResTypeID")) = True OrElse CInt(rowRes.Item("CentralResTypeID")) <= 2 OrElse CInt(rowRes.Item("CentralResTypeID")) = 5 Then
                txtAltConf.ReadOnly = False
            Else
                txtAltConf.ReadOnly = True
            End If
            rowRes = Nothing
        End If
        ' These steps run even when there is no guest or reservation ID. The sub-folio filler
        ' handles an empty table itself.
        FillTextBoxesFromResSubFolio()
        CheckForSpecialRequestStatus()
        CheckForMessages()
        ResetPmtMethod()
    End Sub
End Class
