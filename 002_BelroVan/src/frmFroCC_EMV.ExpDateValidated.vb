' Option Compare Text makes string comparisons here, such as the "AA" response-code test, ignore
' case. After the expiry date is validated, the handler looks for an existing authorization for
' the entered card number in mdtCCAuth. It narrows that search by form mode and cash transaction
' log. When a match is found, it totals that authorization's approved detail rows into net
' authorized and net charged amounts. From those totals it fills txtAuthAmount and txtAmount and
' chooses AuthMode, then sets focus and button states. The mblnCalculated flag stops the work from
' repeating once it has run.
Option Compare Text

Imports ElectronicLocks.Common
Imports BelroVan.Business.CreditCard

Partial Public Class frmFroCC_EMV
    Inherits System.Windows.Forms.Form

    'Code Section - Variables

    'Code Section - Properties

    Private Sub txtExpDate_Validated(sender As Object, e As EventArgs) Handles txtExpDate.Validated
        Dim dv As DataView
        Dim strDataFilter As String = ""
        Dim drCCAuthDtl As DataRow

        ' An empty expiry date ends the handler only when the control raised the event; a direct
        ' call with Nothing as sender still runs with an empty date.
        If Me.txtExpDate.Text = "" AndAlso sender IsNot Nothing Then Exit Sub

        If Not mblnCalculated Then
            'Find out if there is a record in the auth table that coincides with the card data entered
            dv = mdtCCAuth.DefaultView
            ' Every lookup matches on card number, and mode-specific clauses are appended after
            ' it.
            strDataFilter = "CCNum = '" & Me.txtCCNum.Text & "'"
            Select Case mintFormMode
                ' In Modify, Void and ECHECK modes the row must have a nonblank AuthCode. Its
                ' CashTransLogID must equal mintCashTransLogID, with a null counted as 0, so a
                ' zero log id matches rows that have no log.
                Case CCFormMode.Modify, CCFormMode.Void, CCFormMode.ECHECK
                    If mintCashTransLogID <> 0 Then
                        strDataFilter = String.Concat(strDataFilter, " And IsNull(CashTransLogID,0) = ", CStr(mintCashTransLogID))
                    Else
                        strDataFilter = String.Concat(strDataFilter, " And IsNull(CashTransLogID,0) = 0")
                    End If
                    strDataFilter = String.Concat(strDataFilter, " And AuthCode <> ''")
                ' In Extend mode the log id narrows the search only when one is set.
                Case CCFormMode.Extend
                    If mintCashTransLogID <> 0 Then
                        strDataFilter = String.Concat(strDataFilter, " And IsNull(CashTransLogID,0) = ", CStr(mintCashTransLogID))
                    End If
            End Select
            ' RowFilter is set on the table's shared DefaultView, so any other code reading
            ' DefaultView sees this filter afterwards.
            dv.RowFilter = strDataFilter
            ' Only the first matching row is used. In Extend mode a match counts only if its
            ' status is Approved_CashedOut; otherwise control falls to the no-authorization
            ' branch.
            If dv.Count > 0 AndAlso Not (mintFormMode = CCFormMode.Extend AndAlso CInt(dv(0).Item("CCAuthStatusID")) <> CCAuthStatus.Approved_CashedOut) Then
                mintCCAuthID = CInt(dv(0).Item("CCAuthID"))

                ' The signature capture id and TrackOne columns may be null, so they are read only
                ' when present; TrackOne becomes mstrInputMethod.
                If Not IsDBNull(dv(0).Item("CCSigCaptureID")) Then mintCCSigCaptureID = CInt(dv(0).Item("CCSigCaptureID"))
                If Not IsDBNull(dv(0).Item("TrackOne")) Then mstrInputMethod = CStr(dv(0).Item("TrackOne"))
                mdtCCAuthDtl = GetCCAuthDtl(mintCCAuthID)
                mstrAuxData = CStr(dv(0).Item("AuxData"))
                txtAuxData.Text = mstrAuxData
                ' Totals and original codes are cleared before summing so that values from an
                ' earlier lookup are not added in again.
                mstrOrigRespCode = ""
                mstrOrigAuthCode = ""
                mstrMLTranID1 = ""
                mdecNetAuthAmount = 0
                mdecNetChargeAmount = 0

                ' Only approved rows (response "AA") count. Charge adds to and Credit subtracts
                ' from the net charge. Auth and Void add to the net authorization, and Return and
                ' ModifyAdd subtract from it. Example: Auth 100, ModifyAdd 20 and Charge 50 give a
                ' net auth of 80 and a net charge of 50.
                For Each drCCAuthDtl In mdtCCAuthDtl.Rows
                    mdrCCAuthDtl = drCCAuthDtl
                    If CStr(mdrCCAuthDtl.Item("ResponseCode")) = "AA" Then
                        Select Case CType(CInt(mdrCCAuthDtl.Item("CCTransReqID")), CCTransReq)
                            Case CCTransReq.Charge
                                mdecNetChargeAmount += CDec(mdrCCAuthDtl.Item("AuthAmount"))
                            Case CCTransReq.Credit
                                mdecNetChargeAmount -= CDec(mdrCCAuthDtl.Item("AuthAmount"))
                            Case CCTransReq.Auth
                                ' The first approved Auth row supplies the original response and
                                ' auth codes. For MerchantLink processors, the MLTranID kept is
                                ' the last nonblank one.
                                If mstrOrigRespCode = "" Then
                                    mstrOrigRespCode = CStr(mdrCCAuthDtl.Item("ResponseCode"))
                                    mstrOrigAuthCode = CStr(mdrCCAuthDtl.Item("AuthCode"))
                                End If
                                If CCProcessorType() = CCProcessor.MerchantLink OrElse CCProcessorType() = CCProcessor.MerchantLinkEMV Then
                                    If Not IsDBNull(mdrCCAuthDtl.Item("MLTranID")) Then
                                        If CStr(mdrCCAuthDtl.Item("MLTranID")) <> "" Then
                                            mstrMLTranID1 = CStr(mdrCCAuthDtl.Item("MLTranID"))
                                        End If
                                    End If
                                End If
                                mdecNetAuthAmount += CDec(mdrCCAuthDtl.Item("AuthAmount"))
                            Case CCTransReq.Void
                                mdecNetAuthAmount += CDec(mdrCCAuthDtl.Item("AuthAmount"))
                            Case CCTransReq.Return, CCTransReq.ModifyAdd
                                mdecNetAuthAmount -= CDec(mdrCCAuthDtl.Item("AuthAmount"))
                        End Select
                    End If
                Next

                Select Case Me.Mode
                    Case CCFormMode.Modify, CCFormMode.Void, CCFormMode.ECHECK
                        ' Modify, Void and ECHECK show what remains authorized but uncharged, for
                        ' example 80 - 50 = 30.00. Auth, Charge and Return show the whole net
                        ' authorization, and Extend leaves the field unchanged.
                        Me.txtAuthAmount.Text = Format(mdecNetAuthAmount - mdecNetChargeAmount, "0.00")
                    Case CCFormMode.Auth, CCFormMode.Charge, CCFormMode.Return
                        Me.txtAuthAmount.Text = Format(mdecNetAuthAmount, "0.00")
                End Select
                ' A blank or non-numeric amount is set to 0.00 so that the CDec calls below can
                ' convert it.
                If Me.txtAmount.Text = "" OrElse Not IsNumeric(Me.txtAmount.Text) Then Me.txtAmount.Text = "0.00"

                ' When tied to a cash transaction, the amount already charged is removed and the
                ' field is locked; for example, 120 - 50 gives 70.00.
                If mintCashTransLogID <> 0 Then
                    Me.txtAmount.Text = Format(CDec(Me.txtAmount.Text) - mdecNetChargeAmount, "0.00")
                    Me.txtAmount.ReadOnly = True
                End If

                ' The amount is limited so it cannot take the net authorization below zero. For
                ' example, with a net auth of 80, an amount of -100 becomes -80.00.
                If Mode <> CCFormMode.Extend AndAlso mdecNetAuthAmount + CDec(Me.txtAmount.Text) < 0 Then
                    Me.txtAmount.Text = Format(-mdecNetAuthAmount, "0.00")
                End If

                ' AuthMode comes from comparing txtAmount with txtAuthAmount. A larger amount
                ' gives Sale when nothing is authorized and AdditionalCharge otherwise. A smaller
                ' amount gives ChargeReversal, or Reauth for ECNSC3, and an equal amount gives
                ' Reauth. Example: auth 30.00, amount 45.00, net auth 80 gives AdditionalCharge.
                Select Case Me.Mode
                    Case CCFormMode.Charge
                        Select Case True
                            Case CDec(Me.txtAmount.Text) > CDec(Me.txtAuthAmount.Text) AndAlso mdecNetAuthAmount = 0
                                Me.AuthMode = CCAuthMode.Sale
                            Case CDec(Me.txtAmount.Text) > CDec(Me.txtAuthAmount.Text)
                                Me.AuthMode = CCAuthMode.AdditionalCharge
                            Case CDec(Me.txtAmount.Text) < CDec(Me.txtAuthAmount.Text)
                                If CCProcessorType() = CCProcessor.ECNSC3 Then
                                    Me.AuthMode = CCAuthMode.Reauth
                                Else
                                    Me.AuthMode = CCAuthMode.ChargeReversal
                                End If
                            Case CDec(Me.txtAmount.Text) = CDec(Me.txtAuthAmount.Text)
                                Me.AuthMode = CCAuthMode.Reauth
                        End Select

                    Case CCFormMode.Return
                        Select Case True
                            Case CDec(Me.txtAmount.Text) > CDec(Me.txtAuthAmount.Text) AndAlso mdecNetAuthAmount = 0
                                Me.AuthMode = CCAuthMode.Sale
                            Case CDec(Me.txtAmount.Text) > CDec(Me.txtAuthAmount.Text)
                                Me.AuthMode = CCAuthMode.AdditionalCharge
                            Case CDec(Me.txtAmount.Text) < CDec(Me.txtAuthAmount.Text)
                                If CCProcessorType() = CCProcessor.ECNSC3 Then
                                    Me.AuthMode = CCAuthMode.Reauth
                                Else
                                    Me.AuthMode = CCAuthMode.ChargeReversal
                                End If
                            Case CDec(Me.txtAmount.Text) = CDec(Me.txtAuthAmount.Text)
                                Me.AuthMode = CCAuthMode.Reauth
                        End Select

                    Case CCFormMode.Modify, CCFormMode.Void, CCFormMode.ECHECK
                        Select Case True
                            Case CDec(Me.txtAmount.Text) > CDec(Me.txtAuthAmount.Text) AndAlso mdecNetAuthAmount = 0
                                Me.AuthMode = CCAuthMode.Sale
                            Case CDec(Me.txtAmount.Text) > CDec(Me.txtAuthAmount.Text)
                                Me.AuthMode = CCAuthMode.AdditionalCharge
                            Case CDec(Me.txtAmount.Text) < CDec(Me.txtAuthAmount.Text)
                                If CCProcessorType() = CCProcessor.ECNSC3 Then
                                    Me.AuthMode = CCAuthMode.Reauth
                                Else
                                    Me.AuthMode = CCAuthMode.ChargeReversal
                                End If
                            ' Here every remaining case, not only an equal amount, falls through
                            ' to Reauth.
                            Case Else
                                Me.AuthMode = CCAuthMode.Reauth
                        End Select

                    Case CCFormMode.Auth, CCFormMode.Extend
                        Me.AuthMode = CCAuthMode.Reauth
                End Select
            Else
                ' With no usable authorization, Auth mode reauthorizes. Other modes choose by
                ' sign: a negative amount gives Credit, and zero, positive or non-numeric amounts
                ' give Sale.
                If Me.Mode = CCFormMode.Auth Then
                    Me.AuthMode = CCAuthMode.Reauth
                Else
                    If Not IsNumeric(Me.txtAmount.Text) OrElse CDec(Me.txtAmount.Text) >= 0 Then
                        Me.AuthMode = CCAuthMode.Sale   '1
                    Else
                        Me.AuthMode = CCAuthMode.Credit '5
                    End If
                End If
            End If

            dv = Nothing
            ' When online or reauthorizing, the original auth code is copied in and focus goes to
            ' the authorize button; otherwise focus moves to the auth code field for entry.
            If mblnOnLine OrElse Me.AuthMode = CCAuthMode.Reauth Then
                Me.txtAuthCode.Text = mstrOrigAuthCode
                Me.btnAuthorize.Focus()
            Else
                Me.txtAuthCode.Focus()
            End If

            ' btnModify is only ever enabled here, for Sale or AdditionalCharge in Return or
            ' Charge mode; this handler never disables it.
            If mintFormMode = CCFormMode.Return OrElse mintFormMode = CCFormMode.Charge Then
                If mintAuthMode = CCAuthMode.Sale OrElse mintAuthMode = CCAuthMode.AdditionalCharge Then
                    Me.btnModify.Enabled = True
                End If
            End If
            ' An Auth-mode reauthorization of a positive existing authorization hides btnAuthMode.
            If Me.Mode = CCFormMode.Auth AndAlso Me.AuthMode = CCAuthMode.Reauth AndAlso Me.txtAuthAmount.Text <> "" AndAlso IsNumeric(Me.txtAuthAmount.Text) AndAlso CDec(Me.txtAuthAmount.Text) > 0 Then
                Me.btnAuthMode.Visible = False
            End If

            ' Setting the flag makes later validations skip the lookup until other code clears it.
            mblnCalculated = True
        End If
    End Sub

End Class
