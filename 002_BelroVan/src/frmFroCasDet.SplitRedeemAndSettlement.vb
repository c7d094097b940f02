' Option Compare Text makes string comparisons such as the reservation status checks
' case-insensitive. The partial form acts on the charge selected in the folio grid: Split opens a
' split dialog, Redeem redeems an incentive posting, and PostearFiniquito picks an accounting code
' from the sub-folio's payment method. Split and Redeem both filter the shared dtPostingCodes view
' by the grid row's AcctCodeID and read the transaction row at the grid's current index. After
' acting, they reload the folio, refresh the balance and call EditAccountCode.
Option Compare Text

Imports BelroVan.Controls
Imports ElectronicLocks.Common
Imports BelroVan.Business
Imports BelroVan.Container
Imports BelroVan.Shared.Data
Imports BelroVan.Shared.UI
Imports BelroVan.Shared.Contracts

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

#Region "Ancestor Interface Methods..."

#End Region

#Region "Class Level Objects"

#End Region

    Public Sub Split()

        ' Rows must exist, and then either folio type 3 passes, or the status rules do. With
        ' mbAllowPostPreCheckIn False, the status must be IN. With it True, any status except CXL
        ' passes.
        If grdCharges.RowCount <> 0 AndAlso ((mbAllowPostPreCheckIn OrElse getResStatus() = "IN") AndAlso _
            (mbAllowPostPreCheckIn = False OrElse (mbAllowPostPreCheckIn AndAlso getResStatus() <> "CXL")) OrElse mintFolioType = 3) Then

            If Not cboAcctCode.SelectedValue Is Nothing AndAlso cboAcctCode.SelectedValue <> 0 Then
                Dim dvPosting As DataView = dtPostingCodes.DefaultView
                Dim drvPosting As DataRowView
                Dim dvTransLog As DataView = dsTransLog.Tables("vw_VM_UpdCashTransLog").DefaultView
                ' The filter stays on the table's default view after this method returns; setting
                ' dvPosting to Nothing below does not clear it.
                dvPosting.RowFilter = "AcctCodeID = " & grdCharges.Columns("AcctCodeID").Value
                If dvPosting.Count > 0 Then
                    ' The transaction view is indexed by the grid's current row number, so the
                    ' grid rows must be in the same order as the view rows.
                    drvPosting = dvTransLog(grdCharges.Row)

                    ' Select Case True takes the first case that is true, so the account-type
                    ' refusals are checked before the amount, void and parent checks.
                    Select Case True
                        Case CInt(dvPosting(0)("AcctTypeID")) = 2 AndAlso (CInt(dvPosting(0)("AcctPostingTypeID")) = 15 Or CInt(dvPosting(0)("AcctPostingTypeID")) = 16)
                            MsgBox(m_sMsg_Cannot_Split_Credit_or_De)
                        Case (CInt(dvPosting(0)("AcctTypeID")) = 2 AndAlso CInt(dvPosting(0)("AcctPostingTypeID")) = 17) OrElse _
                            (Not IsDBNull(dvPosting(0)("DetailDailyCategory")) AndAlso CInt(dvPosting(0)("DetailDailyCategory")) = mintD1RepCat)
                            MsgBox(m_sMsg_Cannot_Split_a_City_Ledge)
                        ' A posting of 0.01 or less, including zero and negatives, is refused.
                        Case CDec(drvPosting("PostingAmount")) <= 0.01D
                            MsgBox(m_sMsg_Amount_cannot_be_split)
                        Case CBool(drvPosting("Void"))
                            MsgBox(m_sMsg_Cannot_split_a_voided_ent)
                        ' A row with a ParentTransLogID belongs to another entry and is refused.
                        Case Not IsDBNull(drvPosting("ParentTransLogID"))
                            MsgBox(m_sMsg_Cannot_split_an_associate)
                        Case Else
                            ' Any exception from the dialog or the reload is caught and ignored,
                            ' so the balance refresh below still runs.
                            Try
                                Dim frmToolSplit As New frmFroCasDetSplit

                                frmToolSplit.intCashTransLogId = CInt(drvPosting("CashTransLogID"))
                                frmToolSplit.cboSplit.SelectedIndex = 0
                                frmToolSplit.intFolioID = mintFolioID
                                frmToolSplit.intFolioType = mintFolioType

                                frmToolSplit.ShowDialog()
                                ' The folio is reloaded after the dialog closes, whatever the user
                                ' did in it.
                                LoadFormData(mintFolioID, mintFolioType, "")

                            Catch ex As Exception

                            End Try
                    End Select

                End If
                dvPosting = Nothing
                ' These refreshes run whenever an account code is selected, even when no posting
                ' code matched or a refusal message was shown.
                DisplayFolioBalance()
                EditAccountCode()
            End If
        End If

    End Sub

    Public Sub Redeem()

        Dim PointsAcctCodeID As Integer
        Dim IncentiveRooAcctCodeID As Integer
        Dim IncentiveResAcctCodeID As Integer

        Dim dtmGuestPostedDateTime As Date
        Dim dtmSysAccountDt As Date

        ' Redemption is only allowed for a reservation whose status is IN.
        If getResStatus() <> "IN" Then
            Exit Sub
        End If

        ' The selected row must carry a CashTransLogID value, because that ID is passed to both
        ' redeem calls.
        If Not cboAcctCode.SelectedValue Is Nothing AndAlso cboAcctCode.SelectedValue <> 0 AndAlso _
           Not IsNothing(grdCharges.Columns("CashTransLogID")) AndAlso Not IsDBNull(grdCharges.Columns("CashTransLogID").Value) Then

            Dim dvPosting As DataView = dtPostingCodes.DefaultView
            Dim drvPosting As DataRowView
            Dim dvTransLog As DataView = dsTransLog.Tables("vw_VM_UpdCashTransLog").DefaultView
            dvPosting.RowFilter = "AcctCodeID = " & grdCharges.Columns("AcctCodeID").Value
            If dvPosting.Count > 0 Then
                ' Only postings whose account type is 1 and posting type is 1 can be redeemed.
                If dvPosting(0)("AcctTypeID") = 1 AndAlso dvPosting(0)("AcctPostingTypeID") = 1 Then
                    ' This takes the current grid row, as Split does, so it is the row whose
                    ' code was checked above.
                    drvPosting = dvTransLog(grdCharges.Row)
                    If Not drvPosting("Void") Then
                        ' Only the system accounting date is used afterwards, as the redeem date.
                        BelroVan.Business.Utility.GetSysAccountingDates(dtmGuestPostedDateTime, dtmSysAccountDt)
                        BelroVan.Business.Cashiering.GetGuestIncentiveCodes(PointsAcctCodeID, IncentiveRooAcctCodeID, IncentiveResAcctCodeID)
                        ' The guest is taken from the first row of the folio table.
                        If BelroVan.Business.Cashiering.AllowRedeemIncentive(dtFolio.Rows(0)("GuestHistoryID")) Then
                            ' The transaction log entry is redeemed under the logged-in employee
                            ' before the guest incentive is redeemed, and then the folio is
                            ' reloaded.
                            BelroVan.Business.Cashiering.RedeemTransLog(drvPosting("CashTransLogID"), dtmSysAccountDt, BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID)
                            BelroVan.Business.Cashiering.RedeemGuestIncentive(drvPosting("CashTransLogID"))
                            LoadFormData(mintFolioID, mintFolioType, "")
                        Else
                            MsgBox(m_sMsg_Cannot_Redeem_Incentive_a)
                        End If
                    Else
                        MsgBox(m_sMsg_Cannot_Redeem_a_Voided_Po)
                    End If
                    drvPosting = Nothing
                Else
                    MsgBox(m_sMsg_Can_only_Redeem_for_a_Roo)
                End If
            End If

            dvPosting = Nothing
            DisplayFolioBalance()
            EditAccountCode()
        End If

    End Sub

    ''' <summary>
    ''' Passing True enables all six posting controls, and passing False disables them.
    ''' </summary>
    Public Sub DisablePostingInputs(ByVal IsEnabled As Boolean)
        cboAcctCode.Enabled = IsEnabled
        txtDescription.Enabled = IsEnabled
        txtReference.Enabled = IsEnabled
        txtAmount.Enabled = IsEnabled
        txtOverride.Enabled = IsEnabled
        btnSave.Enabled = IsEnabled
    End Sub

    Public Function PostearFiniquito() As Integer

        Dim dtsubFolio As DataTable
        Dim intAcctCodeID As Integer
        Dim dtAccountingCode As DataTable

        dtsubFolio = Cashiering.GetSubFolioByID(mintFolioID, mintFolioType)
        ' These form-level fields keep the sub-folio's payment method, card authorization (0 when
        ' null) and card type after the function returns.
        mintPaymentMethodID = CInt(dtsubFolio.Rows(0)("PaymentMethodID"))
        mintCurrentCCAuthID = CInt(IIf(IsDBNull(dtsubFolio.Rows(0)("CurrentCCAuthID")), 0, dtsubFolio.Rows(0)("CurrentCCAuthID")))
        mintCreditCardTypeID = Cashiering.CreditCardTypeID(mintCurrentCCAuthID)
        Cashiering.GetDetailCategoryIDByAcctCode("D1")

        Dim PostedDt As Integer
        Dim SessionActive As Integer

        ' PostedDt is 0 for a folio of type 3 that is not a guest ledger, and 1 otherwise.
        ' SessionActive is 1 in every branch.
        If mintFolioType = 3 AndAlso Not CBool(dtFolio.Rows(0)("GuestLedger")) Then
            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                PostedDt = 0
                SessionActive = 1
            Else
                PostedDt = 0
                SessionActive = 1
            End If
        Else
            PostedDt = 1
            SessionActive = 1
        End If

        dtAccountingCode = _
            Cashiering.GetAccountingCode(mintPaymentMethodID, mintCreditCardTypeID, PostedDt, SessionActive)
        ' The first column of the first matching row is returned as the code ID. When nothing
        ' matches, 0 is returned.
        If dtAccountingCode.Rows.Count > 0 Then
            intAcctCodeID = CInt(dtAccountingCode.Rows(0)(0))
            Return intAcctCodeID
        Else : Return 0
        End If
    End Function

End Class
