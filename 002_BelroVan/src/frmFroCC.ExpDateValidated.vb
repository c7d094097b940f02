' Runs when the expiry date box is validated. It finds a prior authorization for the typed card
' number in the form's cached mdtCCAuth table and totals that authorization's approved detail rows
' into a net authorized amount and a net charged amount. From those totals and the entered amount
' it picks the authorization mode, fills the auth amount, reports whether swipe data is on file,
' and sets focus and button states. The work runs only once: mblnCalculated is checked first and
' set last. Option Compare Text makes the VB string comparisons here, such as the "AA" check,
' case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.CreditCard

Partial Public Class frmFroCC

#Region " Windows Form Designer generated code "
#End Region


#Region "Private Declarations"

#End Region

    Private Sub txtExpDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpDate.Validated
        Dim strFilter As String = ""
        Dim dvCCAuth As DataView

        ' With an empty expiry date, or once the calculation has already run, the handler does
        ' nothing.
        If txtExpDate.Text <> "" AndAlso mblnCalculated = False Then
            dvCCAuth = mdtCCAuth.DefaultView
            ' The filter uses DataView RowFilter syntax, not VB. In it, IsNull(CashTransLogID,0)
            ' treats rows with no log as 0, so a zero log ID matches rows with no cash transaction
            ' log.
            strFilter = "CCNum = '" & txtCCNum.Text & "'"

            ' Balance and refund modes require an exact log match and a non-empty auth code.
            ' ExpiredCard narrows by log only when one is set, and other modes filter by card
            ' number alone.
            Select Case mintFormMode
                Case CCFormMode.ChargeBalance, CCFormMode.RefundPartial, CCFormMode.RefundFull
                    If mintCashTransLogID <> 0 Then
                        strFilter = strFilter + " And IsNull(CashTransLogID,0) = " & mintCashTransLogID
                    Else
                        strFilter = strFilter + " And IsNull(CashTransLogID,0) = 0"
                    End If
                    strFilter = strFilter + " And AuthCode <> ''"
                Case CCFormMode.ExpiredCard
                    If mintCashTransLogID <> 0 Then
                        strFilter = strFilter + " And IsNull(CashTransLogID,0) = " & mintCashTransLogID
                    End If
            End Select
            ' When track data was swiped now, only rows that have stored track data or
            ' CCAuthStatusID 6 qualify.
            If txtTrackOne.Text <> "" Then
                strFilter = strFilter + " And (IsNull(TrackOne,'') <> '' Or CCAuthStatusID = 6)"
            End If
            ' RowFilter is set on the table's shared DefaultView, so the filter is still in place
            ' after this handler returns.
            dvCCAuth.RowFilter = strFilter
            ' Only the first matching row is used. ExpiredCard never takes this branch, even when
            ' rows match, and falls to the Else below.
            If dvCCAuth.Count > 0 AndAlso mintFormMode <> CCFormMode.ExpiredCard Then
                mintCCAuthID = dvCCAuth.Item(0)("CCAuthID")
                ' When CCSigCaptureID is null, mintCCSigCaptureID keeps whatever value it already
                ' had.
                If IsDBNull(dvCCAuth.Item(0)("CCSigCaptureID")) = False Then
                    mintCCSigCaptureID = dvCCAuth.Item(0)("CCSigCaptureID")
                End If

                mdtCCAuthDtl = CreditCard.GetCCAuthDtl(mintCCAuthID)
                mstrAuxData = dvCCAuth.Item(0)("AuxData")
                txtAuxData.Text = mstrAuxData

                ' The totals and codes are reset here so that summing starts from zero for the
                ' selected authorization.
                mstrOrigRespCode = ""
                mstrOrigAuthCode = ""
                mstrMLTranID1 = ""
                mstrMLTranID2 = ""
                mdecNetAuthAmount = 0
                mdecNetChargeAmount = 0

                ' Only rows with response "AA" count. Charge and Credit move the net charge,
                ' Original and Recache add to the net auth, and Force and Void subtract from it.
                ' Example: Original 100, Recache 20 and Void 30 give a net auth of 90, while
                ' Charge 50 and Credit 10 give a net charge of 40.
                For Each mdrCCAuthDtl In mdtCCAuthDtl.Rows
                    If CStr(mdrCCAuthDtl("ResponseCode")) = "AA" Then
                        Select Case CType(mdrCCAuthDtl("CCTransReqID"), CreditCard.CCTransReq)
                            Case CCTransReq.Charge
                                mdecNetChargeAmount += CDec(mdrCCAuthDtl("AuthAmount"))
                            Case CCTransReq.Credit
                                mdecNetChargeAmount -= CDec(mdrCCAuthDtl("AuthAmount"))

                            Case CCTransReq.Original
                                ' Only the first approved Original row supplies the original
                                ' response and auth codes.
                                If mstrOrigRespCode = "" Then
                                    mstrOrigRespCode = mdrCCAuthDtl("ResponseCode")
                                    mstrOrigAuthCode = mdrCCAuthDtl("AuthCode")
                                End If
                                'For FDMS code AG OR for Vantiv AD is OK and so is YR. OH MY!
                                If CreditCard.CCProcessorType = CCProcessor.VantivFDMS OrElse _
                                    CreditCard.CCProcessorType = CCProcessor.FDMS Then
                                    ' For the two FDMS processor types, a non-empty MLTranID goes
                                    ' to the first slot from Original rows and to the second from
                                    ' Recache rows. A later row overwrites an earlier one.
                                    If IsDBNull(mdrCCAuthDtl("MLTranID")) = False Then
                                        If CStr(mdrCCAuthDtl("MLTranID")) <> "" Then
                                            mstrMLTranID1 = mdrCCAuthDtl("MLTranID")
                                        End If
                                    End If
                                End If
                                mdecNetAuthAmount += CDec(mdrCCAuthDtl("AuthAmount"))
                            Case CCTransReq.Recache
                                If CreditCard.CCProcessorType = CCProcessor.VantivFDMS OrElse _
                                    CreditCard.CCProcessorType = CCProcessor.FDMS Then
                                    If IsDBNull(mdrCCAuthDtl("MLTranID")) = False Then
                                        If CStr(mdrCCAuthDtl("MLTranID")) <> "" Then
                                            mstrMLTranID2 = mdrCCAuthDtl("MLTranID")
                                        End If
                                    End If
                                End If
                                mdecNetAuthAmount += CDec(mdrCCAuthDtl("AuthAmount"))
                            Case CCTransReq.Force, CCTransReq.Void
                                mdecNetAuthAmount -= CDec(mdrCCAuthDtl("AuthAmount"))
                        End Select
                    End If
                Next mdrCCAuthDtl

                Select Case Mode
                    Case CCFormMode.ChargeBalance, CCFormMode.RefundPartial, CCFormMode.RefundFull
                        ' Balance and refund modes show what is left of the authorization: with
                        ' the numbers above, 90 - 40 gives 50.00.
                        txtAuthAmount.Text = Format(mdecNetAuthAmount - mdecNetChargeAmount, "0.00")
                    Case CCFormMode.Void, CCFormMode.ChargeNew, CCFormMode.ChargeExisting
                        txtAuthAmount.Text = Format(mdecNetAuthAmount, "0.00")
                End Select
                If mintCashTransLogID <> 0 Then
                    ' When there is a cash log, the amount is reduced by what was already charged,
                    ' with non-numeric text read as 0, and the box is then locked. Example: 60
                    ' entered minus 40 charged gives 20.00.
                    txtAmount.Text = Format(If(IsNumeric(txtAmount.Text), CDec(txtAmount.Text), 0D) - mdecNetChargeAmount, "0.00")
                    txtAmount.ReadOnly = True
                End If

                ' This makes the amount numeric, so the CDec calls below cannot fail on it.
                If txtAmount.Text = "" OrElse IsNumeric(txtAmount.Text) = False Then
                    txtAmount.Text = "0.00"
                End If
                ' The amount cannot be lower than the negative of the net auth. With a net auth of
                ' 90, an entry of -120 becomes -90.00.
                If Mode <> CCFormMode.ExpiredCard AndAlso ((mdecNetAuthAmount + CDec(txtAmount.Text)) < 0) Then
                    txtAmount.Text = Format(-mdecNetAuthAmount, "0.00")
                End If

                ' The amount is compared with the displayed auth amount. A larger amount is
                ' InitialCharge when nothing is authorized yet, otherwise SubsequentCharge. A
                ' smaller amount is PartialRefund, except for AMEX. An equal amount leaves the
                ' mode unchanged.
                Select Case Mode
                    Case CCFormMode.ChargeNew
                        Select Case True
                            Case CDec(txtAmount.Text) > CDec(txtAuthAmount.Text) AndAlso mdecNetAuthAmount = 0
                                AuthMode = CCAuthMode.InitialCharge
                            Case CDec(txtAmount.Text) > CDec(txtAuthAmount.Text)
                                AuthMode = CCAuthMode.SubsequentCharge
                            Case CDec(txtAmount.Text) < CDec(txtAuthAmount.Text)
                                If CreditCard.CCProcessorType = CCProcessor.AMEX Then
                                    'There is no partial refund for Amex.
                                    AuthMode = CCAuthMode.DontChange
                                Else
                                    AuthMode = CCAuthMode.PartialRefund
                                End If
                            Case CDec(txtAmount.Text) = CDec(txtAuthAmount.Text)
                                AuthMode = CCAuthMode.DontChange
                        End Select
                    Case CCFormMode.ChargeExisting
                        Select Case True
                            Case CDec(txtAmount.Text) > CDec(txtAuthAmount.Text) AndAlso mdecNetAuthAmount = 0
                                AuthMode = CCAuthMode.InitialCharge
                            Case CDec(txtAmount.Text) > CDec(txtAuthAmount.Text)
                                AuthMode = CCAuthMode.SubsequentCharge
                            Case CDec(txtAmount.Text) < CDec(txtAuthAmount.Text)
                                If CreditCard.CCProcessorType = CCProcessor.AMEX Then
                                    'There is no partial refund for Amex.
                                    AuthMode = CCAuthMode.DontChange
                                Else
                                    AuthMode = CCAuthMode.PartialRefund
                                End If
                            Case CDec(txtAmount.Text) = CDec(txtAuthAmount.Text)
                                AuthMode = CCAuthMode.DontChange
                        End Select
                    Case CCFormMode.ChargeBalance, CCFormMode.RefundPartial, CCFormMode.RefundFull
                        Select Case True
                            Case CDec(txtAmount.Text) > CDec(txtAuthAmount.Text) AndAlso mdecNetAuthAmount = 0
                                AuthMode = CCAuthMode.InitialCharge
                            Case CDec(txtAmount.Text) > CDec(txtAuthAmount.Text)
                                AuthMode = CCAuthMode.SubsequentCharge
                            Case CDec(txtAmount.Text) < CDec(txtAuthAmount.Text)
                                If CreditCard.CCProcessorType = CCProcessor.AMEX Then
                                    'There is no partial refund for Amex.
                                    AuthMode = CCAuthMode.DontChange
                                Else
                                    AuthMode = CCAuthMode.PartialRefund
                                End If
                            ' In balance and refund modes, an equal amount lands here.
                            Case Else
                                AuthMode = CCAuthMode.DontChange
                        End Select
                    Case CCFormMode.Void, CCFormMode.ExpiredCard
                        '** Do not change the way it was set in the previous screen. -- this is to be discussed.
                        AuthMode = CCAuthMode.DontChange
                End Select

            Else
                '2/13/2013 - Add in condition if mode = void.
                If Mode = CCFormMode.Void Then
                    ' Here no usable prior authorization was found. A non-numeric or non-negative
                    ' amount starts a new charge, and a negative amount becomes a partial credit.
                    AuthMode = CCAuthMode.DontChange
                ElseIf IsNumeric(txtAmount.Text) = False OrElse CDec(txtAmount.Text) >= 0 Then
                    AuthMode = CCAuthMode.InitialCharge
                Else
                    AuthMode = CCAuthMode.PartialCredit
                End If
            End If

            'If this is new card then ask for input of the card.
            If txtTrackOne.Text = "" Then
                'Look up previously swiped data by card number.
                If dvCCAuth.Count = 0 _
                    OrElse IsDBNull(dvCCAuth.Item(0)("CCAuthID")) _
                    OrElse IsDBNull(dvCCAuth.Item(0)("TrackOne")) _
                    OrElse CStr(dvCCAuth.Item(0)("TrackOne")) = "" Then
                    ' The red prompt shows when nothing was swiped now and either no row matched
                    ' or the first match has no stored track data.
                    txtSwiped.ForeColor = System.Drawing.Color.Red
                    txtSwiped.Text = m_sMsg_0x19e2e515_NO_PLEASE_SWIPE_CARD & " "
                Else
                    txtSwiped.ForeColor = System.Drawing.Color.Blue
                    txtSwiped.Text = m_sMsg_0x0005d011_YES
                End If
            Else
                ' A swipe on this form counts as swiped, whatever the table holds.
                txtSwiped.ForeColor = System.Drawing.Color.Blue
                txtSwiped.Text = m_sMsg_0x0005d011_YES
            End If
            ' Only the local reference is dropped; the RowFilter stays on mdtCCAuth.DefaultView.
            dvCCAuth = Nothing

            ' When the form is online or the mode is unchanged, the original auth code fills the
            ' box and focus moves to Authorize. Otherwise the user types the code.
            If mblnOnLine = True OrElse AuthMode = CCAuthMode.DontChange Then
                txtAuthCode.Text = mstrOrigAuthCode
                btnAuthorize.Focus()
            Else
                txtAuthCode.Focus()
            End If

            '9/12/2011 -
            'If opened from Pay Cash form then enable Modify button.
            If mintFormMode = CCFormMode.ChargeExisting OrElse mintFormMode = CCFormMode.ChargeNew Then
                ' This enables Modify for charge modes only. Nothing here disables it again.
                If mintAuthMode = CCAuthMode.InitialCharge OrElse mintAuthMode = CCAuthMode.SubsequentCharge Then
                    btnModify.Enabled = True
                End If
            End If

            '7/25/2014 -- This was solving the bug 0x00061e76 fron mantis.
            If Mode = CCFormMode.Void AndAlso AuthMode = CCAuthMode.DontChange _
                    AndAlso txtAuthAmount.Text <> "" AndAlso IsNumeric(txtAuthAmount.Text) _
                    AndAlso CDec(txtAuthAmount.Text) > 0 Then
                ' The mode button is hidden for a void that keeps its mode and has a positive auth
                ' amount.
                btnAuthMode.Visible = False
            End If

            ' Setting this flag stops the whole calculation from running again on later
            ' validations.
            mblnCalculated = True

        End If

    End Sub

End Class
